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

    End Class
End Namespace
