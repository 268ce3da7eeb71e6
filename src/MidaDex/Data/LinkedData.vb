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

    Public Sub makeInternalDataTable()
        Throw New NotImplementedException()
    End Sub

End Class
End Namespace
