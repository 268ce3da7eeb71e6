Namespace MidaDex
''' <summary>
''' The recently opened or saved label files, newest first, kept in the settings.
''' </summary>
Public Class RecentFiles

    Public Const maxSavedRecentDocuments As Integer = 10

    ''' <summary>
    ''' The full paths (1-based), newest first.
    ''' </summary>
    Public Shared Function getRecentFiles() As Collection
        Dim files As New Collection
        For i As Integer = 1 To maxSavedRecentDocuments
            Dim path As String = MidaDexApp.recentFileSetting(i)
            If path <> "" Then files.Add(path)
        Next
        Return files
    End Function

    ''' <summary>
    ''' Puts the path first; an older entry of the same path is dropped, and the oldest beyond
    ''' maxSavedRecentDocuments.
    ''' </summary>
    Public Shared Sub addRecentFile(ByVal path As String)
        Dim files As Collection = getRecentFiles()
        Dim slot As Integer = 1
        MidaDexApp.recentFileSetting(slot) = path
        For Each oldPath As String In files
            If slot = maxSavedRecentDocuments Then Exit For
            If String.Compare(oldPath, path, True) <> 0 Then
                slot += 1
                MidaDexApp.recentFileSetting(slot) = oldPath
            End If
        Next
    End Sub

End Class
End Namespace
