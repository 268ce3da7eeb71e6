Namespace MidaDex
''' <summary>
''' The about box of the free edition: product, version and the terms of the free licence.
''' </summary>
Public Class frmAboutFree

    Private Sub frmAboutFree_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblProduct.Text = VersionInfo.name
        lblVersion.Text = "Version " & Application.ProductVersion & "  -  " & Application.CompanyName
        lblTerms.Text = "This free product may be used by individuals and organizations that have a gross annual revenue of less than $500,000 USD or are classified as nonprofit for tax purposes excluding government and military organizations." & vbLf & vbLf & "This product may also be freely used by educational organizations such as schools and universities."
    End Sub

End Class
End Namespace
