Imports System.Net

Public Class ErrorReportTests

    ''' <summary>
    ''' The exception is really thrown and caught, so it carries a stack trace, like errors raised
    ''' by running code.
    ''' </summary>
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
        ' Both the start-up folder and the temporary folder are searched, so the check passes
        ' whichever one the log is written to.
        Dim logs = IO.Directory.GetFiles(Application.StartupPath, "*.log").Concat(IO.Directory.GetFiles(IO.Path.GetTempPath(), "*.log"))
        Assert.Contains(logs, Function(f) IO.File.ReadAllText(f).Contains("Error Description: written to the log"))
    End Sub

    <Fact>
    Public Sub SentReportReachesTheBugTracker()
        ' A local listener on a fixed port stands in for the bug tracker; the reporting code is
        ' pointed at it on the next line.
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://localhost:18765/")
        listener.Start()
        MidaDex.Debugger.bugTrackerLocation = "http://localhost:18765/bugTracker.aspx"
        Dim fields As System.Collections.Specialized.NameValueCollection = Nothing
        ' The continuation records the query fields and closes the response, so the sender gets a
        ' reply to its request.
        Dim received = listener.GetContextAsync().ContinueWith(Sub(t)
                                                                   fields = t.Result.Request.QueryString
                                                                   t.Result.Response.Close()
                                                               End Sub)
        ' The second answer is queued only after Send has been clicked, so it closes the window
        ' that opens after sending and not the error dialog.
        answerNext(Sub(f)
                       CType(f, frmErrorDisplay).butSend.PerformClick()
                       answerNext(Sub(mail) mail.Close())
                   End Sub)
        ' The message holds "&" and "?", so the exact match on ErrorDescription shows that they
        ' were encoded and did not split into extra query fields.
        MidaDex.Debugger.errorOut("ErrorReportTests:send", False, True, 0, thrown("sent & tracked? yes"))
        Assert.True(received.Wait(10000))
        listener.Stop()
        Assert.Equal("ErrorReportTests:send", fields("Method"))
        Assert.Equal("sent & tracked? yes", fields("ErrorDescription"))
    End Sub

    ''' <summary>
    ''' An error reported while the dialog of another report is open is reported at once: it does
    ''' not wait for the report it is inside of (the watchdog ends such a wait).
    ''' </summary>
    <Fact>
    Public Sub ErrorDuringAReportDoesNotWaitForIt()
        Dim hung As Boolean = False
        ' If the inner report blocks, the watchdog ends the wait after five seconds by clearing
        ' Erroring and marks the run as hung.
        Using watchdog As New Timer With {.Interval = 5000}
            AddHandler watchdog.Tick, Sub()
                                          watchdog.Stop()
                                          hung = True
                                          MidaDex.Debugger.Erroring = False
                                      End Sub
            answerNext(Sub(f)
                           ' The watchdog starts only once the outer report's dialog is open, so
                           ' it times just the inner report.
                           watchdog.Start()
                           MidaDex.Debugger.errorOut("ErrorReportTests:inner", True, False, 0, thrown("inside a report"))
                           f.Close()
                       End Sub)
            MidaDex.Debugger.errorOut("ErrorReportTests:outer", False, False, 0, thrown("outer report"))
        End Using
        ' hung is still false only if the inner report returned before the watchdog fired.
        Assert.False(hung)
    End Sub

End Class
