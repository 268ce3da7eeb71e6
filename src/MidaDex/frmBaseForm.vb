Namespace MidaDex
''' <summary>
''' The plain base form of the program's message dialogs.
''' </summary>
Public Class frmBaseForm
    Inherits System.Windows.Forms.Form
End Class
End Namespace
