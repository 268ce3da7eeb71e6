Namespace MidaDex
''' <summary>
''' Shows an error: the header as the title, the message, and the details (source, number, stack).
''' The send button is offered only when displaySendOption is True; alwaysOnTop keeps the dialog
''' above every other window.
''' </summary>
Public Class frmErrorDisplay

    ''' <summary>
    ''' True when the user chose to send the report.
    ''' </summary>
    Public SendErrorReport As Boolean = False

    Public Sub New(ByVal header As String, ByVal shortMesg As String, ByVal longMesg As String, ByVal source As String, ByVal number As String, ByVal displaySendOption As Boolean, ByVal alwaysOnTop As Boolean)
        InitializeComponent()
        Me.Text = header
        lblMessage.Text = shortMesg
        txtDetails.Text = "Source: " & source & vbCrLf & "Error Number: " & number & vbCrLf & vbCrLf & longMesg
        butSend.Visible = displaySendOption
        Me.TopMost = alwaysOnTop
    End Sub

    Private Sub butSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSend.Click
        SendErrorReport = True
        Me.Close()
    End Sub

    Private Sub butClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

End Class
End Namespace
