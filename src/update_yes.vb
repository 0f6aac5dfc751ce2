''' <summary>
''' A small form that, from its link label, passes a fixed web address to shell_open to open a
''' download page. A button closes the form, and loading it sets a fixed background colour.
''' </summary>
Public Class update_yes
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        shell_open("http://secure.vendor.example/product/download.php?isbn=520080625")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub update_yes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = System.Drawing.Color.FromArgb(164, 184, 193)
    End Sub
End Class
