''' <summary>
''' The products whose settings and logs the shared library keeps apart.
''' </summary>
Public Enum SolvofenProductCode
    ZenlaliaServerLicenseAdmin
End Enum
