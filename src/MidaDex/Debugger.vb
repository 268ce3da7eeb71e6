Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing

Namespace MidaDex
''' <summary>
''' This class is used to debug portions of the software so that it can easily be debuged by the users
''' </summary>
''' <remarks></remarks>
Public Class Debugger
    ''' <summary>
    ''' For the error reporter, do you want to save the screenshot
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SAVESCREENSHOTWITHERROR As Boolean = False
    ''' <summary>
    ''' For the error reporter, do you want to send the screenshot
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SENDSCREENSHOTWITHERROR As Boolean = True
    ''' <summary>
    ''' A bit mask of DebugLevels values, set by /D=#. The default of 0 writes only level None
    ''' messages.
    ''' </summary>
    Public Shared debugThreshHold As Integer = 0
    Private Shared debugFile As StreamWriter

    ''' <summary>
    ''' A list of possible debugging levels
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum DebugLevels
        ''' <summary>
        ''' Each level is a distinct power of two so they can be summed into the threshold.
        ''' DebugUsage repeats these numbers, so keep both in step.
        ''' </summary>
        None = 0
        Errors = 1
        ComponentCreationDeletion = 2
        MouseEvents = 4
        Rotating = 8
        CopyPaste = 16
        OtherMajorAction = 32
        Unused1 = &H40
        ValidateSettings_Paint_DrawSelf = &H80
        StretchGrabRelease = &H100
        OtherMinorActions = &H200
        Unused2 = &H400
        MoveSelected = &H800
        OtherHelpers = &H1000
        Trace = &H2000
    End Enum

    ''' <summary>
    ''' The link to the bug tracker online
    ''' </summary>
    Public Shared bugTrackerLocation As String = "http://www.labelsoftware.example/LabelSoftware/bugTracker.aspx"

    ''' <summary>
    ''' How to run the debugger from the command line using /D flag followed by =#
    ''' </summary>
    ''' <returns>The string of help</returns>
    ''' <remarks></remarks>
    Public Shared Function DebugUsage() As String
        ' The text must list the same numbers as the DebugLevels enum.
        Dim Retval As String
        Retval = "DebugTypes:"
        Retval = Retval & vbCr & "        None = 0"
        Retval = Retval & vbCr & "        Errors = 1"
        Retval = Retval & vbCr & "        ComponentCreationDeletion = 2"
        Retval = Retval & vbCr & "        MouseEvents = 4"
        Retval = Retval & vbCr & "        Rotating = 8"
        Retval = Retval & vbCr & "        CopyPaste = 16"
        Retval = Retval & vbCr & "        OtherMajorAction = 32"
        Retval = Retval & vbCr & "        Unused1 = 64"
        Retval = Retval & vbCr & "        ValidateSettings_Paint_DrawSelf = 128"
        Retval = Retval & vbCr & "        StretchGrabRelease = 256"
        Retval = Retval & vbCr & "        OtherMinorActions = 512"
        Retval = Retval & vbCr & "        Unused2 = 1024"
        Retval = Retval & vbCr & "        MoveSelected = 2048"
        Retval = Retval & vbCr & "        OtherHelpers = 4096"
        Retval = Retval & vbCr & "        Trace = 8192"
        Retval = Retval & vbCr & "ex /D=8193 [reports Errors(1) and Trace(8192)] "
        Retval = Retval & vbCr & "ex /D=16382 [reports everything]"
        Return Retval
    End Function

    ''' <summary>
    ''' The basic Debugging algorithim which writes an error
    ''' to the debug file if the message level is included
    ''' in the debug threshold
    ''' </summary>
    ''' <param name="mesg">The message to report to the debugging file</param>
    ''' <param name="level">The level of error that you are reporting on</param>
    ''' <remarks></remarks>
    Public Shared Sub debugOut(ByVal mesg As String, ByVal level As DebugLevels)
        ' A message is written only when every bit of its level is also set in debugThreshHold.
        ' With threshold 8193, Trace (8192 And 8193 = 8192) passes and MouseEvents (4 And 8193 =
        ' 0) does not. Level None (0) always passes, whatever the threshold.
        If (level = (level And debugThreshHold)) Then
            If debugFile Is Nothing Then
                ' File.CreateText replaces any existing file, so each run starts a fresh debug log
                ' on the desktop. The writer then stays open for the rest of the process, and
                ' flushes each line so that an exit or a crash loses none.
                debugFile = File.CreateText(System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\MidaDex Free Barcode Label Design Application debug.log")
                debugFile.AutoFlush = True
            End If
            ' Lines are prefixed with the numeric level, for example "8192-message".
            debugFile.WriteLine(level & "-" & mesg)
        End If
    End Sub
    ''' <summary>
    ''' A simple trace which allows for indiscriminant placement.
    ''' </summary>
    ''' <param name="mesg">The message to write to the debugging file</param>
    ''' <remarks></remarks>
    Public Shared Sub traceOut(ByVal mesg As String)
        debugOut(mesg, DebugLevels.Trace)
    End Sub

    ''' <summary>
    ''' Set by the first errorOut and reused afterwards, so every error in one run appends to the
    ''' same log file.
    ''' </summary>
    Shared firstErrorTime As String
    ''' <summary>
    ''' Writes the error to the actual applications path or to the Temp folder for the user
    ''' </summary>
    ''' <param name="errMessage">The message to write to disk</param>
    ''' <returns>True if successful, False if an error occurs that cannot be handled (note: the calling sub should never call Debugger reporting again since it may cause a loop at this point.</returns>
    ''' <remarks></remarks>
    Private Shared Function writeErrorOut(ByVal errMessage As String) As Boolean
        Dim fileName As String
        ' The log goes next to the executable first. If that file cannot be opened for append, the
        ' temp folder is tried.
        fileName = System.Windows.Forms.Application.StartupPath & "\MidaDex Free Barcode Label Design Applicationerror(" & firstErrorTime & ").log"
        Dim errFile As StreamWriter
        Dim tempMesg As String = ""
        Try
            errFile = Nothing
            Try
                errFile = File.AppendText(fileName)
            Catch
                'Try the temp file
                fileName = Path.GetTempPath & "\MidaDex Free Barcode Label Design Applicationerror(" & firstErrorTime & ").log"
                Try
                    errFile = File.AppendText(fileName)
                Catch ex As Exception
                    tempMesg = ex.Message
                End Try
            End Try
            If Not errFile Is Nothing Then
                errFile.WriteLine(errMessage)
                errFile.Close()
                Return True
            Else
                ' False tells errorOut that nothing was written. Callers must not report this
                ' failure through errorOut again.
                MsgBox("Could not produce error log: " & fileName & vbCrLf & tempMesg)
                Return False
            End If
        Catch ex As Exception
            MsgBox("Unable to create error report: " & fileName & vbCrLf & ex.Message, MsgBoxStyle.Critical, "writeErrorOut -- Reporting Error")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Produces a formatted message of all the information we would like to know about the error
    ''' </summary>
    ''' <param name="e">The exception which occured</param>
    ''' <param name="errNumber">The error number</param>
    ''' <param name="MethodName">The method that the error occured in</param>
    ''' <returns>A Formatted string for debugging, file writing, emailing</returns>
    ''' <remarks></remarks>
    Private Shared Function produceErrorMessage(ByVal e As Exception, ByVal errNumber As String, ByVal MethodName As String) As String
        ' Any failing line is skipped rather than thrown, so the result can lack lines. This
        ' happens when the file version attribute is absent (fvInfo is Nothing) or the exception
        ' has no stack trace.
        On Error Resume Next
        Dim fvInfo As System.Reflection.AssemblyFileVersionAttribute = System.Attribute.GetCustomAttribute(System.Reflection.Assembly.GetExecutingAssembly(), GetType(System.Reflection.AssemblyFileVersionAttribute))

        produceErrorMessage = "Application Name: MidaDex Free Barcode Label Design Application" & vbCrLf
        produceErrorMessage = produceErrorMessage & "Application Version:  " & System.Windows.Forms.Application.ProductVersion & " (" & fvInfo.Version & ")" & vbCrLf
        produceErrorMessage = produceErrorMessage & "Operating System: " & System.Environment.OSVersion.ToString & vbCrLf
        produceErrorMessage = produceErrorMessage & ".Net Framework: " & System.Environment.Version.ToString & vbCrLf
        produceErrorMessage = produceErrorMessage & "----------------------------------------------------------------------------" & vbCrLf
        produceErrorMessage = produceErrorMessage & "Source: " & e.Source & vbCrLf & "Error Number: " & errNumber & vbCrLf & "Error Description: " & e.Message & vbCrLf & "Method: " & MethodName & vbCrLf
        produceErrorMessage = produceErrorMessage & "----------------------------------------------------------------------------" & vbCrLf
        ' StackTrace is Nothing for an exception that was never thrown. The skip-on-error rule
        ' then drops this line.
        produceErrorMessage = produceErrorMessage & "Stack Trace" & vbCrLf & e.StackTrace.ToString() & vbCrLf
        produceErrorMessage = produceErrorMessage & "----------------------------------------------------------------------------" & vbCrLf
    End Function

    ''' <summary>
    ''' Reentrancy guard, held by reportingThread. It is cleared on every exit of the report that
    ''' set it: the silent return, the no-send return and the Finally block.
    ''' </summary>
    Public Shared Erroring As Boolean = False
    Private Shared reportingThread As System.Threading.Thread
    ''' <summary>
    ''' Logs the error to the hard drive first, then displays it to the screen. If the user asks for it, a report is sent to MidaDex. Any other error that happens attempts to get logged, but otherwise gracefully fails into nothing.
    ''' </summary>
    ''' <remarks>
    ''' Note that this function is also used to report in cases where the method must block or is reentrant
    ''' </remarks>
    Public Shared Sub errorOut(headerMesg As String, Optional ByVal silent As Boolean = False, Optional ByVal DisplaySendOption As Boolean = True, Optional ByVal overrideErrNumber As Integer = Nothing, Optional ByVal overrideException As Exception = Nothing)
        Dim errorLogged As Boolean
        ' With no exception passed, the error is taken from the current VB Err state, so call this
        ' from inside the handler. Any passed overrideErrNumber is then replaced by Err.Number.
        If overrideException Is Nothing Then
            overrideException = Err.GetException
            overrideErrNumber = Err.Number
        End If
        ' While another thread's report is in progress, this call pumps messages and waits for it
        ' to finish. When isWin8 is true, it returns at once, and this error is neither logged nor
        ' shown. A call on the reporting thread itself (from inside its dialog) cannot wait for
        ' that report: it is reported at once, nested in it, and leaves the guard set.
        Dim nested As Boolean = Erroring AndAlso reportingThread Is System.Threading.Thread.CurrentThread
        While Erroring AndAlso Not nested   'block for error 50
            Application.DoEvents()
            If MidaDexApp.isWin8() Then
                Return
            End If
        End While
        Erroring = True
        reportingThread = System.Threading.Thread.CurrentThread
        Try
            Dim longMesg As String = ""
            Dim reportingErrors As String = ""
            Dim shortMesg As String = ""
            Dim sourceMesg As String = ""
            Dim numberMesg As String = ""
            Dim backLogMessage As String = ""
            Try
                longMesg = overrideException.StackTrace.ToString
                shortMesg = overrideException.Message
                sourceMesg = overrideException.Source & " (" & overrideException.GetType.ToString & ")"
                numberMesg = overrideErrNumber
                backLogMessage = produceErrorMessage(overrideException, numberMesg, headerMesg)
            Catch
                'simply do not have those settings in the log...
            End Try
            ' Clearing Err keeps a later Err-based errorOut call from reporting this same error
            ' again.
            Err.Clear()
            If firstErrorTime = "" Then
                ' Now.ToString can contain '/' and ':', which are not allowed in file names. The
                ' stamp is set once per session and shared by the log and screenshot names.
                firstErrorTime = Replace(Now.ToString, "/", "-")
                firstErrorTime = Replace(firstErrorTime, ":", ".")
            End If
            ' errorLogged records whether the disk log succeeded. The outer Catch uses it to choose
            ' between logging and a message box.
            errorLogged = writeErrorOut(backLogMessage)
            'Just log and end
            debugOut(shortMesg, DebugLevels.Errors)
            ' Silent errors go only to the error log and debug log. No dialog is shown and no
            ' report is sent.
            If silent Then
                'log and end
                Erroring = nested
                Return
            End If
            Dim sendingReport As Boolean = False
            Try
                'Display the information
                Dim frmRep As New frmErrorDisplay(headerMesg, shortMesg, longMesg, sourceMesg, numberMesg, DisplaySendOption, False)
                frmRep.ShowDialog()
                ' SendErrorReport is read before the form is closed and disposed.
                sendingReport = frmRep.SendErrorReport
                frmRep.Close()
                frmRep.Dispose()
                Application.DoEvents()
            Catch ex2 As Exception
                ' Failures during reporting are collected in reportingErrors and sent in the
                ' report's ErrorsDuringReporing field.
                reportingErrors = reportingErrors & vbCrLf & produceErrorMessage(ex2, "none", "Debugger:errorOut(displaying Error Message)")
                writeErrorOut(produceErrorMessage(ex2, "none", "Debugger:errorOut(displaying Error Message)"))
            End Try
            ' When no send option was offered, nothing more is done, and no screenshot is taken.
            If Not DisplaySendOption Then
                Erroring = nested
                Return
            End If
            Dim dataStream As New System.IO.MemoryStream
            ' When true, the multipart upload with the screenshot is used. A failed capture sets
            ' it false, and then only the query string is posted.
            Dim sendScreenshot As Boolean = SENDSCREENSHOTWITHERROR
            Dim saveScreenshot As Boolean = SAVESCREENSHOTWITHERROR
            'Grab the screen:
            Try
                ' The capture runs after the dialog is closed and DoEvents has run, so the dialog
                ' has been repainted away and does not cover the screenshot.
                Using screenshot As System.Drawing.Image = ScreenCapture.CaptureScreen()
                    screenshot.Save(dataStream, ImageFormat.Jpeg)
                End Using
            Catch ex As Exception
                saveScreenshot = False
                sendScreenshot = False
                reportingErrors = reportingErrors & vbCrLf & produceErrorMessage(ex, "none", "Debugger:errorOut(capturing info)")
                writeErrorOut(produceErrorMessage(ex, "none", "Debugger:errorOut(capturing info)"))
            End Try
            Try
                If saveScreenshot Then
                    Dim picName As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\MidaDex Free Barcode Label Design Applicationerror(" & firstErrorTime & ").jpg"
                    ' FileMode.CreateNew throws if the file exists, so only the first screenshot
                    ' of a session is saved. Later attempts fall into the Catch and are logged.
                    Dim objfile As New System.IO.FileStream(picName, IO.FileMode.CreateNew)
                    objfile.Write(dataStream.GetBuffer(), 0, dataStream.Length)
                    objfile.Close()
                End If
            Catch ex As Exception
                reportingErrors = reportingErrors & vbCrLf & produceErrorMessage(ex, "none", "Debugger:errorOut(saving info)")
                writeErrorOut(produceErrorMessage(ex, "none", "Debugger:errorOut(saving info)"))
            End Try

            Try
                'Send the picture and message:
                If sendingReport Then
                    ' InputBox returns an empty string when cancelled. The report is still sent,
                    ' with an empty address.
                    Dim EmailAddr As String = InputBox("Please provide an email address so that the MidaDex staff can contact you when a resolution is determined.", "Reply Email Address")

                    Dim fvInfo As System.Reflection.AssemblyFileVersionAttribute = System.Attribute.GetCustomAttribute(System.Reflection.Assembly.GetExecutingAssembly(), GetType(System.Reflection.AssemblyFileVersionAttribute))
                    ' All report fields travel in the query string, each value URL-encoded.
                    ' Parameter names are sent exactly as spelled here.
                    Dim sendToServer As String = _
                    bugTrackerLocation & _
                    "?ApplicationName=" & Uri.EscapeDataString("MidaDex Free Barcode Label Design Application") & _
                    "&ApplicationVersion=" & Uri.EscapeDataString(System.Windows.Forms.Application.ProductVersion & " (" & fvInfo.Version & ")") & _
                    "&OperatingSystem=" & Uri.EscapeDataString(System.Environment.OSVersion.ToString) & _
                    "&dotNetFramework=" & Uri.EscapeDataString(System.Environment.Version.ToString) & _
                    "&Source=" & Uri.EscapeDataString(sourceMesg) & _
                    "&ErrorNumber=" & Uri.EscapeDataString(numberMesg) & _
                    "&ErrorDescription=" & Uri.EscapeDataString(shortMesg) & _
                    "&Method=" & Uri.EscapeDataString(headerMesg) & _
                    "&StaceTrace=" & Uri.EscapeDataString(Replace(longMesg, vbLf, vbCr)) & _
                    "&ErrorsDuringReporing=" & Uri.EscapeDataString(reportingErrors) & _
                    "&EmailAddress=" & Uri.EscapeDataString(EmailAddr)

                    If Not sendScreenshot Then
                        'Just send a message
                        Dim serverRequest As System.Net.WebRequest = System.Net.WebRequest.Create(sendToServer)
                        serverRequest.Method = "POST"
                        ' Only the URL carries data here; the request body is empty. The request
                        ' is sent when the response is asked for.
                        serverRequest.GetRequestStream().Close()
                        serverRequest.GetResponse().Close()
                    Else
                        'Send both a message request and jpeg
                        Dim easyPostRequest As System.Net.WebRequest = System.Net.WebRequest.Create(sendToServer)
                        ' 5 * 60 * 1000 = 300000 ms.
                        easyPostRequest.Timeout = 5 * 60 * 1000   'five minutes for the response
                        ' A GUID with its dashes removed is 32 hex characters. This makes the
                        ' boundary unlikely to occur inside the JPEG bytes.
                        Dim boundary As String = System.Guid.NewGuid().ToString().Replace("-", "")
                        easyPostRequest.ContentType = "multipart/form-data; boundary=" & boundary
                        easyPostRequest.Method = "POST"

                        ' add contents of the image file that was selected
                        ' to a boundary-delimited section of the multi-part
                        ' request message and write it into the request stream

                        Dim sendStream As New MemoryStream()
                        Dim writer As New StreamWriter(sendStream)


                        ' The part layout is the boundary line, the headers, a blank line, the
                        ' JPEG bytes, CRLF, then the closing boundary with a trailing "--".
                        writer.Write("--" & boundary & vbCrLf)
                        ' provide name and maybe filename, too! to mimic an HTML file input tag
                        writer.Write("Content-Disposition: form-data; name=""upload""; filename=""screenshot.jpg""" & vbCrLf)
                        ' provide the MIME type based on the file extension
                        writer.Write("Content-Type: image/jpeg " & vbCrLf + vbCrLf)
                        ' The writer must be flushed before raw image bytes go straight into
                        ' sendStream. Otherwise the buffered header text would land after the
                        ' image.
                        writer.Flush()

                        ' Write the binary representation of the image
                        ' out to the request stream
                        sendStream.Write(dataStream.GetBuffer(), 0, dataStream.Length)

                        ' terminate the disposition section we opened up above
                        writer.Write(vbCrLf)
                        ' close this part of the multipart message with a final boundary
                        writer.Write("--" + boundary + "--" + vbCrLf)
                        ' Flush before reading Length so that ContentLength also counts the
                        ' closing boundary.
                        writer.Flush()
                        ' ContentLength has to be set before GetRequestStream is called. That is
                        ' why the whole body is built in memory first.
                        easyPostRequest.ContentLength = sendStream.Length

                        Dim dataStreamOnline As Stream = easyPostRequest.GetRequestStream
                        sendStream.WriteTo(dataStreamOnline)
                        sendStream.Close()
                        dataStreamOnline.Close()
                        easyPostRequest.GetResponse().Close()
                    End If

                End If
            Catch ex As Exception
                Try
                    reportingErrors = reportingErrors & vbCrLf & produceErrorMessage(ex, "none", "Debugger:errorOut(sending report)")
                    writeErrorOut(produceErrorMessage(ex, "none", "Debugger:errorOut(sending report)"))
                Catch
                End Try
            End Try
        Catch ex As Exception
            ' The disk log worked earlier, so it is tried again. Otherwise a message box is the
            ' only remaining output.
            If errorLogged Then
                writeErrorOut(produceErrorMessage(ex, "none", "errorOut(sending report)"))
            Else
                MsgBox("An error occurred while handling the error." & vbCrLf & ex.Message & vbCr & ex.StackTrace.ToString, MsgBoxStyle.Critical, "Error: Debugger:errorOut")
            End If
        Finally
            Erroring = nested
        End Try
    End Sub
    ''' <summary>
    ''' A helper class of Debugger which captures the screen to an image
    ''' </summary>
    Private Class ScreenCapture
        Private Declare Function CreateDC Lib "gdi32" Alias "CreateDCA" (ByVal lpDriverName As String, ByVal lpDeviceName As String, ByVal lpOutput As String, ByVal lpInitData As String) As Integer
        Private Declare Function CreateCompatibleDC Lib "GDI32" (ByVal hDC As Integer) As Integer
        Private Declare Function CreateCompatibleBitmap Lib "GDI32" (ByVal hDC As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As Integer
        Private Declare Function GetDeviceCaps Lib "gdi32" (ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
        Private Declare Function SelectObject Lib "GDI32" (ByVal hDC As Integer, ByVal hObject As Integer) As Integer
        Private Declare Function BitBlt Lib "GDI32" (ByVal srchDC As Integer, ByVal srcX As Integer, ByVal srcY As Integer, ByVal srcW As Integer, ByVal srcH As Integer, ByVal desthDC As Integer, ByVal destX As Integer, ByVal destY As Integer, ByVal op As Integer) As Integer
        Private Declare Function DeleteDC Lib "GDI32" (ByVal hDC As Integer) As Integer
        Private Declare Function DeleteObject Lib "GDI32" (ByVal hObj As Integer) As Integer
        ''' <summary>
        ''' The GDI raster operation that copies source pixels unchanged.
        ''' </summary>
        Private Const SRCCOPY = 13369376

        Public Shared Function CaptureScreen() As System.Drawing.Image
            Dim lngWidth As Integer, lngHeight As Integer, lngBitmap As Integer, lngDesktopDC As Integer, lngMemDC As Integer, lngResult As Integer
            Dim lngOldBitmap As Integer
            ' Get Desktop DC
            lngDesktopDC = CreateDC("DISPLAY", "", "", "")
            ' Create a Compatible DC
            lngMemDC = CreateCompatibleDC(lngDesktopDC)
            ' Get width and height of Desktop
            lngWidth = GetDeviceCaps(lngDesktopDC, 8)
            ' Indexes 8 and 10 are the GDI HORZRES and VERTRES values: the display width and
            ' height in pixels. The capture covers that area starting at 0,0.
            lngHeight = GetDeviceCaps(lngDesktopDC, 10)
            ' Create Bitmap sized like Desktop
            lngBitmap = CreateCompatibleBitmap(lngDesktopDC, lngWidth, lngHeight)
            ' select created bitmap into Memory DC
            lngOldBitmap = SelectObject(lngMemDC, lngBitmap)
            ' Bitblt from DesktopDC to MemoryDC
            lngResult = BitBlt(lngMemDC, 0, 0, lngWidth, lngHeight, lngDesktopDC, 0, 0, SRCCOPY)
            ' Selecting the old bitmap back frees the captured bitmap from the memory DC before
            ' that DC is deleted. SelectObject returns the captured bitmap's handle.
            lngBitmap = SelectObject(lngMemDC, lngOldBitmap)
            ' The two DCs are released here; the bitmap handle once the image holds its copy.
            lngResult = DeleteDC(lngDesktopDC)
            lngResult = DeleteDC(lngMemDC)

            CaptureScreen = System.Drawing.Image.FromHbitmap(New IntPtr(lngBitmap))
            lngResult = DeleteObject(lngBitmap)


        End Function
    End Class
End Class
End Namespace
