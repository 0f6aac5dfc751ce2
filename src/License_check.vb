''' <summary>
''' The licence checks called from MainForm after License.txt is read, after registration and from
''' the License menu. Each check only sets the licence flags; no_run then derives run_ok from them.
''' Server replies: trial.php and edu.php answer "y" (valid), "e" (expired) or "v" (student e-mail
''' not yet confirmed); activate.php answers "a" (activated), "u" (in use on another computer) or
''' "e" (expired); offline.php with offline=1 answers "y" (checked out). Anything else is a refusal.
''' </summary>
Module License_check

    ''' <summary>
    ''' Set by Trial_check and Edu_check; reset at each check.
    ''' </summary>
    Public TrialOK As Boolean
    Public EduOK As Boolean

    ''' <summary>
    ''' run_ok is True only while the licence type read from License.txt has a valid check behind it.
    ''' </summary>
    Public Sub no_run()
        run_ok = (Lic_Type = "Trial" And TrialOK) Or (Lic_Type = "Educational" And EduOK) Or
            (Lic_Type = "USB" And (USBperm Or USBtemp)) Or (Lic_Type = "Online" And (Online Or Offline))
    End Sub

    ''' <summary>
    ''' The licence server's reply to one request under product/RTWall/, or "" when it cannot be
    ''' reached.
    ''' </summary>
    Friend Function server_reply(ByVal request As String) As String
        Try
            Using Client As New System.Net.WebClient
                Return Client.DownloadString(My.Settings.SecureLicenceServer & "/product/RTWall/" & request)
            End Using
        Catch ex As System.Net.WebException
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Messages are shown over the form named by caller when it is open.
    ''' </summary>
    Private Sub refuse(ByVal caller As String, ByVal reply As String, ByVal what As String)
        Dim msg As String = "Your " & what & " could not be confirmed by the license server."
        If reply = "" Then msg = "Please connect to internet and try again."
        If reply = "e" Then msg = "Your " & what & " has expired."
        If reply = "v" Then msg = "Please confirm your student e-mail first (License > Unlock Student License)."
        If reply = "u" Then msg = "Your license is active on another computer. Please deactivate it there first."
        Dim owner As Form = Application.OpenForms(caller)
        If owner IsNot Nothing AndAlso owner.IsDisposed Then owner = Nothing
        MessageBox.Show(owner, msg, "RTWall License Error")
    End Sub

    Public Sub Trial_check(ByVal CPUid As String, ByVal caller As String)
        Dim con As String = server_reply("trial.php?hid=" & CPUid & "&type=i")
        TrialOK = (con = "y")
        If Not TrialOK Then refuse(caller, con, "trial period")
    End Sub

    Public Sub Edu_check(ByVal email As String, ByVal CPUid As String, ByVal caller As String)
        Dim con As String = server_reply("edu.php?email=" & Uri.EscapeDataString(email) & "&hid=" & CPUid & "&type=i")
        EduOK = (con = "y")
        If Not EduOK Then refuse(caller, con, "educational license")
    End Sub

    ''' <summary>
    ''' Online=True with the menu as Deactivate's "d" branch undoes it. A valid 48-hour checkout on
    ''' this machine counts without asking the server.
    ''' </summary>
    Public Sub Online_check(ByVal Order_ID As String, ByVal Sec_Code As String)
        Dim con As String = "a"
        Offline = offline_valid()
        If Not Offline Then
            con = server_reply("activate.php?orderid=" & Order_ID & "&code=" & Sec_Code & "&type=i&hid=" & CPUid)
        End If
        Online = (con = "a")
        MainForm.ActivateToolStripMenuItem.Enabled = Not Online
        MainForm.DeactivateToolStripMenuItem.Enabled = Online
        MainForm.HrsOfflineCheckoutToolStripMenuItem.Enabled = Online And Not Offline
        MainForm.Return48hrsOfflineLicenseToolStripMenuItem.Enabled = Offline
        If Not Online Then refuse("MainForm", con, "license")
    End Sub

    Friend Function app_file(ByVal name As String) As String
        Return IO.Path.GetDirectoryName(Application.ExecutablePath) & "\" & name
    End Function

    ''' <summary>
    ''' Local-clock epoch seconds of the file's creation time, computed as the Return handler does.
    ''' </summary>
    Private Function checkout_time(ByVal file As String) As Integer
        Dim mydate As System.DateTime = System.IO.File.GetCreationTime(file)
        Dim file_time As Date = Date.Parse(mydate)
        Return CInt((file_time - New System.DateTime(1970, 1, 1, 0, 0, 0)).TotalSeconds)
    End Function

    ''' <summary>
    ''' The value of a tag line in an offline file: tag in columns 1-4, encrypted value from column 10.
    ''' </summary>
    Private Function offline_value(ByVal file As String, ByVal tag As String, ByVal key As String) As String
        For Each s As String In IO.File.ReadAllLines(file)
            If Mid(s, 1, 4) = tag Then Return New Simple3Des(key).DecryptData(Mid(s, 10, 75))
        Next
        Return ""
    End Function

    ''' <summary>
    ''' The Return handler's checks (both copies agree, this machine, file 1 not replaced), and the
    ''' checkout is less than 48 hours old.
    ''' </summary>
    Private Function offline_valid() As Boolean
        Dim f1 As String = app_file("OfflineCheckOut1.txt"), f2 As String = app_file("OfflineCheckOut2.txt")
        Try
            Dim t As Integer = checkout_time(f1)
            Dim age As Double = (Now - New System.DateTime(1970, 1, 1, 0, 0, 0)).TotalSeconds - t
            Return offline_value(f1, "HRD1", "<ENCRYPTION_KEY_1>") = CPUid And offline_value(f1, "HRD2", "<ENCRYPTION_KEY_2>") = CPUid And
                offline_value(f2, "DTM1", "<ENCRYPTION_KEY_1>") = CStr(t) And offline_value(f2, "DTM2", "<ENCRYPTION_KEY_2>") = CStr(t) And
                age >= 0 And age < 48 * 3600
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' On the server's "y", writes OfflineCheckOut1.txt (HRD1/HRD2: CPUid) and then
    ''' OfflineCheckOut2.txt (DTM1/DTM2: file 1's creation time), each value encrypted with key 1 / 2.
    ''' </summary>
    Public Sub Offline_checkout()
        Dim f1 As String = app_file("OfflineCheckOut1.txt"), f2 As String = app_file("OfflineCheckOut2.txt")
        If server_reply("offline.php?orderid=" & Order_ID & "&code=" & Sec_Code & "&type=i&hid=" & CPUid & "&offline=1") <> "y" Then
            MessageBox.Show("The license server did not allow an offline checkout.", "RTWall Offline Checkout Error")
            Exit Sub
        End If
        ' A new file 1 gets a new creation time.
        If IO.File.Exists(f1) Then IO.File.Delete(f1)
        write_tags(f1, "HRD", CPUid)
        write_tags(f2, "DTM", CStr(checkout_time(f1)))
        Offline = True
        MainForm.HrsOfflineCheckoutToolStripMenuItem.Enabled = False
        MainForm.Return48hrsOfflineLicenseToolStripMenuItem.Enabled = True
        MessageBox.Show("Your license is checked out to this computer for 48 hours.", "RTWall Offline Checkout")
    End Sub

    Private Sub write_tags(ByVal file As String, ByVal tag As String, ByVal value As String)
        Dim n As Integer = FreeFile()
        FileOpen(n, file, OpenMode.Output)
        PrintLine(n, tag & "1     " & New Simple3Des("<ENCRYPTION_KEY_1>").EncryptData(value))
        PrintLine(n, tag & "2     " & New Simple3Des("<ENCRYPTION_KEY_2>").EncryptData(value))
        FileClose(n)
    End Sub

    ''' <summary>
    ''' KFUNC with each argument as its 16-bit unsigned value; the reply's low word goes to
    ''' ReturnValue1 and its high word to ReturnValue2.
    ''' </summary>
    Friend Sub ktask(ByVal a1 As Integer, ByVal a2 As Integer, ByVal a3 As Integer, ByVal a4 As Integer)
        Dim r As Integer = KFUNC(a1 And &HFFFF, a2 And &HFFFF, a3 And &HFFFF, a4 And &HFFFF)
        ReturnValue1 = r And &HFFFF
        ReturnValue2 = (r >> 16) And &HFFFF
    End Sub

    Private Function rotl(ByVal v As Integer, ByVal n As Integer) As Integer
        Dim i As Integer = v << n
        Return (i And &HFFFF) Or (i >> 16)
    End Function

    ''' <summary>
    ''' True when our KEYLOK key answers the validate sequence with the client id codes; read access is
    ''' then authorised and NSerial holds its serial number. Without the key library there is no key.
    ''' </summary>
    Friend Function key_found() As Boolean
        Try
            ktask(KLCHECK, ValidateCode1, ValidateCode2, ValidateCode3)
            Dim lo As Integer = ReturnValue1, hi As Integer = ReturnValue2
            ktask(rotl(lo, hi And 7) Xor (READCODE3 And &HFFFF) Xor hi, rotl(hi, lo And 15), lo Xor hi, 0)
            If ReturnValue1 <> (ClientIDCode1 And &HFFFF) Or ReturnValue2 <> (ClientIDCode2 And &HFFFF) Then Return False
            ktask(READAUTH, READCODE1, READCODE2, READCODE3)
            ktask(GETSerialNumber, 0, 0, 0)
            NSerial = ReturnValue1
            s_number = CStr(NSerial)
            Return True
        Catch ex As DllNotFoundException
        Catch ex As EntryPointNotFoundException
        Catch ex As BadImageFormatException
        End Try
        Return False
    End Function

    ''' <summary>
    ''' A key with no lease date is permanent (USBperm); one whose lease runs is temporary (USBtemp).
    ''' CKLEASEDATE gives 65534 expired, 65533 clock set back, 65532 no lease date, 65531/65530 bad dates.
    ''' </summary>
    Public Sub USB_check(ByVal Order_ID As String)
        USBperm = False
        USBtemp = False
        NoLock = 0
        Expired = 0
        If Not key_found() Then
            NoLock = 1
            MessageBox.Show("The RTWall USB key for order " & Order_ID & " was not found. Please insert it and restart the program.", "RTWall License Error")
            Exit Sub
        End If
        ktask(CKLEASEDATE, 0, 0, 0)
        If ReturnValue2 = 65532 Then
            USBperm = True
        ElseIf ReturnValue2 < 65530 Then
            USBtemp = True
        Else
            Expired = 1
            MessageBox.Show("The lease of your RTWall USB key has expired or its date is not valid.", "RTWall License Error")
        End If
        ktask(TERMINATE, 0, 0, 0)
    End Sub

End Module
