' Implements a Windows Forms control that draws a one-dimensional barcode on screen, onto a
' caller's Graphics, and into cached metafile and bitmap images that can be saved to files. Every
' render goes through PaintEntryPoint, which resets the per-render error and text-position state,
' sizes everything from a DPI value, encodes the data, and then draws the captions, human-readable
' text and bars using helpers from the base class. The Picture, IndependentEMF and BMPPicture
' images are built lazily and cached behind three validity flags. Most property setters clear
' those flags through imagesValid while DoPaint is on, which also repaints a visible control. The
' resolution for images comes from currentResolution, which resolves the Screen, Printer or Custom
' setting on first read; the printer case goes through RefreshPrinterDPI and a cached printer
' measurement Graphics.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.IO

Namespace MidaDex.Windows.Forms.LinearBarCode
''' <summary>
''' Linear (1 Dimensional) bar code control
''' </summary>
<ToolboxBitmap(GetType(Barcode)), ToolboxItem(True)> Partial Public Class Barcode
    Inherits CalculateSizePaint

#Region "Fields"
    ''' <summary>
    ''' Resolution in DPI used for images. The value -1 means not yet resolved, and the
    ''' currentResolution getter then derives it from UserResolution on its next read.
    ''' </summary>
    Private myresolution As Single = -1 'default custom resolution, or -1
    ''' <summary>
    ''' Horizontal DPI last read from the printer settings by RefreshPrinterDPI. On the
    ''' default-printer path, a change in this value is how that method detects that the images must
    ''' be rebuilt. It is set to 600 when reading the printer fails.
    ''' </summary>
    Friend DefaultPrinterResolution As Single = 600 'default printer resolution
    ''' <summary>
    ''' Name of the printer whose resolution is used. An empty string means the default printer.
    ''' </summary>
    Friend mResolutionPrinterToUse As String = "" 'Printer to use for resolution or "" for default
    ''' <summary>
    ''' Screen resolution in dots per centimetre, not per inch. 960 / 25.4 equals 96 / 2.54, about
    ''' 37.8, which is the value for a 96 DPI display. It is recomputed from DpiX whenever the
    ''' screen resolution is read.
    ''' </summary>
    Friend displayResolution As Single = 960 / 25.4F
    ''' <summary>
    ''' Backs FitControlToBarcode and is passed as DoAutoSize by OnPaint and RefreshImage. Image
    ''' builds always pass False instead.
    ''' </summary>
    Friend autoSize As Boolean = True
    ''' <summary>
    ''' When False, property setters store their values without invalidating the images or
    ''' repainting, so several properties can be changed in a batch. Setting DoPaint back to True
    ''' invalidates once.
    ''' </summary>
    Friend mDoPaint As Boolean = True
    ''' <summary>
    ''' mPicture is the device-resolution metafile built by CreateImageObject. mIndependentEMF is
    ''' the metafile drawn at a fixed 96 DPI by CreateIndependentEMF. Both are owned and disposed by
    ''' this control.
    ''' </summary>
    Private mPicture, mIndependentEMF As Imaging.Metafile
    ''' <summary>
    ''' Per-image validity flags. imagesValid reads and writes all three together, while each image
    ''' getter checks and sets only its own flag.
    ''' </summary>
    Private bIndependentEMFValid As Boolean
    Private bPictureValid As Boolean
    Private bBMPPictureValid As Boolean
    Friend printerGraphicsValid As Boolean
    ''' <summary>
    ''' Resolution source chosen through the Resolution property. It is read by the
    ''' currentResolution getter and by CreateImageObject to pick the reference device.
    ''' </summary>
    Friend UserResolution As Resolutions
    ''' <summary>
    ''' Measurement Graphics for the selected printer, owned by this control. RefreshPrinterDPI
    ''' disposes and replaces it, and CreateImageObject borrows its device context.
    ''' </summary>
    Friend mPrinterGraphics As Graphics
    Friend mBmpPicture As Bitmap
    ''' <summary>
    ''' Set by the New(Boolean) constructor. It stops the imagesValid setter from calling Refresh,
    ''' so images are rebuilt only when a getter asks for them.
    ''' </summary>
    Friend invisibleInstance As Boolean
    ''' <summary>
    ''' While True, PaintEntryPoint does not clear the target Graphics. This lets PaintOnGraphics
    ''' draw over content the caller already placed there.
    ''' </summary>
    Friend doNotClearGraphics As Boolean
    ''' <summary>
    ''' Starts True. While set, InitBlock forces Code 39 with no computed check character.
    ''' </summary>
    Private mIsFree As Boolean = True
    Private mIsDemo As Boolean
    ''' <summary>
    ''' Together with mIsFree, decides whether the New(Boolean) constructor shows the startup
    ''' dialog.
    ''' </summary>
    Private showFreeForm As Boolean = True

#End Region

#Region "Internal state"

    ''' <summary>
    ''' Get is True only when all three cached images are valid. Set writes the same value to all
    ''' three flags, and this is how property setters invalidate the images.
    ''' </summary>
    Friend Property imagesValid() As Boolean
        Get
            Return bPictureValid AndAlso bIndependentEMFValid AndAlso bBMPPictureValid
        End Get
        Set(ByVal value As Boolean)
            bPictureValid = value
            bIndependentEMFValid = value
            bBMPPictureValid = value
            ' Refresh raises OnPaint, so a visible control redraws at once. Hidden or invisible
            ' instances only rebuild images lazily, on the next Picture, IndependentEMF or
            ' BMPPicture read.
            If Not value AndAlso Me.Visible AndAlso Not invisibleInstance Then
                Me.Refresh()
            End If
        End Set
    End Property

    Friend Property currentResolution() As Single
        Get
            ' Resolution happens only while the value is unresolved. Printer delegates to
            ' RefreshPrinterDPI, which writes back through the setter. Screen reads DpiX, so a 96
            ' DPI display gives 96 here and about 37.8 in displayResolution. Custom with nothing
            ' set falls back to 96.
            If myresolution = -1 Then
                If UserResolution = Resolutions.Printer Then
                    RefreshPrinterDPI()
                ElseIf UserResolution = Resolutions.Screen Then
                    Dim grfx As Graphics = Me.CreateGraphics()
                    Dim dpi As Single = grfx.DpiX
                    grfx.Dispose()
                    displayResolution = dpi / 2.54F
                    myresolution = dpi
                ElseIf UserResolution = Resolutions.Custom Then
                    myresolution = 96
                End If
            End If
            Return myresolution
        End Get
        Set(ByVal value As Single)
            ' The setter stores the raw value and does not invalidate anything. Callers that need
            ' a redraw clear imagesValid themselves.
            myresolution = value
        End Set
    End Property

#End Region

#Region "Images"

    ''' <summary>
    ''' Makes the client area match the canvas computed in the last paint, swapping width and height
    ''' for 90 and 270 degrees. Fractions are truncated: a 300.7 by 120.2 canvas at 90 degrees gives
    ''' a 120 by 300 client area.
    ''' </summary>
    Friend Sub SizeControlArea(ByVal grfx As Graphics)
        Dim areaSize As New Size(0, 0)
        If MyBase.rotationAngle = RotationAngles.Zero_Degrees OrElse MyBase.rotationAngle = RotationAngles.One_Hundred_Eighty_Degrees Then
            areaSize.Width = CInt(Fix(CanvasSize.Width))
            areaSize.Height = CInt(Fix(CanvasSize.Height))
        Else
            areaSize.Width = CInt(Fix(CanvasSize.Height))
            areaSize.Height = CInt(Fix(CanvasSize.Width))
        End If
        Me.ClientSize = areaSize
    End Sub

    Friend Sub CreateImageObject()
        Dim grfx As Graphics = Nothing
        Dim memStream As MemoryStream = Nothing
        Dim emf As Imaging.Metafile = Nothing
        Dim hdc As IntPtr
        ' The metafile's reference device is the printer's measurement device when Resolution is
        ' Printer, and the control's screen device otherwise. That device fixes the metafile's
        ' physical frame.
        If UserResolution = Resolutions.Printer Then
            Try
                If mPrinterGraphics Is Nothing Then
                    RefreshPrinterDPI()
                End If
                ' The device context is held only long enough to create the metafile. It is
                ' released at once because a Graphics cannot be used while its HDC is out.
                hdc = mPrinterGraphics.GetHdc()
                memStream = New MemoryStream()
                emf = New Imaging.Metafile(memStream, hdc)
                mPrinterGraphics.ReleaseHdc(hdc)
            Catch
                ' Any failure on the printer path returns without building an image, so mPicture
                ' keeps whatever it held on entry. Callers that cleared it beforehand are left
                ' with Nothing.
                Return
            End Try
        Else
            grfx = Me.CreateGraphics()
            grfx.PageUnit = GraphicsUnit.Pixel
            grfx.PageScale = 1
            hdc = grfx.GetHdc()
            memStream = New MemoryStream()
            emf = New Imaging.Metafile(memStream, hdc)
            grfx.ReleaseHdc(hdc)
            grfx.Dispose()
        End If
        ' Drawing goes through a Graphics on the metafile in pixel units, so PaintEntryPoint's
        ' pixel coordinates map directly to the reference device.
        grfx = Graphics.FromImage(emf)
        grfx.PageUnit = GraphicsUnit.Pixel
        grfx.PageScale = 1
        ' With a transparent background nothing is cleared, so the recorded image keeps its
        ' transparency.
        If backgroundColor <> Color.Transparent Then
            grfx.Clear(backgroundColor)
        End If
        ' IsImageObject True makes PaintEntryPoint fill the canvas rectangle with the background.
        ' DoAutoSize False keeps the control from being resized during an image build.
        PaintEntryPoint(grfx, currentResolution, False, True)
        grfx.Dispose()
        grfx = Nothing
        ' The recording Graphics was disposed first, which completes the metafile recording. Only
        ' then is the clone taken and the recording metafile released.
        mPicture = DirectCast(emf.Clone(), Imaging.Metafile)
        emf.Dispose()
        memStream = Nothing
        emf = Nothing
        GC.Collect()
    End Sub

    Friend Sub CreateIndependentEMF()
        Dim grfx As Graphics = Nothing
        Try
            grfx = Me.CreateGraphics()
        Catch ex As Exception
            grfx = Me.CreateGraphics()
        End Try
        ' Inch page units here affect only this temporary screen Graphics, which exists to supply
        ' the reference HDC for the metafile.
        grfx.PageUnit = GraphicsUnit.Inch
        grfx.PageScale = 1
        Dim hdc As IntPtr = grfx.GetHdc()
        Dim memStream As New MemoryStream()
        Dim emf As New Imaging.Metafile(memStream, hdc)
        grfx.ReleaseHdc(hdc)
        grfx.Dispose()
        grfx = Graphics.FromImage(emf)
        grfx.PageUnit = GraphicsUnit.Pixel
        grfx.PageScale = 1
        If backgroundColor <> Color.Transparent Then
            grfx.Clear(backgroundColor)
        End If
        Dim savedTransform As Matrix = grfx.Transform
        ' The image is always painted at a fixed 96 DPI, whatever Resolution says, so its size
        ' follows only the centimetre and font settings. The transform is saved and restored
        ' because PaintEntryPoint applies a rotation to it.
        PaintEntryPoint(grfx, 96, False, True)
        grfx.Transform = savedTransform
        grfx.Dispose()
        ' The recorded metafile is stored directly without cloning. It stays owned by this control
        ' until the next rebuild disposes it.
        mIndependentEMF = emf
        memStream = Nothing
        emf = Nothing
    End Sub

    ''' <summary>
    ''' Paints straight onto the control surface at the screen's DpiX and honours
    ''' FitControlToBarcode. It does not go through OnPaint, so SizeControlArea is not called here.
    ''' </summary>
    Public Sub RefreshImage()
        Dim grfx As Graphics = Me.CreateGraphics()
        grfx.PageUnit = GraphicsUnit.Pixel
        grfx.PageScale = 1
        PaintEntryPoint(grfx, grfx.DpiX, autoSize, True)
        grfx.Dispose()
    End Sub

    Public Sub PaintOnGraphics(ByVal grfx As Graphics, ByVal xOffset As Single, ByVal yOffset As Single)
        ' The caller's offsets are mapped into the coordinate system the rotation creates. At 90
        ' degrees, (10, 20) gives mXOffset 20 and mYOffset -10, and PaintEntryPoint then fills the
        ' background at (-mYOffset, mXOffset) = (10, 20). At 180 degrees the fill goes to
        ' (-mXOffset, -mYOffset), which is the same point.
        If MyBase.rotationAngle = RotationAngles.Zero_Degrees Then
            mXOffset = xOffset
            mYOffset = yOffset
        ElseIf MyBase.rotationAngle = RotationAngles.Ninety_Degrees Then
            mXOffset = yOffset
            mYOffset = -xOffset
        ElseIf MyBase.rotationAngle = RotationAngles.One_Hundred_Eighty_Degrees Then
            mXOffset = -xOffset
            mYOffset = -yOffset
        ElseIf MyBase.rotationAngle = RotationAngles.Two_Hundred_Seventy_Degrees Then
            mXOffset = -yOffset
            mYOffset = xOffset
        End If
        ' Keeps PaintEntryPoint from clearing the caller's surface before drawing.
        doNotClearGraphics = True
        Dim oldUnit As GraphicsUnit = grfx.PageUnit
        grfx.PageUnit = GraphicsUnit.Pixel
        ' PaintEntryPoint works from the dpi argument. currentResolution is swapped only for the
        ' duration of the call and is restored afterwards.
        Dim oldResolution As Single = currentResolution
        currentResolution = grfx.DpiX / 2.54F
        PaintEntryPoint(grfx, grfx.DpiX, False, True)
        ' Removes the rotation PaintEntryPoint left on the caller's Graphics, so the caller's
        ' later drawing is not rotated.
        grfx.ResetTransform()
        currentResolution = oldResolution
        doNotClearGraphics = False
        grfx.PageUnit = oldUnit
        ' The offsets are zeroed so the control's own later paints start again at the origin.
        mXOffset = 0
        mYOffset = 0
    End Sub

    ''' <summary>
    ''' Always rebuilds the metafile rather than using the cache, then writes it to the given path.
    ''' Any failure is reported by returning False, with the exception text in
    ''' DataErrors.ErrorDescription. That text lasts until the next paint replaces DataErrors.
    ''' </summary>
    Public Function SaveMetafile(ByVal FileNameAndPath As String) As Boolean
        Try
            If mPicture IsNot Nothing Then mPicture.Dispose()
            mPicture = Nothing
            CreateImageObject()
            mPicture.Save(FileNameAndPath)
            Return True
        Catch ex As Exception
            DataErrors.ErrorDescription = ex.ToString()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as SaveMetafile, but for the fixed 96 DPI metafile from CreateIndependentEMF.
    ''' </summary>
    Public Function SaveIndependentEMF(ByVal FileNameAndPath As String) As Boolean
        Try
            If mIndependentEMF IsNot Nothing Then mIndependentEMF.Dispose()
            mIndependentEMF = Nothing
            CreateIndependentEMF()
            mIndependentEMF.Save(FileNameAndPath)
            Return True
        Catch ex As Exception
            DataErrors.ErrorDescription = ex.ToString()
            Return False
        End Try
    End Function

    Public Function SaveImageAs(ByVal FileNameAndPath As String, ByVal imageFmt As Imaging.ImageFormat) As Boolean
        ' CreateBitmap runs outside the Try, so an exception while building the bitmap propagates
        ' to the caller instead of producing a False result.
        CreateBitmap()
        Try
            If backgroundColor = Color.Transparent Then
                ' With a transparent background, the color of pixel (1, 1) is taken as the
                ' background. Every pixel of that color is made transparent.
                Dim transparentColor As Color = mBmpPicture.GetPixel(1, 1)
                mBmpPicture.MakeTransparent(transparentColor)
            End If
            ' Is compares references, so only the shared ImageFormat.Jpeg instance takes this
            ' branch. JPEG output is saved with an explicit quality parameter of 100.
            If imageFmt Is Imaging.ImageFormat.Jpeg Then
                Dim encoders As Imaging.ImageCodecInfo() = Imaging.ImageCodecInfo.GetImageEncoders()
                Dim quality As Integer = 100
                Dim encoderParams As New Imaging.EncoderParameters()
                Dim qualityParam As New Imaging.EncoderParameter(Imaging.Encoder.Quality, CLng(quality))
                encoderParams.Param(0) = qualityParam
                mBmpPicture.Save(FileNameAndPath, encoders(1), encoderParams)
            Else
                If imageFmt Is Imaging.ImageFormat.Bmp AndAlso MyBase.oneBitPerPixelImage Then
                    ' The monochrome conversion replaces mBmpPicture itself, so the cached
                    ' BMPPicture also becomes the converted image.
                    mBmpPicture = OneBitPerPixel(mBmpPicture)
                End If
                mBmpPicture.Save(FileNameAndPath, imageFmt)
            End If
            Return True
        Catch ex As Exception
            DataErrors.ErrorDescription = ex.ToString()
            Return False
        End Try
    End Function

    Public Sub RefreshPrinterDPI()
        Try
            Dim settings As New PageSettings()
            Dim printerRes As PrinterResolution
            ' Default printer path. Graphics are rebuilt and images invalidated only when the
            ' reported DPI differs from DefaultPrinterResolution. Otherwise the existing
            ' measurement Graphics is reused, or created if missing.
            If mResolutionPrinterToUse = "" Then
                printerRes = settings.PrinterResolution
                If DefaultPrinterResolution <> printerRes.X Then
                    DefaultPrinterResolution = printerRes.X
                    ' A non-positive X falls back to 600 DPI; PrinterResolution reports negative X
                    ' values for its preset quality kinds.
                    If DefaultPrinterResolution > 0 Then
                        currentResolution = DefaultPrinterResolution
                        If mPrinterGraphics IsNot Nothing Then
                            mPrinterGraphics.Dispose()
                            mPrinterGraphics = Nothing
                        End If
                        mPrinterGraphics = settings.PrinterSettings.CreateMeasurementGraphics()
                    Else
                        currentResolution = 600
                    End If
                    If mDoPaint Then
                        imagesValid = False
                    End If
                Else
                    If mPrinterGraphics Is Nothing Then
                        mPrinterGraphics = settings.PrinterSettings.CreateMeasurementGraphics()
                    End If
                    currentResolution = If(DefaultPrinterResolution > 0, DefaultPrinterResolution, 600)
                End If
            Else
                ' Named printer path. An invalid name restores the original printer name, and the
                ' resolution is then read from that printer instead.
                Dim originalPrinter As String = settings.PrinterSettings.PrinterName
                Try
                    settings.PrinterSettings.PrinterName = mResolutionPrinterToUse
                    If Not settings.PrinterSettings.IsValid Then
                        settings.PrinterSettings.PrinterName = originalPrinter
                    Else
                        If mPrinterGraphics IsNot Nothing Then
                            mPrinterGraphics.Dispose()
                            mPrinterGraphics = Nothing
                        End If
                        mPrinterGraphics = settings.PrinterSettings.CreateMeasurementGraphics()
                    End If
                    printerRes = settings.PrinterResolution
                    DefaultPrinterResolution = printerRes.X
                    If DefaultPrinterResolution > 0 Then
                        currentResolution = DefaultPrinterResolution
                    Else
                        currentResolution = 600
                    End If
                Catch
                    settings.PrinterSettings.PrinterName = originalPrinter
                    printerRes = settings.PrinterResolution
                    DefaultPrinterResolution = printerRes.X
                    If DefaultPrinterResolution > 0 Then
                        currentResolution = DefaultPrinterResolution
                    Else
                        currentResolution = 600
                    End If
                End Try
                ' Unlike the default-printer path, this path invalidates the images on every call
                ' while DoPaint is on, whether or not the DPI changed.
                If mDoPaint Then
                    imagesValid = False
                End If
            End If
            settings = Nothing
            printerRes = Nothing
        Catch ex As Exception
            ' On any outer failure only DefaultPrinterResolution is reset. currentResolution and
            ' the measurement Graphics are left as they were.
            DefaultPrinterResolution = 600
        End Try
    End Sub

    Private Sub PaintEntryPoint(ByVal grfx As Graphics, ByVal dpi As Single, ByVal DoAutoSize As Boolean, ByVal IsImageObject As Boolean)
        ' Text positions and errors are recreated on every paint, so each render starts clean and
        ' errors reflect only this render.
        UPC_HR_TextPosition = New UPCHRTextPositions()
        UPC_HR_TextPosition.Clear()
        DataErrors = New SymbologyDataErrors()
        DataErrors.Clear()
        ' The check-character settings are saved here and restored at the end, so any change made
        ' during encoding does not persist past this render.
        Dim savedCheckCharacterInText As Boolean = inCheckCharacterInText
        Dim savedCheckCharacter As Boolean = MyBase.checkCharacter
        If backgroundColor <> Color.Transparent AndAlso Not doNotClearGraphics Then
            grfx.Clear(backgroundColor)
        End If
        ' A non-zero dpi sizes everything in pixels from dots per centimetre, for example 600 /
        ' 2.54 ≈ 236.2. A dpi of 0 takes the inch-based sizing instead.
        If dpi <> 0 Then
            Dim dotsPerCM As Single = dpi / 2.54F
            CalculateSizesPixels(dotsPerCM)
        Else
            CalculateSizesInches()
        End If
        SetCaptionFont(grfx, dpi)
        EncodeDataForBarcoding()
        SetHRTextFont(grfx, dpi)
        ' Bars are drawn only when encoding produced data and recorded no error. Otherwise the
        ' error description is drawn in their place, with dpi truncated to an integer.
        If EncodedData.ToString() <> "" AndAlso DataErrors.ErrorDescription = "" Then
            CalculateCanvasSize(grfx)
            Dim savedTopMargin As Single = topMarginPixels
            ' The background is filled only for image builds, where the canvas may differ from the
            ' target size. Width and height are swapped for 90 and 270 degrees, and the offsets
            ' are mapped back as set up by PaintOnGraphics.
            If IsImageObject AndAlso backgroundColor <> Color.Transparent Then
                Using background As New SolidBrush(backgroundColor)
                    If MyBase.rotationAngle = RotationAngles.Zero_Degrees Then
                        grfx.FillRectangle(background, mXOffset, mYOffset, CanvasSize.Width, CanvasSize.Height)
                    ElseIf MyBase.rotationAngle = RotationAngles.One_Hundred_Eighty_Degrees Then
                        grfx.FillRectangle(background, -mXOffset, -mYOffset, CanvasSize.Width, CanvasSize.Height)
                    ElseIf MyBase.rotationAngle = RotationAngles.Ninety_Degrees Then
                        grfx.FillRectangle(background, -mYOffset, mXOffset, CanvasSize.Height, CanvasSize.Width)
                    ElseIf MyBase.rotationAngle = RotationAngles.Two_Hundred_Seventy_Degrees Then
                        grfx.FillRectangle(background, mYOffset, -mXOffset, CanvasSize.Height, CanvasSize.Width)
                    End If
                End Using
            End If
            ' The rotation is applied before any caption, text or bar is drawn, so everything that
            ' follows is drawn in the rotated coordinates.
            RotateTheImage(grfx)
            If MyBase.captionAbove <> "" Then
                DrawTopCaption(grfx)
            End If
            CalculateUPCEANTextPositions(grfx, textFont, EncodedData.ToString())
            ' When the text is on top, topMarginPixels is pushed down by the text height and the
            ' text margin so the bars start below them (the bars add the top caption themselves).
            ' savedTopMargin restores it before the bottom caption is drawn.
            If MyBase.showText AndAlso MyBase.showTextLocation = HRTextPositions.Top Then
                DrawHRText(grfx, HRText.ToString(), dpi)
                topMarginPixels = savedTopMargin
                topMarginPixels += HRTextFontHeight
                topMarginPixels += hrMarginPixels
            End If
            PaintBarcode(grfx)
            If MyBase.showText AndAlso MyBase.showTextLocation = HRTextPositions.Bottom Then
                DrawHRText(grfx, HRText.ToString(), dpi)
            End If
            If MyBase.captionBelow <> "" Then
                ' topMarginPixels goes back to its pre-text value so the bottom caption's position
                ' does not include the shift made for top text.
                topMarginPixels = savedTopMargin
                DrawBottomCaption(grfx)
            End If
        Else
            DrawErrorText(grfx, DataErrors.ErrorDescription, CInt(Fix(dpi)), True)
        End If
        inCheckCharacterInText = savedCheckCharacterInText
        MyBase.checkCharacter = savedCheckCharacter
        ' Clears the per-render tables once drawing is finished, after the saved settings are
        ' restored.
        ClearTableValues()
    End Sub

    Private Overloads Sub CreateBitmap()
        ' Passes the current bitmap and the resolution truncated to whole DPI, for example 600.75
        ' becomes 600, to the base class builder. The result replaces mBmpPicture.
        mBmpPicture = CreateBitmap(mBmpPicture, CInt(Fix(currentResolution)))
    End Sub

#End Region

#Region "Properties"

    Public Property ResolutionPrinterToUse() As String
        Get
            Return mResolutionPrinterToUse
        End Get
        Set(ByVal value As String)
            ' Acts only on a real change, and invalidates regardless of DoPaint. The new printer
            ' takes effect the next time RefreshPrinterDPI runs.
            If mResolutionPrinterToUse <> value Then
                mResolutionPrinterToUse = value
                printerGraphicsValid = False
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Integer that determines the specific resolution, in DPI, to use when displaying the barcode.")>
    Public Property ResolutionCustomDPI() As Single
        Get
            ' Truncates to two decimals: 96.4567 × 100 = 9645.67, Fix gives 9645, and 9645 / 100 =
            ' 96.45.
            Return CInt(Fix(currentResolution * 100.0F)) / 100.0F
        End Get
        Set(ByVal value As Single)
            Dim previousResolution As Single = currentResolution
            ' In Printer and Screen modes the assigned value is ignored, but the images are still
            ' invalidated. Only Custom mode stores it.
            If UserResolution = Resolutions.Printer OrElse UserResolution = Resolutions.Screen Then
                currentResolution = previousResolution
            ElseIf UserResolution = Resolutions.Custom Then
                Try
                    currentResolution = value
                Catch ex As Exception
                    currentResolution = previousResolution
                End Try
            End If
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Determines what value to use for resolution.  Screen = Display Resolution, Printer = Default Printer Resolution, Custom = Setting in ResolutionCustomDPI.")>
    Public Property Resolution() As Resolutions
        Get
            Return UserResolution
        End Get
        Set(ByVal value As Resolutions)
            Dim changed As Boolean = False
            ' Each branch reacts only when switching to a different mode, and only then are the
            ' images invalidated. Switching to Custom keeps the resolution left by the previous
            ' mode, for example 96 from Screen, until ResolutionCustomDPI is set; the 96 fallback
            ' applies only when nothing is set.
            If value = Resolutions.Printer AndAlso UserResolution <> Resolutions.Printer Then
                changed = True
                UserResolution = value
                RefreshPrinterDPI()
            ElseIf value = Resolutions.Screen AndAlso UserResolution <> Resolutions.Screen Then
                changed = True
                UserResolution = value
                Dim grfx As Graphics = Me.CreateGraphics()
                Dim dpi As Single = grfx.DpiX
                grfx.Dispose()
                displayResolution = dpi / 2.54F
                currentResolution = dpi
            ElseIf value = Resolutions.Custom AndAlso UserResolution <> Resolutions.Custom Then
                changed = True
                UserResolution = value
                If currentResolution = -1 Then
                    currentResolution = 96
                End If
            End If
            If mDoPaint Then
                If changed Then
                    imagesValid = False
                End If
            End If
        End Set
    End Property

    <Bindable(True), Description("A string representation of the data that will be encoded into the barcode.")>
    Public Property DataToEncode() As String
        Get
            Return UserData
        End Get
        Set(ByVal value As String)
            ' The data is stored unchecked. Invalid data surfaces at paint time as drawn error
            ' text and in DataErrors.ErrorDescription.
            UserData = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Control generated Windows Enhanced Metafile of the barcode.")>
    Public ReadOnly Property Picture() As Imaging.Metafile
        Get
            ' Rebuilt when invalid or missing. The previous metafile is disposed first, so a
            ' reference obtained from an earlier read becomes unusable after the next rebuild.
            If Not bPictureValid OrElse mPicture Is Nothing Then
                If mPicture IsNot Nothing Then
                    mPicture.Dispose()
                    mPicture = Nothing
                End If
                CreateImageObject()
                bPictureValid = True
            End If
            Return mPicture
        End Get
    End Property

    <Description("Control generated Windows Enhanced Metafile based strictly on the sizes selected by the user.")>
    Public ReadOnly Property IndependentEMF() As Imaging.Metafile
        Get
            ' Same lazy pattern as Picture, backed by CreateIndependentEMF.
            If Not bIndependentEMFValid OrElse mIndependentEMF Is Nothing Then
                If mIndependentEMF IsNot Nothing Then
                    mIndependentEMF.Dispose()
                End If
                mIndependentEMF = Nothing
                CreateIndependentEMF()
                bIndependentEMFValid = True
            End If
            Return mIndependentEMF
        End Get
    End Property

    <Description("Control generated Windows Bitmap type image representing the barcode.")>
    Public ReadOnly Property BMPPicture() As Bitmap
        Get
            ' Same lazy pattern, backed by CreateBitmap at currentResolution.
            If Not bBMPPictureValid OrElse mBmpPicture Is Nothing Then
                If mBmpPicture IsNot Nothing Then
                    mBmpPicture.Dispose()
                End If
                mBmpPicture = Nothing
                CreateBitmap()
                bBMPPictureValid = True
            End If
            Return mBmpPicture
        End Get
    End Property

    <Description("Determines the color of the barcode.")>
    Public Overrides Property ForeColor() As Color
        Get
            ' Overrides Control.ForeColor and keeps the value in barColor only. The bar color is
            ' stored here rather than in the base control.
            Return barColor
        End Get
        Set(ByVal value As Color)
            barColor = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Determines the background color of the barcode.")>
    Public Overrides Property BackColor() As Color
        Get
            ' Transparent leaves image backgrounds uncleared, and makes SaveImageAs convert the
            ' background to transparency.
            Return backgroundColor
        End Get
        Set(ByVal value As Color)
            backgroundColor = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The number of degrees that the image should be rotated., of the RotationAngles enum.")>
    Public Property RotationAngle() As RotationAngles
        Get
            Return MyBase.rotationAngle
        End Get
        Set(ByVal value As RotationAngles)
            ' Rotation also changes how PaintOnGraphics maps offsets and how SizeControlArea swaps
            ' the client width and height.
            MyBase.rotationAngle = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Converts a RGB image to 1 bit-per-pixel monochrome bitmap.")>
    Public Property OneBitPerPixelImage() As Boolean
        Get
            Return MyBase.oneBitPerPixelImage
        End Get
        Set(ByVal value As Boolean)
            ' When set, SaveImageAs converts BMP output to one bit per pixel.
            MyBase.oneBitPerPixelImage = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Determines if data after the tilde character and the next three digits should be interpreted as an ASCII code. Used only for Code128 Auto.")>
    Public Property ApplyTilde() As Boolean
        Get
            Return MyBase.applyTilde
        End Get
        Set(ByVal value As Boolean)
            MyBase.applyTilde = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Determines if the control is a demo or licensed version (Read-Only)")>
    Public ReadOnly Property IsDemo() As Boolean
        Get
            Return mIsDemo
        End Get
    End Property

    <Description("The caption to be placed above the barcode.")>
    Public Property CaptionAbove() As String
        Get
            Return MyBase.captionAbove
        End Get
        Set(ByVal value As String)
            MyBase.captionAbove = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The caption to be placed below the barcode.")>
    Public Property CaptionBelow() As String
        Get
            Return MyBase.captionBelow
        End Get
        Set(ByVal value As String)
            MyBase.captionBelow = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The font of the caption above the barcode.")>
    Public Property CaptionFontAbove() As Font
        Get
            Return MyBase.captionFontAbove
        End Get
        Set(ByVal value As Font)
            MyBase.captionFontAbove = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The font of the caption below the barcode.")>
    Public Property CaptionFontBelow() As Font
        Get
            Return MyBase.captionFontBelow
        End Get
        Set(ByVal value As Font)
            MyBase.captionFontBelow = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The amount of space, in CM, between the bottom of the top caption and the top of the barcode.")>
    Public Property CaptionTopSpace() As Single
        Get
            Return inCaptionTopSpace
        End Get
        Set(ByVal value As Single)
            inCaptionTopSpace = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The amount of space, in CM, between the bottom of the barcode and the top of the bottom caption.")>
    Public Property CaptionBottomSpace() As Single
        Get
            Return inCaptionBottomSpace
        End Get
        Set(ByVal value As Single)
            inCaptionBottomSpace = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The font color of the caption above the barcode.")>
    Public Property CaptionTopColor() As Color
        Get
            Return MyBase.captionTopColor
        End Get
        Set(ByVal value As Color)
            MyBase.captionTopColor = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The font color of the caption below the barcode.")>
    Public Property CaptionBottomColor() As Color
        Get
            Return MyBase.captionBottomColor
        End Get
        Set(ByVal value As Color)
            MyBase.captionBottomColor = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The alignment of the text of the caption below the barcode.")>
    Public Property CaptionBottomAlignment() As StringAlignment
        Get
            Return MyBase.captionBottomAlignment
        End Get
        Set(ByVal value As StringAlignment)
            MyBase.captionBottomAlignment = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The alignment of the text of the caption above the barcode.")>
    Public Property CaptionTopAlignment() As StringAlignment
        Get
            Return MyBase.captionTopAlignment
        End Get
        Set(ByVal value As StringAlignment)
            MyBase.captionTopAlignment = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("If true the barcode UI will be updated on each property change.")>
    Public Property DoPaint() As Boolean
        Get
            Return mDoPaint
        End Get
        Set(ByVal value As Boolean)
            ' Setting False only stops future invalidation. Setting True invalidates once, so
            ' changes made while it was off are drawn.
            mDoPaint = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Margin between the left side of the controls drawing area and the beginning of the bar code.")>
    Public Property LeftMarginCM() As Single
        Get
            Return inLeftMarginCM
        End Get
        Set(ByVal value As Single)
            inLeftMarginCM = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Margin between the top of controls drawing area and the top of the barcode.")>
    Public Property TopMarginCM() As Single
        Get
            Return inTopMarginCM
        End Get
        Set(ByVal value As Single)
            inTopMarginCM = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Fit painting area with equal margin on all sides of the bar code.")>
    Public Property FitControlToBarcode() As Boolean
        Get
            Return autoSize
        End Get
        Set(ByVal value As Boolean)
            ' Passed as DoAutoSize by OnPaint and RefreshImage; image builds ignore it.
            autoSize = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The width of the bars in the bar code.  This is commonly called the X dimension.")>
    Public Property XDimensionCM() As Single
        Get
            Return inXDimensionCM
        End Get
        Set(ByVal value As Single)
            inXDimensionCM = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The mils measured equivalent of XDimensionCM.")>
    Public Property XDimensionMILS() As Single
        Get
            Return inXDimensionMILS
        End Get
        Set(ByVal value As Single)
            inXDimensionMILS = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Defines the symbology that will be used to create the barcode. Default is Code 128.")>
    Public Property SymbologyID() As Symbologies
        Get
            Return inSymbology
        End Get
        Set(ByVal value As Symbologies)
            ' RunAsFreeControl runs on every assignment, so any symbology other than Code39 or
            ' Code39Ext is replaced by Code39 and a dialog is shown. The nested assignment
            ' re-enters this setter with Code39, which passes the check without another dialog.
            inSymbology = value
            RunAsFreeControl()
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

#End Region

#Region "Symbology names"

    Public Function symbologyNamefromID(ByVal iSymbologyID As Symbologies) As String
        Dim symbologyName As String
        Try
            ' Values outside the listed symbologies map to an empty string.
            Select Case iSymbologyID
                Case Symbologies.Codabar
                    symbologyName = "Codabar"
                Case Symbologies.Code11
                    symbologyName = "Code11"
                Case Symbologies.Code128
                    symbologyName = "Code128"
                Case Symbologies.Code39
                    symbologyName = "Code39"
                Case Symbologies.Code39Ext
                    symbologyName = "Code39Ext"
                Case Symbologies.Code93
                    symbologyName = "Code93"
                Case Symbologies.Code93Ext
                    symbologyName = "Code93Ext"
                Case Symbologies.Ean13
                    symbologyName = "Ean13"
                Case Symbologies.Ean8
                    symbologyName = "Ean8"
                Case Symbologies.Ind25
                    symbologyName = "Ind25"
                Case Symbologies.Interleaved25
                    symbologyName = "Interleaved25"
                Case Symbologies.Mat25
                    symbologyName = "Mat25"
                Case Symbologies.MSI
                    symbologyName = "MSI"
                Case Symbologies.Planet
                    symbologyName = "Planet"
                Case Symbologies.Postnet
                    symbologyName = "Postnet"
                Case Symbologies.Telepen
                    symbologyName = "Telepen"
                Case Symbologies.UPCa
                    symbologyName = "UPCa"
                Case Symbologies.UPCe
                    symbologyName = "UPCe"
                Case Symbologies.IntelligentMail
                    symbologyName = "IntelligentMail"
                Case Else
                    symbologyName = ""
            End Select
        Catch ex As Exception
            symbologyName = ""
        End Try
        Return symbologyName
    End Function

    Public Function sybologyIDfromName(ByVal strSymbologyName As String) As Symbologies
        Try
            ' Matching ignores case through ToUpper. Unknown names, and Nothing (whose ToUpper
            ' call throws), all return Codabar, so a Codabar result does not show whether the name
            ' matched.
            Select Case strSymbologyName.ToUpper()
                Case "CODABAR"
                    Return Symbologies.Codabar
                Case "CODE11"
                    Return Symbologies.Code11
                Case "CODE128"
                    Return Symbologies.Code128
                Case "CODE39"
                    Return Symbologies.Code39
                Case "CODE39EXT"
                    Return Symbologies.Code39Ext
                Case "CODE93"
                    Return Symbologies.Code93
                Case "CODE93EXT"
                    Return Symbologies.Code93Ext
                Case "EAN13"
                    Return Symbologies.Ean13
                Case "EAN8"
                    Return Symbologies.Ean8
                Case "IND25"
                    Return Symbologies.Ind25
                Case "INTERLEAVED25"
                    Return Symbologies.Interleaved25
                Case "MAT25"
                    Return Symbologies.Mat25
                Case "MSI"
                    Return Symbologies.MSI
                Case "PLANET"
                    Return Symbologies.Planet
                Case "POSTNET"
                    Return Symbologies.Postnet
                Case "TELEPEN"
                    Return Symbologies.Telepen
                Case "UPCA"
                    Return Symbologies.UPCa
                Case "UPCE"
                    Return Symbologies.UPCe
                Case "INTELLIGENTMAIL"
                    Return Symbologies.IntelligentMail
                Case Else
                    Return Symbologies.Codabar
            End Select
        Catch ex As Exception
            Return Symbologies.Codabar
        End Try
    End Function

#End Region

#Region "More Properties"

    <Description("Determines the percentage of increase for the white bars only for increased readability on low res printers")>
    Public Property WhiteBarIncrease() As Single
        Get
            Return inWhiteBarIncrease
        End Get
        Set(ByVal value As Single)
            inWhiteBarIncrease = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Determines the thickness of the horizontal bearer bar. Valid values are 0 - 10.")>
    Public Property BearerBarHorizontal() As Integer
        Get
            Return inBearerBarHorizontal
        End Get
        Set(ByVal value As Integer)
            ' The 0 to 10 range in the description is not enforced here; the value is stored as
            ' given.
            inBearerBarHorizontal = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Determines the thickness of the vertical bearer bar. Valid values are 0 - 10.")>
    Public Property BearerBarVertical() As Integer
        Get
            Return inBearerBarVertical
        End Get
        Set(ByVal value As Integer)
            inBearerBarVertical = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Determines how many characters will be grouped together in the Human Readable text. Valid options are 0,3,4,5.")>
    Public Property CharacterGrouping() As Integer
        Get
            Return inCharacterGrouping
        End Get
        Set(ByVal value As Integer)
            ' The 0, 3, 4 and 5 options in the description are not checked here.
            inCharacterGrouping = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Boolean value that determines if a check character calculation should be done.")>
    Public Property CheckCharacter() As Boolean
        Get
            Return MyBase.checkCharacter
        End Get
        Set(ByVal value As Boolean)
            MyBase.checkCharacter = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Determines if the check character should be displayed in the human readable text.")>
    Public Property CheckCharacterInText() As Boolean
        Get
            Return inCheckCharacterInText
        End Get
        Set(ByVal value As Boolean)
            inCheckCharacterInText = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Height in centimeters of the tall bars when using Postnet or Planet symbologies.")>
    Public Property PostnetHeightTall() As Single
        Get
            Return inPostnetHeightTall
        End Get
        Set(ByVal value As Single)
            inPostnetHeightTall = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Height in centimeters of the short bars when using Postnet or Planet symbologies.")>
    Public Property PostnetHeightShort() As Single
        Get
            Return inPostnetHeightShort
        End Get
        Set(ByVal value As Single)
            inPostnetHeightShort = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Spacing between bars when using Postnet or Planet symbologies.")>
    Public Property PostnetSpacing() As Single
        Get
            Return inPostnetSpacing
        End Get
        Set(ByVal value As Single)
            inPostnetSpacing = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The margin between the bottom of the barcode and the top of the human readable text.")>
    Public Property TextMarginCM() As Single
        Get
            Return inTextMarginCM
        End Get
        Set(ByVal value As Single)
            inTextMarginCM = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The height of the bars in the barcode.")>
    Public Property BarHeightCM() As Single
        Get
            Return inBarHeightCM
        End Get
        Set(ByVal value As Single)
            inBarHeightCM = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The ratio in the width between narrow bars and wide bars. A value of 2 would imply that wide bars should be twice as wide as the X Dimension.")>
    Public Property NarrowToWideRatio() As Single
        Get
            Return inNarrowToWideRatio
        End Get
        Set(ByVal value As Single)
            inNarrowToWideRatio = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Determines which UPCE system should be used when encoding with the UPCE symbology.  Valid values are 1 and 0.")>
    Public Property UPCESystem() As String
        Get
            Return inUPCESystem
        End Get
        Set(ByVal value As String)
            ' Unlike the other setters this does not invalidate the images, so the change shows
            ' only after something else triggers a rebuild.
            inUPCESystem = value
        End Set
    End Property

    <Description("The distance between the end of the barcode and the beginning of the supplement for UPC/EAN symbologies.")>
    Public Property SuppSeparationCM() As Single
        Get
            Return inSuppSeparationCM
        End Get
        Set(ByVal value As Single)
            inSuppSeparationCM = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Start Character for the Codabar symbology.")>
    Public Property CODABARStartChar() As String
        Get
            Return inCODABARStartChar
        End Get
        Set(ByVal value As String)
            inCODABARStartChar = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Stop character for the Codabar symbology.")>
    Public Property CODABARStopChar() As String
        Get
            Return inCODABARStopChar
        End Get
        Set(ByVal value As String)
            inCODABARStopChar = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Specific character set to use for the Code 128 Symbology.")>
    Public Property Code128Set() As Code128CharacterSets
        Get
            Return Code128CharacterSet
        End Get
        Set(ByVal value As Code128CharacterSets)
            Code128CharacterSet = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Boolean value that determines if the human readable text will be displayed beneath the bar code.")>
    Public Property ShowText() As Boolean
        Get
            Return MyBase.showText
        End Get
        Set(ByVal value As Boolean)
            MyBase.showText = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Color of the human readable text.")>
    Public Property TextFontColor() As Color
        Get
            Return fontColor
        End Get
        Set(ByVal value As Color)
            fontColor = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("Determines if the control is a free or licensed version (Read-Only)")>
    Public ReadOnly Property IsFree() As Boolean
        Get
            Return mIsFree
        End Get
    End Property

    <Description("Position of human readable text in relation to the barcode. The text can be above or below the barcode.")>
    Public Property ShowTextLocation() As HRTextPositions
        Get
            Return inShowTextLocation
        End Get
        Set(ByVal value As HRTextPositions)
            inShowTextLocation = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

    <Description("The font of the Human Readable the barcode.")>
    Public Overrides Property Font() As Font
        Get
            Return hrFont
        End Get
        Set(ByVal value As Font)
            hrFont = value
            If mDoPaint Then
                imagesValid = False
            End If
        End Set
    End Property

#End Region

#Region "New Methods"
    ''' <summary>
    ''' Creates a new Barcode instance
    ''' </summary>
    Public Sub New()
        ' The constructor sets the colors before InitBlock so the free-mode choices made in
        ' InitBlock are applied last.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' These go through the overriding setters, which store barColor and backgroundColor and
        ' invalidate the images.
        ForeColor = Color.Black
        BackColor = Color.White

        ' showFreePopup is True at most once per calendar day, or whenever reading the registry
        ' fails. Only then are Code 39 and the modal startup dialog applied.
        If showFreePopup() = True Then
            SymbologyID = Symbologies.Code39
            Dim dlg As New FreeForm.frmFreeStartup
            dlg.ShowDialog()
            mIsFree = True
        End If

        'Init local variables
        InitBlock()
    End Sub
    ''' <summary>
    ''' Creates a new Barcode instance that is marked as invisible.
    ''' </summary>
    ''' <param name="InvisibleInstance">Marks the instance as not shown on a form.</param>
    Public Sub New(ByVal InvisibleInstance As Boolean)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ForeColor = Color.Black
        BackColor = Color.White
        'Add any initialization after the InitializeComponent() call
        If mIsFree = True AndAlso showFreeForm = True Then
            Dim dlg As New FreeForm.frmFreeStartup
            dlg.ShowDialog()
            dlg.Dispose()
            dlg = Nothing
            mIsFree = True
        End If
        'Init local variables
        InitBlock()
        ' Set last, after InitBlock, so it governs only later invalidations.
        Me.invisibleInstance = True

    End Sub
    Private Sub Barcode_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub InitBlock()
        ' In free mode, check-character computation is turned off, the check character is shown in
        ' text, and Code 39 is selected.
        If mIsFree = True Then
            MyBase.checkCharacter = False
            CheckCharacterInText = True
            SymbologyID = Symbologies.Code39
        End If
        ForeColor = Color.Black
        BackColor = Color.White

        BackColor = Color.White
        ' The initial resolution always comes from the screen's DpiX, whatever Resolution is later
        ' set to. displayResolution stores the same value per centimetre.
        Dim grfx As Graphics = CreateGraphics()
        Dim xResolution As Single = grfx.DpiX
        grfx.Dispose()
        grfx = Nothing
        currentResolution = xResolution
        displayResolution = xResolution / 2.54F
        ' The text font keeps the size number but reinterprets it in pixels, so a 10 point Font
        ' becomes a 10 pixel textFont.
        textFont = New Font(Font.FontFamily, Font.Size, Font.Style, GraphicsUnit.Pixel)
    End Sub

#End Region

#Region "Run modes"
    Private Function showFreePopup() As Boolean
        Try
            ' Opens or creates a subkey under the current user's Software key and reads the stored
            ' LastFreePopup value. A missing value gives Nothing, which Convert.ToDateTime turns
            ' into DateTime.MinValue, so the first run returns True.
            Dim t As DateTime = Date.Now
            Dim r As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
            r.CreateSubKey("MidaDex.com\LinearFormsControl")
            r = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\MidaDex.com\LinearFormsControl", True)
            Dim s As String = DirectCast(r.GetValue("LastFreePopup"), String)
            If t.Date > Convert.ToDateTime(s).Date Then
                ' The DateTime is written in its string form and parsed back on the next call. Any
                ' exception, including a parse failure, returns True.
                r.SetValue("LastFreePopup", t)
                Return True
            Else
                Return False
            End If
        Catch
            Return True
        End Try
    End Function
    Private Sub RunAsFreeControl()
        Dim isReset As Boolean = False
        ' Only Code39 and Code39Ext are kept. Anything else is reset through the SymbologyID
        ' property, which invalidates the images, and a modal message dialog follows.
        If inSymbology <> Symbologies.Code39 AndAlso inSymbology <> Symbologies.Code39Ext Then
            isReset = True
            SymbologyID = Symbologies.Code39
        End If
        If isReset = True Then
            'issue message
            Dim dlg As New FreeForm.frmFree
            dlg.ShowDialog()
        End If
    End Sub

#End Region

#Region "Paint"

    ''' <summary>
    ''' Paints the Barcode object.
    ''' </summary>
    ''' <param name="e">PaintEventArgs</param>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Draws at the screen's DpiX in pixel units, honouring FitControlToBarcode, then sizes the
        ' client area to the canvas just computed. MyBase.OnPaint is not called, so handlers
        ' attached to the Paint event are not raised.
        Dim grfx As Graphics = e.Graphics
        grfx.PageUnit = GraphicsUnit.Pixel
        grfx.PageScale = 1
        PaintEntryPoint(grfx, grfx.DpiX, autoSize, False)
        SizeControlArea(grfx)
        grfx = Nothing
    End Sub
    ''' <summary>
    ''' Shows the Properties dialog for the Barcode object.
    ''' </summary>
    Public Sub ShowPropertiesDialogBox()
        ' Defaults the properties dialog to centimetres.
        ShowPropertiesDialogBox(PropertyPage.supportedUnits.cm)
    End Sub
    ''' <summary>
    ''' Shows the Properties dialog for the Barcode object in the specified units of measure.
    ''' </summary>
    ''' <param name="units">Units of measure of the Properties dialog of the Barcode object. Valid values are cm Or inches.</param>
    Public Sub ShowPropertiesDialogBox(units As PropertyPage.supportedUnits)
        ' The dialog is bound to this control and disposed as soon as showPropertyDialogBox
        ' returns.
        Dim dlg As New PropertyPage.frmBarcodeProperties(Me, True)
        dlg.showPropertyDialogBox(units)
        dlg.Dispose()
    End Sub
#End Region


End Class

End Namespace
