Namespace MidaDex
Partial Class frmMidaDexDocument
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Nothing until a label is created or opened.
    ''' </summary>
    Public DesignSpace1 As DesignSpace
    Friend WithEvents pnlLabelNumber As System.Windows.Forms.Panel
    Public WithEvents lblLabelNumber As System.Windows.Forms.Label
    Public WithEvents nudCurrentLabelNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Public WithEvents sbPnlZoom As System.Windows.Forms.StatusBarPanel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlLabelNumber = New System.Windows.Forms.Panel
        Me.lblLabelNumber = New System.Windows.Forms.Label
        Me.nudCurrentLabelNumber = New System.Windows.Forms.NumericUpDown
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.sbPnlZoom = New System.Windows.Forms.StatusBarPanel
        Me.pnlLabelNumber.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblLabelNumber
        '
        Me.lblLabelNumber.AutoSize = True
        Me.lblLabelNumber.Location = New System.Drawing.Point(8, 5)
        Me.lblLabelNumber.Name = "lblLabelNumber"
        Me.lblLabelNumber.Text = "Label Number:"
        Me.lblLabelNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudCurrentLabelNumber
        '
        Me.nudCurrentLabelNumber.Location = New System.Drawing.Point(100, 3)
        Me.nudCurrentLabelNumber.Maximum = 1
        Me.nudCurrentLabelNumber.Minimum = 1
        Me.nudCurrentLabelNumber.Name = "nudCurrentLabelNumber"
        Me.nudCurrentLabelNumber.Size = New System.Drawing.Size(70, 20)
        Me.nudCurrentLabelNumber.Value = 1
        '
        'pnlLabelNumber
        '
        Me.pnlLabelNumber.Controls.Add(Me.lblLabelNumber)
        Me.pnlLabelNumber.Controls.Add(Me.nudCurrentLabelNumber)
        Me.pnlLabelNumber.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLabelNumber.Name = "pnlLabelNumber"
        Me.pnlLabelNumber.Size = New System.Drawing.Size(600, 27)
        '
        'sbPnlZoom
        '
        Me.sbPnlZoom.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbPnlZoom.Text = "Zoom: 100%"
        '
        'StatusBar1
        '
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.Add(Me.sbPnlZoom)
        Me.StatusBar1.ShowPanels = True
        '
        'frmMidaDexDocument
        '
        Me.ClientSize = New System.Drawing.Size(600, 420)
        Me.Controls.Add(Me.pnlLabelNumber)
        Me.Controls.Add(Me.StatusBar1)
        Me.Name = "frmMidaDexDocument"
        Me.pnlLabelNumber.ResumeLayout(False)
        Me.pnlLabelNumber.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
