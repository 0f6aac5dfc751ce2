' Typesets formula fragments, ruled boxes and the page header of the PDF report through PdfSharp's
' XGraphics. Most routines share one text cursor, dispXLOC and dispYLOC: they measure each piece,
' draw it at the cursor and move x by the measured width, so calls placed one after another
' continue the same line. Before drawing, several routines compare dispYLOC with dispallowedH +
' dispTopMarg - 15 and call Addpage when the cursor has passed that limit. The square-root
' routines record where the root starts and pass that point, with the width and height of the
' enclosed text, to draw_sqrt. HeaderPrint does not use the cursor; it places everything at fixed
' offsets above TopMarg and LeftMarg.
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Partial Public Class Output
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws cos²(alpha) - cos²(phi) at the cursor under a root sign, then leaves the cursor one
    ''' dot-width past the end.
    ''' </summary>
    Sub rankine_sqrt(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, alpha As String, phi As String)

        ' The width of "." is used as a small spacing unit, and the height of "Test" sets how far
        ' exponents are raised.
        Dim sz2 = gfx.MeasureString(".", regFont)
        Dim sz3 = gfx.MeasureString("Test", regFont)

        ' The cursor's y is reset to the top before Addpage is called, so drawing resumes at the
        ' top of the new page through the gfx passed by reference.
        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            dispYLOC = dispTopMarg + 5
            Addpage(doc, page, gfx)
        End If

        ' The markers keep the root's starting point, and the text begins sq_offset plus one
        ' dot-width to its right to leave room for the sign.
        Dim xmarker1 As Single = dispXLOC
        Dim ymarker1 As Single = dispYLOC

        dispXLOC = dispXLOC + sq_offset + sz2.Width

        Dim prnttext As String = "cos" '******************** cos
        Dim sz1 = gfx.MeasureString(prnttext, regFont)
        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        ' The exponent uses the smaller regSPFont_sqrt and is raised by a third of the "Test"
        ' height; with a height of 12 it sits 4 units higher.
        prnttext = "2" '******************** 2
        sz1 = gfx.MeasureString(prnttext, regSPFont_sqrt)
        gfx.DrawString(prnttext, regSPFont_sqrt, XBrushes.Black, dispXLOC, dispYLOC - CInt(sz3.Height / 3))
        dispXLOC = dispXLOC + sz1.Width

        prnttext = " (" '******************** (
        sz1 = gfx.MeasureString(prnttext, regFont)
        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        prnttext = alpha '******************** alpha   
        ' Only the literal "a" switches to the slanted font, so symbol arguments such as Greek
        ' letters stay in the regular font.
        If alpha = "a" Then
            sz1 = gfx.MeasureString(prnttext, regSLFont)
            gfx.DrawString(prnttext, regSLFont, XBrushes.Black, dispXLOC, dispYLOC)
            dispXLOC = dispXLOC + sz1.Width
        Else
            sz1 = gfx.MeasureString(prnttext, regFont)
            gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
            dispXLOC = dispXLOC + sz1.Width
        End If

        prnttext = ") - cos" '******************** )-cos
        sz1 = gfx.MeasureString(prnttext, regFont)
        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        prnttext = "2" '******************** 2
        sz1 = gfx.MeasureString(prnttext, regSPFont_sqrt)
        gfx.DrawString(prnttext, regSPFont_sqrt, XBrushes.Black, dispXLOC, dispYLOC - CInt(sz3.Height / 3))
        dispXLOC = dispXLOC + sz1.Width

        prnttext = " (" '******************** (
        sz1 = gfx.MeasureString(prnttext, regFont)
        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        prnttext = phi '******************** phi   
        ' The phi term's font is picked by the same alpha test, so both angles are always drawn in
        ' the same font.
        If alpha = "a" Then
            sz1 = gfx.MeasureString(prnttext, regSLFont)
            gfx.DrawString(prnttext, regSLFont, XBrushes.Black, dispXLOC, dispYLOC)
            dispXLOC = dispXLOC + sz1.Width
        Else
            sz1 = gfx.MeasureString(prnttext, regFont)
            gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
            dispXLOC = dispXLOC + sz1.Width
        End If

        prnttext = ")" '******************** )
        sz1 = gfx.MeasureString(prnttext, regFont)
        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        ' Example: root at x=100, sq_offset=10, dot width 3, so the text starts at 113; if it ends
        ' at 213, wd = 213-100-10-6 = 97, which is the text width less one dot.
        Dim wd As Single = dispXLOC - xmarker1 - sq_offset - 2 * sz2.Width
        ' The height comes from the last piece measured, ")" in regFont.
        Dim ht As Single = sz1.Height
        draw_sqrt(gfx, xmarker1, ymarker1, wd, ht)


        ' One dot-width of space separates the root from whatever is drawn next.
        dispXLOC = dispXLOC + sz2.Width

    End Sub

    ''' <summary>
    ''' Draws sin(phi + delta) sin(phi - alpha) / sin(theta - delta) sin(alpha + theta) under a root
    ''' sign, using the same cursor, page-break and width rules as rankine_sqrt.
    ''' </summary>
    Sub coulomb_sqrt(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, alpha As String, phi As String, theta As String, delta As String)

        Dim sz2 = gfx.MeasureString(".", regFont)
        Dim sz3 = gfx.MeasureString("Test", regFont)

        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            dispYLOC = dispTopMarg + 5
            Addpage(doc, page, gfx)
        End If

        Dim xmarker1 As Single = dispXLOC
        Dim ymarker1 As Single = dispYLOC

        dispXLOC = dispXLOC + sq_offset + sz2.Width

        ' A single font is picked for every argument group, and the choice depends only on whether
        ' alpha is "a".
        Dim fnt_abv As XFont
        If alpha = "a" Then
            fnt_abv = regSLFont
        Else
            fnt_abv = regFont
        End If

        Dim prnttext As String = "sin" '******************** sin
        Dim sz1 = gfx.MeasureString(prnttext, regFont)
        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        ' Each argument group is joined into one string so that one measurement and one draw
        ' handle it.
        prnttext = "(" + phi + " + " + delta + ")" '******************** sin(phi+delta)
        sz1 = gfx.MeasureString(prnttext, fnt_abv)
        gfx.DrawString(prnttext, fnt_abv, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        prnttext = "sin" '******************** sin
        sz1 = gfx.MeasureString(prnttext, regFont)
        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        prnttext = "(" + phi + " - " + alpha + ")" '******************** sin(phi-alpha)
        sz1 = gfx.MeasureString(prnttext, fnt_abv)
        gfx.DrawString(prnttext, fnt_abv, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        prnttext = "/sin" '******************** /sin
        sz1 = gfx.MeasureString(prnttext, regFont)
        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        prnttext = "(" + theta + " - " + delta + ")" '******************** (theta-delta)
        sz1 = gfx.MeasureString(prnttext, fnt_abv)
        gfx.DrawString(prnttext, fnt_abv, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        prnttext = "sin" '******************** sin
        sz1 = gfx.MeasureString(prnttext, regFont)
        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        prnttext = "(" + alpha + " + " + theta + ")" '******************** (alpha+theta)
        sz1 = gfx.MeasureString(prnttext, fnt_abv)
        gfx.DrawString(prnttext, fnt_abv, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        ' The same formula as in rankine_sqrt: the text width from the first "sin" to the last
        ' group, minus one dot-width.
        Dim wd As Single = dispXLOC - xmarker1 - sq_offset - 2 * sz2.Width
        Dim ht As Single = sz1.Height
        draw_sqrt(gfx, xmarker1, ymarker1, wd, ht)

        dispXLOC = dispXLOC + sz2.Width

    End Sub

    ''' <summary>
    ''' Draws k = √((n r)² + 2n r) - n r. The "r" characters use the slanted font, and the last term
    ''' sits outside the root.
    ''' </summary>
    Sub k_expression(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics)
        Dim sz2 = gfx.MeasureString(".", regFont)
        Dim sz3 = gfx.MeasureString("Test", regFont)

        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            dispYLOC = dispTopMarg + 5
            Addpage(doc, page, gfx)
        End If

        Dim prnttext As String = "k = " '******************** k=
        Dim sz1 = gfx.MeasureString(prnttext, regFont)
        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        ' The root markers are taken after "k = ", so the sign covers only the expression to its
        ' right.
        Dim xmarker1 As Single = dispXLOC
        Dim ymarker1 As Single = dispYLOC

        dispXLOC = dispXLOC + sq_offset + sz2.Width
        prnttext = "(n" '******************** 
        sz1 = gfx.MeasureString(prnttext, regFont)
        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        prnttext = "r" '******************** 
        sz1 = gfx.MeasureString(prnttext, regSLFont)
        gfx.DrawString(prnttext, regSLFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        prnttext = ")" '******************** 
        sz1 = gfx.MeasureString(prnttext, regFont)
        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        ' This exponent uses regSPFont, not the regSPFont_sqrt used by the other two root
        ' routines, but it is raised by the same third of the "Test" height.
        prnttext = "2" '******************** 
        sz1 = gfx.MeasureString(prnttext, regSPFont)
        gfx.DrawString(prnttext, regSPFont, XBrushes.Black, dispXLOC, dispYLOC - CInt(sz3.Height / 3))
        dispXLOC = dispXLOC + sz1.Width

        prnttext = " + 2n" '******************** 
        sz1 = gfx.MeasureString(prnttext, regFont)
        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        prnttext = "r" '******************** 
        sz1 = gfx.MeasureString(prnttext, regSLFont)
        gfx.DrawString(prnttext, regSLFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        ' The width ends at the second "r", and the height is that "r" measured in regSLFont.
        Dim wd As Single = dispXLOC - xmarker1 - sq_offset - 2 * sz2.Width
        Dim ht As Single = sz1.Height
        draw_sqrt(gfx, xmarker1, ymarker1, wd, ht)


        dispXLOC = dispXLOC + sz2.Width

        ' This term is drawn after the one-dot gap, so it falls outside the root.
        prnttext = " - n" '******************** 
        sz1 = gfx.MeasureString(prnttext, regFont)
        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

        prnttext = "r" '******************** 
        sz1 = gfx.MeasureString(prnttext, regSLFont)
        gfx.DrawString(prnttext, regSLFont, XBrushes.Black, dispXLOC, dispYLOC)
        dispXLOC = dispXLOC + sz1.Width

    End Sub

    ''' <summary>
    ''' Draws the text at the cursor with a bar over it and does no page-break check.
    ''' </summary>
    Sub reg_sqrtbar(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, prnttext As String)

        Dim tsz = gfx.MeasureString(prnttext, regFont)
        Dim sz2 = gfx.MeasureString(".", regFont)
        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)

        ' The bar is one dot-width longer than the text and sits at 0.8 of the text height above
        ' the baseline.
        Dim ln_wd As Single = tsz.Width + sz2.Width
        Dim ln_ht As Single = tsz.Height
        ln_ht = 0.8 * ln_ht

        ' Example: cursor x=100, text width 40, dot width 3, height 15, so the bar runs from x=97
        ' to x=143 at y-12.
        Dim x1 As Double = dispXLOC - sz2.Width
        Dim y1 As Single = dispYLOC - ln_ht
        Dim x2 As Single = dispXLOC + ln_wd
        gfx.DrawLine(TablePen2, x1, y1, x2, y1)

        ' The cursor moves past the text by sq_offset plus two dot-widths, which leaves a gap
        ' after the bar.
        dispXLOC = dispXLOC + sq_offset + tsz.Width + 2 * sz2.Width

    End Sub

    ''' <summary>
    ''' Draws the text with a subscript beside it and puts one overbar across both.
    ''' </summary>
    Sub regsubreg_sqrtbar(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, prnttext As String, prntSBtext As String)

        Dim tsz = gfx.MeasureString(prnttext, regFont)
        Dim sz2 = gfx.MeasureString(".", regFont)
        Dim sz4 = gfx.MeasureString(prntSBtext, regSPFont)

        ' The bar spans the main text, the subscript and one extra dot-width.
        Dim ln_wd As Single = tsz.Width + sz4.Width + sz2.Width
        Dim ln_ht As Single = tsz.Height
        ln_ht = 0.8 * ln_ht

        ' The bar and the main text both start one dot-width left of the cursor. The bar ends x +
        ' ln_wd, so it reaches two dot-widths past the text on the right and does not extend past
        ' it on the left.
        Dim x1 As Double = dispXLOC - sz2.Width
        Dim y1 As Single = dispYLOC - ln_ht
        Dim x2 As Single = dispXLOC + ln_wd
        gfx.DrawLine(TablePen2, x1, y1, x2, y1)

        gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC - sz2.Width, dispYLOC)
        ' The subscript starts where the shifted main text ends and is lowered by a fifth of the
        ' text height.
        gfx.DrawString(prntSBtext, regSPFont, XBrushes.Black, dispXLOC + tsz.Width - sz2.Width, dispYLOC + CInt(tsz.Height / 5))
        dispXLOC = dispXLOC + ln_wd

    End Sub


    ''' <summary>
    ''' Draws text followed by a superscript. If the pair would reach past the right limit, it wraps
    ''' to a new line first.
    ''' </summary>
    Sub regsupreg(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, prnttext As String, prntSPtext As String)

        Dim sz1 = gfx.MeasureString(prnttext, regFont)
        Dim sz2 = gfx.MeasureString(prntSPtext, regSPFont)
        Dim sz3 = gfx.MeasureString("Test", regFont)

        ' The cursor is first pushed to at least 15 units below the top margin and 0.062 inch
        ' inside the left margin.
        dispYLOC = Math.Max(dispYLOC, dispTopMarg + 15)
        dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 0.062 * inch)

        If dispYLOC > dispallowedH + dispTopMarg - 15 Then
            dispYLOC = dispTopMarg + 5
            Addpage(doc, page, gfx)
        End If

        ' The fit test adds only the two measured widths, not the 0.062 inch gap or the -4 overlap
        ' used when drawing.
        If dispXLOC + sz1.Width + sz2.Width < dispallowedL + dispLeftMarg Then

            gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
            ' The cursor moves 4 units less than the base width, which pulls the superscript back
            ' toward the base text.
            dispXLOC = dispXLOC + (sz1.Width - 4)
            ' The superscript is drawn 0.062 inch right of the cursor and raised a third of the
            ' "Test" height, and the cursor then moves past it plus 0.1 inch.
            gfx.DrawString(prntSPtext, regSPFont, XBrushes.Black, dispXLOC + 0.062 * inch, dispYLOC - CInt(sz3.Height / 3))
            dispXLOC = dispXLOC + (sz2.Width + 0.1 * inch)

        Else

            ' In the wrap branch the cursor drops one line, dY. Here Addpage is called before y is
            ' reset, and y goes to 15 below the top margin, not 5.
            dispYLOC = dispYLOC + dY
            If dispYLOC > dispallowedH + dispTopMarg - 15 Then
                Addpage(doc, page, gfx)
                dispYLOC = dispTopMarg + 15
            End If
            dispXLOC = dispLeftMarg + 0.062 * inch
            gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
            dispXLOC = dispXLOC + (sz1.Width - 4)
            gfx.DrawString(prntSPtext, regSPFont, XBrushes.Black, dispXLOC + 0.062 * inch, dispYLOC - CInt(sz3.Height / 3))
            dispXLOC = dispXLOC + (sz2.Width + 0.1 * inch)

        End If

    End Sub

    ''' <summary>
    ''' Draws a rectangle outline and lays the text inside it using the given XStringFormat.
    ''' </summary>
    Sub textbox(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, text As String, rect As XRect, format As XStringFormat, thk As String)

        Dim fnt As XFont = regFont
        ' Only "bold" selects regFont_BL; any other thk value leaves the regular font.
        If thk = "bold" Then
            fnt = regFont_BL
        End If

        ' The border is drawn first, so the text is painted over it.
        gfx.DrawRectangle(BlackPen, rect)
        gfx.DrawString(text, fnt, blackBrush, rect, format)

    End Sub

        ''' <summary>
        ''' Draws a box and centres bold text, a subscript and more bold text inside it. The cursor
        ''' is moved for the drawing and then put back.
        ''' </summary>
        Sub textbox_boldsubbold(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, text1 As String, text2 As String, text3 As String, rect As XRect)
            Dim fnt As XFont = regFont_BL
            gfx.DrawRectangle(BlackPen, rect)
            Dim szx = gfx.MeasureString(text1, regFont_BL)
            Dim szy = gfx.MeasureString(text2, regSPFont)
            Dim szz = gfx.MeasureString(text3, regFont_BL)
            Dim xmarker As Single
            Dim ymarker As Single

            ' The clamp happens before the cursor is saved, so the restored y may be raised to 15
            ' below the top margin.
            dispYLOC = Math.Max(dispYLOC, dispTopMarg + 15)
            xmarker = dispXLOC
            ymarker = dispYLOC

            ' Centres the combined width; for example rect X=50, width 200 and pieces of 30+10+20
            ' give x = 50 + 100 - 30 = 120.
            dispXLOC = rect.X + 0.5 * rect.Width - 0.5 * (szx.Width + szy.Width + szz.Width)
            ' The baseline is set a quarter of the text height below the box's middle, which
            ' places the glyphs about centred vertically.
            dispYLOC = rect.Y + 0.5 * rect.Height + 0.25 * szx.Height

            ' These calls draw at the cursor set above, so the order of the cursor assignments and
            ' the calls matters.
            boldsubbold(doc, page, gfx, text1, text2)
            bold(doc, page, gfx, text3)

            ' Restoring the saved cursor keeps the box from shifting the flow of text around it.
            dispXLOC = xmarker
            dispYLOC = ymarker

        End Sub


    Private Sub HeaderPrint(ByVal headergraph As XGraphics) '****************************************************************PDF Header

        ' The bitmap's resolution is raised before drawing because the logo's placed size comes
        ' from pixels and DPI (given explicitly, as the PNG stream loses the DPI); a higher DPI
        ' draws the logo smaller.
        Dim nbm As New Bitmap(My.Resources.PrintLogo)
        nbm.SetResolution(440, 440)
        Dim logo As New System.IO.MemoryStream : nbm.Save(logo, Imaging.ImageFormat.Png)
        ' The logo's left edge is 5 units right of the table's right border at LeftMarg + allowedL
        ' - 90, and its top is 1 unit above the table's top rule. Its size is pixels × inch ÷ DPI,
        ' so an image 880 pixels wide is drawn 2 × inch wide.
        headergraph.DrawImage(XImage.FromStream(logo), LeftMarg + allowedL + 5 - 90, TopMarg - 104, nbm.Width * inch / nbm.HorizontalResolution, nbm.Height * inch / nbm.VerticalResolution)
        ' The bitmap can be released here because the image was drawn from the PNG bytes already
        ' in the stream.
        nbm.Dispose()
        
        ' Only a Lic_Type of exactly "Trial" selects the trial title; every other value gets the
        ' normal title.
        If Lic_Type = "Trial" Then
            headergraph.DrawString("RTWall Trial Version Output", HFFont, blackBrush, LeftMarg, TopMarg - 123, XStringFormats.TopLeft)
        Else
            headergraph.DrawString("RTWall Output", HFFont, blackBrush, LeftMarg, TopMarg - 123, XStringFormats.TopLeft)
        End If

        ' The date is written as today's month/day/year, 470 units right of the left margin, on
        ' the same line as the title.
        headergraph.DrawString("DATE: " & DateTime.Today.ToString("MM/dd/yyyy"), HFFont, blackBrush, LeftMarg + 470, TopMarg - 123, XStringFormats.TopLeft)
        ' The table's horizontal rules are 22 units apart, at TopMarg - 103, -81, -59, -37 and
        ' -15, and each label sits 2 units below its rule.
        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 103, LeftMarg + allowedL + 5 - 95, TopMarg - 103)
        headergraph.DrawString("Project:", HFFont, blackBrush, LeftMarg, TopMarg - 101, XStringFormats.TopLeft)
        ' Each value is placed right after its label's measured width, in the italic header font.
        headergraph.DrawString(pro9, HFItalicFont, blackBrush, LeftMarg + headergraph.MeasureString("Project:", HFFont).Width, TopMarg - 101, XStringFormats.TopLeft)
        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 81, LeftMarg + allowedL + 5 - 95, TopMarg - 81)
        headergraph.DrawString("Prepared by:", HFFont, blackBrush, LeftMarg, TopMarg - 79, XStringFormats.TopLeft)
        headergraph.DrawString(prep9, HFItalicFont, blackBrush, LeftMarg + headergraph.MeasureString("Prepared by:", HFFont).Width, TopMarg - 79, XStringFormats.TopLeft)
        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 59, LeftMarg + allowedL + 5 - 95, TopMarg - 59)
        headergraph.DrawString("Company:", HFFont, blackBrush, LeftMarg, TopMarg - 57, XStringFormats.TopLeft)
        headergraph.DrawString(comp9, HFItalicFont, blackBrush, LeftMarg + headergraph.MeasureString("Company:", HFFont).Width, TopMarg - 57, XStringFormats.TopLeft)
        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 37, LeftMarg + allowedL + 5 - 95, TopMarg - 37)
        headergraph.DrawString("Phone:", HFFont, blackBrush, LeftMarg, TopMarg - 35, XStringFormats.TopLeft)
        headergraph.DrawString(phn9, HFItalicFont, blackBrush, LeftMarg + headergraph.MeasureString("Phone:", HFFont).Width, TopMarg - 35, XStringFormats.TopLeft)
        ' Phone and Email share the last row; Email starts 200 units in, 5 units right of the
        ' middle divider drawn below.
        headergraph.DrawString("Email:", HFFont, blackBrush, LeftMarg + 200, TopMarg - 35, XStringFormats.TopLeft)
        headergraph.DrawString(email9, HFItalicFont, blackBrush, LeftMarg + 200 + headergraph.MeasureString("Email:", HFFont).Width, TopMarg - 35, XStringFormats.TopLeft)

        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 15, LeftMarg + allowedL + 5 - 95, TopMarg - 15)
        'vertical line left column
        headergraph.DrawLine(TablePen, LeftMarg - 5, TopMarg - 103, LeftMarg - 5, TopMarg - 15)
        'vertical lines middle column
        headergraph.DrawLine(TablePen, LeftMarg - 5 + 200, TopMarg - 37, LeftMarg - 5 + 200, TopMarg - 15)
        'vertical line right column
        headergraph.DrawLine(TablePen, LeftMarg + allowedL + 5 - 95, TopMarg - 103, LeftMarg + allowedL + 5 - 95, TopMarg - 15)


    End Sub

End Class
