Namespace MidaDex.Windows.Forms.LinearBarCode
Partial Class Barcode

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If mBmpPicture IsNot Nothing Then mBmpPicture.Dispose()
            mBmpPicture = Nothing
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.Container

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Me.Name = "Barcode"
    End Sub

End Class
End Namespace
