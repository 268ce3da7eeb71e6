Namespace MidaDex
''' <summary>
''' One item on a label's canvas.
''' </summary>
Public Class DDComponent

    Public DdSubComponent1 As DDSubComponent

End Class
End Namespace
