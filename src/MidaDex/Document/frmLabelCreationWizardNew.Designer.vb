Namespace MidaDex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLabelCreationWizardNew
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblWelcome As System.Windows.Forms.Label
    Friend WithEvents rbCreateNewLabel As System.Windows.Forms.RadioButton
    Public WithEvents rbOpenExistingLabel As System.Windows.Forms.RadioButton
    Friend WithEvents rbOpenRecentLabel As System.Windows.Forms.RadioButton
    Friend WithEvents lstRecentFiles As System.Windows.Forms.ListBox
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblWelcome = New System.Windows.Forms.Label
        Me.rbCreateNewLabel = New System.Windows.Forms.RadioButton
        Me.rbOpenExistingLabel = New System.Windows.Forms.RadioButton
        Me.rbOpenRecentLabel = New System.Windows.Forms.RadioButton
        Me.lstRecentFiles = New System.Windows.Forms.ListBox
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblWelcome
        '
        Me.lblWelcome.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblWelcome.Location = New System.Drawing.Point(12, 9)
        Me.lblWelcome.Name = "lblWelcome"
        Me.lblWelcome.Size = New System.Drawing.Size(420, 22)
        Me.lblWelcome.Text = "What would you like to do?"
        '
        'rbCreateNewLabel
        '
        Me.rbCreateNewLabel.Checked = True
        Me.rbCreateNewLabel.Location = New System.Drawing.Point(20, 38)
        Me.rbCreateNewLabel.Name = "rbCreateNewLabel"
        Me.rbCreateNewLabel.Size = New System.Drawing.Size(400, 22)
        Me.rbCreateNewLabel.Text = "Create a new label"
        '
        'rbOpenExistingLabel
        '
        Me.rbOpenExistingLabel.Location = New System.Drawing.Point(20, 62)
        Me.rbOpenExistingLabel.Name = "rbOpenExistingLabel"
        Me.rbOpenExistingLabel.Size = New System.Drawing.Size(400, 22)
        Me.rbOpenExistingLabel.Text = "Open an existing label file"
        '
        'rbOpenRecentLabel
        '
        Me.rbOpenRecentLabel.Location = New System.Drawing.Point(20, 86)
        Me.rbOpenRecentLabel.Name = "rbOpenRecentLabel"
        Me.rbOpenRecentLabel.Size = New System.Drawing.Size(400, 22)
        Me.rbOpenRecentLabel.Text = "Open a recent label:"
        '
        'lstRecentFiles
        '
        Me.lstRecentFiles.HorizontalScrollbar = True
        Me.lstRecentFiles.Location = New System.Drawing.Point(38, 110)
        Me.lstRecentFiles.Name = "lstRecentFiles"
        Me.lstRecentFiles.Size = New System.Drawing.Size(394, 134)
        '
        'butOK
        '
        Me.butOK.Location = New System.Drawing.Point(266, 256)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(80, 26)
        Me.butOK.Text = "OK"
        '
        'butCancel
        '
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(352, 256)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(80, 26)
        Me.butCancel.Text = "Cancel"
        '
        'frmLabelCreationWizardNew
        '
        Me.AcceptButton = Me.butOK
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(444, 294)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblWelcome, Me.rbCreateNewLabel, Me.rbOpenExistingLabel, Me.rbOpenRecentLabel, Me.lstRecentFiles, Me.butOK, Me.butCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLabelCreationWizardNew"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MidaDex Label Wizard"
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
