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

    ''' <summary>
    ''' Lets the user choose the printer; the choice is kept with the label.
    ''' </summary>
    Public Sub showPrintOptions(ByVal forPrinting As Boolean, ByVal fromPreview As Boolean)
        Using dlg As New PrintDialog With {.PrinterSettings = getPrintSettings()}
            If dlg.ShowDialog() = DialogResult.OK Then printerName = dlg.PrinterSettings.PrinterName : LabelComponent.DesignSpace.isChanged = True
        End Using
    End Sub

    ''' <summary>
    ''' Shows the printed pages in a print preview, a maximized child of the main window.
    ''' </summary>
    Public Sub showPrintPreview()
        Dim main As frmMidaDexMain = LabelComponent.DesignSpace.ParentForm.MdiParent
        Dim preview As New PrintPreviewDialog With {.Document = makeDocument(), .MdiParent = main, .WindowState = FormWindowState.Maximized}
        AddHandler preview.Activated, Sub() main.UpdateMainMenuItemsAndToolBarButtons()
        AddHandler preview.Deactivate, Sub() main.butClosePreview.Visible = False
        AddHandler preview.FormClosed, Sub()
                                           main.butClosePreview.Visible = False
                                           LabelComponent.DesignSpace.ParentForm.Activate()
                                       End Sub
        preview.Show()
    End Sub

    Public Sub Print(ByVal fromPreview As Boolean)
        makeDocument().Print()
    End Sub

    ''' <summary>
    ''' The top-left corner (inches) of the given cell (0-based, row by row) of a page.
    ''' </summary>
    Friend Function cellPosition(ByVal cell As Integer) As PointF
        With LabelStockDefinition
            Return New PointF(.LeftMargin + (cell Mod .Columns) * (.LabelWidth + .HorizontalGap), .TopMargin + (cell \ .Columns) * (.LabelHeight + .VerticalGap))
        End With
    End Function

    ''' <summary>
    ''' The labels for the chosen printer: one label per record, cell by cell across the stock, a
    ''' new page when it is full, shifted by the printer's known offsets.
    ''' </summary>
    Friend Function makeDocument() As PrintDocument
        Dim doc As New PrintDocument With {.PrinterSettings = getPrintSettings(), .DocumentName = LabelComponent.DesignSpace.ParentForm.Text}
        Dim record As Integer
        With LabelStockDefinition
            doc.DefaultPageSettings.PaperSize = New PaperSize("Label stock", CInt(.PageWidth * 100), CInt(.PageHeight * 100))
        End With
        AddHandler doc.BeginPrint, Sub() record = 1
        AddHandler doc.PrintPage, Sub(sender As Object, e As PrintPageEventArgs)
                                      Dim offset As PointF = KnownPrinterSpecs.offset(doc.PrinterSettings.PrinterName)
                                      Dim ppi As Single = e.Graphics.DpiX
                                      e.Graphics.PageUnit = GraphicsUnit.Inch
                                      With LabelStockDefinition
                                          For cell As Integer = 0 To .Columns * .Rows - 1
                                              If record > LabelComponent.labelCount Then Exit For
                                              Dim place As PointF = cellPosition(cell)
                                              ' Each label is drawn at the printer's resolution into a picture first,
                                              ' so that every item lands the same on any printer's Graphics.
                                              Using label As New Bitmap(CInt(.LabelWidth * ppi), CInt(.LabelHeight * ppi))
                                                  label.SetResolution(ppi, ppi)
                                                  Using g As Graphics = Graphics.FromImage(label)
                                                      LabelComponent.DDCanvas1.drawLabel(g, ppi, record)
                                                  End Using
                                                  e.Graphics.DrawImage(label, place.X + offset.X, place.Y + offset.Y, .LabelWidth, .LabelHeight)
                                              End Using
                                              record += 1
                                          Next
                                      End With
                                      e.HasMorePages = record <= LabelComponent.labelCount
                                  End Sub
        Return doc
    End Function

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
