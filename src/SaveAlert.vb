Public Class SaveAlert

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        indexchange = 0
        Me.Close()
        ' Posted, so that MainForm closes once this dialog's modal loop has ended (under Mono a
        ' close inside it is lost).
        MainForm.BeginInvoke(New MethodInvoker(AddressOf MainForm.Close))
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Gives control back to MainForm before this prompt closes.
        MainForm.Enabled = True
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        MainForm.TabControl1.SelectedIndex = 0
        ' From here on a failing step ends the save with a message, and both forms stay open.
        On Error GoTo errhandle
        If open_file = True Then
            ' The inputs are written beside the open file first, and replace it only once written.
            filepath = open_file_path & ".new"
            filesave(5)
            IO.File.Delete(open_file_path)
            IO.File.Move(filepath, open_file_path)
            filepath = open_file_path
        Else
            SaveFileDialog1.InitialDirectory = "C:\"
            If dirpath <> "" Then
                SaveFileDialog1.InitialDirectory = dirpath
            End If
            If filename <> "" Then
                SaveFileDialog1.FileName = filename
            End If
            SaveFileDialog1.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                filepath = SaveFileDialog1.FileName
                dirpath = IO.Path.GetDirectoryName(filepath)
                filename = IO.Path.GetFileName(filepath)
                filesave(5)
            End If
        End If
        Me.Close()
        ' Posted, as in Button2_Click.
        MainForm.BeginInvoke(New MethodInvoker(AddressOf MainForm.Close))
        Exit Sub

errhandle:
        MessageBox.Show("The file could not be saved: " & Err.Description, "RTWall Save Error")
    End Sub
End Class
