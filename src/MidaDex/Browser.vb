Namespace MidaDex
''' <summary>
''' The helper for opening web pages in the default browser
''' </summary>
''' <remarks></remarks>
Public Class Browser
    ''' <summary>
    ''' Opens a default web browser and navigates to the address
    ''' </summary>
    ''' <param name="url">The URL of the page to open</param>
    ''' <remarks></remarks>
    Public Shared Sub Open(ByVal url As String, Optional ByVal DescriptionOfURL As String = "") 'one of these will work :)
        Try
            ' Process.Start on a URL uses the shell's association, which opens the default
            ' browser.
            Process.Start(url)
        Catch ex As Exception
            Try
                Shell(url)
            Catch ex2 As Exception
                ' Last resort: the address is shown so the user can open it by hand.
                MsgBox("Please open " & url & " " & DescriptionOfURL, , "NOTE:")
            End Try
        End Try
    End Sub
End Class
End Namespace
