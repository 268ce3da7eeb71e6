Namespace MidaDex
''' <summary>
''' The data editor: a grid of one data table. Columns are added, renamed (the grid's current
''' column) and removed with the bar above it; rows are edited in the grid.
''' </summary>
Public Class frmExternalDataEditor

    Private mData As LinkedData

    ''' <summary>
    ''' The table being edited.
    ''' </summary>
    Public ReadOnly Property Data() As LinkedData
        Get
            Return mData
        End Get
    End Property

    ''' <summary>
    ''' A stand-alone editor of a new table, which can be saved as a CSV file and linked later.
    ''' </summary>
    Public Sub New()
        Me.New(Nothing)
    End Sub

    ''' <summary>
    ''' Edits data in place (Nothing: a new embedded table). A table without columns gets "Field1".
    ''' </summary>
    Public Sub New(ByVal data As LinkedData)
        InitializeComponent()
        If data Is Nothing Then data = New LinkedData()
        If data.linkedDataTable Is Nothing Then data.linkedDataTable = New DataTable("Data")
        If data.linkedDataTable.Columns.Count = 0 Then data.linkedDataTable.Columns.Add("Field1")
        mData = data
        DataGrid1.DataSource = data.linkedDataTable
    End Sub

    ''' <summary>
    ''' Linked data is shown read-only: its columns cannot change either.
    ''' </summary>
    Private Sub DataGrid1_ReadOnlyChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DataGrid1.ReadOnlyChanged
        txtColumnName.Enabled = Not DataGrid1.ReadOnly
        btnAddColumn.Enabled = txtColumnName.Enabled
        btnRenameColumn.Enabled = txtColumnName.Enabled
        btnRemoveColumn.Enabled = txtColumnName.Enabled
    End Sub

    Private Sub columnButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddColumn.Click, btnRenameColumn.Click, btnRemoveColumn.Click
        Dim column As Integer = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.DataSource = Nothing
        Try
            With mData.linkedDataTable.Columns
                If sender Is btnAddColumn Then
                    .Add(txtColumnName.Text)
                ElseIf sender Is btnRenameColumn Then
                    .Item(column).ColumnName = txtColumnName.Text
                Else
                    .RemoveAt(column)
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
        DataGrid1.DataSource = mData.linkedDataTable
    End Sub

    ''' <summary>
    ''' Writes the table as comma-separated text with a header row, every value quoted.
    ''' </summary>
    Private Sub btnSaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveAs.Click
        Using dlg As New SaveFileDialog()
            dlg.Filter = "Comma-separated text (*.csv)|*.csv|All files (*.*)|*.*"
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim table As DataTable = mData.linkedDataTable
            Dim text As New System.Text.StringBuilder()
            ' Row -1 is the header row.
            For row As Integer = -1 To table.Rows.Count - 1
                For column As Integer = 0 To table.Columns.Count - 1
                    Dim value As String = table.Columns(column).ColumnName
                    If row >= 0 Then value = Convert.ToString(table.Rows(row)(column))
                    If column > 0 Then text.Append(",")
                    text.Append("""" & value.Replace("""", """""") & """")
                Next
                text.AppendLine()
            Next
            IO.File.WriteAllText(dlg.FileName, text.ToString())
        End Using
    End Sub

End Class
End Namespace
