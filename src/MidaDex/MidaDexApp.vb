Imports Microsoft.Win32

Partial Module ProjectWide
    ''' <summary>
    ''' Lets assemblies embedded as resources be found when they are not beside the program.
    ''' </summary>
    Friend Sub registerAssemblyResolve()
        ' AssemblyResolve is raised only when the normal search for an assembly fails, so
        ' OnResolveAssembly is asked only for assemblies that are not found beside the program;
        ' Main adds it first, before anything else runs.
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf OnResolveAssembly
    End Sub
End Module

Namespace MidaDex
''' <summary>
''' The program's start and its saved settings (HKCU\Software\MidaDex.com\product name).
''' </summary>
Public Module MidaDexApp

    ''' <summary>
    ''' Every setting below is a value under this one key in HKEY_CURRENT_USER, so each user has
    ''' their own settings.
    ''' </summary>
    Private Const settingsKey As String = "Software\MidaDex.com\" & VersionInfo.name
    Public Const WM_SETREDRAW As Integer = 11
    ''' <summary>
    ''' Sending WM_SETREDRAW with wParam 0 stops a window repainting and with 1 lets it repaint
    ''' again.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' The steps run in a fixed order: the resolver, the bug tracker location from the config file,
    ''' the arguments (whose usage box can show before visual styles are on), the licence prompts,
    ''' the splash screen, then the main window's message loop until that window closes.
    ''' </summary>
    Public Sub Main(ByVal args() As String)
        ProjectWide.registerAssemblyResolve()
        Dim bugTracker As String = System.Configuration.ConfigurationManager.AppSettings("bugTrackerLocation")
        ' An empty or missing setting leaves Debugger.bugTrackerLocation as it was.
        If Not String.IsNullOrEmpty(bugTracker) Then Debugger.bugTrackerLocation = bugTracker
        Dim fileName As String = parseArguments(args)
        Application.EnableVisualStyles()
        ' The two checks are independent, so both prompts can show in one start.
        If AppLicencing.ProductMustBeLicensed AndAlso Not AppLicencing.isLicensed() Then Call New frmDemoAlert().showInputLicense()
        If AppLicencing.amIADemo() Then Call New frmDemoAlert().showAsDemo()
        MidaDexSplashScreen.Show()
        Application.Run(New frmMidaDexMain(fileName))
    End Sub

    ''' <summary>
    ''' /D=n sets the debug threshold (a bad or bare /D shows the usage); any other argument is the
    ''' label file to open. Returns that file name, or "".
    ''' </summary>
    Public Function parseArguments(ByVal args() As String) As String
        Dim fileName As String = ""
        For Each arg As String In args
            ' ToUpper makes /d and /D alike; any argument starting that way, even /DX, is a debug
            ' switch and never a file.
            If arg.ToUpper.StartsWith("/D") Then
                Dim level As Integer
                ' "/D=3" has length 4, "=" at index 2 and "3" after it, so the threshold becomes
                ' 3; "/D", "/D=" and "/D3" show the usage. AndAlso stops at the length test, so
                ' Substring never runs past the end.
                If arg.Length > 3 AndAlso arg.Substring(2, 1) = "=" AndAlso Integer.TryParse(arg.Substring(3), level) Then
                    Debugger.debugThreshHold = level
                Else
                    MsgBox(Debugger.DebugUsage(), MsgBoxStyle.Information, "Debug levels")
                End If
            Else
                ' With several file arguments the last one wins.
                fileName = arg
            End If
        Next
        Return fileName
    End Function

    ''' <summary>
    ''' A missing key or a missing value both give defaultValue; OpenSubKey only reads and never
    ''' creates the key.
    ''' </summary>
    Private Function readSetting(ByVal name As String, ByVal defaultValue As Object) As Object
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(settingsKey)
            If key Is Nothing Then Return defaultValue
            Return key.GetValue(name, defaultValue)
        End Using
    End Function

    Private Sub writeSetting(ByVal name As String, ByVal value As Object)
        ' CreateSubKey opens the key or makes it with any missing parents, so the first write
        ' creates it.
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(settingsKey)
            key.SetValue(name, value)
        End Using
    End Sub

    Public Property registryUseRibbonsTheme() As Boolean
        Get
            ' The value is stored as the string "True" or "False", which CBool turns back; an
            ' unset value means True.
            Return CBool(readSetting("UseRibbonsTheme", True))
        End Get
        Set(ByVal value As Boolean)
            writeSetting("UseRibbonsTheme", value.ToString)
        End Set
    End Property

    Public Property showQuickAccessItem(ByVal item As String) As Boolean
        Get
            ' Each quick access item has its own value, ShowQuickAccess followed by the item name.
            Return CBool(readSetting("ShowQuickAccess" & item, True))
        End Get
        Set(ByVal value As Boolean)
            writeSetting("ShowQuickAccess" & item, value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' The recent files, kept as values "1" (newest) to "10".
    ''' </summary>
    Public Property recentFileSetting(ByVal index As Integer) As String
        Get
            ' Slot 3 is the value "RecentFile3"; an empty slot reads as "".
            Return CStr(readSetting("RecentFile" & index, ""))
        End Get
        Set(ByVal value As String)
            writeSetting("RecentFile" & index, value)
        End Set
    End Property

    ''' <summary>
    ''' A printer's offsets in inches (saved as "x;y"), set in frmPrinterConfig.
    ''' </summary>
    Public Property printerOffset(ByVal printer As String) As PointF
        Get
            ' An unsaved printer reads "0;0", no shift. "0.125;-0.05" gives 0.125 inch across and
            ' -0.05 inch down.
            Dim xy() As String = CStr(readSetting("PrinterOffset " & printer, "0;0")).Split(";"c)
            Return New PointF(Single.Parse(xy(0), Globalization.CultureInfo.InvariantCulture), Single.Parse(xy(1), Globalization.CultureInfo.InvariantCulture))
        End Get
        Set(ByVal value As PointF)
            ' Invariant formatting always writes "." as the decimal point, matching the invariant
            ' parse above, and ";" keeps the two numbers apart even where "," is a decimal
            ' separator.
            writeSetting("PrinterOffset " & printer, FormattableString.Invariant($"{value.X};{value.Y}"))
        End Set
    End Property

    Public Function isWin8() As Boolean
        ' Windows 8 reports NT version 6.2, so this holds for it and later NT versions; other
        ' platforms give False.
        Return Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version >= New Version(6, 2)
    End Function

    ''' <summary>
    ''' True when the print service runs: the Spooler service on Windows, else the CUPS scheduler.
    ''' </summary>
    Public Function isSpoolerRuning() As Boolean
        ' Any failure, such as no lpstat program, gives False instead of an exception.
        Try
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                Using spooler As New System.ServiceProcess.ServiceController("Spooler")
                    Return spooler.Status = System.ServiceProcess.ServiceControllerStatus.Running
                End Using
            End If
            ' lpstat -r reports whether the CUPS scheduler runs; reading the output to its end
            ' before WaitForExit keeps a full pipe from stalling the child.
            Dim info As New ProcessStartInfo("lpstat", "-r")
            info.UseShellExecute = False
            info.RedirectStandardOutput = True
            Using lpstat As Process = Process.Start(info)
                Dim answer As String = lpstat.StandardOutput.ReadToEnd()
                lpstat.WaitForExit()
                ' "is not running" does not contain "is running", so a stopped scheduler gives
                ' False.
                Return answer.Contains("is running")
            End Using
        Catch
            Return False
        End Try
    End Function

End Module
End Namespace
