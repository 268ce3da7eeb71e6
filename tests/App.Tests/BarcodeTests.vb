Imports FreeForm
Imports Microsoft.Win32
Imports MidaDex.Windows.Forms.LinearBarCode.PropertyPage

''' <summary>
''' The tests drive the encoder, the Barcode control, its properties dialog and the number classes
''' directly. Some tests write to the current user's registry or to the temp folder, and each
''' Barcode is created through newBarcode or closeWhile so that no notice form is left waiting.
''' </summary>
Public Class BarcodeTests

    ''' <summary>A Barcode; the once-a-day notice its constructor may show is closed.</summary>
    Private Shared Function newBarcode() As Barcode
        Dim bc As Barcode = Nothing
        ' bc starts as Nothing and is assigned inside the lambda, so the constructor runs while
        ' closeWhile watches for frmFreeStartup.
        closeWhile(Of frmFreeStartup)(Sub() bc = New Barcode())
        Return bc
    End Function

    Private Shared Function encode(ByVal symbology As Symbologies, ByVal data As String, Optional ByVal characterSet As Code128CharacterSets = Code128CharacterSets.Auto) As LinearEncoder
        Dim enc As New LinearEncoder()
        enc.symbology = symbology
        enc.Code128CharacterSet = characterSet
        enc.UserData = data
        ' The check character is switched off for every case, and the expected strings below are
        ' written for that setting.
        enc.checkCharacter = False
        enc.EncodeDataForBarcoding()
        Return enc
    End Function

    <Fact>
    Public Sub Code39WrapsDataInStartAndStopCharacters()
        Dim enc As LinearEncoder = encode(Symbologies.Code39, "HELLO-123")
        ' Code 39 adds "*" as start and stop in EncodedData, while HRText keeps only the user's
        ' data.
        Assert.Equal("*HELLO-123*", enc.EncodedData.ToString())
        Assert.Equal("HELLO-123", enc.HRText.ToString())
    End Sub

    <Fact>
    Public Sub ExtendedCode39ShiftsLowerCaseAndDropsCharacter128()
        Dim enc As LinearEncoder = encode(Symbologies.Code39Ext, "a")
        ' Extended Code 39 writes a lower-case letter as "+" followed by the capital. ChrW(128),
        ' which lies outside ASCII, is dropped, so "A" & ChrW(128) gives only "*A*".
        Assert.Equal("*+A*", enc.EncodedData.ToString())
        Assert.Equal("a", enc.HRText.ToString())
        Assert.Equal("*A*", encode(Symbologies.Code39Ext, "A" & ChrW(128)).EncodedData.ToString())
    End Sub

    <Fact>
    Public Sub UPCEEncodesOnlyZeroSuppressibleNumbers()
        ' UPC-A 01200000345 has manufacturer 12000. It suppresses to 0 plus 12, 345 and 0, giving
        ' 0123450. The appended 5 is the UPC check digit: 3×(0+2+0+0+3+5) + (1+0+0+0+4) = 35, and
        ' 40 − 35 = 5.
        Assert.Equal("0123450" & "5", encode(Symbologies.UPCe, "01200000345").EncodedData.ToString())
        Assert.Equal("The UPCE data is incorrect", encode(Symbologies.UPCe, "01234567890").DataErrors.ErrorDescription)
    End Sub

    ''' <summary>
    ''' A lone control character in fixed set B or C goes through set A and the next character
    ''' is encoded as itself.
    ''' </summary>
    <Fact>
    Public Sub FixedCode128SetsEncodeALoneControlCharacterAndKeepTheNext()
        Dim shift As String = ChrW(201)
        ' In set B the carriage return appears as the shift then "m", and the B after it appears
        ' as itself. In set C the shift and "M" sit between "12" and the rest of the data.
        Assert.Contains("A" & shift & "m" & ChrW(200) & "B", encode(Symbologies.Code128, "A" & vbCr & "B", Code128CharacterSets.B).EncodedData.ToString())
        Assert.Contains("12" & shift & "M9934", encode(Symbologies.Code128, "12" & vbCr & "34", Code128CharacterSets.C).EncodedData.ToString())
    End Sub

    <Fact>
    Public Sub XDimensionInMilsMatchesCentimetresAndIgnoresLessThanOneMil()
        Dim bc As Barcode = newBarcode()
        ' One mil is 0.00254 cm, so the starting 0.03 cm is about 11.81 mils.
        Assert.Equal(bc.XDimensionCM / 0.00254, bc.XDimensionMILS, 2)
        bc.XDimensionMILS = 0.5
        ' The 0.5-mil assignment is ignored, so the centimetre value stays at its starting 0.03.
        Assert.Equal(0.03, bc.XDimensionCM, 4)
    End Sub

    ''' <summary>The picture that SaveImageAs writes.</summary>
    Private Shared Function saved(ByVal bc As Barcode) As Bitmap
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "BarcodeTests.png")
        ' The PNG is read into memory and the file deleted before decoding. A Bitmap opened from a
        ' path keeps the file locked.
        Assert.True(bc.SaveImageAs(path, Imaging.ImageFormat.Png))
        Dim png() As Byte = IO.File.ReadAllBytes(path)
        IO.File.Delete(path)
        Return New Bitmap(New IO.MemoryStream(png))
    End Function

    Private Shared Function pixels(ByVal bmp As Bitmap, ByVal rows As Integer) As IEnumerable(Of Integer)
        ' Reads the first rows in row-major order. With a width of 200, i = 205 maps to x = 5, y =
        ' 1. The sequence is lazy and is read when Assert.Equal compares it.
        Return Enumerable.Range(0, rows * bmp.Width).Select(Function(i) bmp.GetPixel(i Mod bmp.Width, i \ bmp.Width).ToArgb())
    End Function

    ''' <summary>
    ''' Text on top goes below the caption (whose band stays as without text) and above the bars,
    ''' which keep their blank bottom margin; the control paints the same picture and leaves the
    ''' paint Graphics usable.
    ''' </summary>
    <Fact>
    Public Sub TextOnTopSitsBetweenCaptionAndBarsInPictureAndControl()
        Dim bc As Barcode = newBarcode()
        bc.DataToEncode = "HELLO-123"
        bc.CaptionAbove = "CAPTION"
        bc.ShowText = False
        Dim captionOnly As Bitmap = saved(bc)
        ' The band runs from the top down to the end of the caption's spacing, truncated to whole
        ' pixels. Text placed on top must start below it.
        Dim band As Integer = CInt(Fix(bc.topMarginPixels + bc.CaptionTextFontHeightAbove + bc.captionTopSpacePixels))
        bc.ShowText = True
        bc.ShowTextLocation = HRTextPositions.Top
        Dim picture As Bitmap = saved(bc)
        Assert.Equal(pixels(captionOnly, band), pixels(picture, band))
        ' The bottom row stays all white, so the bars keep their blank bottom margin.
        Assert.All(Enumerable.Range(0, picture.Width), Sub(x) Assert.Equal(Color.White.ToArgb(), picture.GetPixel(x, picture.Height - 1).ToArgb()))
        Using painted As New Bitmap(picture.Width, picture.Height), g As Graphics = Graphics.FromImage(painted)
            ' OnPaint is protected, so it is called through reflection with a clip covering the
            ' whole bitmap.
            GetType(Barcode).GetMethod("OnPaint", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(bc, {New PaintEventArgs(g, New Rectangle(Point.Empty, painted.Size))})
            Assert.Equal(pixels(picture, picture.Height), pixels(painted, picture.Height))
            ' If OnPaint had disposed g, this Clear would throw. If it had left a clip excluding
            ' the corner, pixel (0,0) would not turn black.
            g.Clear(Color.Black)
            Assert.Equal(Color.Black.ToArgb(), painted.GetPixel(0, 0).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub FreeModeTurnsCode128IntoCode39AndShowsNotice()
        Dim bc As Barcode = newBarcode()
        ' Choosing Code128 in free mode shows one frmFree and switches to Code39. Code39Ext is
        ' accepted without a notice.
        Assert.Equal(1, closeWhile(Of frmFree)(Sub() bc.SymbologyID = Symbologies.Code128))
        Assert.Equal(Symbologies.Code39, bc.SymbologyID)
        Assert.Equal(0, closeWhile(Of frmFree)(Sub() bc.SymbologyID = Symbologies.Code39Ext))
        Assert.Equal(Symbologies.Code39Ext, bc.SymbologyID)
    End Sub

    <Fact>
    Public Sub SaveImageAsWritesPngOfComputedSize()
        Dim bc As Barcode = newBarcode()
        bc.DataToEncode = "HELLO-123"
        Using img As Image = saved(bc)
            Assert.Equal(Imaging.ImageFormat.Png.Guid, img.RawFormat.Guid)
            ' CanvasSize is fractional and is truncated, so a width of 250.9 is expected as 250.
            Assert.Equal(New Size(CInt(Fix(bc.CanvasSize.Width)), CInt(Fix(bc.CanvasSize.Height))), img.Size)
        End Using
    End Sub

    <Fact>
    Public Sub PropertiesDialogAppliesBarHeightFromInchesAndCancelKeepsAll()
        Dim bc As Barcode = newBarcode()
        bc.DataToEncode = "HELLO-123"
        Dim xDimension As Single = bc.XDimensionCM
        ' The callback fills in the next dialog that is shown, then presses OK or Cancel for it.
        answerNext(Sub(f)
                       Dim d = CType(f, frmBarcodeProperties)
                       d.nbBarHeight.dataTextBoxField.Text = "1"
                       d.cmdOK.PerformClick()
                   End Sub)
        ' Opened with inches as the unit, the dialog reads the typed "1" as 1 inch, which is 2.54
        ' cm.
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
        ' Cancel discards both the new height and the new data. The earlier 2.54 cm and HELLO-123
        ' remain.
        Call New frmBarcodeProperties(bc, True).showPropertyDialogBox(supportedUnits.inch)
        Assert.Equal(2.54, bc.BarHeightCM, 2)
        Assert.Equal("HELLO-123", bc.DataToEncode)
    End Sub

    ''' <summary>
    ''' An integer-only box cuts a typed decimal part and reports the change; a positive-only box
    ''' refuses a pasted negative number.
    ''' </summary>
    <Fact>
    Public Sub NumberBoxKeepsToIntegersAndToPositiveNumbers()
        Dim box As New NumberBox With {.numberOfDecimalPlaces = 0}
        Dim changes As Integer = 0
        AddHandler box.ValueChanged, Sub(sender, e) changes += 1
        ' The assignment runs inside closeWhile, so a form it opens is closed rather than left
        ' waiting for a user.
        closeWhile(Of Form)(Sub() box.dataTextBoxField.Text = "1.5")
        Assert.Equal("1", box.dataTextBoxField.Text)
        Assert.NotEqual(0, changes)
        box = New NumberBox With {.positiveNumbersOnly = True}
        box.dataTextBoxField.Text = "-1"
        Assert.Equal("", box.dataTextBoxField.Text)
    End Sub

    ''' <summary>
    ''' Products of small decimals and of zero (run aside, so a product that never ends fails).
    ''' </summary>
    <Fact>
    Public Sub PrecisionNumberMultipliesSmallDecimalsAndZero()
        ' 0.1 × 0.1 must give the same Value as ".01" parsed directly, so both forms of the number
        ' have to agree.
        Assert.Equal(New precisionNumber(".01").Value, New precisionNumber("0.1").op_Multiply(New precisionNumber("0.1")).Value)
        Dim product = Threading.Tasks.Task.Run(Function() New precisionNumber("0").op_Multiply(New precisionNumber("2.5")).Value)
        ' The wait is capped at ten seconds, so a multiplication that never finishes fails the
        ' test instead of hanging the run.
        Assert.True(product.Wait(10000))
        Assert.Equal("0", product.Result)
    End Sub

    <Fact>
    Public Sub StartupNoticeShowsOncePerDay()
        ' Marking the last notice as shown yesterday makes it due. The first Barcode then shows
        ' it, and the second, made on the same day, does not.
        Registry.CurrentUser.CreateSubKey("Software\MidaDex.com\LinearFormsControl").SetValue("LastFreePopup", Date.Now.AddDays(-1).ToString())
        Assert.Equal(1, closeWhile(Of frmFreeStartup)(Sub() Call New Barcode().Dispose()))
        Assert.Equal(0, closeWhile(Of frmFreeStartup)(Sub() Call New Barcode().Dispose()))
    End Sub

End Class

