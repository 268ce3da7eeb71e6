Namespace MidaDex
''' <summary>
''' The data editor: a grid of one data table.
''' </summary>
Public Class frmExternalDataEditor
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGrid1 As New System.Windows.Forms.DataGrid

    ''' <summary>
    ''' The table being edited.
    ''' </summary>
    Public ReadOnly Property Data() As LinkedData
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public Sub New()
        Throw New NotImplementedException()
    End Sub

    Public Sub New(ByVal data As LinkedData)
        Throw New NotImplementedException()
    End Sub

End Class
End Namespace
