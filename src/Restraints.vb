''' <summary>
''' Lateral restraints of the stem (EFP mode, CheckBox6 / LinkLabel2): ComboBox1 the number of
''' restraints (1 to 5), TextBox1-5 their depths below the top of the stem in ft (TextBox1 the
''' highest), CheckBox1 a pinned stem base. inputdata and Main_Image read the controls.
''' </summary>
Public Class Restraints

    Private Sub ComboBox1_TextChanged(sender As Object, e As EventArgs) Handles ComboBox1.TextChanged
        ' Only the depths of the chosen number of restraints can be entered.
        Dim n As Integer = Val(ComboBox1.Text)
        TextBox2.Enabled = n >= 2
        TextBox3.Enabled = n >= 3
        TextBox4.Enabled = n >= 4
        TextBox5.Enabled = n >= 5
        Changed(sender, e)
    End Sub

    ''' <summary>
    ''' Changes made while the dialog is shown are the user's. The values MainForm and the input
    ''' files write while it is hidden do not count.
    ''' </summary>
    Private Sub Changed(sender As Object, e As EventArgs) Handles TextBox1.TextChanged, TextBox2.TextChanged,
        TextBox3.TextChanged, TextBox4.TextChanged, TextBox5.TextChanged, CheckBox1.CheckedChanged
        If Visible Then indexchange = 1
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
