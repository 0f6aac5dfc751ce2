' Draws page-numbering text onto PDF pages with PDFsharp. writePageNo disposes the incoming
' graphics, then opens, draws on and disposes a fresh XGraphics per page; FooterDisplay writes a
' fixed footer line and partial page label.
Partial Public Class Output
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' For Page No. of Page No. X of Y
  ''' </summary>

  ''' <summary>
  ''' writes the Page No. of "Page No. of Y"
  ''' </summary>

  Public Sub writePageNo(ByRef doc, ByRef page, ByRef gfx)
    ' The caller's graphics is released first; each loop pass opens its own and disposes it at the
    ' end.
    gfx.Dispose()
    Dim pageCount As String = doc.Pages.Count.ToString()
    For i = 0 To doc.Pages.Count - 1
      gfx = PdfSharp.Drawing.XGraphics.FromPdfPage(page)
      page = doc.Pages(i)
      Dim pageNo As String
      pageNo = i.ToString
      ' Index 0 is labeled with the total count, others with their zero-based index: with three
      ' pages, index 0 reads "Page 3 of 3" and index 1 "Page 1 of 3".
      If i = 0 Then
        pageNo = doc.Pages.Count.ToString
      End If
      Dim pageText As String = "Page " & pageNo & " of " & pageCount
      Dim textSize As PdfSharp.Drawing.XSize
      textSize = gfx.MeasureString(pageText, regFont)
      ' Right-aligned by subtracting the measured width from bodyright.
      gfx.DrawString(pageText, regFont, PdfSharp.Drawing.XBrushes.Black, bodyright - textSize.Width, dispTopMarg + dispallowedH + 0.26 * inch)
      gfx.Dispose()
    Next
  End Sub
  Private Sub FooterDisplay(ByVal footergraph As PdfSharp.Drawing.XGraphics, ByVal number As Integer)
    Dim offSet As Integer
    ' Numbers of 10 or more shift the label 9 units further left (84 instead of 75).
    If number < 10 Then
      offSet = 75
    Else
      offSet = 84
    End If
    footergraph.DrawString("Example Engineering Inc. | 100 Main Street, Springfield, ST 00000", HFFont, blackBrush, dispLeftMarg, 1056 - dispBotMarg + 10)
    footergraph.DrawString("Page " & number & " of ", HFFont, blackBrush, 816 - dispRightMarg - offSet, 1056 - dispBotMarg + 10)
  End Sub

  Private Sub Output_Load(sender As Object, e As EventArgs) Handles MyBase.Load
  End Sub

End Class
