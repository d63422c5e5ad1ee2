Namespace Net

    ''' <summary>
    ''' How the licenses that the authorization wizard asks for are used.
    ''' </summary>
    Public Enum LicensingType
        Concurrent
    End Enum

End Namespace
