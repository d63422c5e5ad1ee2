Imports System.Configuration
Imports System.IO
Imports System.Net

Public Class AuthorizationTests

    Public Sub New()
        ' Each test begins with the service freshly installed, and stopped.
        File.Delete(Path.Combine(Path.GetTempPath(), "services", "ZenlaliaServerLicenseAdmin"))
    End Sub

    ''' <summary>
    ''' Selects the Authorization tab and clicks Authorize Now. Message boxes are answered OK, any
    ''' other modal form (the wizard) is handed to onWizard, and the message texts are returned.
    ''' </summary>
    Private Shared Function AuthorizeNow(ByVal form As LicenseServerAdministratorForm, ByVal onWizard As Action(Of Form)) As List(Of String)
        form.TabControlMain.SelectedTab = form.TabPageAuthorization
        Return Answering(DialogResult.OK, AddressOf form.ButtonAuthorizeNow.PerformClick, onWizard)
    End Function

    <Fact>
    Public Sub AuthorizeNowNeedsTheServiceStopped()
        Using form = OpenAdministrator()
            ' With the service running, the click must refuse with a single message, and the empty
            ' wizards list shows that no wizard opened.
            form.ButtonStartService.PerformClick()
            Dim wizards As New List(Of Form)

            Assert.Equal({"The service must be stopped before authorizing."}, AuthorizeNow(form, AddressOf wizards.Add))
            Assert.Empty(wizards)
        End Using
    End Sub

    <Fact>
    Public Sub TheWizardAsksForAKeyAndSavesNoRefusedLicense()
        ' Uses the same ActivationServer setting the wizard posts to, so the launched server
        ' listens where the wizard sends its request.
        Dim server As String = ConfigurationManager.AppSettings("ActivationServer")
        Dim explanation As String = Nothing
        Dim replies As New List(Of String)
        Dim staysOpen As New List(Of Boolean)

        Using form = OpenAdministrator()
            AuthorizeNow(form,
                Sub(wizard)
                    ' Needs its own Answering because the outer timer is stopped while onWizard
                    ' runs. It records each message and whether the wizard stayed open.
                    Dim authorize As Action =
                        Sub()
                            replies.AddRange(Answering(DialogResult.OK, Sub() CType(wizard.Controls("ButtonAuthorize"), Button).PerformClick()))
                            staysOpen.Add(wizard.DialogResult = DialogResult.None)
                        End Sub
                    explanation = wizard.Controls("LabelExplanation").Text
                    ' The first try has an empty key box and gets "Please enter the activation
                    ' key."
                    authorize()
                    wizard.Controls("TextBoxKey").Text = "ZSLA-0001-TEST"
                    ' The second try has a key, but no server is listening yet, so it is reported
                    ' as unreachable.
                    authorize()
                    ' ActivationServer.exe serves the address given as its argument and answers
                    ' every request with 403 and a one-line reason. The third try therefore gets
                    ' the refusal text.
                    Using activationServer = Process.Start(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ActivationServer.exe"), server)
                        ' Without this wait, the third click could race the server's start and be
                        ' reported as unreachable instead.
                        WaitUntilListening(server)
                        authorize()
                        activationServer.Kill()
                    End Using
                    ' Cancel closes the wizard so that the outer Authorize Now click can return.
                    wizard.DialogResult = DialogResult.Cancel
                End Sub)
        End Using

        Assert.Contains("Concurrent", explanation)
        Assert.Equal(3, replies.Count)
        Assert.Equal("Please enter the activation key.", replies(0))
        Assert.StartsWith("The activation server could not be reached:", replies(1))
        Assert.Equal("The activation server refused the authorization:" & Environment.NewLine & "This activation server stand-in grants no licenses.", replies(2))
        Assert.Equal({True, True, True}, staysOpen)
        Assert.False(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ZSLA-0001-TEST.lic")))
    End Sub

    ''' <summary>
    ''' Waits, for ten seconds at most, until the server answers.
    ''' </summary>
    Private Shared Sub WaitUntilListening(ByVal server As String)
        ' Makes 50 attempts with 200 ms pauses, about ten seconds in all. Any answer counts as
        ' listening, including an error status such as the server's 403, which lands in the first
        ' Catch.
        For attempt As Integer = 1 To 50
            Try
                Using client As New WebClient
                    client.DownloadString(server)
                End Using
                Exit Sub
            Catch ex As WebException When ex.Response IsNot Nothing
                Exit Sub
            Catch ex As WebException
                Threading.Thread.Sleep(200)
            End Try
        Next
    End Sub

End Class
