' Stand-in for Windows' cmd.exe with sc, which this machine lacks. It knows one command:
'   cmd /c sc config NAME DisplayName= VALUE
' which sets NAME's display name in the service manager stand-in (stubs/ServiceProcess).
Imports System.IO

Module Program

    Private Const ServiceDoesNotExist As Integer = 1060

    Function Main(ByVal args As String()) As Integer
        If (args.Length <> 6 OrElse args(0) <> "/c" OrElse args(1) <> "sc" OrElse args(2) <> "config" OrElse args(4) <> "DisplayName=") Then
            Console.Error.WriteLine("usage: cmd /c sc config NAME DisplayName= VALUE")
            Return 1
        End If

        Dim serviceFile As String = Path.Combine(Path.GetTempPath(), "services", args(3))
        If (Not File.Exists(serviceFile)) Then
            Console.WriteLine("[SC] OpenService FAILED " & ServiceDoesNotExist & ": The specified service does not exist as an installed service.")
            Return ServiceDoesNotExist
        End If

        Dim status As String = File.ReadAllLines(serviceFile)(0)
        File.WriteAllLines(serviceFile, {status, args(5)})
        Console.WriteLine("[SC] ChangeServiceConfig SUCCESS")
        Return 0
    End Function

End Module
