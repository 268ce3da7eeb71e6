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
    Private printRecord As Integer

    Public Sub New(ByVal owner As LabelComponent)
        LabelComponent = owner
    End Sub

    ''' <summary>
    ''' Lets the user choose the printer; the choice is kept with the label.
    ''' </summary>
    Public Sub showPrintOptions(ByVal forPrinting As Boolean, ByVal fromPreview As Boolean)
        Using dlg As New PrintDialog()
            dlg.PrinterSettings = getPrintSettings()
            If dlg.ShowDialog() = DialogResult.OK Then printerName = dlg.PrinterSettings.PrinterName
        End Using
    End Sub

    Private ReadOnly Property mainWindow() As frmMidaDexMain
        Get
            Return LabelComponent.DesignSpace.ParentForm.MdiParent
        End Get
    End Property

    ''' <summary>
    ''' Shows the printed pages in a print preview, a maximized child of the main window.
    ''' </summary>
    Public Sub showPrintPreview()
        Dim preview As New PrintPreviewDialog()
        preview.Document = makeDocument()
        preview.MdiParent = mainWindow
        preview.WindowState = FormWindowState.Maximized
        AddHandler preview.Activated, AddressOf preview_Activated
        AddHandler preview.Deactivate, AddressOf hideClosePreview
        AddHandler preview.FormClosed, AddressOf hideClosePreview
        CType(LabelComponent.DesignSpace.ParentForm, frmMidaDexDocument).AttachASpawedForm(preview)
        preview.Show()
    End Sub

    Private Sub preview_Activated(ByVal sender As Object, ByVal e As EventArgs)
        mainWindow.UpdateMainMenuItemsAndToolBarButtons()
    End Sub

    Private Sub hideClosePreview(ByVal sender As Object, ByVal e As EventArgs)
        mainWindow.butClosePreview.Visible = False
    End Sub

    Public Sub Print(ByVal fromPreview As Boolean)
        makeDocument().Print()
    End Sub

    ''' <summary>
    ''' The labels for the chosen printer: one label per record, cell by cell across the stock, a
    ''' new page when it is full, shifted by the printer's known offsets.
    ''' </summary>
    Friend Function makeDocument() As PrintDocument
        Dim doc As New PrintDocument()
        doc.PrinterSettings = getPrintSettings()
        doc.DocumentName = LabelComponent.DesignSpace.ParentForm.Text
        With LabelStockDefinition
            doc.DefaultPageSettings.PaperSize = New PaperSize("Label stock", CInt(.PageWidth * 100), CInt(.PageHeight * 100))
        End With
        AddHandler doc.BeginPrint, AddressOf document_BeginPrint
        AddHandler doc.PrintPage, AddressOf document_PrintPage
        Return doc
    End Function

    Private Sub document_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs)
        printRecord = 1
    End Sub

    Private Sub document_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim offset As PointF = KnownPrinterSpecs.offset(CType(sender, PrintDocument).PrinterSettings.PrinterName)
        Dim ppi As Single = e.Graphics.DpiX
        e.Graphics.PageUnit = GraphicsUnit.Inch
        With LabelStockDefinition
            For cell As Integer = 0 To .Columns * .Rows - 1
                If printRecord > LabelComponent.labelCount Then Exit For
                Dim place As New PointF(.LeftMargin + (cell Mod .Columns) * (.LabelWidth + .HorizontalGap), .TopMargin + (cell \ .Columns) * (.LabelHeight + .VerticalGap))
                ' Each label is drawn at the printer's resolution into a picture first,
                ' so that every item lands the same on any printer's Graphics.
                Using label As New Bitmap(CInt(.LabelWidth * ppi), CInt(.LabelHeight * ppi))
                    label.SetResolution(ppi, ppi)
                    Using g As Graphics = Graphics.FromImage(label)
                        LabelComponent.DDCanvas1.drawLabel(g, ppi, printRecord)
                    End Using
                    e.Graphics.DrawImage(label, place.X + offset.X, place.Y + offset.Y, .LabelWidth, .LabelHeight)
                End Using
                printRecord += 1
            Next
        End With
        e.HasMorePages = printRecord <= LabelComponent.labelCount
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
        printerName = parent.Item("Printer").GetAttribute("name")
    End Sub

End Class
End Namespace
