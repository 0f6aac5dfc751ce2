' Draws annotated load diagrams for a retaining wall section onto a PdfSharp XGraphics surface:
' adjacent surcharge pressure and its resultant, seismic pressure and force, wall and soil
' self-weights, and the grid lines of a summary table. Every position is computed from shared wall
' dimensions and result arrays, converted to page units as XLOC0 or YLOC0 plus feet times SCALER,
' with y growing downward. The backfill outline is redrawn by each seismic and soil routine.
' Routines that switch a shared pen to dashed set it back to solid before returning, and later
' drawing depends on that reset.
Imports RWallDesign.PublicVariables

Imports PdfSharp.Pdf
Imports PdfSharp.Drawing

Imports System.Math
Imports System.Drawing.Bitmap
Imports System.Drawing.Font

Partial Public Class Output
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' kk picks the surcharge to draw: 1 strip, 2 line, 3 point. The routine draws the load block,
    ''' a dashed spread line to the footing base, the spread pressure block with its width, and a
    ''' depth dimension at the left edge.
    ''' </summary>
    Public Sub draw_adjacent_vertical_sigma(ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics, ByRef kk As Integer)
        Dim H1, xdist As Single

        ' H1 is the horizontal spread per unit depth, so the spread lines run 1 across for every
        ' 1.5 down, as the "1" and Str(1/H1) legend drawn later shows.
        H1 = 2 / 3

        Dim x1, x2, x3, y1, y2, y3, xfill2, xfill3, xfill2last, yfill2, ycomp1 As Single
        Dim loadkind As String
        Dim loc, D, W, mag As Single
        ' loc is measured from the stem back face and D is depth below the backfill top. Line and
        ' point loads set W to 0, so all six arrows of the loop land on the same x.
        If kk = 1 Then
            loc = adjcstriploc : D = adjcstripD : W = adjcstripW : mag = adjcstripmag : loadkind = "Strip"
        ElseIf kk = 2 Then
            loc = adjclineloc : D = adjclineD : W = 0 : mag = adjclinemag : loadkind = "Line"
        ElseIf kk = 3 Then
            loc = adjcpointloc : D = adjcpointD : W = 0 : mag = adjcpointmag : loadkind = "Point"
        End If

        x1 = XLOC0 + (toeW + stemTtoe + stemT + loc) * SCALER
        y1 = YLOC0 + (stemH - backH + D) * SCALER
        draw_arrow(gfx, Pen_sigma, x1, y1 - 35, x1, y1, "filled", "small")
        ' Steps W/5 five times, giving six arrows joined top and bottom into a block; for example
        ' W = 5 ft puts an arrow every 1 ft.
        For val As Integer = 1 To 5
            x1 += W * SCALER / 5
            draw_arrow(gfx, Pen_sigma, x1, y1 - 35, x1, y1, "filled", "small")
            gfx.DrawLine(Pen_sigma, x1 - W * SCALER / 5, y1 - 35, x1, y1 - 35)
            gfx.DrawLine(Pen_sigma, x1 - W * SCALER / 5, y1, x1, y1)
        Next
        'draw dash arrow
        x1 = XLOC0 + (toeW + stemTtoe + stemT + loc) * SCALER
        y1 = YLOC0 + (stemH - backH + D) * SCALER
        If loadkind = "Strip" Then
            gfx.DrawString(Format(Abs(mag), "##0.0") & " psf", regFont, XBrushes.Red, x1 + 0.5 * W * SCALER - 30, y1 - 40)
        ElseIf loadkind = "Line" Then
            gfx.DrawString(Format(Abs(mag), "##0.0") & " plf", regFont, XBrushes.Red, x1 + 0.5 * W * SCALER - 30, y1 - 40)
        ElseIf loadkind = "Point" Then
            gfx.DrawString(Format(Abs(mag), "##0.0") & " lbs", regFont, XBrushes.Red, x1 + 0.5 * W * SCALER - 30, y1 - 40)
        End If
        ' xfill2 is the horizontal spread reached at the footing base, H1 times the depth from
        ' load level to the base; backH = 10, D = 1, footT = 1.5 gives 10.5 ft depth and 7 ft
        ' spread.
        xdist = loc : xfill2 = H1 * (backH - D + footT)
        ' When the load lies at least xfill2 behind the stem, the spread line lands on the base
        ' inside the heel. Otherwise it stops at the stem back face, H1*(xfill2 - loc) above the
        ' base; loc = 4, xfill2 = 7 gives 2 ft.
        If xdist >= xfill2 Then
            ' ycomp1 builds the width of the spread block at the base. Max(0, ...) removes any
            ' part of loc that lies past the heel end, stemTheel + heelW from the stem face.
            ycomp1 = xfill2 - Max(0, loc - stemTheel - heelW)

            x2 = XLOC0 + (toeW + stemTtoe + stemT + (xdist - xfill2)) * SCALER
            y2 = YLOC0 + (stemH + footT) * SCALER
        Else
            ycomp1 = xdist - Max(0, loc - stemTheel - heelW)
            x2 = XLOC0 + (toeW + stemTtoe + stemT) * SCALER
            y2 = YLOC0 + (stemH + footT) * SCALER + H1 * (xdist - xfill2) * SCALER 'distance below bottom of the footing
        End If
        Pen_sigma.DashStyle = XDashStyle.Dash
        gfx.DrawLine(Pen_sigma, x1, y1, x2, y2)

        Pen_sigma.DashStyle = XDashStyle.Solid
        gfx.DrawLine(Pen_sigma, x1 - 10, y1 + 10, x1 - 25, y1 + 10)
        gfx.DrawString("1", regFont, XBrushes.Red, x1 - 20, y1 + 7)
        ' Legend triangle: a 15 px horizontal leg and a 1/H1*15 = 22.5 px vertical leg.
        gfx.DrawLine(Pen_sigma, x1 - 25, y1 + 10, x1 - 25, y1 + 10 + 1 / H1 * 15)
        gfx.DrawString(Str(1 / H1), regFont, XBrushes.Red, (x1 - 20 - 1 / H1 * 15), y1 + 10 + 0.7 / H1 * 15)

        ' Adds the part of the load width that lies over the heel: all of W, the part up to the
        ' heel end, or nothing when the load starts beyond the heel.
        If loc + W <= stemTheel + heelW Then
            ycomp1 = ycomp1 + W
        ElseIf loc <= stemTheel + heelW Then
            ycomp1 = ycomp1 + stemTheel + heelW - loc
        ElseIf loc > stemTheel + heelW Then
            ycomp1 = ycomp1
        End If

        'xfill2
        If stemTheel + heelW - loc - W > 0 Then
            x1 = XLOC0 + (toeW + stemTtoe + stemT + loc + W) * SCALER
            y1 = YLOC0 + (stemH - backH + D) * SCALER
            xfill3 = stemTheel + heelW - (loc + W) : yfill2 = xfill2
            If xfill3 >= yfill2 Then
                x3 = x1 + yfill2 * SCALER
                y3 = YLOC0 + (stemH + footT) * SCALER
                xfill2last = yfill2
            Else
                x3 = x1 + xfill3 * SCALER
                y3 = YLOC0 + (stemH + footT) * SCALER - H1 * (yfill2 - xfill3) * SCALER 'distance below bottom of the footing
                ' This second assignment replaces the one above, measuring the drop down from the
                ' load level; xfill3 = 3, yfill2 = 7 gives 2.67 ft below the load.
                y3 = y1 + H1 * (yfill2 - xfill3) * SCALER 'distance below bottom of the footing
                xfill2last = xfill3
            End If
            gfx.DrawLine(arrowPen_dash1, x1, y1, x3, y3)
        Else
            xfill2last = 0
        End If

        ' Worked case with heel end at 8 ft, loc = 3, W = 2, xfill2 = 7: 3 + 2 + 3 = 8 ft, the
        ' full heel span.
        ycomp1 = ycomp1 + xfill2last
        ' Runs after the dashed line is drawn, so that line still ends on the stem face while the
        ' labels and arrow row sit at base level.
        If y2 < (YLOC0 + (stemH + footT) * SCALER) Then y2 = (YLOC0 + (stemH + footT) * SCALER) 'below footing means, y2 should be corrected
        If loadkind = "Strip" Then
            ' The strip pressure is spread over W + 2*xfill2; mag = 200, W = 2, xfill2 = 7 prints
            ' 25.0 psf. Line and point loads divide by 2*xfill2 only.
            gfx.DrawString(Format(Abs(mag * W / (2 * xfill2 + W)), "##0.0") & " psf", regFont, XBrushes.Red, x2 + 0.5 * ycomp1 * SCALER - 20, y2 - 18)
        ElseIf loadkind = "Line" Then
            gfx.DrawString(Format(Abs(mag / (2 * xfill2)), "##0.0") & " psf", regFont, XBrushes.Red, x2 + 0.5 * ycomp1 * SCALER - 20, y2 - 18) 'effective strip width for line should be zero
        ElseIf loadkind = "Point" Then
            gfx.DrawString(Format(Abs(mag / (2 * xfill2)), "##0.0") & " plf", regFont, XBrushes.Red, x2 + 0.5 * ycomp1 * SCALER - 20, y2 - 18)
        End If
        draw_dblarrow(gfx, Pen_dimension, x2, y2 + 25, x2 + ycomp1 * SCALER, y2 + 25, "open", "small")
        gfx.DrawString(Format(ycomp1, "##0.00") & " ft", regFont, XBrushes.Green, (x2 + 0.5 * ycomp1 * SCALER - 20), y2 + 22)

        draw_arrow(gfx, Pen_sigma, x2, y2 - 15, x2, y2, "filled", "small")
        ' One arrow every 15 px across the block, count floored; an 8 ft width at SCALER 10 is 80
        ' px, giving five more arrows out to 75 px.
        For k As Double = 1 To Math.Floor(ycomp1 * SCALER / 15)
            x2 = x2 + 15
            draw_arrow(gfx, Pen_sigma, x2, y2 - 15, x2, y2, "filled", "small")
            gfx.DrawLine(Pen_sigma, x2 - 15, y2 - 15, x2, y2 - 15)
        Next
        ' When the last arrow falls within 15 px of the heel end, the top line is carried one more
        ' segment.
        If x2 > XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER - 15 Then
            gfx.DrawLine(Pen_sigma, x2, y2 - 15, x2 + 15, y2 - 15)
        End If

        'draw depth to lateral pressure
        x2 = XLOC0
        x1 = x2
        y1 = YLOC0 + (stemH - backH + D) * SCALER
        y2 = YLOC0 + (stemH + footT) * SCALER
        ' Vertical dimension at the left edge, from load level down to the footing base. The label
        ' reads element (20, 1) of the matching display array, less keyD when a key is present and
        ' ifadjustkeypress is False.
        draw_dblarrow(gfx, Pen_dimension, x1, y1, x2, y2, "open", "small")
        If ifkey = True And ifadjustkeypress = False Then
            If kk = 1 Then
                gfx.DrawString(Format(adjcstripfordisp(20, 1) - keyD, "##0.00") & " ft", regFont, XBrushes.Green, x1 + 3, y1 + 0.5 * (y2 - y1) - 10)
            ElseIf kk = 2 Then 'line load
                gfx.DrawString(Format(adjclinefordisp(20, 1) - keyD, "##0.00") & " ft", regFont, XBrushes.Green, x1 + 3, y1 + 0.5 * (y2 - y1) - 10)
            ElseIf kk = 3 Then
                gfx.DrawString(Format(adjcpointfordisp(20, 1) - keyD, "##0.00") & " ft", regFont, XBrushes.Green, x1 + 3, y1 + 0.5 * (y2 - y1) - 10)
            End If
        Else
            If kk = 1 Then
                gfx.DrawString(Format(adjcstripfordisp(20, 1), "##0.00") & " ft", regFont, XBrushes.Green, x1 + 3, y1 + 0.5 * (y2 - y1) - 10)
            ElseIf kk = 2 Then 'line load
                gfx.DrawString(Format(adjclinefordisp(20, 1), "##0.00") & " ft", regFont, XBrushes.Green, x1 + 3, y1 + 0.5 * (y2 - y1) - 10)
            ElseIf kk = 3 Then
                gfx.DrawString(Format(adjcpointfordisp(20, 1), "##0.00") & " ft", regFont, XBrushes.Green, x1 + 3, y1 + 0.5 * (y2 - y1) - 10)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws the vertical resultant of the surcharge selected by kk, using the same 1 to 3 codes,
    ''' as a 50 px arrow ending on the footing base. Here loc is measured from XLOC0, not from the
    ''' stem face.
    ''' </summary>
    Public Sub draw_adjacent_vertical_force(ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics, ByRef kk As Integer)

        Dim H1 As Single = stemTheel / stemH * (stemH - backH)
        Dim x1, y1, x2, y2 As Single

        Dim loc, fv As Single
        If kk = 1 Then
            loc = dF_adjcstrip_V : fv = F_adjcstrip_V
        ElseIf kk = 2 Then
            loc = dF_adjcline_V : fv = F_adjcline_V
        ElseIf kk = 3 Then
            loc = dF_adjcpoint_V : fv = F_adjcpoint_V
        End If

        y2 = YLOC0 + (stemH + footT) * SCALER
        x1 = XLOC0 + loc * SCALER
        y1 = y2 - 50
        x2 = x1
        draw_arrow(gfx, Pen_force, x2, y1, x1, y2, "filled", "large")
        gfx.DrawString(Format(Abs(fv), "##0.0") & " lb/ft", regFont, XBrushes.Red, x1 - 25, y1 - 5)

        x1 = XLOC0
        y1 = YLOC0 + (stemH + footT) * SCALER - 37.5
        y2 = y1
        ' x2 still holds the force arrow's x, so the dimension runs from XLOC0 to the arrow, 37.5
        ' px above the base.
        draw_dblarrow(gfx, Pen_dimension, x1, y2, x2, y1, "open", "small")
        gfx.DrawString(Format(loc, "##0.00") & " ft", regFont, XBrushes.Green, x1 + 0.5 * (x2 - x1) - 20, y2 - 3)

    End Sub

    ''' <summary>
    ''' Draws the seismic pressure diagram on the heel end line: a top arrow 60 px long, a bottom
    ''' arrow scaled to match, both at angle drawseismic(1, 4) in degrees, joined by a tail line
    ''' with five arrows between.
    ''' </summary>
    Public Sub draw_seismic_sigma(ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics)

        ' H1 scales stemTheel by (stemH - backH)/stemH; stemTheel = 0.5, stemH = 10, backH = 8
        ' gives 0.1 ft, where the backfill top meets the stem.
        Dim H1 As Single = stemTheel / stemH * (stemH - backH)
        Dim x1, x2, x3, y1, y2, y3 As Single

        Dim pt1, pt2, pt3 As Point

        pt1 = New Point(XLOC0 + (toeW + stemTtoe + stemT + H1) * SCALER, YLOC0 + (stemH - backH) * SCALER)
        ' pt2 lifts the heel-end surface by tan(alpha) times the run from pt1, so a sloped
        ' backfill is drawn. pt3 drops to the top of the footing.
        pt2 = New Point(XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER, YLOC0 + (stemH - backH - Tan(alpha * PI / 180.0) * (stemTheel + heelW - H1)) * SCALER)
        pt3 = New Point(XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER, YLOC0 + stemH * SCALER)
        gfx.DrawLine(Pen_backfill, pt1.X, pt1.Y, pt2.X, pt2.Y)
        gfx.DrawLine(Pen_backfill, pt2.X, pt2.Y, pt3.X, pt3.Y)


        x3 = XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER
        ' The diagram bottom is the key bottom when a key is drawn and ifadjustkeypress is False.
        ' Otherwise it is the footing base.
        If ifkey = True And ifadjustkeypress = False Then
            y1 = YLOC0 + (stemH + footT + keyD) * SCALER
        Else
            y1 = YLOC0 + (stemH + footT) * SCALER
        End If
        ' Bottom arrow length is 60 px times drawseismic(1, 3)/drawseismic(1, 2); values 20 and 40
        ' give 30 px. Cos and Sin place the tail up and to the right of the head.
        x2 = x3 + drawseismic(1, 3) * 60 / drawseismic(1, 2) * Cos(drawseismic(1, 4) * PI / 180.0)
        y2 = y1 - drawseismic(1, 3) * 60 / drawseismic(1, 2) * Sin(drawseismic(1, 4) * PI / 180.0)

        'draw seismic total force first (60 length)
        draw_arrow(gfx, Pen_sigma, x2, y2, x3, y1, "filled", "small")
        gfx.DrawString(Format(drawseismic(1, 3), "##0.0") & " psf", regFont, XBrushes.Red, x2 - 30, y2 + 15) 'draw seismic total force

        ' The top arrow ends at the heel-end backfill surface, the same height as pt2.
        y1 = YLOC0 + (stemH - backH - Tan(alpha * PI / 180.0) * (stemTheel + heelW - H1)) * SCALER
        x1 = x3 + (60) * Cos(drawseismic(1, 4) * PI / 180.0)
        y3 = y1 - (60) * Sin(drawseismic(1, 4) * PI / 180.0)
        draw_arrow(gfx, Pen_sigma, x1, y3, x3, y1, "filled", "small")
        gfx.DrawString(Format(drawseismic(1, 2), "##0.0") & " psf", regFont, XBrushes.Red, x1 - 50, y3 - 5)
        gfx.DrawLine(Pen_sigma, x1, y3, x2, y2)

        ' Heads step down by drawseismic(1, 1)/6 scaled, and tails move the same fraction I/6
        ' along the tail line, so the arrows stay between the envelope lines.
        For I As Integer = 1 To 5
            y1 = y1 + drawseismic(1, 1) * SCALER / 6
            draw_arrow(gfx, Pen_sigma, x1 - I * (x1 - x2) / 6, y3 + I * (y2 - y3) / 6, x3, y1, "filled", "small")
        Next

    End Sub

    ''' <summary>
    ''' Draws the seismic resultant at height dF_seismic_H above the footing base. It is drawn as
    ''' dashed horizontal and vertical components, then a solid resultant with its magnitude, and a
    ''' height dimension at one third of the toe width.
    ''' </summary>
    Public Sub draw_seismic_force(ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics)

        Dim H1 As Single = stemTheel / stemH * (stemH - backH)
        Dim x1, x2, y1, y2 As Single

        Dim pt1, pt2, pt3 As Point

        pt1 = New Point(XLOC0 + (toeW + stemTtoe + stemT + H1) * SCALER, YLOC0 + (stemH - backH) * SCALER)
        pt2 = New Point(XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER, YLOC0 + (stemH - backH - Tan(alpha * PI / 180.0) * (stemTheel + heelW - H1)) * SCALER)
        pt3 = New Point(XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER, YLOC0 + stemH * SCALER)

        gfx.DrawLine(Pen_backfill, pt1.X, pt1.Y, pt2.X, pt2.Y)
        gfx.DrawLine(Pen_backfill, pt2.X, pt2.Y, pt3.X, pt3.Y)

        x2 = XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER + 50
        x1 = XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER
        y1 = YLOC0 + (stemH + footT - dF_seismic_H) * SCALER : y2 = y1
        Pen_force.DashStyle = XDashStyle.Dash
        ' The dashed components are drawn only when the pressure angle is nonzero. Both use 50 px
        ' per F_seismic_H, so the vertical arrow is 50*F_seismic_V/F_seismic_H px long; 300 and
        ' 100 give 16.7 px.
        If drawseismic(1, 4) <> 0 Then
            draw_arrow(gfx, Pen_force, x2, y1, x1, y2, "filled", "")
            gfx.DrawString(Format(F_seismic_H, "##0.0") & " lb/ft", regFont, XBrushes.Red, x2 - 35, y1 + 12)  'draw lateral seismic total force
            x2 = x1
            y1 = y2 + (50) / F_seismic_H * F_seismic_V
            draw_arrow(gfx, Pen_force, x2, y1, x1, y2, "filled", "")
            gfx.DrawString(Format(-F_seismic_V, "##0.0") & " lb/ft", regFont, XBrushes.Red, x2 - 40, y1 - 5)  'draw lateral seismic total force
        End If
        Pen_force.DashStyle = XDashStyle.Solid

        x2 = XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER + 75
        ' A 75 px horizontal run with the same ratio points the solid arrow along the resultant;
        ' F_seismic_H = 300 and F_seismic_V = 100 label 316.2 lb/ft.
        y1 = y2 + (75) / F_seismic_H * F_seismic_V
        draw_arrow(gfx, Pen_force, x2, y1, x1, y2, "filled", "")
        gfx.DrawString(Format(((F_seismic_H ^ 2 + F_seismic_V ^ 2) ^ 0.5), "##0.0") & " lb/ft", regFont, XBrushes.Red, x2 - 35, y1 - 5)  'draw lateral seismic total force

        x1 = XLOC0 + (toeW) / 3 * SCALER
        y1 = YLOC0 + (stemH + footT) * SCALER
        x2 = x1
        y2 = y1 - (dF_seismic_H) * SCALER
        draw_dblarrow(gfx, Pen_dimension, x2, y2, x1, y1, "open", "small")
        gfx.DrawString(Format(dF_seismic_H, "##0.00") & " ft", regFont, XBrushes.Green, x2 + 2, y2 + 0.5 * (y1 - y2) - 10)

    End Sub

    ''' <summary>
    ''' Draws 40 px downward arrows for the stem, the footing and, when ifkey is True, the key
    ''' weight. Each label prints the negated stored value, so a weight held as negative shows as
    ''' positive.
    ''' </summary>
    Public Sub draw_weights_wall(ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics)
        Dim x1, x2, y1, y2 As Single

        ' Stem arrow on the stem centerline, one fifth of stemH below YLOC0. The footing arrow
        ' sits at half the total footing width and mid-depth.
        x1 = XLOC0 + (toeW + stemTtoe + stemT / 2) * SCALER
        y1 = YLOC0 + (stemH / 5) * SCALER
        x2 = x1
        y2 = y1 + 40
        draw_arrow(gfx, Pen_force, x1, y1, x2, y2, "filled", "large")
        gfx.DrawString(Format(-W_stem, "##0.0") & " lb/ft", regFont, XBrushes.Red, x2 - 35, y1 - 5)

        x1 = XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * 0.5 * SCALER
        y1 = YLOC0 + (stemH + footT / 2) * SCALER
        x2 = x1
        y2 = y1 + 40
        draw_arrow(gfx, Pen_force, x1, y1, x2, y2, "filled", "large")
        gfx.DrawString(Format(-W_footing, "##0.0") & " lb/ft", regFont, XBrushes.Red, x2 + 5, y1 + 30)

        If ifkey = True Then
            x1 = XLOC0 + (keyloc + keyW / 2) * SCALER
            y1 = YLOC0 + (stemH + footT + keyD / 2) * SCALER
            x2 = x1
            y2 = y1 + 40
            draw_arrow(gfx, Pen_force, x1, y1, x2, y2, "filled", "large")
            gfx.DrawString(Format(-W_key, "##0.0") & " lb/ft", regFont, XBrushes.Red, x2 - 50, y1 + 30)
        End If

    End Sub

    ''' <summary>
    ''' Redraws the backfill outline, then adds passive soil and its weight when W_passive_1 is
    ''' negative, and the backfill weight when W_backfill is nonzero.
    ''' </summary>
    Public Sub draw_weights_soil(ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics)
        Dim H1 As Single = stemTheel / stemH * (stemH - backH)
        Dim x1, x2, y1, y2 As Single

        Dim pt1, pt2, pt3 As Point

        pt1 = New Point(XLOC0 + (toeW + stemTtoe + stemT + H1) * SCALER, YLOC0 + (stemH - backH) * SCALER)
        pt2 = New Point(XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER, YLOC0 + (stemH - backH - Tan(alpha * PI / 180.0) * (stemTheel + heelW - H1)) * SCALER)
        pt3 = New Point(XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER, YLOC0 + stemH * SCALER)

        gfx.DrawLine(Pen_backfill, pt1.X, pt1.Y, pt2.X, pt2.Y)
        gfx.DrawLine(Pen_backfill, pt2.X, pt2.Y, pt3.X, pt3.Y)

        If W_passive_1 < 0 Then
            ' The passive soil outline is a silver vertical line at XLOC0 and a horizontal line
            ' over the toe at depth passD - footT below the top of the footing.
            gfx.DrawLine(XPens.Silver, XLOC0, YLOC0 + (stemH) * SCALER, XLOC0, YLOC0 + (stemH - passD + footT) * SCALER) 'draw passive soil
            gfx.DrawLine(XPens.Silver, XLOC0, YLOC0 + (stemH - passD + footT) * SCALER, XLOC0 + (toeW + stemTtoe) * SCALER, YLOC0 + (stemH - passD + footT) * SCALER) 'draw passive soil
            x2 = XLOC0 + (dW_passive_1) * SCALER
            y2 = YLOC0 + (stemH - (passD - footT) / 2) * SCALER
            x1 = x2
            y1 = y2 - 40
            draw_arrow(gfx, Pen_force, x1, y1, x2, y2, "filled", "large")
            gfx.DrawString(Format(-W_passive, "##0.0") & " lb/ft", regFont, XBrushes.Red, x1 - 55, y1 + 30)
        End If

        'only display W_backfill at back
        If W_backfill <> 0 Then
            x2 = XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW / 2) * SCALER
            ' The arrow starts one third of backH below the backfill top, over the middle of the
            ' heel, and points 40 px down.
            y2 = YLOC0 + (stemH - 2 * backH / 3) * SCALER
            x1 = x2
            y1 = y2 + 40

            draw_arrow(gfx, Pen_force, x2, y2, x1, y1, "filled", "large")
            gfx.DrawString(Format(-W_backfill, "##0.0") & " lb/ft", regFont, XBrushes.Red, x1 + 5, y2 + 30)
        End If
    End Sub

    ''' <summary>
    ''' y is the bottom of the table. The rule sits 18 rows of dY up plus 10 px, and column
    ''' separators span 20 rows at x positions read from drawsummary(1, 1..3).
    ''' </summary>
    Public Sub draw_summary_old(ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics, ByVal y As Single)
        gfx.DrawLine(BlackPen, dispLeftMarg + 20, y - 18 * dY + 10, dispLeftMarg + dispallowedL - 20, y - 18 * dY + 10)

        gfx.DrawLine(BlackPen, drawsummary(1, 1) - 25, y - 20 * dY, drawsummary(1, 1) - 25, y)
        gfx.DrawLine(BlackPen, drawsummary(1, 2) - 20, y - 20 * dY, drawsummary(1, 2) - 20, y)
        gfx.DrawLine(BlackPen, drawsummary(1, 3) - 25, y - 20 * dY, drawsummary(1, 3) - 25, y)
    End Sub

    ''' <summary>
    ''' Same layout moved 15 px down, with the rule pulled in at both ends and separators at fixed
    ''' page x positions 181, 227 and 369.
    ''' </summary>
    Public Sub draw_summary(ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics, ByVal y As Single)

        y += 15
        gfx.DrawLine(BlackPen, dispLeftMarg + 10, y - 18 * dY + 10, dispLeftMarg + dispallowedL - 30, y - 18 * dY + 10)

        gfx.DrawLine(BlackPen, 181, y - 20 * dY, 181, y)
        gfx.DrawLine(BlackPen, 227, y - 20 * dY, 227, y)
        gfx.DrawLine(BlackPen, 369, y - 20 * dY, 369, y)
    End Sub
End Class
