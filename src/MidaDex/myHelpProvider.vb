Namespace MidaDex
''' <summary>
''' The main window's help provider.
''' </summary>
Public Class myHelpProvider
    Inherits System.Windows.Forms.HelpProvider
End Class
End Namespace
