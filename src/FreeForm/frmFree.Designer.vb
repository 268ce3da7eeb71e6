Namespace FreeForm
    Partial Public Class frmFree
        Inherits frmMessage

        Private lblDemo As System.Windows.Forms.Label
        Private lnkBuyProduct As System.Windows.Forms.LinkLabel
        Private cmdClose As System.Windows.Forms.Button
        Private lnkLicences As System.Windows.Forms.LinkLabel
        ' Required by the Windows Form Designer
        Private components As System.ComponentModel.Container

        'Form overrides dispose to clean up the component list.
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.lblDemo = New System.Windows.Forms.Label()
            Me.lnkLicences = New System.Windows.Forms.LinkLabel()
            Me.lnkBuyProduct = New System.Windows.Forms.LinkLabel()
            Me.cmdClose = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            '
            'lblDemo
            '
            Me.lblDemo.Location = New System.Drawing.Point(12, 12)
            Me.lblDemo.Name = "lblDemo"
            Me.lblDemo.Size = New System.Drawing.Size(456, 158)
            Me.lblDemo.TabIndex = 0
            '
            'lnkLicences
            '
            Me.lnkLicences.AutoSize = True
            Me.lnkLicences.Location = New System.Drawing.Point(12, 124)
            Me.lnkLicences.Name = "lnkLicences"
            Me.lnkLicences.TabIndex = 1
            Me.lnkLicences.TabStop = True
            Me.lnkLicences.Text = "www.vendor.example/licenses.html (terms)."
            AddHandler Me.lnkLicences.LinkClicked, AddressOf Me.lnkLicences_LinkClicked
            '
            'lnkBuyProduct
            '
            Me.lnkBuyProduct.AutoSize = True
            Me.lnkBuyProduct.Location = New System.Drawing.Point(12, 168)
            Me.lnkBuyProduct.Name = "lnkBuyProduct"
            Me.lnkBuyProduct.TabIndex = 2
            Me.lnkBuyProduct.TabStop = True
            Me.lnkBuyProduct.Text = "http://www.vendor.example/barcode-label-software/ (order online)"
            AddHandler Me.lnkBuyProduct.LinkClicked, AddressOf Me.lnkBuyProduct_LinkClicked
            '
            'cmdClose
            '
            Me.cmdClose.Location = New System.Drawing.Point(393, 194)
            Me.cmdClose.Name = "cmdClose"
            Me.cmdClose.Size = New System.Drawing.Size(75, 25)
            Me.cmdClose.TabIndex = 3
            Me.cmdClose.Text = "Close"
            AddHandler Me.cmdClose.Click, AddressOf Me.cmdClose_Click
            '
            'frmFree
            '
            Me.AcceptButton = Me.cmdClose
            Me.BackColor = System.Drawing.Color.White
            Me.ClientSize = New System.Drawing.Size(480, 231)
            Me.Controls.Add(Me.lnkBuyProduct)
            Me.Controls.Add(Me.lnkLicences)
            Me.Controls.Add(Me.cmdClose)
            Me.Controls.Add(Me.lblDemo)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmFree"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "Free Version"
            AddHandler Load, AddressOf Me.frmFree_Load
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

    End Class
End Namespace
