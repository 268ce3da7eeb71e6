Namespace MidaDex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExternalDataEditor
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents pnlColumns As System.Windows.Forms.Panel
    Friend WithEvents lblColumnName As System.Windows.Forms.Label
    Friend WithEvents txtColumnName As System.Windows.Forms.TextBox
    Friend WithEvents btnAddColumn As System.Windows.Forms.Button
    Friend WithEvents btnRenameColumn As System.Windows.Forms.Button
    Friend WithEvents btnRemoveColumn As System.Windows.Forms.Button
    Friend WithEvents btnSaveAs As System.Windows.Forms.Button
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlColumns = New System.Windows.Forms.Panel
        Me.lblColumnName = New System.Windows.Forms.Label
        Me.txtColumnName = New System.Windows.Forms.TextBox
        Me.btnAddColumn = New System.Windows.Forms.Button
        Me.btnRenameColumn = New System.Windows.Forms.Button
        Me.btnRemoveColumn = New System.Windows.Forms.Button
        Me.btnSaveAs = New System.Windows.Forms.Button
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlColumns.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlColumns
        '
        Me.pnlColumns.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblColumnName, Me.txtColumnName, Me.btnAddColumn, Me.btnRenameColumn, Me.btnRemoveColumn, Me.btnSaveAs})
        Me.pnlColumns.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlColumns.Name = "pnlColumns"
        Me.pnlColumns.Size = New System.Drawing.Size(600, 34)
        '
        'lblColumnName
        '
        Me.lblColumnName.AutoSize = True
        Me.lblColumnName.Location = New System.Drawing.Point(8, 10)
        Me.lblColumnName.Name = "lblColumnName"
        Me.lblColumnName.Text = "Column name:"
        '
        'txtColumnName
        '
        Me.txtColumnName.Location = New System.Drawing.Point(92, 6)
        Me.txtColumnName.Name = "txtColumnName"
        Me.txtColumnName.Size = New System.Drawing.Size(120, 20)
        '
        'btnAddColumn
        '
        Me.btnAddColumn.Location = New System.Drawing.Point(218, 4)
        Me.btnAddColumn.Name = "btnAddColumn"
        Me.btnAddColumn.Size = New System.Drawing.Size(80, 25)
        Me.btnAddColumn.Text = "Add"
        '
        'btnRenameColumn
        '
        Me.btnRenameColumn.Location = New System.Drawing.Point(302, 4)
        Me.btnRenameColumn.Name = "btnRenameColumn"
        Me.btnRenameColumn.Size = New System.Drawing.Size(80, 25)
        Me.btnRenameColumn.Text = "Rename"
        '
        'btnRemoveColumn
        '
        Me.btnRemoveColumn.Location = New System.Drawing.Point(386, 4)
        Me.btnRemoveColumn.Name = "btnRemoveColumn"
        Me.btnRemoveColumn.Size = New System.Drawing.Size(80, 25)
        Me.btnRemoveColumn.Text = "Remove"
        '
        'btnSaveAs
        '
        Me.btnSaveAs.Location = New System.Drawing.Point(482, 4)
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(100, 25)
        Me.btnSaveAs.Text = "Save as CSV..."
        '
        'DataGrid1
        '
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid1.Name = "DataGrid1"
        '
        'frmExternalDataEditor
        '
        Me.ClientSize = New System.Drawing.Size(600, 360)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.pnlColumns)
        Me.Name = "frmExternalDataEditor"
        Me.Text = "Data Set Editor"
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlColumns.ResumeLayout(False)
        Me.pnlColumns.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
