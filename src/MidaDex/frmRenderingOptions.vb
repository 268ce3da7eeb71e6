Namespace MidaDex
''' <summary>
''' How labels are drawn on the screen.
''' </summary>
Public Enum RenderingMethods
    HighQuality
    HighSpeed
End Enum

''' <summary>
''' The choice of the rendering method for the open labels.
''' </summary>
Public Class frmRenderingOptions

    Public ReadOnly Property SelectedRenderingMethod() As RenderingMethods
        Get
            If rbHighSpeed.Checked Then Return RenderingMethods.HighSpeed
            Return RenderingMethods.HighQuality
        End Get
    End Property

End Class
End Namespace
