Namespace MidaDex
''' <summary>
''' The offsets of the printers configured in frmPrinterConfig.
''' </summary>
Public Class KnownPrinterSpecs

    Public Sub loadKnownPrinters()
        Throw New NotImplementedException()
    End Sub

End Class
End Namespace
