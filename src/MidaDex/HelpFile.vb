Namespace MidaDex
''' <summary>
''' The local help files, rebuilt from the backup folder beside the program when needed.
''' </summary>
Public Class HelpFile

    Public Const createHelpFilesDirectoryName As String = "helpfiles"

    ''' <summary>
    ''' Copies StartupPath\helpfiles_bak\* into StartupPath\helpfiles.
    ''' </summary>
    Public Shared Sub makeHelpFilesFromBackup()
        Dim source As String = IO.Path.Combine(Application.StartupPath, "helpfiles_bak")
        Dim target As String = IO.Path.Combine(Application.StartupPath, createHelpFilesDirectoryName)
        IO.Directory.CreateDirectory(target)
        For Each file As String In IO.Directory.GetFiles(source)
            IO.File.Copy(file, IO.Path.Combine(target, IO.Path.GetFileName(file)), True)
        Next
    End Sub

End Class
End Namespace
