' Draws parts of a calculation report onto a PdfSharp page: a dimensioned sketch of a footing toe
' with its load and bearing-pressure arrows, and writers for plain, bold, italic, underlined,
' symbol and symbol-with-subscript text. All writers share one text cursor, dispXLOC and dispYLOC.
' Each call draws at the cursor and moves it on, so that successive calls flow along one line.
' When a run will not fit before the right limit, the writer wraps word by word to the indented
' left margin. It calls Addpage once the cursor passes the bottom limit. A ϕ token is handed to
' symb or boldsymb as "f", so it is drawn in the symbol font.
Imports System.Runtime.InteropServices

Imports System.Drawing.Drawing2D

Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing.Layout

Partial Public Class Output
    Inherits Form

    ''' <summary>
    ''' Sketches the toe with (x, y) as the top-left reference. xbase is the stem face at x +
    ''' dispallowedL - 100, and ybase is the slab top, 2*dY below y. The slab is drawn 175 wide and
    ''' 35 deep, ending at xbase - 35. All three rows of nine arrows start at x + dispallowedL -
    ''' 275, which is xbase - 175, and step 17.5. Eight steps cover 140, so the arrows span the slab
    ''' from its free end to the stem's left face.
    ''' </summary>
    Public Sub draw_toe(ByRef doc As Object, ByRef page As Object, gfx As XGraphics, x As Single, y As Single)
        'X and Y are the point from which the sketch starts
        Dim xbase, ybase As Single
        Dim pressures(8) As Single
        Dim labelW As Single
        Dim BR_rect As New XPen(XColors.Red, 0.5), BR_arrow As New XPen(XColors.Blue, 0.5), OTM_line As New XPen(XColors.Blue, 1.0)
        OTM_line.DashPattern = New Double() {3, 3, 3, 3}
        ybase = y + 2 * dY
        xbase = x + dispallowedL - 100
        ' The two silver rectangles are the slab, from xbase - 175 to xbase, and the stem, 35 wide
        ' and rising 2*dY above the slab top.
        gfx.DrawRectangle(New XSolidBrush(XColors.Silver), xbase - 35 - 140, ybase, 35 + 140, 35.0)
        gfx.DrawRectangle(New XSolidBrush(XColors.Silver), xbase - 35, ybase - 2 * dY, 35.0, 2 * dY + 35.0)
        Dim Rp_a, Rp_b, Rp_c As Point
        'TOE
        Rp_a = New Point(xbase, ybase)
        Rp_b = New Point(xbase + 7, ybase + 3.5)
        Rp_c = New Point(xbase, ybase + 7)
        gfx.DrawPolygon(New XSolidBrush(XColors.Silver), New Point() {Rp_a, Rp_b, Rp_c}.Select(Function(p) New XPoint(p.X, p.Y)).ToArray, XFillMode.Alternate)
        Rp_a = New Point(xbase, ybase + 7)
        Rp_b = New Point(xbase - 7, ybase + 10.5)
        Rp_c = New Point(xbase, ybase + 14)
        gfx.DrawPolygon(New XSolidBrush(XColors.White), New Point() {Rp_a, Rp_b, Rp_c}.Select(Function(p) New XPoint(p.X, p.Y)).ToArray, XFillMode.Alternate)
        'HEEL
        Rp_a = New Point(xbase - 10.5, ybase - 2 * dY)
        Rp_b = New Point(xbase - 14, ybase - 2 * dY - 7)
        Rp_c = New Point(xbase - 17.5, ybase - 2 * dY)
        gfx.DrawPolygon(New XSolidBrush(XColors.Silver), New Point() {Rp_a, Rp_b, Rp_c}.Select(Function(p) New XPoint(p.X, p.Y)).ToArray, XFillMode.Alternate)
        Rp_a = New Point(xbase - 17.5, ybase - 2 * dY)
        Rp_b = New Point(xbase - 17.5 - 3.5, ybase - 2 * dY + 7)
        Rp_c = New Point(xbase - 17.5 - 7, ybase - 2 * dY)
        gfx.DrawPolygon(New XSolidBrush(XColors.White), New Point() {Rp_a, Rp_b, Rp_c}.Select(Function(p) New XPoint(p.X, p.Y)).ToArray, XFillMode.Alternate)

        ' The dashed line at the stem face marks the moment section. The one 30 further left,
        ' labelled d, marks the shear section.
        gfx.DrawLine(OTM_line, xbase - 35, ybase, xbase - 35, ybase + 80)
        draw_arrow(gfx, BR_arrow, xbase - 18, ybase + dY, xbase - 35, ybase + dY, "open", "small")
        gfx.DrawLine(OTM_line, xbase - 65, ybase, xbase - 65, ybase + 80)
        draw_arrow(gfx, BR_arrow, xbase - 80, ybase + dY, xbase - 65, ybase + dY, "open", "small")
        gfx.DrawString("d", regFont, XBrushes.Blue, xbase - 90, ybase + dY + 3)
        labelW = gfx.MeasureString("Critical Section for:   Shear", regFont).Width
        gfx.DrawString("Critical Section for:   Shear", regFont, XBrushes.Blue, xbase - 65 - labelW + 3, ybase + 90)
        gfx.DrawString("Moment", regFont, XBrushes.Blue, xbase - 40, ybase + 90)


        ' Self-weight row: 14-high arrows ending on the slab top, with a cap line joining their
        ' tails. The label on the first arrow gives gammaD(1, governing) * concgamma * footT.
        For i As Integer = 0 To 8
            xbase = x + dispallowedL - 275 + 17.5 * i
            draw_arrow(gfx, Pen_sigma, xbase, ybase - 14, xbase, ybase, "filled", "small")
            If i <> 8 Then gfx.DrawLine(Pen_sigma, xbase, ybase - 14, xbase + 17.5, ybase - 14)
            If i = 0 Then
                gfx.DrawString(Format(gammaD(1, governing) * concgamma * footT, "##0.0") & " psf - concrete self-weight", regFont, XBrushes.Red, xbase - 146, ybase - 7)
            End If
        Next
        ' The soil-weight row is stacked above the self-weight arrows. It is drawn only when there
        ' is soil over the slab (passD <> footT), ifnopassintoedsgn is False and passanalysis is
        ' not "Neglect".
        ybase -= 14
        If (passD - footT <> 0) And (Not ifnopassintoedsgn) And passanalysis <> "Neglect" Then
            For i As Integer = 0 To 8
                xbase = x + dispallowedL - 275 + 17.5 * i
                draw_arrow(gfx, Pen_sigma, xbase, ybase - 21, xbase, ybase, "filled", "small")
                If i <> 8 Then gfx.DrawLine(Pen_sigma, xbase, ybase - 21, xbase + 17.5, ybase - 21)
                If i = 0 Then
                    gfx.DrawString(Format(gammaD(1, governing) * passgamma * (passD - footT), "##0.0") & " psf - soil weight", regFont, XBrushes.Red, xbase - 105, ybase - 15)
                End If
            Next
        End If
        ' Resets ybase to the slab bottom, 35 below its top, where the bearing arrows point.
        ybase = y + 2 * dY + 35

        ' Pressure varies linearly across the toe: appldBRpres minus 12 * P_BR * e_BR * xi /
        ' B_foot^3, with xi = toeW*i/8. For example, appldBRpres = 2000, toeW = 4, P_BR = 10000,
        ' e_BR = 1 and B_foot = 10 give steps of 60. The values run from 2000 at i = 0 down to
        ' 1520 at i = 8.
        For i As Integer = 0 To 8
            pressures(i) = appldBRpres - 12 * ((toeW * i / 8)) * P_BR * e_BR / B_foot ^ 3
        Next
        Dim maxpress As Single
        ' The end value with the larger magnitude is kept with its sign. Each arrow length
        ' pressures(i)*35/maxpress is then at most 35, and positive when both ends share a sign.
        ' In the example, maxpress = 2000, so the arrows run from 35 down to 26.6.
        If Math.Abs(pressures(0)) > Math.Abs(pressures(8)) Then maxpress = pressures(0) Else maxpress = pressures(8)
        For i As Integer = 0 To 8
            xbase = x + dispallowedL - 275 + 17.5 * i
            draw_arrow(gfx, Pen_sigma, xbase, ybase + pressures(i) * 35 / maxpress, xbase, ybase, "filled", "small")
            If i = 0 Then
                ' The printed values are 1.4 times the pressure, but the arrow lengths use the
                ' unscaled ratio. At i = 0 the linear term is zero, so appldBRpres equals
                ' pressures(0).
                gfx.DrawString(Format(1.4 * appldBRpres, "##0.0") & " psf - soil bearing pressure", regFont, XBrushes.Red, xbase - 150, ybase + 15)
            End If

            If i = 8 Then
                gfx.DrawString(Format(1.4 * pressures(i), "##0.0") & " psf", regFont, XBrushes.Red, xbase + 5, ybase + 12)
            End If
        Next
        xbase = x + dispallowedL - 275
        ' Joins the tails of the first and last bearing arrows, outlining the trapezoidal pressure
        ' diagram.
        gfx.DrawLine(BR_rect, xbase, ybase + pressures(0) * 35 / maxpress, xbase + 17.5 * 8, ybase + pressures(8) * 35 / maxpress)

    End Sub
    ''' <summary>
    ''' Writes prnttext in regFont at the shared cursor. The cursor is first clamped to at least 15
    ''' below the top margin and 0.062 inch inside the left margin. If the whole run fits on the
    ''' line, it is drawn word by word. Otherwise each word is measured and wrapped on its own. An
    ''' empty prnttext splits into one empty word, which draws nothing but still moves the cursor by
    ''' one dot width.
    ''' </summary>
    Public Sub reg(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, prnttext As String)



        Dim prnthght As XSize = gfx.MeasureString(prnttext, regFont)


        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 15)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 0.062 * inch)

        ' Past the bottom limit, the cursor moves to 5 below the top margin before Addpage. The
        ' wrap paths below use 15 instead.
        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            dispYLOC = dispTopMarg + 5
            Addpage(doc, page, gfx)
        End If
        If dispXLOC + prnthght.Width < dispallowedL + dispLeftMarg Then
            Dim sps As XSize

            ' Each word advances the cursor by the measured width of the word plus ".", so the
            ' dot's width serves as the gap between words. A token that is exactly ϕ is drawn by
            ' symb, which moves the cursor itself, and then one dot of gap is added.
            Dim brszArr As String() = prnttext.Split(New Char() {" "c})
            For i As Integer = 0 To brszArr.Length - 1
                If brszArr(i) = "ϕ" Then
                    symb(doc, page, gfx, "f")
                    sps = gfx.MeasureString(".", regSLFont)
                    dispXLOC = dispXLOC + sps.Width
                Else
                    gfx.DrawString(brszArr(i), regFont, XBrushes.Black, dispXLOC, dispYLOC)

                    sps = gfx.MeasureString(brszArr(i) & ".", regFont)
                    dispXLOC = dispXLOC + sps.Width
                End If
            Next

        Else

            ' The wrapping path spaces words by dX instead of a dot. A word that would cross the
            ' right limit moves the cursor down dY and back to the indented margin, on a new page
            ' if needed. A single word wider than the line is still drawn there whole.
            Dim szArr As String() = prnttext.Split(New Char() {" "c})

            For i As Integer = 0 To szArr.Count - 1
                prnthght = gfx.MeasureString(szArr(i), regFont)
                If dispXLOC + prnthght.Width < dispallowedL + dispLeftMarg Then
                    gfx.DrawString(szArr(i), regFont, XBrushes.Black, dispXLOC, dispYLOC)
                    dispXLOC = dispXLOC + (dX + prnthght.Width)
                Else
                    dispYLOC = dispYLOC + dY
                    If dispYLOC > dispallowedH + dispTopMarg - 15 Then
                        Addpage(doc, page, gfx)
                        dispYLOC = dispTopMarg + 15

                    End If
                    dispXLOC = dispLeftMarg + 0.062 * inch
                    gfx.DrawString(szArr(i), regFont, XBrushes.Black, dispXLOC, dispYLOC)
                    dispXLOC = dispXLOC + (dX + prnthght.Width)
                End If
            Next

        End If

    End Sub
    ''' <summary>
    ''' Draws prnttext under a radical. The text is drawn sq_offset plus one dot width to the right
    ''' of the cursor. draw_sqrt receives the cursor and the text's measured size. There is no
    ''' cursor clamp here, and a wrap returns to dispLeftMarg without the 0.062 inch indent.
    ''' Afterwards the cursor skips the radical, the text and two dot widths.
    ''' </summary>
    Public Sub reg_sqrt(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, prnttext As String)

        Dim prnthght As XSize = gfx.MeasureString(prnttext, regFont)
        Dim spspsize As XSize = gfx.MeasureString(".", regFont)

        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            dispYLOC = dispTopMarg + 5
            Addpage(doc, page, gfx)
        End If

        ' Wraps the whole expression as one unit. The radical and its text are never split across
        ' lines.
        If dispXLOC + sq_offset + prnthght.Width > dispallowedL + dispLeftMarg Then
            dispXLOC = dispLeftMarg
            dispYLOC = dispYLOC + dY
            If dispYLOC > dispallowedH + dispTopMarg - 15 Then
                Addpage(doc, page, gfx)
                dispYLOC = dispTopMarg + 15
            End If
        End If

        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC + sq_offset + spspsize.Width, dispYLOC)

        Dim x As Single = dispXLOC
        Dim y As Single = dispYLOC
        Dim w As Single = prnthght.Width
        Dim h As Single = prnthght.Height
        Call draw_sqrt(gfx, x, y, w, h)

        dispXLOC = dispXLOC + sq_offset + prnthght.Width + 2 * spspsize.Width

    End Sub
    ''' <summary>
    ''' Behaves as reg does, in regFont_BL. A ϕ token is drawn by boldsymb and followed by a gap as
    ''' wide as ϕ in regSLFont_BL, not a dot.
    ''' </summary>
    Public Sub bold(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, prnttext As String)

        Dim prnthght As XSize = gfx.MeasureString(prnttext, regFont_BL)


        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 15)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 0.062 * inch)

        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            dispYLOC = dispTopMarg + 5
            Addpage(doc, page, gfx)
        End If
        If dispXLOC + prnthght.Width < dispallowedL + dispLeftMarg Then
            Dim sps As XSize

            Dim brszArr As String() = prnttext.Split(New Char() {" "c})
            For i As Integer = 0 To brszArr.Length - 1
                If brszArr(i) = "ϕ" Then
                    boldsymb(doc, page, gfx, "f")
                    sps = gfx.MeasureString(brszArr(i), regSLFont_BL)
                    dispXLOC = dispXLOC + sps.Width
                Else
                    gfx.DrawString(brszArr(i), regFont_BL, XBrushes.Black, dispXLOC, dispYLOC)

                    sps = gfx.MeasureString(brszArr(i) & ".", regFont_BL)
                    dispXLOC = dispXLOC + sps.Width
                End If
            Next

        Else

            Dim szArr As String() = prnttext.Split(New Char() {" "c})

            For i As Integer = 0 To szArr.Count - 1
                prnthght = gfx.MeasureString(szArr(i), regFont_BL)
                If dispXLOC + prnthght.Width < dispallowedL + dispLeftMarg Then
                    gfx.DrawString(szArr(i), regFont_BL, XBrushes.Black, dispXLOC, dispYLOC)
                    dispXLOC = dispXLOC + (dX + prnthght.Width)
                Else
                    dispYLOC = dispYLOC + dY
                    If dispYLOC > dispallowedH + dispTopMarg - 15 Then
                        Addpage(doc, page, gfx)
                        dispYLOC = dispTopMarg + 15

                    End If
                    dispXLOC = dispLeftMarg + 0.062 * inch
                    gfx.DrawString(szArr(i), regFont_BL, XBrushes.Black, dispXLOC, dispYLOC)
                    dispXLOC = dispXLOC + (dX + prnthght.Width)
                End If
            Next

        End If
    End Sub
    ''' <summary>
    ''' Behaves as reg does, in Litalics. A ϕ token goes through boldsymb, and the gap after it is
    ''' the width of ϕ in Litalics.
    ''' </summary>
    Public Sub italic(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, prnttext As String)

        Dim prnthght As XSize = gfx.MeasureString(prnttext, Litalics)


        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 15)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 0.062 * inch)

        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            dispYLOC = dispTopMarg + 5
            Addpage(doc, page, gfx)
        End If
        If dispXLOC + prnthght.Width < dispallowedL + dispLeftMarg Then
            Dim sps As XSize

            Dim brszArr As String() = prnttext.Split(New Char() {" "c})
            For i As Integer = 0 To brszArr.Length - 1
                If brszArr(i) = "ϕ" Then
                    boldsymb(doc, page, gfx, "f")
                    sps = gfx.MeasureString(brszArr(i), Litalics)
                    dispXLOC = dispXLOC + sps.Width
                Else
                    gfx.DrawString(brszArr(i), Litalics, XBrushes.Black, dispXLOC, dispYLOC)

                    sps = gfx.MeasureString(brszArr(i) & ".", Litalics)
                    dispXLOC = dispXLOC + sps.Width
                End If
            Next

        Else

            Dim szArr As String() = prnttext.Split(New Char() {" "c})

            For i As Integer = 0 To szArr.Count - 1
                prnthght = gfx.MeasureString(szArr(i), Litalics)
                If dispXLOC + prnthght.Width < dispallowedL + dispLeftMarg Then
                    gfx.DrawString(szArr(i), Litalics, XBrushes.Black, dispXLOC, dispYLOC)
                    dispXLOC = dispXLOC + (dX + prnthght.Width)
                Else
                    dispYLOC = dispYLOC + dY
                    If dispYLOC > dispallowedH + dispTopMarg - 15 Then
                        Addpage(doc, page, gfx)
                        dispYLOC = dispTopMarg + 15

                    End If
                    dispXLOC = dispLeftMarg + 0.062 * inch
                    gfx.DrawString(szArr(i), Litalics, XBrushes.Black, dispXLOC, dispYLOC)
                    dispXLOC = dispXLOC + (dX + prnthght.Width)
                End If
            Next

        End If

    End Sub
    ''' <summary>
    ''' Draws the whole run in regFont_UL without any wrapping. It advances the cursor by exactly
    ''' the text width and adds no trailing gap, so the caller supplies any space before the next
    ''' run.
    ''' </summary>
    Public Sub under(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, prnttext As String)

        Dim prnthght As XSize = gfx.MeasureString(prnttext, regFont_UL)


        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 15)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 0.062 * inch)

        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            dispYLOC = dispTopMarg + 5
            Addpage(doc, page, gfx)
        End If
        gfx.DrawString(prnttext, regFont_UL, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + prnthght.Width

    End Sub
    ''' <summary>
    ''' Writes prntSLtext in regSLFont. The whole run is used only if it fits with
    ''' stringSPsize.Width to spare. Otherwise it is split at spaces and wrapped as in reg.
    ''' </summary>
    Public Sub symb(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, prntSLtext As String)

        Dim prnthght As XSize = gfx.MeasureString(prntSLtext, regSLFont)

        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 15)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 0.062 * inch)

        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            dispYLOC = dispTopMarg + 5
            Addpage(doc, page, gfx)
        End If
        If dispXLOC + prnthght.Width + stringSPsize.Width < dispallowedL + dispLeftMarg Then
            gfx.DrawString(prntSLtext, regSLFont, XBrushes.Black, dispXLOC, dispYLOC)
            ' The cursor moves by the exact text width with no gap. This is why the ϕ handlers in
            ' the other writers add their own spacing.
            dispXLOC = dispXLOC + prnthght.Width
        Else
            Dim szArr As String() = prntSLtext.Split(New Char() {" "c})
            For i As Integer = 0 To szArr.Count - 1
                prnthght = gfx.MeasureString(szArr(i), regSLFont)
                If dispXLOC + prnthght.Width < dispallowedL + dispLeftMarg Then
                    gfx.DrawString(szArr(i), regSLFont, XBrushes.Black, dispXLOC, dispYLOC)
                    dispXLOC = dispXLOC + (dX + prnthght.Width)
                Else
                    dispYLOC = dispYLOC + dY
                    If dispYLOC > dispallowedH + dispTopMarg - 15 Then
                        Addpage(doc, page, gfx)
                        dispYLOC = dispTopMarg + 15

                    End If
                    dispXLOC = dispLeftMarg + 0.062 * inch
                    gfx.DrawString(szArr(i), regSLFont, XBrushes.Black, dispXLOC, dispYLOC)
                    dispXLOC = dispXLOC + (dX + prnthght.Width)
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Writes prntSLtext in the symbol font, followed by prntSBtext as a lowered subscript in
    ''' regSPFont. The fit test counts both widths. Any overflow moves the pair to the next line,
    ''' and no wrapping happens inside it.
    ''' </summary>
    Public Sub symbsubreg(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, prntSLtext As String, _
                      prntSBtext As String)

        Dim prnthght As XSize = gfx.MeasureString(prntSLtext, regSLFont)
        Dim prntSBhght As XSize = gfx.MeasureString(prntSBtext, regSPFont)
        Dim prntdot As XSize = gfx.MeasureString(".", regFont)

        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 15)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 0.062 * inch)

        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            dispYLOC = dispTopMarg + 5
            Addpage(doc, page, gfx)
        End If

        ' Spaces become "@" so that the character loop below can turn each one into a plain
        ' dot-width move without drawing anything.
        Dim prntstr = Replace(prntSLtext, " ", "@")

        If dispXLOC + prnthght.Width + prntSBhght.Width < dispallowedL + dispLeftMarg Then
            Dim psArr As Char() = prntstr.ToCharArray()


            ' The text is drawn one character at a time. ϕ and Ψ go through symb as "f" and "Y",
            ' which advance the cursor themselves. Every other character is drawn and advanced by
            ' its own measured width.
            For i As Integer = 0 To psArr.Length - 1
                If psArr(i) = "@" Then
                    dispXLOC = dispXLOC + prntdot.Width
                ElseIf psArr(i) = "ϕ" Then
                    symb(doc, page, gfx, "f")
                    Dim prnlen As XSize = gfx.MeasureString("", regSLFont)
                    dispXLOC = dispXLOC + prnlen.Width
                ElseIf psArr(i) = "Ψ" Then
                    symb(doc, page, gfx, "Y")
                    Dim prnlen As XSize = gfx.MeasureString("", regSLFont)
                    dispXLOC = dispXLOC + prnlen.Width
                Else
                    gfx.DrawString(psArr(i), regSLFont, XBrushes.Black, dispXLOC, dispYLOC)
                    Dim prnlen As XSize = gfx.MeasureString(psArr(i), regSLFont)
                    dispXLOC = dispXLOC + prnlen.Width
                End If

            Next
            ' The subscript is lowered by a fifth of the symbol text's height, rounded by CInt. A
            ' height of 12 gives 2.4, so it sits 2 points lower. Afterwards the cursor passes the
            ' subscript plus one dot of gap.
            gfx.DrawString(prntSBtext, regSPFont, XBrushes.Black, dispXLOC, dispYLOC + CInt(prnthght.Height / 5))
            dispXLOC = dispXLOC + (prntSBhght.Width + prntdot.Width)
        Else

            ' The overflow path always starts a new line at the indented margin. It draws
            ' prntSLtext whole, with no ϕ, Ψ or space handling, and leaves no gap after the
            ' subscript.
            dispYLOC = dispYLOC + dY
            If dispYLOC > dispallowedH + dispTopMarg - 15 Then
                Addpage(doc, page, gfx)
                dispYLOC = dispTopMarg + 15

            End If
            dispXLOC = dispLeftMarg + 0.062 * inch
            gfx.DrawString(prntSLtext, regSLFont, XBrushes.Black, dispXLOC, dispYLOC)
            dispXLOC = dispXLOC + prnthght.Width
            gfx.DrawString(prntSBtext, regSPFont, XBrushes.Black, dispXLOC, dispYLOC + CInt(prnthght.Height / 5))
            dispXLOC = dispXLOC + prntSBhght.Width

        End If

    End Sub

End Class
