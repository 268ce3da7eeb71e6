Namespace MidaDex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrinterConfig
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents cbPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblUnits As System.Windows.Forms.Label
    Friend WithEvents lblHorizontal As System.Windows.Forms.Label
    Friend WithEvents nudHorizontal As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblVertical As System.Windows.Forms.Label
    Friend WithEvents nudVertical As System.Windows.Forms.NumericUpDown
    Friend WithEvents butTest As System.Windows.Forms.Button
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.cbPrinter = New System.Windows.Forms.ComboBox
        Me.lblUnits = New System.Windows.Forms.Label
        Me.lblHorizontal = New System.Windows.Forms.Label
        Me.nudHorizontal = New System.Windows.Forms.NumericUpDown
        Me.lblVertical = New System.Windows.Forms.Label
        Me.nudVertical = New System.Windows.Forms.NumericUpDown
        Me.butTest = New System.Windows.Forms.Button
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblPrinter
        '
        Me.lblPrinter.Location = New System.Drawing.Point(12, 15)
        Me.lblPrinter.Size = New System.Drawing.Size(110, 20)
        Me.lblPrinter.Text = "Printer"
        '
        'cbPrinter
        '
        Me.cbPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPrinter.Location = New System.Drawing.Point(127, 12)
        Me.cbPrinter.Name = "cbPrinter"
        Me.cbPrinter.Size = New System.Drawing.Size(220, 21)
        '
        'lblUnits
        '
        Me.lblUnits.Location = New System.Drawing.Point(12, 45)
        Me.lblUnits.Size = New System.Drawing.Size(335, 20)
        '
        'lblHorizontal
        '
        Me.lblHorizontal.Location = New System.Drawing.Point(12, 75)
        Me.lblHorizontal.Size = New System.Drawing.Size(110, 20)
        Me.lblHorizontal.Text = "Horizontal offset"
        '
        'nudHorizontal
        '
        Me.nudHorizontal.DecimalPlaces = 3
        Me.nudHorizontal.Increment = 0.01D
        Me.nudHorizontal.Location = New System.Drawing.Point(127, 72)
        Me.nudHorizontal.Maximum = 100
        Me.nudHorizontal.Minimum = -100
        Me.nudHorizontal.Name = "nudHorizontal"
        Me.nudHorizontal.Size = New System.Drawing.Size(90, 20)
        '
        'lblVertical
        '
        Me.lblVertical.Location = New System.Drawing.Point(12, 105)
        Me.lblVertical.Size = New System.Drawing.Size(110, 20)
        Me.lblVertical.Text = "Vertical offset"
        '
        'nudVertical
        '
        Me.nudVertical.DecimalPlaces = 3
        Me.nudVertical.Increment = 0.01D
        Me.nudVertical.Location = New System.Drawing.Point(127, 102)
        Me.nudVertical.Maximum = 100
        Me.nudVertical.Minimum = -100
        Me.nudVertical.Name = "nudVertical"
        Me.nudVertical.Size = New System.Drawing.Size(90, 20)
        '
        'butTest
        '
        Me.butTest.Location = New System.Drawing.Point(12, 145)
        Me.butTest.Name = "butTest"
        Me.butTest.Size = New System.Drawing.Size(120, 26)
        Me.butTest.Text = "Print Test Label"
        '
        'butOK
        '
        Me.butOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butOK.Location = New System.Drawing.Point(181, 145)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(80, 26)
        Me.butOK.Text = "OK"
        '
        'butCancel
        '
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(267, 145)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(80, 26)
        Me.butCancel.Text = "Cancel"
        '
        'frmPrinterConfig
        '
        Me.AcceptButton = Me.butOK
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(359, 183)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblPrinter, Me.cbPrinter, Me.lblUnits, Me.lblHorizontal, Me.nudHorizontal, Me.lblVertical, Me.nudVertical, Me.butTest, Me.butOK, Me.butCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrinterConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configure Printer"
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
