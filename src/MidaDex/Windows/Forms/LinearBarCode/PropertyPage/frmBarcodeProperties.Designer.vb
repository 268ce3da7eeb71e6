Namespace MidaDex.Windows.Forms.LinearBarCode.PropertyPage
    Partial Public Class frmBarcodeProperties
        Inherits System.Windows.Forms.Form

        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        Friend WithEvents lblSymbology As System.Windows.Forms.Label
        Friend WithEvents cboSymbology As System.Windows.Forms.ComboBox
        Friend WithEvents lblData As System.Windows.Forms.Label
        Friend WithEvents txtData As System.Windows.Forms.TextBox
        Friend WithEvents chkCheckCharacter As System.Windows.Forms.CheckBox
        Friend WithEvents chkCheckInText As System.Windows.Forms.CheckBox
        Friend WithEvents chkShowText As System.Windows.Forms.CheckBox
        Friend WithEvents lblCaptionAbove As System.Windows.Forms.Label
        Friend WithEvents txtCaptionAbove As System.Windows.Forms.TextBox
        Friend WithEvents lblCaptionBelow As System.Windows.Forms.Label
        Friend WithEvents txtCaptionBelow As System.Windows.Forms.TextBox
        Friend WithEvents lblRotation As System.Windows.Forms.Label
        Friend WithEvents cboRotation As System.Windows.Forms.ComboBox
        Friend WithEvents lblLeftMargin As System.Windows.Forms.Label
        Friend WithEvents nbLeftMargin As NumberBox
        Friend WithEvents lblTopMargin As System.Windows.Forms.Label
        Friend WithEvents nbTopMargin As NumberBox
        Friend WithEvents lblXDimension As System.Windows.Forms.Label
        Friend WithEvents nbXDimension As NumberBox
        Friend WithEvents lblBarHeight As System.Windows.Forms.Label
        Friend WithEvents nbBarHeight As NumberBox
        Friend WithEvents lblRatio As System.Windows.Forms.Label
        Friend WithEvents nbRatio As NumberBox
        Friend WithEvents lblFont As System.Windows.Forms.Label
        Friend WithEvents cmdFont As System.Windows.Forms.Button
        Friend WithEvents lblColors As System.Windows.Forms.Label
        Friend WithEvents cmdBarColor As System.Windows.Forms.Button
        Friend WithEvents cmdTextColor As System.Windows.Forms.Button
        Friend WithEvents cmdBackColor As System.Windows.Forms.Button
        Friend WithEvents lblTextPosition As System.Windows.Forms.Label
        Friend WithEvents cboTextPosition As System.Windows.Forms.ComboBox
        Friend WithEvents cmdOK As System.Windows.Forms.Button
        Friend WithEvents cmdCancel As System.Windows.Forms.Button

        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.lblSymbology = New System.Windows.Forms.Label()
            Me.cboSymbology = New System.Windows.Forms.ComboBox()
            Me.lblData = New System.Windows.Forms.Label()
            Me.txtData = New System.Windows.Forms.TextBox()
            Me.chkCheckCharacter = New System.Windows.Forms.CheckBox()
            Me.chkCheckInText = New System.Windows.Forms.CheckBox()
            Me.chkShowText = New System.Windows.Forms.CheckBox()
            Me.lblCaptionAbove = New System.Windows.Forms.Label()
            Me.txtCaptionAbove = New System.Windows.Forms.TextBox()
            Me.lblCaptionBelow = New System.Windows.Forms.Label()
            Me.txtCaptionBelow = New System.Windows.Forms.TextBox()
            Me.lblRotation = New System.Windows.Forms.Label()
            Me.cboRotation = New System.Windows.Forms.ComboBox()
            Me.lblLeftMargin = New System.Windows.Forms.Label()
            Me.nbLeftMargin = New NumberBox()
            Me.lblTopMargin = New System.Windows.Forms.Label()
            Me.nbTopMargin = New NumberBox()
            Me.lblXDimension = New System.Windows.Forms.Label()
            Me.nbXDimension = New NumberBox()
            Me.lblBarHeight = New System.Windows.Forms.Label()
            Me.nbBarHeight = New NumberBox()
            Me.lblRatio = New System.Windows.Forms.Label()
            Me.nbRatio = New NumberBox()
            Me.lblFont = New System.Windows.Forms.Label()
            Me.cmdFont = New System.Windows.Forms.Button()
            Me.lblColors = New System.Windows.Forms.Label()
            Me.cmdBarColor = New System.Windows.Forms.Button()
            Me.cmdTextColor = New System.Windows.Forms.Button()
            Me.cmdBackColor = New System.Windows.Forms.Button()
            Me.lblTextPosition = New System.Windows.Forms.Label()
            Me.cboTextPosition = New System.Windows.Forms.ComboBox()
            Me.cmdOK = New System.Windows.Forms.Button()
            Me.cmdCancel = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            '
            'lblSymbology
            '
            Me.lblSymbology.Location = New System.Drawing.Point(12, 15)
            Me.lblSymbology.Name = "lblSymbology"
            Me.lblSymbology.Size = New System.Drawing.Size(100, 17)
            Me.lblSymbology.TabIndex = 0
            Me.lblSymbology.Text = "Symbology"
            '
            'cboSymbology
            '
            Me.cboSymbology.Location = New System.Drawing.Point(115, 12)
            Me.cboSymbology.Name = "cboSymbology"
            Me.cboSymbology.Size = New System.Drawing.Size(170, 21)
            Me.cboSymbology.TabIndex = 1
            Me.cboSymbology.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            '
            'lblData
            '
            Me.lblData.Location = New System.Drawing.Point(12, 42)
            Me.lblData.Name = "lblData"
            Me.lblData.Size = New System.Drawing.Size(100, 17)
            Me.lblData.TabIndex = 2
            Me.lblData.Text = "Data to encode"
            '
            'txtData
            '
            Me.txtData.Location = New System.Drawing.Point(115, 39)
            Me.txtData.Name = "txtData"
            Me.txtData.Size = New System.Drawing.Size(170, 20)
            Me.txtData.TabIndex = 3
            '
            'chkCheckCharacter
            '
            Me.chkCheckCharacter.Location = New System.Drawing.Point(115, 66)
            Me.chkCheckCharacter.Name = "chkCheckCharacter"
            Me.chkCheckCharacter.Size = New System.Drawing.Size(170, 21)
            Me.chkCheckCharacter.TabIndex = 4
            Me.chkCheckCharacter.Text = "Check character"
            '
            'chkCheckInText
            '
            Me.chkCheckInText.Location = New System.Drawing.Point(115, 93)
            Me.chkCheckInText.Name = "chkCheckInText"
            Me.chkCheckInText.Size = New System.Drawing.Size(170, 21)
            Me.chkCheckInText.TabIndex = 5
            Me.chkCheckInText.Text = "Check character in text"
            '
            'chkShowText
            '
            Me.chkShowText.Location = New System.Drawing.Point(115, 120)
            Me.chkShowText.Name = "chkShowText"
            Me.chkShowText.Size = New System.Drawing.Size(170, 21)
            Me.chkShowText.TabIndex = 6
            Me.chkShowText.Text = "Show text"
            '
            'lblCaptionAbove
            '
            Me.lblCaptionAbove.Location = New System.Drawing.Point(12, 150)
            Me.lblCaptionAbove.Name = "lblCaptionAbove"
            Me.lblCaptionAbove.Size = New System.Drawing.Size(100, 17)
            Me.lblCaptionAbove.TabIndex = 7
            Me.lblCaptionAbove.Text = "Caption above"
            '
            'txtCaptionAbove
            '
            Me.txtCaptionAbove.Location = New System.Drawing.Point(115, 147)
            Me.txtCaptionAbove.Name = "txtCaptionAbove"
            Me.txtCaptionAbove.Size = New System.Drawing.Size(170, 20)
            Me.txtCaptionAbove.TabIndex = 8
            '
            'lblCaptionBelow
            '
            Me.lblCaptionBelow.Location = New System.Drawing.Point(12, 177)
            Me.lblCaptionBelow.Name = "lblCaptionBelow"
            Me.lblCaptionBelow.Size = New System.Drawing.Size(100, 17)
            Me.lblCaptionBelow.TabIndex = 9
            Me.lblCaptionBelow.Text = "Caption below"
            '
            'txtCaptionBelow
            '
            Me.txtCaptionBelow.Location = New System.Drawing.Point(115, 174)
            Me.txtCaptionBelow.Name = "txtCaptionBelow"
            Me.txtCaptionBelow.Size = New System.Drawing.Size(170, 20)
            Me.txtCaptionBelow.TabIndex = 10
            '
            'lblRotation
            '
            Me.lblRotation.Location = New System.Drawing.Point(12, 204)
            Me.lblRotation.Name = "lblRotation"
            Me.lblRotation.Size = New System.Drawing.Size(100, 17)
            Me.lblRotation.TabIndex = 11
            Me.lblRotation.Text = "Rotation"
            '
            'cboRotation
            '
            Me.cboRotation.Location = New System.Drawing.Point(115, 201)
            Me.cboRotation.Name = "cboRotation"
            Me.cboRotation.Size = New System.Drawing.Size(170, 21)
            Me.cboRotation.TabIndex = 12
            Me.cboRotation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            '
            'lblLeftMargin
            '
            Me.lblLeftMargin.Location = New System.Drawing.Point(300, 15)
            Me.lblLeftMargin.Name = "lblLeftMargin"
            Me.lblLeftMargin.Size = New System.Drawing.Size(130, 17)
            Me.lblLeftMargin.TabIndex = 13
            Me.lblLeftMargin.Text = "Left margin"
            '
            'nbLeftMargin
            '
            Me.nbLeftMargin.Location = New System.Drawing.Point(435, 12)
            Me.nbLeftMargin.Name = "nbLeftMargin"
            Me.nbLeftMargin.Size = New System.Drawing.Size(90, 20)
            Me.nbLeftMargin.TabIndex = 14
            Me.nbLeftMargin.numberOfDecimalPlaces = 4
            Me.nbLeftMargin.positiveNumbersOnly = True
            '
            'lblTopMargin
            '
            Me.lblTopMargin.Location = New System.Drawing.Point(300, 42)
            Me.lblTopMargin.Name = "lblTopMargin"
            Me.lblTopMargin.Size = New System.Drawing.Size(130, 17)
            Me.lblTopMargin.TabIndex = 15
            Me.lblTopMargin.Text = "Top margin"
            '
            'nbTopMargin
            '
            Me.nbTopMargin.Location = New System.Drawing.Point(435, 39)
            Me.nbTopMargin.Name = "nbTopMargin"
            Me.nbTopMargin.Size = New System.Drawing.Size(90, 20)
            Me.nbTopMargin.TabIndex = 16
            Me.nbTopMargin.numberOfDecimalPlaces = 4
            Me.nbTopMargin.positiveNumbersOnly = True
            '
            'lblXDimension
            '
            Me.lblXDimension.Location = New System.Drawing.Point(300, 69)
            Me.lblXDimension.Name = "lblXDimension"
            Me.lblXDimension.Size = New System.Drawing.Size(130, 17)
            Me.lblXDimension.TabIndex = 17
            Me.lblXDimension.Text = "X dimension"
            '
            'nbXDimension
            '
            Me.nbXDimension.Location = New System.Drawing.Point(435, 66)
            Me.nbXDimension.Name = "nbXDimension"
            Me.nbXDimension.Size = New System.Drawing.Size(90, 20)
            Me.nbXDimension.TabIndex = 18
            Me.nbXDimension.numberOfDecimalPlaces = 4
            Me.nbXDimension.positiveNumbersOnly = True
            '
            'lblBarHeight
            '
            Me.lblBarHeight.Location = New System.Drawing.Point(300, 96)
            Me.lblBarHeight.Name = "lblBarHeight"
            Me.lblBarHeight.Size = New System.Drawing.Size(130, 17)
            Me.lblBarHeight.TabIndex = 19
            Me.lblBarHeight.Text = "Bar height"
            '
            'nbBarHeight
            '
            Me.nbBarHeight.Location = New System.Drawing.Point(435, 93)
            Me.nbBarHeight.Name = "nbBarHeight"
            Me.nbBarHeight.Size = New System.Drawing.Size(90, 20)
            Me.nbBarHeight.TabIndex = 20
            Me.nbBarHeight.numberOfDecimalPlaces = 4
            Me.nbBarHeight.positiveNumbersOnly = True
            '
            'lblRatio
            '
            Me.lblRatio.Location = New System.Drawing.Point(300, 123)
            Me.lblRatio.Name = "lblRatio"
            Me.lblRatio.Size = New System.Drawing.Size(130, 17)
            Me.lblRatio.TabIndex = 21
            Me.lblRatio.Text = "Narrow to wide ratio"
            '
            'nbRatio
            '
            Me.nbRatio.Location = New System.Drawing.Point(435, 120)
            Me.nbRatio.Name = "nbRatio"
            Me.nbRatio.Size = New System.Drawing.Size(90, 20)
            Me.nbRatio.TabIndex = 22
            Me.nbRatio.numberOfDecimalPlaces = 4
            Me.nbRatio.positiveNumbersOnly = True
            '
            'lblFont
            '
            Me.lblFont.Location = New System.Drawing.Point(300, 150)
            Me.lblFont.Name = "lblFont"
            Me.lblFont.Size = New System.Drawing.Size(65, 17)
            Me.lblFont.TabIndex = 23
            Me.lblFont.Text = "Text font"
            '
            'cmdFont
            '
            Me.cmdFont.Location = New System.Drawing.Point(370, 146)
            Me.cmdFont.Name = "cmdFont"
            Me.cmdFont.Size = New System.Drawing.Size(155, 23)
            Me.cmdFont.TabIndex = 24
            Me.cmdFont.Text = "Font..."
            '
            'lblColors
            '
            Me.lblColors.Location = New System.Drawing.Point(300, 177)
            Me.lblColors.Name = "lblColors"
            Me.lblColors.Size = New System.Drawing.Size(130, 17)
            Me.lblColors.TabIndex = 25
            Me.lblColors.Text = "Bar, text, back colour"
            '
            'cmdBarColor
            '
            Me.cmdBarColor.Location = New System.Drawing.Point(435, 173)
            Me.cmdBarColor.Name = "cmdBarColor"
            Me.cmdBarColor.Size = New System.Drawing.Size(28, 23)
            Me.cmdBarColor.TabIndex = 26
            Me.cmdBarColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            '
            'cmdTextColor
            '
            Me.cmdTextColor.Location = New System.Drawing.Point(466, 173)
            Me.cmdTextColor.Name = "cmdTextColor"
            Me.cmdTextColor.Size = New System.Drawing.Size(28, 23)
            Me.cmdTextColor.TabIndex = 27
            Me.cmdTextColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            '
            'cmdBackColor
            '
            Me.cmdBackColor.Location = New System.Drawing.Point(497, 173)
            Me.cmdBackColor.Name = "cmdBackColor"
            Me.cmdBackColor.Size = New System.Drawing.Size(28, 23)
            Me.cmdBackColor.TabIndex = 28
            Me.cmdBackColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            '
            'lblTextPosition
            '
            Me.lblTextPosition.Location = New System.Drawing.Point(300, 204)
            Me.lblTextPosition.Name = "lblTextPosition"
            Me.lblTextPosition.Size = New System.Drawing.Size(130, 17)
            Me.lblTextPosition.TabIndex = 29
            Me.lblTextPosition.Text = "Text position"
            '
            'cboTextPosition
            '
            Me.cboTextPosition.Location = New System.Drawing.Point(435, 201)
            Me.cboTextPosition.Name = "cboTextPosition"
            Me.cboTextPosition.Size = New System.Drawing.Size(90, 21)
            Me.cboTextPosition.TabIndex = 30
            Me.cboTextPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            '
            'cmdOK
            '
            Me.cmdOK.Location = New System.Drawing.Point(369, 236)
            Me.cmdOK.Name = "cmdOK"
            Me.cmdOK.Size = New System.Drawing.Size(75, 25)
            Me.cmdOK.TabIndex = 31
            Me.cmdOK.Text = "OK"
            Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
            '
            'cmdCancel
            '
            Me.cmdCancel.Location = New System.Drawing.Point(450, 236)
            Me.cmdCancel.Name = "cmdCancel"
            Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
            Me.cmdCancel.TabIndex = 32
            Me.cmdCancel.Text = "Cancel"
            Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            '
            'frmBarcodeProperties
            '
            Me.AcceptButton = Me.cmdOK
            Me.CancelButton = Me.cmdCancel
            Me.ClientSize = New System.Drawing.Size(537, 273)
            Me.Controls.Add(Me.lblSymbology)
            Me.Controls.Add(Me.cboSymbology)
            Me.Controls.Add(Me.lblData)
            Me.Controls.Add(Me.txtData)
            Me.Controls.Add(Me.chkCheckCharacter)
            Me.Controls.Add(Me.chkCheckInText)
            Me.Controls.Add(Me.chkShowText)
            Me.Controls.Add(Me.lblCaptionAbove)
            Me.Controls.Add(Me.txtCaptionAbove)
            Me.Controls.Add(Me.lblCaptionBelow)
            Me.Controls.Add(Me.txtCaptionBelow)
            Me.Controls.Add(Me.lblRotation)
            Me.Controls.Add(Me.cboRotation)
            Me.Controls.Add(Me.lblLeftMargin)
            Me.Controls.Add(Me.nbLeftMargin)
            Me.Controls.Add(Me.lblTopMargin)
            Me.Controls.Add(Me.nbTopMargin)
            Me.Controls.Add(Me.lblXDimension)
            Me.Controls.Add(Me.nbXDimension)
            Me.Controls.Add(Me.lblBarHeight)
            Me.Controls.Add(Me.nbBarHeight)
            Me.Controls.Add(Me.lblRatio)
            Me.Controls.Add(Me.nbRatio)
            Me.Controls.Add(Me.lblFont)
            Me.Controls.Add(Me.cmdFont)
            Me.Controls.Add(Me.lblColors)
            Me.Controls.Add(Me.cmdBarColor)
            Me.Controls.Add(Me.cmdTextColor)
            Me.Controls.Add(Me.cmdBackColor)
            Me.Controls.Add(Me.lblTextPosition)
            Me.Controls.Add(Me.cboTextPosition)
            Me.Controls.Add(Me.cmdOK)
            Me.Controls.Add(Me.cmdCancel)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmBarcodeProperties"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "Barcode Properties"
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

    End Class
End Namespace
