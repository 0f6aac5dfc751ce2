''' <summary>
''' Notice shown (modeless) after File > Set Default wrote DefaultInput.txt beside the program.
''' </summary>
Public Class FileSavedAsDefault
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
