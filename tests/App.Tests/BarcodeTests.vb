Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms
Imports FreeForm
Imports Microsoft.Win32
Imports MidaDex.Windows.Forms.LinearBarCode
Imports MidaDex.Windows.Forms.LinearBarCode.PropertyPage
Imports Xunit

Namespace App.Tests

    Public Class BarcodeTests

        ''' <summary>
        ''' Runs show while a timer hands every form of type T that opens (once each) to handle;
        ''' returns how many there were. Modal dialogs are closed this way, never waited on.
        ''' </summary>
        Private Shared Function handleForms(Of T As Form)(ByVal show As Action, ByVal handle As Action(Of T)) As Integer
            Dim seen As New List(Of T)
            Using tmr As New System.Windows.Forms.Timer() With {.Interval = 100}
                AddHandler tmr.Tick, Sub()
                                         For Each f As T In Application.OpenForms.OfType(Of T)().ToList()
                                             If Not seen.Contains(f) Then
                                                 seen.Add(f)
                                                 handle(f)
                                             End If
                                         Next
                                     End Sub
                tmr.Start()
                show()
            End Using
            Return seen.Count
        End Function

        ''' <summary>A Barcode; the once-a-day notice its constructor may show is closed.</summary>
        Private Shared Function newBarcode() As Barcode
            Dim bc As Barcode = Nothing
            handleForms(Of frmFreeStartup)(Sub() bc = New Barcode(), Sub(f) f.Close())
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
            Assert.Equal(1, handleForms(Of frmFree)(Sub() bc.SymbologyID = Symbologies.Code128, Sub(f) f.Close()))
            Assert.Equal(Symbologies.Code39, bc.SymbologyID)
            Assert.Equal(0, handleForms(Of frmFree)(Sub() bc.SymbologyID = Symbologies.Code39Ext, Sub(f) f.Close()))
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
            handleForms(Of frmBarcodeProperties)(Sub() Call New frmBarcodeProperties(bc, True).showPropertyDialogBox(supportedUnits.inch),
                                                 Sub(d)
                                                     d.nbBarHeight.dataTextBoxField.Text = "1"
                                                     d.cmdOK.PerformClick()
                                                 End Sub)
            Assert.Equal(2.54, bc.BarHeightCM, 2)
            Assert.Equal(xDimension, bc.XDimensionCM)
            Assert.Equal("HELLO-123", bc.DataToEncode)

            handleForms(Of frmBarcodeProperties)(Sub() Call New frmBarcodeProperties(bc, True).showPropertyDialogBox(supportedUnits.inch),
                                                 Sub(d)
                                                     d.nbBarHeight.dataTextBoxField.Text = "3"
                                                     d.txtData.Text = "OTHER"
                                                     d.cmdCancel.PerformClick()
                                                 End Sub)
            Assert.Equal(2.54, bc.BarHeightCM, 2)
            Assert.Equal("HELLO-123", bc.DataToEncode)
        End Sub

        <Fact>
        Public Sub StartupNoticeShowsOncePerDay()
            Registry.CurrentUser.CreateSubKey("Software\MidaDex.com\LinearFormsControl").SetValue("LastFreePopup", Date.Now.AddDays(-1).ToString())
            Assert.Equal(1, handleForms(Of frmFreeStartup)(Sub() Call New Barcode().Dispose(), Sub(f) f.Close()))
            Assert.Equal(0, handleForms(Of frmFreeStartup)(Sub() Call New Barcode().Dispose(), Sub(f) f.Close()))
        End Sub

    End Class

End Namespace
