''' <summary>
''' Unlocks an educational licence: the confirmation code e-mailed to the student address is checked
''' with the server (eduverify.php answers "y"); Edu_check and no_run then run again.
''' </summary>
Public Class student_verify

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim con As String = server_reply("eduverify.php?email=" & Uri.EscapeDataString(Edu_Email) & "&vcode=" &
            Uri.EscapeDataString(TextBox1.Text.Trim()) & "&type=i&hid=" & CPUid)
        If con <> "y" Then
            MessageBox.Show(If(con = "", "Please connect to internet and try again.", "The confirmation code was not accepted."), "RTWall Unlock Student License Error")
            Exit Sub
        End If
        Edu_check(Edu_Email, CPUid, Me.Name)
        no_run()
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
