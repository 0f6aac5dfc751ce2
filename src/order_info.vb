''' <summary>
''' Registration: the licence type and its order id, security code or student e-mail are confirmed
''' with the server (register.php answers "y"), then written to License.txt beside the executable in
''' the layout MainForm_Shown reads (key in columns 1-4, value from column 40, TYPE first). Cancel leaves
''' Lic_Type as it was.
''' </summary>
Public Class order_info

    Private Sub order_info_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' USB needs the order id, Online the order id and security code, Educational the e-mail.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        TextBox1.Enabled = ComboBox1.Text = "USB" Or ComboBox1.Text = "Online"
        TextBox2.Enabled = ComboBox1.Text = "Online"
        TextBox3.Enabled = ComboBox1.Text = "Educational"
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim lic As String = ComboBox1.Text
        Dim orid As String = If(TextBox1.Enabled, TextBox1.Text.Trim(), "")
        Dim secd As String = If(TextBox2.Enabled, TextBox2.Text.Trim(), "")
        Dim mail As String = If(TextBox3.Enabled, TextBox3.Text.Trim(), "")
        If (TextBox1.Enabled And orid = "") Or (TextBox2.Enabled And secd = "") Or (TextBox3.Enabled And mail = "") Then
            MessageBox.Show("Please fill in every box for this license type.", "RTWall License Registration")
            Exit Sub
        End If
        Dim con As String = server_reply("register.php?lic=" & lic & "&orderid=" & orid & "&code=" & secd &
            "&email=" & Uri.EscapeDataString(mail) & "&type=i&hid=" & CPUid)
        If con <> "y" Then
            MessageBox.Show(If(con = "", "Please connect to internet and try again.", "The license server did not accept this registration."), "RTWall License Registration Error")
            Exit Sub
        End If
        Dim n As Integer = FreeFile()
        FileOpen(n, app_file("License.txt"), OpenMode.Output)
        PrintLine(n, "TYPE".PadRight(39) & lic)
        If mail <> "" Then PrintLine(n, "MAIL".PadRight(39) & mail)
        If orid <> "" Then PrintLine(n, "ORID".PadRight(39) & orid)
        If secd <> "" Then PrintLine(n, "SECD".PadRight(39) & secd)
        FileClose(n)
        Lic_Type = lic
        Order_ID = orid
        Sec_Code = secd
        Edu_Email = mail
        Me.Close()
    End Sub

End Class
