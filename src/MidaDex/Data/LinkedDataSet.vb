Imports System.Xml

Namespace MidaDex
''' <summary>
''' The data tables of a label (1-based).
''' </summary>
Public Class LinkedDataSet

    Private tables As New List(Of LinkedData)

    ''' <summary>
    ''' A new set holds one embedded entry without a table yet.
    ''' </summary>
    Public Sub New()
        tables.Add(New LinkedData())
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As LinkedData
        Get
            If index < 1 OrElse index > tables.Count Then Return Nothing
            Return tables(index - 1)
        End Get
    End Property

    ''' <summary>
    ''' Takes in a table from the data editor: it fills an entry that has no table yet, or is
    ''' added when the set does not hold it.
    ''' </summary>
    Public Sub takeIn(ByVal data As LinkedData)
        Throw New NotImplementedException()
    End Sub

    Public ReadOnly Property AnyNonExternalDataSets() As Boolean
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public Sub refreshAllLinkedData()
        Throw New NotImplementedException()
    End Sub

    Public Sub writeXml(ByVal parent As XmlElement)
    End Sub

    Public Shared Function readXml(ByVal parent As XmlElement) As LinkedDataSet
        Return Nothing
    End Function

End Class
End Namespace
