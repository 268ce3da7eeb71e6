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
    ''' Takes in a table from the data editor or a newly linked file: it fills an entry that has
    ''' no table yet, or is added when the set does not hold it.
    ''' </summary>
    Public Sub takeIn(ByVal data As LinkedData)
        If tables.Contains(data) Then Exit Sub
        For i As Integer = 0 To tables.Count - 1
            If tables(i).linkedDataTable Is Nothing Then tables(i) = data : Exit Sub
        Next
        tables.Add(data)
    End Sub

    ''' <summary>
    ''' True when any entry is linked to a file (the refresh button shows).
    ''' </summary>
    Public ReadOnly Property AnyExternalDataSets() As Boolean
        Get
            For Each d As LinkedData In tables
                If d.ExternalDataType <> LinkedData.ExternalDataTypes.Embedded Then Return True
            Next
            Return False
        End Get
    End Property

    Public Sub refreshAllLinkedData()
        For Each d As LinkedData In tables
            If d.ExternalDataType <> LinkedData.ExternalDataTypes.Embedded Then d.refresh()
        Next
    End Sub

    ''' <summary>
    ''' Writes a DataSets element: per entry the linked file's path or the embedded table.
    ''' </summary>
    Public Sub writeXml(ByVal parent As XmlElement)
        Dim sets As XmlElement = parent.AppendChild(parent.OwnerDocument.CreateElement("DataSets"))
        For Each d As LinkedData In tables
            Dim e As XmlElement = sets.AppendChild(parent.OwnerDocument.CreateElement("Data"))
            If d.ExternalDataType <> LinkedData.ExternalDataTypes.Embedded Then
                e.SetAttribute("file", d.fileName)
            ElseIf d.linkedDataTable IsNot Nothing Then
                Dim text As New IO.StringWriter()
                d.linkedDataTable.WriteXml(text, XmlWriteMode.WriteSchema)
                e.InnerXml = text.ToString()
            End If
        Next
    End Sub

    ''' <summary>
    ''' The data sets written by writeXml; Nothing when the label has none.
    ''' </summary>
    Public Shared Function readXml(ByVal parent As XmlElement) As LinkedDataSet
        If parent("DataSets") Is Nothing Then Return Nothing
        Dim result As New LinkedDataSet()
        result.tables.Clear()
        For Each e As XmlElement In parent("DataSets").ChildNodes
            Dim d As New LinkedData()
            If e.HasAttribute("file") Then
                d = New LinkedData(e.GetAttribute("file"))
            ElseIf e.HasChildNodes Then
                d.linkedDataTable = New DataTable()
                d.linkedDataTable.ReadXml(New IO.StringReader(e.InnerXml))
            End If
            result.tables.Add(d)
        Next
        Return result
    End Function

End Class
End Namespace
