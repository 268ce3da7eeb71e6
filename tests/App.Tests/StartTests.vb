Imports MidaDex

''' <summary>
''' These tests change shared settings, such as the debug threshold, the theme and the quick-access
''' state, and set them back before they end.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub DebugArgumentSetsThresholdAndBadOneShowsUsage()
        ' The debug switch is taken out of the arguments, and the label file name is returned.
        Assert.Equal("label.mdxl", MidaDexApp.parseArguments({"/D=8193", "label.mdxl"}))
        Assert.Equal(8193, Debugger.debugThreshHold)
        Dim desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        ' The desktop folder may not exist where the tests run; creating it leaves an existing
        ' folder as it is.
        IO.Directory.CreateDirectory(desktop)
        Debugger.traceOut("traced")
        ' FileShare.ReadWrite lets the log be read while it is still open for writing.
        Using log As New IO.FileStream(IO.Path.Combine(desktop, "MidaDex Free Barcode Label Design Application debug.log"), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite), reader As New IO.StreamReader(log)
            Assert.Contains("8192-traced", reader.ReadToEnd())
        End Using
        Dim shown As String = ""
        answerNext(Sub(f)
                       shown = f.Text
                       f.Close()
                   End Sub)
        ' A debug value that is not a number returns no file name.
        Assert.Equal("", MidaDexApp.parseArguments({"/D=x"}))
        Assert.Equal("Debug levels", shown)
        Debugger.debugThreshHold = 0
    End Sub

    <Fact>
    Public Sub ThemeSwitchShowsClassicViewAndIsSaved()
        Using main = newMainWindow()
            main.miViewThemeChange.PerformClick()
            Assert.False(MidaDexApp.registryUseRibbonsTheme)
            Assert.Same(main.MainMenu1, main.Menu)
            Assert.True(main.tbTopToolBar.Visible)
            Assert.False(main.Ribbon1.Visible)
            ' A second switch brings back the ribbon theme, so the saved setting is as it was
            ' before the test.
            main.miViewThemeChange.PerformClick()
            Assert.True(MidaDexApp.registryUseRibbonsTheme)
            Assert.True(main.Ribbon1.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub QuickAccessDropDownTogglesAndSavesItem()
        Using main = newMainWindow()
            ' The current state is read first because the setting is saved; clicking twice returns
            ' it to where it started.
            Dim shown As Boolean = main.ribButQuickAccessSave.Visible
            click(main.ribButDropDownQuickAccess_Save)
            Assert.Equal(Not shown, main.ribButQuickAccessSave.Visible)
            Assert.Equal(Not shown, MidaDexApp.showQuickAccessItem("Save"))
            click(main.ribButDropDownQuickAccess_Save)
            Assert.Equal(shown, MidaDexApp.showQuickAccessItem("Save"))
        End Using
    End Sub

    <Fact>
    Public Sub LicenceCheckRefusesWrongCodeAndMissingFile()
        Assert.False(AppLicencing.isLicensed())
        Dim product As String = "MidaDex Free Barcode Label Design Application"
        ' A made-up code is refused for this product name and the running version.
        Assert.False(AppLicencing.verifyLicense("1234-5678-9012-3456-7890", product, Application.ProductVersion))
    End Sub

    <Fact>
    Public Sub HelpAboutShowsTheAboutBox()
        Using main = newMainWindow()
            Dim shown As Form = Nothing
            ' The form is kept before it is closed, so its type can be checked after the click
            ' returns.
            answerNext(Sub(f)
                           shown = f
                           f.Close()
                       End Sub)
            main.miHelpAbout.PerformClick()
            Assert.IsType(Of frmAboutFree)(shown)
        End Using
    End Sub

End Class
