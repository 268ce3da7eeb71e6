Namespace MidaDex
''' <summary>
''' Makes a new label in the given document: the label stock dialog is shown, and on OK the
''' document gets its design space and is shown. On Cancel the unused document is closed.
''' </summary>
Public Class NewDocumentWizard

    Public Sub New(ByVal doc As frmMidaDexDocument)
        Dim space As New DesignSpace()
        If space.LabelComponent1.PrintingLayout.LabelStockDefinition.ShowDialog(True, space.units, "") = DialogResult.OK Then
            space.resetHistory()
            doc.setDesignSpace(space)
            doc.Show()
        Else
            space.Dispose()
            doc.Close()
        End If
    End Sub

End Class
End Namespace
