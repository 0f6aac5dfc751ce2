''' <summary>
''' Help > About: the program name and its version (Major.Minor.Build, as in the report).
''' </summary>
Public Class About
    Private Sub About_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim v As Version = Reflection.Assembly.GetExecutingAssembly().GetName().Version
        Label2.Text = "Version " & v.Major & "." & v.Minor & "." & v.Build
    End Sub
End Class
