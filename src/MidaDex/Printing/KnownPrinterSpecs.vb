Namespace MidaDex
''' <summary>
''' The offsets of the printers configured in frmPrinterConfig.
''' </summary>
Public Class KnownPrinterSpecs

    Private offsets As New Dictionary(Of String, PointF)

    Public Sub New()
        loadKnownPrinters()
    End Sub

    ''' <summary>
    ''' Reads the saved offsets of every installed printer.
    ''' </summary>
    Public Sub loadKnownPrinters()
        offsets.Clear()
        For Each name As String In Printing.PrinterSettings.InstalledPrinters
            offsets(name) = printerOffset(name)
        Next
    End Sub

    ''' <summary>
    ''' How far (inches) the labels are shifted on the printer; none for an unknown printer.
    ''' </summary>
    Public Function offset(ByVal printer As String) As PointF
        offsets.TryGetValue(printer, offset)
    End Function

End Class
End Namespace
