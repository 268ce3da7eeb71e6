Namespace MidaDex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRenderingOptions
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents rbHighQuality As System.Windows.Forms.RadioButton
    Friend WithEvents rbHighSpeed As System.Windows.Forms.RadioButton
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rbHighQuality = New System.Windows.Forms.RadioButton
        Me.rbHighSpeed = New System.Windows.Forms.RadioButton
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rbHighQuality
        '
        Me.rbHighQuality.Checked = True
        Me.rbHighQuality.Location = New System.Drawing.Point(16, 14)
        Me.rbHighQuality.Name = "rbHighQuality"
        Me.rbHighQuality.Size = New System.Drawing.Size(260, 22)
        Me.rbHighQuality.Text = "High quality (smooth lines and text)"
        '
        'rbHighSpeed
        '
        Me.rbHighSpeed.Location = New System.Drawing.Point(16, 40)
        Me.rbHighSpeed.Name = "rbHighSpeed"
        Me.rbHighSpeed.Size = New System.Drawing.Size(260, 22)
        Me.rbHighSpeed.Text = "High speed"
        '
        'butOK
        '
        Me.butOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butOK.Location = New System.Drawing.Point(110, 76)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(80, 26)
        Me.butOK.Text = "OK"
        '
        'butCancel
        '
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(196, 76)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(80, 26)
        Me.butCancel.Text = "Cancel"
        '
        'frmRenderingOptions
        '
        Me.AcceptButton = Me.butOK
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(290, 114)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbHighQuality, Me.rbHighSpeed, Me.butOK, Me.butCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRenderingOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Rendering Options"
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
