Imports System.IO

Public Class SolvofenProductInformation

    ''' <summary>
    ''' The product's own settings folder, SOLVOFEN\(product code) under the user's application
    ''' data folder. It is created when missing.
    ''' </summary>
    Public Shared Function GetSettingsDirectory(ByVal productCode As SolvofenProductCode) As String
        Dim settingsDirectory As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "SOLVOFEN", productCode.ToString)
        Directory.CreateDirectory(settingsDirectory)
        Return settingsDirectory
    End Function

End Class
