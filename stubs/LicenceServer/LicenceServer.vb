''' <summary>
''' Stand-in for RTWall's licence and update servers (www.licensing.example and
''' www.secure.licensing.example, paths product/RTWall/*.php) and for the page the program opens to
''' check the internet connection (www.google.com). It listens on http://127.0.0.1:PORT/ and never
''' grants a licence: every licence request gets its refusal reply ("n"; for offline.php?offline=0,
''' the return, anything but "y" is a refusal). version.php answers the version given at start.
''' Usage: mono LicenceServer.exe PORT VERSION      (e.g. mono LicenceServer.exe 8765 1.0.0)
''' </summary>
Module LicenceServer

    ''' <summary>
    ''' The licence requests the program makes, each answered with its refusal.
    ''' </summary>
    ReadOnly refusals As New Dictionary(Of String, String) From {
        {"activate.php", "n"}, {"deactivate.php", "n"}, {"offline.php", "n"}, {"trial.php", "n"},
        {"edu.php", "n"}, {"eduverify.php", "n"}, {"register.php", "n"}, {"renew.php", "n"}}

    Sub Main(ByVal args() As String)
        If args.Length <> 2 Then
            Console.Error.WriteLine("Usage: mono LicenceServer.exe PORT VERSION")
            Environment.Exit(2)
        End If
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & CInt(args(0)) & "/")
        listener.Start()
        Console.WriteLine("Licence server stand-in on http://127.0.0.1:" & args(0) & "/, version " & args(1))
        Do
            Dim context As Net.HttpListenerContext = listener.GetContext()
            Dim path As String = context.Request.Url.AbsolutePath
            Dim page As String = path.Substring(path.LastIndexOf("/"c) + 1)
            Dim reply As String = Nothing
            If path = "/" Then
                reply = "ok"
            ElseIf path.StartsWith("/product/RTWall/") And page = "version.php" Then
                reply = args(1)
            ElseIf path.StartsWith("/product/RTWall/") Then
                refusals.TryGetValue(page, reply)
            End If
            Console.WriteLine(context.Request.Url.PathAndQuery & " -> " & If(reply, "404"))
            context.Response.StatusCode = If(reply Is Nothing, 404, 200)
            Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(If(reply, "not found"))
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        Loop
    End Sub

End Module
