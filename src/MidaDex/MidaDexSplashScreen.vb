Namespace MidaDex
''' <summary>
''' The splash screen shown at start; it hides itself after about two seconds, and the main
''' window waits for that before it shows.
''' </summary>
Public Class MidaDexSplashScreen

    Private Sub MidaDexSplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblProduct.Text = VersionInfo.name
        lblVersion.Text = "Version " & Application.ProductVersion
    End Sub

    Private Sub tmrClose_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrClose.Tick
        tmrClose.Enabled = False
        Me.Hide()
    End Sub

End Class
End Namespace
