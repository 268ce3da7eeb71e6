Imports System.Drawing.Printing

Namespace MidaDex
''' <summary>
''' Printer configuration: the offsets of an installed printer.
''' </summary>
Public Class frmPrinterConfig

    ''' <summary>
    ''' Units of the two offset boxes; offsets are saved in inches whatever these are.
    ''' </summary>
    Private units As supportedUnits

    Public Sub New(ByVal units As supportedUnits, ByVal printerName As String)
        InitializeComponent()
        Me.units = units
        lblUnits.Text = "Offsets in " & UnitConverter.UnitsName(units) & ". The test label is a 1 inch square 1 inch from the top and left edges."
        For Each name As String In PrinterSettings.InstalledPrinters
            cbPrinter.Items.Add(name)
        Next
        ' Selecting the printer fires SelectedIndexChanged, which loads its saved offsets; a name
        ' not in the list selects nothing and the boxes keep their start values.
        If printerName = "" Then printerName = New PrinterSettings().PrinterName
        cbPrinter.SelectedItem = printerName
    End Sub

    ''' <summary>
    ''' The offsets in the boxes, in inches.
    ''' </summary>
    Private ReadOnly Property offset() As PointF
        Get
            ' Points are 1/72 inch, so dividing by 72 gives inches.
            Return New PointF(UnitConverter.UnitsToPoints(nudHorizontal.Value, units) / 72, UnitConverter.UnitsToPoints(nudVertical.Value, units) / 72)
        End Get
    End Property

    Private Sub cbPrinter_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbPrinter.SelectedIndexChanged
        Dim saved As PointF = printerOffset(cbPrinter.Text)
        ' Saved inches become points (times 72), then box units, rounded to three places.
        nudHorizontal.Value = CDec(Math.Round(UnitConverter.PointsToUnits(saved.X * 72, units), 3))
        nudVertical.Value = CDec(Math.Round(UnitConverter.PointsToUnits(saved.Y * 72, units), 3))
    End Sub

    Private Sub butTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butTest.Click
        ' Any error setting up or printing jumps to errorOut, which reports it through
        ' Debugger.errorOut instead of throwing.
        On Error GoTo errorOut
        Dim doc As New PrintDocument()
        doc.DocumentName = "Test label"
        doc.PrinterSettings.PrinterName = cbPrinter.Text
        AddHandler doc.PrintPage, AddressOf printTestLabel
        doc.Print()
        Exit Sub
errorOut:
        Debugger.errorOut("frmPrinterConfig:butTest_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' A one-inch square one inch from the top and left edges, shifted by the offsets.
    ''' </summary>
    Private Sub printTestLabel(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        e.Graphics.PageUnit = GraphicsUnit.Inch
        ' offset is read from the boxes at print time, so a test shows values not yet saved.
        e.Graphics.DrawRectangle(New Pen(Color.Black, 0.01F), 1 + offset.X, 1 + offset.Y, 1, 1)
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        ' Only OK saves, in inches under the chosen printer; KnownPrinterSpecs sees them only when
        ' loadKnownPrinters runs again.
        printerOffset(cbPrinter.Text) = offset
    End Sub

End Class
End Namespace
