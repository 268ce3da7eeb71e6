Namespace FreeForm
    ''' <summary>
    ''' The plain base form of the free-edition notices frmFree and frmFreeStartup.
    ''' </summary>
    Public Class frmMessage
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
