Namespace FreeForm
Partial Public Class frmFreeStartup
    Inherits FreeForm.frmMessage

    Private lblDemo As System.Windows.Forms.Label
    Private lblPurchase As System.Windows.Forms.Label
    Private lnkLicProduct As System.Windows.Forms.LinkLabel
	Private lnkBuyProduct As System.Windows.Forms.LinkLabel
    Private cmdClose As System.Windows.Forms.Button
    Private components As System.ComponentModel.Container

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFreeStartup))
        Me.lblDemo = New System.Windows.Forms.Label
        Me.lblPurchase = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.lnkBuyProduct = New System.Windows.Forms.LinkLabel
        Me.lnkLicProduct = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'lblDemo
        '
        Me.lblDemo.AccessibleDescription = Nothing
        Me.lblDemo.AccessibleName = Nothing
        resources.ApplyResources(Me.lblDemo, "lblDemo")
        Me.lblDemo.Font = Nothing
        Me.lblDemo.Name = "lblDemo"
        '
        'lblPurchase
        '
        Me.lblPurchase.AccessibleDescription = Nothing
        Me.lblPurchase.AccessibleName = Nothing
        resources.ApplyResources(Me.lblPurchase, "lblPurchase")
        Me.lblPurchase.Font = Nothing
        Me.lblPurchase.Name = "lblPurchase"
        '
        'cmdClose
        '
        Me.cmdClose.AccessibleDescription = Nothing
        Me.cmdClose.AccessibleName = Nothing
        resources.ApplyResources(Me.cmdClose, "cmdClose")
        Me.cmdClose.BackgroundImage = Nothing
        Me.cmdClose.Font = Nothing
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.UseVisualStyleBackColor = True
        AddHandler Me.cmdClose.Click, AddressOf Me.cmdClose_Click
        '
        'lnkBuyProduct
        '
        Me.lnkBuyProduct.AccessibleDescription = Nothing
        Me.lnkBuyProduct.AccessibleName = Nothing
        resources.ApplyResources(Me.lnkBuyProduct, "lnkBuyProduct")
        Me.lnkBuyProduct.Font = Nothing
        Me.lnkBuyProduct.Name = "lnkBuyProduct"
        Me.lnkBuyProduct.TabStop = True
        AddHandler Me.lnkBuyProduct.LinkClicked, AddressOf Me.lnkBuyProduct_LinkClicked
        '
        'lnkLicProduct
        '
        Me.lnkLicProduct.AccessibleDescription = Nothing
        Me.lnkLicProduct.AccessibleName = Nothing
        resources.ApplyResources(Me.lnkLicProduct, "lnkLicProduct")
        Me.lnkLicProduct.Font = Nothing
        Me.lnkLicProduct.Name = "lnkLicProduct"
        Me.lnkLicProduct.TabStop = True
        AddHandler Me.lnkLicProduct.LinkClicked, AddressOf Me.lnkLicProduct_LinkClicked
        '
        'frmFreeStartup
        '
        resources.ApplyResources(Me, "$this")
        Me.AcceptButton = Me.cmdClose
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.lnkLicProduct)
        Me.Controls.Add(Me.lnkBuyProduct)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblPurchase)
        Me.Controls.Add(Me.lblDemo)
        Me.Font = Nothing
        Me.Icon = Nothing
        Me.Name = "frmFreeStartup"
        AddHandler Load, AddressOf Me.frmFreeStartup_Load
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
