Imports System.Net

Public Class ErrorReportTests

    Private Shared Function thrown(ByVal message As String) As Exception
        Try
            Throw New InvalidOperationException(message)
        Catch ex As Exception
            Return ex
        End Try
    End Function

    <Fact>
    Public Sub SilentErrorIsAppendedToTheLog()
        MidaDex.Debugger.errorOut("ErrorReportTests:silent", True, False, 0, thrown("written to the log"))
        Dim logs = IO.Directory.GetFiles(Application.StartupPath, "*.log").Concat(IO.Directory.GetFiles(IO.Path.GetTempPath(), "*.log"))
        Assert.Contains(logs, Function(f) IO.File.ReadAllText(f).Contains("Error Description: written to the log"))
    End Sub

    <Fact>
    Public Sub SentReportReachesTheBugTracker()
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://localhost:18765/")
        listener.Start()
        MidaDex.Debugger.bugTrackerLocation = "http://localhost:18765/bugTracker.aspx"
        Dim query As String = ""
        Dim received = listener.GetContextAsync().ContinueWith(Sub(t)
                                                                   query = Uri.UnescapeDataString(t.Result.Request.Url.Query)
                                                                   t.Result.Response.Close()
                                                               End Sub)
        answerNext(Sub(f)
                       CType(f, frmErrorDisplay).butSend.PerformClick()
                       answerNext(Sub(mail) mail.Close())
                   End Sub)
        MidaDex.Debugger.errorOut("ErrorReportTests:send", False, True, 0, thrown("sent to the tracker"))
        Assert.True(received.Wait(10000))
        listener.Stop()
        Assert.Contains("Method=ErrorReportTests:send", query)
        Assert.Contains("ErrorDescription=sent to the tracker", query)
    End Sub

End Class
