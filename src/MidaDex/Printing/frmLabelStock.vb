Namespace MidaDex
''' <summary>
''' The label stock dialog shown by LabelStockDefinition.ShowDialog.
''' </summary>
Public Class frmLabelStock

    ''' <summary>
    ''' The box that holds the named LabelStockDefinition value.
    ''' </summary>
    Friend Function box(ByVal name As String) As NumericUpDown
        Return CType(Me.Controls("nud" & name), NumericUpDown)
    End Function

End Class
End Namespace
