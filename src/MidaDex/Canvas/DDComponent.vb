Namespace MidaDex
''' <summary>
''' One item on a label's canvas: its place and size as shown, in inches.
''' </summary>
Public Class DDComponent

    Public DdSubComponent1 As DDSubComponent

    Friend ReadOnly Property Item() As DDItem
        Get
            Return CType(DdSubComponent1, DDItem)
        End Get
    End Property

    Public Property X() As Single
        Get
            Return Item.X
        End Get
        Set(ByVal value As Single)
            Item.X = value
        End Set
    End Property

    Public Property Y() As Single
        Get
            Return Item.Y
        End Get
        Set(ByVal value As Single)
            Item.Y = value
        End Set
    End Property

    ''' <summary>
    ''' The width as shown, after rotation.
    ''' </summary>
    Public ReadOnly Property Width() As Single
        Get
            Return Item.shownSize.Width
        End Get
    End Property

    Public ReadOnly Property Height() As Single
        Get
            Return Item.shownSize.Height
        End Get
    End Property

    Friend ReadOnly Property Bounds() As RectangleF
        Get
            Return New RectangleF(X, Y, Width, Height)
        End Get
    End Property

End Class
End Namespace
