' Draws a scaled elevation sketch of a retaining wall into a new bitmap and gives it to
' PictureBox1: footing, stem, optional shear key, backfill, groundwater, passive soil, restraints,
' applied loads, reinforcement and their dimension strings. Main_Image first reads the form's text
' and combo boxes into the g-prefixed fields, converting inch entries to feet and using defaults
' for blank or non-positive entries. It then fits the wall's overall width and height into a
' plotting area to get SCALER and the origin XLOC0, YLOC0, and places every later shape as origin
' plus feet times SCALER. The selected page of TabControl1 decides which annotation layers are
' drawn, and later fills paint over earlier ones, so the order of the sections decides what stays
' visible. At the end the origin and plotting-area fields are reused for the reinforcement summary
' box, so nothing drawn after that point can treat them as wall coordinates.
Imports System.Drawing.Drawing2D

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'sketch bitmap, its graphics and the drawing coordinates and scaled dimensions
    Dim endbar As String
    ''' <summary>
    ''' Bound to pic at the start of Main_Image and disposed at its end, so it only targets the
    ''' bitmap built during that one call.
    ''' </summary>
    Dim g As Graphics
    Dim gadjclineD As Single
    Dim gadjclineloc As Single
    Dim gadjcpointD As Single
    Dim gadjcpointloc As Single
    Dim gadjcstripD As Single
    Dim gadjcstriploc As Single
    Dim gadjcstripW As Single
    Dim gaxialecc As Single
    Dim gbackH As Single
    Dim gbackslope As Single
    Dim gfootT As Single
    Dim gfoottrnsspcg As Single
    Dim gheellongcvr As Single
    Dim gheelW As Single
    Dim gkeyD As Single
    Dim gkeyloc As Single
    Dim gkeyW As Single
    Dim glatrlloc1 As Single
    Dim glatrlloc2 As Single
    Dim gpassD As Single
    Dim gpassignrD As Single
    Dim gstem2longcvr As Single
    Dim gstemH As Single
    Dim gstemlongcvr As Single
    Dim gstemlongspcg As Single
    Dim gstemT As Single
    Dim gstemTheel As Single
    Dim gstemtrnsspcg As Single
    Dim gstemTtoe As Single
    Dim gtoelongcvr As Single
    Dim gtoeW As Single
    Dim gwaterD As Single
    ''' <summary>
    ''' Reused as a pixel width and height for the footing and key rectangles, after scaling from
    ''' feet.
    ''' </summary>
    Dim LX As Single
    Dim LX0 As Single
    Dim LXR As Single
    Dim LY As Single
    Dim LY0 As Single
    Dim LYR As Single
    ''' <summary>
    ''' Each call creates a new bitmap here, which then becomes PictureBox1.Image, so the picture
    ''' box owns the latest one.
    ''' </summary>
    Dim pic As Bitmap
    Dim printtext As String
    ''' <summary>
    ''' Pixels per foot, shared by both axes so the sketch keeps its proportions; every g-field
    ''' length is multiplied by it before drawing.
    ''' </summary>
    Dim SCALER As Single
    Dim startbar As String
    Dim tempXLOC As Single
    Dim tempXLOC2 As Single
    Dim tempYLOC As Single
    Dim tempYLOC2 As Single
    ''' <summary>
    ''' Pixel width and height of the area the wall must fit in; the reinforcement summary box
    ''' overwrites them at the end of Main_Image.
    ''' </summary>
    Dim XL0 As Single
    Dim XLOC As Single
    ''' <summary>
    ''' Pixel position of the footing's toe end (x) and the top of the stem (y); the footing top
    ''' sits at YLOC0 + gstemH * SCALER.
    ''' </summary>
    Dim XLOC0 As Single
    Dim YL0 As Single
    Dim YLOC As Single
    Dim YLOC0 As Single

    '--------------------------------------------------------------------------
    '----------------LOAD ALL FIGURES IN WALL PICTURE BOX----------------------------
    '--------------------------------------------------------------------------
    Sub Main_Image()

        ' NoBars holds a Math.Floor result and i serves as the loop counter in several For loops,
        ' so both are Doubles.
        Dim NoBars, i As Double

        ' A Bitmap cannot be created with a zero width or height, so a minimised or collapsed
        ' picture box skips the redraw.
        If PictureBox1.Width = 0 Or PictureBox1.Height = 0 Then Exit Sub
        Me.Refresh()
        pic = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        g = Graphics.FromImage(pic)
        g.SmoothingMode = SmoothingMode.AntiAlias

        'READ IN GRAPHICS PARAMETERS-----------------------------------------------------------

        loadarrow.CustomEndCap = arrowcap
        ' The caps are attached before any line is drawn with these pens; a custom end cap sits at
        ' the second point passed to DrawLine and a start cap at the first.
        loadarrow2.CustomEndCap = arrowcap2
        measarrow2.CustomStartCap = arrowcap
        reinfarrow.CustomEndCap = arrowcap3

        ' Leaves a 5-pixel unpainted border. With the width fraction chosen on the line above, tab
        ' 0 keeps the wall in the left 60 percent, which leaves room for the summary box placed
        ' from 78 percent of the width onward.
        g.FillRectangle(Brushes.White, 5, 5, PictureBox1.Width - 10, PictureBox1.Height - 10) 'will clear it back to nothing

        'plotting area
        If TabControl1.SelectedIndex = 0 Then XL0 = 0.6 * (PictureBox1.Width - 20) Else XL0 = 0.7 * (PictureBox1.Width - 20)
        YL0 = 0.7 * (PictureBox1.Height - 20)
        'toe width
        If Val(TextBox31.Text) >= 0 Then gtoeW = Val(TextBox31.Text) Else gtoeW = 4
        'heel width
        If Val(TextBox32.Text) > 0 Then gheelW = Val(TextBox32.Text) Else gheelW = 4
        'stem thickness
        If ComboBox1.Text = "Reinforced Masonry" Then
            ' Masonry stem thickness comes from the combo text in inches; a non-numeric entry
            ' makes Val return 0 and the stem zero thick.
            gstemT = Val(ComboBox9.Text) / 12
        ElseIf ComboBox1.Text = "Reinforced Concrete" And Val(TextBox24.Text) > 0 Then
            gstemT = Val(TextBox24.Text) / 12
        Else
            ' Neither material, or a concrete stem with no positive thickness, falls back to a 1
            ' ft stem.
            gstemT = 1
        End If

        If ComboBox1.Text = "Reinforced Concrete" And TextBox28.Text <> "" Then
            ' Extra stem thickness at the base on the heel side, in feet; the back face slopes out
            ' by this amount over the full stem height, and only concrete stems get it.
            gstemTheel = Val(TextBox28.Text) / 12
        Else
            gstemTheel = 0
        End If

        If ComboBox1.Text = "Reinforced Concrete" And TextBox29.Text <> "" Then
            gstemTtoe = Val(TextBox29.Text) / 12
        Else
            gstemTtoe = 0
        End If

        'footing thickness
        If Val(TextBox33.Text) > 0 Then
            ' Footing thickness is entered in inches; zero or negative input gives a 1 ft footing.
            gfootT = Val(TextBox33.Text) / 12
        Else
            gfootT = 1
        End If
        'stem height
        If Val(TextBox27.Text) > 0 Then
            ' gstemH is always positive after this block, so the taper ratios below that divide by
            ' it stay defined.
            gstemH = Val(TextBox27.Text)
        Else
            gstemH = 9
        End If
        ' Each grestdH is the stem height minus the entered restraint value, so gstemH -
        ' grestdH(k) used later gives back that entry, measured down from the top of the stem.
        grestdH(1) = gstemH - Val(Restraints.TextBox1.Text)
        grestdH(2) = gstemH - Val(Restraints.TextBox2.Text)
        grestdH(3) = gstemH - Val(Restraints.TextBox3.Text)
        grestdH(4) = gstemH - Val(Restraints.TextBox4.Text)
        grestdH(5) = gstemH - Val(Restraints.TextBox5.Text)

        'key width
        If TextBox35.Text <> "" Then
            gkeyW = Val(TextBox35.Text) / 12
        Else
            gkeyW = 1
        End If
        'key depth
        If TextBox34.Text <> "" Then
            ' Key depth is drawn at most 1.5 ft (18 in.); deeper keys are labelled as not to scale
            ' further down.
            gkeyD = Math.Min(1.5, Val(TextBox34.Text) / 12)
        Else
            gkeyD = 1
        End If
        'key location
        If ComboBox6.Text = "Under stem" Then
            If ComboBox1.Text = "Reinforced Concrete" Then
                ' Centres the key under the full stem base, in feet from the toe end, using the
                ' raw box text. Example: toe 4 ft, stem 18 in., no tapers, key 12 in. gives 4 +
                ' ((18 - 12) / 12) / 2 = 4.25 ft.
                gkeyloc = Val(TextBox31.Text) + ((Val(TextBox24.Text) + Val(TextBox28.Text) + Val(TextBox29.Text) - Val(TextBox35.Text)) / 12) / 2
            ElseIf ComboBox1.Text = "Reinforced Masonry" Then
                gkeyloc = Val(TextBox31.Text) + ((Val(ComboBox9.Text) - Val(TextBox35.Text)) / 12) / 2
            End If
        ElseIf ComboBox6.Text = "Heel side" Then
            If ComboBox1.Text = "Reinforced Concrete" Then
                ' Places the key so its far edge meets the heel end. Example: toe 4, heel 4, stem
                ' 12 in., key 12 in. gives 8 ft, and the footing is 9 ft long.
                gkeyloc = Val(TextBox31.Text) + Val(TextBox32.Text) + ((Val(TextBox24.Text) + Val(TextBox28.Text) + Val(TextBox29.Text) - Val(TextBox35.Text)) / 12)
            ElseIf ComboBox1.Text = "Reinforced Masonry" Then
                gkeyloc = Val(TextBox31.Text) + Val(TextBox32.Text) + ((Val(ComboBox9.Text) - Val(TextBox35.Text)) / 12)
            End If
        ElseIf ComboBox6.Text = "Toe side" Then
            ' Key flush with the toe end of the footing.
            gkeyloc = 0
        Else
            ' Any other choice takes a custom distance in feet from the toe end, defaulting to 0.
            If TextBox30.Text <> "" Then gkeyloc = Val(TextBox30.Text) Else gkeyloc = 0
        End If

        'height of backfill
        If TextBox23.Text <> "" Then gbackH = Val(TextBox23.Text) Else gbackH = 7
        'backfill slope
        If TextBox22.Text <> "" Then gbackslope = Val(TextBox22.Text) Else gbackslope = 0

        'groundwater elev
        If Val(TextBox21.Text) > 0 Then
            ' Water level is measured up from the top of the footing; zero or negative input draws
            ' it 2 ft up.
            gwaterD = Val(TextBox21.Text)
        Else
            gwaterD = 2
        End If

        'height of passive pressure wedge on toe side
        If TextBox26.Text <> "" Then gpassD = Val(TextBox26.Text) Else gpassD = 3
        'height of ignored passive pressure
        If TextBox25.Text <> "" Then gpassignrD = Val(TextBox25.Text) Else gpassignrD = 0

        'eccentricity of vert load
        If TextBox49.Text <> "" Then
            ' Eccentricity of the vertical load in feet from the stem centreline; the sign picks
            ' which side the dimension is drawn on.
            gaxialecc = Val(TextBox49.Text) / 12
        Else
            gaxialecc = 0
        End If
        'depth of adjacent cut
        If Val(TextBox39.Text) > 0 Then
            ' Adjacent-load symbols use fixed sketch depths and offsets rather than the entered
            ' distances, which is why their labels say "(not shown to scale)".
            gadjcstripD = 1.5
        Else
            gadjcstripD = 0
        End If
        gadjcstripW = 1.5
        ' The strip sits 0.9 ft beyond the heel width, measured from the back face of the stem at
        ' that depth.
        gadjcstriploc = Val(TextBox32.Text) + 0.9


        'adjacent point load
        If Val(TextBox3.Text) > 0 Then
            gadjclineD = 1.5
        Else
            gadjclineD = 0
        End If
        gadjclineloc = Val(TextBox32.Text) + 1.4
        If Val(TextBox66.Text) > 0 Then
            gadjcpointD = 1.5
        Else
            gadjcpointD = 0
        End If
        ' Line and point loads share the same fixed offset of heel width plus 1.4 ft.
        gadjcpointloc = Val(TextBox32.Text) + 1.4

        'start location of lateral pressure (toe side)
        If TextBox36.Text <> "" Then glatrlloc1 = Val(TextBox36.Text) Else glatrlloc1 = 0
        'end location of lateral pressure (toe side)
        If Val(TextBox46.Text) > 0 Then glatrlloc2 = Val(TextBox46.Text) Else glatrlloc2 = 2

        ' Cover to the main stem bar, in feet from the backfill face. Masonry with "Specified
        ' cover" or "Two layers", and concrete with a cover entry, use TextBox52.
        If (ComboBox1.Text = "Reinforced Masonry" And ComboBox20.Text = "Specified cover") Or (ComboBox1.Text = "Reinforced Masonry" And ComboBox20.Text = "Two layers") Or (ComboBox1.Text = "Reinforced Concrete" And TextBox52.Text <> "") Then
            gstemlongcvr = Val(TextBox52.Text) / 12
        ElseIf ComboBox1.Text = "Reinforced Masonry" And ComboBox20.Text <> "Specified cover" Then
            If ComboBox20.Text = "Centered" Then
                ' Centred masonry bars sit at half the block thickness from the backfill face.
                gstemlongcvr = 0.5 * Val(ComboBox9.Text) / 12
            ElseIf ComboBox20.Text = "Inner (backfill) edge" Then
                gstemlongcvr = 2 / 12
            ElseIf ComboBox20.Text = "Outer edge" Then
                ' "Outer edge" puts the bar 2 in. in from the front face, since the distance is
                ' taken from the backfill face.
                gstemlongcvr = (Val(ComboBox9.Text) - 2) / 12
            End If
        Else
            ' Concrete without a cover entry, or any other material, defaults to 2 in.
            gstemlongcvr = 2 / 12
        End If
        If TextBox51.Text <> "" Then
            ' Spacings entered in inches become feet here; blank entries default to 1 ft, and the
            ' later bar loops only run when the spacing is positive.
            gstemlongspcg = Val(TextBox51.Text) / 12
        Else
            gstemlongspcg = 1
        End If
        If TextBox62.Text <> "" Then
            gstem2longcvr = Val(TextBox62.Text) / 12
        Else
            gstem2longcvr = 2 / 12
        End If

        If TextBox50.Text <> "" Then
            gstemtrnsspcg = Val(TextBox50.Text) / 12
        Else
            gstemtrnsspcg = 1
        End If
        If TextBox59.Text <> "" Then
            gheellongcvr = Val(TextBox59.Text) / 12
        Else
            gheellongcvr = 2 / 12
        End If
        If TextBox57.Text <> "" Then
            gtoelongcvr = Val(TextBox57.Text) / 12
        Else
            gtoelongcvr = 2 / 12
        End If
        If TextBox58.Text <> "" Then
            gfoottrnsspcg = Val(TextBox58.Text) / 12
        Else
            gfoottrnsspcg = 1
        End If

        '--------------------------------------------------------------------------
        '----------------- SCALE UP DRAWING----------------------------
        '--------------------------------------------------------------------------
        LX0 = gtoeW + gheelW + gstemT + gstemTheel + gstemTtoe
        ' Overall size in feet: LX0 is the footing length (toe + stem base + heel) and LY0 is stem
        ' plus footing height.
        LY0 = gstemH + gfootT
        ' The plotting area starts 16 percent in from the left and 15 percent down from the top,
        ' inside a 10-pixel margin.
        XLOC0 = 10 + 0.16 * (PictureBox1.Width - 20)
        YLOC0 = 10 + 0.15 * (PictureBox1.Height - 20)
        ' The smaller ratio wins so both dimensions fit. Example: a 620 by 420 box on tab 0 gives
        ' XL0 = 360 and YL0 = 280; a wall 9 ft long and 10 ft high gives LXR = 40 and LYR = 28, so
        ' SCALER = 28.
        LXR = XL0 / LX0
        LYR = YL0 / LY0
        If LXR < LYR Then
            SCALER = LXR
            ' The axis with spare room is centred in the area. In the example, x has 360 - 28 * 9
            ' = 108 px spare, so XLOC0 moves from 106 to 160.
            YLOC0 += (YL0 - SCALER * LY0) / 2
        ElseIf LXR > LYR Then
            SCALER = LYR
            XLOC0 += (XL0 - SCALER * LX0) / 2
        Else
            SCALER = LXR
        End If


        '--------------------------------------------------------------------------
        '----------------- BACKFILL----------------------------
        '--------------------------------------------------------------------------
        If gbackH > 0 Then
            'Load its own picture: backfill
            XLOC = XLOC0 + (gtoeW + gstemTtoe + gstemT + (gstemTheel / gstemH) * (gstemH - gbackH)) * SCALER
            ' Top of the backfill on the stem's back face; the x term follows the heel-side taper
            ' down to that height.
            YLOC = YLOC0 + (gstemH - gbackH) * SCALER
            Dim b As New Point(XLOC, YLOC)
            tempXLOC = XLOC + gheelW * 1.2 * SCALER
            ' The slope line runs 1.2 heel widths past the backfill corner. For example, with a 4
            ' ft heel it runs 4.8 ft across and rises 4.8 * tan(slope) ft, about 1.75 ft at 20
            ' degrees.
            tempYLOC = YLOC - gheelW * 1.2 * Math.Tan(gbackslope * Math.PI / 180) * SCALER

            'DRAW BACKFILL SLOPE UP AT A LOWER ELEV: tempYLOC should not go above YLOC0 - 20
            If tempYLOC < YLOC0 - 20 Then
                ' A steep slope is cut off 20 px above the top of the stem, and x is recomputed
                ' from the same angle so the line keeps its slope. A zero slope never reaches this
                ' branch.
                tempXLOC = XLOC + (YLOC - (YLOC0 - 20)) / Math.Tan(gbackslope * Math.PI / 180)
                tempYLOC = YLOC0 - 20
            End If

            Dim d As New Point(tempXLOC, tempYLOC)
            ' e is the heel end and f the back face of the stem, both at the footing top, closing
            ' the backfill polygon b-d-e-f.
            Dim e As New Point(XLOC0 + (gtoeW + gstemTtoe + gstemT + gstemTheel + gheelW) * SCALER, YLOC0 + (gstemH) * SCALER)
            Dim f As New Point(XLOC0 + (gtoeW + gstemTtoe + gstemT + gstemTheel) * SCALER, YLOC0 + (gstemH) * SCALER)
            Dim PointArray() As Point = {b, d, e, f}
            g.FillPolygon(Brushes.Bisque, PointArray)

            ' Soil text starts 40 percent of the heel width right of the backfill corner.
            tempXLOC = XLOC + 0.4 * gheelW * SCALER
            'read in measure----------------------------------------------------------------------------------
            If TabControl1.SelectedIndex = 0 Or TabControl1.SelectedIndex = 1 Then
                ' Str adds a leading space to positive numbers, so labels read like " 7 ft".
                printtext = Str(gbackH) & " ft"
                startbar = "yes" : endbar = "yes"

                If gstemTheel > 0 Then
                    ' The backfill height dimension is pulled closer (10 px instead of 20) when
                    ' the back face is tapered. Across this method, measures gets "yes" for
                    ' vertical spans and "no" for horizontal ones.
                    measures(g, XLOC + gstemTheel * SCALER + 10, YLOC, printtext, gbackH * SCALER, startbar, endbar, "yes")
                Else
                    measures(g, XLOC + gstemTheel * SCALER + 20, YLOC, printtext, gbackH * SCALER, startbar, endbar, "yes")
                End If

                tempYLOC = YLOC
                g.DrawString("Slope = " & TextBox22.Text & "°", textfont, Brushes.SaddleBrown, tempXLOC + 1, tempYLOC)
            End If
            'READ IN MATERIAL PROPERTY TEXT-------------------------------------------------------------
            tempYLOC = YLOC + 0.15 * gbackH * SCALER
            ' Soil properties are stacked 20 px apart, and which lines appear depends on the
            ' pressure method in ComboBox4.
            If TabControl1.SelectedIndex = 0 Or TabControl1.SelectedIndex = 2 Then
                g.DrawString("γ = " & TextBox9.Text & " pcf", textfont, Brushes.SaddleBrown, tempXLOC, tempYLOC)
                If ComboBox4.Text = "EFP" Then
                    tempYLOC += 20
                    g.DrawString("EFP = " & TextBox11.Text & " psf", textfont, Brushes.SaddleBrown, tempXLOC + 1, tempYLOC)
                Else
                    tempYLOC += 20
                    g.DrawString("ϕ = " & TextBox11.Text & "°", textfont, Brushes.SaddleBrown, tempXLOC, tempYLOC)
                End If
                If ComboBox4.Text = "Rankine" Then
                    tempYLOC += 20
                    g.DrawString("c = " & TextBox15.Text & " psf", textfont, Brushes.SaddleBrown, tempXLOC + 2, tempYLOC)
                End If
                If ComboBox4.Text = "Coulomb" Then
                    tempYLOC += 20
                    g.DrawString("δ = " & TextBox8.Text & "°", textfont, Brushes.SaddleBrown, tempXLOC, tempYLOC)
                End If

            End If

            ' The seismic lines continue the same text stack, so they follow the soil lines
            ' whether or not those were drawn.
            If CheckBox21.Checked = True And (TabControl1.SelectedIndex = 0 Or TabControl1.SelectedIndex = 3) Then
                If ComboBox3.Text = "Mononobe-Okabe Equation" Then
                    tempYLOC += 20
                    g.DrawString("Kh = " & TextBox44.Text, textfont, Brushes.SaddleBrown, tempXLOC + 2, tempYLOC)
                    tempYLOC += 20
                    g.DrawString("Kv = " & TextBox43.Text, textfont, Brushes.SaddleBrown, tempXLOC + 2, tempYLOC)
                Else
                    'to write in seismic load values
                    tempYLOC += 40
                    ' Skips 40 px before the force lines, then draws a short arrow under them
                    ' whose capped end points toward the wall.
                    g.DrawString("Fseis = " & TextBox65.Text & " plf", textfont, Brushes.SaddleBrown, tempXLOC + 2, tempYLOC)
                    tempYLOC += 20
                    g.DrawString("@ " & TextBox44.Text & " ft from foot. top", textfont, Brushes.SaddleBrown, tempXLOC + 2, tempYLOC)
                    tempYLOC += 20
                    g.DrawLine(loadarrow2, tempXLOC + 55, tempYLOC, tempXLOC - 25, tempYLOC)
                    tempYLOC += 2
                    g.DrawString("(not shown to scale)", textfont, Brushes.SaddleBrown, tempXLOC + 2, tempYLOC)
                End If
            End If
        End If

        '--------------------------------------------------------------------------
        '----------------LOAD PICTURE INDICATING CONCRETE WATER LEVEL----------------------------
        '--------------------------------------------------------------------------
        If CheckBox16.Checked = True Then
            ' The water marker sits at the heel end of the footing.
            XLOC = XLOC0 + (gtoeW + gstemTtoe + gstemT + gstemTheel + gheelW) * SCALER
            ' Converts the water height above the footing into a pixel row measured down from the
            ' top of the stem.
            YLOC = YLOC0 + (gstemH - gwaterD) * SCALER
            Dim a As New Point(XLOC, YLOC)
            Dim b As New Point(XLOC - 7, YLOC - 14)
            Dim c As New Point(XLOC + 7, YLOC - 14)
            Dim PointArray() As Point = {a, b, c}
            ' Downward-pointing triangle whose tip touches the water line, followed by three
            ' shortening dashes below it.
            g.DrawPolygon(Pens.Blue, PointArray)

            g.DrawLine(Pens.Blue, XLOC - 14, YLOC, XLOC + 14, YLOC)
            g.DrawLine(Pens.Blue, XLOC - 7, YLOC + 4, XLOC + 7, YLOC + 4)
            g.DrawLine(Pens.Blue, XLOC - 7, YLOC + 8, XLOC + 7, YLOC + 8)
            'Read in measurement
            If TabControl1.SelectedIndex = 0 Or TabControl1.SelectedIndex = 1 Then
                printtext = Str(gwaterD) & " ft"
                startbar = "yes" : endbar = "yes"
                ' The dimension spans from the water line down to the footing top.
                measures(g, XLOC - 20, YLOC, printtext, gwaterD * SCALER, startbar, endbar, "yes")
            End If


        End If

        '--------------------------------------------------------------------------
        '----------------LOAD PICTURE INDICATING PASSIVE PRESSURES ON TOE----------------------------
        '--------------------------------------------------------------------------
        If ComboBox5.Text <> "Neglect" And gpassD > 0 Then
            ' Point where the passive soil surface meets the stem's toe face; the x term follows
            ' the toe-side taper at height gpassD above the footing.
            XLOC = XLOC0 + (gtoeW + gstemTtoe - (gstemTtoe / gstemH) * (gstemH - gpassD)) * SCALER
            YLOC = YLOC0 + (gstemH - gpassD) * SCALER
            Dim a As New Point(XLOC, YLOC)
            ' The passive surface extends 1.2 toe widths toward the toe, so it overhangs the
            ' footing end.
            Dim b As New Point((XLOC - gtoeW * 1.2 * SCALER), YLOC)

            ' c and d are the toe end and the stem's toe face at the footing top; the footing
            ' drawn later covers the polygon's lower edge.
            Dim c As New Point((XLOC0), YLOC0 + (gstemH) * SCALER)
            Dim d As New Point((XLOC0 + gtoeW * SCALER), YLOC0 + (gstemH) * SCALER)

            Dim PointArray() As Point = {a, b, c, d}
            g.FillPolygon(Brushes.AntiqueWhite, PointArray)

            ' Passive soil text starts 60 percent of the toe width toward the toe and 60 px above
            ' the footing top.
            tempXLOC = XLOC - 0.6 * gtoeW * SCALER
            tempYLOC = YLOC0 + (gstemH) * SCALER - 60
            'READ IN MATERIAL PROPERTY TEXT-------------------------------------------------------------
            If TabControl1.SelectedIndex = 0 Or TabControl1.SelectedIndex = 2 Then
                g.DrawString("γ = " & TextBox17.Text & " pcf", textfont, Brushes.SaddleBrown, tempXLOC, tempYLOC)
                If ComboBox5.Text = "EFP" Then
                    tempYLOC += 20
                    g.DrawString("EFP = " & TextBox16.Text & " psf", textfont, Brushes.SaddleBrown, tempXLOC + 1, tempYLOC)
                Else
                    tempYLOC += 20
                    g.DrawString("ϕ = " & TextBox16.Text & "°", textfont, Brushes.SaddleBrown, tempXLOC, tempYLOC)

                End If
                If ComboBox5.Text = "Rankine" Then
                    tempYLOC += 20
                    g.DrawString("c = " & TextBox10.Text & " psf", textfont, Brushes.SaddleBrown, tempXLOC + 2, tempYLOC)
                End If
            End If

            If TabControl1.SelectedIndex = 0 Or TabControl1.SelectedIndex = 1 Then
                printtext = Str(gpassD) & " ft"
                startbar = "yes" : endbar = "yes"
                ' Places the passive height dimension three quarters of a toe width beyond the
                ' sloped toe face.
                measures(g, XLOC - (gstemTtoe + 0.75 * gtoeW) * SCALER, YLOC, printtext, gpassD * SCALER, startbar, endbar, "yes")
            End If


        End If

        '--------------------------------------------------------------------------
        '----------------LOAD PICTURE INDICATING FOOTING----------------------------
        '--------------------------------------------------------------------------
        XLOC = XLOC0 'give it an initial value
        ' Footing rectangle spans the full footing length from the toe end, starting at the
        ' footing top.
        YLOC = YLOC0 + (gstemH) * SCALER 'give it an initial value
        LX = LX0 * SCALER
        LY = gfootT * SCALER
        g.FillRectangle(Brushes.Silver, XLOC, YLOC, LX, LY)

        If TabControl1.SelectedIndex = 0 Or TabControl1.SelectedIndex = 1 Then
            'toe width
            If gtoeW <> 0 Then
                printtext = Str(gtoeW) & " ft"
                startbar = "yes" : endbar = "yes"
                ' When the key starts at or past the toe width, the toe dimension goes below the
                ' footing; otherwise it goes above, clear of the key's own dimensions.
                If gkeyloc >= gtoeW Then
                    measures(g, XLOC, YLOC + gfootT * SCALER + 20, printtext, gtoeW * SCALER, startbar, endbar, "no")
                Else
                    measures(g, XLOC, YLOC - 20, printtext, gtoeW * SCALER, startbar, endbar, "no")
                End If
            End If

            printtext = Str((gstemTtoe + gstemT + gstemTheel) * 12) & " in."
            startbar = "yes" : endbar = "yes"
            ' A key under the stem moves the stem-base dimension to mid-depth of the footing so it
            ' does not clash with the key dimensions below.
            If CheckBox18.Checked = True And ComboBox6.Text = "Under stem" Then measures(g, XLOC + gtoeW * SCALER, YLOC + 0.5 * gfootT * SCALER, printtext, (gstemTtoe + gstemT + gstemTheel) * SCALER, startbar, endbar, "no") Else measures(g, XLOC + gtoeW * SCALER, YLOC + gfootT * SCALER + 20, printtext, (gstemTtoe + gstemT + gstemTheel) * SCALER, startbar, endbar, "no")
            printtext = Str(gheelW) & " ft"
            startbar = "yes" : endbar = "yes"
            ' The heel dimension goes below the footing only if the key ends within the toe and
            ' stem base; otherwise it goes above.
            If gkeyloc + gkeyW <= gtoeW + gstemTtoe + gstemT + gstemTheel Then
                measures(g, XLOC + (gtoeW + gstemTtoe + gstemT + gstemTheel) * SCALER, YLOC + gfootT * SCALER + 20, printtext, gheelW * SCALER, startbar, endbar, "no")
            Else
                measures(g, XLOC + (gtoeW + gstemTtoe + gstemT + gstemTheel) * SCALER, YLOC - 20, printtext, gheelW * SCALER, startbar, endbar, "no")
            End If
            printtext = Str(gfootT * 12) & " in."
            ' Footing thickness is marked by a tick at the footing bottom and an arrow pointing up
            ' to it from half a thickness below. Math.Max keeps it at least 10 px from the left
            ' edge.
            g.DrawLine(Pens.Green, Math.Max(XLOC - 40, 10) - 5, YLOC + gfootT * SCALER, Math.Max(XLOC - 40, 10) + 5, YLOC + gfootT * SCALER)
            g.DrawLine(measarrow2, Math.Max(XLOC - 40, 10), YLOC + gfootT * SCALER, Math.Max(XLOC - 40, 10), YLOC + 3 * gfootT * SCALER / 2)
            g.DrawString(printtext, textfont, Brushes.Green, Math.Max(XLOC - 60, 0), YLOC + 3 * gfootT * SCALER / 2)
        End If


        '--------------------------------------------------------------------------
        '----------------LOAD FIGURE INDICATING STEM----------------------------
        '--------------------------------------------------------------------------
        XLOC = XLOC0 + gtoeW * SCALER
        ' Stem trapezoid from the base corners up to the top face, which is gstemT wide and offset
        ' by the toe-side taper.
        YLOC = YLOC0 + gstemH * SCALER
        Dim p1 As New Point(XLOC, YLOC)
        Dim p2 As New Point(XLOC + (gstemTtoe + gstemT + gstemTheel) * SCALER, YLOC)
        Dim p3 As New Point(XLOC + (gstemTtoe + gstemT) * SCALER, YLOC - gstemH * SCALER)
        Dim p4 As New Point(XLOC + gstemTtoe * SCALER, YLOC - gstemH * SCALER)
        Dim StemArray() As Point = {p1, p2, p3, p4}
        ' Only the two listed materials get a fill, so any other selection leaves the stem undrawn
        ' over the footing.
        If ComboBox1.Text = "Reinforced Concrete" Then
            g.FillPolygon(Brushes.Silver, StemArray)
        ElseIf ComboBox1.Text = "Reinforced Masonry" Then
            g.FillPolygon(Brushes.Peru, StemArray)
        End If

        If TabControl1.SelectedIndex = 0 Or TabControl1.SelectedIndex = 1 Then
            'stem height
            printtext = Str(gstemH) & " ft"
            startbar = "yes" : endbar = "yes"
            ' Stem height dimension left of the footing, kept at least 10 px from the picture
            ' edge.
            measures(g, Math.Max(XLOC - gtoeW * SCALER - 40, 10), YLOC - gstemH * SCALER, printtext, gstemH * SCALER, startbar, endbar, "yes")
            'wall thickness
            printtext = Str((gstemT) * 12) & " in."
            ' Wall thickness at the top: ticks at both faces and arrows pointing outward, with
            ' measarrow2's start cap on each face and the text left of the left arrow.
            g.DrawLine(Pens.Green, XLOC + gstemTtoe * SCALER, YLOC - gstemH * SCALER - 15, XLOC + gstemTtoe * SCALER, YLOC - gstemH * SCALER - 5)
            g.DrawLine(Pens.Green, XLOC + gstemT * SCALER + gstemTtoe * SCALER, YLOC - gstemH * SCALER - 15, XLOC + gstemT * SCALER + gstemTtoe * SCALER, YLOC - gstemH * SCALER - 5)
            g.DrawLine(measarrow2, XLOC + gstemTtoe * SCALER, YLOC - gstemH * SCALER - 10, XLOC + gstemTtoe * SCALER - gstemT * SCALER / 2, YLOC - gstemH * SCALER - 10)
            g.DrawLine(measarrow2, XLOC + gstemTtoe * SCALER + gstemT * SCALER, YLOC - gstemH * SCALER - 10, XLOC + gstemTtoe * SCALER + 3 * gstemT * SCALER / 2, YLOC - gstemH * SCALER - 10)
            g.DrawString(printtext, textfont, Brushes.Green, XLOC + gstemTtoe * SCALER - gstemT * SCALER / 2 - 40, YLOC - gstemH * SCALER - 10 - 10)
        End If

        '--------------------------------------------------------------------------
        '------------INDICATE RESTRAINED WALL------------------------
        '--------------------------------------------------------------------------
        If CheckBox6.Checked = True Then
            ' Restraint bars are drawn on the toe side of the stem, spanning the toe width.
            XLOC = XLOC0 + gtoeW * SCALER
            YLOC = YLOC0

            ' Each bar is 16 px tall, centred at the entered depth below the top of the stem.
            p1 = New Point(XLOC, YLOC + (gstemH - grestdH(1)) * SCALER + 8)
            p2 = New Point(XLOC, YLOC + (gstemH - grestdH(1)) * SCALER - 8)
            p3 = New Point(XLOC - gtoeW * SCALER, YLOC + (gstemH - grestdH(1)) * SCALER - 8)
            p4 = New Point(XLOC - gtoeW * SCALER, YLOC + (gstemH - grestdH(1)) * SCALER + 8)
            Dim PointArray() As Point = {p1, p2, p3, p4}
            g.FillPolygon(Brushes.DimGray, PointArray)
            g.DrawString("Restrained Wall", textfont, Brushes.White, XLOC - gtoeW * SCALER, YLOC + (gstemH - grestdH(1)) * SCALER - 8)

            ' The restraint count in Restraints.ComboBox1 adds bars 2 through 5 in nested steps,
            ' so a count of 3 draws bars 1 to 3; only the first bar is labelled.
            If Val(Restraints.ComboBox1.Text) >= 2 Then
                p1 = New Point(XLOC, YLOC + (gstemH - grestdH(2)) * SCALER + 8)
                p2 = New Point(XLOC, YLOC + (gstemH - grestdH(2)) * SCALER - 8)
                p3 = New Point(XLOC - gtoeW * SCALER, YLOC + (gstemH - grestdH(2)) * SCALER - 8)
                p4 = New Point(XLOC - gtoeW * SCALER, YLOC + (gstemH - grestdH(2)) * SCALER + 8)
                PointArray = {p1, p2, p3, p4}
                g.FillPolygon(Brushes.DimGray, PointArray)

                If Val(Restraints.ComboBox1.Text) >= 3 Then
                    p1 = New Point(XLOC, YLOC + (gstemH - grestdH(3)) * SCALER + 8)
                    p2 = New Point(XLOC, YLOC + (gstemH - grestdH(3)) * SCALER - 8)
                    p3 = New Point(XLOC - gtoeW * SCALER, YLOC + (gstemH - grestdH(3)) * SCALER - 8)
                    p4 = New Point(XLOC - gtoeW * SCALER, YLOC + (gstemH - grestdH(3)) * SCALER + 8)
                    PointArray = {p1, p2, p3, p4}
                    g.FillPolygon(Brushes.DimGray, PointArray)

                    If Val(Restraints.ComboBox1.Text) >= 4 Then
                        p1 = New Point(XLOC, YLOC + (gstemH - grestdH(4)) * SCALER + 8)
                        p2 = New Point(XLOC, YLOC + (gstemH - grestdH(4)) * SCALER - 8)
                        p3 = New Point(XLOC - gtoeW * SCALER, YLOC + (gstemH - grestdH(4)) * SCALER - 8)
                        p4 = New Point(XLOC - gtoeW * SCALER, YLOC + (gstemH - grestdH(4)) * SCALER + 8)
                        PointArray = {p1, p2, p3, p4}
                        g.FillPolygon(Brushes.DimGray, PointArray)

                        If Val(Restraints.ComboBox1.Text) = 5 Then
                            p1 = New Point(XLOC, YLOC + (gstemH - grestdH(5)) * SCALER + 8)
                            p2 = New Point(XLOC, YLOC + (gstemH - grestdH(5)) * SCALER - 8)
                            p3 = New Point(XLOC - gtoeW * SCALER, YLOC + (gstemH - grestdH(5)) * SCALER - 8)
                            p4 = New Point(XLOC - gtoeW * SCALER, YLOC + (gstemH - grestdH(5)) * SCALER + 8)
                            PointArray = {p1, p2, p3, p4}
                            g.FillPolygon(Brushes.DimGray, PointArray)

                        End If

                    End If

                End If

            End If

        End If

        '--------------------------------------------------------------------------
        '----------------LOAD FIGURE INDICATING KEY----------------------------
        '--------------------------------------------------------------------------
        If CheckBox18.Checked = True Then
            ' The key hangs below the footing bottom, gkeyloc feet from the toe end.
            XLOC = XLOC0 + gkeyloc * SCALER
            YLOC = YLOC0 + (gstemH + gfootT) * SCALER
            LX = gkeyW * SCALER
            LY = gkeyD * SCALER
            g.FillRectangle(Brushes.Silver, XLOC, YLOC, LX, LY)

            If TabControl1.SelectedIndex = 0 Or TabControl1.SelectedIndex = 1 Then
                'location of key 1
                If gkeyloc > 0 Then
                    ' Dimension from the toe end to the key. Its row is held at least 10 px above
                    ' the picture's bottom edge so deep keys stay labelled.
                    printtext = Str(Format(gkeyloc, "##0.00")) & " ft"
                    startbar = "yes" : endbar = "yes"
                    measures(g, XLOC - gkeyloc * SCALER, Math.Min(PictureBox1.Height - 10, YLOC + gkeyD * SCALER + 30), printtext, gkeyloc * SCALER, startbar, endbar, "no")
                Else
                    ' At zero distance only a tick and a half-width arrow mark the key's start.
                    g.DrawLine(Pens.Green, XLOC - gkeyloc * SCALER, Math.Min(PictureBox1.Height - 10, YLOC + gkeyD * SCALER + 25), XLOC - gkeyloc * SCALER, Math.Min(PictureBox1.Height - 10, YLOC + gkeyD * SCALER + 35))
                    g.DrawLine(measarrow2, XLOC - gkeyloc * SCALER, Math.Min(PictureBox1.Height - 10, YLOC + gkeyD * SCALER + 30), XLOC - gkeyloc * SCALER - gkeyW * SCALER / 2, Math.Min(PictureBox1.Height - 10, YLOC + gkeyD * SCALER + 30))
                End If

                'key width
                printtext = Str(Format(gkeyW * 12, "##0.00")) & " in."

                ' Key width is shown with a tick and an outward arrow at its far edge, with the
                ' text beyond the arrow.
                g.DrawLine(Pens.Green, XLOC + gkeyW * SCALER, Math.Min(PictureBox1.Height - 10, YLOC + gkeyD * SCALER + 25), XLOC + gkeyW * SCALER, Math.Min(PictureBox1.Height - 10, YLOC + gkeyD * SCALER + 35))
                g.DrawLine(measarrow2, XLOC + gkeyW * SCALER, Math.Min(PictureBox1.Height - 10, YLOC + gkeyD * SCALER + 30), XLOC + gkeyW * SCALER + gkeyW * SCALER / 2, Math.Min(PictureBox1.Height - 10, YLOC + gkeyD * SCALER + 30))
                g.DrawString(printtext, textfont, Brushes.Green, XLOC + gkeyW * SCALER + gkeyW * SCALER / 2, Math.Min(PictureBox1.Height - 20, YLOC + gkeyD * SCALER + 20))
                'key depth
                printtext = ""
                startbar = "yes" : endbar = "yes"
                ' The key depth dimension has no text; the number is written on a leader instead.
                measures(g, XLOC + 3 * gkeyW * SCALER / 2, YLOC, printtext, gkeyD * SCALER, startbar, endbar, "yes")
                'write the key depth number here
                If Val(TextBox34.Text) <= 18 Then printtext = Str(TextBox34.Text) & " in." Else printtext = Str(TextBox34.Text) & " in. (not shown to scale)"
                ' The leader runs from two thirds of the key depth to a label 50 px right and
                ' below. Entries over 18 in. are noted as not to scale because the drawn depth was
                ' capped at 1.5 ft.
                g.DrawLine(Pens.Green, XLOC + 3 * gkeyW * SCALER / 2, YLOC + 2 * gkeyD * SCALER / 3, XLOC + gkeyW * SCALER + gkeyW * SCALER / 2 + 50, YLOC + 50)
                g.DrawString(printtext, textfont, Brushes.Green, XLOC + gkeyW * SCALER + gkeyW * SCALER / 2 + 50, YLOC + 50)
            End If

        End If

        '--------------------------------------------------------------------------
        '----------------LOAD FIGURES INDICATING BACKFILL PRESSURE LOADS--------------------------
        '--------------------------------------------------------------------------
        If TabControl1.SelectedIndex = 0 Or TabControl1.SelectedIndex = 3 Then
            'active backfill pressure
            If CheckBox19.Checked = True Then
                ' Recomputes the backfill surface points exactly as in the backfill section, so
                ' the pressure band follows the same sloped, clamped line.
                XLOC = XLOC0 + (gtoeW + gstemTtoe + gstemT + (gstemTheel / gstemH) * (gstemH - gbackH)) * SCALER
                YLOC = YLOC0 + (gstemH - gbackH) * SCALER
                Dim b As New Point(XLOC, YLOC)
                tempXLOC = XLOC + gheelW * 1.2 * SCALER
                tempYLOC = YLOC - gheelW * 1.2 * Math.Tan(gbackslope * Math.PI / 180) * SCALER

                'DRAW BACKFILL SLOPE UP AT A LOWER ELEV: tempYLOC should not go above YLOC0 - 20
                If tempYLOC < YLOC0 - 20 Then
                    tempXLOC = XLOC + (YLOC - (YLOC0 - 20)) / Math.Tan(gbackslope * Math.PI / 180)
                    tempYLOC = YLOC0 - 20
                End If
                ' Pressure value text at the top of the band.
                g.DrawString(Format(Val(TextBox38.Text), "##.0") & " psf", textfont, Brushes.Red, XLOC + 30, tempYLOC - 30) 'top of load

                Dim c As New Point(tempXLOC, tempYLOC)
                Dim d As New Point(tempXLOC, tempYLOC - 30)
                Dim e As New Point(XLOC, YLOC - 30)
                Dim PointArray() As Point = {b, c, d, e}
                g.DrawPolygon(Pens.Red, PointArray)
                ' The band is 30 px deep above the surface, with an arrow at its far end.
                g.DrawLine(loadarrow, tempXLOC, tempYLOC - 30, tempXLOC, tempYLOC) 'arrow
                'now fill in the loads at given locations
                For i = 1 To 5
                    ' Five more arrows step back toward the wall at 80, 60, 40, 20 and 0 percent
                    ' of the band length, and the last lands on the stem face. Each arrow base
                    ' follows the slope angle.
                    tempXLOC2 = tempXLOC - 0.2 * i * (tempXLOC - XLOC)
                    tempYLOC = YLOC - (tempXLOC2 - XLOC) * Math.Tan(gbackslope * Math.PI / 180)

                    g.DrawLine(loadarrow, tempXLOC2, tempYLOC - 30, tempXLOC2, tempYLOC) 'arrow

                Next i

            End If

            'cut adjacent to wall
            If CheckBox1.Checked = True Then
                'location of pic
                XLOC = XLOC0 + (gtoeW + gstemTtoe + gstemT + (gstemTheel / gstemH) * (gstemH - gbackH + gadjcstripD) + gadjcstriploc) * SCALER
                ' The strip's level is its fixed sketch depth below the backfill top; the x term
                ' follows the heel-side taper at that depth.
                YLOC = YLOC0 + (gstemH - gbackH + gadjcstripD) * SCALER
                ' Blanks a 30 px band so the strip load reads over the backfill fill.
                g.FillRectangle(Brushes.White, XLOC, YLOC - 30, gadjcstripW * SCALER, 30)
                g.DrawLine(Pens.Red, XLOC, YLOC, XLOC + gadjcstripW * SCALER, YLOC)
                g.DrawLine(Pens.Red, XLOC, YLOC - 30, XLOC + gadjcstripW * SCALER, YLOC - 30)
                'plot load
                For i = 1 To 6
                    ' Six arrows at 0, 20, 40, 60, 80 and 100 percent of the strip width.
                    tempXLOC = XLOC + 0.2 * (i - 1) * (gadjcstripW * SCALER)
                    tempYLOC = YLOC
                    g.DrawLine(loadarrow, tempXLOC, tempYLOC - 30, tempXLOC, tempYLOC) 'arrow
                Next i
                'read load
                g.DrawString(TextBox42.Text & " psf", textfont, Brushes.Red, XLOC + 0.1 * gadjcstripW * SCALER, YLOC - 45)
                'write not to scale, depth of adjacent cut, etc...
                g.DrawString("(not shown to scale)", textfont2, Brushes.Red, XLOC - 5, YLOC + 5)
                g.DrawString("Depth = " & TextBox39.Text & " ft", textfont2, Brushes.Red, XLOC - 5, YLOC + 20)
                g.DrawString("Dist from stem = " & TextBox40.Text & " ft", textfont2, Brushes.Red, XLOC - 5, YLOC + 35)
                g.DrawString("Width = " & TextBox41.Text & " ft", textfont2, Brushes.Red, XLOC - 5, YLOC + 50)

            End If
            'Adjacent line
            If CheckBox7.Checked = True Then
                ' Line and point loads are single downward arrows at their fixed sketch depth and
                ' offset, with the entered values shown only as text.
                XLOC = XLOC0 + (gtoeW + gstemTtoe + gstemT + (gstemTheel / gstemH) * (gstemH - gbackH + gadjclineD) + gadjclineloc) * SCALER
                YLOC = YLOC0 + (gstemH - gbackH + gadjclineD) * SCALER

                g.DrawLine(loadarrow2, XLOC, YLOC - 40, XLOC, YLOC)
                g.DrawString(TextBox7.Text & " plf", textfont, Brushes.Red, XLOC - 20, YLOC - 60)

                'write not to scale, depth of adjacent cut, etc...
                g.DrawString("(not shown to scale)", textfont2, Brushes.Red, XLOC - 30, YLOC + 5)
                g.DrawString("Depth = " & TextBox3.Text & " ft", textfont2, Brushes.Red, XLOC - 30, YLOC + 20)
                g.DrawString("Dist from stem = " & TextBox4.Text & " ft", textfont2, Brushes.Red, XLOC - 30, YLOC + 35)
            End If
            'Adjacent point
            If CheckBox12.Checked = True Then
                XLOC = XLOC0 + (gtoeW + gstemTtoe + gstemT + (gstemTheel / gstemH) * (gstemH - gbackH + gadjcpointD) + gadjcpointloc) * SCALER
                YLOC = YLOC0 + (gstemH - gbackH + gadjcpointD) * SCALER

                g.DrawLine(loadarrow2, XLOC, YLOC - 40, XLOC, YLOC)
                g.DrawString(TextBox68.Text & " lbs", textfont, Brushes.Red, XLOC - 20, YLOC - 60)

                'write not to scale, depth of adjacent cut, etc...
                g.DrawString("(not shown to scale)", textfont2, Brushes.Red, XLOC - 30, YLOC + 5)
                g.DrawString("Depth = " & TextBox66.Text & " ft", textfont2, Brushes.Red, XLOC - 30, YLOC + 20)
                g.DrawString("Dist from stem = " & TextBox67.Text & " ft", textfont2, Brushes.Red, XLOC - 30, YLOC + 35)
            End If

            'vertical axial load
            If Val(TextBox47.Text) + Val(TextBox48.Text) > 0 Then
                ' The axial load arrow lands on the top of the stem at its centreline shifted by
                ' the eccentricity.
                XLOC = XLOC0 + (gtoeW + gstemTtoe + gstemT / 2 + gaxialecc) * SCALER
                YLOC = YLOC0
                g.DrawLine(loadarrow2, XLOC, YLOC - 45, XLOC, YLOC)
                g.DrawString("DL = " & TextBox48.Text & " plf" & " & LL = " & TextBox47.Text & " plf", textfont, Brushes.Red, XLOC - 65, YLOC - 65)

                'eccentricity
                If gaxialecc > 0 Then
                    ' Positive eccentricity: the dimension runs from the arrow back toward the
                    ' centreline, with arrows pointing outward.
                    printtext = Str(Math.Abs(gaxialecc) * 12) & " in."
                    g.DrawLine(Pens.Green, XLOC, YLOC - 25, XLOC, YLOC - 35)
                    g.DrawLine(Pens.Green, XLOC - gaxialecc * SCALER, YLOC - 25, XLOC - gaxialecc * SCALER, YLOC - 35)
                    g.DrawLine(measarrow2, XLOC, YLOC - 30, XLOC + 15, YLOC - 30)
                    g.DrawLine(measarrow2, XLOC - gaxialecc * SCALER, YLOC - 30, XLOC - gaxialecc * SCALER - 15, YLOC - 30)
                    g.DrawString(printtext, textfont, Brushes.Green, XLOC + 10, YLOC - 40)
                End If
                ' Negative eccentricity mirrors this, so XLOC - gaxialecc * SCALER lies right of
                ' the arrow and the text sits by that tick.
                If gaxialecc < 0 Then
                    printtext = Str(Math.Abs(gaxialecc) * 12) & " in."
                    g.DrawLine(Pens.Green, XLOC - gaxialecc * SCALER, YLOC - 25, XLOC - gaxialecc * SCALER, YLOC - 35)
                    g.DrawLine(Pens.Green, XLOC, YLOC - 25, XLOC, YLOC - 35)
                    g.DrawLine(measarrow2, XLOC - gaxialecc * SCALER, YLOC - 30, XLOC - gaxialecc * SCALER + 15, YLOC - 30)
                    g.DrawLine(measarrow2, XLOC, YLOC - 30, XLOC - 15, YLOC - 30)
                    g.DrawString(printtext, textfont, Brushes.Green, XLOC - gaxialecc * SCALER + 10, YLOC - 40)
                End If
            End If

            'total vertical line load
            If Val(TextBox70.Text) <> 0 Then
                ' The shear arrow runs across the top of the stem from 1.25 thicknesses to -0.25
                ' thicknesses past the toe face.
                XLOC = XLOC0 + (gtoeW + gstemTtoe + 1.25 * gstemT) * SCALER
                tempXLOC = XLOC0 + (gtoeW + gstemTtoe - 0.25 * gstemT) * SCALER
                YLOC = YLOC0
                ' The end cap lands at the second point, so a positive value points toward the toe
                ' and a negative one toward the heel.
                If Val(TextBox70.Text) > 0 Then
                    g.DrawLine(loadarrow2, XLOC, YLOC, tempXLOC, YLOC)
                Else
                    g.DrawLine(loadarrow2, tempXLOC, YLOC, XLOC, YLOC)
                End If
                g.DrawString("V = " & TextBox70.Text & " plf", textfont, Brushes.Red, XLOC, YLOC - 15)
            End If

            'total moment
            If Val(TextBox71.Text) <> 0 Then
                ' The moment arc uses a 50 px square starting 5 px toe-side of the stem top and 30
                ' px above it.
                XLOC = XLOC0 + (gtoeW + gstemTtoe) * SCALER - 5
                YLOC = YLOC0 - 30

                Dim r As New Rectangle(XLOC, YLOC, 50, 50)
                Dim startAngle, sweepAngle As Single
                ' GDI+ angles run clockwise from the +x axis, so both choices trace the upper half
                ' circle. Positive sweeps from right to left and ends at the left; negative ends
                ' at the right, where the cap is drawn.
                If Val(TextBox71.Text) > 0 Then
                    startAngle = 0
                    sweepAngle = -180
                Else
                    startAngle = 180
                    sweepAngle = 180

                End If

                g.DrawArc(loadarrow2, r, startAngle, sweepAngle)
                g.DrawString("M = " & TextBox71.Text & " lbs-ft/ft", textfont, Brushes.Red, XLOC + 30, YLOC - 15)
            End If
            'seismic lateral pressure
            If CheckBox22.Checked = True Then
                ' glatrlloc1 and glatrlloc2 are depths in feet below the top of the stem; x
                ' follows the toe-side taper at those depths.
                XLOC = XLOC0 + (gtoeW + gstemTtoe - (gstemTtoe / gstemH) * (glatrlloc1)) * SCALER
                YLOC = YLOC0 + (glatrlloc1) * SCALER

                For i = 1 To 6
                    ' Six arrows at 0 to 100 percent of the loaded span. Example: 0 to 2 ft gives
                    ' arrows every 0.4 ft.
                    tempYLOC = YLOC + 0.2 * (i - 1) * ((glatrlloc2 - glatrlloc1) * SCALER)
                    tempXLOC = XLOC - (gstemTtoe / gstemH) * (tempYLOC - YLOC)
                    ' The sign of the pressure flips the arrow direction, and the text shows its
                    ' absolute value.
                    If Val(TextBox45.Text) > 0 Then
                        g.DrawLine(loadarrow, tempXLOC, tempYLOC, tempXLOC - 30, tempYLOC)
                    Else
                        g.DrawLine(loadarrow, tempXLOC - 30, tempYLOC, tempXLOC, tempYLOC)
                    End If

                    tempYLOC2 = YLOC + 0.2 * i * ((glatrlloc2 - glatrlloc1) * SCALER)
                    tempXLOC2 = XLOC - (gstemTtoe / gstemH) * (tempYLOC2 - YLOC)
                    ' Joins each arrow tail to the next one to outline the pressure block; the
                    ' sixth arrow has no next point.
                    If i < 6 Then g.DrawLine(Pens.Red, tempXLOC - 30, tempYLOC, tempXLOC2 - 30, tempYLOC2)
                Next i
                g.DrawString(Math.Abs(Val(TextBox45.Text)) & " psf", textfont, Brushes.Red, XLOC - 75, YLOC + (glatrlloc2 - glatrlloc1) * 0.5 * SCALER - 10)

                printtext = Str(glatrlloc2 - glatrlloc1) & " ft"
                startbar = "yes" : endbar = "yes"
                ' The loaded span is dimensioned 110 px toe-side of the stem, with a second
                ' dimension above it for any gap from the top.
                measures(g, XLOC - 110, YLOC, printtext, (glatrlloc2 - glatrlloc1) * SCALER, startbar, endbar, "yes")

                If glatrlloc1 > 0 Then
                    printtext = Str(glatrlloc1) & " ft"
                    startbar = "yes" : endbar = "yes"
                    measures(g, XLOC - 110, YLOC - glatrlloc1 * SCALER, printtext, glatrlloc1 * SCALER, startbar, endbar, "yes")
                End If

            End If
        End If

        '--------------------------------------------------------------------------
        '----LOAD FIGURES INDICATING REINFORCING IN STEM AND FOOTING, WITH SPACING & SIZE------------------------
        '--------------------------------------------------------------------------
        If TabControl1.SelectedIndex = 0 Or TabControl1.SelectedIndex = 4 Then
            ' The brush is created here and disposed at the end of this block.
            Dim reinfBrush As New SolidBrush(Color.Blue)
            Dim reinfTxt As String
            'do longitudinal reinf first, for stem then heel and then toe
            Dim longcvr As Double = gtoelongcvr
            ' Centred bars (centred masonry or a centred concrete layer) draw one vertical bar on
            ' the stem centreline; everything else draws a bar near the backfill face.
            If (ComboBox1.Text = "Reinforced Masonry" And ComboBox20.Text = "Centered") Or (ComboBox1.Text = "Reinforced Concrete" And ComboBox14.Text = "Centered layer") Then

                XLOC = XLOC0 + (gtoeW + gstemTtoe + gstemT / 2) * SCALER
                YLOC = YLOC0 + 0.25 * SCALER 'start of dev length of ld
                ' The bar starts 0.25 ft below the top of the stem and ends at the footing bottom
                ' less the toe cover.
                tempYLOC = YLOC + (gstemH + gfootT - 0.25 - longcvr) * SCALER 'end of dev length

                g.DrawLine(reinfpen, XLOC, YLOC, XLOC, tempYLOC)
                If TabControl1.SelectedIndex = 4 Then
                    tempYLOC = YLOC + 0.2 * (gstemH) * SCALER
                    tempXLOC = XLOC

                    reinfTxt = ComboBox15.Text & " @ " & TextBox51.Text & " in."
                    g.DrawLine(reinfarrow, tempXLOC, tempYLOC, tempXLOC + 65, tempYLOC + 55)
                    g.DrawString(reinfTxt, textfont, reinfBrush, tempXLOC + 45, tempYLOC + 60)
                End If
                '2. short by bars-------------------------------------------------
                If CheckBox23.Checked = True And gstemtrnsspcg > 0 Then

                    ' Bar count is the stem height over the spacing, rounded down. Example: 9 ft
                    ' at 12 in. gives 9 dots at 0.5 to 8.5 ft below the bar start.
                    NoBars = Math.Floor((gstemH) / gstemtrnsspcg)

                    For i = 1 To NoBars
                        tempYLOC = YLOC + gstemtrnsspcg * SCALER * (i - 0.5) 'start of hook
                        tempXLOC = XLOC
                        g.FillEllipse(Brushes.Black, tempXLOC - 5, tempYLOC - 5, 3, 3)
                        ' Only the third dot gets a circle and callout, and only on tab 4.
                        If i = 3 And TabControl1.SelectedIndex = 4 Then
                            g.DrawEllipse(Pens.Blue, tempXLOC - 8, tempYLOC - 8, 10, 10)
                            reinfTxt = ComboBox13.Text & " @ " & TextBox50.Text & " in."
                            g.DrawLine(reinfarrow, tempXLOC - 8, tempYLOC - 4, tempXLOC - 75, tempYLOC + 55)
                            g.DrawString(reinfTxt, textfont, reinfBrush, tempXLOC - 125, tempYLOC + 60)
                        End If
                    Next i

                End If


            Else

                ' The main bar sits gstemlongcvr in from the backfill face at the top, and runs
                ' out by gstemTheel at its end so it follows the tapered back face.
                XLOC = XLOC0 + (gtoeW + gstemTtoe + gstemT - gstemlongcvr) * SCALER
                YLOC = YLOC0 + 0.25 * SCALER

                tempXLOC = XLOC + gstemTheel * SCALER 'end of line
                tempYLOC = YLOC + (gstemH + gfootT - 0.25 - longcvr) * SCALER 'end of dev length

                g.DrawLine(reinfpen, XLOC, YLOC, tempXLOC, tempYLOC)
                '2. short by bars-------------------------------------------------
                If CheckBox23.Checked = True And gstemtrnsspcg > 0 Then
                    ' The count uses the sloped length of the back face. With no taper it equals
                    ' gstemH over the spacing.
                    NoBars = Math.Floor(Math.Sqrt(Math.Pow(gstemH, 2) + Math.Pow(gstemTheel, 2)) / gstemtrnsspcg)

                    For i = 1 To NoBars
                        tempYLOC = YLOC + gstemtrnsspcg * SCALER * (i - 0.5) 'start of hook
                        ' Each dot moves out by the taper ratio per foot of depth, keeping it on
                        ' the sloped bar.
                        tempXLOC = XLOC + gstemtrnsspcg * (gstemTheel / gstemH) * SCALER * (i - 0.5) 'start of hook
                        g.FillEllipse(Brushes.Black, tempXLOC - 5, tempYLOC - 5, 3, 3)
                        If i = 3 And TabControl1.SelectedIndex = 4 Then
                            g.DrawEllipse(Pens.Blue, tempXLOC - 8, tempYLOC - 8, 10, 10)
                            reinfTxt = ComboBox13.Text & " @ " & TextBox50.Text & " in."
                            g.DrawLine(reinfarrow, tempXLOC - 8, tempYLOC - 4, tempXLOC - 75, tempYLOC + 55)
                            g.DrawString(reinfTxt, textfont, reinfBrush, tempXLOC - 125, tempYLOC + 60)
                        End If
                    Next i
                End If
                If TabControl1.SelectedIndex = 4 Then
                    ' The callout sits at 20 percent of stem height, projected along the bar's
                    ' slope from the last point set above.
                    tempYLOC2 = YLOC + 0.2 * (gstemH) * SCALER
                    tempXLOC2 = tempXLOC + (tempYLOC2 - tempYLOC) * (gstemTheel / gstemH)


                    reinfTxt = ComboBox15.Text & " @ " & TextBox51.Text & " in."
                    g.DrawLine(reinfarrow, tempXLOC2, tempYLOC2, tempXLOC2 + 65, tempYLOC2 + 55)
                    g.DrawString(reinfTxt, textfont, reinfBrush, tempXLOC2 + 45, tempYLOC2 + 60)

                End If

                'now 2nd line of rebar
                If (ComboBox1.Text = "Reinforced Masonry" And ComboBox20.Text = "Two layers") Or (ComboBox1.Text = "Reinforced Concrete" And ComboBox14.Text = "Two curtains") Then
                    ' A second layer starts gstem2longcvr inside the front face and follows the
                    ' toe-side taper down.
                    XLOC = XLOC0 + (gtoeW + gstemTtoe + gstem2longcvr) * SCALER
                    YLOC = YLOC0 + 0.25 * SCALER

                    tempXLOC = XLOC - gstemTtoe * SCALER 'end of line
                    tempYLOC = YLOC + (gstemH + gfootT - 0.25 - longcvr) * SCALER 'end of dev length

                    g.DrawLine(reinfpen, XLOC, YLOC, tempXLOC, tempYLOC)
                    ' At the bottom the second layer turns toward the toe for one stem thickness.
                    g.DrawLine(reinfpen, tempXLOC, tempYLOC, tempXLOC - gstemT * SCALER, tempYLOC)

                    If TabControl1.SelectedIndex = 4 Then
                        tempYLOC2 = YLOC + 0.2 * (gstemH) * SCALER
                        tempXLOC2 = XLOC - 0.2 * gstemTtoe * SCALER

                        reinfTxt = ComboBox17.Text & " @ " & TextBox63.Text & " in."
                        g.DrawLine(reinfarrow, tempXLOC2, tempYLOC2, tempXLOC2 - 65, tempYLOC2 - 55)
                        g.DrawString(reinfTxt, textfont, reinfBrush, tempXLOC2 - 110, tempYLOC2 - 70)
                    End If

                    'Short bars
                    If CheckBox23.Checked = True And gstemtrnsspcg > 0 Then
                        ' The count uses the sloped length of the front face; the dots are drawn
                        ' just outside the bar.
                        NoBars = Math.Floor(Math.Sqrt(Math.Pow(gstemH, 2) + Math.Pow(gstemTtoe, 2)) / gstemtrnsspcg)

                        For i = 1 To NoBars
                            tempYLOC = YLOC + gstemtrnsspcg * SCALER * (i - 0.5) 'start of hook
                            tempXLOC = XLOC - gstemtrnsspcg * (gstemTtoe / gstemH) * SCALER * (i - 0.5) 'start of hook
                            g.FillEllipse(Brushes.Black, tempXLOC + 2, tempYLOC - 5, 3, 3)
                        Next i
                    End If

                End If

            End If

            ' Heel (top) bar at the heel cover below the footing top, running from 0.25 ft inside
            ' the heel end to 0.25 ft inside the toe end.
            XLOC = XLOC0 + (gtoeW + gstemTtoe + gstemT + gstemTheel + gheelW - 0.25) * SCALER
            YLOC = YLOC0 + (gstemH + gheellongcvr) * SCALER
            tempXLOC = XLOC0 + 0.25 * SCALER

            g.DrawLine(reinfpen, XLOC, YLOC, tempXLOC, YLOC)

            If TabControl1.SelectedIndex = 4 Then
                tempYLOC2 = YLOC0 + (gstemH + gheellongcvr) * SCALER
                tempXLOC2 = XLOC0 + (0.5 * gtoeW + gheellongcvr) * SCALER

                reinfTxt = ComboBox8.Text & " @ " & TextBox61.Text & " in."
                g.DrawLine(reinfarrow, tempXLOC2, tempYLOC2, tempXLOC2 - 65, tempYLOC2 - 55)
                g.DrawString(reinfTxt, textfont, reinfBrush, tempXLOC2 - 110, tempYLOC2 - 70)
            End If

            ' Toe (bottom) bar at the toe cover above the footing bottom, with the same 0.25 ft
            ' end clearances.
            XLOC = XLOC0 + (0.25) * SCALER
            YLOC = YLOC0 + (gstemH + gfootT - gtoelongcvr) * SCALER
            tempXLOC = XLOC0 + (gtoeW + gstemTtoe + gstemT + gstemTheel + gheelW - 0.25) * SCALER

            g.DrawLine(reinfpen, XLOC, YLOC, tempXLOC, YLOC)
            If TabControl1.SelectedIndex = 4 Then
                tempYLOC2 = YLOC0 + (gstemH + gfootT - gtoelongcvr) * SCALER
                tempXLOC2 = XLOC0 + (0.5 * gtoeW + gheellongcvr) * SCALER

                reinfTxt = ComboBox11.Text & " @ " & TextBox55.Text & " in."
                g.DrawLine(reinfarrow, tempXLOC2, tempYLOC2, tempXLOC2 - 65, tempYLOC2 + 55)
                g.DrawString(reinfTxt, textfont, reinfBrush, tempXLOC2 - 110, tempYLOC2 + 60)
            End If

            'Short bars for footing
            If CheckBox25.Checked = True And gfoottrnsspcg > 0 Then
                ' Footing bar count is the footing length over the spacing, rounded down. Example:
                ' 9 ft at 12 in. gives 9.
                NoBars = Math.Floor((gtoeW + gstemTtoe + gstemT + gstemTheel + gheelW) / gfoottrnsspcg)
                For i = 1 To NoBars
                    ' The first dot sits at the toe cover plus a quarter spacing from the toe end,
                    ' then one spacing apart.
                    tempXLOC = XLOC0 + (gtoelongcvr) * SCALER + gfoottrnsspcg * SCALER * (i - 0.75) 'start of hook
                    tempYLOC = YLOC0 + (gstemH + gheellongcvr) * SCALER
                    ' Each position gets a dot near the bottom bar (YLOC still holds its row) and
                    ' one just below the top bar.
                    g.FillEllipse(Brushes.Black, tempXLOC, YLOC - 5, 3, 3)
                    g.FillEllipse(Brushes.Black, tempXLOC, tempYLOC + 2, 3, 3)

                    ' The callout goes on the second-to-last dot, only on tab 4.
                    If i = Math.Floor((gtoeW + gstemTtoe + gstemT + gstemTheel + gheelW) / gfoottrnsspcg) - 1 And TabControl1.SelectedIndex = 4 Then
                        g.DrawEllipse(Pens.Blue, tempXLOC - 3, tempYLOC - 3, 10, 10)
                        g.DrawLine(reinfarrow, tempXLOC + 2, tempYLOC, tempXLOC + 2, tempYLOC - 45)
                        g.DrawString(ComboBox12.Text & " @ " & TextBox58.Text & " in.", textfont, reinfBrush, tempXLOC - 25, tempYLOC - 60)
                    End If
                Next i
            End If


            If TabControl1.SelectedIndex = 0 Then
                ' Reuses the origin and plotting-area fields as a box in the right fifth of the
                ' picture, starting at mid-height.
                XLOC0 = 10 + 0.78 * (PictureBox1.Width - 20)
                YLOC0 = 10 + 0.5 * (PictureBox1.Height - 20)
                XL0 = 0.2 * (PictureBox1.Width - 20)
                YL0 = 0.5 * (PictureBox1.Height - 20)

                ' Shifts the box 10 px right and narrows it by the same amount, keeping its right
                ' edge in place.
                XLOC0 += 10
                XL0 -= 10

                g.DrawRectangle(Pens.Black, XLOC0, YLOC0, XL0, YL0)
                XLOC = XLOC0 + 10
                YLOC = YLOC0 + 10
                g.DrawString("Reinforcement:", textfont, reinfBrush, XLOC - 5, YLOC)

                YLOC += 30
                g.DrawString("Stem:", textfont, reinfBrush, XLOC, YLOC)
                YLOC += 20
                g.DrawString("- main layer:", textfont, reinfBrush, XLOC, YLOC)
                YLOC += 15
                g.DrawString(ComboBox15.Text & " @ " & TextBox51.Text & " in.", textfont, reinfBrush, XLOC + 10, YLOC)

                ' Rows drop 15 to 25 px each, and optional rows appear only when their option is
                ' set.
                If ComboBox14.Text = "Two curtains" Then
                    YLOC += 20
                    g.DrawString("- 2nd layer:", textfont, reinfBrush, XLOC, YLOC)
                    YLOC += 15
                    g.DrawString(ComboBox17.Text & " @ " & TextBox63.Text & " in.", textfont, reinfBrush, XLOC + 10, YLOC)
                End If

                If CheckBox23.Checked Then
                    YLOC += 20
                    g.DrawString("- S & T:", textfont, reinfBrush, XLOC, YLOC)
                    YLOC += 15
                    g.DrawString(ComboBox13.Text & " @ " & TextBox50.Text & " in.", textfont, reinfBrush, XLOC + 10, YLOC)
                End If

                YLOC += 25
                g.DrawString("Heel:", textfont, reinfBrush, XLOC, YLOC)
                YLOC += 15
                g.DrawString(ComboBox8.Text & " @ " & TextBox61.Text & " in.", textfont, reinfBrush, XLOC + 10, YLOC)

                YLOC += 25
                g.DrawString("Toe:", textfont, reinfBrush, XLOC, YLOC)
                YLOC += 15
                g.DrawString(ComboBox11.Text & " @ " & TextBox55.Text & " in.", textfont, reinfBrush, XLOC + 10, YLOC)

                If CheckBox25.Checked Then
                    YLOC += 25
                    g.DrawString("Footing S & T:", textfont, reinfBrush, XLOC, YLOC)
                    YLOC += 15
                    g.DrawString(ComboBox12.Text & " @ " & TextBox58.Text & " in.", textfont, reinfBrush, XLOC + 10, YLOC)
                End If
            End If


            reinfBrush.Dispose()
        End If

        '----------------------------------------------------------------------
        '----------------------------------------------------------------------
        g.Dispose()
        ' Disposes the image being replaced before assigning the new bitmap, so repeated redraws
        ' release the old bitmaps.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        ' The picture box keeps pic, so it is not disposed here.
        PictureBox1.Image = pic

    End Sub

End Class
