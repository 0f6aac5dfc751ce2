Imports System.ComponentModel
Imports System.IO
Imports System.Math
Imports System.Net

Partial Public Class MainForm
    Inherits Form

    'STEEL REINFORCEMENT
    Private Sub TextBox52_validating(sender As Object, e As EventArgs) Handles TextBox52.Validating

        ' The cover limits depend on the material: concrete is checked against the thickness in
        ' TextBox24 and masonry against the size in ComboBox9, both in inches. The ElseIf chain
        ' stops at the first rule that fails, so a cover under 2 is reset to 2 before the upper
        ' limit is ever tested.
        If ComboBox1.Text = "Reinforced Concrete" And Val(TextBox52.Text) < 2 Then
            errmess = "Concrete cover is too small!"
            ' The notice text and a screen position are stored before ErrorMessage is shown. The
            ' position adds the offsets of the form, tab control and group box to the box's own
            ' offset, then moves 10 px right and 70 px down, so the notice lands beside the input.
            errmessx = Me.Left + TabControl1.Left + GroupBox17.Left + TextBox52.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox17.Top + TextBox52.Top + 70
            ErrorMessage.Show()
            ' The box gets the limit value and turns red. The Else branch turns it black again
            ' once a later entry passes every rule.
            TextBox52.Text = "2"
            TextBox52.ForeColor = Color.Red
        ElseIf ComboBox1.Text = "Reinforced Concrete" And Val(TextBox52.Text) > Val(TextBox24.Text) - 2 Then
            errmess = "Concrete cover is greater than memeber thickness!"
            errmessx = Me.Left + TabControl1.Left + GroupBox17.Left + TextBox52.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox17.Top + TextBox52.Top + 70
            ErrorMessage.Show()
            ' Str puts a leading blank before a positive number. Example: a 12 in thickness with a
            ' cover of 11 resets the box to " 10".
            TextBox52.Text = Str(Val(TextBox24.Text) - 2)
            TextBox52.ForeColor = Color.Red
        ElseIf ComboBox1.Text = "Reinforced Masonry" And Val(TextBox52.Text) < 2 Then
            errmess = "Masonry cover is too small!"
            errmessx = Me.Left + TabControl1.Left + GroupBox17.Left + TextBox52.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox17.Top + TextBox52.Top + 70
            ErrorMessage.Show()
            TextBox52.Text = "2"
            TextBox52.ForeColor = Color.Red
        ElseIf ComboBox1.Text = "Reinforced Masonry" And Val(TextBox52.Text) > Val(ComboBox9.Text) - 2 Then
            errmess = "Masonry cover is greater than memeber thickness!"
            errmessx = Me.Left + TabControl1.Left + GroupBox17.Left + TextBox52.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox17.Top + TextBox52.Top + 70
            ErrorMessage.Show()
            ' The masonry upper limit is the chosen block size minus 2. Example: an 8 in block
            ' with a cover of 7 becomes " 6".
            TextBox52.Text = Str(Val(ComboBox9.Text) - 2)
            TextBox52.ForeColor = Color.Red
        Else
            TextBox52.ForeColor = Color.Black
        End If
        ' The sketch is redrawn only when draw_mode is 1, so with any other value the handlers in
        ' this file update their boxes without redrawing.
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' ComboBox17 enters the sketch only as label text, so a new bar size needs no check, just a
    ''' redraw.
    ''' </summary>
    Private Sub ComboBox17_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox17.SelectedIndexChanged
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    Private Sub TextBox63_validating(sender As Object, e As EventArgs) Handles TextBox63.Validating
        ' Val gives 0 for blank or non-numeric text, so those entries are also raised to the 3 in
        ' minimum. No upper limit is checked.
        If Val(TextBox63.Text) < 3 Then
            errmess = "Bar spacing is too small!"
            errmessx = Me.Left + TabControl1.Left + GroupBox17.Left + TextBox63.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox17.Top + TextBox63.Top + 70
            ErrorMessage.Show()
            TextBox63.Text = "3"
            TextBox63.ForeColor = Color.Red
        Else
            TextBox63.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    Private Sub TextBox62_validating(sender As Object, e As EventArgs) Handles TextBox62.Validating
        ' The second stem layer has only an upper limit, which is the concrete thickness minus 2.
        ' No minimum is checked, and the material choice is not looked at.
        If Val(TextBox62.Text) > Val(TextBox24.Text) - 2 Then
            errmess = "Concrete cover is greater than memeber thickness!"
            errmessx = Me.Left + TabControl1.Left + GroupBox17.Left + TextBox62.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox17.Top + TextBox62.Top + 70
            ErrorMessage.Show()
            TextBox62.Text = Str(Val(TextBox24.Text) - 2)
            TextBox62.ForeColor = Color.Red
        Else
            TextBox62.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    Private Sub ComboBox13_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox13.SelectedIndexChanged
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    Private Sub TextBox50_validating(sender As Object, e As EventArgs) Handles TextBox50.Validating
        If Val(TextBox50.Text) < 3 Then
            errmess = "Bar spacing is too small!"
            errmessx = Me.Left + TabControl1.Left + GroupBox17.Left + TextBox50.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox17.Top + TextBox50.Top + 70
            ErrorMessage.Show()
            TextBox50.Text = "3"
            TextBox50.ForeColor = Color.Red
        Else
            TextBox50.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' Unchecking resets the footing transverse bar to #4 at 12 in and locks both boxes. Checking
    ''' unlocks them and keeps whatever they hold.
    ''' </summary>
    Private Sub CheckBox25_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox25.CheckedChanged
        If CheckBox25.Checked = True Then
            ComboBox12.Enabled = True
            TextBox58.Enabled = True
        Else
            ComboBox12.Text = "#4"
            ComboBox12.Enabled = False
            TextBox58.Text = "12"
            TextBox58.Enabled = False
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' The footing bar inputs sit in GroupBox18, so the notice position is built from that group
    ''' box instead of GroupBox17.
    ''' </summary>
    Private Sub TextBox55_validating(sender As Object, e As EventArgs) Handles TextBox55.Validating
        If Val(TextBox55.Text) < 3 Then
            errmess = "Bar spacing is too small!"
            errmessx = Me.Left + TabControl1.Left + GroupBox18.Left + TextBox55.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox18.Top + TextBox55.Top + 70
            ErrorMessage.Show()
            TextBox55.Text = "3"
            TextBox55.ForeColor = Color.Red
        Else
            TextBox55.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    Private Sub TextBox61_validating(sender As Object, e As EventArgs) Handles TextBox61.Validating
        If Val(TextBox61.Text) < 3 Then
            errmess = "Bar spacing is too small!"
            errmessx = Me.Left + TabControl1.Left + GroupBox18.Left + TextBox61.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox18.Top + TextBox61.Top + 70
            ErrorMessage.Show()
            TextBox61.Text = "3"
            TextBox61.ForeColor = Color.Red
        Else
            TextBox61.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    Private Sub TextBox58_validating(sender As Object, e As EventArgs) Handles TextBox58.Validating
        If Val(TextBox58.Text) < 3 Then
            errmess = "Bar spacing is too small!"
            errmessx = Me.Left + TabControl1.Left + GroupBox18.Left + TextBox58.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox18.Top + TextBox58.Top + 70
            ErrorMessage.Show()
            TextBox58.Text = "3"
            TextBox58.ForeColor = Color.Red
        Else
            TextBox58.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    Private Sub TextBox59_validating(sender As Object, e As EventArgs) Handles TextBox59.Validating
        ' The footing bar covers are limited to the footing thickness in TextBox33 minus 1 in, not
        ' minus 2 as in the stem rules. Example: a 12 in footing with a cover of 12 becomes " 11".
        If Val(TextBox59.Text) > Val(TextBox33.Text) - 1 Then
            errmess = "Concrete cover is greater than memeber thickness!"
            errmessx = Me.Left + TabControl1.Left + GroupBox18.Left + TextBox59.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox18.Top + TextBox59.Top + 70
            ErrorMessage.Show()
            TextBox59.Text = Str(Val(TextBox33.Text) - 1)
            TextBox59.ForeColor = Color.Red
        Else
            TextBox59.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    Private Sub ComboBox11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox11.SelectedIndexChanged
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    Private Sub TextBox57_validating(sender As Object, e As EventArgs) Handles TextBox57.Validating
        If Val(TextBox57.Text) > Val(TextBox33.Text) - 1 Then
            errmess = "Concrete cover is greater than memeber thickness!"
            errmessx = Me.Left + TabControl1.Left + GroupBox18.Left + TextBox57.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox18.Top + TextBox57.Top + 70
            ErrorMessage.Show()
            TextBox57.Text = Str(Val(TextBox33.Text) - 1)
            TextBox57.ForeColor = Color.Red
        Else
            TextBox57.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    Private Sub ComboBox12_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox12.SelectedIndexChanged
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' Main_Image sizes the sketch from the picture box and chooses its width share and labels by
    ''' the selected tab, so a resize or a tab change both need a redraw.
    ''' </summary>
    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    'MENU STRIP
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        ' saveas becomes 1 only when the path was just picked in the dialog. That value stops the
        ' saved notice from appearing.
        Dim saveas As Integer

        saveas = 0
        ' open_file is set True after a successful Open, Save As or first Save. Once it is True,
        ' later saves go through the replace-in-place branch.
        If open_file = True Then
            Dim DelFileName = open_file_path
            ' The inputs are written beside the open file first, and replace it only once written.
            filepath = open_file_path & ".new"
            filesave(1)
            ' File.Move throws if the destination already exists, so the old file is deleted
            ' before the new one is moved onto its name.
            If DelFileName.Length > 0 Then File.Delete(DelFileName)
            File.Move(filepath, DelFileName)
            ' filepath is set back to the real file name, because filesave wrote to the ".new"
            ' path.
            filepath = open_file_path
            SaveToolStripMenuItem.Enabled = False
        Else
            ' The default inputs file is never treated as the user's file. Clearing the path makes
            ' Save ask for a location instead of overwriting the defaults.
            If filepath = appPath & "\DefaultInput.txt" Then filepath = ""
            If filepath = "" Then
                TabControl1.SelectedIndex = 0
                ' From here to the end of the handler, any run-time error moves on to the next
                ' statement and does not stop the handler.
                On Error Resume Next
                SaveFileDialog1.InitialDirectory = "C:\"
                SaveFileDialog1.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
                ' Cancel leaves filepath empty, so the next Save shows the dialog again.
                If SaveFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                filepath = SaveFileDialog1.FileName
                dirpath = Path.GetDirectoryName(filepath)
                filename = Path.GetFileName(filepath)
                saveas = 1
            End If
            filesave(1)
            open_file = True
            open_file_path = filepath
            ' The saved notice appears only when writing to a path that was already known, not
            ' right after the user picked one.
            If saveas = 0 Then
                FileSaved.StartPosition = FormStartPosition.Manual
                ' This centres the notice on the form. Example: a form at left 100 and 1000 px
                ' wide, with a 300 px notice, gives 100 + 500 - 150 = 450.
                FileSaved.Left = Me.Left + 0.5 * Me.Width - 0.5 * FileSaved.Width
                FileSaved.Top = Me.Top + 0.5 * Me.Height - 0.5 * FileSaved.Height
                FileSaved.Show()
            End If
        End If
    End Sub
    Private Sub ResetLicenseToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim currdir As System.String
        Dim usrfilepath As System.String
        Dim DelFileName As System.String

        ' License.txt is looked for in the folder of the running executable.
        currdir = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)  'find current directory
        usrfilepath = currdir & "\License.txt"
        If Lic_Type = "Online" Then
            ' PerformClick runs the Deactivate item's Click handler before it returns, so an
            ' online license is deactivated before the file is deleted.
            DeactivateToolStripMenuItem.PerformClick()
        End If
        If My.Computer.FileSystem.FileExists(usrfilepath) Then 'delete
            DelFileName = usrfilepath
            File.Delete(DelFileName)
        End If
        LicenseToolStripMenuItem.Visible = False
        order_info.ShowDialog()
        ' ShowDialog blocks, so the restart waits until order_info is closed.
        Application.Restart()
    End Sub
    Private Sub UnlockStudentLicenseToolStripMenuItem_Click(sender As Object, e As EventArgs)
        student_verify.Show()
    End Sub
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs)

    End Sub
    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        ' Run-time errors anywhere in this handler move on to the next statement.
        On Error Resume Next
        ' The file name is cleared so the dialog does not offer the last one. The folder falls
        ' back to C:\ unless a folder from an earlier open or save is known.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.InitialDirectory = "C:\"
        If dirpath <> "" Then
            OpenFileDialog1.InitialDirectory = dirpath
        End If
        OpenFileDialog1.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            filepath = OpenFileDialog1.FileName
            dirpath = Path.GetDirectoryName(filepath)
            filename = Path.GetFileName(filepath)
            openfile(3)
            ' indexchange is reset after loading, so the load itself does not count as an unsaved
            ' change. An exit with indexchange above 0 shows SaveAlert.
            indexchange = 0
            open_file = True
            open_file_path = filepath

            ' After a load, the quick and report buttons are greyed out and only the check button
            ' stays active.
            QuickButton.Enabled = False
            QuickButton.BackColor = Color.LightGray
            ' When check_butt_id is -1 it becomes 1, and the button and the picture box each grow
            ' by Panel2's width so they take its place. The sketch is then redrawn at the new
            ' width.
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

        End If

        ' The redraw also runs when the dialog is cancelled.
        Main_Image()
    End Sub
    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        ' Save As opens on the first tab and offers the last folder and file name when they are
        ' known.
        TabControl1.SelectedIndex = 0
        On Error Resume Next
        SaveFileDialog1.InitialDirectory = "C:\"
        If dirpath <> "" Then
            SaveFileDialog1.InitialDirectory = dirpath
        End If
        If filename <> "" Then
            SaveFileDialog1.FileName = filename
        End If
        SaveFileDialog1.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If SaveFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            filepath = SaveFileDialog1.FileName
            dirpath = Path.GetDirectoryName(filepath)
            filename = Path.GetFileName(filepath)
            ' Save, Save As and Set Default pass 1, 2 and 4 to filesave.
            filesave(2)
            open_file = True
            open_file_path = filepath
        End If
    End Sub
    Private Sub SetDefaultToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetDefaultToolStripMenuItem.Click
        ' Any old defaults file is deleted first, then the current inputs are written under that
        ' name and a centred notice is shown.
        If My.Computer.FileSystem.FileExists(appPath & "\DefaultInput.txt") Then
            File.Delete(appPath & "\DefaultInput.txt")
        End If
        filepath = appPath & "\DefaultInput.txt"
        filesave(4)
        FileSavedAsDefault.StartPosition = FormStartPosition.Manual
        FileSavedAsDefault.Left = Me.Left + 0.5 * Me.Width - 0.5 * FileSavedAsDefault.Width
        FileSavedAsDefault.Top = Me.Top + 0.5 * Me.Height - 0.5 * FileSavedAsDefault.Height
        FileSavedAsDefault.Show()
    End Sub
    Private Sub ExitToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem1.Click
        Dim web As New WebClient
        Dim url As System.String
        Dim Decision As System.String

        ' With Online True and a connection, the deactivate request is sent first. A reply of "o"
        ' leads to a second, activate request, and "d" or "n" pass silently. Any other reply, or
        ' no connection, shows a message and exit carries on.
        If Online = True Then
            If InternetConnection() = True Then
                url = My.Settings.LicenceServer & "/product/RTWall/deactivate.php?orderid=" +
                  Order_ID + "&code=" + Sec_Code + "&type=i&hid=" + CPUid


                Decision = web.DownloadString(url)
                If Decision = "o" Then
                    url = My.Settings.LicenceServer & "/product/RTWall/activate.php?orderid=" +
                        Order_ID + "&code=" + Sec_Code + "&type=i&hid=" + CPUid

                    ' The activate request is sent by opening the URL as a stream.
                    Dim stream As Stream = web.OpenRead(url)
                Else
                    If Decision <> "d" And Decision <> "n" And Decision <> "o" Then
                        MessageBox.Show("Not matching information; your license will remian active for this computer.", "RTWall Closing Error")
                    End If
                End If
            Else
                MessageBox.Show("No internet connection; your license will remian active for this computer.", "RTWall Deactivation Error")
            End If
        End If

        'Check for save
        If indexchange > 0 Then
            SaveAlert.StartPosition = FormStartPosition.Manual
            SaveAlert.Left = Me.Left + 0.5 * Me.Width - 0.5 * SaveAlert.Width
            SaveAlert.Top = Me.Top + 0.5 * Me.Height - 0.5 * SaveAlert.Height
            SaveAlert.ShowDialog()
        Else
            ' Close raises MainForm_Closing below, which repeats the server exchange when Online
            ' is True.
            Close()
        End If
    End Sub
    Private Sub MainForm_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        Dim web As New WebClient
        Dim url As System.String
        Dim Decision As System.String

        If Online = True Then
            If InternetConnection() = True Then
                url = My.Settings.LicenceServer & "/product/RTWall/deactivate.php?orderid=" +
                        Order_ID + "&code=" + Sec_Code + "&type=i&hid=" + CPUid

                Decision = web.DownloadString(url)
                If Decision = "o" Then
                    url = My.Settings.LicenceServer & "/product/RTWall/activate.php?orderid=" +
                        Order_ID + "&code=" + Sec_Code + "&type=i&hid=" + CPUid

                    Dim stream As Stream = web.OpenRead(url)
                Else
                    If Decision <> "d" And Decision <> "n" And Decision <> "o" Then
                        MessageBox.Show("Not matching information; your license will remian active for this computer.", "RTWall Closing Error")
                    End If
                End If
            Else
                MessageBox.Show("No internet connection; your license will remian active for this computer.", "RTWall Closing Error")
            End If
        End If

        ' With changes pending and direct_exit False, the alert is shown and the close is
        ' cancelled. A later close gets through only when direct_exit is True or indexchange is 0.
        If direct_exit = False And indexchange > 0 Then
            SaveAlert.StartPosition = FormStartPosition.Manual
            SaveAlert.Left = Me.Left + 0.5 * Me.Width - 0.5 * SaveAlert.Width
            SaveAlert.Top = Me.Top + 0.5 * Me.Height - 0.5 * SaveAlert.Height
            SaveAlert.ShowDialog()
            e.Cancel = True
        End If
    End Sub
    Private Sub ManualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManualToolStripMenuItem.Click
        shell_open("http://licensing.example/product/download.php?isbn=520080625M") 'open the author webpage

    End Sub
    Private Sub CheckForUpdatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        ' CheckUpdate is set to 1 before the check, and the version check runs only when a
        ' connection is found.
        CheckUpdate = 1
        If InternetConnection() = True Then VersionCheck.CheckVersion()
    End Sub

    'ABOUT STRIP
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        shell_open("http://licensing.example/product/download.php?isbn=520080625") 'open the author webpage
    End Sub
    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click

        ' The About form is centred on the main form in the same way as the notices, and it is
        ' shown modally.
        About.StartPosition = FormStartPosition.Manual
        About.Left = Me.Left + 0.5 * Me.Width - 0.5 * About.Width
        About.Top = Me.Top + 0.5 * Me.Height - 0.5 * About.Height
        About.ShowDialog()
    End Sub

    'LICENSE STRIP
    Private Sub ActivateToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Without a connection only a message is shown. Otherwise the stored order id and code are
        ' passed to Online_check, and no_run follows.
        If InternetConnection() = False Then
            MessageBox.Show("Please connect to internet and try again.", "RTWall No Internet Connection Error")
        Else
            Online_check(Order_ID, Sec_Code)
            no_run()
        End If
    End Sub

End Class
