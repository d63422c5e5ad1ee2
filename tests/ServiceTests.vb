Imports System.IO

Public Class ServiceTests

    ''' <summary>
    ''' The file the service is kept in: the first line holds its status and the second its display
    ''' name.
    ''' </summary>
    Private Shared ReadOnly ServiceFile As String = Path.Combine(Path.GetTempPath(), "services", "ZenlaliaServerLicenseAdmin")

    Public Sub New()
        ' Each test begins with no service installed, so Load installs it.
        File.Delete(ServiceFile)
    End Sub

    <Fact>
    Public Sub LoadInstallsTheServiceAndShowsItsStatus()
        Using form = OpenAdministrator()
            ' After Load, the tree's root is named after this computer, and the License Service
            ' node and its tab are selected.
            Assert.Equal(Environment.MachineName, form.TreeViewMain.Nodes("NodeMain").Text)
            Assert.Equal("NodeLicenseService", form.TreeViewMain.SelectedNode.Name)
            Assert.Same(form.TabPageService, form.TabControlMain.SelectedTab)
            Assert.Equal("Stopped", form.LabelServiceStatus.Text)
            Assert.True(form.ButtonStartService.Enabled)
            ' Both service buttons are enabled even while the service is stopped, and the status
            ' is checked only when they are clicked.
            Assert.True(form.ButtonStopService.Enabled)
            ' The second line is the display name Load sets through "sc config", which replaces
            ' the service name that rlm wrote there at install.
            Assert.Equal({"Stopped", "Zenlalia's Server License Administrator"}, File.ReadAllLines(ServiceFile))
        End Using
    End Sub

    <Fact>
    Public Sub StartRunsTheServiceAndStopStopsIt()
        Using form = OpenAdministrator()
            ' Start moves the file's first line from Stopped to Running, and the label shows the
            ' new status.
            form.ButtonStartService.PerformClick()
            Assert.Equal("Running", form.LabelServiceStatus.Text)
            Assert.Equal("Running", File.ReadAllLines(ServiceFile)(0))

            ' A later start finds the running service and installs it not again.
            Using again = OpenAdministrator()
                ' A second form opened on the running service reads its status instead of
                ' reinstalling it.
                Assert.Equal("Running", again.LabelServiceStatus.Text)
            End Using

            ' Stop applies only to a running service, which the earlier Start guarantees here.
            form.ButtonStopService.PerformClick()
            Assert.Equal("Stopped", form.LabelServiceStatus.Text)
            Assert.Equal("Stopped", File.ReadAllLines(ServiceFile)(0))
        End Using
    End Sub

    <Fact>
    Public Sub WebInterfaceNeedsTheRunningServiceAndAGoodPort()
        Using form = OpenAdministrator()
            form.TabControlMain.SelectedTab = form.TabPageRlmWeb
            ' While the service is stopped, the web interface is refused before the port is even
            ' checked.
            Assert.Equal({"The Zenlalia Server License Administrator service must be running to launch the web interface."},
                         Answering(DialogResult.OK, AddressOf form.ButtonWebInterface.PerformClick))

            form.TabControlMain.SelectedTab = form.TabPageService
            form.ButtonStartService.PerformClick()
            form.TabControlMain.SelectedTab = form.TabPageRlmWeb
            ' Port 80 is rejected as out of range once the service is running.
            form.MaskedTextBoxPort.Text = "80"
            Assert.Equal({"The port is either too small or too large.  Please change the port to launch the web interface."},
                         Answering(DialogResult.OK, AddressOf form.ButtonWebInterface.PerformClick))

            ' An empty port box is rejected with the same range message rather than failing to
            ' parse.
            form.MaskedTextBoxPort.Text = ""
            Assert.Equal({"The port is either too small or too large.  Please change the port to launch the web interface."},
                         Answering(DialogResult.OK, AddressOf form.ButtonWebInterface.PerformClick))
        End Using
    End Sub

End Class
