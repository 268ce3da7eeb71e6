Namespace MidaDex
''' <summary>
''' The start-up choice: create a new label, open a label file, or open one of the recent labels.
''' </summary>
Public Class frmLabelCreationWizardNew

    ''' <summary>
    ''' Set by the main window when the program has loaded and the wizard is shown at start.
    ''' </summary>
    Public loaded As Boolean
    ''' <summary>
    ''' The recent label chosen on OK; "" when none was.
    ''' </summary>
    Public nameOfRecentDocumentToOpen As String = ""

    Private Sub frmLabelCreationWizardNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        For Each path As String In RecentFiles.getRecentFiles()
            lstRecentFiles.Items.Add(path)
        Next
        rbOpenRecentLabel.Enabled = lstRecentFiles.Items.Count > 0
        lstRecentFiles.Enabled = rbOpenRecentLabel.Enabled
        If rbOpenRecentLabel.Enabled Then lstRecentFiles.SelectedIndex = 0
    End Sub

    Private Sub lstRecentFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRecentFiles.Click
        rbOpenRecentLabel.Checked = True
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOK.Click, lstRecentFiles.DoubleClick
        If rbOpenRecentLabel.Checked AndAlso lstRecentFiles.SelectedItem IsNot Nothing Then
            nameOfRecentDocumentToOpen = CStr(lstRecentFiles.SelectedItem)
        Else
            nameOfRecentDocumentToOpen = ""
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
End Namespace
