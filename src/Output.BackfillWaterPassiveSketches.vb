' Draws the earth-pressure sketches of a retaining wall onto a PdfSharp XGraphics page: lateral
' pressure from backfill, the backfill force and its components, the water pressure and force, and
' the passive pressure on the toe side. Every routine works in page units, converting wall
' dimensions in feet with the shared origin XLOC0, YLOC0 and the scale SCALER; page y grows
' downward, so depths add to y and heights subtract. Geometry comes from PublicVariables, and the
' pressure diagrams read their heights and pressures from the drawbackfill, drawwater and
' drawpassive arrays. Arrows and dimension lines go through the draw_arrow and draw_dblarrow
' helpers, and Pen_force is a shared pen whose dash style draw_backfill_force changes and then
' sets back to solid.
Imports PdfSharp.Pdf
Imports PdfSharp
Imports PdfSharp.Drawing
Imports System.Math

Partial Public Class Output
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the backfill outline, then a two-part pressure diagram against the vertical line at
    ''' the heel end: a triangle over height drawbackfill(1,1) that grows to drawbackfill(1,3), then
    ''' a band over height drawbackfill(1,2) that adds drawbackfill(1,4) on top of it. Each arrow's
    ''' tail lies on the diagram's edge and its head lies on the heel line.
    ''' </summary>
    Sub draw_backfill_sigma(ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics)
        ' Horizontal offset of the stem's heel-side batter at the top of the backfill, found by
        ' similar triangles; for example, stemTheel 1, stemH 10 and backH 8 give 1/10*2 = 0.2 ft.
        Dim backStillL As Single = PublicVariables.stemTheel / PublicVariables.stemH * (PublicVariables.stemH - PublicVariables.backH)

        '----------draw wall
        Dim PS_backfill_topR As New Point(XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + backStillL) * SCALER, YLOC0 + (PublicVariables.stemH - PublicVariables.backH) * SCALER)
        ' Far end of the backfill surface at the heel. alpha is in degrees and is converted for
        ' Tan; the rise over the run (stemTheel + heelW - backStillL) is subtracted, because a
        ' positive slope moves the point up the page.
        Dim PS_backfill_botR As New Point(XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER, YLOC0 + (PublicVariables.stemH - PublicVariables.backH - Tan(PublicVariables.alpha * PI / 180) * (PublicVariables.stemTheel + PublicVariables.heelW - backStillL)) * SCALER)
        ' Same x as the far end, but at depth stemH, so the second line drawn below is the
        ' vertical cut through the fill at the heel end.
        Dim PS_backfill_botR_1 As New Point(XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER, YLOC0 + PublicVariables.stemH * SCALER)

        ' Draws the sloped ground surface and then the vertical line at the heel end; every
        ' pressure arrow in this file points at that vertical line.
        gfx.DrawLine(Pen_backfill, PS_backfill_topR.X, PS_backfill_topR.Y, PS_backfill_botR.X, PS_backfill_botR.Y)
        gfx.DrawLine(Pen_backfill, PS_backfill_botR.X, PS_backfill_botR.Y, PS_backfill_botR_1.X, PS_backfill_botR_1.Y)

        '----------draw sigma_h_backfill
        Dim x0, y0 As Single
        Dim x, y As Single

        ' x0 is the heel-end vertical line, where the arrow heads land; y0 starts at the ground
        ' surface above it.
        x0 = XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER
        y0 = YLOC0 + (PublicVariables.stemH - PublicVariables.backH - Tan(PublicVariables.alpha * PI / 180) * (PublicVariables.stemTheel + PublicVariables.heelW - backStillL)) * SCALER

        ' Eight evenly spaced arrows over the first layer. y0 is stepped down before each one, so
        ' the last arrow sits at the bottom of that layer.
        For i = 1 To 8
            y0 += drawbackfill(1, 1) * SCALER / 8
            ' The full pressure drawbackfill(1,3) + drawbackfill(1,4) is mapped to 50 page units.
            ' With pressures 200 and 300 the factor is 0.1, so at i = 8 the arrow is 200*0.1 = 20
            ' units long.
            x = x0 + i * drawbackfill(1, 3) * (50 / (drawbackfill(1, 3) + drawbackfill(1, 4))) / 8
            ' drawbackfill(1,6) goes into Tan without conversion, so it is used as radians. It
            ' tilts each arrow so that the tail sits higher by Tan times its horizontal length.
            y = y0 - Tan(drawbackfill(1, 6)) * (x - x0)
            draw_arrow(gfx, Pen_sigma, x, y, x0, y0, "filled", "small")
        Next
        ' Resets y0 to the ground surface so the line below closes the triangle, from the last
        ' arrow's tail to the apex at the surface.
        y0 = YLOC0 + (PublicVariables.stemH - PublicVariables.backH - Tan(PublicVariables.alpha * PI / 180) * (PublicVariables.stemTheel + PublicVariables.heelW - backStillL)) * SCALER
        gfx.DrawLine(Pen_sigma, x, y, x0, y0)
        gfx.DrawString(Format(drawbackfill(1, 3), "##0.0") + " psf", regFont, XBrushes.Red, x + 5, y)
        ' Moves y0 to the bottom of the first layer, where the second loop starts stepping.
        y0 += drawbackfill(1, 1) * SCALER
        Dim dy_total As Single
        Dim xw, yw As Single
        Dim P1, P2, P3 As New Point
        Dim PtsWaterSym(2) As Point
        ' The water-table symbol is drawn inside the fill, at 80% of the heel width, and is
        ' independent of the pressure arrows.
        If PublicVariables.ifwater Then
            xw = XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + 0.8 * PublicVariables.heelW) * SCALER
            ' waterD is measured up from depth stemH, so the symbol moves up the page as waterD
            ' grows.
            yw = YLOC0 + (PublicVariables.stemH - PublicVariables.waterD) * SCALER

            P1 = New Point(xw, yw)
            P2 = New Point(xw - 7, yw - 14)
            P3 = New Point(xw + 7, yw - 14)

            PtsWaterSym(0) = P1
            PtsWaterSym(1) = P2
            PtsWaterSym(2) = P3
            gfx.DrawPolygon(Pen_water, PtsWaterSym.Select(Function(p) New XPoint(p.X, p.Y)).ToArray)

            gfx.DrawLine(Pen_water, xw - 14, yw, xw + 14, yw)
            gfx.DrawLine(Pen_water, xw - 7, yw + 4, xw + 7, yw + 4)
            gfx.DrawLine(Pen_water, xw - 7, yw + 8, xw + 7, yw + 8)
        End If
        ' Keeps the arrow spacing of the second layer close to that of the first. With layer
        ' heights 4 and 6 the count is Round(8*6/4) = 12. If the result is 0, the loop below draws
        ' nothing.
        dy_total = Round(8 * drawbackfill(1, 2) / drawbackfill(1, 1))
        For i = 1 To dy_total
            y0 += drawbackfill(1, 2) * SCALER / dy_total
            ' Arrow lengths start past the first layer's full pressure and grow by
            ' drawbackfill(1,4)/dy_total at each step, on the same 50-unit scale, so the last
            ' arrow is 50 long.
            x = x0 + (drawbackfill(1, 3) + i * drawbackfill(1, 4) / dy_total) * (50 / (drawbackfill(1, 3) + drawbackfill(1, 4)))
            y = y0 - Tan(drawbackfill(1, 6)) * (x - x0)
            draw_arrow(gfx, Pen_sigma, x, y, x0, y0, "filled", "small")
        Next
        ' The bottom of the diagram is the bottom of the footing. It drops by keyD when a key
        ' exists and ifadjustkeypress is False; the same rule sets the bottom in the sigma2 and
        ' water sketches.
        If PublicVariables.ifkey And PublicVariables.ifadjustkeypress = False Then
            y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT + PublicVariables.keyD) * SCALER
        Else
            y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT) * SCALER
        End If
        ' At the bottom the total pressure maps to exactly 50 units, so the tail of the longest
        ' arrow is placed directly instead of being taken from the loop.
        x = x0 + 50
        y = y0 - Tan(drawbackfill(1, 6)) * (x - x0)
        gfx.DrawString(Format(drawbackfill(1, 3) + drawbackfill(1, 4), "##0.0") + " psf", regFont, XBrushes.Red, x + 5, y)
        ' Moves (x0, y0) to the tail of the top arrow of the second layer, which is
        ' drawbackfill(1,3) scaled, tilted, and drawbackfill(1,2) above the bottom; the line below
        ' draws the band's sloped outer edge.
        x0 += drawbackfill(1, 3) * (50 / (drawbackfill(1, 3) + drawbackfill(1, 4)))
        y0 = y0 - drawbackfill(1, 2) * SCALER - Tan(drawbackfill(1, 6)) * drawbackfill(1, 3) * (50 / (drawbackfill(1, 3) + drawbackfill(1, 4)))
        gfx.DrawLine(Pen_sigma, x, y, x0, y0)


        ' A vertical dimension near the toe, running from the bottom of the diagram up through the
        ' two layer heights, labelled in feet.
        x0 = XLOC0 + PublicVariables.toeW / 4 * SCALER
        If PublicVariables.ifkey And PublicVariables.ifadjustkeypress = False Then
            y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT + PublicVariables.keyD) * SCALER
        Else
            y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT) * SCALER
        End If
        x = x0
        y = y0 - (drawbackfill(1, 1) + drawbackfill(1, 2)) * SCALER
        draw_dblarrow(gfx, Pen_dimension, x, y, x0, y0, "open", "small")
        gfx.DrawString(Format(drawbackfill(1, 1) + drawbackfill(1, 2), "##0.00") + " ft", regFont, XBrushes.Green, x + 2, y + 0.5 * (y0 - y) - 10)


    End Sub
    ''' <summary>
    ''' Same drawing as draw_backfill_sigma, with every array index moved up by one. It skips the
    ''' top depth drawbackfill(1,1), draws a triangle over drawbackfill(1,2) up to
    ''' drawbackfill(1,4), then a band over drawbackfill(1,3) that adds drawbackfill(1,5).
    ''' </summary>
    Sub draw_backfill_sigma2(ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics)
        Dim backStillL As Single = PublicVariables.stemTheel / PublicVariables.stemH * (PublicVariables.stemH - PublicVariables.backH)

        '----------draw wall
        Dim PS_backfill_topR As New Point(XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + backStillL) * SCALER, YLOC0 + (PublicVariables.stemH - PublicVariables.backH) * SCALER)
        Dim PS_backfill_botR As New Point(XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER, YLOC0 + (PublicVariables.stemH - PublicVariables.backH - Tan(PublicVariables.alpha * PI / 180) * (PublicVariables.stemTheel + PublicVariables.heelW - backStillL)) * SCALER)
        Dim PS_backfill_botR_1 As New Point(XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER, YLOC0 + PublicVariables.stemH * SCALER)

        gfx.DrawLine(Pen_backfill, PS_backfill_topR.X, PS_backfill_topR.Y, PS_backfill_botR.X, PS_backfill_botR.Y)
        gfx.DrawLine(Pen_backfill, PS_backfill_botR.X, PS_backfill_botR.Y, PS_backfill_botR_1.X, PS_backfill_botR_1.Y)

        '----------draw sigma_h_backfill
        Dim x0, y0 As Single
        Dim x, y As Single

        x0 = XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER
        ' The diagram starts drawbackfill(1,1) below the ground surface, so no arrows are drawn
        ' over that top depth.
        y0 = YLOC0 + (PublicVariables.stemH - PublicVariables.backH - Tan(PublicVariables.alpha * PI / 180) * (PublicVariables.stemTheel + PublicVariables.heelW - backStillL)) * SCALER + drawbackfill(1, 1) * SCALER
        For i = 1 To 8
            y0 += drawbackfill(1, 2) * SCALER / 8
            ' The scale here is 50/(drawbackfill(1,4) + drawbackfill(1,5)); for example, 150 and
            ' 350 make the triangle's last arrow 150*0.1 = 15 units long.
            x = x0 + i * drawbackfill(1, 4) * (50 / (drawbackfill(1, 4) + drawbackfill(1, 5))) / 8
            y = y0 - Tan(drawbackfill(1, 6)) * (x - x0)
            draw_arrow(gfx, Pen_sigma, x, y, x0, y0, "filled", "small")
        Next
        y0 = YLOC0 + (PublicVariables.stemH - PublicVariables.backH - Tan(PublicVariables.alpha * PI / 180) * (PublicVariables.stemTheel + PublicVariables.heelW - backStillL)) * SCALER + drawbackfill(1, 1) * SCALER
        gfx.DrawLine(Pen_sigma, x, y, x0, y0)
        gfx.DrawString(Format(drawbackfill(1, 4), "##0.0") + " psf", regFont, XBrushes.Red, x + 5, y)
        y0 += drawbackfill(1, 2) * SCALER
        Dim dy_total As Single
        Dim xw, yw As Single
        Dim P1, P2, P3 As New Point
        Dim PtsWaterSym(2) As Point
        If PublicVariables.ifwater Then
            xw = XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + 0.8 * PublicVariables.heelW) * SCALER
            yw = YLOC0 + (PublicVariables.stemH - PublicVariables.waterD) * SCALER

            P1 = New Point(xw, yw)
            P2 = New Point(xw - 7, yw - 14)
            P3 = New Point(xw + 7, yw - 14)

            PtsWaterSym(0) = P1
            PtsWaterSym(1) = P2
            PtsWaterSym(2) = P3
            gfx.DrawPolygon(Pen_water, PtsWaterSym.Select(Function(p) New XPoint(p.X, p.Y)).ToArray)

            gfx.DrawLine(Pen_water, xw - 14, yw, xw + 14, yw)
            gfx.DrawLine(Pen_water, xw - 7, yw + 4, xw + 7, yw + 4)
            gfx.DrawLine(Pen_water, xw - 7, yw + 8, xw + 7, yw + 8)
        End If
        ' Arrow count for the lower band, kept at the same density as the eight arrows over
        ' drawbackfill(1,2); for example, heights 5 and 2.5 give Round(4) = 4.
        dy_total = Round(8 * drawbackfill(1, 3) / drawbackfill(1, 2))
        For i = 1 To dy_total
            y0 += drawbackfill(1, 3) * SCALER / dy_total
            x = x0 + (drawbackfill(1, 4) + i * drawbackfill(1, 5) / dy_total) * (50 / (drawbackfill(1, 4) + drawbackfill(1, 5)))
            y = y0 - Tan(drawbackfill(1, 6)) * (x - x0)
            draw_arrow(gfx, Pen_sigma, x, y, x0, y0, "filled", "small")
        Next
        If PublicVariables.ifkey And PublicVariables.ifadjustkeypress = False Then
            y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT + PublicVariables.keyD) * SCALER
        Else
            y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT) * SCALER
        End If
        x = x0 + 50
        y = y0 - Tan(drawbackfill(1, 6)) * (x - x0)
        gfx.DrawString(Format(drawbackfill(1, 4) + drawbackfill(1, 5), "##0.0") + " psf", regFont, XBrushes.Red, x + 5, y)
        ' Tail of the band's top arrow, drawbackfill(1,3) above the bottom; joining it to the
        ' bottom tail gives the band's outer edge.
        x0 += drawbackfill(1, 4) * (50 / (drawbackfill(1, 4) + drawbackfill(1, 5)))
        y0 = y0 - drawbackfill(1, 3) * SCALER - Tan(drawbackfill(1, 6)) * drawbackfill(1, 4) * (50 / (drawbackfill(1, 4) + drawbackfill(1, 5)))
        gfx.DrawLine(Pen_sigma, x, y, x0, y0)


        ' The dimension covers only the drawn depth, drawbackfill(1,2) + drawbackfill(1,3), and
        ' leaves out the top offset.
        x0 = XLOC0 + PublicVariables.toeW / 3 * SCALER
        If PublicVariables.ifkey And PublicVariables.ifadjustkeypress = False Then
            y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT + PublicVariables.keyD) * SCALER
        Else
            y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT) * SCALER
        End If
        x = x0
        y = y0 - (drawbackfill(1, 2) + drawbackfill(1, 3)) * SCALER
        draw_dblarrow(gfx, Pen_dimension, x, y, x0, y0, "open", "small")
        gfx.DrawString(Format(drawbackfill(1, 2) + drawbackfill(1, 3), "##0.00") + " ft", regFont, XBrushes.Green, x, y + 0.5 * (y0 - y) - 10)

    End Sub
    ''' <summary>
    ''' Draws the backfill outline and the resultant backfill force as arrows drawn 75 units long,
    ''' applied at height dF_backfill_H above the bottom of the footing. When the pressure is
    ''' tilted, the horizontal and vertical components are also drawn, dashed.
    ''' </summary>
    Sub draw_backfill_force(ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics)
        Dim backStillL As Single = PublicVariables.stemTheel / PublicVariables.stemH * (PublicVariables.stemH - PublicVariables.backH)

        '----------draw wall
        Dim PS_backfill_topR As New Point(XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + backStillL) * SCALER, YLOC0 + (PublicVariables.stemH - PublicVariables.backH) * SCALER)
        Dim PS_backfill_botR As New Point(XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER, YLOC0 + (PublicVariables.stemH - PublicVariables.backH - Tan(PublicVariables.alpha * PI / 180) * (PublicVariables.stemTheel + PublicVariables.heelW - backStillL)) * SCALER)
        Dim PS_backfill_botR_1 As New Point(XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER, YLOC0 + PublicVariables.stemH * SCALER)
        gfx.DrawLine(Pen_backfill, PS_backfill_topR.X, PS_backfill_topR.Y, PS_backfill_botR.X, PS_backfill_botR.Y)
        gfx.DrawLine(Pen_backfill, PS_backfill_botR.X, PS_backfill_botR.Y, PS_backfill_botR_1.X, PS_backfill_botR_1.Y)
        '----------draw force from backfill
        Dim x, y As Single
        Dim x0, y0 As Single
        x = XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER + 75
        x0 = XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER
        ' The point of application is measured from the footing bottom without keyD, unlike the
        ' pressure diagrams.
        y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT - PublicVariables.dF_backfill_H) * SCALER
        y = y0
        ' The components are drawn only for a nonzero tilt angle; with zero tilt only the solid
        ' arrow below is drawn.
        If drawbackfill(1, 6) <> 0 Then
            Pen_force.DashStyle = XDashStyle.Dash
            draw_arrow(gfx, Pen_force, x, y, x0, y0, "filled", "large")
            gfx.DrawString(Format(PublicVariables.F_backfill_H, "##0.0") + " lb/ft", regFont, XBrushes.Red, x - 35, y + 15)

            x = x0
            ' The vertical component uses the same scale of 75 units per F_backfill_H. For
            ' example, F_H 2000 and F_V 500 give a tail 18.75 units below the point of
            ' application. The label shows the value with its sign reversed.
            y = y0 + 75 / PublicVariables.F_backfill_H * PublicVariables.F_backfill_V
            draw_arrow(gfx, Pen_force, x, y, x0, y0, "filled", "large")
            gfx.DrawString(Format(-PublicVariables.F_backfill_V, "##0.0") + " lb/ft", regFont, XBrushes.Red, x - 40, y - 5)

        End If
        ' Pen_force is shared, so its dash style is set back to solid here whether or not the
        ' dashed branch ran; that keeps the resultant and any later drawing with this pen solid.
        Pen_force.DashStyle = XDashStyle.Solid
        x = XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER + 75
        ' The resultant's tail combines both component offsets. Its label is the vector magnitude,
        ' Sqrt(F_H^2 + F_V^2); for example, 2000 and 500 give 2061.6.
        y = y0 + 75 / PublicVariables.F_backfill_H * PublicVariables.F_backfill_V
        draw_arrow(gfx, Pen_force, x, y, x0, y0, "filled", "large")
        gfx.DrawString(Format((PublicVariables.F_backfill_H ^ 2 + PublicVariables.F_backfill_V ^ 2) ^ 0.5, "##0.0") + " lb/ft", regFont, XBrushes.Red, x - 35, y - 5)

        '----------dimension from the bottom
        x0 = XLOC0 + PublicVariables.toeW / 3 * SCALER
        y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT) * SCALER
        x = x0
        y = y0 - PublicVariables.dF_backfill_H * SCALER
        draw_dblarrow(gfx, Pen_dimension, x, y, x0, y0, "open", "small")
        gfx.DrawString(Format(PublicVariables.dF_backfill_H, "##0.00") + " ft", regFont, XBrushes.Green, x, y + 0.5 * (y0 - y) - 10)

    End Sub
    ''' <summary>
    ''' Draws the backfill outline and a triangular water-pressure diagram over height
    ''' drawwater(1,1) that ends at the bottom of the diagram. The arrows are horizontal and the
    ''' largest is 50 units long; the bottom pressure drawwater(1,2) is the label.
    ''' </summary>
    Sub draw_water_sigma(ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics)
        Dim backStillL As Single = PublicVariables.stemTheel / PublicVariables.stemH * (PublicVariables.stemH - PublicVariables.backH)

        '----------draw wall
        Dim PS_backfill_topR As New Point(XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + backStillL) * SCALER, YLOC0 + (PublicVariables.stemH - PublicVariables.backH) * SCALER)
        Dim PS_backfill_botR As New Point(XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER, YLOC0 + (PublicVariables.stemH - PublicVariables.backH - Tan(PublicVariables.alpha * PI / 180) * (PublicVariables.stemTheel + PublicVariables.heelW - backStillL)) * SCALER)
        Dim PS_backfill_botR_1 As New Point(XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER, YLOC0 + PublicVariables.stemH * SCALER)
        gfx.DrawLine(Pen_backfill, PS_backfill_topR.X, PS_backfill_topR.Y, PS_backfill_botR.X, PS_backfill_botR.Y)
        gfx.DrawLine(Pen_backfill, PS_backfill_botR.X, PS_backfill_botR.Y, PS_backfill_botR_1.X, PS_backfill_botR_1.Y)
        '----------draw sigma_h_water
        Dim x0, y0 As Single
        Dim x, y As Single
        x0 = XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER
        If PublicVariables.ifkey And PublicVariables.ifadjustkeypress = False Then
            y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT + PublicVariables.keyD - drawwater(1, 1)) * SCALER
        Else
            y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT - drawwater(1, 1)) * SCALER
        End If
        ' Seven arrows with lengths i*50/7, so the last one, at the bottom, is exactly 50 units
        ' long; unlike the backfill arrows, water arrows have no tilt.
        For i = 1 To 7
            y0 += drawwater(1, 1) * SCALER / 7
            x = x0 + i * 50 / 7
            y = y0
            draw_arrow(gfx, Pen_sigma, x, y, x0, y0, "filled", "small")
        Next i
        ' y0 goes back to the top of the water diagram, while x and y still hold the bottom tail
        ' from the loop; the line below joins them to form the slanted edge.
        If PublicVariables.ifkey And PublicVariables.ifadjustkeypress = False Then
            y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT + PublicVariables.keyD - drawwater(1, 1)) * SCALER
        Else
            y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT - drawwater(1, 1)) * SCALER
        End If
        gfx.DrawLine(Pen_sigma, x, y, x0, y0)
        gfx.DrawString(Format(drawwater(1, 2), "##0.0") + " psf", regFont, XBrushes.Red, x + 5, y)
        ' The dimension near the toe reuses the bottom y from the loop and the top y0, so it spans
        ' exactly drawwater(1,1).
        x0 = XLOC0 + PublicVariables.toeW / 3 * SCALER
        x = x0
        draw_dblarrow(gfx, Pen_dimension, x, y, x0, y0, "open", "small")
        gfx.DrawString(Format(drawwater(1, 1), "##0.00") + " ft", regFont, XBrushes.Green, x, y + 0.5 * (y0 - y) - 10)

    End Sub
    ''' <summary>
    ''' Draws the backfill outline and a single horizontal water-force arrow, 75 units long, at
    ''' height dF_water_H above the bottom of the footing, plus a dimension to that height.
    ''' </summary>
    Sub draw_water_force(ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics)
        Dim backStillL As Single = PublicVariables.stemTheel / PublicVariables.stemH * (PublicVariables.stemH - PublicVariables.backH)

        '----------draw wall
        Dim PS_backfill_topR As New Point(XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + backStillL) * SCALER, YLOC0 + (PublicVariables.stemH - PublicVariables.backH) * SCALER)
        Dim PS_backfill_botR As New Point(XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER, YLOC0 + (PublicVariables.stemH - PublicVariables.backH - Tan(PublicVariables.alpha * PI / 180) * (PublicVariables.stemTheel + PublicVariables.heelW - backStillL)) * SCALER)
        Dim PS_backfill_botR_1 As New Point(XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER, YLOC0 + PublicVariables.stemH * SCALER)
        gfx.DrawLine(Pen_backfill, PS_backfill_topR.X, PS_backfill_topR.Y, PS_backfill_botR.X, PS_backfill_botR.Y)
        gfx.DrawLine(Pen_backfill, PS_backfill_botR.X, PS_backfill_botR.Y, PS_backfill_botR_1.X, PS_backfill_botR_1.Y)
        '----------draw force from water
        Dim x, y As Single
        Dim x0, y0 As Single
        x = XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER + 75
        x0 = XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW) * SCALER
        y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT - PublicVariables.dF_water_H) * SCALER
        y = y0
        draw_arrow(gfx, Pen_force, x, y, x0, y0, "filled", "large")
        gfx.DrawString(Format(PublicVariables.F_water_H, "##0.0") + " lb/ft", regFont, XBrushes.Red, x - 35, y - 5)

        '----------dimension from the bottom
        x0 = XLOC0 + PublicVariables.toeW / 3 * SCALER
        y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT) * SCALER
        x = x0
        y = y0 - PublicVariables.dF_water_H * SCALER
        draw_dblarrow(gfx, Pen_dimension, x, y, x0, y0, "open", "small")
        gfx.DrawString(Format(PublicVariables.dF_water_H, "##0.00") + " ft", regFont, XBrushes.Green, x, y + 0.5 * (y0 - y) - 10)
    End Sub
    ''' <summary>
    ''' Draws passive pressure on the toe side at x = XLOC0, with the arrows pointing right, toward
    ''' the wall. A triangle is used unless the wall has a key and ifpassonlytokey is True; in that
    ''' case a trapezoid is drawn over the key depth only.
    ''' </summary>
    Sub draw_passive_sigma(ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics)
        Dim x0, y0 As Single
        Dim x, y As Single
        Dim n As Integer
        x0 = XLOC0
        ' Case 1, a key with pressure above it: the triangle ends at the key bottom and uses 7
        ' arrows. Case 2, no key: it ends at the footing bottom and uses 5 arrows. Case 3, a key
        ' with pressure on the key only: it starts at the footing bottom and uses 4 arrows.
        If PublicVariables.ifkey And PublicVariables.ifpassonlytokey = False Then
            y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT + PublicVariables.keyD - drawpassive(1, 1)) * SCALER
            n = 7
        Else
            If PublicVariables.ifkey = False Then
                y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT - drawpassive(1, 1)) * SCALER
                n = 5
            Else
                y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT) * SCALER
                n = 4
            End If
        End If
        ' x0_old holds the x of the diagram's top corner: x0 for a triangle, or shifted left by
        ' the top pressure for the trapezoid.
        Dim x0_old As Single
        For i = 1 To n
            ' And binds tighter than Or, so this reads as no key, or a key with ifpassonlytokey
            ' False, which is every case except case 3.
            If PublicVariables.ifkey = False Or PublicVariables.ifkey And PublicVariables.ifpassonlytokey = False Then
                y0 += drawpassive(1, 1) * SCALER / n
                x = x0 - i * 50 / n
            Else
                ' In the trapezoid, arrows run from the footing bottom (i = 1) to the key bottom
                ' (i = n). Lengths go from drawpassive(1,3)/drawpassive(1,4)*50 up to 50; for
                ' example, 300 and 600 give 25, 33.3, 41.7 and 50.
                y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT) * SCALER + (i - 1) * PublicVariables.keyD * SCALER / (n - 1)
                x = x0 - drawpassive(1, 3) / drawpassive(1, 4) * 50 - (i - 1) * ((drawpassive(1, 4) - drawpassive(1, 3)) / drawpassive(1, 4)) * 50 / (n - 1)
            End If
            y = y0
            draw_arrow(gfx, Pen_sigma, x, y, x0, y0, "filled", "small")
        Next i
        'end draw sigma_h_passive
        If PublicVariables.ifkey And PublicVariables.ifpassonlytokey = False Then
            y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT + PublicVariables.keyD - drawpassive(1, 1)) * SCALER
            x0_old = x0
        Else
            If PublicVariables.ifkey = False Then
                y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT - drawpassive(1, 1)) * SCALER
                x0_old = x0
            Else
                y0 = YLOC0 + (PublicVariables.stemH + PublicVariables.footT) * SCALER
                x0_old = x0 - drawpassive(1, 3) / drawpassive(1, 4) * 50
            End If
        End If
        ' The outer edge runs from the last, bottom tail up to the top corner; then the vertical
        ' line at x0 closes the diagram against the wall.
        gfx.DrawLine(Pen_sigma, x, y, x0_old, y0)
        ' A triangle gets one label, drawpassive(1,3) at the bottom. The trapezoid gets
        ' drawpassive(1,3) at its top and drawpassive(1,4) at its bottom.
        If PublicVariables.ifkey = False Or PublicVariables.ifkey And PublicVariables.ifpassonlytokey = False Then
            gfx.DrawLine(Pen_sigma, x0, y, x0, y0)
            gfx.DrawString(Format(drawpassive(1, 3), "##0.0") + " psf", regFont, XBrushes.Red, x - 40, y)
        Else
            gfx.DrawLine(Pen_sigma, x0, y, x0, y0)
            gfx.DrawString(Format(drawpassive(1, 3), "##0.0") + " psf", regFont, XBrushes.Red, x - 40, y0)
            gfx.DrawString(Format(drawpassive(1, 4), "##0.0") + " psf", regFont, XBrushes.Red, x - 40, y)
        End If
        ' The passive dimension is placed on the heel side, a third of the heel width past the
        ' stem, away from the diagram.
        x0 = XLOC0 + (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW / 3) * SCALER
        x = x0
        draw_dblarrow(gfx, Pen_dimension, x, y, x0, y0, "open", "small")
        ' The label matches the depth drawn: drawpassive(1,1) for the triangle cases, keyD for the
        ' trapezoid.
        If PublicVariables.ifkey = False Or PublicVariables.ifkey And PublicVariables.ifpassonlytokey = False Then
            gfx.DrawString(Format(drawpassive(1, 1), "##0.00") + " ft", regFont, XBrushes.Green, x, y + 0.5 * (y0 - y) - 10)
        Else
            gfx.DrawString(Format(PublicVariables.keyD, "##0.00") + " ft", regFont, XBrushes.Green, x, y + 0.5 * (y0 - y) - 10)
        End If
    End Sub

End Class
