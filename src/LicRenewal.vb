''' <summary>
''' Renewal with a renewal code (renew.php). Online: the server answers "y". USB: the key's serial is
''' sent and the server answers "y," with the new lease date (yyyy-MM-dd), which is written to the key.
''' </summary>
Public Class LicRenewal

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim code As String = Uri.EscapeDataString(TextBox1.Text.Trim())
        Dim con As String
        If Lic_Type = "USB" Then
            If Not key_found() Then
                MessageBox.Show("The RTWall USB key was not found. Please insert it and try again.", "RTWall License Renewal Error")
                Exit Sub
            End If
            con = server_reply("renew.php?orderid=" & Order_ID & "&code=" & code & "&type=u&hid=" & s_number)
            If con.StartsWith("y,") Then
                ' The key stores a date as 512 * (year - 1990) + 32 * month + day.
                Dim d As Date = Date.ParseExact(con.Substring(2), "yyyy-MM-dd", Nothing)
                ktask(WRITEAUTHCODE, WRITECODE1, WRITECODE2, WRITECODE3)
                ktask(SETEXPIREDATE, 0, 512 * (d.Year - BaseYear) + 32 * d.Month + d.Day, 0)
                ktask(TERMINATE, 0, 0, 0)
                USB_check(Order_ID)
                no_run()
                con = "y"
            End If
        Else
            con = server_reply("renew.php?orderid=" & Order_ID & "&code=" & code & "&type=i&hid=" & CPUid)
        End If
        If con <> "y" Then
            MessageBox.Show(If(con = "", "Please connect to internet and try again.", "The license server did not accept this renewal."), "RTWall License Renewal Error")
            Exit Sub
        End If
        MessageBox.Show("Your license has been renewed.", "RTWall License Renewal")
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
