Namespace MidaDex.Windows.Forms.LinearBarCode.PropertyPage
    Partial Public Class NumberBox
        Inherits System.Windows.Forms.UserControl

        'UserControl overrides dispose to clean up the component list.
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing Then
                    If Not (components Is Nothing) Then
                        components.Dispose()
                    End If
                End If
                MyBase.Dispose(disposing)
            Catch ex As Exception
                Debugger.errorOut("NumberBox:Dispose", ex)
            End Try
        End Sub

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        Friend dataTextBoxField As System.Windows.Forms.TextBox
        Friend ToolTip1 As System.Windows.Forms.ToolTip
        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.dataTextBoxField = New System.Windows.Forms.TextBox()
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.SuspendLayout()
            '
            'dataTextBoxField
            '
            Me.dataTextBoxField.Location = New System.Drawing.Point(0, 0)
            Me.dataTextBoxField.Name = "dataTextBoxField"
            Me.dataTextBoxField.Size = New System.Drawing.Size(120, 20)
            Me.dataTextBoxField.TabIndex = 0
            Me.dataTextBoxField.Text = ""
            '
            'NumberBox
            '
            Me.Controls.Add(Me.dataTextBoxField)
            Me.Name = "NumberBox"
            Me.Size = New System.Drawing.Size(120, 20)
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
