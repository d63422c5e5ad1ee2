Imports System.Collections.Specialized
Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Text

Namespace Net

    ''' <summary>
    ''' Holds the licensing type chosen by the caller, which is used both in the explanation text
    ''' and as the licensingType value sent to the server.
    ''' </summary>
    Public Class AuthorizationWizardForm

        Private ReadOnly _licensingType As LicensingType

        Public Sub New(ByVal licensingType As LicensingType)
            '
            ' Required by designer
            '
            InitializeComponent()

            _licensingType = licensingType
            ' InitializeComponent has to run before this line so that LabelExplanation exists.
            ' With LicensingType.Concurrent the label reads "...authorize Concurrent licensing on
            ' this computer."
            LabelExplanation.Text = "Enter the activation key to authorize " & licensingType.ToString & " licensing on this computer."

        End Sub

        ''' <summary>
        ''' Posts the key to the activation server named by the ActivationServer setting, and saves
        ''' the license that it grants as (key).lic in the program's folder.
        ''' </summary>
        Private Sub ButtonAuthorize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAuthorize.Click
            ' Trim makes a key of only spaces count as empty. An empty key shows a message, exits,
            ' and leaves DialogResult unset, so the wizard stays open.
            Dim key As String = TextBoxKey.Text.Trim
            If (String.IsNullOrEmpty(key)) Then
                MessageBox.Show("Please enter the activation key.", "Authorization", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' WebClient.UploadValues posts these three fields as an HTML form body: the key, the
            ' licensing type and this computer's name.
            Dim values As New NameValueCollection
            values.Add("key", key)
            values.Add("licensingType", _licensingType.ToString)
            values.Add("host", Environment.MachineName)

            Dim license As String
            Try
                Using client As New WebClient
                    ' The server's reply body, decoded as UTF-8, becomes the license text.
                    license = Encoding.UTF8.GetString(client.UploadValues(ConfigurationManager.AppSettings("ActivationServer"), values))
                End Using
            Catch ex As WebException When ex.Response IsNot Nothing
                ' A WebException that carries a response means the server answered with an error
                ' status. Its body is shown to the user as the reason, and nothing is written.
                Using reader As New StreamReader(ex.Response.GetResponseStream)
                    MessageBox.Show("The activation server refused the authorization:" & Environment.NewLine & reader.ReadToEnd, "Authorization", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Using
                Exit Sub
            Catch ex As WebException
                ' With no response at all, the server was not reached, so only the exception
                ' message is shown.
                MessageBox.Show("The activation server could not be reached:" & Environment.NewLine & ex.Message, "Authorization", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            ' The file is written only after a successful reply. For example, key ZSLA-0001-TEST
            ' gives ZSLA-0001-TEST.lic in the program folder, replacing any file of that name.
            File.WriteAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, key & ".lic"), license)
            ' Setting DialogResult closes the modal wizard and returns OK to whoever opened it.
            Me.DialogResult = DialogResult.OK

        End Sub

    End Class

End Namespace
