''' <summary>
''' Notice shown (modeless) after File > Save wrote the open file.
''' </summary>
Public Class FileSaved
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
