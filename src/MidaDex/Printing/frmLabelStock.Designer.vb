Namespace MidaDex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLabelStock
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents lblUnits As System.Windows.Forms.Label
    Friend WithEvents lblPageWidth As System.Windows.Forms.Label
    Friend WithEvents nudPageWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPageHeight As System.Windows.Forms.Label
    Friend WithEvents nudPageHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLabelWidth As System.Windows.Forms.Label
    Friend WithEvents nudLabelWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLabelHeight As System.Windows.Forms.Label
    Friend WithEvents nudLabelHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRows As System.Windows.Forms.Label
    Friend WithEvents nudRows As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLeftMargin As System.Windows.Forms.Label
    Friend WithEvents nudLeftMargin As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTopMargin As System.Windows.Forms.Label
    Friend WithEvents nudTopMargin As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHorizontalGap As System.Windows.Forms.Label
    Friend WithEvents nudHorizontalGap As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblVerticalGap As System.Windows.Forms.Label
    Friend WithEvents nudVerticalGap As System.Windows.Forms.NumericUpDown
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.lblUnits = New System.Windows.Forms.Label
        Me.lblPageWidth = New System.Windows.Forms.Label
        Me.nudPageWidth = New System.Windows.Forms.NumericUpDown
        Me.lblPageHeight = New System.Windows.Forms.Label
        Me.nudPageHeight = New System.Windows.Forms.NumericUpDown
        Me.lblLabelWidth = New System.Windows.Forms.Label
        Me.nudLabelWidth = New System.Windows.Forms.NumericUpDown
        Me.lblLabelHeight = New System.Windows.Forms.Label
        Me.nudLabelHeight = New System.Windows.Forms.NumericUpDown
        Me.lblColumns = New System.Windows.Forms.Label
        Me.nudColumns = New System.Windows.Forms.NumericUpDown
        Me.lblRows = New System.Windows.Forms.Label
        Me.nudRows = New System.Windows.Forms.NumericUpDown
        Me.lblLeftMargin = New System.Windows.Forms.Label
        Me.nudLeftMargin = New System.Windows.Forms.NumericUpDown
        Me.lblTopMargin = New System.Windows.Forms.Label
        Me.nudTopMargin = New System.Windows.Forms.NumericUpDown
        Me.lblHorizontalGap = New System.Windows.Forms.Label
        Me.nudHorizontalGap = New System.Windows.Forms.NumericUpDown
        Me.lblVerticalGap = New System.Windows.Forms.Label
        Me.nudVerticalGap = New System.Windows.Forms.NumericUpDown
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblPrinter
        '
        Me.lblPrinter.Location = New System.Drawing.Point(12, 9)
        Me.lblPrinter.Size = New System.Drawing.Size(260, 20)
        '
        'lblUnits
        '
        Me.lblUnits.Location = New System.Drawing.Point(280, 9)
        Me.lblUnits.Size = New System.Drawing.Size(180, 20)
        '
        'lblPageWidth
        '
        Me.lblPageWidth.Location = New System.Drawing.Point(12, 43)
        Me.lblPageWidth.Size = New System.Drawing.Size(110, 20)
        Me.lblPageWidth.Text = "Page width"
        '
        'nudPageWidth
        '
        Me.nudPageWidth.DecimalPlaces = 3
        Me.nudPageWidth.Increment = 0.125D
        Me.nudPageWidth.Location = New System.Drawing.Point(127, 40)
        Me.nudPageWidth.Maximum = 1000
        Me.nudPageWidth.Minimum = 0
        Me.nudPageWidth.Name = "nudPageWidth"
        Me.nudPageWidth.Size = New System.Drawing.Size(90, 20)
        '
        'lblPageHeight
        '
        Me.lblPageHeight.Location = New System.Drawing.Point(242, 43)
        Me.lblPageHeight.Size = New System.Drawing.Size(110, 20)
        Me.lblPageHeight.Text = "Page height"
        '
        'nudPageHeight
        '
        Me.nudPageHeight.DecimalPlaces = 3
        Me.nudPageHeight.Increment = 0.125D
        Me.nudPageHeight.Location = New System.Drawing.Point(357, 40)
        Me.nudPageHeight.Maximum = 1000
        Me.nudPageHeight.Minimum = 0
        Me.nudPageHeight.Name = "nudPageHeight"
        Me.nudPageHeight.Size = New System.Drawing.Size(90, 20)
        '
        'lblLabelWidth
        '
        Me.lblLabelWidth.Location = New System.Drawing.Point(12, 75)
        Me.lblLabelWidth.Size = New System.Drawing.Size(110, 20)
        Me.lblLabelWidth.Text = "Label width"
        '
        'nudLabelWidth
        '
        Me.nudLabelWidth.DecimalPlaces = 3
        Me.nudLabelWidth.Increment = 0.125D
        Me.nudLabelWidth.Location = New System.Drawing.Point(127, 72)
        Me.nudLabelWidth.Maximum = 1000
        Me.nudLabelWidth.Minimum = 0.125D
        Me.nudLabelWidth.Name = "nudLabelWidth"
        Me.nudLabelWidth.Size = New System.Drawing.Size(90, 20)
        '
        'lblLabelHeight
        '
        Me.lblLabelHeight.Location = New System.Drawing.Point(242, 75)
        Me.lblLabelHeight.Size = New System.Drawing.Size(110, 20)
        Me.lblLabelHeight.Text = "Label height"
        '
        'nudLabelHeight
        '
        Me.nudLabelHeight.DecimalPlaces = 3
        Me.nudLabelHeight.Increment = 0.125D
        Me.nudLabelHeight.Location = New System.Drawing.Point(357, 72)
        Me.nudLabelHeight.Maximum = 1000
        Me.nudLabelHeight.Minimum = 0.125D
        Me.nudLabelHeight.Name = "nudLabelHeight"
        Me.nudLabelHeight.Size = New System.Drawing.Size(90, 20)
        '
        'lblColumns
        '
        Me.lblColumns.Location = New System.Drawing.Point(12, 107)
        Me.lblColumns.Size = New System.Drawing.Size(110, 20)
        Me.lblColumns.Text = "Columns"
        '
        'nudColumns
        '
        Me.nudColumns.DecimalPlaces = 0
        Me.nudColumns.Increment = 1
        Me.nudColumns.Location = New System.Drawing.Point(127, 104)
        Me.nudColumns.Maximum = 1000
        Me.nudColumns.Minimum = 1
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(90, 20)
        '
        'lblRows
        '
        Me.lblRows.Location = New System.Drawing.Point(242, 107)
        Me.lblRows.Size = New System.Drawing.Size(110, 20)
        Me.lblRows.Text = "Rows"
        '
        'nudRows
        '
        Me.nudRows.DecimalPlaces = 0
        Me.nudRows.Increment = 1
        Me.nudRows.Location = New System.Drawing.Point(357, 104)
        Me.nudRows.Maximum = 1000
        Me.nudRows.Minimum = 1
        Me.nudRows.Name = "nudRows"
        Me.nudRows.Size = New System.Drawing.Size(90, 20)
        '
        'lblLeftMargin
        '
        Me.lblLeftMargin.Location = New System.Drawing.Point(12, 139)
        Me.lblLeftMargin.Size = New System.Drawing.Size(110, 20)
        Me.lblLeftMargin.Text = "Left margin"
        '
        'nudLeftMargin
        '
        Me.nudLeftMargin.DecimalPlaces = 3
        Me.nudLeftMargin.Increment = 0.125D
        Me.nudLeftMargin.Location = New System.Drawing.Point(127, 136)
        Me.nudLeftMargin.Maximum = 1000
        Me.nudLeftMargin.Minimum = 0
        Me.nudLeftMargin.Name = "nudLeftMargin"
        Me.nudLeftMargin.Size = New System.Drawing.Size(90, 20)
        '
        'lblTopMargin
        '
        Me.lblTopMargin.Location = New System.Drawing.Point(242, 139)
        Me.lblTopMargin.Size = New System.Drawing.Size(110, 20)
        Me.lblTopMargin.Text = "Top margin"
        '
        'nudTopMargin
        '
        Me.nudTopMargin.DecimalPlaces = 3
        Me.nudTopMargin.Increment = 0.125D
        Me.nudTopMargin.Location = New System.Drawing.Point(357, 136)
        Me.nudTopMargin.Maximum = 1000
        Me.nudTopMargin.Minimum = 0
        Me.nudTopMargin.Name = "nudTopMargin"
        Me.nudTopMargin.Size = New System.Drawing.Size(90, 20)
        '
        'lblHorizontalGap
        '
        Me.lblHorizontalGap.Location = New System.Drawing.Point(12, 171)
        Me.lblHorizontalGap.Size = New System.Drawing.Size(110, 20)
        Me.lblHorizontalGap.Text = "Horizontal gap"
        '
        'nudHorizontalGap
        '
        Me.nudHorizontalGap.DecimalPlaces = 3
        Me.nudHorizontalGap.Increment = 0.125D
        Me.nudHorizontalGap.Location = New System.Drawing.Point(127, 168)
        Me.nudHorizontalGap.Maximum = 1000
        Me.nudHorizontalGap.Minimum = 0
        Me.nudHorizontalGap.Name = "nudHorizontalGap"
        Me.nudHorizontalGap.Size = New System.Drawing.Size(90, 20)
        '
        'lblVerticalGap
        '
        Me.lblVerticalGap.Location = New System.Drawing.Point(242, 171)
        Me.lblVerticalGap.Size = New System.Drawing.Size(110, 20)
        Me.lblVerticalGap.Text = "Vertical gap"
        '
        'nudVerticalGap
        '
        Me.nudVerticalGap.DecimalPlaces = 3
        Me.nudVerticalGap.Increment = 0.125D
        Me.nudVerticalGap.Location = New System.Drawing.Point(357, 168)
        Me.nudVerticalGap.Maximum = 1000
        Me.nudVerticalGap.Minimum = 0
        Me.nudVerticalGap.Name = "nudVerticalGap"
        Me.nudVerticalGap.Size = New System.Drawing.Size(90, 20)
        '
        'butOK
        '
        Me.butOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butOK.Location = New System.Drawing.Point(290, 210)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(80, 26)
        Me.butOK.Text = "OK"
        '
        'butCancel
        '
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(376, 210)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(80, 26)
        Me.butCancel.Text = "Cancel"
        '
        'frmLabelStock
        '
        Me.AcceptButton = Me.butOK
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(468, 248)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblPrinter, Me.lblUnits, Me.lblPageWidth, Me.nudPageWidth, Me.lblPageHeight, Me.nudPageHeight, Me.lblLabelWidth, Me.nudLabelWidth, Me.lblLabelHeight, Me.nudLabelHeight, Me.lblColumns, Me.nudColumns, Me.lblRows, Me.nudRows, Me.lblLeftMargin, Me.nudLeftMargin, Me.lblTopMargin, Me.nudTopMargin, Me.lblHorizontalGap, Me.nudHorizontalGap, Me.lblVerticalGap, Me.nudVerticalGap, Me.butOK, Me.butCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLabelStock"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Label Stock Properties"
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
