''' <summary>
''' Pop-up of the input range checks. Each check sets errmess (the text) and errmessx, errmessy
''' (screen position) and calls Show, also while the pop-up is still open from an earlier entry.
''' </summary>
Public Class ErrorMessage
    ''' <summary>
    ''' Load runs only once per opening, so the message and the place are set on every call.
    ''' </summary>
    Public Shadows Sub Show()
        Label1.Text = errmess
        Location = New Point(errmessx, errmessy)
        MyBase.Show()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
