Namespace MidaDex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemProperties
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents nudX As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents nudY As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents nudWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents cmdFont As System.Windows.Forms.Button
    Friend WithEvents lblForeColor As System.Windows.Forms.Label
    Friend WithEvents cmdForeColor As System.Windows.Forms.Button
    Friend WithEvents lblBackColor As System.Windows.Forms.Label
    Friend WithEvents cmdBackColor As System.Windows.Forms.Button
    Friend WithEvents lblThickness As System.Windows.Forms.Label
    Friend WithEvents nudThickness As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblShape As System.Windows.Forms.Label
    Friend WithEvents cboShape As System.Windows.Forms.ComboBox
    Friend WithEvents lblPicture As System.Windows.Forms.Label
    Friend WithEvents cmdPicture As System.Windows.Forms.Button
    Friend WithEvents chkNoFill As System.Windows.Forms.CheckBox
    Friend WithEvents chkDiagonal As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblX = New System.Windows.Forms.Label
        Me.nudX = New System.Windows.Forms.NumericUpDown
        Me.lblY = New System.Windows.Forms.Label
        Me.nudY = New System.Windows.Forms.NumericUpDown
        Me.lblWidth = New System.Windows.Forms.Label
        Me.nudWidth = New System.Windows.Forms.NumericUpDown
        Me.lblHeight = New System.Windows.Forms.Label
        Me.nudHeight = New System.Windows.Forms.NumericUpDown
        Me.lblText = New System.Windows.Forms.Label
        Me.txtText = New System.Windows.Forms.TextBox
        Me.lblFont = New System.Windows.Forms.Label
        Me.cmdFont = New System.Windows.Forms.Button
        Me.lblForeColor = New System.Windows.Forms.Label
        Me.cmdForeColor = New System.Windows.Forms.Button
        Me.lblBackColor = New System.Windows.Forms.Label
        Me.cmdBackColor = New System.Windows.Forms.Button
        Me.lblThickness = New System.Windows.Forms.Label
        Me.nudThickness = New System.Windows.Forms.NumericUpDown
        Me.lblShape = New System.Windows.Forms.Label
        Me.cboShape = New System.Windows.Forms.ComboBox
        Me.lblPicture = New System.Windows.Forms.Label
        Me.cmdPicture = New System.Windows.Forms.Button
        Me.chkNoFill = New System.Windows.Forms.CheckBox
        Me.chkDiagonal = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblX
        '
        Me.lblX.Location = New System.Drawing.Point(12, 3)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(116, 20)
        Me.lblX.Tag = "X"
        Me.lblX.Text = "Left"
        '
        'nudX
        '
        Me.nudX.Location = New System.Drawing.Point(130, 0)
        Me.nudX.Name = "nudX"
        Me.nudX.Size = New System.Drawing.Size(200, 22)
        Me.nudX.Tag = "X"
        Me.nudX.DecimalPlaces = 3
        Me.nudX.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudX.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudX.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        '
        'lblY
        '
        Me.lblY.Location = New System.Drawing.Point(12, 3)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(116, 20)
        Me.lblY.Tag = "Y"
        Me.lblY.Text = "Top"
        '
        'nudY
        '
        Me.nudY.Location = New System.Drawing.Point(130, 0)
        Me.nudY.Name = "nudY"
        Me.nudY.Size = New System.Drawing.Size(200, 22)
        Me.nudY.Tag = "Y"
        Me.nudY.DecimalPlaces = 3
        Me.nudY.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudY.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudY.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        '
        'lblWidth
        '
        Me.lblWidth.Location = New System.Drawing.Point(12, 3)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(116, 20)
        Me.lblWidth.Tag = "Width"
        Me.lblWidth.Text = "Width"
        '
        'nudWidth
        '
        Me.nudWidth.Location = New System.Drawing.Point(130, 0)
        Me.nudWidth.Name = "nudWidth"
        Me.nudWidth.Size = New System.Drawing.Size(200, 22)
        Me.nudWidth.Tag = "Width"
        Me.nudWidth.DecimalPlaces = 3
        Me.nudWidth.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudWidth.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'lblHeight
        '
        Me.lblHeight.Location = New System.Drawing.Point(12, 3)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(116, 20)
        Me.lblHeight.Tag = "Height"
        Me.lblHeight.Text = "Height"
        '
        'nudHeight
        '
        Me.nudHeight.Location = New System.Drawing.Point(130, 0)
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(200, 22)
        Me.nudHeight.Tag = "Height"
        Me.nudHeight.DecimalPlaces = 3
        Me.nudHeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudHeight.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(12, 3)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(116, 20)
        Me.lblText.Tag = "Text"
        Me.lblText.Text = "Text"
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(130, 0)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(200, 60)
        Me.txtText.Tag = "Text"
        Me.txtText.Multiline = True
        Me.txtText.AcceptsReturn = True
        '
        'lblFont
        '
        Me.lblFont.Location = New System.Drawing.Point(12, 3)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(116, 20)
        Me.lblFont.Tag = "Font"
        Me.lblFont.Text = "Font"
        '
        'cmdFont
        '
        Me.cmdFont.Location = New System.Drawing.Point(130, 0)
        Me.cmdFont.Name = "cmdFont"
        Me.cmdFont.Size = New System.Drawing.Size(200, 26)
        Me.cmdFont.Tag = "Font"
        '
        'lblForeColor
        '
        Me.lblForeColor.Location = New System.Drawing.Point(12, 3)
        Me.lblForeColor.Name = "lblForeColor"
        Me.lblForeColor.Size = New System.Drawing.Size(116, 20)
        Me.lblForeColor.Tag = "ForeColor"
        Me.lblForeColor.Text = "Colour"
        '
        'cmdForeColor
        '
        Me.cmdForeColor.Location = New System.Drawing.Point(130, 0)
        Me.cmdForeColor.Name = "cmdForeColor"
        Me.cmdForeColor.Size = New System.Drawing.Size(100, 26)
        Me.cmdForeColor.Tag = "ForeColor"
        '
        'lblBackColor
        '
        Me.lblBackColor.Location = New System.Drawing.Point(12, 3)
        Me.lblBackColor.Name = "lblBackColor"
        Me.lblBackColor.Size = New System.Drawing.Size(116, 20)
        Me.lblBackColor.Tag = "BackColor"
        Me.lblBackColor.Text = "Fill"
        '
        'cmdBackColor
        '
        Me.cmdBackColor.Location = New System.Drawing.Point(130, 0)
        Me.cmdBackColor.Name = "cmdBackColor"
        Me.cmdBackColor.Size = New System.Drawing.Size(100, 26)
        Me.cmdBackColor.Tag = "BackColor"
        '
        'lblThickness
        '
        Me.lblThickness.Location = New System.Drawing.Point(12, 3)
        Me.lblThickness.Name = "lblThickness"
        Me.lblThickness.Size = New System.Drawing.Size(116, 20)
        Me.lblThickness.Tag = "Thickness"
        Me.lblThickness.Text = "Thickness (pt)"
        '
        'nudThickness
        '
        Me.nudThickness.Location = New System.Drawing.Point(130, 0)
        Me.nudThickness.Name = "nudThickness"
        Me.nudThickness.Size = New System.Drawing.Size(200, 22)
        Me.nudThickness.Tag = "Thickness"
        Me.nudThickness.DecimalPlaces = 3
        Me.nudThickness.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudThickness.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'lblShape
        '
        Me.lblShape.Location = New System.Drawing.Point(12, 3)
        Me.lblShape.Name = "lblShape"
        Me.lblShape.Size = New System.Drawing.Size(116, 20)
        Me.lblShape.Tag = "Shape"
        Me.lblShape.Text = "Shape"
        '
        'cboShape
        '
        Me.cboShape.Location = New System.Drawing.Point(130, 0)
        Me.cboShape.Name = "cboShape"
        Me.cboShape.Size = New System.Drawing.Size(200, 22)
        Me.cboShape.Tag = "Shape"
        Me.cboShape.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblPicture
        '
        Me.lblPicture.Location = New System.Drawing.Point(12, 3)
        Me.lblPicture.Name = "lblPicture"
        Me.lblPicture.Size = New System.Drawing.Size(116, 20)
        Me.lblPicture.Tag = "Picture"
        Me.lblPicture.Text = "Picture"
        '
        'cmdPicture
        '
        Me.cmdPicture.Location = New System.Drawing.Point(130, 0)
        Me.cmdPicture.Name = "cmdPicture"
        Me.cmdPicture.Size = New System.Drawing.Size(200, 26)
        Me.cmdPicture.Tag = "Picture"
        '
        'chkNoFill
        '
        Me.chkNoFill.Location = New System.Drawing.Point(236, 0)
        Me.chkNoFill.Name = "chkNoFill"
        Me.chkNoFill.Size = New System.Drawing.Size(90, 24)
        Me.chkNoFill.Tag = "BackColor"
        Me.chkNoFill.Text = "No fill"
        '
        'chkDiagonal
        '
        Me.chkDiagonal.Location = New System.Drawing.Point(130, 0)
        Me.chkDiagonal.Name = "chkDiagonal"
        Me.chkDiagonal.Size = New System.Drawing.Size(200, 24)
        Me.chkDiagonal.Tag = "Diagonal"
        Me.chkDiagonal.Text = "Diagonal"
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(164, 0)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 26)
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(250, 0)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 26)
        Me.cmdCancel.Text = "Cancel"
        '
        'frmItemProperties
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(344, 300)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblX, Me.nudX, Me.lblY, Me.nudY, Me.lblWidth, Me.nudWidth, Me.lblHeight, Me.nudHeight, Me.lblText, Me.txtText, Me.lblFont, Me.cmdFont, Me.lblForeColor, Me.cmdForeColor, Me.lblBackColor, Me.cmdBackColor, Me.lblThickness, Me.nudThickness, Me.lblShape, Me.cboShape, Me.lblPicture, Me.cmdPicture, Me.chkNoFill, Me.chkDiagonal, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmItemProperties"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Properties"
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
