Imports System.Text.RegularExpressions
Imports System.Xml

Namespace MidaDex
''' <summary>
''' One label: its canvas with the items, how it is printed and its data.
''' </summary>
Public Class LabelComponent

    Public DDCanvas1 As DDCanvas
    Public PrintingLayout As PrintingLayout
    Public ExternalDataSet As LinkedDataSet
    Friend DesignSpace As DesignSpace
    ''' <summary>
    ''' The data record (1-based) that the items show.
    ''' </summary>
    Public currentRecord As Integer = 1

    Public Sub New(ByVal owner As DesignSpace)
        DesignSpace = owner
        PrintingLayout = New PrintingLayout(Me)
        DDCanvas1 = New DDCanvas(Me)
        AddHandler PrintingLayout.LabelStockDefinition.StockChanging, AddressOf stock_Changing
        AddHandler PrintingLayout.LabelStockDefinition.StockChanged, AddressOf stock_Changed
    End Sub

    Private Sub stock_Changing(ByVal sender As Object, ByVal e As EventArgs)
        DesignSpace.saveUndoState()
    End Sub

    Private Sub stock_Changed(ByVal sender As Object, ByVal e As EventArgs)
        DesignSpace.layoutCanvas()
    End Sub

    ''' <summary>
    ''' The number of labels: the most rows of any data table, or 1 without data.
    ''' </summary>
    Public ReadOnly Property labelCount() As Integer
        Get
            Dim count As Integer = 1
            If ExternalDataSet Is Nothing Then Return count
            Dim i As Integer = 1
            Do While ExternalDataSet(i) IsNot Nothing
                If ExternalDataSet(i).linkedDataTable IsNot Nothing Then count = Math.Max(count, ExternalDataSet(i).linkedDataTable.Rows.Count)
                i += 1
            Loop
            Return count
        End Get
    End Property

    ''' <summary>
    ''' Replaces each [Column] in text with that column's value in the record (1-based), taken
    ''' from the first table that has the column. Unknown names and values put in stay as they
    ''' are.
    ''' </summary>
    Public Function replaceFields(ByVal text As String, ByVal record As Integer) As String
        If ExternalDataSet Is Nothing Then Return text
        For Each m As Match In Regex.Matches(text, "\[([^\[\]]+)\]", RegexOptions.RightToLeft)
            text = text.Remove(m.Index, m.Length).Insert(m.Index, fieldValue(m.Groups(1).Value, record, m.Value))
        Next
        Return text
    End Function

    Private Function fieldValue(ByVal column As String, ByVal record As Integer, ByVal notFound As String) As String
        Dim i As Integer = 1
        Do While ExternalDataSet(i) IsNot Nothing
            Dim table As DataTable = ExternalDataSet(i).linkedDataTable
            If table IsNot Nothing AndAlso table.Columns.Contains(column) Then
                If record > table.Rows.Count Then Return ""
                Return Convert.ToString(table.Rows(record - 1)(column))
            End If
            i += 1
        Loop
        Return notFound
    End Function

    ''' <summary>
    ''' The label as XML: stock, printer, items in z-order and data sets.
    ''' </summary>
    Public Function toXml() As XmlDocument
        Dim doc As New XmlDocument()
        Dim root As XmlElement = doc.CreateElement("MidaDexLabel")
        doc.AppendChild(root)
        PrintingLayout.writeXml(root)
        DDCanvas1.writeXml(root)
        If ExternalDataSet IsNot Nothing Then ExternalDataSet.writeXml(root)
        Return doc
    End Function

    Public Sub loadXml(ByVal root As XmlElement)
        PrintingLayout.readXml(root)
        ExternalDataSet = LinkedDataSet.readXml(root)
        DDCanvas1.readXml(root)
        DesignSpace.layoutCanvas()
    End Sub

End Class
End Namespace
