Imports PdfSharp.Pdf
Imports PdfSharp.Drawing

Partial Public Class Output
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a US Letter page and makes it the caller's page and gfx (ByRef). The old gfx, if any,
    ''' is disposed first. The text cursor goes back to the top of the body and the page header is
    ''' drawn.
    ''' </summary>
    Public Sub Addpage(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics)
        If gfx IsNot Nothing Then gfx.Dispose()
        page = doc.AddPage()
        page.Size = PdfSharp.PageSize.Letter
        gfx = XGraphics.FromPdfPage(page)
        disppagenumber = disppagenumber + 1
        NewPage()

        ' HeaderPrint works in hundredths of an inch (its rows are 22 apart, the 0.22 in headergap),
        ' so it is drawn scaled to points. Its margins are set so that its table fills headerleft to
        ' headerright and headertop to headerbot, with the logo in the square right of it.
        Dim u As Single = inch / 100
        LeftMarg = headerleft / u + 5
        TopMarg = headerbot / u + 15
        allowedL = headerright / u + 90 - LeftMarg
        Dim state As XGraphicsState = gfx.Save()
        gfx.ScaleTransform(u, u)
        HeaderPrint(gfx)
        gfx.Restore(state)
    End Sub

End Class
