' Stand-in for the Windows service manager (System.ServiceProcess), which this machine lacks.
' The installed services are files in the folder "services" under the system temp folder, one
' per service and named after it: the first line holds the status, the second the display name.
Imports System.IO

Namespace System.ServiceProcess

    Public Enum ServiceControllerStatus
        Stopped = 1
        Running = 4
    End Enum

    Public Class ServiceController

        Private ReadOnly _serviceName As String
        Private _status As ServiceControllerStatus

        Private Sub New(ByVal serviceName As String)
            _serviceName = serviceName
            Refresh()
        End Sub

        Private Shared ReadOnly Property ServicesDirectory As String
            Get
                Return Path.Combine(Path.GetTempPath(), "services")
            End Get
        End Property

        Private ReadOnly Property ServiceFile As String
            Get
                Return Path.Combine(ServicesDirectory, _serviceName)
            End Get
        End Property

        Public Shared Function GetServices() As ServiceController()
            If (Not Directory.Exists(ServicesDirectory)) Then
                Return New ServiceController() {}
            End If
            Return Directory.GetFiles(ServicesDirectory).Select(Function(f) New ServiceController(Path.GetFileName(f))).ToArray()
        End Function

        Public ReadOnly Property ServiceName As String
            Get
                Return _serviceName
            End Get
        End Property

        ''' <summary>
        ''' The status read at the last Refresh.
        ''' </summary>
        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                Return _status
            End Get
        End Property

        Public Sub Refresh()
            _status = [Enum].Parse(GetType(ServiceControllerStatus), File.ReadAllLines(ServiceFile)(0))
        End Sub

        Public Sub Start()
            ChangeStatus(ServiceControllerStatus.Stopped, ServiceControllerStatus.Running)
        End Sub

        Public Sub [Stop]()
            ChangeStatus(ServiceControllerStatus.Running, ServiceControllerStatus.Stopped)
        End Sub

        Private Sub ChangeStatus(ByVal fromStatus As ServiceControllerStatus, ByVal toStatus As ServiceControllerStatus)
            Dim lines As String() = File.ReadAllLines(ServiceFile)
            If (lines(0) <> fromStatus.ToString) Then
                Throw New InvalidOperationException("Service " & _serviceName & " is " & lines(0) & ", not " & fromStatus.ToString & ".")
            End If
            lines(0) = toStatus.ToString
            File.WriteAllLines(ServiceFile, lines)
        End Sub

    End Class

End Namespace
