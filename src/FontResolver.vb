''' <summary>
''' Serves the report's fonts to PDFsharp from Debian's fonts-liberation, because PDFsharp's own
''' font lookup calls Windows GDI (GetDC), which fails under Mono. Times New Roman and Symbol are
''' both served as Liberation Serif (metric-compatible with Times New Roman; it holds the Greek
''' letters, but at their Unicode places, not at the Latin letters Symbol puts them on).
''' Registered once in MainForm's Form1_Load, before any XFont is made.
''' </summary>
Public Class FontResolver
    Implements PdfSharp.Fonts.IFontResolver

    ''' <summary>
    ''' Picks the Liberation Serif face for the report's families; other families are left to PDFsharp.
    ''' </summary>
    Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As PdfSharp.Fonts.FontResolverInfo Implements PdfSharp.Fonts.IFontResolver.ResolveTypeface
        If familyName <> "Times New Roman" AndAlso familyName <> "Symbol" Then Return Nothing
        Return New PdfSharp.Fonts.FontResolverInfo("LiberationSerif-" & If(isBold, If(isItalic, "BoldItalic", "Bold"), If(isItalic, "Italic", "Regular")))
    End Function

    ''' <summary>
    ''' Reads the font file of a face named by ResolveTypeface.
    ''' </summary>
    Public Function GetFont(ByVal faceName As String) As Byte() Implements PdfSharp.Fonts.IFontResolver.GetFont
        Return System.IO.File.ReadAllBytes("/usr/share/fonts/truetype/liberation/" & faceName & ".ttf")
    End Function
End Class
