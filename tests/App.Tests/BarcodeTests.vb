Imports FreeForm
Imports Microsoft.Win32
Imports MidaDex.Windows.Forms.LinearBarCode.PropertyPage

Public Class BarcodeTests

    ''' <summary>A Barcode; the once-a-day notice its constructor may show is closed.</summary>
    Private Shared Function newBarcode() As Barcode
        Dim bc As Barcode = Nothing
        closeWhile(Of frmFreeStartup)(Sub() bc = New Barcode())
        Return bc
    End Function

    Private Shared Function encode(ByVal symbology As Symbologies, ByVal data As String) As LinearEncoder
        Dim enc As New LinearEncoder()
        enc.symbology = symbology
        enc.UserData = data
        enc.checkCharacter = False
        enc.EncodeDataForBarcoding()
        Return enc
    End Function

    <Fact>
    Public Sub Code39WrapsDataInStartAndStopCharacters()
        Dim enc As LinearEncoder = encode(Symbologies.Code39, "HELLO-123")
        Assert.Equal("*HELLO-123*", enc.EncodedData.ToString())
        Assert.Equal("HELLO-123", enc.HRText.ToString())
    End Sub

    <Fact>
    Public Sub ExtendedCode39ShiftsLowerCaseAndDropsCharacter128()
        Dim enc As LinearEncoder = encode(Symbologies.Code39Ext, "a")
        Assert.Equal("*+A*", enc.EncodedData.ToString())
        Assert.Equal("a", enc.HRText.ToString())
        Assert.Equal("*A*", encode(Symbologies.Code39Ext, "A" & ChrW(128)).EncodedData.ToString())
    End Sub

    <Fact>
    Public Sub FreeModeTurnsCode128IntoCode39AndShowsNotice()
        Dim bc As Barcode = newBarcode()
        Assert.Equal(1, closeWhile(Of frmFree)(Sub() bc.SymbologyID = Symbologies.Code128))
        Assert.Equal(Symbologies.Code39, bc.SymbologyID)
        Assert.Equal(0, closeWhile(Of frmFree)(Sub() bc.SymbologyID = Symbologies.Code39Ext))
        Assert.Equal(Symbologies.Code39Ext, bc.SymbologyID)
    End Sub

    <Fact>
    Public Sub SaveImageAsWritesPngOfComputedSize()
        Dim bc As Barcode = newBarcode()
        bc.DataToEncode = "HELLO-123"
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "BarcodeTests.png")
        Assert.True(bc.SaveImageAs(path, Imaging.ImageFormat.Png))
        Using img As Image = Image.FromFile(path)
            Assert.Equal(Imaging.ImageFormat.Png.Guid, img.RawFormat.Guid)
            Assert.Equal(New Size(CInt(Fix(bc.CanvasSize.Width)), CInt(Fix(bc.CanvasSize.Height))), img.Size)
        End Using
        IO.File.Delete(path)
    End Sub

    <Fact>
    Public Sub PropertiesDialogAppliesBarHeightFromInchesAndCancelKeepsAll()
        Dim bc As Barcode = newBarcode()
        bc.DataToEncode = "HELLO-123"
        Dim xDimension As Single = bc.XDimensionCM
        answerNext(Sub(f)
                       Dim d = CType(f, frmBarcodeProperties)
                       d.nbBarHeight.dataTextBoxField.Text = "1"
                       d.cmdOK.PerformClick()
                   End Sub)
        Call New frmBarcodeProperties(bc, True).showPropertyDialogBox(supportedUnits.inch)
        Assert.Equal(2.54, bc.BarHeightCM, 2)
        Assert.Equal(xDimension, bc.XDimensionCM)
        Assert.Equal("HELLO-123", bc.DataToEncode)

        answerNext(Sub(f)
                       Dim d = CType(f, frmBarcodeProperties)
                       d.nbBarHeight.dataTextBoxField.Text = "3"
                       d.txtData.Text = "OTHER"
                       d.cmdCancel.PerformClick()
                   End Sub)
        Call New frmBarcodeProperties(bc, True).showPropertyDialogBox(supportedUnits.inch)
        Assert.Equal(2.54, bc.BarHeightCM, 2)
        Assert.Equal("HELLO-123", bc.DataToEncode)
    End Sub

    <Fact>
    Public Sub StartupNoticeShowsOncePerDay()
        Registry.CurrentUser.CreateSubKey("Software\MidaDex.com\LinearFormsControl").SetValue("LastFreePopup", Date.Now.AddDays(-1).ToString())
        Assert.Equal(1, closeWhile(Of frmFreeStartup)(Sub() Call New Barcode().Dispose()))
        Assert.Equal(0, closeWhile(Of frmFreeStartup)(Sub() Call New Barcode().Dispose()))
    End Sub

End Class

