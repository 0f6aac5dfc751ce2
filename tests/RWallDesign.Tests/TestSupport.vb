<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Closes the modal windows (message boxes and dialogs) that a job opens while a test drives it,
''' and keeps the caption and text of each, so the test can assert what the program said.
''' </summary>
Friend Class DialogCloser
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private WithEvents Ticker As New Timer With {.Interval = 250}

    Sub New()
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal Then
                ' Mono's message box keeps its text in a private field.
                Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Seen.Add(f.GetType().Name & "|" & f.Text & "|" & If(text Is Nothing, "", CStr(text.GetValue(f))))
                f.Close()
            End If
        Next
    End Sub

    Public Function Said(part As String) As Boolean
        Return Seen.Any(Function(s) s.Contains(part))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Stop()
        Ticker.Dispose()
    End Sub
End Class
