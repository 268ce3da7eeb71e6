Namespace MidaDex
''' <summary>
''' One table of label data: embedded in the label, or linked to a text file.
''' </summary>
Public Class LinkedData

    Public Enum ExternalDataTypes
        Embedded
        TextFile
    End Enum

    Public ExternalDataType As ExternalDataTypes = ExternalDataTypes.Embedded
    Public linkedDataTable As DataTable
    ''' <summary>
    ''' The linked text file ("" for embedded data).
    ''' </summary>
    Public fileName As String = ""

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Links a comma-separated text file whose first row holds the column names.
    ''' </summary>
    Public Sub New(ByVal path As String)
        ExternalDataType = ExternalDataTypes.TextFile
        fileName = path
        refresh()
    End Sub

    ''' <summary>
    ''' Reads the linked file again; an empty file is a table without columns and rows.
    ''' </summary>
    Public Sub refresh()
        Dim table As New DataTable(IO.Path.GetFileNameWithoutExtension(fileName))
        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(fileName)
            parser.SetDelimiters(",")
            If Not parser.EndOfData Then
                For Each name As String In parser.ReadFields()
                    table.Columns.Add(name)
                Next
            End If
            Do Until parser.EndOfData
                table.Rows.Add(parser.ReadFields())
            Loop
        End Using
        linkedDataTable = table
    End Sub

    ''' <summary>
    ''' Keeps the rows in the label and drops the link.
    ''' </summary>
    Public Sub makeInternalDataTable()
        ExternalDataType = ExternalDataTypes.Embedded
        fileName = ""
    End Sub

End Class
End Namespace
