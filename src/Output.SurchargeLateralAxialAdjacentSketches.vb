' Draws the load diagrams for a retaining-wall section onto a PdfSharp XGraphics surface, one load
' case per Sub: passive resistance, backfill surcharge, a lateral band load on the front face,
' top-of-stem axial, shear and moment, and strip, line or point loads next to the wall. Each Sub
' reads wall geometry, in feet, and load results from fields of the Output form, so those must be
' set before it is called. Feet become points through SCALER, offset from XLOC0 and YLOC0, with y
' growing downward: YLOC0 is the top of the stem and YLOC0 + (stemH + footT) * SCALER is the base
' of the footing. The usual pattern is a load arrow with a red magnitude label, followed by a
' draw_dblarrow dimension with a green lever-arm label.
Imports System.Drawing.Printing
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf
Partial Public Class Output
    Inherits System.Windows.Forms.Form

    Public Sub draw_passive_force(ByRef doc As PdfDocument, ByRef page As PdfPage, ByVal gfx As XGraphics)
        'passive force
        Dim fx0, fx1, fy0, fy1 As Single
        ' The arrow is a fixed 75 points long and ends at XLOC0, the toe-side edge. It sits
        ' dF_passive_H above the base of the footing, so that value is taken as measured upward
        ' from the bottom.
        fx0 = XLOC0 - 75
        fx1 = XLOC0
        fy0 = YLOC0 + (stemH + footT - dF_passive_H) * SCALER
        fy1 = fy0
        draw_arrow(gfx, Pen_force, fx0, fy0, fx1, fy1, "filled", "large")
        ' Math.Abs only affects the label, so the printed value drops any sign that F_passive_H
        ' carries.
        gfx.DrawString(Format(Math.Abs(F_passive_H), "##0.0") & " lb/ft", regFont, XBrushes.Red, fx0 - 15, fy0 - 5)

        'arm
        fx1 = XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW / 3) * SCALER
        ' The lever-arm dimension is placed a third of the way across the heel, clear of the
        ' arrow, and runs from the footing base up to the arrow's height.
        fy1 = YLOC0 + (stemH + footT) * SCALER
        fx0 = fx1
        fy0 = fy1 - dF_passive_H * SCALER
        draw_dblarrow(gfx, Pen_dimension, fx0, fy0, fx1, fy1, "open", "small")
        gfx.DrawString(Format(Math.Abs(dF_passive_H), "##0.00") & " ft", regFont, XBrushes.Green, fx0, fy0 + 0.5 * (fy1 - fy0) - 10)
    End Sub


    Public Sub draw_surcharge_sigma(ByRef doc As PdfDocument, ByRef page As PdfPage, ByVal gfx As XGraphics)
        'surcharges
        Dim fp1, fp2, fp3 As Point
        Dim fx0, fx1, fy0, fy1, backStillL As Single
        ' backStillL is the horizontal step of the battered back face at the depth where backfill
        ' starts (stemH - backH). For example, stemTheel = 1, stemH = 10 and backH = 8 give 1/10 *
        ' 2 = 0.2 ft out from the straight back of the stem.
        backStillL = stemTheel / stemH * (stemH - backH)
        'surcharges
        fp1 = New Point(XLOC0 + (toeW + stemTtoe + stemT + backStillL) * SCALER, YLOC0 + (stemH - backH) * SCALER)
        ' fp2 is the heel end raised by tan(alpha) times the horizontal run of the slope, with
        ' alpha in degrees. Subtracting in y moves the point up the page, so a positive alpha
        ' draws the backfill rising toward the heel.
        fp2 = New Point(XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER,
                        YLOC0 + (stemH - backH - Math.Tan(alpha * Math.PI / 180) * (stemTheel + heelW - backStillL)) * SCALER)

        ' fp3 drops vertically from the heel end to stem-bottom depth. Together with fp1 and fp2
        ' it outlines the slope and the heel-side boundary.
        fp3 = New Point(XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER, YLOC0 + stemH * SCALER)

        gfx.DrawLine(Pen_backfill, fp1.X, fp1.Y, fp2.X, fp2.Y)
        gfx.DrawLine(Pen_backfill, fp2.X, fp2.Y, fp3.X, fp3.Y)

        'surcharge sigma
        fx0 = XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER
        fy0 = YLOC0 + (stemH - backH - Math.Tan(alpha * Math.PI / 180) * (stemTheel + heelW - backStillL)) * SCALER
        fx1 = fx0 + 50
        fy1 = fy0
        ' The first of ten arrows is drawn here at the sloped surface. The loop adds nine more,
        ' each pointing left onto the vertical line at the heel end.
        draw_arrow(gfx, Pen_sigma, fx1, fy1, fx0, fy0, "filled", "small")
        Dim drawHeight As Single
        ' The pressure band runs from the sloped surface down through the footing, and also down
        ' the key depth when a key is present and ifadjustkeypress is False.
        If ifkey And (ifadjustkeypress = False) Then
            drawHeight = (keyD + footT + backH + Math.Tan(alpha * Math.PI / 180) * (stemTheel + heelW - backStillL)) * SCALER
        Else
            drawHeight = (footT + backH + Math.Tan(alpha * Math.PI / 180) * (stemTheel + heelW - backStillL)) * SCALER
        End If
        Dim kk As Integer
        For kk = 1 To 9
            ' The step is drawHeight/9, so the last arrow lands exactly drawHeight below the
            ' first. For example, drawHeight = 180 points gives arrows every 20 points.
            fy0 = fy0 + drawHeight / 9
            fx1 = fx0 + 50
            fy1 = fy0
            draw_arrow(gfx, Pen_sigma, fx1, fy1, fx0, fy0, "filled", "small")
        Next
        ' fx1 and fy1 still hold the last arrow's tail, so this line joins all arrow tails into
        ' the uniform-pressure outline.
        gfx.DrawLine(Pen_sigma, fx1, fy1, fx1, fy1 - drawHeight)
        gfx.DrawString(Format(drawsurcharge, "##0.0") & " psf", regFont, XBrushes.Red, fx1 + 5, fy1 - drawHeight / 2 - 10)

        'surcharge arm
        fx0 = XLOC0 + toeW / 3 * SCALER
        fx1 = fx0
        draw_dblarrow(gfx, Pen_dimension, fx1, fy1, fx0, fy1 - drawHeight, "open", "small")
        ' Dividing by SCALER turns the drawn height back into feet, so the label equals footT +
        ' backH + slope rise (+ keyD), exactly as used in drawHeight.
        gfx.DrawString(Format(drawHeight / SCALER, "##0.00") & " ft", regFont, XBrushes.Green, fx1, fy1 - drawHeight / 2 - 10)
    End Sub


    ''' <summary>
    ''' Redraws the same backfill outline as draw_surcharge_sigma, then the resultant horizontal and
    ''' vertical surcharge forces with their lever arms.
    ''' </summary>
    Public Sub draw_surcharge_force(ByRef doc As PdfDocument, ByRef page As PdfPage, ByVal gfx As XGraphics)
        Dim fp1, fp2, fp3 As Point
        Dim fx0, fx1, fy0, fy1, backStillL As Single
        'surcharges
        backStillL = stemTheel / stemH * (stemH - backH)

        'surcharges backface
        fp1 = New Point(XLOC0 + (toeW + stemTtoe + stemT + backStillL) * SCALER, YLOC0 + (stemH - backH) * SCALER)
        fp2 = New Point(XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER,
                        YLOC0 + (stemH - backH - Math.Tan(alpha * Math.PI / 180) * (stemTheel + heelW - backStillL)) * SCALER)
        fp3 = New Point(XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER, YLOC0 + stemH * SCALER)

        gfx.DrawLine(Pen_backfill, fp1.X, fp1.Y, fp2.X, fp2.Y)
        gfx.DrawLine(Pen_backfill, fp2.X, fp2.Y, fp3.X, fp3.Y)

        'surcharge force
        fx0 = XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER + 75
        fx1 = XLOC0 + (toeW + stemTtoe + stemT + stemTheel + heelW) * SCALER
        fy0 = YLOC0 + (stemH + footT - dF_surcharge_H) * SCALER
        fy1 = fy0
        draw_arrow(gfx, Pen_force, fx0, fy0, fx1, fy1, "filled", "large")
        gfx.DrawString(Format(F_surcharge_H, "##0.0") & " lb/ft", regFont, XBrushes.Red, fx0 - 35, fy0 - 5)

        'surcharge arm
        fx1 = XLOC0 + toeW / 3 * SCALER
        fy1 = YLOC0 + (stemH + footT) * SCALER
        fx0 = fx1
        fy0 = fy1 - dF_surcharge_H * SCALER
        draw_dblarrow(gfx, Pen_dimension, fx0, fy0, fx1, fy1, "open", "small")
        gfx.DrawString(Format(dF_surcharge_H, "##0.00") & " ft", regFont, XBrushes.Green, fx0, fy0 + (fy1 - fy0) * 0.5 - 10)

        'V surcharge force  
        fx0 = XLOC0 + dF_surcharge_V * SCALER
        fx1 = fx0
        ' The arrow tip sits at half the slope rise above the top of the backfill, which places it
        ' partway up the sloped surface. The tail starts 75 points above the tip.
        fy0 = YLOC0 + (stemH - backH - Math.Tan(alpha * Math.PI / 180) * (stemTheel + heelW - backStillL) * 0.5) * SCALER - 75
        fy1 = fy0 + 75
        draw_arrow(gfx, Pen_force, fx0, fy0, fx1, fy1, "filled", "large")
        gfx.DrawString(Format(Math.Abs(F_surcharge_V), "##0.0") & " lb/ft", regFont, XBrushes.Red, fx0 + 5, fy0 + 10)

        'V surcharge arm
        fx1 = XLOC0
        ' The horizontal arm is drawn 25 points below the arrow tip so that it does not overlap
        ' it. It spans from XLOC0 to the arrow.
        fy1 = YLOC0 + (stemH - backH - Math.Tan(alpha * Math.PI / 180) * (stemTheel + heelW - backStillL) * 0.5) * SCALER + 25
        fx0 = XLOC0 + dF_surcharge_V * SCALER
        fy0 = fy1
        draw_dblarrow(gfx, Pen_dimension, fx0, fy0, fx1, fy1, "open", "small")
        gfx.DrawString(Format(dF_surcharge_V, "##0.00") & " ft", regFont, XBrushes.Green, fx1 + (fx0 - fx1) * 0.5 - 25, fy0 - 5)
    End Sub
    ''' <summary>
    ''' Draws a uniform lateral pressure acting on the front, toe-side face of the stem between
    ''' depths latrlloc1 and latrlloc2 below the top of the stem.
    ''' </summary>
    Public Sub draw_lateral_sigma(ByRef doc As PdfDocument, ByRef page As PdfPage, ByVal gfx As XGraphics)
        Dim fx_bottom, fy_bottom, fx_top, fy_top, fx0, fx1, fy0, fy1 As Single
        'Draw latreal sgima
        fx_top = XLOC0 + (toeW + stemTtoe - stemTtoe / stemH * latrlloc1) * SCALER
        fy_top = YLOC0 + latrlloc1 * SCALER
        For i As Integer = 1 To 6
            ' The factor 0.2*(i-1) gives six rows at 0%, 20%, ... 100% of the band, so both ends
            ' of the band get an arrow.
            fy_bottom = fy_top + 0.2 * (i - 1) * ((latrlloc2 - latrlloc1) * SCALER)
            ' Because the slope ratio is dimensionless, it can be applied directly to the point
            ' distance (fy_bottom - fy_top).
            fx_bottom = fx_top - stemTtoe / stemH * (fy_bottom - fy_top)

            ' The sign of latrlmag sets the direction. When it is positive the arrow runs from the
            ' face 30 points out to the left; otherwise it points back onto the face.
            If latrlmag > 0 Then
                draw_arrow(gfx, Pen_sigma, fx_bottom, fy_bottom, fx_bottom - 30, fy_bottom, "filled", "small")
            Else
                draw_arrow(gfx, Pen_sigma, fx_bottom - 30, fy_bottom, fx_bottom, fy_bottom, "filled", "small")
            End If


            fy1 = fy_top + 0.2 * i * ((latrlloc2 - latrlloc1) * SCALER)
            fx1 = fx_top - stemTtoe / stemH * (fy1 - fy_top)
            ' The tails of neighbouring rows are joined, which gives five segments for six rows.
            ' The test on i < 6 stops a segment from running past the bottom of the band.
            If (i < 6) Then gfx.DrawLine(Pen_sigma, fx_bottom - 30, fy_bottom, fx1 - 30, fy1)
        Next

        gfx.DrawString(Format(Math.Abs(latrlmag), "##0.0") & " psf", regFont, XBrushes.Red, fx_top - 40, fy_top + (latrlloc2 - latrlloc1) * SCALER + 10)

        'Draw latreal load1 arm
        If latrlloc1 > 0 Then

            fx0 = XLOC0
            fx1 = fx0
            fy0 = fy_top
            fy1 = YLOC0
            draw_dblarrow(gfx, Pen_dimension, fx0, fy0, fx1, fy1, "open", "small")
            gfx.DrawString(Format(latrlloc1, "##0.00") & " ft", regFont, XBrushes.Green, fx0 - 40, fy0 + (fy1 - fy0) * 0.5)
        End If

        'Draw latreal load2 arm
        fx0 = XLOC0
        fx1 = fx0
        ' The second dimension covers the band itself, latrlloc1 to latrlloc2, on the same
        ' vertical line at XLOC0.
        fy0 = YLOC0 + latrlloc2 * SCALER
        fy1 = YLOC0 + latrlloc1 * SCALER
        draw_dblarrow(gfx, Pen_dimension, fx0, fy0, fx1, fy1, "open", "small")
        gfx.DrawString(Format(latrlloc2 - latrlloc1, "##0.00") & " ft", regFont, XBrushes.Green, fx0 - 35, fy0 + (fy1 - fy0) * 0.5)
    End Sub

    Public Sub draw_lateral_force(ByRef doc As PdfDocument, ByRef page As PdfPage, ByVal gfx As XGraphics)
        Dim fx0, fy0, fx1, fy1, backStillL, X_loc, Y_loc As Single
        backStillL = stemTheel / stemH * (stemH - backH)
        X_loc = XLOC0 + (toeW + stemTtoe - stemTtoe / stemH * latrlloc1) * SCALER
        Y_loc = YLOC0 + latrlloc1 * SCALER

        ' The resultant is drawn at the middle of the band, matching the centroid of a uniform
        ' pressure. Its x follows the same front-face batter as the pressure arrows.
        fy1 = Y_loc + 0.5 * (latrlloc2 - latrlloc1) * SCALER
        fx1 = X_loc - stemTtoe / stemH * (fy1 - Y_loc)
        fy0 = fy1
        fx0 = fx1 - 75

        ' The direction follows the sign of latrlmag, as in draw_lateral_sigma, so the force and
        ' its pressure diagram always agree.
        If latrlmag > 0 Then
            draw_arrow(gfx, Pen_force, fx1, fy1, fx0, fy0, "filled", "large")
        Else
            draw_arrow(gfx, Pen_force, fx0, fy0, fx1, fy1, "filled", "large")
        End If
        gfx.DrawString(Format(Math.Abs(F_lateral_H), "##0.0") & " lb/ft", regFont, XBrushes.Red, fx0 - 10, fy0 - 10)

        'lateral arm
        fx0 = fx0 - 40
        fx1 = fx0
        fy1 = YLOC0 + (stemH + footT) * SCALER
        fy0 = fy1 - dF_lateral_H * SCALER
        draw_dblarrow(gfx, Pen_dimension, fx1, fy0, fx0, fy1, "open", "small")
        gfx.DrawString(Format(dF_lateral_H, "##0.00") & " ft", regFont, XBrushes.Green, fx1 - 40, fy0 + 0.5 * dF_lateral_H * SCALER - 10)
    End Sub

    Public Sub draw_axial_force(ByRef doc As PdfDocument, ByRef page As PdfPage, ByVal gfx As XGraphics)
        Dim fx0, fy0, fx1, fy1 As Single
        'axial force 
        If F_axialDL_V <> 0 Or F_axialLL_V <> 0 Then
            fx0 = XLOC0 + dF_axial_V * SCALER
            fx1 = fx0
            fy1 = YLOC0
            fy0 = fy1 - 75
            ' The arrow points down and ends at YLOC0, the top of the stem, at dF_axial_V from the
            ' toe-side edge.
            draw_arrow(gfx, Pen_force, fx1, fy0, fx0, fy1, "filled", "large")
            gfx.DrawString("DL = " & Format(Math.Abs(F_axialDL_V), "##0.0") & " lb/ft", regFont, XBrushes.Red, fx1 + 5, fy0 + 15)
            gfx.DrawString("LL = " & Format(Math.Abs(F_axialLL_V), "##0.0") & " lb/ft", regFont, XBrushes.Red, fx1 + 5, fy0 + 35)

            'axial arm
            fx1 = XLOC0
            ' The horizontal arm is placed at mid-stem height to keep it away from the labels at
            ' the top.
            fy1 = YLOC0 + 0.5 * stemH * SCALER
            fx0 = XLOC0 + dF_axial_V * SCALER
            fy0 = fy1
            draw_dblarrow(gfx, Pen_dimension, fx0, fy0, fx1, fy1, "open", "small")
            gfx.DrawString(Format(dF_axial_V, "##0.00") & " ft", regFont, XBrushes.Green, fx1 + 0.5 * dF_axial_V * SCALER - 20, fy0 - 5)
        End If

        If topshear <> 0 Then
            'V 
            fx0 = XLOC0 + (toeW + stemTtoe + 1.5 * stemT) * SCALER
            fx1 = XLOC0 + (toeW + stemTtoe - 1.25 * stemT) * SCALER
            fy1 = YLOC0
            fy0 = YLOC0

            ' Positive topshear points the arrow left, toward the toe; negative reverses the
            ' endpoints.
            If topshear > 0 Then
                draw_arrow(gfx, Pen_force, fx0, fy0, fx1, fy1, "filled", "large")
            Else
                draw_arrow(gfx, Pen_force, fx1, fy1, fx0, fy0, "filled", "large")
            End If
            gfx.DrawString("V = " & Format(Math.Abs(topshear), "##0.0") & " lb/ft", regFont, XBrushes.Red, fx0 + 5, fy0 + 5)


            'h
            fx1 = XLOC0 - 20
            fy1 = YLOC0
            fx0 = XLOC0 - 20
            ' This dimension gives the full wall height, stemH + footT, because that is the lever
            ' arm of a shear applied at the top.
            fy0 = YLOC0 + (stemH + footT) * SCALER
            draw_dblarrow(gfx, Pen_dimension, fx0, fy0, fx1, fy1, "open", "small")
            gfx.DrawString(Format(stemH + footT, "##0.00") & " ft", regFont, XBrushes.Green, fx1 - 60, fy1 + 0.5 * stemH * SCALER)

        End If

        'M 
        If topmoment <> 0 Then
            fx0 = XLOC0 + (toeW + stemTtoe) * SCALER - 5
            fy0 = YLOC0 - 20

            Dim starta, sweepa As Single
            ' The sign chooses start and sweep angles that trace opposite half-circles, so the
            ' arc's arrowhead shows the sense of the moment.
            If topmoment > 0 Then
                starta = 0
                sweepa = -180
            Else
                starta = 180
                sweepa = 180
            End If

            draw_arrowarc(gfx, Pen_force, fx0, fy0, starta, sweepa, "filled", "large")
            gfx.DrawString("M = " & Format(Math.Abs(topmoment), "##0.0") & " lbs-ft/ft", regFont, XBrushes.Red, fx0 - 90, fy0 + 10)
        End If
    End Sub
    ''' <summary>
    ''' kk selects the adjacent load type: 1 for strip, 2 for line and 3 for point. It picks the
    ''' matching depth, display table and peak stress.
    ''' </summary>
    Public Sub draw_adjacent_horizontal_sigma(ByRef doc As PdfDocument, ByRef page As PdfPage, ByVal gfx As XGraphics, ByRef kk As Integer)

        Dim fx0, fx1, fy0, fy1 As Single
        Dim fp As New List(Of Point)
        Dim drawpatchlineD As Single
        If kk = 1 Then
            drawpatchlineD = adjcstripD
        ElseIf kk = 2 Then
            drawpatchlineD = adjclineD
        ElseIf kk = 3 Then
            drawpatchlineD = adjcpointD
        End If

        ' The first curve point lies on the battered back face at the load's starting depth, below
        ' the top of the backfill by drawpatchlineD.
        fy0 = YLOC0 + (stemH - backH + drawpatchlineD) * SCALER
        fx0 = XLOC0 + (toeW + stemTtoe + stemT) * SCALER + stemTheel / stemH * (stemH - backH + drawpatchlineD) * SCALER
        fp.Add(New Point(fx0, fy0))

        Dim printsignmax As Boolean = False
        Dim ii As Integer

        ' The display table has 20 rows. Column 1 is the depth in feet below the load's start
        ' depth, and column 2 is the pressure value.
        For ii = 1 To 20
            If kk = 1 Then
                fy0 = YLOC0 + (stemH - backH + adjcstripD) * SCALER + adjcstripfordisp(ii, 1) * SCALER
                ' Pressure is scaled so that sigma_max maps to heelW*SCALER + 50 points. For
                ' example, heelW = 6, SCALER = 20 and a value of half the max give (120 + 50)/2 =
                ' 85 points.
                fx0 = XLOC0 + (toeW + stemTtoe + stemT) * SCALER + adjcstripfordisp(ii, 2) / adjcstrip_sigma_max * (heelW * SCALER + 50)
            ElseIf kk = 2 Then
                fy0 = YLOC0 + (stemH - backH + adjclineD) * SCALER + adjclinefordisp(ii, 1) * SCALER
                fx0 = XLOC0 + (toeW + stemTtoe + stemT) * SCALER + adjclinefordisp(ii, 2) / adjcline_sigma_max * (heelW * SCALER + 50)
            ElseIf kk = 3 Then
                fy0 = YLOC0 + (stemH - backH + adjcpointD) * SCALER + adjcpointfordisp(ii, 1) * SCALER
                fx0 = XLOC0 + (toeW + stemTtoe + stemT) * SCALER + adjcpointfordisp(ii, 2) / adjcpoint_sigma_max * (heelW * SCALER + 50)
            End If

            fp.Add(New Point(fx0, fy0))

            fx1 = XLOC0 + (toeW + stemTtoe + stemT) * SCALER
            fy1 = fy0
            ' An arrow is drawn only on even rows, which gives ten arrows, each pointing from the
            ' curve back to the straight back-of-stem line.
            If ii Mod 2 = 0 Then draw_arrow(gfx, Pen_sigma, fx0, fy0, fx1, fy1, "filled", "small")

            If kk = 1 Then
                ' The peak label goes on the first row whose value falls below the previous row,
                ' so it marks where the distribution starts decreasing. The flag keeps it from
                ' being written twice.
                If adjcstripfordisp(ii, 2) < adjcstripfordisp(ii - 1, 2) And printsignmax = False Then
                    gfx.DrawString(Format(adjcstrip_sigma_max, "##0.0") & " psf", regFont, XBrushes.Red, fx0 + 5, fy0 - 5)
                    printsignmax = True
                End If
                ' The last row is labelled with its own value so that the pressure at the bottom
                ' of the diagram is shown.
                If ii = 20 Then
                    gfx.DrawString(Format(adjcstripfordisp(ii, 2), "##0.0") & " psf", regFont, XBrushes.Red, fx0 + 5, fy0 + 5)
                End If

            ElseIf kk = 2 Then
                If adjclinefordisp(ii, 2) < adjclinefordisp(ii - 1, 2) And printsignmax = False Then
                    gfx.DrawString(Format(adjcline_sigma_max, "##0.0") & " psf", regFont, XBrushes.Red, fx0 + 5, fy0 - 5)
                    printsignmax = True
                End If
                If ii = 20 Then
                    gfx.DrawString(Format(adjclinefordisp(ii, 2), "##0.0") & " psf", regFont, XBrushes.Red, fx0 + 5, fy0 + 5)
                End If

            ElseIf kk = 3 Then
                If adjcpointfordisp(ii, 2) < adjcpointfordisp(ii - 1, 2) And printsignmax = False Then
                    gfx.DrawString(Format(adjcpoint_sigma_max, "##0.0") & " psf", regFont, XBrushes.Red, fx0 + 5, fy0 - 5)
                    printsignmax = True
                End If
                If ii = 20 Then
                    gfx.DrawString(Format(adjcpointfordisp(ii, 2), "##0.0") & " psf", regFont, XBrushes.Red, fx0 + 5, fy0 + 5)
                End If
            End If


        Next
        ' The curve runs through the start point and all 20 table points, 21 in total.
        gfx.DrawCurve(Pen_sigma, fp.Select(Function(p) New XPoint(p.X, p.Y)).ToArray)

        'adjcstrip arm
        fx1 = XLOC0 + toeW / 3 * SCALER
        fx0 = fx1
        fy0 = YLOC0 + (stemH - backH + drawpatchlineD) * SCALER
        ' The dimension reaches the key bottom under the same condition used in
        ' draw_surcharge_sigma.
        If ifkey And (ifadjustkeypress = False) Then
            fy1 = YLOC0 + (stemH + footT + keyD) * SCALER
        Else
            fy1 = YLOC0 + (stemH + footT) * SCALER
        End If
        draw_dblarrow(gfx, Pen_dimension, fx0, fy0, fx1, fy1, "open", "small")
        If kk = 1 Then
            ' The label prints the last row's depth offset from column 1, not the drawn length of
            ' the dimension.
            gfx.DrawString(Format(adjcstripfordisp(20, 1), "##0.00") & " ft", regFont, XBrushes.Green, fx0, fy1 + (fy0 - fy1) * 0.5 - 10)
        ElseIf kk = 2 Then
            gfx.DrawString(Format(adjclinefordisp(20, 1), "##0.00") & " ft", regFont, XBrushes.Green, fx0, fy1 + (fy0 - fy1) * 0.5 - 10)
        ElseIf kk = 3 Then
            gfx.DrawString(Format(adjcpointfordisp(20, 1), "##0.00") & " ft", regFont, XBrushes.Green, fx0, fy1 + (fy0 - fy1) * 0.5 - 10)
        End If



    End Sub
    ''' <summary>
    ''' Draws the resultant of the adjacent load chosen by kk, using the same 1/2/3 mapping as
    ''' draw_adjacent_horizontal_sigma.
    ''' </summary>
    Public Sub draw_adjacent_horizontal_force(ByRef doc As PdfDocument, ByRef page As PdfPage, ByVal gfx As XGraphics, ByRef kk As Integer)
        Dim fx0, fx1, fy0, fy1, backStillL As Single
        backStillL = stemTheel / stemH * (stemH - backH)

        'adjcstrip force 
        Dim drawD, drawF As Single

        If kk = 1 Then
            drawD = dF_adjcstrip_H
            drawF = F_adjcstrip_H
        ElseIf kk = 2 Then
            drawD = dF_adjcline_H
            drawF = F_adjcline_H
        ElseIf kk = 3 Then
            drawD = dF_adjcpoint_H
            drawF = F_adjcpoint_H
        End If

        fy1 = YLOC0 + (stemH + footT - drawD) * SCALER
        ' x follows the back-face batter, extended below the stem into the footing, at depth stemH
        ' + footT - drawD from the top.
        fx1 = XLOC0 + (toeW + stemTtoe + stemT) * SCALER + stemTheel / stemH * (stemH + footT - drawD) * SCALER
        fy0 = fy1
        ' The arrow starts 50 points to the right of the face and points left onto it.
        fx0 = fx1 + 50
        draw_arrow(gfx, Pen_force, fx0, fy0, fx1, fy1, "filled", "large")
        gfx.DrawString(Format(Math.Abs(drawF), "##0.0") & " lb/ft", regFont, XBrushes.Red, fx0 - 35, fy0 - 5)

        'adjcstrip arm
        fx1 = XLOC0 + toeW / 3 * SCALER
        fx0 = fx1
        fy1 = YLOC0 + (stemH + footT) * SCALER
        ' fy0 still holds the arrow's height, so the arm spans from the force line down to the
        ' footing base at a third of the toe width.
        draw_dblarrow(gfx, Pen_dimension, fx0, fy0, fx1, fy1, "open", "small")
        gfx.DrawString(Format(drawD, "##0.00") & " ft", regFont, XBrushes.Green, fx0 + 2, fy0 + 0.5 * (fy1 - fy0))

    End Sub

End Class
