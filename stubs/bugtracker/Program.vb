' A stand-in for the bug tracker that Debugger.errorOut reports to: it listens on this machine and
' stores the fields of each report (and its screenshot, when one is sent) in a folder of its own.
' Usage: bugtracker [prefix] [folder]   (defaults: http://localhost:8765/ and ./reports)
Imports System.IO
Imports System.Net

Module Program

    Sub Main(ByVal args() As String)
        Dim prefix As String = If(args.Length > 0, args(0), "http://localhost:8765/")
        Dim folder As String = If(args.Length > 1, args(1), "reports")
        Dim listener As New HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("Bug tracker listening on " & prefix & ", reports go to " & Path.GetFullPath(folder))
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim report As String = Path.Combine(folder, DateTime.Now.ToString("yyyyMMdd-HHmmss-fff"))
            Directory.CreateDirectory(report)
            Using fields As New StreamWriter(Path.Combine(report, "fields.txt"))
                For Each pair As String In context.Request.Url.Query.TrimStart("?"c).Split("&"c)
                    Dim parts() As String = pair.Split(New Char() {"="c}, 2)
                    fields.WriteLine(Uri.UnescapeDataString(parts(0)) & ": " & If(parts.Length > 1, Uri.UnescapeDataString(parts(1)), ""))
                Next
            End Using
            Dim body As New MemoryStream()
            context.Request.InputStream.CopyTo(body)
            Dim picture As Byte() = jpegPart(body.ToArray())
            If picture IsNot Nothing Then File.WriteAllBytes(Path.Combine(report, "screenshot.jpg"), picture)
            Console.WriteLine("Report stored in " & report)
            Dim answer() As Byte = System.Text.Encoding.ASCII.GetBytes("OK")
            context.Response.OutputStream.Write(answer, 0, answer.Length)
            context.Response.Close()
        Loop
    End Sub

    ''' <summary>
    ''' The bytes of a multipart body's file part: from after the blank line that ends the part's
    ''' headers to before the CRLF of the closing boundary. Nothing when the body has no such part.
    ''' </summary>
    Private Function jpegPart(ByVal body() As Byte) As Byte()
        Dim text As String = System.Text.Encoding.GetEncoding(28591).GetString(body)
        If Not text.StartsWith("--") Then Return Nothing
        Dim boundary As String = text.Substring(0, text.IndexOf(vbCrLf))
        Dim start As Integer = text.IndexOf(vbCrLf & vbCrLf) + 4
        Dim finish As Integer = text.LastIndexOf(vbCrLf & boundary & "--")
        If start < 4 OrElse finish < start Then Return Nothing
        Return body.Skip(start).Take(finish - start).ToArray()
    End Function

End Module
