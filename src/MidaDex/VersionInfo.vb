' Holds compile-time edition flags and the product name; AppLicencing also uses that name for the
' licence file name.
Namespace MidaDex
Friend Class VersionInfo
    Public Const isFree As Boolean = True
    Public Const isPro As Boolean = False
    Public Const isRFID As Boolean = False
    Public Const isBankCheck As Boolean = False
    Public Const isEasyBarcode As Boolean = False
    Public Const ForceDemo As Boolean = True
    Public Const name As String = "MidaDex Free Barcode Label Design Application"
End Class
End Namespace
