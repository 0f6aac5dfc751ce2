' Handles the main form's license menu commands: deactivation, offline checkout and its return,
' and registration. It also holds the input-change handlers and the tip dialogs. Each license
' action first checks InternetConnection, then queries My.Settings.SecureLicenceServer through a
' WebClient with Order_ID, Sec_Code and CPUid. It acts on a one-letter reply by updating the
' Online/Offline flags, the menu states and the offline checkout files in appPath. Most input
' edits go to index_change, which puts the form back to needing Check before Quick results or
' Report become available. Tip buttons show either a message box or the shared HelpPic dialog with
' a picture resource.
Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents; index_change enables it after an edit so the changed input can be
    ''' saved.
    ''' </summary>
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Releases this machine's online activation on the server. The reply "o" means an offline
    ''' checkout is still outstanding and must be returned first, "d" confirms deactivation, and "n"
    ''' reports a server failure. Any other reply changes nothing and shows no message.
    ''' </summary>
    Private Sub DeactivateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeactivateToolStripMenuItem.Click

        If InternetConnection() = False Then
            MessageBox.Show("Please connect to internet and try again.", "RTWall No Internet Connection Error")
            Exit Sub
        End If

        Dim Client As New System.Net.WebClient
        ' The same order id, code, type and hardware id parameters are sent by the return handler,
        ' which adds offline=0.
        Dim url As String = My.Settings.SecureLicenceServer & "/product/RTWall/deactivate.php?orderid=" & Order_ID & _
        "&code=" & Sec_Code & "&type=i" & "&hid=" & CPUid
        ' DownloadString blocks the UI thread until the server answers, and a failed request
        ' raises a WebException out of this handler.
        Dim con As String = Client.DownloadString(url)

        If con = "o" Then
            MessageBox.Show("Please return your offline checkout license and try again.", "RTWall License Deactivation Error")
        ElseIf con = "d" Then
            ' With both flags cleared the machine holds neither kind of license, so Activate is
            ' the only license action left enabled.
            Online = False
            Offline = False

            ActivateToolStripMenuItem.Enabled = True
            DeactivateToolStripMenuItem.Enabled = False

            HrsOfflineCheckoutToolStripMenuItem.Enabled = False
            Return48hrsOfflineLicenseToolStripMenuItem.Enabled = False

            ' Leftover checkout files are deleted. The return handler needs both of them, so
            ' afterwards it will ask for them to be restored.
            If My.Computer.FileSystem.FileExists(appPath & "\" & "OfflineCheckOut1.txt") = True Then
                File.Delete(appPath & "\" & "OfflineCheckOut1.txt")
            End If

            If My.Computer.FileSystem.FileExists(appPath & "\" & "OfflineCheckOut2.txt") = True Then
                File.Delete(appPath & "\" & "OfflineCheckOut2.txt")
            End If

            ' Same results reset as index_change. A check_butt_id of -1 marks the results panel as
            ' open. Multiplying by -1 makes it 1, and the Quick button moves right by Panel2.Width
            ' while the picture widens by the same amount. For example, Left 500 with a 200-wide
            ' panel becomes 700. Unlike index_change, this path redraws Main_Image regardless of
            ' draw_mode.
            QuickButton.Enabled = False
            QuickButton.BackColor = Color.LightGray
            If check_butt_id = -1 Then
                check_butt_id = check_butt_id * -1
                QuickButton.Left = QuickButton.Left + Panel2.Width
                QuickButton.Text = "QUICK  <   RESULTS"
                PictureBox1.Width = PictureBox1.Width + Panel2.Width
                Main_Image()
            End If
            Panel2.Visible = False
            Report_Button.Enabled = False
            Report_Button.BackColor = Color.LightGray
            Check_Button.Enabled = True
            Check_Button.BackColor = Color.DarkGray
            no_run()
        ElseIf con = "n" Then
            MessageBox.Show("System error.", "RTWall License Deactivation Error")
        End If

    End Sub

    ''' <summary>
    ''' Requires connectivity, then hands off to Offline_checkout, which performs the checkout
    ''' itself.
    ''' </summary>
    Private Sub HrsOfflineCheckoutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HrsOfflineCheckoutToolStripMenuItem.Click

        If InternetConnection() = False Then
            MessageBox.Show("Please connect to internet and try again.", "RTWall No Internet Connection Error")
            Exit Sub
        End If

        Offline_checkout()

    End Sub

    ''' <summary>
    ''' Returns an offline checkout license. Both checkout files must exist, and each holds the same
    ''' value encrypted under two different keys. Before the server is told to release the checkout,
    ''' each pair must agree, the hardware id must match this machine's CPUid, and the timestamp
    ''' must match the creation time of OfflineCheckOut1.txt.
    ''' </summary>
    Private Sub Return48hrsOfflineLicenseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Return48hrsOfflineLicenseToolStripMenuItem.Click

        If InternetConnection() = False Then
            MessageBox.Show("Please connect to internet and try again.", "RTWall No Internet Connection Error")
            Exit Sub
        End If

        Dim Client As New System.Net.WebClient

        Dim s As String
        Dim d As String, d2 As String
        Dim hardwareCPU1 As String = "", hardwareCPU2 As String = ""
        Dim dtm As Integer = 0, dtm2 As Integer = 0

        ' If either file is missing, the Else branch asks the user to put them back and nothing
        ' else happens.
        If My.Computer.FileSystem.FileExists(appPath & "\" & "OfflineCheckOut1.txt") = True And My.Computer.FileSystem.FileExists(appPath & "\" & "OfflineCheckOut2.txt") = True Then
            Dim mydate As System.DateTime = System.IO.File.GetCreationTime(appPath & "\" & "OfflineCheckOut1.txt")
            Dim file_time As Date = Date.Parse(mydate)

            Dim epoch As New System.DateTime(1970, 1, 1, 0, 0, 0)
            ' The creation time becomes whole seconds since the epoch constructed above, using the
            ' local time value. For example, a file created exactly one day after that instant
            ' gives 86400. It must equal the decrypted DTM value, so a file recreated with a new
            ' creation time fails the check.
            Dim file_time_t As Integer = CInt((file_time - epoch).TotalSeconds)

            ' File number 1 is used for both reads, so the first file must be closed before the
            ' second one is opened.
            FileOpen(1, appPath & "\" & "OfflineCheckOut1.txt", OpenMode.Input)
            While Not EOF(1)
                s = LineInput(1)
                ' The first four characters tag the line, and characters 10 through 84 hold the
                ' encrypted value. HRD1 is decrypted with the first key and HRD2 with the second,
                ' and both must yield the same hardware id.
                d = (Mid(s, 1, 4))
                If d = "HRD1" Then
                    Dim myList3DES As New Simple3Des("<ENCRYPTION_KEY_1>")
                    Try
                        hardwareCPU1 = myList3DES.DecryptData(Mid(s, 10, 75))
                    Catch ex As System.Security.Cryptography.CryptographicException
                        MsgBox("Cryptography Error!")
                    End Try
                ElseIf d = "HRD2" Then
                    Dim myList3DES As New Simple3Des("<ENCRYPTION_KEY_2>")
                    Try
                        hardwareCPU2 = myList3DES.DecryptData(Mid(s, 10, 75))
                    Catch ex As System.Security.Cryptography.CryptographicException
                        MsgBox("Cryptography Error!")
                    End Try
                End If
            End While

            FileClose(1)

            FileOpen(1, appPath & "\" & "OfflineCheckOut2.txt", OpenMode.Input)
            While Not EOF(1)
                s = LineInput(1)
                d2 = (Mid(s, 1, 4))
                ' DTM1 and DTM2 carry the checkout timestamp in the same layout. The decrypted
                ' text is converted to Integer on assignment.
                If d2 = "DTM1" Then
                    Dim myList3DES As New Simple3Des("<ENCRYPTION_KEY_1>")
                    Try
                        dtm = myList3DES.DecryptData(Mid(s, 10, 75))
                    Catch ex As System.Security.Cryptography.CryptographicException
                        MsgBox("Cryptography Error!")
                    End Try
                ElseIf d2 = "DTM2" Then
                    Dim myList3DES As New Simple3Des("<ENCRYPTION_KEY_2>")
                    Try
                        dtm2 = myList3DES.DecryptData(Mid(s, 10, 75))
                    Catch ex As System.Security.Cryptography.CryptographicException
                        MsgBox("Cryptography Error!")
                    End Try
                End If
            End While

            FileClose(1)

            ' The checks run in order: the two encrypted copies must agree, the hardware id must
            ' be this machine's, and the timestamp must equal the file's creation time. The first
            ' failure shows its message and stops.
            If dtm <> dtm2 Or hardwareCPU1 <> hardwareCPU2 Then
                MessageBox.Show("Offline licensing information do not match.", "RTWall Return Offline License Error")
                Exit Sub
            ElseIf hardwareCPU1 <> CPUid Then
                MessageBox.Show("Offline license corresponds to a different machine.", "RTWall Return Offline License Error")
                Exit Sub
            ElseIf dtm <> file_time_t Then
                MessageBox.Show("Offline license file has been replaced.", "RTWall Return Offline License Error")
                Exit Sub
            End If

            ' offline=0 asks the server to take the offline checkout back.
            Dim url As String = My.Settings.SecureLicenceServer & "/product/RTWall/offline.php?orderid=" & Order_ID & _
            "&code=" & Sec_Code & "&type=i" & "&hid=" & CPUid & "&offline=0"
            Dim con As String = Client.DownloadString(url)

            ' Only "y" counts as success. The offline flag is cleared, checkout is offered again,
            ' both files are removed, and Online_check re-validates the online license with the
            ' stored order id and code.
            If con = "y" Then
                Offline = False
                HrsOfflineCheckoutToolStripMenuItem.Enabled = True
                Return48hrsOfflineLicenseToolStripMenuItem.Enabled = False
                System.IO.File.Delete(appPath & "\" & "OfflineCheckOut1.txt")
                System.IO.File.Delete(appPath & "\" & "OfflineCheckOut2.txt")
                Online_check(Order_ID, Sec_Code)
                no_run()
            Else
                MessageBox.Show("System error.", "RTWall Return Offline License Error")
            End If

        Else
            MessageBox.Show("Please put the offline license file(s) back in the program folder and try again.", "RTWall Return Offline License Error")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Shows order_info modally, then configures the menus and title from the Lic_Type it leaves
    ''' set. Trial hides the License and update menus but keeps Register visible. USB and Online
    ''' both hide Register, and only Online shows the License menu. Any other Lic_Type sets
    ''' direct_exit and closes the form.
    ''' </summary>
    Private Sub RegisterYourLicenseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterYourLicenseToolStripMenuItem.Click

        order_info.ShowDialog()
        If Lic_Type = "Trial" Then
            LicenseToolStripMenuItem.Visible = False
            CheckForUpdatesToolStripMenuItem.Visible = False
            Trial_check(CPUid, "MainForm")
            RegisterYourLicenseToolStripMenuItem.Visible = True
            Me.Text = "RTWall Trial Version"
        ElseIf Lic_Type = "USB" Then
            LicenseToolStripMenuItem.Visible = False
            CheckForUpdatesToolStripMenuItem.Visible = True
            USB_check(Order_ID)
            RegisterYourLicenseToolStripMenuItem.Visible = False
            Me.Text = "RTWall"
        ElseIf Lic_Type = "Online" Then
            LicenseToolStripMenuItem.Visible = True
            CheckForUpdatesToolStripMenuItem.Visible = True
            Online_check(Order_ID, Sec_Code)
            RegisterYourLicenseToolStripMenuItem.Visible = False
            Me.Text = "RTWall"
        Else
            direct_exit = True
            Me.Close()
        End If
        no_run()

    End Sub

    ''' <summary>
    ''' An edit in any of these inputs marks the data as changed through indexchange and resets the
    ''' results controls.
    ''' </summary>
    Private Sub Text_Textchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged, TextBox2.TextChanged, TextBox3.TextChanged, TextBox4.TextChanged, TextBox5.TextChanged, TextBox6.TextChanged, TextBox7.TextChanged, TextBox8.TextChanged, TextBox9.TextChanged, TextBox10.TextChanged, TextBox11.TextChanged, TextBox12.TextChanged, TextBox13.TextChanged, TextBox14.TextChanged, TextBox15.TextChanged, TextBox16.TextChanged, TextBox17.TextChanged, TextBox18.TextChanged, TextBox19.TextChanged, TextBox20.TextChanged, TextBox36.TextChanged, TextBox37.TextChanged, TextBox38.TextChanged, TextBox39.TextChanged, TextBox40.TextChanged, TextBox41.TextChanged, TextBox42.TextChanged, TextBox43.TextChanged, TextBox44.TextChanged, TextBox45.TextChanged, TextBox46.TextChanged, TextBox47.TextChanged, TextBox48.TextChanged, TextBox49.TextChanged, TextBox50.TextChanged, TextBox51.TextChanged, TextBox52.TextChanged, TextBox55.TextChanged, TextBox57.TextChanged, TextBox58.TextChanged, TextBox59.TextChanged, TextBox61.TextChanged, TextBox62.TextChanged, TextBox63.TextChanged, TextBox65.TextChanged, TextBox66.TextChanged, TextBox67.TextChanged, TextBox68.TextChanged, TextBox69.TextChanged, TextBox70.TextChanged, TextBox71.TextChanged
        indexchange = 1
        index_change()
    End Sub

    ''' <summary>
    ''' Geometry boxes only set indexchange; they leave the Save, Check and results controls as they
    ''' are.
    ''' </summary>
    Private Sub GeometryText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox21.TextChanged, TextBox22.TextChanged, TextBox23.TextChanged, TextBox24.TextChanged, TextBox25.TextChanged, TextBox26.TextChanged, TextBox27.TextChanged, TextBox28.TextChanged, TextBox29.TextChanged, TextBox30.TextChanged, TextBox31.TextChanged, TextBox32.TextChanged, TextBox33.TextChanged, TextBox34.TextChanged, TextBox35.TextChanged
        indexchange = 1
    End Sub

    Private Sub Combo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged, ComboBox3.SelectedIndexChanged, ComboBox4.SelectedIndexChanged, ComboBox5.SelectedIndexChanged, ComboBox6.SelectedIndexChanged, ComboBox7.SelectedIndexChanged, ComboBox8.SelectedIndexChanged, ComboBox11.SelectedIndexChanged, ComboBox12.SelectedIndexChanged, ComboBox13.SelectedIndexChanged, ComboBox14.SelectedIndexChanged, ComboBox15.SelectedIndexChanged, ComboBox18.SelectedIndexChanged, ComboBox17.SelectedIndexChanged
        indexchange = 1
        index_change()
    End Sub

    Private Sub Check_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged, CheckBox2.CheckedChanged, CheckBox3.CheckedChanged, CheckBox4.CheckedChanged, CheckBox7.CheckedChanged, CheckBox9.CheckedChanged, CheckBox10.CheckedChanged, CheckBox11.CheckedChanged, CheckBox12.CheckedChanged, CheckBox14.CheckedChanged, CheckBox16.CheckedChanged, CheckBox17.CheckedChanged, CheckBox18.CheckedChanged, CheckBox19.CheckedChanged, CheckBox21.CheckedChanged, CheckBox22.CheckedChanged, CheckBox23.CheckedChanged, CheckBox25.CheckedChanged
        indexchange = 1
        index_change()
    End Sub

    ''' <summary>
    ''' Puts the form back into the needs-Check state. Save is enabled, Quick and Report are greyed
    ''' and disabled, the results panel is hidden, and Check is enabled. If the panel was open
    ''' (check_butt_id = -1), the layout shifts back as in the deactivate handler, but the image is
    ''' redrawn only when draw_mode is 1.
    ''' </summary>
    Public Sub index_change()
        SaveToolStripMenuItem.Enabled = True
        QuickButton.Enabled = False
        QuickButton.BackColor = Color.LightGray
        If check_butt_id = -1 Then
            check_butt_id = check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
            If draw_mode = 1 Then
                Main_Image()
            End If
        End If
        Panel2.Visible = False
        Report_Button.Enabled = False
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = True
        Check_Button.BackColor = Color.DarkGray
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Chr(13) & Chr(10) puts the requirement on its own line below the heading.
        MessageBox.Show("Per IBC Section 1807.2.3:" & Chr(13) & Chr(10) & "- Factor of Safety for sliding and overturning without seismic loads must be equal to or greater than 1.5", "Tips: Factor of Safety w/o seismic")
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MessageBox.Show("Per IBC Section 1807.2.3:" & Chr(13) & Chr(10) & "- Factor of Safety  for sliding and overturning with seismic loads must be equal to or greater than 1.1", "Tips: Factor of Safety w/ seismic")
    End Sub

    ''' <summary>
    ''' HelpPic is one shared dialog. Each picture tip sets both its title and its image before
    ''' ShowDialog, so nothing from a previous tip remains.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        HelpPic.Text = "Tips: Neglect soil over toe for toe design"
        HelpPic.PictureBox1.Image = My.Resources.NeglectSoilOverToe
        HelpPic.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        HelpPic.Text = "Tips: Neglect bearing at heel for heel design"
        HelpPic.PictureBox1.Image = My.Resources.NeglectBearingHeel
        HelpPic.ShowDialog()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MessageBox.Show("Applying a moment (direct moment or eccentric axial loads) at the top of the stem requires vertical bars to be developed at the top.", "Tips: Developed vertical bars at the top of the stem")
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MessageBox.Show("Specify the depth of soil over the footing toe which may be removed and should not be included in any calculations.", "Tips: Depth of soil over toe to ignore")
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        HelpPic.Text = "Tips: Apply passive pressure only to key"
        HelpPic.PictureBox1.Image = My.Resources.PassivePressureOnKey
        HelpPic.ShowDialog()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        HelpPic.Text = "Tips: Angle of external friction"
        HelpPic.PictureBox1.Image = My.Resources.ExternalFrictionDeltaAngle
        HelpPic.ShowDialog()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MessageBox.Show("When water table exists, the following information would be needed. Usually, the geotechnical report will provide this information.", "Tips: Information due to existence of water table")
    End Sub

    Private Sub Button9_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The text describes how the sliding check combines friction and passive resistance
        ' depending on the related check box.
        MessageBox.Show("If checked, RTWall will take the larger of friction force and passive pressure resultant force to resist sliding; otherwise, both friction force and passive pressure resultant force will be combined to resist sliding.", "Tips: Combining sliding resistant forces")
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        HelpPic.Text = "Tips: Restrained against sliding"
        HelpPic.PictureBox1.Image = My.Resources.SlidingRestrained
        HelpPic.ShowDialog()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        HelpPic.Text = "Tips: Adjust active-side pressure on to key"
        HelpPic.PictureBox1.Image = My.Resources.AdjustActivePressureOnKey
        HelpPic.ShowDialog()
    End Sub

    Private Sub ReToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens LicRenewal modally with this form as its owner.
        LicRenewal.ShowDialog(Me)
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if releasing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
