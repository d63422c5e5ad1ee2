' Stand-in for RLM's rlm.exe, which this machine lacks. It knows one command:
'   rlm -install_service -service_name NAME -dlog PATH
' which registers NAME, Stopped, in the service manager stand-in (stubs/ServiceProcess).
Imports System.IO

Module Program

    Function Main(ByVal args As String()) As Integer
        If (args.Length <> 5 OrElse args(0) <> "-install_service" OrElse args(1) <> "-service_name" OrElse args(3) <> "-dlog") Then
            Console.Error.WriteLine("usage: rlm -install_service -service_name NAME -dlog PATH")
            Return 1
        End If

        Dim servicesDirectory As String = Path.Combine(Path.GetTempPath(), "services")
        Directory.CreateDirectory(servicesDirectory)
        File.WriteAllLines(Path.Combine(servicesDirectory, args(2)), {"Stopped", args(2)})
        Return 0
    End Function

End Module
