' A modal dialog runs in one of two modes: a demo notice that counts down and closes itself, or a
' license entry panel that closes only after a license passes verification. Each mode sets which
' controls are visible, clears okToClose and then calls ShowDialog. The Closing handler cancels
' every close until the timer runs out or a verified license sets that flag. The license boxes
' move focus onward after four characters, and Continue joins them with hyphens, verifies the
' result, saves it and closes.
Namespace MidaDex
Public Class frmDemoAlert
    Inherits frmBaseForm
    ''' <summary>
    ''' The Closing handler reads this flag; only the countdown ending or a verified license sets it
    ''' to True.
    ''' </summary>
    Dim okToClose As Boolean
    Sub showAsDemo()
        lblWelcome.Text = "Welcome to MidaDex.com Barcode Label Software Demo Version"
        Me.Text = "Upgrade Now!"
        lblMessage.Text = "Some of the functionality of the Barcode component is not available in the demo version"
        lnklblDemo2.Visible = True
        pnlLicense.Visible = False
        ' Continue is hidden in this mode, so this countdown is the only path that ends the
        ' dialog.
        Timer1.Enabled = True
        okToClose = False
        lblCount.Visible = True
        butContinue.Visible = False
        ' Blocks the caller until the form is allowed to close.
        ShowDialog()
    End Sub
    Sub showInputLicense()
        lblWelcome.Text = "Welcome to MidaDex.com Barcode Label Software"
        Me.Text = "MidaDex.com Barcode Label Software"
        lblMessage.Text = "Please input software license"
        lnklblDemo2.Visible = False
        pnlLicense.Visible = True
        lblCount.Visible = False
        okToClose = False
        butContinue.Visible = True
        ShowDialog()
    End Sub

    Private Sub tbLicense1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbLicense1.TextChanged
        ' Moving focus at exactly four characters lets a key be typed without stopping; tbLicense5
        ' has no handler, so the last box keeps focus.
        If Len(tbLicense1.Text) = 4 Then
            tbLicense2.Focus()
        End If
    End Sub

    Private Sub tbLicense2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbLicense2.TextChanged
        If Len(tbLicense2.Text) = 4 Then
            tbLicense3.Focus()
        End If
    End Sub

    Private Sub tbLicense3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbLicense3.TextChanged
        If Len(tbLicense3.Text) = 4 Then
            tbLicense4.Focus()
        End If
    End Sub

    Private Sub tbLicense4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbLicense4.TextChanged
        If Len(tbLicense4.Text) = 4 Then
            tbLicense5.Focus()
        End If
    End Sub

    Private Sub butContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butContinue.Click
        ' All five parts must be numeric; for example "1234","5678","9012","3456","7890" join into
        ' "1234-5678-9012-3456-7890".
        If IsNumeric(tbLicense1.Text) And IsNumeric(tbLicense2.Text) And IsNumeric(tbLicense3.Text) And IsNumeric(tbLicense4.Text) And IsNumeric(tbLicense5.Text) Then
            Dim license As String
            license = tbLicense1.Text & "-" & tbLicense2.Text & "-" & tbLicense3.Text & "-" & tbLicense4.Text & "-" & tbLicense5.Text
            If AppLicencing.verifyLicense(license, "MidaDex Free Barcode Label Design Application", Application.ProductVersion) Then
                ' Saved before the flag is set, so the license is stored by the time ShowDialog
                ' returns.
                AppLicencing.saveLicense(license)
                okToClose = True
                Me.Close()
            Else
                Dim iResult As Int16 = MsgBox("Please Input A Valid License", MsgBoxStyle.OkCancel)
                ' A result of 2 is Cancel on an OkCancel box, so Cancel quits the application
                ' instead of returning to input.
                If iResult = 2 Then Application.Exit()
            End If
        Else
            Dim iResult As Int16 = MsgBox("Please Input A Valid License", MsgBoxStyle.OkCancel)
            If iResult = 2 Then Application.Exit()
        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' For example, with "2" shown, the next tick shows "1", and the tick after that closes the
        ' form, so "0" is never displayed.
        If CInt(lblCount.Text) - 1 > 0 Then
            lblCount.Text = CInt(lblCount.Text) - 1
        Else
            okToClose = True
            Me.Close()
        End If

    End Sub

    Private Sub frmDemoAlert_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' While the flag is False the window's close box does nothing.
        e.Cancel = Not okToClose
    End Sub

    Private Sub lnklblDemo2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblDemo2.LinkClicked
        System.Diagnostics.Process.Start("http://www.midadex.com/")
    End Sub
End Class
End Namespace
