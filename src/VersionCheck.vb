''' <summary>
''' The update check, at start-up (CheckUpdate = 0: silent when up to date) and from Help > Check for
''' Updates (CheckUpdate = 1). version.php answers the newest version as text, e.g. "1.8.11".
''' </summary>
Module VersionCheck

    Public Sub CheckVersion()
        Dim newest As Version
        Try
            Using Client As New System.Net.WebClient
                newest = New Version(Client.DownloadString(My.Settings.LicenceServer & "/product/RTWall/version.php").Trim())
            End Using
        Catch ex As Exception
            If CheckUpdate = 1 Then MessageBox.Show("The update server could not be reached.", "RTWall Update Checker")
            Exit Sub
        End Try
        ' Major, Minor and Build are compared, as the report prints the version.
        Dim v As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        If New Version(newest.Major, newest.Minor, Math.Max(newest.Build, 0)) > New Version(v.Major, v.Minor, v.Build) Then
            update_yes.ShowDialog()
        ElseIf CheckUpdate = 1 Then
            MessageBox.Show("You have the latest version of RTWall.", "RTWall Update Checker")
        End If
    End Sub

End Module
