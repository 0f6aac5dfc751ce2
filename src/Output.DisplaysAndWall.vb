' Lays out the report's wall diagrams and summary table on a PDFsharp page. Each display routine
' positions its section from the vertical offset y and the left margin dispLeftMarg, then hands
' the drawing to the draw routines. draw_wall fits the wall cross-section into a given box and
' leaves the origin XLOC0/YLOC0 and the factor SCALER in shared fields. The diagram drawing calls
' get no position or size, so each one is called straight after the draw_wall that set up its box.
' Several routines also append a routine name to forprint at row forprintcounter, and seismic_disp
' and summary_disp store values in drawseismic and drawsummary before drawing.
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf


Partial Public Class Output
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' kk selects strip (1), line (2) or point (3). It picks the forprint entry and the vertical
    ''' force, and it is passed to every drawing call. The horizontal row of diagrams is always
    ''' drawn; the vertical row only when the chosen vertical force is nonzero.
    ''' </summary>
    Public Sub adjacent_disp(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal y As Single, ByRef kk As Integer)
        ' The name goes in column 0 of the next free forprint row. An unrecognised kk writes no
        ' name, but the counter still advances past that row.
        If kk = 1 Then
            forprint(forprintcounter, 0) = "draw_adjacent_strip"
        ElseIf kk = 2 Then
            forprint(forprintcounter, 0) = "draw_adjacent_line"
        ElseIf kk = 3 Then
            forprint(forprintcounter, 0) = "draw_adjacent_point"
        End If
        forprintcounter = forprintcounter + 1

        'rectangle around wall, sigma and force
        draw_wall(doc, page, gfx, dispLeftMarg + 0.25 * inch, y + 0.2 * inch, 1.75 * inch, 2.5 * inch) 'to estimate scale
        ' The sigma and force calls take no coordinates, so each must follow the draw_wall that
        ' set up its box. Both boxes are 1.75 by 2.5 inches and the wall is the same, so both
        ' diagrams share one SCALER.
        draw_adjacent_horizontal_sigma(doc, page, gfx, kk)
        ' The right box starts 3.5 inches to the right of the left one (0.25 vs 3.75 inch offset)
        ' at the same height.
        draw_wall(doc, page, gfx, dispLeftMarg + 3.75 * inch, y + 0.2 * inch, 1.75 * inch, 2.5 * inch) 'to estimate scale
        draw_adjacent_horizontal_force(doc, page, gfx, kk)

        ' Any other kk leaves fv at 0, so the vertical row is skipped.
        Dim fv As Single
        If kk = 1 Then
            fv = F_adjcstrip_V
        ElseIf kk = 2 Then
            fv = F_adjcline_V
        ElseIf kk = 3 Then
            fv = F_adjcpoint_V
        End If
        ' The vertical row sits 3.0 inches below the horizontal row (y + 3.2 vs y + 0.2 inch) and
        ' uses the same two box positions and sizes.
        If fv <> 0 Then    'rectangle around wall, sigma and force
            draw_wall(doc, page, gfx, dispLeftMarg + 0.25 * inch, y + 3.2 * inch, 1.75 * inch, 2.5 * inch) 'to estimate scale
            draw_adjacent_vertical_sigma(doc, page, gfx, kk)
            draw_wall(doc, page, gfx, dispLeftMarg + 3.75 * inch, y + 3.2 * inch, 1.75 * inch, 2.5 * inch) 'to estimate scale
            draw_adjacent_vertical_force(doc, page, gfx, kk)
        End If
    End Sub

    ''' <summary>
    ''' Draws the seismic pressure (left box) and force (right box) over the wall outline, in the
    ''' same layout as the horizontal adjacent row.
    ''' </summary>
    Public Sub seismic_disp(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal y As Single, ByVal h1 As Single, ByVal sigma_top As Single, ByVal sigma_bot As Single, ByVal alphaP As Single)
        ' The seismic drawing calls below receive no load arguments, so h1, the top and bottom
        ' sigma and alphaP are kept in row 1 of drawseismic, next to the forprint entry.
        drawseismic(1, 1) = h1
        drawseismic(1, 2) = sigma_top
        drawseismic(1, 3) = sigma_bot
        drawseismic(1, 4) = alphaP
        forprint(forprintcounter, 0) = "draw_seismic"
        forprintcounter = forprintcounter + 1

        'rectangle around wall, sigma and force
        draw_wall(doc, page, gfx, dispLeftMarg + 0.25 * inch, y + 0.2 * inch, 1.75 * inch, 2.5 * inch) 'to estimate scale
        draw_seismic_sigma(doc, page, gfx)
        draw_wall(doc, page, gfx, dispLeftMarg + 3.75 * inch, y + 0.2 * inch, 1.75 * inch, 2.5 * inch) 'to estimate scale
        draw_seismic_force(doc, page, gfx)

    End Sub

    ''' <summary>
    ''' Uses the same two-box layout: the wall weights are drawn over the left outline and the soil
    ''' weights over the right.
    ''' </summary>
    Public Sub weights_disp(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal y As Single)
        forprint(forprintcounter, 0) = "draw_weights"
        forprintcounter = forprintcounter + 1

        'rectangle around wall, sigma and force
        draw_wall(doc, page, gfx, dispLeftMarg + 0.25 * inch, y + 0.2 * inch, 1.75 * inch, 2.5 * inch) 'to estimate scale
        draw_weights_wall(doc, page, gfx)
        draw_wall(doc, page, gfx, dispLeftMarg + 3.75 * inch, y + 0.2 * inch, 1.75 * inch, 2.5 * inch) 'to estimate scale
        draw_weights_soil(doc, page, gfx)
    End Sub


    ''' <summary>
    ''' Writes the table of loads, with columns for load type, vertical component, its moment arm,
    ''' horizontal component and its moment arm, and then calls draw_summary. Forces are in lb/ft
    ''' and arms in ft, as the headers state.
    ''' </summary>
    Public Sub summary_disp(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics)

        ' Column positions are offsets from the left margin; x2, xVcomp and xHcomp are also kept in
        ' drawsummary before draw_summary runs.
        Dim x1 As Single = dispLeftMarg + 5 + 13 'x1 of force
        ' All columns are offsets from dispLeftMarg plus 5; for example, with a margin of 50, x2 =
        ' 197 and x4 = 463.
        Dim x2 As Single = dispLeftMarg + 5 + 142 'x2 of type
        drawsummary(1, 1) = x2
        Dim xVcomp As Single = dispLeftMarg + 5 + 185 'xVcomp of V_force
        drawsummary(1, 2) = xVcomp
        Dim x3 As Single = dispLeftMarg + 5 + 263 'x3 of M_arm
        Dim xHcomp As Single = dispLeftMarg + 5 + 334
        drawsummary(1, 3) = xHcomp
        Dim x4 As Single = dispLeftMarg + 5 + 408 'x4 of H_force

        ' Header labels sit a few points left or right of their column position so they roughly
        ' centre over the numbers written at that position.
        shift_x(x2 - 10)
        italic(doc, page, gfx, "Load")
        shift_x(xVcomp - 10)
        italic(doc, page, gfx, "Vert. Comp.")
        shift_x(x3 - 20)
        italic(doc, page, gfx, "Moment Arm")
        shift_x(xHcomp - 15)
        italic(doc, page, gfx, "Horiz. Comp.")
        shift_x(x4 - 20)
        italic(doc, page, gfx, "Moment Arm")
        NewLine(doc, page, gfx, 1)
        shift_x(x1 + 50)
        italic(doc, page, gfx, "Force")
        shift_x(x2 - 10)
        italic(doc, page, gfx, "Type")
        shift_x(xVcomp)
        italic(doc, page, gfx, "(lb/ft)")
        shift_x(x3 + 10)
        italic(doc, page, gfx, "(ft)")
        shift_x(xHcomp)
        italic(doc, page, gfx, "(lb/ft)")
        shift_x(x4 + 10)
        italic(doc, page, gfx, "(ft)")
        NewLine(doc, page, gfx, 1)

        ' The second NewLine leaves a blank line between the headers and the first data row.
        NewLine(doc, page, gfx, 1)
        shift_x(x1)
        reg(doc, page, gfx, "Active Pressure")
        shift_x(x2)
        reg(doc, page, gfx, "H")
        shift_x(xVcomp)
        ' "##0.0" keeps at least one integer digit and one decimal, so 1234.56 prints as 1234.6
        ' and 0.04 as 0.0; arms use "##0.00".
        reg(doc, page, gfx, Format(F_backfill_V, "##0.0"))
        shift_x(x3)
        reg(doc, page, gfx, Format(dF_backfill_V, "##0.00"))
        shift_x(xHcomp)
        reg(doc, page, gfx, Format(F_backfill_H, "##0.0"))
        shift_x(x4)
        reg(doc, page, gfx, Format(dF_backfill_H, "##0.00"))
        NewLine(doc, page, gfx, 1)

        shift_x(x1)
        reg(doc, page, gfx, "Water Pressure")
        shift_x(x2)
        reg(doc, page, gfx, "F")
        shift_x(xVcomp)
        ' "---" marks a component the load does not have; the water row has a horizontal component
        ' only.
        reg(doc, page, gfx, "---")
        shift_x(x3)
        reg(doc, page, gfx, "---")
        shift_x(xHcomp)
        reg(doc, page, gfx, Format(F_water_H, "##0.0"))
        shift_x(x4)
        reg(doc, page, gfx, Format(dF_water_H, "##0.00"))
        NewLine(doc, page, gfx, 1)

        shift_x(x1)
        reg(doc, page, gfx, "Passive Pressure")
        shift_x(x2)
        reg(doc, page, gfx, "H")
        shift_x(xVcomp)
        reg(doc, page, gfx, "---")
        shift_x(x3)
        reg(doc, page, gfx, "---")
        shift_x(xHcomp)
        reg(doc, page, gfx, Format(F_passive_H, "##0.0"))
        shift_x(x4)
        reg(doc, page, gfx, Format(dF_passive_H, "##0.00"))
        NewLine(doc, page, gfx, 1)

        shift_x(x1)
        reg(doc, page, gfx, "Uniform Surcharge")
        shift_x(x2)
        reg(doc, page, gfx, "L")
        shift_x(xVcomp)
        reg(doc, page, gfx, Format(F_surcharge_V, "##0.0"))
        shift_x(x3)
        reg(doc, page, gfx, Format(dF_surcharge_V, "##0.00"))
        shift_x(xHcomp)
        reg(doc, page, gfx, Format(F_surcharge_H, "##0.0"))
        shift_x(x4)
        reg(doc, page, gfx, Format(dF_surcharge_H, "##0.00"))
        NewLine(doc, page, gfx, 1)

        shift_x(x1)
        reg(doc, page, gfx, "Uni. Lateral Pressure")
        shift_x(x2)
        ' The type letter follows the text of ComboBox7. Any text other than the four listed
        ' leaves the type cell blank.
        If MainForm.ComboBox7.Text = "Live" Then
            reg(doc, page, gfx, "L")
        ElseIf MainForm.ComboBox7.Text = "Fluid" Then
            reg(doc, page, gfx, "F")
        ElseIf MainForm.ComboBox7.Text = "Earth" Then
            reg(doc, page, gfx, "H")
        ElseIf MainForm.ComboBox7.Text = "Wind" Then
            reg(doc, page, gfx, "W")
        End If
        shift_x(xVcomp)
        reg(doc, page, gfx, "---")
        shift_x(x3)
        reg(doc, page, gfx, "---")
        shift_x(xHcomp)
        reg(doc, page, gfx, Format(F_lateral_H, "##0.0"))
        shift_x(x4)
        reg(doc, page, gfx, Format(dF_lateral_H, "##0.00"))
        NewLine(doc, page, gfx, 1)

        shift_x(x1)
        reg(doc, page, gfx, "Axial Dead Load")
        shift_x(x2)
        reg(doc, page, gfx, "D")
        shift_x(xVcomp)
        reg(doc, page, gfx, Format(F_axialDL_V, "##0.0"))
        shift_x(x3)
        ' The dead and live axial loads share the arm dF_axial_V.
        reg(doc, page, gfx, Format(dF_axial_V, "##0.00"))
        shift_x(xHcomp)
        reg(doc, page, gfx, "---")
        shift_x(x4)
        reg(doc, page, gfx, "---")
        NewLine(doc, page, gfx, 1)

        shift_x(x1)
        reg(doc, page, gfx, "Axial Live Load")
        shift_x(x2)
        reg(doc, page, gfx, "L")
        shift_x(xVcomp)
        reg(doc, page, gfx, Format(F_axialLL_V, "##0.0"))
        shift_x(x3)
        reg(doc, page, gfx, Format(dF_axial_V, "##0.00"))
        shift_x(xHcomp)
        reg(doc, page, gfx, "---")
        shift_x(x4)
        reg(doc, page, gfx, "---")
        NewLine(doc, page, gfx, 1)

        shift_x(x1)
        reg(doc, page, gfx, "Applied Shear at top")
        shift_x(x2)
        ' ComboBox18 reading "Wind" gives type W; any other text gives E, for both the shear and
        ' the moment rows.
        If MainForm.ComboBox18.Text = "Wind" Then
            reg(doc, page, gfx, "W")
        Else
            reg(doc, page, gfx, "E")
        End If
        shift_x(xVcomp)
        reg(doc, page, gfx, "---")
        shift_x(x3)
        reg(doc, page, gfx, "---")
        shift_x(xHcomp)
        reg(doc, page, gfx, Format(topshear, "##0.0"))
        shift_x(x4)
        ' The shear acts at the stem top, so its arm is stemH + footT, the stem height plus the
        ' footing thickness.
        reg(doc, page, gfx, Format(stemH + footT, "##0.00"))
        NewLine(doc, page, gfx, 1)

        shift_x(x1)
        reg(doc, page, gfx, "Applied Moment at top")
        shift_x(x2)
        If MainForm.ComboBox18.Text = "Wind" Then
            reg(doc, page, gfx, "W")
        Else
            reg(doc, page, gfx, "E")
        End If
        ' The moment has no single component, so its value and unit text are written once, shifted
        ' right into the vertical columns, with a dash filler under the horizontal ones.
        shift_x(xVcomp + 35)
        reg(doc, page, gfx, Format(topmoment, "##0.0") & " lb-ft/ft")
        shift_x(xHcomp + 45)
        reg(doc, page, gfx, "------")
        NewLine(doc, page, gfx, 1)

        shift_x(x1)
        reg(doc, page, gfx, "Adjacent Footing")
        shift_x(x2)
        reg(doc, page, gfx, "L")
        shift_x(xVcomp)
        reg(doc, page, gfx, Format(F_adjacent_V, "##0.0"))
        shift_x(x3)
        reg(doc, page, gfx, Format(dF_adjacent_V, "##0.00"))
        shift_x(xHcomp)
        reg(doc, page, gfx, Format(F_adjacent_H, "##0.0"))
        shift_x(x4)
        reg(doc, page, gfx, Format(dF_adjacent_H, "##0.00"))
        NewLine(doc, page, gfx, 1)

        shift_x(x1)
        reg(doc, page, gfx, "Seismic")
        shift_x(x2)
        reg(doc, page, gfx, "E")
        shift_x(xVcomp)
        reg(doc, page, gfx, Format(F_seismic_V, "##0.0"))
        shift_x(x3)
        reg(doc, page, gfx, Format(dF_seismic_V, "##0.00"))
        shift_x(xHcomp)
        reg(doc, page, gfx, Format(F_seismic_H, "##0.0"))
        shift_x(x4)
        reg(doc, page, gfx, Format(dF_seismic_H, "##0.00"))
        NewLine(doc, page, gfx, 1)

        'summary of vertical forces for rectangle
        shift_x(x1)
        reg(doc, page, gfx, "Stem Weight")
        shift_x(x2)
        reg(doc, page, gfx, "D")
        shift_x(xVcomp)
        reg(doc, page, gfx, Format(W_stem, "##0.0"))
        shift_x(x3)
        reg(doc, page, gfx, Format(dW_stem, "##0.00"))
        shift_x(xHcomp)
        reg(doc, page, gfx, "---")
        shift_x(x4)
        reg(doc, page, gfx, "---")
        NewLine(doc, page, gfx, 1)

        shift_x(x1)
        reg(doc, page, gfx, "Footing Weight")
        shift_x(x2)
        reg(doc, page, gfx, "D")
        shift_x(xVcomp)
        reg(doc, page, gfx, Format(W_footing, "##0.0"))
        shift_x(x3)
        reg(doc, page, gfx, Format(dW_footing, "##0.00"))
        shift_x(xHcomp)
        reg(doc, page, gfx, "---")
        shift_x(x4)
        reg(doc, page, gfx, "---")
        NewLine(doc, page, gfx, 1)

        shift_x(x1)
        reg(doc, page, gfx, "Shear Key Weight")
        shift_x(x2)
        reg(doc, page, gfx, "D")
        shift_x(xVcomp)
        reg(doc, page, gfx, Format(W_key, "##0.0"))
        shift_x(x3)
        reg(doc, page, gfx, Format(dW_key, "##0.00"))
        shift_x(xHcomp)
        reg(doc, page, gfx, "---")
        shift_x(x4)
        reg(doc, page, gfx, "---")
        NewLine(doc, page, gfx, 1)

        shift_x(x1)
        reg(doc, page, gfx, "Backfill Soil Weight")
        shift_x(x2)
        ' When ifWtasDD is set, the backfill and passive soil weights are typed D; otherwise they
        ' are typed H.
        If ifWtasDD Then
            reg(doc, page, gfx, "D")
        Else
            reg(doc, page, gfx, "H")
        End If
        shift_x(xVcomp)
        reg(doc, page, gfx, Format(W_backfill, "##0.0"))
        shift_x(x3)
        reg(doc, page, gfx, Format(dW_backfill, "##0.00"))
        shift_x(xHcomp)
        reg(doc, page, gfx, "---")
        shift_x(x4)
        reg(doc, page, gfx, "---")
        NewLine(doc, page, gfx, 1)

        shift_x(x1)
        reg(doc, page, gfx, "Passive Soil Weight")
        shift_x(x2)
        If ifWtasDD Then
            reg(doc, page, gfx, "D")
        Else
            reg(doc, page, gfx, "H")
        End If
        shift_x(xVcomp)
        reg(doc, page, gfx, Format(W_passive, "##0.0"))
        shift_x(x3)
        reg(doc, page, gfx, Format(dW_passive, "##0.00"))
        shift_x(xHcomp)
        reg(doc, page, gfx, "---")
        shift_x(x4)
        reg(doc, page, gfx, "---")

        ' The last row ends without a NewLine before draw_summary is given dispYLOC. The x2,
        ' xVcomp and xHcomp values stored earlier in drawsummary row 1 are available to it.
        draw_summary(doc, page, gfx, dispYLOC)

    End Sub


    Public Sub stem_graphs_disp(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal y As Single)
        ' Frame 1 (moment) starts at y + 15 and frame 2 (shear) at y + 285. Both are 324 by 200 at
        ' x = 110, leaving 70 points between the frames. Each frame is drawn before its graph.
        draw_graph_frame(1, doc, page, gfx, 110, y + 15, 324, 200) 'frame height is important
        draw_moment_graph(doc, page, gfx)
        draw_graph_frame(2, doc, page, gfx, 110, y + 285, 324, 200) 'frame height is important
        draw_shear_graph(doc, page, gfx)

    End Sub

    Public Sub stem_table_disp(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics)
        draw_stem_table(doc, page, gfx, dispYLOC)
    End Sub

    Public Sub heel_disp(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal y As Single)
        ' Records "draw_heel" the same way as the other diagram routines, then draws the heel 50
        ' points in from the margin and 25 points below y; the toe uses 35.
        forprint(forprintcounter, 0) = "draw_heel"
        forprintcounter = forprintcounter + 1

        draw_heel(doc, page, gfx, dispLeftMarg + 50, y + 25)

    End Sub
    Public Sub toe_disp(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal y As Single)
        forprint(forprintcounter, 0) = "draw_toe"
        forprintcounter = forprintcounter + 1

        draw_toe(doc, page, gfx, dispLeftMarg + 50, y + 35)

    End Sub

    ''' <summary>
    ''' Scales the wall into the box at (x, y) of size XL0 by XL0's partner YL0 with one factor for
    ''' both axes, so the shape keeps its proportions, and centres it along the axis with room to
    ''' spare. XLOC0, YLOC0 and SCALER stay set for the drawing calls that follow.
    ''' </summary>
    Public Sub draw_wall(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal x As Single, ByVal y As Single, ByVal XL0 As Single, ByVal YL0 As Single)
        Dim XLtotal As Single
        Dim YLtotal As Single
        Dim xscale As Single
        Dim yscale As Single

        ' The total width runs from the toe tip to the heel end. The total height adds the key
        ' depth only when a key is present, since the key hangs below the footing.
        XLtotal = toeW + stemTtoe + stemT + stemTheel + heelW
        If ifkey Then
            YLtotal = stemH + footT + keyD
        Else
            YLtotal = stemH + footT
        End If

        ' Example: a 10 ft by 12 ft wall in a 1.75 by 2.5 inch box gives xscale 0.175 and yscale
        ' 0.208 inch per ft. The smaller value, 0.175, wins, and the drawing is pushed down (2.5 -
        ' 2.1) / 2 = 0.2 inch.
        xscale = XL0 / XLtotal
        yscale = YL0 / YLtotal

        XLOC0 = x
        YLOC0 = y

        ' Taking the smaller ratio keeps both dimensions inside the box. When the ratios are equal
        ' the wall fills the box exactly and needs no centring shift.
        If xscale < yscale Then
            SCALER = xscale
            YLOC0 = YLOC0 + (YL0 - SCALER * YLtotal) / 2
        ElseIf xscale > yscale Then
            SCALER = yscale
            XLOC0 = XLOC0 + (XL0 - SCALER * XLtotal) / 2
        Else
            SCALER = xscale
        End If

        ' The footing top lies stemH * SCALER below YLOC0, so the stem top sits at YLOC0 itself.
        gfx.DrawRectangle(conc_brush, XLOC0, YLOC0 + stemH * SCALER, XLtotal * SCALER, footT * SCALER) 'footing

        Dim point1 As Point
        Dim point2 As Point
        Dim point3 As Point
        Dim point4 As Point

        ' The stem is drawn as a quadrilateral. Its base on the footing spans stemTtoe + stemT +
        ' stemTheel, starting toeW from the left. Its top spans only stemT, starting stemTtoe
        ' further in, at height YLOC0 because stemH cancels.
        point1 = New Point((XLOC0 + toeW * SCALER), (YLOC0 + stemH * SCALER))
        point2 = New Point((XLOC0 + toeW * SCALER + (stemTtoe + stemT + stemTheel) * SCALER), (YLOC0 + stemH * SCALER))
        point3 = New Point((XLOC0 + toeW * SCALER + (stemTtoe + stemT) * SCALER), (YLOC0 + stemH * SCALER - stemH * SCALER))
        point4 = New Point((XLOC0 + toeW * SCALER + stemTtoe * SCALER), (YLOC0 + stemH * SCALER - stemH * SCALER))
        Dim stemquad() As Point = New Point() {point1, point2, point3, point4}
        ' Only "RC_Cant" (concrete brush) and "CMU_Cant" (masonry brush) draw a stem; any other
        ' WallType leaves just the footing and key. The corners are turned into XPoints for
        ' PDFsharp's DrawPolygon.
        If WallType = "RC_Cant" Then
            gfx.DrawPolygon(conc_brush, stemquad.Select(Function(p) New XPoint(p.X, p.Y)).ToArray, XFillMode.Alternate) 'stem
        ElseIf WallType = "CMU_Cant" Then
            gfx.DrawPolygon(masn_brush, stemquad.Select(Function(p) New XPoint(p.X, p.Y)).ToArray, XFillMode.Alternate) 'stem
        End If
        If ifkey Then
            ' The key hangs below the footing bottom, keyloc from the footing's left edge, keyW
            ' wide and keyD deep, all scaled by SCALER.
            gfx.DrawRectangle(conc_brush, XLOC0 + keyloc * SCALER, YLOC0 + (stemH + footT) * SCALER, keyW * SCALER, keyD * SCALER) 'key
        End If

    End Sub

End Class
