Imports System.Drawing.Printing
Imports System.Xml

Namespace MidaDex
''' <summary>
''' How a label is printed: the label stock, the chosen printer and the known printer offsets.
''' </summary>
Public Class PrintingLayout

    Public LabelStockDefinition As New LabelStockDefinition
    Public KnownPrinterSpecs As New KnownPrinterSpecs
    ''' <summary>
    ''' The chosen printer; "" is the default printer.
    ''' </summary>
    Public printerName As String = ""
    Friend LabelComponent As LabelComponent

    Public Sub New(ByVal owner As LabelComponent)
        LabelComponent = owner
    End Sub

    Public Sub showPrintOptions(ByVal forPrinting As Boolean, ByVal fromPreview As Boolean)
        Throw New NotImplementedException()
    End Sub

    Public Sub showPrintPreview()
        Throw New NotImplementedException()
    End Sub

    Public Sub Print(ByVal fromPreview As Boolean)
        Throw New NotImplementedException()
    End Sub

    Public Function getPrintSettings() As PrinterSettings
        Dim settings As New PrinterSettings()
        If printerName <> "" Then settings.PrinterName = printerName
        Return settings
    End Function

    Public Sub writeXml(ByVal parent As XmlElement)
        LabelStockDefinition.writeXml(parent)
        Dim node As XmlElement = parent.OwnerDocument.CreateElement("Printer")
        node.SetAttribute("name", printerName)
        parent.AppendChild(node)
    End Sub

    Public Sub readXml(ByVal parent As XmlElement)
        LabelStockDefinition.readXml(parent)
        If parent.Item("Printer") IsNot Nothing Then printerName = parent.Item("Printer").GetAttribute("name")
    End Sub

End Class
End Namespace
