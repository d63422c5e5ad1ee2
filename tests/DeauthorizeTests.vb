Imports System.IO
Imports SOLVOFEN.solvofenSystem

Public Class DeauthorizeTests

    ' The program's folder, where the form looks for licenses.
    Private ReadOnly _programDirectory As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' Built from today's date as yyyyMMdd plus "_deauthorized.txt" in the product's settings
    ''' folder, so it matches the summary the form writes the same day.
    ''' </summary>
    Private ReadOnly _summary As String = Path.Combine(SolvofenProductInformation.GetSettingsDirectory(SolvofenProductCode.ZenlaliaServerLicenseAdmin), Format(Now, "yyyyMMdd") & "_deauthorized.txt")

    Public Sub New()
        ' Leftover licenses and summaries from earlier tests would change both the message
        ' sequence and the summary contents.
        For Each license In Directory.GetFiles(_programDirectory, "*.lic")
            File.Delete(license)
        Next
        File.Delete(_summary)
    End Sub

    ''' <summary>
    ''' Opens the form, selects the Authorization tab, and clicks Deauthorize. Every message box is
    ''' answered with answer, and their texts are returned.
    ''' </summary>
    Private Shared Function Deauthorize(ByVal answer As DialogResult) As List(Of String)
        Using form = OpenAdministrator()
            form.TabControlMain.SelectedTab = form.TabPageAuthorization
            Return Answering(answer, AddressOf form.ButtonDeauthorize.PerformClick)
        End Using
    End Function

    <Fact>
    Public Sub YesDeletesTheLicensesAndWritesEachHostWithItsLicenses()
        ' The ISV line is not a LICENSE line, so the expected summary leaves it out.
        File.WriteAllLines(Path.Combine(_programDirectory, "first.lic"), {"HOST a 0800200c9a66 5053", "LICENSE zenlalia studio 1.0 permanent 5", "ISV zenlalia", "LICENSE zenlalia render 2.5 permanent 2"})
        File.WriteAllLines(Path.Combine(_programDirectory, "second.lic"), {"HOST b 0800200c9a67 5053", "LICENSE zenlalia viewer 3.0 permanent 1"})

        Dim texts = Deauthorize(DialogResult.Yes)

        ' The first message box is the confirmation, answered Yes here.
        Assert.Equal("Are you sure you want to deauthorize this computer?", texts(0))
        Assert.Empty(Directory.GetFiles(_programDirectory, "*.lic"))
        ' No mail client is reached here, so the form names the summary file instead.
        Dim summaryNamed = texts(1).Split({Environment.NewLine}, StringSplitOptions.None)(1)
        ' The second message box's second line is the summary file's path.
        Assert.EndsWith(Format(Now, "yyyyMMdd") & "_deauthorized.txt", summaryNamed)
        ' The summary has one block per license file, separated by blank lines. Each block is the
        ' HOST line followed by "-" plus the third and fourth words of each LICENSE line, so
        ' "LICENSE zenlalia studio 1.0 permanent 5" becomes "-studio 1.0". The blocks are sorted
        ' before comparing, so their order in the file does not matter.
        Dim blocks = File.ReadAllText(summaryNamed).Split({Environment.NewLine & Environment.NewLine}, StringSplitOptions.None)
        Assert.Equal({"HOST a 0800200c9a66 5053" & Environment.NewLine & "-studio 1.0" & Environment.NewLine & "-render 2.5",
                      "HOST b 0800200c9a67 5053" & Environment.NewLine & "-viewer 3.0"}, blocks.OrderBy(Function(b) b))
    End Sub

    <Fact>
    Public Sub NothingIsDeauthorizedWithoutLicensesOrConsent()
        ' With no .lic files, only one message appears and no confirmation is asked.
        Assert.Equal({"There are no licenses to deauthorize."}, Deauthorize(DialogResult.OK))

        Dim license = Path.Combine(_programDirectory, "first.lic")
        File.WriteAllLines(license, {"HOST a 0800200c9a66 5053", "LICENSE zenlalia studio 1.0 permanent 5"})
        ' Answering No to the confirmation must leave the license in place and write no summary.
        Deauthorize(DialogResult.No)

        Assert.True(File.Exists(license))
        Assert.False(File.Exists(_summary))
    End Sub

    <Fact>
    Public Sub LogErrorAppendsAnEntryAndTellsWhereOnRequest()
        Dim logging As New SolvofenLogging(SolvofenProductCode.ZenlaliaServerLicenseAdmin, New Version(1, 2, 3, 4))
        Dim failure As New IOException("Access to the path is denied.")

        ' With notifyUser False no message box appears, but the entry is still appended to the
        ' log.
        Assert.Empty(Answering(DialogResult.OK, Sub() logging.LogError(failure, "Error deleting file: first.lic", False)))
        Dim texts = Answering(DialogResult.OK, Sub() logging.LogError(failure, "Error deleting file: second.lic", True))

        Dim entries = File.ReadAllText(texts.Single.Split({Environment.NewLine}, StringSplitOptions.None)(1))
        Assert.Contains("version 1.2.3.4: Error deleting file: first.lic" & Environment.NewLine & failure.ToString, entries)
        Assert.Contains("version 1.2.3.4: Error deleting file: second.lic", entries)
    End Sub

End Class
