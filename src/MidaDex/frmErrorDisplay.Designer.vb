Namespace MidaDex
Partial Class frmErrorDisplay
    Inherits MidaDex.frmBaseForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents txtDetails As System.Windows.Forms.TextBox
    Friend WithEvents butSend As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMessage = New System.Windows.Forms.Label
        Me.txtDetails = New System.Windows.Forms.TextBox
        Me.butSend = New System.Windows.Forms.Button
        Me.butClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblMessage.Location = New System.Drawing.Point(12, 9)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(460, 40)
        '
        'txtDetails
        '
        Me.txtDetails.Location = New System.Drawing.Point(12, 56)
        Me.txtDetails.Multiline = True
        Me.txtDetails.Name = "txtDetails"
        Me.txtDetails.ReadOnly = True
        Me.txtDetails.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDetails.Size = New System.Drawing.Size(460, 200)
        Me.txtDetails.WordWrap = False
        '
        'butSend
        '
        Me.butSend.Location = New System.Drawing.Point(236, 266)
        Me.butSend.Name = "butSend"
        Me.butSend.Size = New System.Drawing.Size(140, 26)
        Me.butSend.Text = "Send Error Report"
        '
        'butClose
        '
        Me.butClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butClose.Location = New System.Drawing.Point(382, 266)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(90, 26)
        Me.butClose.Text = "Close"
        '
        'frmErrorDisplay
        '
        Me.AcceptButton = Me.butClose
        Me.CancelButton = Me.butClose
        Me.ClientSize = New System.Drawing.Size(484, 304)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblMessage, Me.txtDetails, Me.butSend, Me.butClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmErrorDisplay"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
End Namespace
