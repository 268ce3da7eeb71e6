''' <summary>
''' Resolves an assembly by loading a DLL of the same simple name from the executing assembly's
''' embedded resources, and returns Nothing when there is no such resource.
''' </summary>
Module ProjectWide

    Private Function OnResolveAssembly(ByVal sender As Object, _
                                       ByVal args As System.ResolveEventArgs) As _
                                       System.Reflection.Assembly
        Dim assemblyName As String = _
            "Vitevic.EmbeddedAssembly." & _
            New System.Reflection.AssemblyName(args.Name).Name & ".dll"

        Dim manifestResourceStream As System.IO.Stream = _
            System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(assemblyName)

        Try
            If Not manifestResourceStream Is Nothing Then
                ' The upper bound is Length minus one, so the buffer holds exactly Length bytes.
                Dim buf(CInt(manifestResourceStream.Length) - 1) As Byte

                manifestResourceStream.Read(buf, 0, buf.Length)
                Return System.Reflection.Assembly.Load(buf)
            Else
                ' Nothing tells the runtime that this handler could not supply the assembly.
                Return Nothing
            End If
        Finally
            ' Runs even when Load throws.
            If Not manifestResourceStream Is Nothing Then
                manifestResourceStream.Dispose()
            End If
        End Try
    End Function

End Module
