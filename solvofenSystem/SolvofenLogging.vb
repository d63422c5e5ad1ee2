Imports System.IO

Public Class SolvofenLogging

    Private ReadOnly _productCode As SolvofenProductCode
    Private ReadOnly _version As Version

    Public Sub New(ByVal productCode As SolvofenProductCode, ByVal version As Version)
        _productCode = productCode
        _version = version
    End Sub

    ''' <summary>
    ''' Appends one entry to the error log in the product's settings folder. With notifyUser, the
    ''' user is then told that errors were logged and where.
    ''' </summary>
    Public Sub LogError(ByVal ex As Exception, ByVal context As String, ByVal notifyUser As Boolean)
        Dim logPath As String = Path.Combine(SolvofenProductInformation.GetSettingsDirectory(_productCode), "ErrorLog.txt")

        File.AppendAllText(logPath, String.Format("{0:yyyy-MM-dd HH:mm:ss} version {1}: {2}{3}{4}{3}{3}", Now, _version, context, Environment.NewLine, ex))

        If (notifyUser) Then
            MessageBox.Show("Errors were logged to the following file:" & Environment.NewLine & logPath, "Errors Logged", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

End Class
