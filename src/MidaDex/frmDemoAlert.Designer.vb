Namespace MidaDex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDemoAlert
    Inherits MidaDex.frmBaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblWelcome As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents pnlLicense As System.Windows.Forms.Panel
    Friend WithEvents tbLicense5 As System.Windows.Forms.TextBox
    Friend WithEvents tbLicense4 As System.Windows.Forms.TextBox
    Friend WithEvents tbLicense3 As System.Windows.Forms.TextBox
    Friend WithEvents tbLicense2 As System.Windows.Forms.TextBox
    Friend WithEvents tbLicense1 As System.Windows.Forms.TextBox
    Friend WithEvents lblDash1 As System.Windows.Forms.Label
    Friend WithEvents lblDash2 As System.Windows.Forms.Label
    Friend WithEvents lblDash3 As System.Windows.Forms.Label
    Friend WithEvents lblDash4 As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lnklblDemo2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents butContinue As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDemoAlert))
        Me.lblWelcome = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlLicense = New System.Windows.Forms.Panel()
        Me.lblDash4 = New System.Windows.Forms.Label()
        Me.lblDash3 = New System.Windows.Forms.Label()
        Me.lblDash2 = New System.Windows.Forms.Label()
        Me.lblDash1 = New System.Windows.Forms.Label()
        Me.tbLicense5 = New System.Windows.Forms.TextBox()
        Me.tbLicense4 = New System.Windows.Forms.TextBox()
        Me.tbLicense3 = New System.Windows.Forms.TextBox()
        Me.tbLicense2 = New System.Windows.Forms.TextBox()
        Me.tbLicense1 = New System.Windows.Forms.TextBox()
        Me.lnklblDemo2 = New System.Windows.Forms.LinkLabel()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.butContinue = New System.Windows.Forms.Button()
        Me.pnlLicense.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblWelcome
        '
        Me.lblWelcome.Font = New System.Drawing.Font("Courier New", 20.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcome.Location = New System.Drawing.Point(16, 0)
        Me.lblWelcome.Name = "lblWelcome"
        Me.lblWelcome.Size = New System.Drawing.Size(408, 160)
        Me.lblWelcome.TabIndex = 0
        Me.lblWelcome.Text = "Welcome to MidaDex.com Barcode Label Software Demo Version"
        Me.lblWelcome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'pnlLicense
        '
        Me.pnlLicense.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDash4, Me.lblDash3, Me.lblDash2, Me.lblDash1, Me.tbLicense5, Me.tbLicense4, Me.tbLicense3, Me.tbLicense2, Me.tbLicense1})
        Me.pnlLicense.Location = New System.Drawing.Point(0, 288)
        Me.pnlLicense.Name = "pnlLicense"
        Me.pnlLicense.Size = New System.Drawing.Size(440, 64)
        Me.pnlLicense.TabIndex = 6
        '
        'lblDash4
        '
        Me.lblDash4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDash4.Location = New System.Drawing.Point(332, 26)
        Me.lblDash4.Name = "lblDash4"
        Me.lblDash4.Size = New System.Drawing.Size(16, 16)
        Me.lblDash4.TabIndex = 14
        Me.lblDash4.Text = "-"
        '
        'lblDash3
        '
        Me.lblDash3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDash3.Location = New System.Drawing.Point(252, 26)
        Me.lblDash3.Name = "lblDash3"
        Me.lblDash3.Size = New System.Drawing.Size(16, 16)
        Me.lblDash3.TabIndex = 13
        Me.lblDash3.Text = "-"
        '
        'lblDash2
        '
        Me.lblDash2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDash2.Location = New System.Drawing.Point(172, 26)
        Me.lblDash2.Name = "lblDash2"
        Me.lblDash2.Size = New System.Drawing.Size(16, 16)
        Me.lblDash2.TabIndex = 12
        Me.lblDash2.Text = "-"
        '
        'lblDash1
        '
        Me.lblDash1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDash1.Location = New System.Drawing.Point(92, 26)
        Me.lblDash1.Name = "lblDash1"
        Me.lblDash1.Size = New System.Drawing.Size(16, 16)
        Me.lblDash1.TabIndex = 11
        Me.lblDash1.Text = "-"
        '
        'tbLicense5
        '
        Me.tbLicense5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbLicense5.Location = New System.Drawing.Point(360, 23)
        Me.tbLicense5.MaxLength = 4
        Me.tbLicense5.Name = "tbLicense5"
        Me.tbLicense5.Size = New System.Drawing.Size(40, 22)
        Me.tbLicense5.TabIndex = 10
        Me.tbLicense5.Text = ""
        Me.tbLicense5.WordWrap = False
        '
        'tbLicense4
        '
        Me.tbLicense4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbLicense4.Location = New System.Drawing.Point(280, 23)
        Me.tbLicense4.MaxLength = 4
        Me.tbLicense4.Name = "tbLicense4"
        Me.tbLicense4.Size = New System.Drawing.Size(40, 22)
        Me.tbLicense4.TabIndex = 9
        Me.tbLicense4.Text = ""
        Me.tbLicense4.WordWrap = False
        '
        'tbLicense3
        '
        Me.tbLicense3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbLicense3.Location = New System.Drawing.Point(200, 23)
        Me.tbLicense3.MaxLength = 4
        Me.tbLicense3.Name = "tbLicense3"
        Me.tbLicense3.Size = New System.Drawing.Size(40, 22)
        Me.tbLicense3.TabIndex = 8
        Me.tbLicense3.Text = ""
        Me.tbLicense3.WordWrap = False
        '
        'tbLicense2
        '
        Me.tbLicense2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbLicense2.Location = New System.Drawing.Point(120, 23)
        Me.tbLicense2.MaxLength = 4
        Me.tbLicense2.Name = "tbLicense2"
        Me.tbLicense2.Size = New System.Drawing.Size(40, 22)
        Me.tbLicense2.TabIndex = 7
        Me.tbLicense2.Text = ""
        Me.tbLicense2.WordWrap = False
        '
        'tbLicense1
        '
        Me.tbLicense1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbLicense1.Location = New System.Drawing.Point(40, 23)
        Me.tbLicense1.MaxLength = 4
        Me.tbLicense1.Name = "tbLicense1"
        Me.tbLicense1.Size = New System.Drawing.Size(40, 22)
        Me.tbLicense1.TabIndex = 6
        Me.tbLicense1.Text = ""
        Me.tbLicense1.WordWrap = False
        '
        'lnklblDemo2
        '
        Me.lnklblDemo2.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.lnklblDemo2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnklblDemo2.LinkArea = New System.Windows.Forms.LinkArea(20, 16)
        Me.lnklblDemo2.Location = New System.Drawing.Point(80, 360)
        Me.lnklblDemo2.Name = "lnklblDemo2"
        Me.lnklblDemo2.Size = New System.Drawing.Size(272, 16)
        Me.lnklblDemo2.TabIndex = 8
        Me.lnklblDemo2.TabStop = True
        Me.lnklblDemo2.Text = "Get Full Version at MidaDex.com"
        Me.lnklblDemo2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblCount
        '
        Me.lblCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.Location = New System.Drawing.Point(384, 168)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(48, 40)
        Me.lblCount.TabIndex = 7
        Me.lblCount.Text = "10"
        '
        'lblMessage
        '
        Me.lblMessage.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(16, 240)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(400, 48)
        Me.lblMessage.TabIndex = 9
        Me.lblMessage.Text = "Some of the functionality of the Barcode Component is not available in the Demo V" & _
            "ersion"
        '
        'PictureBox1
        '
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Bitmap)
        Me.PictureBox1.Location = New System.Drawing.Point(64, 168)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(312, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'butContinue
        '
        Me.butContinue.Location = New System.Drawing.Point(344, 360)
        Me.butContinue.Name = "butContinue"
        Me.butContinue.Size = New System.Drawing.Size(72, 24)
        Me.butContinue.TabIndex = 11
        Me.butContinue.Text = "Continue"
        '
        'frmDemoAlert
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(448, 389)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.butContinue, Me.PictureBox1, Me.lblMessage, Me.lblCount, Me.pnlLicense, Me.lblWelcome, Me.lnklblDemo2})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDemoAlert"
        Me.Text = "Upgrade Now!"
        Me.pnlLicense.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
