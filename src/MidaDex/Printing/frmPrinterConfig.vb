Namespace MidaDex
''' <summary>
''' Printer configuration: the offsets of an installed printer.
''' </summary>
Public Class frmPrinterConfig
    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal units As supportedUnits, ByVal printerName As String)
        Throw New NotImplementedException()
    End Sub

End Class
End Namespace
