Imports System.Diagnostics

Imports System.Security.Principal
Imports System.ServiceProcess
Imports System.IO
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports SOLVOFEN.solvofenSystem
Imports SOLVOFEN.solvofenSystem.Net

Public Class LicenseServerAdministratorForm

    Private _licenseType = Nothing
    Private _licenseInfo = Nothing

    Private _service As ServiceProcess.ServiceController = Nothing

    ''' <summary>
    ''' Must equal the name used in the install and rename commands in Load.
    ''' </summary>
    Private Const ServiceName As String = "ZenlaliaServerLicenseAdmin"

    ''' <summary>
    ''' Retrieve a ServiceController for a given ServiceName.
    ''' </summary>
    Private Function GetServiceController() As ServiceProcess.ServiceController
        ' Returns Nothing when no installed service has exactly this name (case-sensitive).
        Dim sc As ServiceProcess.ServiceController = Nothing
        Dim scs As ServiceProcess.ServiceController() = ServiceProcess.ServiceController.GetServices()

        For Each s As ServiceProcess.ServiceController In scs
            If s.ServiceName.Equals(ServiceName) Then
                sc = s
                Exit For
            End If
        Next
        Return sc
    End Function

    Public Sub New()
        '
        ' Required by designer
        '
        InitializeComponent()

    End Sub

    Private Sub ButtonCancel_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCancel.Click
        '
        ' Close the form.
        '
        Me.Close()

    End Sub

    Private Sub ButtonOK_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOK.Click
        '
        ' Close the form.
        '
        Me.Close()

    End Sub

    Private Sub ButtonAuthorizeNow_Click(sender As System.Object, e As System.EventArgs) Handles ButtonAuthorizeNow.Click
        '
        ' Check to make sure the service is stopped.
        '
        If (_service IsNot Nothing) AndAlso (Not _service.Status = ServiceControllerStatus.Stopped) Then
            MessageBox.Show("The service must be stopped before authorizing.", "Authorization", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        '
        ' Open the authorization form to authorize the product.
        '
        Dim aw As New AuthorizationWizardForm(LicensingType.Concurrent)
        With aw
            .ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            .Dispose()
        End With
        aw = Nothing

    End Sub

    Private Sub ButtonDeauthorize_Click(sender As System.Object, e As System.EventArgs) Handles ButtonDeauthorize.Click

        '
        ' Get all the license files.
        '
        Dim directoryInfo As New System.IO.DirectoryInfo(My.Application.Info.DirectoryPath)
        ' Only .lic files in the application folder itself are read and later deleted.
        Dim fileInfos As FileInfo() = directoryInfo.GetFiles("*.lic", SearchOption.TopDirectoryOnly)

        '
        ' Check to see if there are any files.
        '
        If (fileInfos Is Nothing OrElse fileInfos.Count = 0) Then
            MessageBox.Show("There are no licenses to deauthorize.", "Deauthorize", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        '
        ' Make sure the user wants to continue with the deauthorization process.
        '
        If (MessageBox.Show("Are you sure you want to deauthorize this computer?", "Confirm Deauthorization", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
            Exit Sub
        End If

        '
        ' Initialize logging variables.
        '
        Dim exceptions As Generic.List(Of Exception) = New Generic.List(Of Exception)
        Dim contexts As Generic.List(Of String) = New Generic.List(Of String)

        '
        ' Initialize reading variables.
        '
        Dim sr As StreamReader = Nothing
        Dim tokens As String() = Nothing
        Dim ln As String = ""
        Dim lic As String = ""
        Dim host As String = ""
        Dim entriesList As String = ""

        '
        ' Read each file.
        '
        For Each fi In fileInfos
            '
            ' Open the file.
            '
            sr = fi.OpenText

            '
            ' Read the file line-by-line.
            '
            Do While Not sr.EndOfStream
                '
                ' Read a line.
                '
                ln = sr.ReadLine

                '
                ' Check to see if it is a host name line.
                '
                Select Case True
                    ' Select Case True runs only the first case that matches, so a line containing
                    ' both "HOST" and "LICENSE" is kept as the host. The Contains checks are
                    ' case-sensitive substring matches.
                    Case ln.Contains("HOST")
                        host = ln
                        ' A host line adds no entry: the last file's license would land under it.
                        lic = ""
                    Case ln.Contains("LICENSE")
                        lic = ""
                        tokens = ln.Split(" "c)

                        If (tokens IsNot Nothing) AndAlso (tokens.Length > 0) Then
                            For i As Integer = 0 To tokens.Length - 1
                                If (tokens(i).Equals("LICENSE")) Then
                                    ' Takes the second and third tokens after the "LICENSE" token,
                                    ' split on single spaces, and joins them with a space. For
                                    ' example, "LICENSE a b c d" gives "b c". Repeated spaces
                                    ' produce empty tokens, which shift these positions.
                                    lic = tokens(i + 2) & " " & tokens(i + 3)
                                    Exit For
                                End If
                            Next
                        End If
                    Case Else
                        ' Any other line clears lic, so only a LICENSE line adds an entry below.
                        lic = ""
                End Select

                '
                ' Check to see if both of the strings were filled.
                '
                If (Not String.IsNullOrEmpty(lic)) Then
                    '
                    ' Check to see if I've added anything to the entries list.
                    '
                    If (String.IsNullOrEmpty(entriesList)) Then
                        ' "%0A" is the line-break escape for the mailto body. It is turned back
                        ' into real line breaks when the file is written. For example, host "HOST
                        ' x" and license "b c" give "HOST x%0A-b c".
                        entriesList = host
                        entriesList += "%0A-" + lic
                    Else
                        '
                        ' See if the host is already included.
                        '
                        If (Not entriesList.Contains(host)) Then
                            ' A host is added only when its text does not already appear anywhere
                            ' in the list. Later licenses for the same host go under the host's
                            ' first block.
                            entriesList += "%0A%0A" + host
                        End If
                        '
                        ' Include the host and the license.
                        '
                        entriesList += "%0A-" + lic
                    End If
                End If
            Loop
            ' The reader is released before the delete, because the still-open file could not be
            ' deleted.
            sr.Dispose()

            '
            ' Delete the file.
            '
            Try
                ' A failed delete is recorded and the loop goes on with the remaining files. The
                ' exceptions and contexts lists are always appended together, so their indexes
                ' stay paired for the logging loop.
                fi.Delete()
            Catch ex As Exception
                exceptions.Add(ex)
                contexts.Add("Error deleting file: " & fi.FullName)
            End Try
        Next

        '
        ' Now write all the information into a file.
        '
        Dim filePath As String = SolvofenProductInformation.GetSettingsDirectory(SolvofenProductCode.ZenlaliaServerLicenseAdmin)
        ' Ensures a separator before the file name is appended.
        If (Not filePath.EndsWith("\")) Then
            filePath &= "\"
        End If
        ' The name holds only the date, so a second run on the same day overwrites that day's
        ' summary.
        filePath &= Format(Now, "yyyyMMdd") & "_deauthorized.txt"
        Dim writer As StreamWriter = New StreamWriter(filePath)

        ' Converts the mailto escapes back to real line breaks for the saved file.
        writer.Write(entriesList.Replace("%0A", Environment.NewLine))

        writer.Close()

        '
        ' Send an email with a link to the file.
        '
        Try
            ' The file path is placed first in the body, ahead of the entries.
            entriesList = "You can also attach the deauthorization file located: " & filePath & "%0A" & entriesList
            Dim mailto As String = "Mailto:helpdesk@support.example?subject= Deauthorize Concurrent Licenses&body=" & entriesList
            '
            ' Create the start info and process.
            '
            Dim processStartInfo As New ProcessStartInfo
            processStartInfo.FileName = mailto
            ' Shell execution is required to hand a mailto URI to the default mail handler.
            processStartInfo.UseShellExecute = True
            processStartInfo.RedirectStandardOutput = False
            '
            ' Start the process.
            '
            Using process As New Process
                process.StartInfo = processStartInfo
                process.Start()
                ' This blocks the form until the started process exits.
                process.WaitForExit()
            End Using
        Catch ex As Exception
            ' Reached when no mail handler can be started. The saved file still holds the summary.
            MessageBox.Show("Please email the following file to Zenlalia's help desk (helpdesk@support.example):" & Environment.NewLine & filePath)
        End Try

        '
        ' Log any exceptions.
        '
        If (exceptions.Count > 0) Then
            Dim logging As New SolvofenLogging(SolvofenProductCode.ZenlaliaServerLicenseAdmin, My.Application.Info.Version)
            For i As Integer = 0 To exceptions.Count - 1
                ' Only the last logged error is passed True.
                If (i = exceptions.Count - 1) Then
                    logging.LogError(exceptions(i), contexts(i), True)
                Else
                    logging.LogError(exceptions(i), contexts(i), False)
                End If
            Next
            logging = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Both Start and Stop are handled here and dispatched on the button Name, so the Case strings
    ''' must match the designer names. _service is used without a Nothing check; Load disables both
    ''' buttons when no service was found.
    ''' </summary>
    Private Sub ButtonService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStartService.Click, ButtonStopService.Click
        '
        ' Convert the sender to a button.
        '
        Dim button As System.Windows.Forms.Button = sender
        Dim lastTime As DateTime = Nothing
        Dim elapsedSeconds As Long = -1

        '
        ' Set the cursor.
        '
        Me.Cursor = Cursors.WaitCursor
        '
        ' Take the appropriate action based on the sender.
        '
        Select Case button.Name

            Case "ButtonStartService"

                ' ServiceController caches Status until Refresh is called.
                _service.Refresh()

                If (_service.Status = System.ServiceProcess.ServiceControllerStatus.Stopped) Then
                    '
                    ' Start the RLM licensing service.
                    '
                    Try

                        With _service
                            .Start()

                            .Refresh()
                        End With
                    Catch ex As Exception
                        MessageBox.Show("Unable to start the service.", "Start Service", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Exit Select still falls through to the cursor reset after the Select.
                        Exit Select
                    End Try

                    '
                    ' Run a loop until the service is running.
                    '
                    lastTime = Now
                    ' elapsedSeconds starts at -1, so the status is polled at least once. The loop
                    ' then spins for up to about 60 seconds without yielding, so the form does not
                    ' repaint meanwhile. DateDiff in seconds counts second boundaries crossed, not
                    ' elapsed time.
                    While elapsedSeconds < 60

                        _service.Refresh()

                        If (_service.Status = ServiceControllerStatus.Running) Then
                            Exit While
                        Else
                            elapsedSeconds = DateDiff(DateInterval.Second, lastTime, Now)
                        End If

                    End While

                    '
                    ' Set the status label.
                    '
                    LabelServiceStatus.Text = _service.Status.ToString
                End If

            Case "ButtonStopService"
                '
                ' Stop the current license service.
                '
                If (_service.Status = System.ServiceProcess.ServiceControllerStatus.Running) Then
                    '
                    ' Stop the service.
                    '
                    Try

                        With _service
                            .Stop()

                            .Refresh()
                        End With
                    Catch ex As Exception
                        MessageBox.Show("Unable to stop the service.", "Stop Service", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Select
                    End Try

                    '
                    ' Run a loop until the service is stopped.
                    '
                    lastTime = Now
                    ' The stop wait is limited to about 10 seconds, against 60 for start.
                    While elapsedSeconds < 10

                        _service.Refresh()

                        If (_service.Status = ServiceControllerStatus.Stopped) Then
                            Exit While
                        Else
                            elapsedSeconds = DateDiff(DateInterval.Second, lastTime, Now)
                        End If


                    End While

                    '
                    ' Set the status label.
                    '
                    LabelServiceStatus.Text = _service.Status.ToString
                End If

        End Select

        '
        ' Set the cursor.
        '
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub ButtonWebInterface_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWebInterface.Click
        '
        ' Check to see if the service is running.
        '
        If (_service Is Nothing) OrElse (Not _service.Status = ServiceControllerStatus.Running) Then
            MessageBox.Show("The Zenlalia Server License Administrator service must be running to launch the web interface.", "Service Not Running", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        '
        ' Attempt to convert the string to a number.
        ' Text that is not a number leaves 0, which the check below refuses.
        '
        Dim port As Integer
        Integer.TryParse(Me.MaskedTextBoxPort.Text, port)
        '
        ' Verify that the port is between 1024 and 65535.
        '
        If (port < 1024) Or (port > 65535) Then
            MessageBox.Show("The port is either too small or too large.  Please change the port to launch the web interface.", "Incorrect Port", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        '
        ' Start the web interface.
        '
        System.Diagnostics.Process.Start("http://localhost:" & port.ToString)

    End Sub

    ''' <summary>
    ''' Installs the service through rlm.exe when it is not found, then looks it up again.
    ''' </summary>
    Private Sub LicenseServerAdministratorForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '
        ' Get the top (machine) node.
        '
        Dim nodeMain As TreeNode = TreeViewMain.Nodes("NodeMain")
        '
        ' Change the text to the machine name.
        '
        With nodeMain
            ' Expands the root so the three child nodes are visible.
            .Expand()
            .Text = Environment.MachineName
        End With
        '
        ' Make the service selected.
        '
        TreeViewMain.SelectedNode = nodeMain.Nodes("NodeLicenseService")
        '
        ' Attempt to get the service controller.
        '
        _service = GetServiceController()
        '
        ' Check to see if the service was created.
        '

        If (_service Is Nothing) Then

            'build the log path for the service install

            Dim startPath = My.Application.Info.DirectoryPath
            ' Ensures a separator before "logs\" is appended.
            If (Not startPath.EndsWith("\")) Then
                startPath &= "\"
            End If
            Dim logPath = startPath & "logs\zenlalia.dlog"

            Dim processStartInfo As New ProcessStartInfo
            Dim myProcess As Process = Nothing

            With processStartInfo
                .FileName = "rlm.exe"
                ' The service name must equal ServiceName, or GetServiceController will not find
                ' the installed service on the retry below.
                .Arguments = "-install_service -service_name ZenlaliaServerLicenseAdmin -dlog """ & logPath & """"
                ' The folder itself, not startPath: a trailing "\" names no folder outside Windows.
                .WorkingDirectory = My.Application.Info.DirectoryPath
            End With

            'set wait cursor
            Me.Cursor = Cursors.WaitCursor

            Try
                'start job
                myProcess = Process.Start(processStartInfo)

                'wait for completion
                Dim lastTime As DateTime = Now
                Dim shouldContinue As Boolean = True
                ' The limit trips after one minute. On timeout the process is left running and
                ' the rename step is skipped.
                While Not myProcess.HasExited
                    If (Now - lastTime).TotalMinutes >= 1 Then
                        shouldContinue = False
                        MessageBox.Show("Unable to create the windows service.")
                        Exit While
                    End If
                End While
                ' Close releases the handle only. It does not end the process.
                myProcess.Close()

                'change the display name
                If (shouldContinue) Then
                    Dim processStartInfo2 As New ProcessStartInfo()
                    With processStartInfo2
                        .FileName = "cmd.exe"
                        ' sc requires a space after "DisplayName=", and the name must match
                        ' ServiceName.
                        .Arguments = "/c sc config ZenlaliaServerLicenseAdmin DisplayName= ""Zenlalia's Server License Administrator"""
                        ' Runs cmd from the 32-bit system folder.
                        .WorkingDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.SystemX86)
                    End With

                    'start job
                    myProcess = Process.Start(processStartInfo2)

                    'wait for completion
                    lastTime = Now
                    While Not myProcess.HasExited
                        If (Now - lastTime).TotalMinutes >= 1 Then
                            MessageBox.Show("Unable to change the display name of the windows service.")
                            Exit While
                        End If
                    End While
                    myProcess.Close()
                End If
            Catch ex As Exception
                'display error
                MessageBox.Show("Unable to create the windows service because of the following error:" & Environment.NewLine & ex.Message & Environment.NewLine & ex.StackTrace)
            Finally
                'reset cursor
                Me.Cursor = Cursors.Default
            End Try

            '
            ' Attempt to retrieve it again.
            '
            _service = GetServiceController()

        End If
        '
        ' Enable/Disable the start/stop buttons if a service is found.
        '
        Me.ButtonStartService.Enabled = (_service IsNot Nothing)
        ' With no service, both buttons stay disabled, which keeps the click handler from using a
        ' Nothing controller.
        Me.ButtonStopService.Enabled = (_service IsNot Nothing)
        '
        ' Set the status label.
        '
        If (_service IsNot Nothing) Then
            Me.LabelServiceStatus.Text = _service.Status.ToString
        Else
            Me.LabelServiceStatus.Text = "<Service Not Found>"
        End If

    End Sub

    ''' <summary>
    ''' Keeps the tree in step with the tab page chosen by the user. Any page not matched below maps
    ''' to the service node.
    ''' </summary>
    Private Sub TabControlMain_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControlMain.Selected
        '
        ' Get the top node.
        '
        Dim nodeMain As TreeNode = TreeViewMain.Nodes("NodeMain")

        '
        ' Figure out the correct tree node.
        '
        Dim key As String = ""
        If (e.TabPage Is TabPageAuthorization) Then
            key = "NodeAuthorization"
        ElseIf (e.TabPage Is TabPageRlmWeb) Then
            key = "NodeWebInterface"
        Else
            key = "NodeLicenseService"
        End If
        '
        ' Select that tree node.
        '
        TreeViewMain.SelectedNode = nodeMain.Nodes(key)

    End Sub

    ''' <summary>
    ''' Mirrors TabControlMain_Selected in the other direction. Node names without a case leave the
    ''' tab unchanged.
    ''' </summary>
    Private Sub TreeViewMain_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewMain.AfterSelect
        '
        ' Determine which node is selected and make the correct tab page active.
        '
        Select Case e.Node.Name
            Case "NodeLicenseService"
                TabControlMain.SelectedTab = TabPageService
            Case "NodeWebInterface"
                TabControlMain.SelectedTab = TabPageRlmWeb
            Case "NodeAuthorization"
                TabControlMain.SelectedTab = TabPageAuthorization
        End Select

    End Sub

    Private Sub TreeViewMain_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewMain.BeforeSelect
        '
        ' Disallow the root node to be selected.
        '
        If (e.Node.Name = "NodeMain") Then
            ' The root node only groups the pages and has no tab of its own.
            e.Cancel = True
        End If

    End Sub

End Class
