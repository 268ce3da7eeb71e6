Imports System.Xml

Namespace MidaDex
''' <summary>
''' The label stock: the page, the size of one label and how the labels sit on the page. All
''' lengths are in inches.
''' </summary>
Public Class LabelStockDefinition

    Public PageWidth As Single = 8.5F
    Public PageHeight As Single = 11.0F
    Public LabelWidth As Single = 4.0F
    Public LabelHeight As Single = 2.0F
    Public Columns As Integer = 2
    Public Rows As Integer = 5
    Public LeftMargin As Single = 0.15625F
    Public TopMargin As Single = 0.5F
    Public HorizontalGap As Single = 0.1875F
    Public VerticalGap As Single = 0.0F

    ''' <summary>
    ''' Raised before OK applies new values (the label takes its undo snapshot) and after.
    ''' </summary>
    Public Event StockChanging As EventHandler
    Public Event StockChanged As EventHandler

    Private Shared ReadOnly fieldNames() As String = {"PageWidth", "PageHeight", "LabelWidth", "LabelHeight", "Columns", "Rows", "LeftMargin", "TopMargin", "HorizontalGap", "VerticalGap"}

    ''' <summary>
    ''' Shows the label stock dialog with the lengths in the given units; OK applies the values.
    ''' With allowEdit False the values are only shown.
    ''' </summary>
    Public Function ShowDialog(ByVal allowEdit As Boolean, ByVal units As supportedUnits, ByVal printerName As String) As DialogResult
        Using dlg As New frmLabelStock()
            If printerName = "" Then printerName = "(default printer)"
            dlg.lblPrinter.Text = "Printer: " & printerName
            dlg.lblUnits.Text = "Lengths in " & UnitConverter.UnitsName(units)
            For Each name As String In fieldNames
                Dim box As NumericUpDown = dlg.box(name)
                Dim value As Single = getValue(name)
                If box.DecimalPlaces > 0 Then value = UnitConverter.PointsToUnits(value * 72, units)
                box.Value = CDec(Math.Round(value, 3))
                box.Enabled = allowEdit
            Next
            Dim result As DialogResult = dlg.ShowDialog()
            If result = DialogResult.OK AndAlso allowEdit Then
                RaiseEvent StockChanging(Me, EventArgs.Empty)
                For Each name As String In fieldNames
                    Dim box As NumericUpDown = dlg.box(name)
                    Dim value As Single = CSng(box.Value)
                    If box.DecimalPlaces > 0 Then value = UnitConverter.UnitsToPoints(value, units) / 72
                    setValue(name, value)
                Next
                RaiseEvent StockChanged(Me, EventArgs.Empty)
            End If
            Return result
        End Using
    End Function

    Private Function getValue(ByVal name As String) As Single
        Return CSng(Me.GetType().GetField(name).GetValue(Me))
    End Function

    Private Sub setValue(ByVal name As String, ByVal value As Single)
        Dim field As Reflection.FieldInfo = Me.GetType().GetField(name)
        field.SetValue(Me, Convert.ChangeType(value, field.FieldType))
    End Sub

    Public Sub writeXml(ByVal parent As XmlElement)
        Dim node As XmlElement = parent.OwnerDocument.CreateElement("LabelStock")
        For Each name As String In fieldNames
            node.SetAttribute(name, getValue(name).ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        parent.AppendChild(node)
    End Sub

    Public Sub readXml(ByVal parent As XmlElement)
        Dim node As XmlElement = parent.Item("LabelStock")
        For Each name As String In fieldNames
            setValue(name, Single.Parse(node.GetAttribute(name), Globalization.CultureInfo.InvariantCulture))
        Next
    End Sub

End Class
End Namespace
