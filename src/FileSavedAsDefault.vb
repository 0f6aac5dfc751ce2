''' <summary>
''' Notice shown (modeless) after File > Set Default wrote DefaultInput.txt beside the program: the
''' FileSaved notice with its own text.
''' </summary>
Public Class FileSavedAsDefault
    Inherits FileSaved

    Public Sub New()
        Label1.Text = "Inputs saved as the default input file."
        Name = "FileSavedAsDefault"
    End Sub
End Class
