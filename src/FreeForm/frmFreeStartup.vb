' Startup dialog for the free edition: on load it fills the notice labels and attaches a web
' address to each of two link labels. Clicking either link marks it visited and opens its address
' through the shell, or shows a message box naming the site if launching fails; the close button
' dismisses the form.
Namespace FreeForm
Public Class frmFreeStartup

    Public Sub New()
        MyBase.New()
		InitializeComponent()
    End Sub

    Private Sub frmFreeStartup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each Links.Add makes a span from character 0 (48 or 52 characters long) clickable and
        ' stores the address as LinkData, which the click handlers read back.
        lnkLicProduct.Links.Add(0, 48, "http://midadex.com/licenses.html")
		lnkBuyProduct.Links.Add(0, 52, "https://www.midadex.com/barcode-label-software/")

        lblDemo.Text = "This free product may be used by individuals and organizations that have a gross annual revenue of less than $500,000 USD or are classified as nonprofit for tax purposes excluding government and military organizations." & vbLf & vbLf & "This product may also be freely used by educational organizations such as schools and universities." & vbLf & vbLf & "For details please review the license agreement at"
        lblPurchase.Text = ChrW(&H200B) & "To purchase, visit"
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close
    End Sub

	Private Sub lnkLicProduct_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
		Try
            ' IndexOf locates the clicked link in the label's collection so setting Visited
            ' changes that link's colour.
            lnkLicProduct.Links(lnkLicProduct.Links.IndexOf(e.Link)).Visited = True
			' Process.Start hands the address to the system's default handler; any exception from
			' the lookup or launch falls to the Catch.
			Process.Start(e.Link.LinkData.ToString)
		Catch
			MessageBox.Show(Me, "Please visit http://www.midadex.com for review the license agreement.", "Site Visit", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Try

	End Sub

    Private Sub lnkBuyProduct_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
		Try
			' Same flow as the license link, using the purchase address.
			lnkBuyProduct.Links(lnkBuyProduct.Links.IndexOf(e.Link)).Visited = True
			Process.Start(e.Link.LinkData.ToString)
		Catch
			MessageBox.Show(Me, "Please visit " & ChrW(&H200B) & ChrW(&H200B) & ChrW(&H200B) & ChrW(&H200B) & "http://midadex.com/barcode-label-software/ to order this product.", "Site Visit", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Try
	End Sub
End Class
End Namespace
