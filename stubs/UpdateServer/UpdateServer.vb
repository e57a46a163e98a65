' Stand-in for the maker's update server, which is not part of this program. It answers every
' request on http://127.0.0.1:8765/ (or the prefix given second) with the newest-version number
' given first on its command line, the number that Web_update.VersionCheck compares with its own.
Module UpdateServer

    Sub Main(ByVal args As String())
        If args.Length = 0 Then
            Console.WriteLine("usage: UpdateServer <newest version> [prefix]")
            Return
        End If
        Dim newest As String = args(0)
        Dim listener As New System.Net.HttpListener()
        listener.Prefixes.Add(If(args.Length > 1, args(1), "http://127.0.0.1:8765/"))
        listener.Start()
        Console.WriteLine("Serving newest version " & newest)
        Do
            Dim context As System.Net.HttpListenerContext = listener.GetContext()
            Dim body As Byte() = System.Text.Encoding.ASCII.GetBytes(newest)
            context.Response.ContentType = "text/plain"
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        Loop
    End Sub

End Module
