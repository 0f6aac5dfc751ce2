''' <summary>
''' Dialog choosing 2 to 5 stem sections, numbered from the bottom.
''' </summary>
Public Class Stepped

    ''' <summary>
    ''' Shows the group box of each chosen section. A change made while the dialog is shown is
    ''' the user's and marks the input as changed.
    ''' </summary>
    Private Sub ComboBox1_TextChanged(sender As Object, e As EventArgs) Handles ComboBox1.TextChanged
        Dim n As Integer = Val(ComboBox1.Text)
        GroupBox1.Visible = n >= 1
        GroupBox2.Visible = n >= 2
        GroupBox3.Visible = n >= 3
        GroupBox4.Visible = n >= 4
        GroupBox5.Visible = n >= 5
        If Visible Then indexchange = 1
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
End Class
