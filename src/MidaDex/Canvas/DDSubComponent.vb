Namespace MidaDex
''' <summary>
''' The base of everything drawn on a label: the items and the label's canvas itself.
''' </summary>
Public MustInherit Class DDSubComponent
    Inherits System.Windows.Forms.Control

    Public MustOverride Sub showPropertyWindow()

End Class
End Namespace
