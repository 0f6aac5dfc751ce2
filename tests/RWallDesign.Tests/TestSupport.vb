<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the modal windows a job opens while a test drives the program: a file dialog gets
''' FilePath typed and its Save / Open pressed; any other (message box, dialog) is noted as
''' "Type|Caption|Text" and closed (or its button named Press pressed), so the test can assert
''' what the program said.
''' </summary>
Friend Class DialogCloser
    Implements IDisposable

    Public FilePath As String
    Public Press As String
    Public ReadOnly Seen As New List(Of String)
    Private WithEvents Ticker As New Timer With {.Interval = 200, .Enabled = True}

    Private Shared Function All(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(All(k)))
    End Function

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
            If f.GetType().DeclaringType Is GetType(CommonDialog) Then
                All(f).OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = FilePath
                All(f).OfType(Of Button).First(Function(b) b.Text = "Save" Or b.Text = "Open").PerformClick()
            Else
                ' Mono's message box keeps its text in a private field.
                Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Seen.Add(f.GetType().Name & "|" & f.Text & "|" & If(text Is Nothing, "", CStr(text.GetValue(f))))
                Dim answer = All(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text = Press)
                If answer IsNot Nothing Then
                    ' A left click posted through Mono's XplatUI reaches the dialog's loop as a message,
                    ' as a user's click does (a timer tick runs inside Mono's GetMessage).
                    Dim msg = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
                    Dim post = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", BindingFlags.NonPublic Or BindingFlags.Static, Nothing, {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
                    post.Invoke(Nothing, {answer.Handle, [Enum].ToObject(msg, &H201), New IntPtr(1), New IntPtr(&H50005)})
                    post.Invoke(Nothing, {answer.Handle, [Enum].ToObject(msg, &H202), IntPtr.Zero, New IntPtr(&H50005)})
                Else
                    f.Close()
                End If
            End If
        Next
    End Sub

    Public Function Said(part As String) As Boolean
        Return Seen.Any(Function(s) s.Contains(part))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class

Friend Module TestProgram
    ''' <summary>
    ''' The folder License.txt, DefaultInput.txt and the offline checkout files are read from.
    ''' </summary>
    Public ReadOnly ExeDir As String = Path.GetDirectoryName(Application.ExecutablePath)

    ''' <summary>
    ''' Raises a control's Validating event, as leaving the box does.
    ''' </summary>
    Public Sub Validate(c As Control)
        GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New CancelEventArgs})
    End Sub

    ''' <summary>
    ''' Writes License.txt as order_info does: a four-character key, its value from column 40.
    ''' </summary>
    Public Sub WriteLicense(ParamArray lines() As String)
        File.WriteAllText(Path.Combine(ExeDir, "License.txt"), String.Join(vbCrLf, lines.Select(Function(l) l.Substring(0, 4).PadRight(39) & l.Substring(5))) & vbCrLf)
    End Sub

    ''' <summary>
    ''' Starts the program as My.MyApplication does (the thread's default MainForm in Application.Run)
    ''' on an STA thread; once MainForm_Shown has run, steps runs with the window, then it closes
    ''' (unless closes is False: then the steps must end the program themselves).
    ''' Returns what the modal windows said.
    ''' </summary>
    Public Function RunProgram(Optional steps As Action(Of MainForm, DialogCloser) = Nothing, Optional closes As Boolean = True) As DialogCloser
        Dim closer As DialogCloser = Nothing
        Dim err As Exception = Nothing
        Dim ran As Boolean = False
        Dim t As New Threading.Thread(
            Sub()
                Try
                    closer = New DialogCloser()
                    Dim f = Global.RWallDesign.My.MyProject.Forms.MainForm
                    ' MainForm_Shown may have closed the window already (no licence).
                    AddHandler f.Shown, Sub() If Not f.IsDisposed Then f.BeginInvoke(
                        Sub()
                            Try
                                ran = True
                                If steps IsNot Nothing Then steps(f, closer)
                            Catch ex As Exception
                                err = ex
                            End Try
                            direct_exit = True
                            If closes And Not f.IsDisposed Then f.Close()
                        End Sub)
                    Application.Run(f)
                    closer.Dispose()
                Catch ex As Exception
                    err = ex
                End Try
            End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        Assert.True(t.Join(120000), "the program did not close")
        If err IsNot Nothing Then Throw New Exception("in the program run", err)
        Assert.True(steps Is Nothing Or ran, "the window closed before the steps ran")
        Return closer
    End Function
End Module
