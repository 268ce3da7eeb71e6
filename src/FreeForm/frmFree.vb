' Shows the free-edition notice. On load it fills the notice label and attaches a URL to each of
' two link labels, choosing the purchase URL by the name of the running application domain.
' Clicking either link marks it visited and asks the shell to open its URL; if that throws, a
' message box points the user to the site instead. The close button just closes the form.
Namespace FreeForm
    Partial Public Class frmFree

        Public Sub New()
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

            'Add any initialization after the InitializeComponent() call

        End Sub

        Private Sub frmFree_Load(ByVal sender As Object, ByVal e As EventArgs)

            ' The application domain's friendly name is normally the host executable's file name,
            ' so the purchase link differs when that name contains "Label".
            If System.AppDomain.CurrentDomain.FriendlyName.Contains("Label") Then
                ' Links.Add(start, length, data) makes the first length characters of the label's
                ' text clickable and stores the URL as LinkData, which the click handlers read
                ' back.
                lnkBuyProduct.Links.Add(0, 64, "http://www.vendor.example/barcode-label-software/")
            Else
                lnkBuyProduct.Links.Add(0, 48, "http://www.vendor.example/sitemap/index.html#components")
            End If
            lnkLicences.Links.Add(0, 41, "http://www.vendor.example/licenses.html")
            lblDemo.Text = "This free version only works with Code 39 and Extended Code 39." & Chr(10) &
                "The barcode type you have chosen is only available" & Chr(10) &
                "in the purchased version of this product. " & Chr(10) & Chr(10) & "This free product may only be used by organizations that are non-profit, educational or have a gross annual revenue of less than $500,000 USD." & Chr(10) & Chr(10) &
                "For more information, see the license agreement at" & Chr(10) & Chr(10) & Chr(10) & "If you desire to purchase this product, please visit "

        End Sub

        Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            Me.Close()
        End Sub

        Private Sub lnkBuyProduct_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
            Try
                ' Finds the clicked link in the collection and sets Visited, so the label draws it
                ' in its visited color.
                lnkBuyProduct.Links(lnkBuyProduct.Links.IndexOf(e.Link)).Visited = True
                ' Process.Start with a URL string hands it to the shell's default handler; any
                ' failure there, such as no registered handler, falls to the Catch.
                System.Diagnostics.Process.Start(e.Link.LinkData.ToString())
            Catch
                MessageBox.Show(Me, "Please visit http://www.vendor.example to order this product.", "Site Visit", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub

        Private Sub lnkLicences_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
            Try
                lnkLicences.Links(lnkLicences.Links.IndexOf(e.Link)).Visited = True
                System.Diagnostics.Process.Start(e.Link.LinkData.ToString())
            Catch
                MessageBox.Show(Me, "Please visit http://www.vendor.example for more information.", "Site Visit", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub

    End Class
End Namespace
