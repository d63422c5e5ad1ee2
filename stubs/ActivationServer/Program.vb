' Stand-in for the activation (licence) server, which this machine can't reach. It serves the
' address given as its argument (default http://localhost:5055/) and refuses every request with
' HTTP 403 and a one-line reason, until it is stopped. No key passes it.
Imports System.Net
Imports System.Text

Module Program

    Sub Main(ByVal args As String())
        Dim listener As New HttpListener
        listener.Prefixes.Add(If(args.Length > 0, args(0), "http://localhost:5055/"))
        listener.Start()
        Console.WriteLine("Activation server stand-in listening on " & listener.Prefixes.First())

        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim reason As Byte() = Encoding.UTF8.GetBytes("This activation server stand-in grants no licenses.")
            context.Response.StatusCode = 403
            context.Response.OutputStream.Write(reason, 0, reason.Length)
            context.Response.Close()
        Loop
    End Sub

End Module
