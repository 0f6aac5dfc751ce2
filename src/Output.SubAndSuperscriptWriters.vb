' Draws short runs of text followed by a lowered subscript or raised superscript onto a PdfSharp
' page, using either the regFont family or the _BL font family, and for two routines under a
' radical drawn by draw_sqrt. Every routine reads and advances the shared pen position
' dispXLOC/dispYLOC, so calls made one after another lay out left to right on the same line.
' Before drawing, each routine checks the pen against the printable height and calls Addpage once
' the pen has run past it. Each also tests the horizontal fit and wraps down by dY to the left
' margin when the item would cross the right edge dispallowedL + dispLeftMarg. Listed Greek
' characters in the base text are passed to symb or boldsymb with a Latin letter key, while other
' characters are drawn in the matching text font.
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing

Partial Public Class Output
    Inherits System.Windows.Forms.Form


	''' <summary>
	''' Draws one string in regSLFont_BL at the pen and moves dispXLOC right by its measured width,
	''' so the caller continues after it. The pen is first clamped to at least 15 units below the
	''' top margin and 0.062 inch inside the left margin. No horizontal fit check is made, so this
	''' string is never wrapped.
	''' </summary>
	Sub boldsymb(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal prnttext As String)
		Dim prnthght As XSize = gfx.MeasureString(prnttext, regSLFont_BL)
		dispYLOC = Math.Max(dispYLOC, dispTopMarg + 15)
		dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 0.062 * inch)
		' The page check runs after the clamp. A pen past dispallowedH + dispTopMarg - 15 gets Y
		' reset to 5 below the top margin before Addpage is called, and the text then draws at
		' that Y.
		If dispYLOC > dispallowedH + dispTopMarg - 15 Then
			dispYLOC = dispTopMarg + 5
			Call Addpage(doc, page, gfx)
		End If

		gfx.DrawString(prnttext, regSLFont_BL, XBrushes.Black, dispXLOC, dispYLOC)
		dispXLOC = dispXLOC + prnthght.Width
	End Sub

	''' <summary>
	''' Draws base text in regFont, followed by prntSBtext in regSPFont shifted down by a fifth of
	''' the base height. The pen is clamped and page-checked as in boldsymb, and the base and
	''' subscript are then tested against the right edge as one unit. When they fit, the base goes
	''' character by character so that listed Greek letters can be sent to symb. Afterward dispXLOC
	''' moves past the subscript plus one dot width, which acts as the gap before the next item.
	''' </summary>
	Sub regsubreg(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal prnttext As String, ByVal prntSBtext As String)
		Dim prnthght As XSize
		Dim prntSBhght As XSize
		Dim prntdot As XSize
		prnthght = gfx.MeasureString(prnttext, regFont)
		prntSBhght = gfx.MeasureString(prntSBtext, regSPFont)
		prntdot = gfx.MeasureString(".", regFont)
		dispYLOC = Math.Max(dispYLOC, dispTopMarg + 15)
		dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 0.062 * inch)
		If dispYLOC > dispallowedH + dispTopMarg - 15 Then
			dispYLOC = dispTopMarg + 5
			Call Addpage(doc, page, gfx)
		End If
		Dim prnlen As XSize
		Dim prntext As String
		' Spaces become '@' so the loop can advance past them by a dot width instead of drawing
		' them. A literal '@' in the input is treated the same way.
		prntext = Replace(prnttext, " ", "@")
		' Example: a left margin of 50 and dispallowedL of 500 give a right edge of 550. At
		' dispXLOC 480, with a base 50 wide and a subscript 25 wide, the sum is 555, which is not
		' below 550, so the else branch wraps. The trailing dot gap is not part of this sum.
		If dispXLOC + prnthght.Width + prntSBhght.Width < dispallowedL + dispLeftMarg Then
			Dim chr() As Char = prntext.ToCharArray
			Dim l As Integer
			For l = 0 To chr.Length - 1

				If chr(l) = "@" Then
					dispXLOC = dispXLOC + prntdot.Width
				ElseIf chr(l) = "ϕ" Then
					' symb receives the key letter with the pen as it stands. The width added
					' afterward comes from a regSLFont measurement, not from the Greek character
					' itself.
					Call symb(doc, page, gfx, "f")
					prnlen = gfx.MeasureString("", regSLFont)
					dispXLOC = dispXLOC + prnlen.Width
				ElseIf chr(l) = "λ" Then
					Call symb(doc, page, gfx, "l")
					prnlen = gfx.MeasureString("", regSLFont)
					dispXLOC = dispXLOC + prnlen.Width
				ElseIf chr(l) = "τ" Then
					Call symb(doc, page, gfx, "t")
					prnlen = gfx.MeasureString("", regSLFont)
					dispXLOC = dispXLOC + prnlen.Width
				ElseIf chr(l) = "π" Then
					Call symb(doc, page, gfx, "p")
					prnlen = gfx.MeasureString("", regSLFont)
					dispXLOC = dispXLOC + prnlen.Width
				ElseIf chr(l) = "Ψ" Then
					Call symb(doc, page, gfx, "Y")
					prnlen = gfx.MeasureString("", regSLFont)
					dispXLOC = dispXLOC + prnlen.Width
				ElseIf chr(l) = "ε" Then
					Call symb(doc, page, gfx, "e")
					prnlen = gfx.MeasureString("", regSLFont)
					dispXLOC = dispXLOC + prnlen.Width
				Else
					gfx.DrawString(chr(l), regFont, XBrushes.Black, dispXLOC, dispYLOC)
					prnlen = gfx.MeasureString(chr(l), regFont)
					dispXLOC = dispXLOC + prnlen.Width
				End If
			Next

			' CInt rounds the offset. A base height of 14 gives 2.8, so the subscript sits 3 units
			' lower. Under CInt's round-half-to-even rule, a height of 12.5 gives 2.5, which
			' rounds to 2.
			gfx.DrawString(prntSBtext, regSPFont, XBrushes.Black, dispXLOC, dispYLOC + CInt(prnthght.Height / 5))
			dispXLOC = dispXLOC + (prntSBhght.Width + prntdot.Width)
		Else
			' When the pair does not fit, it moves to a new line at the left margin, adding a page
			' if that line falls past the printable height. The base is then drawn whole, with no
			' symbol-font substitution.
			dispYLOC = dispYLOC + dY
			If dispYLOC > dispallowedH + dispTopMarg - 15 Then
				Call Addpage(doc, page, gfx)
				dispYLOC = dispTopMarg + 15
			End If
			dispXLOC = dispLeftMarg + 0.062 * inch
			gfx.DrawString(prnttext, regFont, XBrushes.Black, dispXLOC, dispYLOC)
			dispXLOC = dispXLOC + prnthght.Width
			gfx.DrawString(prntSBtext, regSPFont, XBrushes.Black, dispXLOC, dispYLOC + CInt(prnthght.Height / 5))
			dispXLOC = dispXLOC + (prntSBhght.Width + prntdot.Width)
		End If
	End Sub

	''' <summary>
	''' Same layout as regsubreg, but the base is measured and drawn in regFont_BL and symbol widths
	''' are measured in regSLFont_BL. The subscript stays in regSPFont, and both the space and the
	''' trailing gap still use the regFont dot width, so those widths do not follow the bold base.
	''' </summary>
	Sub boldsubbold(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal prnttext As String, ByVal prntSBtext As String)
		Dim prnthght As XSize
		Dim prntSBhght As XSize
		Dim prntdot As XSize
		prnthght = gfx.MeasureString(prnttext, regFont_BL)
		prntSBhght = gfx.MeasureString(prntSBtext, regSPFont)
		prntdot = gfx.MeasureString(".", regFont)
		dispYLOC = Math.Max(dispYLOC, dispTopMarg + 15)
		dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 0.062 * inch)
		If dispYLOC > dispallowedH + dispTopMarg - 15 Then
			dispYLOC = dispTopMarg + 5
			Call Addpage(doc, page, gfx)
		End If
		Dim prnlen As XSize
		Dim prntext As String
		prntext = Replace(prnttext, " ", "@")
		If dispXLOC + prnthght.Width + prntSBhght.Width < dispallowedL + dispLeftMarg Then
			Dim chr() As Char = prntext.ToCharArray
			Dim l As Integer
			For l = 0 To chr.Length - 1

				If chr(l) = "@" Then
					dispXLOC = dispXLOC + prntdot.Width
				ElseIf chr(l) = "ϕ" Then
					Call symb(doc, page, gfx, "f")
					prnlen = gfx.MeasureString("", regSLFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				ElseIf chr(l) = "λ" Then
					Call symb(doc, page, gfx, "l")
					prnlen = gfx.MeasureString("", regSLFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				ElseIf chr(l) = "τ" Then
					Call symb(doc, page, gfx, "t")
					prnlen = gfx.MeasureString("", regSLFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				ElseIf chr(l) = "π" Then
					Call symb(doc, page, gfx, "p")
					prnlen = gfx.MeasureString("", regSLFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				ElseIf chr(l) = "Ψ" Then
					Call symb(doc, page, gfx, "Y")
					prnlen = gfx.MeasureString("", regSLFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				ElseIf chr(l) = "ε" Then
					Call symb(doc, page, gfx, "e")
					prnlen = gfx.MeasureString("", regSLFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				Else
					gfx.DrawString(chr(l), regFont_BL, XBrushes.Black, dispXLOC, dispYLOC)
					prnlen = gfx.MeasureString(chr(l), regFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				End If
			Next

			gfx.DrawString(prntSBtext, regSPFont, XBrushes.Black, dispXLOC, dispYLOC + CInt(prnthght.Height / 5))
			dispXLOC = dispXLOC + (prntSBhght.Width + prntdot.Width)
		Else
			' When the pair does not fit, it moves to a new line at the left margin, adding a page
			' if that line falls past the printable height. The base is then drawn whole, with no
			' symbol-font substitution.
			dispYLOC = dispYLOC + dY
			If dispYLOC > dispallowedH + dispTopMarg - 15 Then
				Call Addpage(doc, page, gfx)
				dispYLOC = dispTopMarg + 15
			End If
			dispXLOC = dispLeftMarg + 0.062 * inch
			gfx.DrawString(prnttext, regFont_BL, XBrushes.Black, dispXLOC, dispYLOC)
			dispXLOC = dispXLOC + prnthght.Width
			gfx.DrawString(prntSBtext, regSPFont, XBrushes.Black, dispXLOC, dispYLOC + CInt(prnthght.Height / 5))
			dispXLOC = dispXLOC + (prntSBhght.Width + prntdot.Width)
		End If
	End Sub

	''' <summary>
	''' Draws a bold base followed by a raised superscript. The raise is a third of the height of
	''' "Test" in regFont rather than of the base text, so every superscript from this routine lifts
	''' by the same amount for a given font. A measured height of 15 gives CInt(5) = 5 units above
	''' the base line.
	''' </summary>
	Sub boldsupbold(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal prnttext As String, ByVal prntSBtext As String)
		Dim prnthght As XSize
		Dim prntSBhght As XSize
		Dim prntdot As XSize
		Dim prntindice As XSize
		prnthght = gfx.MeasureString(prnttext, regFont_BL)
		prntSBhght = gfx.MeasureString(prntSBtext, regSPFont)
		prntdot = gfx.MeasureString(".", regFont)
		prntindice = gfx.MeasureString("Test", regFont)
		dispYLOC = Math.Max(dispYLOC, dispTopMarg + 15)
		dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 0.062 * inch)
		If dispYLOC > dispallowedH + dispTopMarg - 15 Then
			dispYLOC = dispTopMarg + 5
			Call Addpage(doc, page, gfx)
		End If
		Dim prnlen As XSize
		Dim prntext As String
		prntext = Replace(prnttext, " ", "@")
		' Same fit test as in regsubreg. The superscript's full width counts toward it even though
		' the superscript sits above the line.
		If dispXLOC + prnthght.Width + prntSBhght.Width < dispallowedL + dispLeftMarg Then
			Dim chr() As Char = prntext.ToCharArray
			Dim l As Integer
			For l = 0 To chr.Length - 1

				If chr(l) = "@" Then
					dispXLOC = dispXLOC + prntdot.Width
				ElseIf chr(l) = "ϕ" Then
					Call symb(doc, page, gfx, "f")
					prnlen = gfx.MeasureString("", regSLFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				ElseIf chr(l) = "λ" Then
					Call symb(doc, page, gfx, "l")
					prnlen = gfx.MeasureString("", regSLFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				ElseIf chr(l) = "τ" Then
					Call symb(doc, page, gfx, "t")
					prnlen = gfx.MeasureString("", regSLFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				ElseIf chr(l) = "π" Then
					Call symb(doc, page, gfx, "p")
					prnlen = gfx.MeasureString("", regSLFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				ElseIf chr(l) = "Ψ" Then
					Call symb(doc, page, gfx, "Y")
					prnlen = gfx.MeasureString("", regSLFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				ElseIf chr(l) = "ε" Then
					Call symb(doc, page, gfx, "e")
					prnlen = gfx.MeasureString("", regSLFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				Else
					gfx.DrawString(chr(l), regFont_BL, XBrushes.Black, dispXLOC, dispYLOC)
					prnlen = gfx.MeasureString(chr(l), regFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				End If
			Next

			gfx.DrawString(prntSBtext, regSPFont, XBrushes.Black, dispXLOC, dispYLOC - CInt(prntindice.Height / 3))
			dispXLOC = dispXLOC + (prntSBhght.Width + prntdot.Width)
		Else
			' When the pair does not fit, it moves to a new line at the left margin, adding a page
			' if that line falls past the printable height. The base is then drawn whole, with no
			' symbol-font substitution.
			dispYLOC = dispYLOC + dY
			If dispYLOC > dispallowedH + dispTopMarg - 15 Then
				Call Addpage(doc, page, gfx)
				dispYLOC = dispTopMarg + 15
			End If
			dispXLOC = dispLeftMarg + 0.062 * inch
			gfx.DrawString(prnttext, regFont_BL, XBrushes.Black, dispXLOC, dispYLOC)
			dispXLOC = dispXLOC + prnthght.Width
			gfx.DrawString(prntSBtext, regSPFont, XBrushes.Black, dispXLOC, dispYLOC - CInt(prntindice.Height / 3))
			dispXLOC = dispXLOC + (prntSBhght.Width + prntdot.Width)
		End If
	End Sub

	''' <summary>
	''' Draws a bold base with a subscript in regSPFont_BL. Unlike the routines above, spaces are
	''' drawn as characters rather than turned into dot gaps, only ϕ is substituted (via boldsymb),
	''' and no dot-width gap follows the subscript. The wrap branch repeats the same per-character
	''' loop, so the substitution still applies after wrapping.
	''' </summary>
	Sub bold_regsubreg(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal prnttext As String, ByVal prntSBtext As String)
		Dim prnthght As XSize
		Dim prntSBhght As XSize
		prnthght = gfx.MeasureString(prnttext, regFont_BL)
		prntSBhght = gfx.MeasureString(prntSBtext, regSPFont_BL)
		dispYLOC = Math.Max(dispYLOC, dispTopMarg + 15)
		dispXLOC = Math.Max(dispXLOC, dispLeftMarg + 0.062 * inch)
		If dispYLOC > dispallowedH + dispTopMarg - 15 Then
			dispYLOC = dispTopMarg + 5
			Call Addpage(doc, page, gfx)
		End If
		Dim prnlen As XSize
		If dispXLOC + prnthght.Width + prntSBhght.Width < dispallowedL + dispLeftMarg Then
			Dim chr() As Char = prnttext.ToCharArray
			Dim m As Integer
			For m = 0 To chr.Length - 1

				If chr(m) = "ϕ" Then
					' boldsymb clamps the pen itself, may add a page, and advances dispXLOC by the
					' width of "f" in regSLFont_BL. The width added on the next lines comes on top
					' of that advance.
					Call boldsymb(doc, page, gfx, "f")
					prnlen = gfx.MeasureString("", regSLFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				Else
					gfx.DrawString(chr(m), regFont_BL, XBrushes.Black, dispXLOC, dispYLOC)
					prnlen = gfx.MeasureString(chr(m), regFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				End If
			Next

			gfx.DrawString(prntSBtext, regSPFont_BL, XBrushes.Black, dispXLOC, dispYLOC + CInt(prnthght.Height / 5))
			dispXLOC = dispXLOC + prntSBhght.Width
		Else
			' On a wrap, Y drops by dY and X returns to the left margin. If the new line lies past
			' the printable height, Addpage runs first and Y is then set to 15 below the top
			' margin.
			dispYLOC = dispYLOC + dY
			If dispYLOC > dispallowedH + dispTopMarg - 15 Then
				Call Addpage(doc, page, gfx)
				dispYLOC = dispTopMarg + 15
			End If
			dispXLOC = dispLeftMarg + 0.062 * inch
			Dim chr() As Char = prnttext.ToCharArray
			Dim m As Integer
			For m = 0 To chr.Length - 1

				If chr(m) = "ϕ" Then
					Call boldsymb(doc, page, gfx, "f")
					prnlen = gfx.MeasureString("", regSLFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				Else
					gfx.DrawString(chr(m), regFont_BL, XBrushes.Black, dispXLOC, dispYLOC)
					prnlen = gfx.MeasureString(chr(m), regFont_BL)
					dispXLOC = dispXLOC + prnlen.Width
				End If
			Next
			gfx.DrawString(prntSBtext, regSPFont_BL, XBrushes.Black, dispXLOC, dispYLOC + CInt(prnthght.Height / 5))
			dispXLOC = dispXLOC + prntSBhght.Width
		End If
	End Sub

	''' <summary>
	''' Draws a subscripted item under a radical. Unlike regsubreg, the pen is not clamped to the
	''' margins first; only the page-height check is made. The wrap test counts sq_offset plus the
	''' base width but not the subscript width.
	''' </summary>
	Sub regsubreg_sqrt(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal prnttext As String, ByVal prntSBtext As String)
		Dim prnthght As XSize
		Dim prntSBhght As XSize
		Dim prntdot As XSize

		prnthght = gfx.MeasureString(prnttext, regFont)
		prntSBhght = gfx.MeasureString(prntSBtext, regSPFont)
		prntdot = gfx.MeasureString(".", regFont)
		'****************** Adjust Y-axis
		If dispYLOC > dispallowedH + dispTopMarg - 15 Then
			dispYLOC = dispTopMarg + 5
			Call Addpage(doc, page, gfx)
		End If

		If dispXLOC + sq_offset + prnthght.Width > dispallowedL + dispLeftMarg Then
			dispXLOC = dispLeftMarg + 0.062 * inch
			dispYLOC = dispYLOC + dY
			If dispYLOC > dispallowedH + dispTopMarg - 15 Then
				Call Addpage(doc, page, gfx)
				dispYLOC = dispTopMarg + 15
			End If
		End If
		' The radical is drawn from the pen position before any text is placed, so these start
		' values must be taken after the wrap step above. It spans the base plus subscript widths
		' and the base height.
		Dim x_start As Single = dispXLOC
		Dim y_start As Single = dispYLOC
		Dim x_length As Single = prnthght.Width + prntSBhght.Width
		Dim y_length As Single = prnthght.Height
		Call draw_sqrt(gfx, x_start, y_start, x_length, y_length)

		Dim prnlen As XSize
		' The base is split on single spaces, and the pieces are drawn back to back because the
		' removed spaces add no width. Only a piece that is exactly "τ" goes to symb; "2τ" would
		' be drawn as text in regFont.
		Dim words() As String = prnttext.Split(" "c)
		' Text starts sq_offset plus one dot width to the right of x_start, so it sits inside the
		' radical's start point.
		dispXLOC = dispXLOC + (sq_offset + prntdot.Width)
		Dim m As Integer
		For m = 0 To words.Length - 1

			If words(m) = "τ" Then
				Call symb(doc, page, gfx, "t")
				prnlen = gfx.MeasureString("", regSLFont)
				dispXLOC = dispXLOC + prnlen.Width
			Else
				gfx.DrawString(words(m), regFont, XBrushes.Black, dispXLOC, dispYLOC)
				prnlen = gfx.MeasureString(words(m), regFont)
				dispXLOC = dispXLOC + prnlen.Width
			End If
		Next
		gfx.DrawString(prntSBtext, regSPFont, XBrushes.Black, dispXLOC, dispYLOC + CInt(prnthght.Height / 5))
		' After the subscript, the pen moves on by sq_offset rather than by the dot width that
		' regsubreg uses.
		dispXLOC = dispXLOC + (prntSBhght.Width + sq_offset)
	End Sub

	''' <summary>
	''' Superscript counterpart of regsubreg_sqrt, with the same wrap test and radical call; the
	''' raise uses the "Test" height, as in boldsupbold. Its word loop recognises nine whole-word
	''' Greek letters, each passed to symb with its key letter and followed by the regSLFont
	''' measurement.
	''' </summary>
	Sub regsupreg_sqrt(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal prnttext As String, ByVal prntSBtext As String)
		Dim prnthght As XSize
		Dim prntSBhght As XSize
		Dim prntdot As XSize
		Dim prntindice As XSize

		prnthght = gfx.MeasureString(prnttext, regFont)
		prntSBhght = gfx.MeasureString(prntSBtext, regSPFont)
		prntdot = gfx.MeasureString(".", regFont)
		prntindice = gfx.MeasureString("Test", regFont)
		'****************** Adjust Y-axis
		If dispYLOC > dispallowedH + dispTopMarg - 15 Then
			dispYLOC = dispTopMarg + 5
			Call Addpage(doc, page, gfx)
		End If

		If dispXLOC + sq_offset + prnthght.Width > dispallowedL + dispLeftMarg Then
			dispXLOC = dispLeftMarg + 0.062 * inch
			dispYLOC = dispYLOC + dY
			If dispYLOC > dispallowedH + dispTopMarg - 15 Then
				Call Addpage(doc, page, gfx)
				dispYLOC = dispTopMarg + 15
			End If
		End If
		Dim x_start As Single = dispXLOC
		Dim y_start As Single = dispYLOC
		Dim x_length As Single = prnthght.Width + prntSBhght.Width
		Dim y_length As Single = prnthght.Height
		Call draw_sqrt(gfx, x_start, y_start, x_length, y_length)

		Dim prnlen As XSize
		Dim words() As String = prnttext.Split(" "c)
		dispXLOC = dispXLOC + (sq_offset + prntdot.Width)
		Dim m As Integer
		For m = 0 To words.Length - 1

			If words(m) = "τ" Then
				Call symb(doc, page, gfx, "t")
				prnlen = gfx.MeasureString("", regSLFont)
				dispXLOC = dispXLOC + prnlen.Width
			ElseIf words(m) = "ϕ" Then
				Call symb(doc, page, gfx, "f")
				prnlen = gfx.MeasureString("", regSLFont)
				dispXLOC = dispXLOC + prnlen.Width
			ElseIf words(m) = "λ" Then
				Call symb(doc, page, gfx, "l")
				prnlen = gfx.MeasureString("", regSLFont)
				dispXLOC = dispXLOC + prnlen.Width
			ElseIf words(m) = "π" Then
				Call symb(doc, page, gfx, "p")
				prnlen = gfx.MeasureString("", regSLFont)
				dispXLOC = dispXLOC + prnlen.Width
			ElseIf words(m) = "Ψ" Then
				Call symb(doc, page, gfx, "Y")
				prnlen = gfx.MeasureString("", regSLFont)
				dispXLOC = dispXLOC + prnlen.Width
			ElseIf words(m) = "ε" Then
				Call symb(doc, page, gfx, "e")
				prnlen = gfx.MeasureString("", regSLFont)
				dispXLOC = dispXLOC + prnlen.Width
			ElseIf words(m) = "θ" Then
				Call symb(doc, page, gfx, "q")
				prnlen = gfx.MeasureString("", regSLFont)
				dispXLOC = dispXLOC + prnlen.Width
			ElseIf words(m) = "δ" Then
				Call symb(doc, page, gfx, "d")
				prnlen = gfx.MeasureString("", regSLFont)
				dispXLOC = dispXLOC + prnlen.Width
			ElseIf words(m) = "α" Then
				Call symb(doc, page, gfx, "a")
				prnlen = gfx.MeasureString("", regSLFont)
				dispXLOC = dispXLOC + prnlen.Width
			Else
				gfx.DrawString(words(m), regFont, XBrushes.Black, dispXLOC, dispYLOC)
				prnlen = gfx.MeasureString(words(m), regFont)
				dispXLOC = dispXLOC + prnlen.Width
			End If
		Next
		' The raise does not depend on prnttext. For example, a "Test" height of 14 gives 4.67,
		' which CInt rounds to 5 units above the base line.
		gfx.DrawString(prntSBtext, regSPFont, XBrushes.Black, dispXLOC, dispYLOC - CInt(prntindice.Height / 3))
		dispXLOC = dispXLOC + (prntSBhght.Width + sq_offset)

	End Sub


End Class
