Imports System.Drawing.Drawing2D
Imports System.Text
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Drawing.Text
Imports System.Convert
Namespace MidaDex.Windows.Forms.LinearBarCode
''' <summary>
''' Adds pixel geometry and GDI+ drawing to the encoder members it reads through Me: EncodedData,
''' HRText, DataErrors, symbology, UPCEANSupplement and the set* width tables searched with
''' findChar. One instance keeps all the state of one render in its fields, and nearly every method
''' reads and writes those same fields, so two renders on one instance at once would overwrite each
''' other's positions and sizes.
''' </summary>
Public Class CalculateSizePaint
    Inherits LinearEncoder

    '******************************************************************************************************
    '
    '                     PAINT BARCODES AND CALCULATE SIZES
    '                         FOR WINDOWS FORMS CONTROL
    '
    '******************************************************************************************************


    Friend DemoText As String = "DEMO"

#Region "VARIABLES"
    ''' <summary>
    ''' Horizontal offset added to each x coordinate at draw time, on top of XCoordForBar and the
    ''' canvas-relative positions. No method in this class assigns it, so it keeps its default of
    ''' zero unless set from outside. In that case the drawing moves right, but the bitmap size from
    ''' CalculateCanvasSize does not grow with it.
    ''' </summary>
    Friend mXOffset As Single
    ''' <summary>
    ''' Vertical counterpart of mXOffset. It is added to each y coordinate when bars, bearer bars,
    ''' captions and text are drawn, and it is never included in CanvasSize.Height.
    ''' </summary>
    Friend mYOffset As Single
    ''' <summary>
    ''' X position for IntelligentMail text, used only by DrawHRText with near alignment. The end of
    ''' CalculateCanvasSize sets it to XCoordForBar for IntelligentMail and to zero for every other
    ''' symbology, so the text starts where the bars start.
    ''' </summary>
    Friend IMBTextXCoord As Single
    ''' <summary>
    ''' Chosen rotation. CreateBitmap applies it after drawing, with RotateFlip on the finished
    ''' bitmap. RotateTheImage applies it instead as a Graphics transform.
    ''' </summary>
    Friend rotationAngle As RotationAngles
    ''' <summary>
    ''' Height of the top caption line, set by SetCaptionFont. With a Pixel page unit it is in
    ''' pixels (line height plus descent); with any other unit it is a value in inches from the
    ''' family metrics, so it must match the page unit of the Graphics in use.
    ''' </summary>
    Friend CaptionTextFontHeightAbove As Single
    ''' <summary>
    ''' Height of the bottom caption line, with the same units rule as CaptionTextFontHeightAbove.
    ''' CalculateCanvasSize adds it to the canvas height, and DrawBottomCaption uses it as the
    ''' height of its text rectangle.
    ''' </summary>
    Friend CaptionTextFontHeightBelow As Single
    ''' <summary>
    ''' Running x position of the next bar or space, relative to the canvas and without mXOffset.
    ''' The end of CalculateCanvasSize sets it to leftMarginPixels, or to a centred value when a
    ''' caption or text is wider than the bars. DrawBar, DrawPostNetBar and DrawIntelligentMailBar
    ''' move it forward by each element they handle.
    ''' </summary>
    Friend XCoordForBar As Single
    ''' <summary>
    ''' Background fill. CreateBitmap clears to white instead when this is Transparent.
    ''' DrawErrorText fills its text rectangle with this colour.
    ''' </summary>
    Friend backgroundColor As Color = Color.White
    ''' <summary>
    ''' Colour for bars, bearer bars and error text.
    ''' </summary>
    Friend barColor As Color = Color.Black
    ''' <summary>
    ''' User's choice of top caption font. Only its Name, Size and Style are read: SetCaptionFont
    ''' builds actualCaptionFontAbove from them and treats Size as a point size, whatever unit this
    ''' Font was created in (here 10 pixels).
    ''' </summary>
    Friend captionFontAbove As New Font("Arial", 10, System.Drawing.GraphicsUnit.Pixel)
    ''' <summary>
    ''' User's choice of bottom caption font, read the same way as captionFontAbove. CreateBitmap
    ''' also draws its overflow message with this font directly.
    ''' </summary>
    Friend captionFontBelow As New Font("Arial", 10, System.Drawing.GraphicsUnit.Pixel)
    ''' <summary>
    ''' An empty string means no top caption. getCaptionAboveHeight then returns zero, no height is
    ''' reserved, and DrawTopCaption is not called.
    ''' </summary>
    Friend captionAbove As String = ""
    Friend captionBelow As String = ""
    ''' <summary>
    ''' Canvas Width and Height in page units, in pixels under CreateBitmap. CalculateCanvasSize
    ''' fills it. DrawErrorText overwrites it with the size of the error text, and the caption and
    ''' HR text rectangles span its full width.
    ''' </summary>
    Friend CanvasSize As New CanvasSizes
    Friend captionTopColor As Color = Color.Black
    Friend captionBottomColor As Color = Color.Black
    ''' <summary>
    ''' Alignment of the top caption inside a rectangle as wide as the whole canvas. Center
    ''' therefore centres the caption on the bitmap, not on the bars.
    ''' </summary>
    Friend captionTopAlignment As StringAlignment = StringAlignment.Center
    Friend captionBottomAlignment As StringAlignment = StringAlignment.Center
    ''' <summary>
    ''' X positions of the UPC/EAN digit groups and the supplement text. CreateBitmap replaces and
    ''' clears it on each render, CalculateUPCEANTextPositions fills it, and DrawHRText reads it.
    ''' </summary>
    Friend UPC_HR_TextPosition As UPCHRTextPositions = New UPCHRTextPositions()
    ''' <summary>
    ''' When False, no HR text is drawn and none of its height is reserved, except that UPC/EAN
    ''' still reserve half a text height for the longer guard bars.
    ''' </summary>
    Friend showText As Boolean = True
    ''' <summary>
    ''' Top or Bottom. The inShowTextLocation setter forces Bottom for UPC-A, UPC-E, EAN-8 and
    ''' EAN-13, but code that assigns this field directly skips that rule.
    ''' </summary>
    Friend showTextLocation As HRTextPositions = HRTextPositions.Bottom
    ''' <summary>
    ''' User's choice of HR text font. SetHRTextFont reads only Name, Size and Style to build
    ''' textFont, the font actually used for drawing and measuring.
    ''' </summary>
    Friend hrFont As New Font("Arial", 10, System.Drawing.GraphicsUnit.Pixel)
    Friend fontColor As Color = Color.Black
    ''' <summary>
    ''' Number of X-dimensions in each vertical bearer bar, held as 0 to 10 by its property.
    ''' CalculateCanvasSize adds this many X widths to the left margin, and DrawBearerBars draws
    ''' bars this wide at both canvas edges.
    ''' </summary>
    Private bearerBarVertical As Single
    ''' <summary>
    ''' Number of X-dimensions in the thickness of the horizontal bearer bars, held as 0 to 10.
    ''' CalculateCanvasSize adds one such thickness to the canvas height, and DrawHRText moves text
    ''' by it.
    ''' </summary>
    Private bearerBarHorizontal As Single
    ''' <summary>
    ''' The last 1-bit bitmap made by OneBitPerPixel. It is the same object that method returns, so
    ''' disposing either one disposes both.
    ''' </summary>
    Private oneBitBitmap As Bitmap
#End Region

#Region "VARIABLES FOR CALCULATING IN Mils"
    ''' <summary>
    ''' Left margin in centimetres. CalculateSizesPixels multiplies it by pixels per centimetre and
    ''' rounds: 0.2 cm at 300 dpi is 0.2 × 118.11 = 23.6, giving 24 px. CalculateCanvasSize puts the
    ''' same margin on the right.
    ''' </summary>
    Private leftMarginCM As Single = 0.2
    ''' <summary>
    ''' Top margin in centimetres. CalculateCanvasSize doubles it in pixels, so the bottom margin
    ''' always equals the top margin.
    ''' </summary>
    Private topMarginCM As Single = 0.2
    ''' <summary>
    ''' Gap in centimetres between the top caption and what follows. The inCaptionTopSpace setter
    ''' accepts 0 to 3.
    ''' </summary>
    Private captionTopSpace As Single = 0.1
    ''' <summary>
    ''' Gap in centimetres above the bottom caption, also limited to 0 to 3 by its setter.
    ''' </summary>
    Private captionBottomSpace As Single = 0.1
    ''' <summary>
    ''' Narrow element width (X-dimension) in centimetres. Both X setters keep it in step with
    ''' X_Dimension_Mils through the factor 0.00254 cm per mil.
    ''' </summary>
    Private X_Dimension As Single = 0.03
    ''' <summary>
    ''' The same width in mils: 0.03 cm ÷ 0.00254 gives about 11.81 mils.
    ''' </summary>
    Private X_Dimension_Mils As Single = 0.03F / 0.00254F
    ''' <summary>
    ''' Full bar height for Postnet and Planet, in centimetres. At 300 dpi, 0.3226 × 118.11 = 38.1,
    ''' giving 38 px.
    ''' </summary>
    Private postnetHeightTallBar As Single = 0.3226
    ''' <summary>
    ''' Wide-to-narrow factor, so a wide element is X times this value. inNarrowToWideRatio rejects
    ''' values of 1 or less, and Telepen always forces 3.
    ''' </summary>
    Private narrow2WideRatio As Single = 2
    ''' <summary>
    ''' Short bar height for Postnet and Planet in centimetres. IntelligentMail uses it as one unit
    ''' of its three-unit bar; at 300 dpi 0.127 cm becomes 15 px.
    ''' </summary>
    Private postnetHeightShortBar As Single = 0.127
    ''' <summary>
    ''' Space in centimetres after each postal bar. DrawPostNetBar and DrawIntelligentMailBar add it
    ''' to XCoordForBar after each bar's X width.
    ''' </summary>
    Private postnetSpacing As Single = 0.066
    ''' <summary>
    ''' Gap in centimetres between the bars and the HR text.
    ''' </summary>
    Private hrMargin As Single = 0.1
    ''' <summary>
    ''' Main bar height in centimetres. The setter refuses anything below 0.02.
    ''' </summary>
    Private barHeightCM As Single = 1
    ''' <summary>
    ''' Gap in centimetres between the UPC/EAN symbol and its 2- or 5-digit supplement.
    ''' </summary>
    Private supSeparationCM As Single = 0.5
#End Region

#Region "CONVERT TO INCHES AND Mils"
    ''' <summary>
    ''' The getter reports the margin cut (not rounded) to three decimals: 0.2345 becomes 0.234. The
    ''' setter stores any value, including negatives; CalculateSizesPixels later clamps negative
    ''' pixel margins to zero.
    ''' </summary>
    Friend Property inTopMarginCM() As Single
        Get
            Return getDeci(topMarginCM, 1000, 1000)
        End Get
        Set(ByVal Value As Single)
            topMarginCM = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter cuts to three decimals like inTopMarginCM. The setter keeps room for vertical
    ''' bearer bars.
    ''' </summary>
    Friend Property inLeftMarginCM() As Single
        Get
            Return getDeci(leftMarginCM, 1000, 1000)
        End Get
        Set(ByVal Value As Single)
            leftMarginCM = Value
            ' With vertical bearer bars on, the margin may not be less than ten X-dimensions: with
            ' X = 0.03 cm, a request for 0.1 cm is stored as 0.3 cm. With bearer bars off, any
            ' value is kept.
            If Value < (10 * X_Dimension) And bearerBarVertical > 0 Then
                leftMarginCM = 10 * X_Dimension
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes the X-dimension in mils. The getter cuts to four decimals, so 11.81102
    ''' reads as 11.811.
    ''' </summary>
    Friend Property inXDimensionMILS() As Single
        Get
            'ALLOWS FOR 1000s place accuracy
            Return getDeci(X_Dimension_Mils, 10000, 10000)
        End Get
        Set(ByVal Value As Single)
            Dim previousValue As Single = X_Dimension_Mils
            ' Values below 1 mil are refused. The old value stays and the centimetre width is
            ' recomputed from it; 10 mils is accepted and gives X_Dimension = 0.0254 cm.
            If Value >= 1 Then
                X_Dimension_Mils = Value
                X_Dimension = (Value * 0.00254F)
            Else
                X_Dimension_Mils = previousValue
                X_Dimension = X_Dimension_Mils * 0.00254F
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes the X-dimension in centimetres, cut to four decimals on read.
    ''' </summary>
    Friend Property inXDimensionCM() As Single
        Get
            'ALLOWS FOR 1000s place accuracy
            Return getDeci(X_Dimension, 10000, 10000)
        End Get
        Set(ByVal Value As Single)
            Dim previousValue As Single = X_Dimension
            ' Values under 0.0001 cm are refused and the old width stays. An accepted 0.05 cm
            ' gives 0.05 ÷ 0.00254 ≈ 19.685 mils.
            If Value >= 0.0001 Then
                X_Dimension = Value
                X_Dimension_Mils = (Value / 0.00254F)
            Else
                X_Dimension = previousValue
                X_Dimension_Mils = X_Dimension / 0.00254F
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gap above the bottom caption. The getter cuts to two decimals (0.157 reads as 0.15), and the
    ''' setter ignores values outside 0 to 3 cm.
    ''' </summary>
    Friend Property inCaptionBottomSpace() As Single
        Get
            Return getDeci(captionBottomSpace, 100, 100)
        End Get
        Set(ByVal Value As Single)
            Dim previousValue As Single = captionBottomSpace
            If Value >= 0 And Value <= 3 Then
                captionBottomSpace = Value
            Else
                captionBottomSpace = previousValue
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gap below the top caption, with the same two-decimal read and the same 0 to 3 cm limit as
    ''' inCaptionBottomSpace.
    ''' </summary>
    Friend Property inCaptionTopSpace() As Single
        Get
            Return getDeci(captionTopSpace, 100, 100)
        End Get
        Set(ByVal Value As Single)
            Dim previousValue As Single = captionTopSpace
            If Value >= 0 And Value <= 3 Then
                captionTopSpace = Value
            Else
                captionTopSpace = previousValue
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fraction by which white elements are widened. The getter returns the stored value unchanged.
    ''' </summary>
    Friend Property inWhiteBarIncrease() As Single
        Get
            Return whiteBarIncrease
        End Get
        Set(ByVal Value As Single)
            ' The Single is turned into text so that a trailing percent sign could be handled
            ' before EnsureNumber checks the text.
            Dim strValue As String = Value.ToString
            If strValue.IndexOf(Convert.ToString("%"c)) > -1 Then
                'IF USER ENTERED PERCENT SIGN '20%' then chop off % and put '.20'
                If strValue.IndexOf(Convert.ToString("%"c)) = strValue.Length - 1 Then
                    strValue = "." & Value.ToString.Substring(0, strValue.Length - 1)
                End If
            End If
            If EnsureNumber(strValue) Then
                Dim selValue As Single = ToSingle(strValue)
                ' Only values below 1 are kept: 0.25 is stored, while 1.5 or text that is not a
                ' number resets the value to zero (off). DrawBar then moves past a 4-pixel space
                ' as 4 + 4 × 0.25 = 5 pixels. A negative value passes this check, but DrawBar
                ' widens spaces only when the value is above zero.
                If selValue < 1 Then
                    whiteBarIncrease = selValue
                Else
                    whiteBarIncrease = 0
                End If
            Else
                whiteBarIncrease = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Postal bar spacing in centimetres. The getter cuts to three decimals; the setter stores any
    ''' value, and CalculateSizesPixels raises anything under one pixel to one.
    ''' </summary>
    Friend Property inPostnetSpacing() As Single
        Get
            Return getDeci(postnetSpacing, 1000, 1000)
        End Get
        Set(ByVal Value As Single)
            postnetSpacing = Value
        End Set
    End Property
    ''' <summary>
    ''' Gap between bars and HR text in centimetres, stored unchecked. A negative result in pixels
    ''' is clamped to zero.
    ''' </summary>
    Friend Property inTextMarginCM() As Single
        Get
            Return getDeci(hrMargin, 1000, 1000)
        End Get
        Set(ByVal Value As Single)
            hrMargin = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter truncates the stored Single to a whole count.
    ''' </summary>
    Friend Property inBearerBarVertical() As Integer
        Get
            Return CInt(Fix(bearerBarVertical))
        End Get
        Set(ByVal Value As Integer)
            Dim StoreValue As Single = Value
            ' Limits the request to 0 to 10 bar widths, so −3 becomes 0 and 25 becomes 10.
            If StoreValue > 10 Then StoreValue = 10
            If StoreValue < 0 Then StoreValue = 0
            bearerBarVertical = StoreValue
            ' If the current left margin is narrower than ten X-dimensions, it is raised to ten X
            ' plus the bearer bar width. With X = 0.03 cm and 2 bars that is 0.3 + 0.06 = 0.36 cm.
            ' A margin that is already wide enough is left alone.
            If leftMarginCM < (10 * X_Dimension) And bearerBarVertical > 0 Then
                leftMarginCM = 10 * X_Dimension + (bearerBarVertical * X_Dimension)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Horizontal bearer bar thickness in X-dimensions, limited to 0 to 10 like the vertical one.
    ''' It has no effect on the left margin.
    ''' </summary>
    Friend Property inBearerBarHorizontal() As Integer
        Get
            Return CInt(Fix(bearerBarHorizontal))
        End Get
        Set(ByVal Value As Integer)
            Dim StoreValue As Integer = Value
            If StoreValue > 10 Then StoreValue = 10
            If StoreValue < 0 Then StoreValue = 0
            bearerBarHorizontal = StoreValue
        End Set
    End Property

    ''' <summary>
    ''' Choosing Telepen forces the wide ratio to 3. Choosing another symbology later does not bring
    ''' back the earlier ratio.
    ''' </summary>
    Friend Property inSymbology() As Symbologies
        Get
            Return symbology
        End Get
        Set(ByVal Value As Symbologies)
            symbology = Value
            If Value = Symbologies.Telepen Then
                narrow2WideRatio = 3
            End If
        End Set
    End Property
    Private spacingNumber As Integer
    ''' <summary>
    ''' Group size for spacing the HR text. Only 3, 4 or 5 are kept; any other value becomes 0,
    ''' which makes SpliceText return the text unchanged.
    ''' </summary>
    Friend Property inCharacterGrouping() As Integer
        Get
            Return spacingNumber
        End Get
        Set(ByVal Value As Integer)
            Dim groupSize As Single = Value
            If groupSize < 3 Or groupSize > 5 Then
                groupSize = 0
            End If
            spacingNumber = groupSize
        End Set
    End Property
    ''' <summary>
    ''' Supplement gap in centimetres, cut to three decimals on read and stored unchecked.
    ''' </summary>
    Friend Property inSuppSeparationCM() As Single
        Get
            Return getDeci(supSeparationCM, 1000, 1000)
        End Get
        Set(ByVal Value As Single)
            supSeparationCM = Value
        End Set
    End Property
    ''' <summary>
    ''' Position of the HR text. For UPC-A, UPC-E, EAN-8 and EAN-13 it is always Bottom, so
    ''' inSymbology must be set before this property for the rule to use the right symbology.
    ''' </summary>
    Friend Property inShowTextLocation() As HRTextPositions
        Get
            Return showTextLocation
        End Get
        Set(ByVal Value As HRTextPositions)
            If Me.inSymbology = Symbologies.Ean13 Or Me.inSymbology = Symbologies.Ean8 Or Me.inSymbology = Symbologies.UPCa Or Me.inSymbology = Symbologies.UPCe Then
                showTextLocation = HRTextPositions.Bottom
            Else
                showTextLocation = Value
            End If
        End Set
    End Property


    ''' <summary>
    ''' The getter cuts to one decimal, so 2.57 reads as 2.5.
    ''' </summary>
    Friend Property inNarrowToWideRatio() As Single
        Get
            Return getDeci(narrow2WideRatio, 10, 10)
        End Get
        Set(ByVal Value As Single)
            Dim previousValue As Single = narrow2WideRatio
            ' Ratios of 1 or less are refused, since a wide element must be wider than a narrow
            ' one; the old ratio stays.
            If Value <= 1 Then
                narrow2WideRatio = previousValue
            Else
                narrow2WideRatio = Value
            End If
            ' Telepen overrides any request with 3, so its wide elements are always three X wide.
            If Me.inSymbology = Symbologies.Telepen Then
                narrow2WideRatio = 3
            End If
        End Set
    End Property
    ''' <summary>
    ''' Tall postal bar height in centimetres, cut to four decimals on read and stored unchecked.
    ''' </summary>
    Friend Property inPostnetHeightTall() As Single
        Get
            Return getDeci(postnetHeightTallBar, 10000, 10000)
        End Get
        Set(ByVal Value As Single)
            postnetHeightTallBar = Value
        End Set
    End Property
    ''' <summary>
    ''' Short postal bar height in centimetres, cut to four decimals on read and stored unchecked.
    ''' </summary>
    Friend Property inPostnetHeightShort() As Single
        Get
            Return getDeci(postnetHeightShortBar, 10000, 10000)
        End Get
        Set(ByVal Value As Single)
            postnetHeightShortBar = Value
        End Set
    End Property
    ''' <summary>
    ''' Main bar height, cut to three decimals on read.
    ''' </summary>
    Friend Property inBarHeightCM() As Single
        Get
            Return getDeci(barHeightCM, 1000, 1000)
        End Get
        Set(ByVal Value As Single)
            Dim previousValue As Single = barHeightCM
            ' Heights below 0.02 cm are refused and the old height stays.
            If Value >= 0.02 Then
                barHeightCM = Value
            Else
                barHeightCM = previousValue
            End If
        End Set
    End Property


#End Region

#Region "CALCULATE SIZES"

    ''' <summary>
    ''' Despite the Pixels suffix, these fields hold whole pixels after CalculateSizesPixels and
    ''' unrounded inches after CalculateSizesInches. Every drawing routine reads them, so the right
    ''' calculation must run first.
    ''' </summary>
    Friend captionTopSpacePixels As Single
    Friend captionBottomSpacePixels As Single
    Friend topMarginPixels As Single
    Friend leftMarginPixels As Single
    Friend XDimensionPixels As Single
    Friend barHeightPixels As Single
    ''' <summary>
    ''' Height of the HR text line, set by SetHRTextFont. CalculateCanvasSize, DrawBar (half of it
    ''' for guard bars), the supplement painters and DrawBottomCaption all use it.
    ''' </summary>
    Friend HRTextFontHeight As Single
    ''' <summary>
    ''' Font used to draw and measure the HR text. SetHRTextFont disposes the old instance and
    ''' rebuilds it.
    ''' </summary>
    Friend textFont As Font
    ''' <summary>
    ''' Fraction of extra width given to white elements. Zero turns the feature off, and several
    ''' canvas and UPC/EAN steps only run when it is above zero.
    ''' </summary>
    Friend whiteBarIncrease As Single
    Friend hrMarginPixels As Single
    ''' <summary>
    ''' Wide element width: the rounded narrow width times the ratio, rounded again.
    ''' </summary>
    Friend wideBarWidthPixels As Single
    ''' <summary>
    ''' Supplement gap in pixels, at least one.
    ''' </summary>
    Friend supSeparationPixels As Single
    Friend postNetTallBarHeightPixels As Single
    Friend postNetShortBarHeightPixels As Single
    Friend postNetSpacingPixels As Single
    ''' <summary>
    ''' Top caption font actually drawn, rebuilt by SetCaptionFont. DrawErrorText disposes it after
    ''' measuring, so it must be rebuilt before the next caption is drawn.
    ''' </summary>
    Private actualCaptionFontAbove As Font
    Private actualCaptionFontBelow As Font
    ''' <summary>
    ''' PixelResolution is pixels per centimetre, dpi ÷ 2.54. Each size is multiplied by it and
    ''' rounded to a whole pixel with Math.Round's default rule, which sends .5 to the even
    ''' neighbour. At 300 dpi (118.11 px/cm) X = 0.03 cm gives 3.54, rounded to 4 px, and a 1 cm bar
    ''' gives 118 px.
    ''' </summary>
    Friend Sub CalculateSizesPixels(ByVal PixelResolution As Single)
        captionTopSpacePixels = System.Math.Round((captionTopSpace * PixelResolution), 0)
        ' Gaps and margins may become zero but never negative, so a negative centimetre value
        ' cannot shift drawing up or left.
        If captionTopSpacePixels < 0 Then captionTopSpacePixels = 0
        captionBottomSpacePixels = System.Math.Round((captionBottomSpace * PixelResolution), 0)
        If captionBottomSpacePixels < 0 Then captionBottomSpacePixels = 0
        Dim X_DimensionLocal As Single = X_Dimension * PixelResolution
        XDimensionPixels = System.Math.Round(X_DimensionLocal, 0)
        ' The narrow width is kept at one pixel or more so bars stay visible and XCoordForBar
        ' keeps moving. For example 0.01 cm at 96 dpi is 0.378 px, which rounds to 0 and is raised
        ' to 1.
        If XDimensionPixels < 1 Then XDimensionPixels = 1
        topMarginPixels = System.Math.Round(topMarginCM * PixelResolution, 0)
        If topMarginPixels < 0 Then topMarginPixels = 0
        leftMarginPixels = System.Math.Round(leftMarginCM * PixelResolution, 0)
        If leftMarginPixels < 0 Then leftMarginPixels = 0
        hrMarginPixels = System.Math.Round(hrMargin * PixelResolution, 0)
        If hrMarginPixels < 0 Then hrMarginPixels = 0
        barHeightPixels = System.Math.Round(barHeightCM * PixelResolution, 0)
        ' A bar height of at least one pixel keeps the bars visible even for tiny centimetre
        ' values.
        If barHeightPixels < 1 Then barHeightPixels = 1
        ' Built from the already rounded narrow width so wide and narrow stay in proportion on the
        ' pixel grid. With 3 px and ratio 2.5 the product is 7.5, which rounds to 8.
        wideBarWidthPixels = System.Math.Round(XDimensionPixels * narrow2WideRatio, 0)
        postNetTallBarHeightPixels = System.Math.Round(postnetHeightTallBar * PixelResolution, 0)
        If postNetTallBarHeightPixels < 1 Then postNetTallBarHeightPixels = 1
        postNetShortBarHeightPixels = System.Math.Round(postnetHeightShortBar * PixelResolution, 0)
        If postNetShortBarHeightPixels < 1 Then postNetShortBarHeightPixels = 1
        postNetSpacingPixels = System.Math.Round(postnetSpacing * PixelResolution, 0)
        If postNetSpacingPixels < 1 Then postNetSpacingPixels = 1
        supSeparationPixels = System.Math.Round(supSeparationCM * PixelResolution, 0)
        ' Postal sizes and the supplement gap also stay at one pixel or more; only the margins and
        ' gaps above may reach zero.
        If supSeparationPixels < 1 Then supSeparationPixels = 1
    End Sub
    ''' <summary>
    ''' Fills the same fields in inches instead of pixels, dividing centimetres by 2.54 with no
    ''' rounding and no minimums, for drawing with an inch page unit. X = 0.03 cm becomes about
    ''' 0.0118 in, and the wide width is taken from that unrounded value.
    ''' </summary>
    Friend Sub CalculateSizesInches()
        captionTopSpacePixels = captionTopSpace / 2.54F
        captionBottomSpacePixels = captionBottomSpace / 2.54F
        XDimensionPixels = X_Dimension / 2.54F
        topMarginPixels = topMarginCM / 2.54F
        leftMarginPixels = leftMarginCM / 2.54F
        barHeightPixels = barHeightCM / 2.54F
        wideBarWidthPixels = XDimensionPixels * narrow2WideRatio
        postNetTallBarHeightPixels = postnetHeightTallBar / 2.54F
        postNetShortBarHeightPixels = postnetHeightShortBar / 2.54F
        postNetSpacingPixels = postnetSpacing / 2.54F
        supSeparationPixels = supSeparationCM / 2.54F
        hrMarginPixels = hrMargin / 2.54F
    End Sub
    ''' <summary>
    ''' Height taken by the top caption: its line height plus the gap below it, or zero when there
    ''' is no caption (the function's default return). String.Length is used as a Boolean, so any
    ''' length other than zero counts as True.
    ''' </summary>
    Private Function getCaptionAboveHeight() As Single
        If captionAbove.Length Then
            getCaptionAboveHeight = CaptionTextFontHeightAbove + captionTopSpacePixels
        End If
    End Function
    ''' <summary>
    ''' Returns a 1-bit copy of the bitmap and also keeps it in oneBitBitmap. A source that is not
    ''' 32bppPArgb is copied to that format and then disposed, so callers must not use it afterwards.
    ''' A source already in that format is kept and stays locked only until the end of the method.
    ''' </summary>
    Friend Function OneBitPerPixel(ByVal bmpPicture As Bitmap) As Bitmap
        '****************************************************************
        '                   REF: BEYOND GDI+ - CHAPTER 9
        'ACCEPTS SOURCE BITMAP IN ANY PIXEL FORMAT AND COLOR DEPTH AND
        'RETURNS A NEW 1 BIT PER PIXEL IMAGE.
        '****************************************************************
        Dim bmSource As Bitmap = bmpPicture
        ' The pixel loop reads exactly four bytes per pixel at fixed offsets, so any other format
        ' is first copied into a 32bpp premultiplied bitmap.
        If bmSource.PixelFormat <> PixelFormat.Format32bppPArgb Then
            Dim bmNew As Bitmap = New Bitmap(bmSource.Width, bmSource.Height, PixelFormat.Format32bppPArgb)
            Dim g As Graphics = Graphics.FromImage(bmNew)
            g.DrawImage(bmSource, New Rectangle(0, 0, bmSource.Width, bmSource.Height), 0, 0, bmSource.Width, bmSource.Height, GraphicsUnit.Pixel)
            bmSource.Dispose()
            g.Dispose()
            bmSource = bmNew
        End If
        ' bmpPicture is passed ByVal, so this assignment changes only the local variable and not
        ' the caller's reference.
        bmpPicture = bmSource
        Dim bmd As BitmapData = _
            bmSource.LockBits(New Rectangle(0, 0, bmSource.Width, bmSource.Height), _
            ImageLockMode.ReadOnly, bmSource.PixelFormat)
        ' A fresh 1bpp bitmap starts with every bit zero, so only the bright pixels below need
        ' writing.
        oneBitBitmap = New Bitmap(bmpPicture.Width, bmpPicture.Height, PixelFormat.Format1bppIndexed)
        Dim bmd2 As BitmapData = _
                    oneBitBitmap.LockBits(New Rectangle(0, 0, oneBitBitmap.Width, oneBitBitmap.Height), _
                                       ImageLockMode.ReadWrite, PixelFormat.Format1bppIndexed)
        ' Visits each pixel row by row. bmd.Stride is the byte length of one row, so with stride
        ' 40 the pixel at x 3, y 2 starts at byte 2 × 40 + 3 × 4 = 92.
        For y As Integer = 0 To bmSource.Height - 1
            For x As Integer = 0 To bmSource.Width - 1
                Dim ix As Integer = y * bmd.Stride + x * 4
                ' In 32bpp memory the bytes are blue, green, red, alpha, so offset +2 is red, +1
                ' green and +0 blue. Alpha is ignored, and because colours are premultiplied a
                ' fully transparent pixel reads as black.
                Dim Color As Color = Color.FromArgb( _
                    Marshal.ReadByte(bmd.Scan0, ix + 2), _
                    Marshal.ReadByte(bmd.Scan0, ix + 1), _
                    Marshal.ReadByte(bmd.Scan0, ix))
                ' Pixels with brightness above 0.5 get bit 1; all others keep bit 0. The result is
                ' two palette entries with no dithering.
                If (Color.GetBrightness > 0.5) Then
                    SetIndexedPixel(x, y, bmd2, True)
                End If
            Next
        Next
        ' Both bitmaps are unlocked before returning; the 1bpp one first, then the source.
        oneBitBitmap.UnlockBits(bmd2)
        bmSource.UnlockBits(bmd)
        OneBitPerPixel = oneBitBitmap
    End Function
    ''' <summary>
    ''' Sets or clears one pixel in locked 1bpp data. Each byte holds eight pixels, with the
    ''' leftmost pixel in the high bit, so x = 10 lands in byte y × stride + 1 under mask &amp;H80
    ''' &gt;&gt; 2 = &amp;H20.
    ''' </summary>
    Protected Sub SetIndexedPixel(ByVal x As Integer, ByVal y As Integer, _
                                  ByVal bmd As BitmapData, ByVal pixel As Boolean)
        ' Get index of byte in array

        Dim index As Integer = y * bmd.Stride + (x >> 3)
        ' Read, change and write back, so the other seven pixels in the same byte keep their bits.
        Dim p As Byte = Marshal.ReadByte(bmd.Scan0, index)
        Dim mask As Byte = CType(&H80 >> (x And &H7), Byte)
        If pixel Then
            p = p Or mask
        Else
            ' Clears the bit by AND with the inverted mask: mask &H20 becomes &HDF.
            p = p And CType(mask Xor &HFF, Byte)
        End If
        Marshal.WriteByte(bmd.Scan0, index, p)

    End Sub
    Friend oneBitPerPixelImage As Boolean
    ''' <summary>
    ''' Descent of the font in the font's own Size units: Size × cell descent ÷ em height, truncated
    ''' toward zero. A 40-pixel font whose family has descent 400 and em height 2000 gives 8.
    ''' Regular-style metrics are always used, whatever the font's style.
    ''' </summary>
    Friend Function GetFontDecentInPixels(ByVal FontToCheck As Font) As Integer
        Dim FontHeightDecent As Integer
        FontHeightDecent = FontToCheck.FontFamily.GetCellDescent(FontStyle.Regular)
        GetFontDecentInPixels = CInt(Fix(FontToCheck.Size * FontHeightDecent / FontToCheck.FontFamily.GetEmHeight(FontStyle.Regular)))
    End Function
    ''' <summary>
    ''' Line height at the given dpi, truncated, plus the descent from GetFontDecentInPixels. This
    ''' is the same sum SetHRTextFont and SetCaptionFont compute inline in pixel mode.
    ''' </summary>
    Friend Function GetFontHeightPixels(ByVal inFont As Font, ByVal res As Single) As Integer
        Return CInt(Fix(inFont.GetHeight(res))) + GetFontDecentInPixels(inFont)
    End Function

    ''' <summary>
    ''' Rebuilds both caption fonts to suit the Graphics page unit and dpi, and sets their line
    ''' heights. It must run before CalculateCanvasSize or either caption is drawn, since those read
    ''' both the fonts and the heights.
    ''' </summary>
    Friend Sub SetCaptionFont(ByVal grfx As Graphics, ByVal fltResolution As Single)

        ' Disposes the previous font before replacing it, so repeated renders do not pile up font
        ' handles.
        If actualCaptionFontAbove IsNot Nothing Then actualCaptionFontAbove.Dispose()

        If grfx.PageUnit = GraphicsUnit.Inch Then
            Try
                ' In inch mode the user's name, size and style are used as a point size, which
                ' GDI+ scales by itself.
                actualCaptionFontAbove = New Font(captionFontAbove.Name, captionFontAbove.Size, captionFontAbove.Style)
            Catch 'Invalid font error
                ' If the family name cannot be loaded, Arial at 10 points stands in.
                actualCaptionFontAbove = New Font("Arial", 10)
            End Try
        Else
            Dim captionFontSizeLocal As Single = captionFontAbove.Size
            ' Converts the point size to pixels at 96 dpi and then scales by dpi ÷ 96: newSize =
            ' size × 96 ÷ 72 × scale, truncated. Size 10 at 300 dpi gives 13.33 × 3.125 = 41.67,
            ' so 41 px.
            Dim newfscale As Single = 72 / captionFontSizeLocal
            Dim newPixelScale As Single = fltResolution / 96
            ' Resolutions below 96 dpi are not scaled down; the 96 dpi pixel size is the smallest
            ' used.
            If newPixelScale < 1 Then newPixelScale = 1
            Dim newSize As Single = Fix(96 / newfscale * newPixelScale)
            'pt = 1/72 in         a pt value cannot be reduced
            'use drawing units where pt size can be reduced
            Try
                actualCaptionFontAbove = New Font(captionFontAbove.Name, newSize, captionFontAbove.Style, GraphicsUnit.Pixel)
            Catch
                actualCaptionFontAbove = New Font("Arial", newSize, GraphicsUnit.Pixel)
            End Try

        End If


        ' Pixel mode takes the line height at the target dpi, truncated, plus the descent, in
        ' whole pixels.
        If grfx.PageUnit = GraphicsUnit.Pixel Then
            CaptionTextFontHeightAbove = CInt(Fix(actualCaptionFontAbove.GetHeight(fltResolution)))
            CaptionTextFontHeightAbove += GetFontDecentInPixels(actualCaptionFontAbove)
        Else
            ' In other units the height in inches comes from the family's line spacing of the
            ' user's font: line spacing × (size ÷ 72) ÷ em height. With line spacing 2300, em 2000
            ' and size 12 that is 2300 × 0.1667 ÷ 2000 ≈ 0.19 in.
            Dim fntLineSpacing As Single = captionFontAbove.FontFamily.GetLineSpacing(captionFontAbove.Style)
            Dim fntEmHeight As Single = captionFontAbove.FontFamily.GetEmHeight(captionFontAbove.Style)
            Dim FontSize As Single = captionFontAbove.Size
            'FontHeight = LineSpaceing * [(FontSizeInPoints / 72) / EmHeight]
            CaptionTextFontHeightAbove = fntLineSpacing * ((FontSize / 72) / fntEmHeight)
        End If

        ' The bottom caption font goes through the same rebuild as the top one, with its own
        ' disposal, fallback, scaling and height.
        If actualCaptionFontBelow IsNot Nothing Then actualCaptionFontBelow.Dispose()

        If grfx.PageUnit = GraphicsUnit.Inch Then
            Try
                actualCaptionFontBelow = New Font(captionFontBelow.Name, captionFontBelow.Size, captionFontBelow.Style)
            Catch 'Invalid font error
                actualCaptionFontBelow = New Font("Arial", 10)
            End Try
        Else

            Dim captionFontSizeLocal As Single = captionFontBelow.Size
            Dim newfscale As Single = 72 / captionFontSizeLocal
            Dim newPixelScale As Single = fltResolution / 96
            If newPixelScale < 1 Then newPixelScale = 1
            ' Same pixel scaling as for the top caption: size 10 at 600 dpi gives 13.33 × 6.25 =
            ' 83.3, so 83 px.
            Dim newSize As Single = Fix(96 / newfscale * newPixelScale) 'adjust for DPI using 96DPI as base
            'pt = 1/72 in         a pt value cannot be reduced
            'use drawing units where pt size can be reduced
            Try
                actualCaptionFontBelow = New Font(captionFontBelow.Name, newSize, captionFontBelow.Style, GraphicsUnit.Pixel)
            Catch
                actualCaptionFontBelow = New Font("Arial", newSize, GraphicsUnit.Pixel)
            End Try
        End If
        ' Bottom caption height in whole pixels in pixel mode, or inches from family metrics
        ' otherwise, as for the top caption.
        If grfx.PageUnit = GraphicsUnit.Pixel Then
            CaptionTextFontHeightBelow = CInt(Fix(actualCaptionFontBelow.GetHeight(fltResolution)))
            CaptionTextFontHeightBelow += GetFontDecentInPixels(actualCaptionFontBelow)
        Else
            Dim fntLineSpacing As Single = captionFontBelow.FontFamily.GetLineSpacing(captionFontBelow.Style)
            Dim fntEmHeight As Single = captionFontBelow.FontFamily.GetEmHeight(captionFontBelow.Style)
            Dim FontSize As Single = captionFontBelow.Size
            'FontHeight = LineSpaceing * [(FontSizeInPoints / 72) / EmHeight]
            CaptionTextFontHeightBelow = fntLineSpacing * ((FontSize / 72) / fntEmHeight)
        End If
    End Sub
    ''' <summary>
    ''' Cuts a value to 1/divI steps by truncating toward zero, then divides by divF.
    ''' getDeci(0.23456, 1000, 1000) gives 234 ÷ 1000 = 0.234, and −0.2345 gives −0.234. A value
    ''' whose product does not fit in an Integer throws OverflowException in CInt.
    ''' </summary>
    Private Function getDeci(ByVal val As Single, ByVal divF As Single, ByVal divI As Integer) As Single
        getDeci = CInt(Fix(val * divI)) / divF
    End Function

    ''' <summary>
    ''' Draws the top caption in a band as wide as the canvas, starting at the top margin and as
    ''' tall as the caption line. The caller's smoothing and text hint are saved and put back at the
    ''' end.
    ''' </summary>
    Friend Sub DrawTopCaption(ByVal grfx As Graphics)
        Dim savedSmoothingMode As SmoothingMode = grfx.SmoothingMode
        Dim savedTextRenderingHint As TextRenderingHint = grfx.TextRenderingHint
        grfx.TextContrast = 6
        grfx.SmoothingMode = SmoothingMode.AntiAlias 'turn on for fonts
        ' Anti-aliased grid-fit text with contrast 6 makes smooth glyphs for the caption only; the
        ' saved modes come back before returning.
        grfx.TextRenderingHint = TextRenderingHint.AntiAliasGridFit

        Dim captionBrush As New SolidBrush(captionTopColor)
        ' The rectangle spans the full canvas, so horizontal alignment is measured against the
        ' bitmap and not the bar area.
        Dim rect As New RectangleF(mXOffset, mYOffset + topMarginPixels, CanvasSize.Width, CaptionTextFontHeightAbove)

        Dim cStringFormat As StringFormat = New StringFormat(StringFormat.GenericTypographic)
        cStringFormat.Alignment = captionTopAlignment
        ' MeasureTrailingSpaces makes trailing spaces count when the text is aligned, so a caption
        ' ending in spaces shifts left when centred.
        cStringFormat.FormatFlags = StringFormatFlags.MeasureTrailingSpaces
        grfx.DrawString(captionAbove, actualCaptionFontAbove, captionBrush, rect, cStringFormat)
        captionBrush.Dispose()
        captionBrush = Nothing
        cStringFormat.Dispose()
        grfx.SmoothingMode = savedSmoothingMode
        grfx.TextRenderingHint = savedTextRenderingHint
    End Sub
    ''' <summary>
    ''' Places the bottom caption under everything above it by adding up, in drawing order, the
    ''' heights CalculateCanvasSize reserved.
    ''' </summary>
    Friend Sub DrawBottomCaption(ByVal grfx As Graphics)
        Dim savedSmoothingMode As SmoothingMode = grfx.SmoothingMode
        Dim savedTextRenderingHint As TextRenderingHint = grfx.TextRenderingHint
        grfx.TextContrast = 6
        grfx.SmoothingMode = SmoothingMode.AntiAlias 'turn on for fonts
        grfx.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
        ' The brush is made in the background colour and then switched to captionBottomColor
        ' before use; only the caption colour is ever drawn.
        Dim captionBrush As New SolidBrush(backgroundColor)
        Dim HeightSum As Single = 0
        HeightSum += topMarginPixels
        ' The top caption adds its gap and line height only when present, matching
        ' getCaptionAboveHeight.
        If captionAbove <> "" Then
            HeightSum += captionTopSpacePixels + CaptionTextFontHeightAbove
        End If

        If captionBelow <> "" Then
            HeightSum += captionBottomSpacePixels
        End If
        ' Postal symbologies use the tall bar height instead of barHeightPixels. For
        ' IntelligentMail this is three short units, because DrawIntelligentMailBar sets
        ' postNetTallBarHeightPixels that way while painting.
        If symbology <> Symbologies.Postnet And symbology <> Symbologies.Planet And symbology <> Symbologies.IntelligentMail Then
            HeightSum += barHeightPixels
        Else
            HeightSum += postNetTallBarHeightPixels
        End If
        ' With text on: text height plus its margin. UPC/EAN with text on top add half a text
        ' height more for the guard bars, and UPC/EAN with text off still add that half. Example:
        ' margin 24, bottom gap 12, bars 118, text 20, text margin 12, no top caption, pixel mode:
        ' y = 24 + 12 + 118 + 20 + 12 + 1 = 187.
        If showText = True Then
            HeightSum += HRTextFontHeight
            HeightSum += hrMarginPixels
            If symbology = Symbologies.UPCe Or symbology = Symbologies.UPCa Or symbology = Symbologies.Ean8 Or symbology = Symbologies.Ean13 Then
                If showTextLocation = HRTextPositions.Top Then HeightSum += HRTextFontHeight * 0.5F
            End If
        Else
            If symbology = Symbologies.UPCe Or symbology = Symbologies.UPCa Or symbology = Symbologies.Ean8 Or symbology = Symbologies.Ean13 Then
                HeightSum += HRTextFontHeight * 0.5F
            End If
        End If

        ' One extra pixel in pixel mode separates the caption from what lies above it.
        If grfx.PageUnit = GraphicsUnit.Pixel Then
            HeightSum = HeightSum + 1
        End If

        Dim rect As New RectangleF(mXOffset, HeightSum + mYOffset, CanvasSize.Width, CaptionTextFontHeightBelow)
        Dim cStringFormat As StringFormat = New StringFormat(StringFormat.GenericTypographic)
        cStringFormat.FormatFlags = StringFormatFlags.MeasureTrailingSpaces
        cStringFormat.Alignment = captionBottomAlignment
        captionBrush.Color = captionBottomColor
        ' Drawn with the format's alignment inside a canvas-wide rectangle, like the top caption.
        grfx.DrawString(captionBelow, actualCaptionFontBelow, captionBrush, rect, cStringFormat)
        captionBrush.Dispose()
        captionBrush = Nothing

        grfx.SmoothingMode = savedSmoothingMode
        grfx.TextRenderingHint = savedTextRenderingHint
    End Sub

#End Region

#Region "ROTATE THE BARCODE"

    ''' <summary>
    ''' Sets a Graphics transform so later drawing in canvas coordinates comes out turned. For 90° a
    ''' point (x, y) lands at (Height − y, x), so the target must be Height wide and Width tall.
    ''' 180° gives (Width − x, Height − y), and 270° gives (y, Width − x). Any other angle leaves
    ''' the transform unchanged.
    ''' </summary>
    Public Sub RotateTheImage(ByVal grfx As Graphics)
        Select Case rotationAngle
            Case RotationAngles.Ninety_Degrees
                grfx.TranslateTransform(CanvasSize.Height, 0)
                grfx.RotateTransform(90)
            Case RotationAngles.One_Hundred_Eighty_Degrees
                grfx.TranslateTransform(CanvasSize.Width, CanvasSize.Height)
                grfx.RotateTransform(180)
            Case RotationAngles.Two_Hundred_Seventy_Degrees
                grfx.TranslateTransform(0, CanvasSize.Width)
                grfx.RotateTransform(270)
        End Select
    End Sub

#End Region

#Region "PAINT IMAGE"

    ''' <summary>
    ''' Width of a string with MeasureString's default format, which includes some padding. In pixel
    ''' mode it is truncated to whole pixels (13.7 becomes 13) so UPC/EAN offsets stay on the pixel
    ''' grid.
    ''' </summary>
    Friend Function MeasureStringOnPageUnits(ByVal lclGrfx As Graphics, ByVal lclFont As Font, ByVal StringToMeasure As String) As Single
        Dim MySize As SizeF = lclGrfx.MeasureString(StringToMeasure, lclFont)
        If lclGrfx.PageUnit = System.Drawing.GraphicsUnit.Pixel Then
            Return Fix(MySize.Width)
        Else
            Return MySize.Width
        End If
    End Function

    ''' <summary>
    ''' Renders the barcode for the given dpi and returns a new bitmap. The bmpPicture argument is
    ''' never drawn on or disposed; it only serves as a local variable. The result is the barcode,
    ''' an error-text image when encoding reports an error, or a message image when the canvas
    ''' cannot be allocated.
    ''' </summary>
    Friend Function CreateBitmap(ByVal bmpPicture As Bitmap, ByVal resolution As Integer) As Bitmap
        Dim grfx As Graphics = Nothing
        '***************************************************
        '               CALCULATE ALL SIZES
        '***************************************************
        Me.UPC_HR_TextPosition = New UPCHRTextPositions
        ' A fresh, cleared position set and error list on each call, so nothing from an earlier
        ' render reaches this one.
        Me.UPC_HR_TextPosition.Clear()
        Me.DataErrors = New SymbologyDataErrors
        Me.DataErrors.Clear()

        'SET SOFTWARE CONTROLLED VARIABLES
        Dim Stored_CheckCharacterInText As Boolean = Me.inCheckCharacterInText
        Dim Stored_CheckCharacter As Boolean = Me.checkCharacter

        ' Code 128 and all UPC/EAN types always get a check character. Code 128 keeps it out of
        ' the HR text, while UPC/EAN print it.
        If Me.inSymbology = Symbologies.Code128 OrElse Me.inSymbology = Symbologies.Ean13 OrElse Me.inSymbology = Symbologies.Ean8 OrElse Me.inSymbology = Symbologies.UPCa OrElse Me.inSymbology = Symbologies.UPCe Then
            Me.checkCharacter = True
            If Me.inSymbology = Symbologies.Code128 Then
                Me.inCheckCharacterInText = False
            ElseIf Me.inSymbology = Symbologies.Ean13 OrElse Me.inSymbology = Symbologies.Ean8 _
            OrElse Me.inSymbology = Symbologies.UPCa OrElse Me.inSymbology = Symbologies.UPCe Then
                Me.inCheckCharacterInText = True
            End If
        End If

        ' Encoding must come first: CalculateCanvasSize reads EncodedData, HRText and DataErrors.
        Me.EncodeDataForBarcoding()
        ' dpi ÷ 2.54 gives pixels per centimetre; 300 dpi gives about 118.11.
        Dim PixelResolution As Single = resolution / 2.54F
        Me.CalculateSizesPixels(PixelResolution)

        Dim FontBitmap As Bitmap
        ' A 1×1 bitmap at the target dpi only supplies a Graphics for measuring fonts and strings
        ' before the real canvas size is known.
        FontBitmap = New Bitmap(1, 1) 'generic bitmap
        FontBitmap.SetResolution(resolution, resolution)
        grfx = Graphics.FromImage(FontBitmap)
        grfx.PageUnit = GraphicsUnit.Pixel
        grfx.PageScale = 1
        ' The fonts must exist before CalculateCanvasSize, which adds their heights and measures
        ' the HR text and captions.
        Me.SetCaptionFont(grfx, resolution)
        Me.SetHRTextFont(grfx, resolution)
        Me.CalculateCanvasSize(grfx)

        '***************************************************
        Try
            ' The Bitmap constructor throws when a dimension truncates to zero or is too large to
            ' allocate. The catch below then returns a message image instead of the barcode.
            bmpPicture = New Bitmap(CInt(Fix(CanvasSize.Width)), CInt(Fix(CanvasSize.Height)))
            bmpPicture.SetResolution(resolution, resolution)
        Catch
            Dim TextToDraw As String = "The pixel size of the image has been exceeded. Please reduce the values of either the Xdimension, or the Image Resolution."
            ' The message is measured with the user's bottom caption font, and a bitmap of exactly
            ' that size is made for it.
            Dim messageHeightPixels As Single = grfx.MeasureString(TextToDraw, captionFontBelow).Height
            Dim messageWidthPixels As Single = grfx.MeasureString(TextToDraw, captionFontBelow).Width
            grfx.Dispose()
            FontBitmap.Dispose()

            FontBitmap = New Bitmap(CInt(Fix(messageWidthPixels)), CInt(Fix(messageHeightPixels)))
            FontBitmap.SetResolution(resolution, resolution)
            grfx = Graphics.FromImage(FontBitmap)
            grfx.PageUnit = GraphicsUnit.Pixel
            grfx.PageScale = 1

            grfx.FillRectangle(Brushes.White, 0, 0, messageWidthPixels, messageHeightPixels)
            grfx.DrawString(TextToDraw, captionFontBelow, Brushes.Black, 0, 0)
            grfx.Dispose()
            ' On this early return the check settings are restored and ClearTableValues is called,
            ' just as on the normal path.
            Me.inCheckCharacterInText = Stored_CheckCharacterInText
            Me.checkCharacter = Stored_CheckCharacter
            Me.ClearTableValues()
            Return FontBitmap
        End Try
        ' Only the measuring surface is disposed. textFont and the caption fonts stay alive
        ' because the drawing below uses them.
        grfx.Dispose()
        grfx = Nothing
        FontBitmap.Dispose()
        FontBitmap = Nothing

        grfx = Graphics.FromImage(bmpPicture)

        ' A transparent background is cleared to white instead, so the bitmap never has
        ' see-through areas.
        If backgroundColor <> Color.Transparent Then
            grfx.Clear(backgroundColor)
        Else
            grfx.Clear(Color.White)
        End If
        ' Pixel units at scale 1 match the pixel sizes computed above, so no unit conversion
        ' happens while drawing.
        grfx.PageUnit = GraphicsUnit.Pixel
        grfx.PageScale = 1

        ' Bars are drawn only when encoding produced data and reported no error; otherwise the
        ' error-text branch runs.
        If Me.EncodedData.ToString <> "" AndAlso Me.DataErrors.ErrorDescription = "" Then

            ' The top margin is saved because placing text on top moves it, and the bottom caption
            ' must be measured from the saved value.
            Dim CurrentTopMargin As Single = topMarginPixels

            ' The top caption is drawn first, at the saved top margin. The bars and text add
            ' getCaptionAboveHeight themselves, so they land below it.
            If captionAbove <> "" Then Me.DrawTopCaption(grfx)
            'CALCULATE UPC/EAN TEXT POSITIONS

            Me.CalculateUPCEANTextPositions(grfx, textFont, Me.EncodedData.ToString)

            ' Text on top is drawn below the caption at the original top margin. The margin then
            ' moves down past the text and text margin so the bars (which add the caption
            ' themselves) start lower. It is put back before the bottom caption is drawn.
            If Me.showText = True Then
                If Me.showTextLocation = HRTextPositions.Top Then
                    ' DrawHRText runs here while topMarginPixels is still the saved value, so the
                    ' text sits right under any top caption.
                    Me.DrawHRText(grfx, Me.HRText.ToString, resolution)

                    topMarginPixels = CurrentTopMargin
                    ' With margin 24, text height 20 and text margin 12, the bars now start at 24
                    ' + 20 + 12 = 56 pixels, plus any caption height.
                    topMarginPixels = topMarginPixels + HRTextFontHeight
                    topMarginPixels = topMarginPixels + hrMarginPixels
                End If
            End If

            ' PaintBarcode starts from the XCoordForBar that CalculateCanvasSize left and moves it
            ' forward through the whole symbol.
            Me.PaintBarcode(grfx)

            If Me.showText = True Then
                ' Bottom text is drawn after the bars, below the bar height and text margin.
                If Me.showTextLocation = HRTextPositions.Bottom Then
                    Me.DrawHRText(grfx, Me.HRText.ToString, resolution)
                End If
            End If

            If captionBelow <> "" Then
                ' The margin is put back only before a bottom caption. Without one, a margin
                ' shifted for top text stays shifted until the next render recomputes it in
                ' CalculateSizesPixels.
                topMarginPixels = CurrentTopMargin
                Me.DrawBottomCaption(grfx)
            End If

            ' Rotation turns the finished pixels. For 90° and 270° the returned bitmap's width and
            ' height swap relative to CanvasSize.
            Select Case rotationAngle
                Case RotationAngles.Ninety_Degrees
                    bmpPicture.RotateFlip(RotateFlipType.Rotate90FlipNone)
                Case RotationAngles.One_Hundred_Eighty_Degrees
                    bmpPicture.RotateFlip(RotateFlipType.Rotate180FlipNone)
                Case RotationAngles.Two_Hundred_Seventy_Degrees
                    bmpPicture.RotateFlip(RotateFlipType.Rotate270FlipNone)
            End Select

            grfx.Dispose()
            grfx = Nothing
        Else
            ' Error path: the first call with doPaint False only measures the message into
            ' CanvasSize. The bitmap is then recreated at that size, and the second call paints
            ' the message.
            Me.DrawErrorText(grfx, Me.DataErrors.ErrorDescription, resolution, False)
            grfx.Dispose()
            ' The old bitmap is disposed because it has the barcode's size, not the message's.
            bmpPicture.Dispose()
            bmpPicture = New Bitmap(CInt(Fix(CanvasSize.Width)), CInt(Fix(CanvasSize.Height)))
            grfx = Graphics.FromImage(bmpPicture)
            Me.DrawErrorText(grfx, Me.DataErrors.ErrorDescription, resolution, True)
            grfx.Dispose()
        End If

        Me.inCheckCharacterInText = Stored_CheckCharacterInText
        Me.checkCharacter = Stored_CheckCharacter

        ' ClearTableValues runs on the error path as well as after a successful draw.
        Me.ClearTableValues()
        Return bmpPicture

    End Function

    ''' <summary>
    ''' Measures the error text with a freshly built top caption font and stores its size in
    ''' CanvasSize. When doPaint is True it also fills the rectangle with the background colour and
    ''' draws the text in barColor.
    ''' </summary>
    Friend Sub DrawErrorText(ByVal grfx As Graphics, ByVal TextToDraw As String, ByVal resolution As Integer, ByVal doPaint As Boolean)
        Dim textBrush As Brush = New SolidBrush(barColor)
        Me.SetCaptionFont(grfx, resolution)
        Dim FontToMeasure As Font = Me.actualCaptionFontAbove
        ' CanvasSize is replaced with the text size, so a caller must rebuild the bitmap at this
        ' size before painting, as CreateBitmap does.
        CanvasSize.Width = grfx.MeasureString(TextToDraw, FontToMeasure).Width
        CanvasSize.Height = grfx.MeasureString(TextToDraw, FontToMeasure).Height
        ' An inch page unit is switched to pixels so the measured rectangle is drawn in the same
        ' units it was measured in.
        If grfx.PageUnit = GraphicsUnit.Inch Then
            grfx.PageUnit = GraphicsUnit.Pixel
        End If
        Dim rect As New RectangleF(mXOffset, mYOffset, CanvasSize.Width, CanvasSize.Height)
        If doPaint = True Then
            grfx.FillRectangle(New SolidBrush(backgroundColor), rect)
            grfx.DrawString(TextToDraw, FontToMeasure, textBrush, rect)
        End If
        textBrush.Dispose()
        textBrush = Nothing
        ' The font being disposed is actualCaptionFontAbove itself, so that field holds a disposed
        ' font until SetCaptionFont runs again.
        FontToMeasure.Dispose()
        FontToMeasure = Nothing
    End Sub

    ''' <summary>
    ''' Works out where each UPC/EAN digit group and the supplement text go, starting from
    ''' XCoordForBar and adding fixed module counts times X, each plus a share for whiteBarIncrease.
    ''' UPC-A example with XCoordForBar 24, first digit 10 px wide, X = 2 and no increase: second
    ''' group 40 to 124, third group 134 to 218, last digit at 226.
    ''' </summary>
    Friend Sub CalculateUPCEANTextPositions(ByVal lclGrfx As Graphics, ByVal lclFont As Font, ByVal TextToCheck As String)
        Dim UPCXCoord As Single = 0
        Dim SupXCoord As Single = 0

        Dim LclXCoord As Single = 0

        UPC_HR_TextPosition.FirstCharacterStart = Me.XCoordForBar
        Select Case symbology
            Case Is = Symbologies.UPCa
                LclXCoord = Me.MeasureStringOnPageUnits(lclGrfx, lclFont, TextToCheck.Substring(0, 1))
                ' Leaves room for the leading digit, then 3 modules before the first group.
                UPCXCoord = UPC_HR_TextPosition.FirstCharacterStart + LclXCoord + (3 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    ' Each stretch also grows by whiteBarIncrease times a fixed module count, here
                    ' 1.5. With X = 2 and increase 0.5 that adds 1.5 px.
                    UPCXCoord += CSng(1.5 * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If
                UPC_HR_TextPosition.SecondCharacterStart = UPCXCoord
                ' The six-digit group spans 42 modules (6 × 7), plus 21 modules' worth of
                ' increase.
                UPCXCoord += (42 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    UPCXCoord += (21 * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If
                UPC_HR_TextPosition.SecondCharacterEnd = UPCXCoord
                ' Five modules separate the two groups, plus 2.5 modules' worth of increase.
                UPCXCoord += (5 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    UPCXCoord += (2.5F * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If

                UPC_HR_TextPosition.ThirdCharacterStart = UPCXCoord
                UPCXCoord += (42 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    UPCXCoord += (21 * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If
                UPC_HR_TextPosition.ThirdCharacterEnd = UPCXCoord
                ' Four modules after the right group mark where the trailing digit is drawn.
                UPCXCoord += (4 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    UPCXCoord += (3 * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If

                UPC_HR_TextPosition.FourthCharacterStart = UPCXCoord
                ' The supplement text is centred over the supplement bars: it starts a separation
                ' gap after the symbol and ends 19 modules later (2 digits) or 46 modules later (5
                ' digits). With start 300, X = 2 and 2 digits, the end is 338, and a 20 px text
                ' starts at (338 − 300 − 20) ÷ 2 + 300 = 309.
                If Me.blnUPCEANSupplement2 = True OrElse Me.blnUPCEANSupplement5 = True Then
                    UPCXCoord = UPC_HR_TextPosition.FourthCharacterStart + Me.supSeparationPixels
                    If Me.blnUPCEANSupplement2 = True Then
                        SupXCoord = UPCXCoord + (19 * Me.XDimensionPixels)
                        If Me.whiteBarIncrease > 0 Then
                            SupXCoord += (10 * Me.XDimensionPixels * Me.whiteBarIncrease)
                        End If

                    ElseIf Me.blnUPCEANSupplement5 = True Then
                        SupXCoord = UPCXCoord + (46 * Me.XDimensionPixels)
                        If Me.whiteBarIncrease > 0 Then
                            SupXCoord += (23 * Me.XDimensionPixels * Me.whiteBarIncrease)
                        End If

                    End If
                    LclXCoord = MeasureStringOnPageUnits(lclGrfx, lclFont, Me.UPCEANSupplement)
                    ' Centres the measured text between UPCXCoord and SupXCoord. If the text is
                    ' wider than that span, the start moves left of UPCXCoord.
                    UPC_HR_TextPosition.SupplementStart = ((SupXCoord - UPCXCoord - LclXCoord) / 2) + UPCXCoord
                End If
            Case Is = Symbologies.UPCe
                LclXCoord = MeasureStringOnPageUnits(lclGrfx, lclFont, TextToCheck.Substring(0, 1))
                ' UPC-E has 4 modules before its single six-digit group, plus 2 modules' worth of
                ' increase.
                UPCXCoord = UPC_HR_TextPosition.FirstCharacterStart + LclXCoord + (4 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    UPCXCoord += (2 * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If
                UPC_HR_TextPosition.SecondCharacterStart = UPCXCoord
                ' The six UPC-E digits span 43 modules, plus 22.5 modules' worth of increase.
                UPCXCoord += (43 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    UPCXCoord += (22.5F * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If
                UPC_HR_TextPosition.SecondCharacterEnd = UPCXCoord
                ' Six modules after the group mark the trailing digit, plus 1.5 modules' worth of
                ' increase.
                UPCXCoord += (6 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    UPCXCoord += (1.5F * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If
                UPC_HR_TextPosition.ThirdCharacterStart = UPCXCoord
                If Me.blnUPCEANSupplement2 = True OrElse Me.blnUPCEANSupplement5 = True Then
                    UPCXCoord = UPC_HR_TextPosition.ThirdCharacterStart + Me.supSeparationPixels
                    If Me.blnUPCEANSupplement2 = True Then
                        SupXCoord = UPCXCoord + (19 * Me.XDimensionPixels)
                        If Me.whiteBarIncrease > 0 Then
                            ' In this branch, and in the EAN-8 and EAN-13 supplement branches
                            ' below, the increase share is added to the supplement's start rather
                            ' than its end, so the centring span begins further right.
                            UPCXCoord += (10 * Me.XDimensionPixels * Me.whiteBarIncrease)
                        End If
                    ElseIf Me.blnUPCEANSupplement5 = True Then
                        SupXCoord = UPCXCoord + (46 * Me.XDimensionPixels)
                        If Me.whiteBarIncrease > 0 Then
                            UPCXCoord += (23 * Me.XDimensionPixels * Me.whiteBarIncrease)
                        End If
                    End If
                    LclXCoord = MeasureStringOnPageUnits(lclGrfx, lclFont, Me.UPCEANSupplement)
                    UPC_HR_TextPosition.SupplementStart = ((SupXCoord - UPCXCoord - LclXCoord) / 2) + UPCXCoord
                End If
            Case Is = Symbologies.Ean8
                ' EAN-8 has no separate leading digit: the first group starts 3 modules after the
                ' bar start.
                UPCXCoord += UPC_HR_TextPosition.FirstCharacterStart + (3 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    UPCXCoord += CSng(1.5 * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If
                UPC_HR_TextPosition.SecondCharacterStart = UPCXCoord

                ' Each EAN-8 group spans 28 modules (4 × 7), plus 14 modules' worth of increase.
                UPCXCoord += (28 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    UPCXCoord += (14 * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If
                UPC_HR_TextPosition.SecondCharacterEnd = UPCXCoord
                UPCXCoord += (5 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    UPCXCoord += (2.5F * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If
                UPC_HR_TextPosition.ThirdCharacterStart = UPCXCoord
                UPCXCoord += (28 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    UPCXCoord += (14 * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If
                UPC_HR_TextPosition.ThirdCharacterEnd = UPCXCoord
                If Me.blnUPCEANSupplement2 = True OrElse Me.blnUPCEANSupplement5 = True Then
                    ' EAN-8 and EAN-13 supplements start 3 modules after the end of the last
                    ' group, which is the right guard, plus the separation gap. They span 20 or 47
                    ' modules.
                    UPCXCoord = UPC_HR_TextPosition.ThirdCharacterEnd + (3 * Me.XDimensionPixels) + Me.supSeparationPixels
                    If Me.blnUPCEANSupplement2 = True Then
                        SupXCoord = UPCXCoord + (20 * Me.XDimensionPixels)
                        If Me.whiteBarIncrease > 0 Then
                            UPCXCoord += (10 * Me.XDimensionPixels * Me.whiteBarIncrease)
                        End If
                    ElseIf Me.blnUPCEANSupplement5 = True Then
                        SupXCoord = UPCXCoord + (47 * Me.XDimensionPixels)
                        If Me.whiteBarIncrease > 0 Then
                            UPCXCoord += (23.5F * Me.XDimensionPixels * Me.whiteBarIncrease)
                        End If
                    End If
                    LclXCoord = MeasureStringOnPageUnits(lclGrfx, lclFont, Me.UPCEANSupplement)
                    UPC_HR_TextPosition.SupplementStart = ((SupXCoord - UPCXCoord - LclXCoord) / 2) + UPCXCoord
                End If
            Case Is = Symbologies.Ean13
                LclXCoord = MeasureStringOnPageUnits(lclGrfx, lclFont, TextToCheck.Substring(0, 1))
                ' EAN-13 leaves room for its leading digit, then 4 modules before the first group.
                UPCXCoord = UPC_HR_TextPosition.FirstCharacterStart + LclXCoord + (4 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    UPCXCoord += (2 * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If
                UPC_HR_TextPosition.SecondCharacterStart = UPCXCoord
                UPCXCoord += (42 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    UPCXCoord += (21 * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If
                UPC_HR_TextPosition.SecondCharacterEnd = UPCXCoord
                UPCXCoord += (5 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    UPCXCoord += (2.5F * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If
                UPC_HR_TextPosition.ThirdCharacterStart = UPCXCoord
                UPCXCoord += (42 * Me.XDimensionPixels)
                If Me.whiteBarIncrease > 0 Then
                    UPCXCoord += (21 * Me.XDimensionPixels * Me.whiteBarIncrease)
                End If
                UPC_HR_TextPosition.ThirdCharacterEnd = UPCXCoord
                ' EAN-13 has no trailing digit outside the groups, so this position is set to
                ' zero.
                UPC_HR_TextPosition.FourthCharacterStart = 0
                If Me.blnUPCEANSupplement2 = True OrElse Me.blnUPCEANSupplement5 = True Then
                    UPCXCoord = UPC_HR_TextPosition.ThirdCharacterEnd + (3 * Me.XDimensionPixels) + Me.supSeparationPixels
                    If Me.blnUPCEANSupplement2 = True Then
                        SupXCoord = UPCXCoord + (20 * Me.XDimensionPixels)
                        If Me.whiteBarIncrease > 0 Then
                            UPCXCoord += (10 * Me.XDimensionPixels * Me.whiteBarIncrease)
                        End If
                    ElseIf Me.blnUPCEANSupplement5 = True Then
                        SupXCoord = UPCXCoord + (47 * Me.XDimensionPixels)
                        If Me.whiteBarIncrease > 0 Then
                            UPCXCoord += (23.5F * Me.XDimensionPixels * Me.whiteBarIncrease)
                        End If
                    End If
                    LclXCoord = MeasureStringOnPageUnits(lclGrfx, lclFont, Me.UPCEANSupplement)
                    UPC_HR_TextPosition.SupplementStart = ((SupXCoord - UPCXCoord - LclXCoord) / 2) + UPCXCoord
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Inserts a space after every spacingNumber printable characters. Only characters 32 to 127
    ''' are kept, so grouping also strips control characters. With grouping 3, "123456" becomes "123
    ''' 456 ", with a trailing space.
    ''' </summary>
    Private Function SpliceText(ByVal input As StringBuilder) As StringBuilder
        If Me.spacingNumber = 0 Then Return input
        ' UPC/EAN place their digits in fixed groups and IntelligentMail uses its own layout, so
        ' these are never regrouped.
        If Me.symbology = Symbologies.IntelligentMail OrElse _
        Me.symbology = Symbologies.UPCa OrElse _
        Me.symbology = Symbologies.UPCe OrElse _
        Me.symbology = Symbologies.Ean13 OrElse _
        Me.symbology = Symbologies.Ean8 Then Return input
        Dim newString As New StringBuilder
        Dim charCount As Integer = 0
        For n As Integer = 0 To input.Length - 1
            Dim checkChar As Char = input(n)
            If AscW(checkChar) > 31 AndAlso AscW(checkChar) < 128 Then
                newString.Append(input(n))
                charCount += 1
            End If
            ' The check also runs for a skipped character. A control character at the start, or
            ' right after a full group, therefore adds another space.
            If charCount Mod Me.spacingNumber = 0 Then
                newString.Append(ToChar(ASCII_SPACE_CHARACTER))
            End If
        Next
        Return newString
    End Function
    ''' <summary>
    ''' Draws the HR text: UPC/EAN digit groups in the slots from CalculateUPCEANTextPositions, and
    ''' any other symbology as one line across the canvas, or from IMBTextXCoord for
    ''' IntelligentMail. Text at the bottom goes below the bars and text margin; text at the top
    ''' goes at the current top margin.
    ''' </summary>
    Friend Sub DrawHRText(ByVal grfx As Graphics, ByVal TextToDraw As String, ByVal dpi As Single)
        ' Grouping spaces are added before drawing. For UPC/EAN SpliceText returns the text
        ' unchanged, so the fixed substring positions below stay valid.
        TextToDraw = SpliceText(New StringBuilder(TextToDraw)).ToString
        Dim savedSmoothingMode As SmoothingMode = grfx.SmoothingMode
        Dim savedTextRenderingHint As TextRenderingHint = grfx.TextRenderingHint
        Dim myFormat As StringFormat = New StringFormat(StringFormat.GenericTypographic)
        grfx.SmoothingMode = SmoothingMode.AntiAlias 'turn on for fonts
        grfx.TextRenderingHint = TextRenderingHint.AntiAliasGridFit

        Dim textBrush As Brush = New SolidBrush(fontColor)

        Dim XCoordStart As Single = 0
        Dim YCoordStart As Single = 0

        ' Every path starts below the top caption, or at zero when there is none.
        YCoordStart += getCaptionAboveHeight()

        'ONLY USE FOR SUPPLEMENT
        Dim points() As PointF = {New PointF(XCoordStart, YCoordStart)}

        If Me.symbology = Symbologies.UPCa OrElse Me.symbology = Symbologies.UPCe OrElse Me.symbology = Symbologies.Ean8 OrElse Me.symbology = Symbologies.Ean13 Then
            Dim Spacing As Single = 0
            Dim rect As New RectangleF(0, 0, 0, 0)
            If showTextLocation = HRTextPositions.Bottom Then
                ' UPC/EAN bottom text sits under the bar height plus the text margin. Guard bars
                ' reach half a text height lower and overlap the text band between the groups.
                YCoordStart = Me.topMarginPixels + Me.barHeightPixels + Me.hrMarginPixels
            Else
                YCoordStart = Me.topMarginPixels
            End If
            If captionAbove <> "" Then
                YCoordStart = YCoordStart + getCaptionAboveHeight()
            End If
            ' Supplement text is drawn above the supplement bars at the top margin, with the
            ' default format at a point. The supplement painters push those bars down by the text
            ' height and margin to make room.
            If Me.blnUPCEANSupplement2 = True OrElse Me.blnUPCEANSupplement5 = True Then
                points(0).X = UPC_HR_TextPosition.SupplementStart + mXOffset
                points(0).Y = Me.topMarginPixels + mYOffset
                If captionAbove <> "" Then
                    points(0).Y += getCaptionAboveHeight()
                End If
                grfx.DrawString(Me.UPCEANSupplement, Me.textFont, textBrush, points(0))
            End If
            ' Each digit group is centred in a rectangle running from its start to its end
            ' position.
            myFormat.Alignment = StringAlignment.Center
            myFormat.FormatFlags = StringFormatFlags.MeasureTrailingSpaces
            Select Case symbology
                Case Is = Symbologies.UPCa
                    points(0).X = UPC_HR_TextPosition.FirstCharacterStart + mXOffset
                    points(0).Y = YCoordStart + mYOffset
                    ' UPC-A text must hold 12 characters: 1 leading, 5, 5 and 1 trailing. Shorter
                    ' text makes Substring throw ArgumentOutOfRangeException.
                    grfx.DrawString(TextToDraw.Substring(0, 1), Me.textFont, textBrush, points(0))
                    Spacing = (UPC_HR_TextPosition.SecondCharacterEnd - UPC_HR_TextPosition.SecondCharacterStart)
                    rect = New RectangleF(UPC_HR_TextPosition.SecondCharacterStart + mXOffset, YCoordStart + mYOffset, Spacing, Me.HRTextFontHeight)
                    ' Characters 1 to 5 are centred between the left guard and the centre guard.
                    grfx.DrawString(TextToDraw.Substring(1, 5), Me.textFont, textBrush, rect, myFormat)
                    Spacing = (UPC_HR_TextPosition.ThirdCharacterEnd - UPC_HR_TextPosition.ThirdCharacterStart)
                    rect = New RectangleF(UPC_HR_TextPosition.ThirdCharacterStart + mXOffset, YCoordStart + mYOffset, Spacing, Me.HRTextFontHeight)
                    grfx.DrawString(TextToDraw.Substring(6, 5), Me.textFont, textBrush, rect, myFormat)
                    points(0).X = UPC_HR_TextPosition.FourthCharacterStart + mXOffset
                    points(0).Y = YCoordStart + mYOffset
                    grfx.DrawString(TextToDraw.Substring(11, 1), Me.textFont, textBrush, points(0))
                ' UPC-E text must hold 8 characters: 1 leading, 6 in the group and 1 trailing.
                Case Is = Symbologies.UPCe
                    points(0).X = UPC_HR_TextPosition.FirstCharacterStart + mXOffset
                    points(0).Y = YCoordStart + mYOffset
                    grfx.DrawString(TextToDraw.Substring(0, 1), Me.textFont, textBrush, points(0))
                    Spacing = (UPC_HR_TextPosition.SecondCharacterEnd - UPC_HR_TextPosition.SecondCharacterStart)
                    rect = New RectangleF(UPC_HR_TextPosition.SecondCharacterStart + mXOffset, YCoordStart + mYOffset, Spacing, Me.HRTextFontHeight)
                    grfx.DrawString(TextToDraw.Substring(1, 6), Me.textFont, textBrush, rect, myFormat)
                    points(0).X = UPC_HR_TextPosition.ThirdCharacterStart + mXOffset
                    points(0).Y = YCoordStart + mYOffset
                    grfx.DrawString(TextToDraw.Substring(7, 1), Me.textFont, textBrush, points(0))
                ' EAN-8 text is two groups of four with no outside digits.
                Case Is = Symbologies.Ean8
                    Spacing = (UPC_HR_TextPosition.SecondCharacterEnd - UPC_HR_TextPosition.SecondCharacterStart)
                    rect = New RectangleF(UPC_HR_TextPosition.SecondCharacterStart + mXOffset, YCoordStart + mYOffset, Spacing, Me.HRTextFontHeight)
                    grfx.DrawString(TextToDraw.Substring(0, 4), Me.textFont, textBrush, rect, myFormat)
                    Spacing = (UPC_HR_TextPosition.ThirdCharacterEnd - UPC_HR_TextPosition.ThirdCharacterStart)
                    rect = New RectangleF(UPC_HR_TextPosition.ThirdCharacterStart + mXOffset, YCoordStart + mYOffset, Spacing, Me.HRTextFontHeight)
                    grfx.DrawString(TextToDraw.Substring(4, 4), Me.textFont, textBrush, rect, myFormat)
                ' EAN-13 text must hold 13 characters: 1 leading digit left of the bars and two
                ' groups of six.
                Case Is = Symbologies.Ean13
                    points(0).X = UPC_HR_TextPosition.FirstCharacterStart + mXOffset
                    points(0).Y = YCoordStart + mYOffset
                    grfx.DrawString(TextToDraw.Substring(0, 1), Me.textFont, textBrush, points(0))
                    Spacing = (UPC_HR_TextPosition.SecondCharacterEnd - UPC_HR_TextPosition.SecondCharacterStart)
                    rect = New RectangleF(UPC_HR_TextPosition.SecondCharacterStart + mXOffset, YCoordStart + mYOffset, Spacing, Me.HRTextFontHeight)
                    grfx.DrawString(TextToDraw.Substring(1, 6), Me.textFont, textBrush, rect, myFormat)
                    Spacing = (UPC_HR_TextPosition.ThirdCharacterEnd - UPC_HR_TextPosition.ThirdCharacterStart)
                    rect = New RectangleF(UPC_HR_TextPosition.ThirdCharacterStart + mXOffset, YCoordStart + mYOffset, Spacing, Me.HRTextFontHeight)
                    grfx.DrawString(TextToDraw.Substring(7, 6), Me.textFont, textBrush, rect, myFormat)
            End Select
        Else 'ALL OTHER SYMBOLOGIES
            ' Other symbologies: bottom text goes under the bars, including one horizontal bearer
            ' bar thickness, or under the tall postal bar, plus the text margin.
            If showTextLocation = HRTextPositions.Bottom Then
                YCoordStart += Me.topMarginPixels
                If Me.symbology <> Symbologies.Postnet AndAlso Me.symbology <> Symbologies.Planet AndAlso Me.symbology <> Symbologies.IntelligentMail Then
                    YCoordStart += Me.barHeightPixels + Me.bearerBarHorizontal * XDimensionPixels
                Else
                    YCoordStart += Me.postNetTallBarHeightPixels
                End If
                YCoordStart += Me.hrMarginPixels
            Else
                ' Top text is raised by one bearer bar thickness. Margin 24 with 2 bars of X = 4
                ' puts the text at 24 − 8 = 16.
                YCoordStart += Me.topMarginPixels - Me.bearerBarHorizontal * XDimensionPixels
            End If
            If Me.symbology = Symbologies.IntelligentMail Then
                myFormat.Alignment = StringAlignment.Near
                ' IntelligentMail text is left-aligned at IMBTextXCoord. That equals the bar start
                ' only when CalculateCanvasSize widened the canvas for the text; otherwise it is
                ' zero.
                grfx.DrawString(TextToDraw, Me.textFont, textBrush, New PointF(mXOffset + Me.IMBTextXCoord, YCoordStart + mYOffset), myFormat)
            Else
                myFormat.Alignment = StringAlignment.Center
                myFormat.FormatFlags = StringFormatFlags.MeasureTrailingSpaces
                ' Everything else is centred across the full canvas width in one rectangle as tall
                ' as the text.
                Dim rect As New RectangleF(mXOffset, YCoordStart + mYOffset, CanvasSize.Width, Me.HRTextFontHeight)
                grfx.DrawString(TextToDraw, Me.textFont, textBrush, rect, myFormat)
            End If
        End If
        textBrush.Dispose()
        textBrush = Nothing
        grfx.SmoothingMode = savedSmoothingMode
        grfx.TextRenderingHint = savedTextRenderingHint
    End Sub

    ''' <summary>
    ''' Computes CanvasSize from the margins, the symbology's bar widths, whiteBarIncrease extras,
    ''' text and captions. It then widens the canvas to fit the widest caption or text and sets
    ''' XCoordForBar so the bars are centred. It needs the pixel sizes, both fonts and the encoded
    ''' data first.
    ''' </summary>
    Friend Sub CalculateCanvasSize(ByVal grfx As Graphics)

        ' With an encoding error, the canvas is just the size of the error text measured with
        ' textFont, and nothing else is computed.
        If DataErrors.ErrorDescription.Length Then
            CanvasSize.Height = Me.getStringSize(grfx, DataErrors.ErrorDescription, Me.textFont).Height
            CanvasSize.Width = Me.getStringSize(grfx, DataErrors.ErrorDescription, Me.textFont).Width
            Exit Sub
        End If

        ' Vertical bearer width is added to the left margin itself, so it appears on both sides
        ' and the bars start after it. Margin 24 with 2 bars of X = 4 becomes 32.
        If inBearerBarVertical > 0 Then
            leftMarginPixels = leftMarginPixels + XDimensionPixels * (bearerBarVertical)
        End If

        ' Height starts with equal top and bottom margins plus one horizontal bearer thickness: 2
        ' × 24 + 4 × 2 = 56.
        CanvasSize.Height = (topMarginPixels * 2) + (XDimensionPixels * bearerBarHorizontal)
        CanvasSize.Width = (leftMarginPixels * 2)
        Dim TempDisplayString As String = ""
        Dim TempDisplayPattern As String = ""
        Dim code39Or93Table()() As String = set93
        ' Saved so the UPC/EAN branches can put back whiteBarIncrease after working with it.
        Dim TempWhiteBarIncrease As Single = Me.whiteBarIncrease

        Select Case symbology
            Case Is = Symbologies.Code39
                '*********************************************************************************
                'REF: CODE39 SPECIFICATION
                '*********************************************************************************
                'CALCULATE SIZE WIDTH + HEIGHT
                CanvasSize.Width = CanvasSize.Width + (EncodedData.Length * (6 * Me.XDimensionPixels))
                ' Each Code 39 character is 6 narrow and 3 wide elements. Five characters at X = 2
                ' and wide 4 give 5 × 12 + 5 × 12 = 120 px.
                CanvasSize.Width = CanvasSize.Width + (EncodedData.Length * (3 * wideBarWidthPixels))
                ' increaseWhiteSpaceOnly adds the increase for each white element of each
                ' character. The narrow gaps between characters then grow by the same fraction.
                If Me.whiteBarIncrease > 0 Then 'white space customization
                    TempDisplayPattern = CODE39_BAR_PATTERN
                    code39Or93Table = set39
                    increaseWhiteSpaceOnly(code39Or93Table, TempDisplayPattern)
                    ' One narrow gap between neighbouring characters, Length − 1 in total: 4 gaps
                    ' of 2 px for five characters, or 2 × 1.25 each at increase 0.25.
                    CanvasSize.Width = CanvasSize.Width + (((EncodedData.Length - 1) * (Me.XDimensionPixels + (Me.XDimensionPixels * Me.whiteBarIncrease))))
                Else
                    CanvasSize.Width = CanvasSize.Width + ((EncodedData.Length - 1) * Me.XDimensionPixels)
                End If

                ' Height grows by the bar height; text and captions are added after the Select.
                CanvasSize.Height = CanvasSize.Height + Me.barHeightPixels

            Case Is = Symbologies.Code39Ext
                '*********************************************************************************
                'REF: CODE39 SPECIFICATION
                '*********************************************************************************
                'CALCULATE SIZE WIDTH + HEIGHT
                CanvasSize.Width = CanvasSize.Width + (EncodedData.Length * (6 * Me.XDimensionPixels))
                ' Code 39 Extended is sized exactly like Code 39, from the characters actually
                ' encoded.
                CanvasSize.Width = CanvasSize.Width + (EncodedData.Length * (3 * wideBarWidthPixels))
                If Me.whiteBarIncrease > 0 Then 'white space customization
                    TempDisplayPattern = CODE39_BAR_PATTERN
                    code39Or93Table = set39
                    increaseWhiteSpaceOnly(code39Or93Table, TempDisplayPattern)
                    CanvasSize.Width = CanvasSize.Width + (((EncodedData.Length - 1) * (Me.XDimensionPixels + (Me.XDimensionPixels * Me.whiteBarIncrease))))
                Else
                    CanvasSize.Width = CanvasSize.Width + ((EncodedData.Length - 1) * Me.XDimensionPixels)
                End If
                CanvasSize.Height = CanvasSize.Height + Me.barHeightPixels

            Case Is = Symbologies.Code93
                'CALCULATE SIZE WIDTH + HEIGHT
                CanvasSize.Width = CanvasSize.Width + (9 * Me.XDimensionPixels) 'LEFT QUIET ZONE
                ' Code 93 adds 9 X on the left and 10 X on the right around the characters.
                CanvasSize.Width = CanvasSize.Width + (10 * Me.XDimensionPixels) 'RIGHT QUIET ZONE + STOP BAR
                Dim ReplaceCodes As String = ""
                ' Each Code 93 character is 9 modules, and Length − 2 leaves out the start and
                ' stop marks. An underscore joins two characters into one symbol, so underscores
                ' are removed before counting: "(A_1B)" counts 3 symbols, 27 X.
                If EncodedData.ToString.IndexOf("_") = -1 Then
                    CanvasSize.Width = CanvasSize.Width + (EncodedData.Length - 2) * (9 * Me.XDimensionPixels)
                Else
                    ReplaceCodes = EncodedData.ToString.Replace("_", "")
                    CanvasSize.Width = CanvasSize.Width + (ReplaceCodes.Length - 2) * (9 * Me.XDimensionPixels)
                End If
                If Me.whiteBarIncrease > 0 Then
                    code39Or93Table = set93
                    TempDisplayPattern = CODE39_BAR_PATTERN
                    ' StringBuilder.Replace changes EncodedData itself, so after this block the
                    ' data holds underscore pairs. PaintCode93New runs the same replacements later
                    ' and then finds nothing to change.
                    EncodedData.Replace("!", "_1")
                    EncodedData.Replace("#", "_2")
                    EncodedData.Replace("&", "_3")
                    EncodedData.Replace("@", "_4")
                    ' Walks the symbols as PaintCode93New does, adding the increase for each white
                    ' element. "(" and ")" use fixed patterns, and an underscore pair is looked up
                    ' as one two-character key with n moved past its second character.
                    For n As Integer = 0 To EncodedData.Length - 1
                        Dim charValue As Integer = 0
                        TempDisplayString = code39Or93Table(charValue)(1)
                        If EncodedData.ToString.Substring(n, 1) = "(" Then
                            TempDisplayPattern = "bwbwbw"
                            TempDisplayString = "111141"
                        ElseIf EncodedData.ToString.Substring(n, 1) = ")" Then
                            TempDisplayPattern = "bwbwbwb"
                            TempDisplayString = "1111411"
                        ElseIf EncodedData.ToString.Substring(n, 1) = "_" Then
                            TempDisplayPattern = CODE93_BAR_PATTERN
                            charValue = findChar(code39Or93Table, EncodedData.ToString.Substring(n, 2))
                            TempDisplayString = code39Or93Table(charValue)(1)
                            n = n + 1
                        Else
                            TempDisplayPattern = CODE93_BAR_PATTERN
                            charValue = findChar(code39Or93Table, EncodedData.ToString.Substring(n, 1))
                            TempDisplayString = code39Or93Table(charValue)(1)
                        End If
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            ' The pattern string marks colours ('w' = white) and the width string
                            ' gives each element's width as n, w or 1 to 4 modules. Only white
                            ' elements grow.
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("n") Then
                                CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("w") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * wideBarWidthPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                            End If
                        Next
                    Next
                End If
                CanvasSize.Height = CanvasSize.Height + Me.barHeightPixels

            Case Is = Symbologies.Code93Ext
                'CALCULATE SIZE WIDTH + HEIGHT
                CanvasSize.Width = CanvasSize.Width + (9 * Me.XDimensionPixels) 'LEFT QUIET ZONE
                ' Code 93 Extended repeats the Code 93 sizing, including the in-place replacement
                ' of the four special characters.
                CanvasSize.Width = CanvasSize.Width + (10 * Me.XDimensionPixels) 'RIGHT QUIET ZONE + STOP BAR
                Dim ReplaceCodes As String
                If EncodedData.ToString.IndexOf("_") = -1 Then
                    CanvasSize.Width = CanvasSize.Width + (EncodedData.Length - 2) * (9 * Me.XDimensionPixels)
                Else
                    ReplaceCodes = EncodedData.ToString.Replace("_", "")
                    CanvasSize.Width = CanvasSize.Width + (ReplaceCodes.Length - 2) * (9 * Me.XDimensionPixels)
                End If
                If Me.whiteBarIncrease > 0 Then
                    code39Or93Table = set93
                    TempDisplayPattern = CODE39_BAR_PATTERN

                    EncodedData.Replace("!", "_1")
                    EncodedData.Replace("#", "_2")
                    EncodedData.Replace("&", "_3")
                    EncodedData.Replace("@", "_4")

                    For n As Integer = 0 To EncodedData.Length - 1
                        Dim charValue As Integer = 0
                        TempDisplayString = code39Or93Table(charValue)(1)
                        If EncodedData.ToString.Substring(n, 1) = "(" Then
                            TempDisplayPattern = "bwbwbw"
                            TempDisplayString = "111141"
                        ElseIf EncodedData.ToString.Substring(n, 1) = ")" Then
                            TempDisplayPattern = "bwbwbwb"
                            TempDisplayString = "1111411"
                        ElseIf EncodedData.ToString.Substring(n, 1) = "_" Then
                            TempDisplayPattern = CODE93_BAR_PATTERN
                            charValue = findChar(code39Or93Table, EncodedData.ToString.Substring(n, 2))
                            TempDisplayString = code39Or93Table(charValue)(1)
                            n = n + 1
                        Else
                            TempDisplayPattern = CODE93_BAR_PATTERN
                            charValue = findChar(code39Or93Table, EncodedData.ToString.Substring(n, 1))
                            TempDisplayString = code39Or93Table(charValue)(1)
                        End If
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("n") Then
                                CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("w") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * wideBarWidthPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                            End If
                        Next
                    Next
                End If
                CanvasSize.Height = CanvasSize.Height + Me.barHeightPixels

            Case Is = Symbologies.Interleaved25
                '*********************************************************************************
                'REF: 25 SPECIFICATION
                '*********************************************************************************
                'CALCULATE SIZE WIDTH + HEIGHT
                CanvasSize.Width = CanvasSize.Width + (4 * Me.XDimensionPixels) 'PRECEDING BLANK
                ' Interleaved 2 of 5: 4 X of preceding blank, then a start of 2 X and one wide
                ' bar.
                CanvasSize.Width = CanvasSize.Width + ((2 * Me.XDimensionPixels) + wideBarWidthPixels) 'STARTING WHITEBAR + BLACK BAR
                ' Each digit has 2 wide and 3 narrow elements. Six digits (length 8) at X = 2 and
                ' wide 4 add 6 × 14 = 84 px.
                CanvasSize.Width = CanvasSize.Width + ((EncodedData.Length - 2) * ((2 * Me.wideBarWidthPixels) + (3 * Me.XDimensionPixels)))
                If Me.whiteBarIncrease > 0 Then 'white space customization
                    Dim spaceWidths As String
                    Dim characterSetTable()() As String = set25
                    ' Extra white for the start and stop spaces: 2 narrow and 1 narrow, times the
                    ' increase.
                    CanvasSize.Width = CanvasSize.Width + (2 * Me.XDimensionPixels * Me.whiteBarIncrease)
                    CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                    ' Digits are taken in pairs from position 1 (1-2, 3-4 and so on). In each pair
                    ' the second digit's widths form the spaces, so only its elements are widened.
                    For n As Integer = 1 To EncodedData.Length - 2 Step 2
                        spaceWidths = ""
                        Dim charvalue1 As Integer = 0
                        Dim charValue2 As Integer = 0
                        Dim barDimension1 As String = EncodedData.ToString.Substring(n, 1)
                        Dim barDimension2 As String = EncodedData.ToString.Substring(n + 1, 1)
                        charvalue1 = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
                        charValue2 = findChar(characterSetTable, EncodedData.ToString.Substring(n + 1, 1))
                        barDimension1 = characterSetTable(charvalue1)(1)
                        spaceWidths = characterSetTable(charValue2)(1)
                        For counter As Integer = 0 To 5 - 1
                            TempDisplayPattern = "w"
                            If spaceWidths.Substring(counter, 1).Equals("n") Then
                                CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                            End If
                            If spaceWidths.Substring(counter, 1).Equals("w") Then
                                CanvasSize.Width = CanvasSize.Width + (Me.whiteBarIncrease * wideBarWidthPixels)
                            End If
                        Next
                    Next
                End If
                CanvasSize.Height = CanvasSize.Height + Me.barHeightPixels

            Case Is = Symbologies.Code11
                '*********************************************************************************
                'REF: http://en.wikipedia.org/wiki/Code_11
                '*********************************************************************************
                'CALCULATE SIZE WIDTH + HEIGHT
                For n As Integer = 0 To EncodedData.Length - 1
                    ' Code 11 start and stop each add 4 narrow and 2 wide elements. With the
                    ' increase, their 2 narrow spaces and 1 wide space grow.
                    If EncodedData.ToString.Substring(n, 1) = "(" OrElse EncodedData.ToString.Substring(n, 1) = ")" Then
                        'start and stop characters
                        CanvasSize.Width = CanvasSize.Width + ((4 * Me.XDimensionPixels) + (2 * Me.wideBarWidthPixels))
                        If Me.whiteBarIncrease > 0 Then
                            CanvasSize.Width = CanvasSize.Width + ((2 * Me.whiteBarIncrease * Me.XDimensionPixels) + (Me.whiteBarIncrease * Me.wideBarWidthPixels))
                        End If
                    Else
                        Dim charValue As Integer = findChar(set11, EncodedData.ToString.Substring(n, 1))
                        ' Each data character gets a narrow gap after it. Elements alternate bar
                        ' and space from even positions, and only spaces grow.
                        TempDisplayString = set11(charValue)(1) & "n"
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            Select Case counter Mod 2
                                Case Is > 0
                                    TempDisplayPattern = "w"
                                Case Else
                                    TempDisplayPattern = "b"
                            End Select
                            If TempDisplayString.Substring(counter, 1) = "w" Then 'bar
                                CanvasSize.Width = CanvasSize.Width + wideBarWidthPixels
                                If Me.whiteBarIncrease > 0 AndAlso TempDisplayPattern.Equals("w") Then
                                    CanvasSize.Width = CanvasSize.Width + wideBarWidthPixels * Me.whiteBarIncrease
                                End If
                            ElseIf TempDisplayString.Substring(counter, 1) = "n" Then 'space
                                CanvasSize.Width = CanvasSize.Width + XDimensionPixels
                                If Me.whiteBarIncrease > 0 AndAlso TempDisplayPattern.Equals("w") Then
                                    CanvasSize.Width = CanvasSize.Width + XDimensionPixels * Me.whiteBarIncrease
                                End If
                            End If
                        Next
                    End If
                Next
                CanvasSize.Height = CanvasSize.Height + Me.barHeightPixels

            Case Is = Symbologies.Codabar
                '*********************************************************************************
                'REF: http://barcodeisland.com/codabar.phtml
                '*********************************************************************************
                'CALCULATE SIZE WIDTH + HEIGHT
                For n As Integer = 0 To EncodedData.Length - 1
                    ' Codabar characters each get a narrow gap after them except the last,
                    ' matching PaintCodabarNew.
                    Dim charValue As Integer = findChar(setCODABAR, EncodedData.ToString.Substring(n, 1))
                    TempDisplayString = ""
                    If n < EncodedData.Length - 1 Then
                        TempDisplayString = setCODABAR(charValue)(1) & "n"
                    Else
                        TempDisplayString = setCODABAR(charValue)(1)
                    End If

                    For counter As Integer = 0 To TempDisplayString.Length - 1
                        Select Case counter Mod 2
                            Case Is > 0
                                TempDisplayPattern = "w"
                            Case Else
                                TempDisplayPattern = "b"
                        End Select
                        If TempDisplayString.Substring(counter, 1) = "w" Then 'bar
                            If TempDisplayPattern.Equals("w") Then
                                ' Spaces grow by the increase, with no test for it being above
                                ' zero; a value of zero or below adds zero or less.
                                CanvasSize.Width = CanvasSize.Width + (wideBarWidthPixels * Me.whiteBarIncrease)
                            End If
                            CanvasSize.Width = CanvasSize.Width + wideBarWidthPixels
                        ElseIf TempDisplayString.Substring(counter, 1) = "n" Then 'space
                            If TempDisplayPattern.Equals("w") Then
                                CanvasSize.Width = CanvasSize.Width + (Me.whiteBarIncrease * Me.XDimensionPixels)
                            End If
                            CanvasSize.Width = CanvasSize.Width + Me.XDimensionPixels
                        End If
                    Next
                Next
                CanvasSize.Height = CanvasSize.Height + Me.barHeightPixels

            Case Is = Symbologies.MSI
                '*********************************************************************************
                'REF: http://en.wikipedia.org/wiki/MSI_Barcode
                '*********************************************************************************
                'CALCULATE SIZE WIDTH + HEIGHT
                CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels + (1 * Me.wideBarWidthPixels))
                ' MSI start (narrow plus wide) and stop (wide plus two narrow), with 4 narrow and
                ' 4 wide per data character.
                CanvasSize.Width = CanvasSize.Width + ((1 * Me.wideBarWidthPixels) + (2 * Me.XDimensionPixels))
                CanvasSize.Width = CanvasSize.Width + ((EncodedData.Length - 2) * ((4 * Me.XDimensionPixels) + (4 * Me.wideBarWidthPixels)))
                CanvasSize.Height = CanvasSize.Height + Me.barHeightPixels
                ' The loop only adds the increase for white elements, using the same start, stop
                ' and table patterns as PaintMSINew.
                For n As Integer = 0 To EncodedData.Length - 1
                    If n = 0 Then
                        TempDisplayPattern = "bw"
                        TempDisplayString = "wn"
                    ElseIf n = EncodedData.Length - 1 Then
                        TempDisplayPattern = "bwb"
                        TempDisplayString = "nwn"
                    Else
                        Dim charValue As Integer = findChar(setMSI, EncodedData.ToString.Substring(n, 1))
                        TempDisplayPattern = "bwbwbwbw"
                        TempDisplayString = setMSI(charValue)(1)
                    End If
                    For counter As Integer = 0 To TempDisplayString.Length - 1
                        Select Case counter Mod 2
                            Case Is > 0
                                TempDisplayPattern = "w"
                            Case Else
                                TempDisplayPattern = "b"
                        End Select
                        If TempDisplayString.Substring(counter, 1) = "w" Then 'bar
                            If Me.whiteBarIncrease > 0 AndAlso TempDisplayPattern.Equals("w") Then
                                CanvasSize.Width = CanvasSize.Width + wideBarWidthPixels * Me.whiteBarIncrease
                            End If
                        ElseIf TempDisplayString.Substring(counter, 1) = "n" Then
                            If Me.whiteBarIncrease > 0 AndAlso TempDisplayPattern.Equals("w") Then
                                CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels) * Me.whiteBarIncrease 'space
                            End If
                        End If
                    Next
                Next

            Case Is = Symbologies.Ind25
                '*********************************************************************************
                'REF: 25 SPECIFICATION
                '*********************************************************************************
                CanvasSize.Width = CanvasSize.Width + ((1 * Me.XDimensionPixels) + (5 * Me.wideBarWidthPixels)) 'STARTING WIDE BLANK + BAR
                CanvasSize.Width = CanvasSize.Width + ((1 * Me.XDimensionPixels) + (4 * Me.wideBarWidthPixels)) 'STARTING NARROW LINE + STARTING WIDE SPACE
                CanvasSize.Width = CanvasSize.Width + ((EncodedData.Length - 2) * ((2 * Me.wideBarWidthPixels) + (3 * Me.XDimensionPixels)))
                ' Industrial 2 of 5 also adds 5 wide per character, the wide spaces
                ' PaintInd2of5New draws after each bar.
                CanvasSize.Width = CanvasSize.Width + ((EncodedData.Length - 2) * 5 * wideBarWidthPixels) 'CHECKCHARACTER
                If Me.whiteBarIncrease > 0 Then
                    CanvasSize.Width = CanvasSize.Width + (((wideBarWidthPixels * 3) * Me.whiteBarIncrease)) 'STARTING WHITESPACE
                    CanvasSize.Width = CanvasSize.Width + (wideBarWidthPixels * 2) * Me.whiteBarIncrease
                    CanvasSize.Width = CanvasSize.Width + ((EncodedData.Length - 2)) * ((wideBarWidthPixels * Me.whiteBarIncrease) * 5) 'CHECKCHARACTER
                End If
                CanvasSize.Height = CanvasSize.Height + Me.barHeightPixels

            Case Is = Symbologies.Mat25
                '*********************************************************************************
                'REF: 25 SPECIFICATION
                '*********************************************************************************
                CanvasSize.Width = CanvasSize.Width + ((1 * Me.wideBarWidthPixels) + (5 * Me.XDimensionPixels)) 'STARTING NARROW LINE + STARTING WIDE SPACE
                CanvasSize.Width = CanvasSize.Width + ((1 * Me.wideBarWidthPixels) + (5 * Me.XDimensionPixels)) 'STARTING NARROW LINE + STARTING WIDE SPACE
                ' Six narrow units of increase for the start and stop, added with no test for the
                ' increase being on.
                CanvasSize.Width = CanvasSize.Width + ((Me.XDimensionPixels * Me.whiteBarIncrease) * 6)
                CanvasSize.Width = CanvasSize.Width + ((EncodedData.Length - 2) * ((2 * Me.wideBarWidthPixels) + (3 * Me.XDimensionPixels)))
                CanvasSize.Width = CanvasSize.Width + ((EncodedData.Length - 2) * (XDimensionPixels)) 'CHECKCHARACTER

                If Me.whiteBarIncrease > 0 Then
                    'USE SET 25 and REMOVE IN TOTAL
                    For n As Integer = 1 To EncodedData.Length - 2
                        Dim charValue As Integer = findChar(set25, EncodedData.ToString.Substring(n, 1))
                        TempDisplayPattern = "bwbwbwbw"
                        TempDisplayString = set25(charValue)(1) & "n"
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            Select Case counter Mod 2
                                Case Is > 0
                                    TempDisplayPattern = "w"
                                Case Else
                                    TempDisplayPattern = "b"
                            End Select
                            If TempDisplayString.Substring(counter, 1) = "w" Then 'bar
                                If Me.whiteBarIncrease > 0 AndAlso TempDisplayPattern.Equals("w") Then
                                    CanvasSize.Width = CanvasSize.Width + ((1 * wideBarWidthPixels) * Me.whiteBarIncrease)
                                End If
                            ElseIf TempDisplayString.Substring(counter, 1) = "n" Then 'space
                                If Me.whiteBarIncrease > 0 AndAlso TempDisplayPattern.Equals("w") Then
                                    CanvasSize.Width = CanvasSize.Width + ((1 * Me.XDimensionPixels) * Me.whiteBarIncrease)
                                End If
                            End If
                        Next
                    Next
                End If
                CanvasSize.Height = CanvasSize.Height + Me.barHeightPixels

            Case Is = Symbologies.Postnet
                'CALCULATE SIZE WIDTH + HEIGHT
                CanvasSize.Width = CanvasSize.Width + (2 * Me.XDimensionPixels)
                CanvasSize.Width = CanvasSize.Width + ((EncodedData.Length - 2) * 5) * (Me.XDimensionPixels + (Me.postNetSpacingPixels))
                CanvasSize.Width = CanvasSize.Width + (Me.postNetSpacingPixels)
                ' Height is the tall bar only; short bars sit inside it.
                CanvasSize.Height = CanvasSize.Height + (Me.postNetTallBarHeightPixels)

            Case Is = Symbologies.Planet
                ' Planet is sized the same way as Postnet.
                CanvasSize.Width = CanvasSize.Width + (2 * Me.XDimensionPixels)
                CanvasSize.Width = CanvasSize.Width + ((EncodedData.Length - 2) * 5) * (Me.XDimensionPixels + (Me.postNetSpacingPixels))
                CanvasSize.Width = CanvasSize.Width + (Me.postNetSpacingPixels)
                CanvasSize.Height = CanvasSize.Height + (Me.postNetTallBarHeightPixels)

            Case Is = Symbologies.Code128
                '*********************************************************************************
                'REF: HTTP://WWW.BARCODEISLAND.COM/CODE128.PHTML
                '*********************************************************************************


                If Me.Code128CharacterSet <> Code128CharacterSets.C Then
                    ' Code 128 in sets A and B: 11 modules per encoded character.
                    CanvasSize.Width = CanvasSize.Width + (11 * Me.XDimensionPixels * EncodedData.Length)
                Else
                    ' In set C two digits share a symbol: three single symbols plus (Length − 3) \
                    ' 2 pairs, using integer division. Length 9 gives 3 + 3 = 6 symbols of 11
                    ' modules.
                    Dim addValue As Integer = ((EncodedData.Length - 3) \ 2)
                    CanvasSize.Width = CanvasSize.Width + (11 * Me.XDimensionPixels * 3)
                    CanvasSize.Width = CanvasSize.Width + (11 * Me.XDimensionPixels * addValue)
                End If
                'STOP CHARACTER (2 X-DIMENSION)
                CanvasSize.Width = CanvasSize.Width + (2 * Me.XDimensionPixels)

                ' Adds the increase for each white module, using the same table choice and lookups
                ' as PaintCode128New.
                If Me.whiteBarIncrease > 0 Then 'white space customization
                    TempDisplayPattern = CODE128_BAR_PATTERN
                    TempDisplayString = ""
                    Dim characterSetTable() As String = set128B
                    Dim widthTable() As String = set128
                    If Me.Code128CharacterSet = Code128CharacterSets.A Then
                        characterSetTable = set128A
                    ElseIf Me.Code128CharacterSet = Code128CharacterSets.C Then
                        characterSetTable = set128C
                    Else
                        characterSetTable = set128B
                    End If
                    Dim c() As Char = EncodedData.ToString.ToCharArray()
                    For n As Integer = 0 To EncodedData.Length - 1
                        Dim charValue As Integer = 0
                        TempDisplayPattern = CODE128_BAR_PATTERN
                        ' In sets A and C the next-to-last character is looked up in set128B,
                        ' mirroring PaintCode128New.
                        If Me.Code128CharacterSet = Code128CharacterSets.A AndAlso n = EncodedData.Length - 2 Then
                            characterSetTable = set128B
                            charValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
                            characterSetTable = set128A
                        ElseIf Me.Code128CharacterSet = Code128CharacterSets.C AndAlso n = EncodedData.Length - 2 Then
                            characterSetTable = set128B
                            charValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
                            characterSetTable = set128C
                        ElseIf Me.Code128CharacterSet = Code128CharacterSets.C AndAlso AscW(c(n)) <> 205 AndAlso AscW(c(n)) <> 206 Then
                            charValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 2))
                            n = n + 1
                        Else
                            charValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
                        End If

                        ' After a pair step c(n) is the pair's second character. Codes 203 to 206
                        ' add their fixed white totals: 203's "211412" on bwbwbw has white 1 + 4 +
                        ' 2 = 7.
                        Select Case AscW(c(n))
                            Case 203 'FNC 1(Code A)
                                CanvasSize.Width = CanvasSize.Width + (7 * Me.whiteBarIncrease * Me.XDimensionPixels)
                                Continue For
                            Case 204 'FNC 2(Code A)
                                CanvasSize.Width = CanvasSize.Width + (7 * Me.whiteBarIncrease * Me.XDimensionPixels)
                                Continue For
                            Case 205 'FNC 3(Code A)
                                CanvasSize.Width = CanvasSize.Width + (5 * Me.whiteBarIncrease * Me.XDimensionPixels)
                                Continue For
                            Case 206 'FNC 4(Code A)
                                CanvasSize.Width = CanvasSize.Width + (5 * Me.whiteBarIncrease * Me.XDimensionPixels)
                                Continue For
                        End Select
                        ' Other symbols take their module widths from set128 by the index found
                        ' above.
                        TempDisplayString = widthTable(charValue)
                        For counter As Integer = 0 To TempDisplayPattern.Length - 1
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                            End If
                        Next
                    Next
                End If
                CanvasSize.Height = CanvasSize.Height + Me.barHeightPixels

            Case Is = Symbologies.Ean13
                'CALCULATE SIZE WIDTH + HEIGHT
                Dim UPCXCoord As Single = 0
                If Not Me.DataErrors.ErrorDescription = "" Then
                    UPCXCoord = 0
                    Me.whiteBarIncrease = 0
                Else
                    ' Space for the leading digit, measured with textFont, so SetHRTextFont must
                    ' have run before this.
                    UPCXCoord = Me.MeasureStringOnPageUnits(grfx, textFont, Me.EncodedData.ToString.Substring(1, 1))

                End If
                CanvasSize.Width = CanvasSize.Width + (UPCXCoord)
                ' EAN-13 adds 23 X of guards and spacing plus eleven 7-module characters: at X =
                ' 2, 46 + 154 = 200 px besides the digit space.
                CanvasSize.Width = CanvasSize.Width + (23 * Me.XDimensionPixels)
                CanvasSize.Width = CanvasSize.Width + (11 * (7 * Me.XDimensionPixels))
                ' A supplement adds the separation gap plus 20 X (2 digits) or 47 X (5 digits).
                If Me.blnUPCEANSupplement2 = True Then
                    CanvasSize.Width = CanvasSize.Width + (Me.supSeparationPixels + (20 * Me.XDimensionPixels))
                ElseIf Me.blnUPCEANSupplement5 = True Then
                    CanvasSize.Width = CanvasSize.Width + (Me.supSeparationPixels + (47 * Me.XDimensionPixels))
                End If
                CanvasSize.Height = CanvasSize.Height + Me.barHeightPixels
                ' Text on top needs half a text height extra, because guard bars reach that far
                ' down in any case.
                If Me.showTextLocation = HRTextPositions.Top Then
                    If Me.showText = True Then CanvasSize.Height = CanvasSize.Height + (Me.HRTextFontHeight * 0.5F)
                End If
                If Me.whiteBarIncrease > 0 Then

                    TempDisplayString = ""
                    Dim Value As Integer = 0
                    Dim characterSetTable()() As String = setEANLeftA
                    Me.XCoordForBar += UPCXCoord + Me.XDimensionPixels
                    CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                    ' The first digit picks a parity string from setEANCode. Positions marked "B"
                    ' use setEANLeftB instead of setEANLeftA, exactly as PaintEAN13New draws them.
                    Dim parityPattern As String = setEANCode(ToInt32(Me.EncodedData.ToString.Substring(0, 1)))
                    TempDisplayPattern = "wbwb"
                    Value = findChar(setEANLeftA, Me.EncodedData.ToString.Substring(1, 1))
                    TempDisplayString = setEANLeftA(Value)(1)
                    For counter As Integer = 0 To TempDisplayPattern.Length - 1
                        If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                            CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                        End If
                        If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                            CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                        End If
                        If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                            CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                        End If
                        If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                            CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                        End If
                    Next
                    ' Characters 2 to 6 are left half and 7 to 11 right half. After 6 the centre
                    ' guard adds 3 white modules' worth, and character 12 follows the loop.
                    For n As Integer = 2 To 11
                        If n <= 6 Then
                            characterSetTable = setEANLeftA
                            If parityPattern.Substring(n - 2, 1) = "B" Then characterSetTable = setEANLeftB
                            TempDisplayPattern = "wbwb"
                        Else
                            characterSetTable = setEANRight
                            TempDisplayPattern = "bwbw"
                        End If
                        Value = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
                        TempDisplayString = characterSetTable(Value)(1)
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                            End If
                        Next
                        If n = 6 Then
                            TempDisplayPattern = "wbwbw"
                            TempDisplayString = "nnnnn"
                            CanvasSize.Width = CanvasSize.Width + (3 * Me.XDimensionPixels * Me.whiteBarIncrease)
                        End If
                    Next
                    characterSetTable = setEANRight
                    TempDisplayPattern = "bwbw"
                    Value = findChar(characterSetTable, EncodedData.ToString.Substring(12, 1))
                    TempDisplayString = characterSetTable(Value)(1)
                    For counter As Integer = 0 To TempDisplayString.Length - 1
                        If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                            CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                        End If
                        If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                            CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                        End If
                        If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                            CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                        End If
                        If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                            CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                        End If
                    Next
                    TempDisplayPattern = "bwb"
                    TempDisplayString = "nnn"
                    ' The right guard "bwb" has one white module.
                    CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                    If Me.blnUPCEANSupplement2 = True Then
                        Me.XCoordForBar = Me.XCoordForBar + Me.supSeparationPixels
                        ' The supplement painter moves the top margin and bar height; this copy
                        ' does the same and restores them, although only the width changes here.
                        Dim myTopMarginPixels = Me.topMarginPixels
                        Dim myBarHeightPixels = Me.barHeightPixels
                        If Me.showTextLocation = HRTextPositions.Bottom Then
                            If Me.showText = True Then
                                Me.topMarginPixels = Me.topMarginPixels + (Me.HRTextFontHeight + Me.hrMarginPixels)
                            End If
                        End If
                        Me.barHeightPixels = (Me.barHeightPixels - Me.HRTextFontHeight)
                        Dim SupplementValue As Integer = ToInt32(Me.UPCEANSupplement)
                        Dim UPCParity As String = ("OO")
                        ' Two-digit supplement parity comes from its value mod 4: 0 OO, 1 OE, 2
                        ' EO, 3 EE. "34" gives 2, so EO: the first digit from setUPCEEven and the
                        ' second from setUPCEOdd.
                        Select Case (SupplementValue Mod 4)
                            Case 1
                                UPCParity = "OE"
                            Case 2
                                UPCParity = "EO"
                            Case 3
                                UPCParity = "EE"
                        End Select
                        TempDisplayPattern = ""
                        TempDisplayString = ""
                        Dim supplementSetTable()() As String = setUPCEOdd
                        Dim CharValue As Integer = 0

                        TempDisplayPattern = "bwb"
                        TempDisplayString = "112"
                        ' The supplement's leading guard "112" on bwb has one white module.
                        CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                        If UPCParity.Substring(0, 1) = "E" Then
                            supplementSetTable = setUPCEEven
                        Else
                            supplementSetTable = setUPCEOdd
                        End If
                        CharValue = findChar(supplementSetTable, Me.UPCEANSupplement.Substring(0, 1))
                        TempDisplayPattern = "wbwb"
                        TempDisplayString = supplementSetTable(CharValue)(1)
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                            End If
                        Next
                        TempDisplayPattern = "wb"
                        TempDisplayString = "11"
                        ' The "wb"/"11" separator between the two supplement digits has one white
                        ' module.
                        CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                        If UPCParity.Substring(1, 1) = "E" Then
                            supplementSetTable = setUPCEEven
                        Else
                            supplementSetTable = setUPCEOdd
                        End If
                        CharValue = findChar(supplementSetTable, Me.UPCEANSupplement.Substring(1, 1))
                        TempDisplayPattern = "wbwb"
                        TempDisplayString = supplementSetTable(CharValue)(1)
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                            End If
                        Next
                        Me.topMarginPixels = myTopMarginPixels
                        Me.barHeightPixels = myBarHeightPixels
                    ElseIf Me.blnUPCEANSupplement5 = True Then
                        Dim myTopMarginPixels As Single = Me.topMarginPixels
                        Dim myBarHeightPixels As Single = Me.barHeightPixels
                        Me.XCoordForBar = Me.XCoordForBar + Me.supSeparationPixels
                        If Me.showTextLocation = HRTextPositions.Bottom Then
                            If Me.showText = True Then
                                Me.topMarginPixels = Me.topMarginPixels + (Me.HRTextFontHeight + Me.hrMarginPixels)
                            End If
                        End If
                        Me.barHeightPixels = (Me.barHeightPixels - Me.HRTextFontHeight)
                        Dim LeftRight As Boolean = True
                        Dim supplementParity As String
                        Dim oddTotal As Integer = 0
                        Dim evenTotal As Integer = 0
                        Dim n As Integer = 0
                        ' Five-digit parity: digits from the right alternate into oddTotal and
                        ' evenTotal, weighted 3 and 9. For "52495" that is 14 and 11, so 42 + 99 =
                        ' 141, and the last digit 1 chooses the pattern through fiveSuplement.
                        For n = Me.UPCEANSupplement.Length - 1 To 0 Step -1
                            If LeftRight = True Then
                                oddTotal = oddTotal + ToInt32(Me.UPCEANSupplement.Substring(n, 1))
                            Else
                                evenTotal = evenTotal + ToInt32(Me.UPCEANSupplement.Substring(n, 1))
                            End If
                            LeftRight = Not LeftRight
                        Next
                        evenTotal = (oddTotal * 3) + (evenTotal * 9)
                        Dim CheckTotal As String = evenTotal.ToString()

                        supplementParity = Me.fiveSuplement(ToInt32(CheckTotal.Substring(CheckTotal.Length - 1)))
                        TempDisplayPattern = ""
                        TempDisplayString = ""
                        Dim supplementSetTable()() As String = setUPCEOdd
                        Dim CharValue As Integer = 0
                        TempDisplayPattern = "bwb"
                        TempDisplayString = "112"
                        CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                        For loopA As Integer = 0 To 4
                            supplementSetTable = setUPCEOdd
                            If supplementParity.Substring(loopA, 1) = "E" Then supplementSetTable = setUPCEEven
                            TempDisplayPattern = "wbwb"
                            CharValue = findChar(supplementSetTable, Me.UPCEANSupplement.Substring(loopA, 1))
                            TempDisplayString = supplementSetTable(CharValue)(1)
                            For counter As Integer = 0 To TempDisplayString.Length - 1
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                                End If
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                                End If
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                                End If
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                                End If
                            Next
                            ' A one-module separator follows each supplement digit except the
                            ' fifth.
                            If loopA < 4 Then 'only draw if not last bar
                                CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                            End If
                        Next
                        Me.topMarginPixels = myTopMarginPixels
                        Me.barHeightPixels = myBarHeightPixels
                    End If

                    ' Restores the saved increase for this branch.
                    Me.whiteBarIncrease = TempWhiteBarIncrease
                End If

            Case Is = Symbologies.Ean8
                'CALCULATE SIZE WIDTH + HEIGHT
                CanvasSize.Width = CanvasSize.Width + (11 * Me.XDimensionPixels)
                ' EAN-8: 11 X of guards plus 7 X per character; eight characters at X = 2 give 22
                ' + 112 = 134 px.
                CanvasSize.Width = CanvasSize.Width + (EncodedData.Length * (7 * Me.XDimensionPixels))
                If Me.blnUPCEANSupplement2 = True Then
                    CanvasSize.Width = CanvasSize.Width + (Me.supSeparationPixels + (20 * Me.XDimensionPixels))
                ElseIf Me.blnUPCEANSupplement5 = True Then
                    CanvasSize.Width = CanvasSize.Width + (Me.supSeparationPixels + (47 * Me.XDimensionPixels))
                End If
                CanvasSize.Height = CanvasSize.Height + (Me.barHeightPixels)
                If Me.showTextLocation = HRTextPositions.Top Then
                    If Me.showText = True Then CanvasSize.Height = CanvasSize.Height + (Me.HRTextFontHeight * 0.5F)
                End If
                Dim characterSetTable()() As String = setEANLeftA
                If Me.whiteBarIncrease > 0 Then
                    TempDisplayPattern = "bwb"
                    TempDisplayString = "nnn"
                    CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                    ' Characters 0 to 3 use set A with white first; 4 to 7 use the right set with
                    ' bar first. The centre guard after character 3 adds one white module's worth.
                    For n As Integer = 0 To EncodedData.Length - 1
                        Dim Value As Integer = 0
                        If n <= 3 Then
                            characterSetTable = setEANLeftA
                            TempDisplayPattern = "wbwb"
                        ElseIf n > 3 Then
                            characterSetTable = setEANRight
                            TempDisplayPattern = "bwbw"
                        End If
                        Value = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
                        TempDisplayString = characterSetTable(Value)(1)
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                            End If
                        Next
                        If n = 3 Then
                            TempDisplayPattern = "wbwbw"
                            TempDisplayString = "nnnnn"
                            CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                        End If
                    Next

                    TempDisplayPattern = "bwb"
                    TempDisplayString = "nnn"
                    CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                    ' EAN-8 supplements are sized like the EAN-13 ones: mod-4 parity for two
                    ' digits, weighted parity for five.
                    If Me.blnUPCEANSupplement2 = True Then
                        Me.XCoordForBar = Me.XCoordForBar + Me.supSeparationPixels
                        Dim myTopMarginPixels = Me.topMarginPixels
                        Dim myBarHeightPixels = Me.barHeightPixels
                        If Me.showTextLocation = HRTextPositions.Bottom Then
                            If Me.showText = True Then
                                Me.topMarginPixels = Me.topMarginPixels + (Me.HRTextFontHeight + Me.hrMarginPixels)
                            End If
                        End If
                        Me.barHeightPixels = (Me.barHeightPixels - Me.HRTextFontHeight)
                        Dim SupplementValue As Integer = ToInt32(Me.UPCEANSupplement)
                        Dim UPCParity As String = ("OO")
                        Select Case (SupplementValue Mod 4)
                            Case 1
                                UPCParity = "OE"
                            Case 2
                                UPCParity = "EO"
                            Case 3
                                UPCParity = "EE"
                        End Select
                        TempDisplayPattern = ""
                        TempDisplayString = ""
                        Dim supplementSetTable()() As String = setUPCEOdd
                        Dim charValue As Integer = 0

                        TempDisplayPattern = "bwb"
                        TempDisplayString = "112"
                        CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                        If UPCParity.Substring(0, 1) = "E" Then
                            supplementSetTable = setUPCEEven
                        Else
                            supplementSetTable = setUPCEOdd
                        End If
                        charValue = findChar(supplementSetTable, Me.UPCEANSupplement.Substring(0, 1))
                        TempDisplayPattern = "wbwb"
                        TempDisplayString = supplementSetTable(charValue)(1)
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                            End If
                        Next
                        CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                        If UPCParity.Substring(1, 1) = "E" Then
                            supplementSetTable = setUPCEEven
                        Else
                            supplementSetTable = setUPCEOdd
                        End If
                        charValue = findChar(supplementSetTable, Me.UPCEANSupplement.Substring(1, 1))
                        TempDisplayPattern = "wbwb"
                        TempDisplayString = supplementSetTable(charValue)(1)
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                            End If
                        Next
                        Me.topMarginPixels = myTopMarginPixels
                        Me.barHeightPixels = myBarHeightPixels
                    ElseIf Me.blnUPCEANSupplement5 = True Then
                        Dim myTopMarginPixels As Single = Me.topMarginPixels
                        Dim myBarHeightPixels As Single = Me.barHeightPixels
                        Me.XCoordForBar = Me.XCoordForBar + Me.supSeparationPixels
                        If Me.showTextLocation = HRTextPositions.Bottom Then
                            If Me.showText = True Then
                                Me.topMarginPixels = Me.topMarginPixels + (Me.HRTextFontHeight + Me.hrMarginPixels)
                            End If
                        End If
                        Me.barHeightPixels = (Me.barHeightPixels - Me.HRTextFontHeight)
                        Dim LeftRight As Boolean = True
                        Dim supplementParity As String
                        Dim oddTotal As Integer = 0
                        Dim evenTotal As Integer = 0
                        Dim n As Integer = 0
                        For n = Me.UPCEANSupplement.Length - 1 To 0 Step -1
                            If LeftRight = True Then
                                oddTotal = oddTotal + ToInt32(Me.UPCEANSupplement.Substring(n, 1))
                            Else
                                evenTotal = evenTotal + ToInt32(Me.UPCEANSupplement.Substring(n, 1))
                            End If
                            LeftRight = Not LeftRight
                        Next
                        evenTotal = (oddTotal * 3) + (evenTotal * 9)
                        Dim CheckTotal As String = evenTotal.ToString()

                        supplementParity = Me.fiveSuplement(ToInt32(CheckTotal.Substring(CheckTotal.Length - 1)))
                        TempDisplayPattern = ""
                        TempDisplayString = ""
                        Dim supplementSetTable()() As String = setUPCEOdd
                        Dim CharValue As Integer = 0
                        TempDisplayPattern = "bwb"
                        TempDisplayString = "112"
                        CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                        For loopA As Integer = 0 To 4
                            supplementSetTable = setUPCEOdd
                            If supplementParity.Substring(loopA, 1) = "E" Then
                                supplementSetTable = setUPCEEven
                            End If
                            TempDisplayPattern = "wbwb"
                            CharValue = findChar(supplementSetTable, Me.UPCEANSupplement.Substring(loopA, 1))
                            TempDisplayString = supplementSetTable(CharValue)(1)
                            For counter As Integer = 0 To TempDisplayString.Length - 1
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                                End If
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                                End If
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                                End If
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                                End If
                            Next
                            If loopA < 4 Then 'only draw if not last bar
                                CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                            End If
                        Next

                        Me.topMarginPixels = myTopMarginPixels
                        Me.barHeightPixels = myBarHeightPixels
                    End If
                End If

            Case Is = Symbologies.UPCe
                Dim UPCXCoord As Single = 0
                If Not Me.DataErrors.ErrorDescription = "" Then
                    UPCXCoord = 0
                    Me.whiteBarIncrease = 0
                Else
                    UPCXCoord = Me.MeasureStringOnPageUnits(grfx, textFont, Me.EncodedData.ToString.Substring(1, 1))

                End If
                ' UPC-E leaves digit width on both sides, one for the leading digit and one for
                ' the trailing one, plus 12 X of guards and 7 X per middle character.
                CanvasSize.Width = CanvasSize.Width + (2 * UPCXCoord)
                CanvasSize.Width = CanvasSize.Width + (12 * Me.XDimensionPixels)
                CanvasSize.Width = CanvasSize.Width + ((7 * Me.XDimensionPixels) * (EncodedData.Length - 2))
                If Me.blnUPCEANSupplement2 = True Then
                    CanvasSize.Width = CanvasSize.Width + (Me.supSeparationPixels + (20 * Me.XDimensionPixels))
                ElseIf Me.blnUPCEANSupplement5 = True Then
                    CanvasSize.Width = CanvasSize.Width + (Me.supSeparationPixels + (47 * Me.XDimensionPixels))
                End If
                CanvasSize.Height = CanvasSize.Height + (Me.barHeightPixels)
                If Me.showTextLocation = HRTextPositions.Top Then
                    If Me.showText = True Then CanvasSize.Height = CanvasSize.Height + (Me.HRTextFontHeight * 0.5F)
                End If
                If Me.whiteBarIncrease > 0 Then
                    'CALCULATE THE WIDTH
                    TempDisplayPattern = ""
                    TempDisplayString = ""
                    Dim paritySetTable() As String = UPCESystem0
                    Dim parityPattern As String = ""
                    Dim number As Integer = 0
                    ' With "AUTO", a first user digit of "1" selects UPCESystem1 and anything else
                    ' keeps UPCESystem0. Otherwise only an explicit "1" selects system 1.
                    If Me.inUPCESystem.ToUpper.Equals("AUTO") Then
                        If Me.UserData.Substring(0, 1) = "0" Then
                            paritySetTable = UPCESystem0
                        ElseIf Me.UserData.Substring(0, 1) = "1" Then
                            paritySetTable = UPCESystem1
                        End If
                    Else
                        If inUPCESystem = "1" Then
                            paritySetTable = UPCESystem1
                        Else
                            paritySetTable = UPCESystem0
                        End If
                    End If
                    ' The last encoded character indexes the parity table. Each "O" or "E" then
                    ' picks the odd or even table for the matching middle digit.
                    number = ToInt32(Me.EncodedData.ToString.Substring(EncodedData.Length - 1, 1))
                    parityPattern = paritySetTable(number)
                    Dim CurrX As Single = 0
                    CurrX = Me.MeasureStringOnPageUnits(grfx, textFont, Me.EncodedData.ToString.Substring(0, 1))
                    Me.XCoordForBar += CurrX + Me.XDimensionPixels
                    CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                    For count As Integer = 1 To EncodedData.Length - 2
                        Dim characterSetTable()() As String
                        If parityPattern.Substring(count - 1, 1) = "O" Then
                            characterSetTable = setUPCEOdd
                        Else
                            characterSetTable = setUPCEEven
                        End If
                        number = findChar(characterSetTable, EncodedData.ToString.Substring(count, 1))
                        TempDisplayPattern = "wbwb"
                        TempDisplayString = characterSetTable(number)(1)
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                            End If
                        Next
                    Next
                    ' The right guard "wbwbwb" has three white modules.
                    CanvasSize.Width = CanvasSize.Width + ((Me.XDimensionPixels * Me.whiteBarIncrease) * 3)
                    If Me.blnUPCEANSupplement2 = True Then
                        Me.XCoordForBar = Me.XCoordForBar + Me.supSeparationPixels
                        Dim myTopMarginPixels As Single = Me.topMarginPixels
                        Dim myBarHeightPixels As Single = Me.barHeightPixels
                        If Me.showTextLocation = HRTextPositions.Bottom Then
                            If Me.showText = True Then
                                Me.topMarginPixels = Me.topMarginPixels + (Me.HRTextFontHeight + Me.hrMarginPixels)
                            End If
                        End If
                        Me.barHeightPixels = (Me.barHeightPixels - Me.HRTextFontHeight)
                        Dim SupplementValue As Integer = ToInt32(Me.UPCEANSupplement)
                        Dim UPCParity As String = ("OO")
                        Select Case (SupplementValue Mod 4)
                            Case 1
                                UPCParity = "OE"
                            Case 2
                                UPCParity = "EO"
                            Case 3
                                UPCParity = "EE"
                        End Select
                        TempDisplayPattern = ""
                        TempDisplayString = ""
                        Dim supplementSetTable()() As String = setUPCEOdd
                        Dim CharValue As Integer = 0
                        TempDisplayPattern = "bwb"
                        TempDisplayString = "112"
                        CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                        If UPCParity.Substring(0, 1) = "E" Then
                            supplementSetTable = setUPCEEven
                        Else
                            supplementSetTable = setUPCEOdd
                        End If
                        CharValue = findChar(supplementSetTable, Me.UPCEANSupplement.Substring(0, 1))
                        TempDisplayPattern = "wbwb"
                        TempDisplayString = supplementSetTable(CharValue)(1)
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                            End If
                        Next
                        CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                        If UPCParity.Substring(1, 1) = "E" Then
                            supplementSetTable = setUPCEEven
                        Else
                            supplementSetTable = setUPCEOdd
                        End If
                        CharValue = findChar(supplementSetTable, Me.UPCEANSupplement.Substring(1, 1))
                        TempDisplayPattern = "wbwb"
                        TempDisplayString = supplementSetTable(CharValue)(1)
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                            End If
                        Next
                        Me.topMarginPixels = myTopMarginPixels
                        Me.barHeightPixels = myBarHeightPixels
                    ElseIf Me.blnUPCEANSupplement5 = True Then
                        Dim myTopMarginPixels As Single = Me.topMarginPixels
                        Dim myBarHeightPixels As Single = Me.barHeightPixels
                        Me.XCoordForBar = Me.XCoordForBar + Me.supSeparationPixels
                        If Me.showTextLocation = HRTextPositions.Bottom Then
                            If Me.showText = True Then
                                Me.topMarginPixels = Me.topMarginPixels + (Me.HRTextFontHeight + Me.hrMarginPixels)
                            End If
                        End If
                        Me.barHeightPixels = (Me.barHeightPixels - Me.HRTextFontHeight)
                        Dim LeftRight As Boolean = True
                        Dim supplementParity As String
                        Dim oddTotal As Integer = 0
                        Dim evenTotal As Integer = 0
                        Dim n As Integer = 0
                        For n = Me.UPCEANSupplement.Length - 1 To 0 Step -1
                            If LeftRight = True Then
                                oddTotal = oddTotal + ToInt32(Me.UPCEANSupplement.Substring(n, 1))
                            Else
                                evenTotal = evenTotal + ToInt32(Me.UPCEANSupplement.Substring(n, 1))
                            End If
                            LeftRight = Not LeftRight
                        Next
                        evenTotal = (oddTotal * 3) + (evenTotal * 9)
                        Dim CheckTotal As String = evenTotal.ToString()

                        supplementParity = Me.fiveSuplement(ToInt32(CheckTotal.Substring(CheckTotal.Length - 1)))
                        TempDisplayPattern = ""
                        TempDisplayString = ""
                        Dim supplementSetTable()() As String = setUPCEOdd
                        Dim CharValue As Integer = 0
                        TempDisplayPattern = "bwb"
                        TempDisplayString = "112"
                        CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                        For loopA As Integer = 0 To 4
                            supplementSetTable = setUPCEOdd
                            If supplementParity.Substring(loopA, 1) = "E" Then
                                supplementSetTable = setUPCEEven
                            End If
                            TempDisplayPattern = "wbwb"
                            CharValue = findChar(supplementSetTable, Me.UPCEANSupplement.Substring(loopA, 1))
                            TempDisplayString = supplementSetTable(CharValue)(1)
                            For counter As Integer = 0 To TempDisplayString.Length - 1
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                                End If
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                                End If
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                                End If
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                                End If
                            Next
                            If loopA < 4 Then 'only draw if not last bar
                                CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                            End If
                        Next

                        Me.topMarginPixels = myTopMarginPixels
                        Me.barHeightPixels = myBarHeightPixels
                    End If
                End If
                ' Put back outside the If, so the UPC-E branch always leaves whiteBarIncrease as
                ' it found it.
                Me.whiteBarIncrease = TempWhiteBarIncrease

            Case Is = Symbologies.UPCa
                Dim UPCXCoord As Single = 0
                If Not Me.DataErrors.ErrorDescription = "" Then
                    UPCXCoord = 0
                Else
                    UPCXCoord = Me.MeasureStringOnPageUnits(grfx, textFont, Me.EncodedData.ToString.Substring(1, 1))
                End If
                ' UPC-A also leaves digit width on both sides for the leading and trailing digits,
                ' plus 13 X of guards and 7 X per encoded character.
                CanvasSize.Width = CanvasSize.Width + (2 * UPCXCoord)
                CanvasSize.Width = CanvasSize.Width + (13 * Me.XDimensionPixels)
                CanvasSize.Width = CanvasSize.Width + (EncodedData.Length * (7 * Me.XDimensionPixels))
                If Me.blnUPCEANSupplement2 = True Then
                    CanvasSize.Width = CanvasSize.Width + (supSeparationPixels + (20 * Me.XDimensionPixels))
                ElseIf Me.blnUPCEANSupplement5 = True Then
                    CanvasSize.Width = CanvasSize.Width + (supSeparationPixels + (47 * Me.XDimensionPixels))
                End If
                CanvasSize.Height = CanvasSize.Height + (Me.barHeightPixels)
                If Me.showTextLocation = HRTextPositions.Top Then
                    If Me.showText = True Then CanvasSize.Height = CanvasSize.Height + (Me.HRTextFontHeight * 0.5F)
                End If

                If Me.whiteBarIncrease > 0 Then
                    TempDisplayPattern = ""
                    TempDisplayString = ""
                    Dim Value As Integer = 0
                    Dim CurrX As Single = 0
                    If Not Me.DataErrors.ErrorDescription = "" Then
                        CurrX = 0
                    Else
                        CurrX = Me.MeasureStringOnPageUnits(grfx, textFont, Me.EncodedData.ToString.Substring(1, 1))
                    End If

                    Me.XCoordForBar = Me.XCoordForBar + CurrX
                    CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                    For count As Integer = 0 To EncodedData.Length - 1
                        Dim characterSetTable()() As String
                        If count <= 5 Then
                            characterSetTable = setUPCALeft
                            TempDisplayPattern = "wbwb"
                        Else
                            characterSetTable = setUPCARight
                            TempDisplayPattern = "bwbw"
                        End If
                        Value = findChar(characterSetTable, EncodedData.ToString.Substring(count, 1))
                        TempDisplayString = characterSetTable(Value)(1)
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                            End If
                        Next
                        If count = 5 Then
                            ' The centre guard after the sixth character adds three white modules'
                            ' worth.
                            CanvasSize.Width = CanvasSize.Width + (3 * Me.XDimensionPixels * Me.whiteBarIncrease)
                        End If
                    Next
                    CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                    If Me.blnUPCEANSupplement2 = True Then
                        Me.XCoordForBar = Me.XCoordForBar + Me.supSeparationPixels
                        Dim myTopMarginPixels As Single = Me.topMarginPixels
                        Dim myBarHeightPixels As Single = Me.barHeightPixels
                        If Me.showTextLocation = HRTextPositions.Bottom Then
                            If Me.showText = True Then
                                Me.topMarginPixels = Me.topMarginPixels + (Me.HRTextFontHeight + Me.hrMarginPixels)
                            End If
                        End If
                        Me.barHeightPixels = (Me.barHeightPixels - Me.HRTextFontHeight)
                        Dim SupplementValue As Integer = ToInt32(Me.UPCEANSupplement)
                        Dim UPCParity As String = ("OO")
                        Select Case (SupplementValue Mod 4)
                            Case 1
                                UPCParity = "OE"
                            Case 2
                                UPCParity = "EO"
                            Case 3
                                UPCParity = "EE"
                        End Select
                        TempDisplayPattern = ""
                        TempDisplayString = ""
                        Dim supplementSetTable()() As String = setUPCEOdd
                        Dim CharValue As Integer = 0
                        TempDisplayPattern = "bwb"
                        TempDisplayString = "112"
                        CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                        If UPCParity.Substring(0, 1) = "E" Then
                            supplementSetTable = setUPCEEven
                        Else
                            supplementSetTable = setUPCEOdd
                        End If
                        CharValue = findChar(supplementSetTable, Me.UPCEANSupplement.Substring(0, 1))
                        TempDisplayPattern = "wbwb"
                        TempDisplayString = supplementSetTable(CharValue)(1)
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                            End If
                        Next

                        CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                        If UPCParity.Substring(1, 1) = "E" Then
                            supplementSetTable = setUPCEEven
                        Else
                            supplementSetTable = setUPCEOdd
                        End If
                        CharValue = findChar(supplementSetTable, Me.UPCEANSupplement.Substring(1, 1))
                        TempDisplayPattern = "wbwb"
                        TempDisplayString = supplementSetTable(CharValue)(1)
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                            End If
                            If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                            End If
                        Next
                        Me.topMarginPixels = myTopMarginPixels
                        Me.barHeightPixels = myBarHeightPixels
                    ElseIf Me.blnUPCEANSupplement5 = True Then
                        Dim myTopMarginPixels As Single = Me.topMarginPixels
                        Dim myBarHeightPixels As Single = Me.barHeightPixels
                        Me.XCoordForBar = Me.XCoordForBar + Me.supSeparationPixels
                        If Me.showTextLocation = HRTextPositions.Bottom Then
                            If Me.showText = True Then
                                Me.topMarginPixels = Me.topMarginPixels + (Me.HRTextFontHeight + Me.hrMarginPixels)
                            End If
                        End If
                        Me.barHeightPixels = (Me.barHeightPixels - Me.HRTextFontHeight)
                        Dim LeftRight As Boolean = True
                        Dim supplementParity As String
                        Dim oddTotal As Integer = 0
                        Dim evenTotal As Integer = 0
                        Dim n As Integer = 0
                        For n = Me.UPCEANSupplement.Length - 1 To 0 Step -1
                            If LeftRight = True Then
                                oddTotal = oddTotal + ToInt32(Me.UPCEANSupplement.Substring(n, 1))
                            Else
                                evenTotal = evenTotal + ToInt32(Me.UPCEANSupplement.Substring(n, 1))
                            End If
                            LeftRight = Not LeftRight
                        Next
                        evenTotal = (oddTotal * 3) + (evenTotal * 9)
                        Dim CheckTotal As String = evenTotal.ToString()

                        supplementParity = Me.fiveSuplement(ToInt32(CheckTotal.Substring(CheckTotal.Length - 1)))
                        TempDisplayPattern = ""
                        TempDisplayString = ""
                        Dim supplementSetTable()() As String = setUPCEOdd
                        Dim CharValue As Integer = 0
                        TempDisplayPattern = "bwb"
                        TempDisplayString = "112"
                        CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                        For loopA As Integer = 0 To 4
                            supplementSetTable = setUPCEOdd
                            If supplementParity.Substring(loopA, 1) = "E" Then
                                supplementSetTable = setUPCEEven
                            End If
                            TempDisplayPattern = "wbwb"
                            CharValue = findChar(supplementSetTable, Me.UPCEANSupplement.Substring(loopA, 1))
                            TempDisplayString = supplementSetTable(CharValue)(1)
                            For counter As Integer = 0 To TempDisplayString.Length - 1
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("1") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                                End If
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("2") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (2 * Me.XDimensionPixels)
                                End If
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("3") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (3 * Me.XDimensionPixels)
                                End If
                                If TempDisplayPattern.Substring(counter, 1).Equals("w") AndAlso TempDisplayString.Substring(counter, 1).Equals("4") Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * (4 * Me.XDimensionPixels)
                                End If
                            Next
                            If loopA < 4 Then 'only draw if not last bar
                                CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                            End If
                        Next

                        Me.topMarginPixels = myTopMarginPixels
                        Me.barHeightPixels = myBarHeightPixels
                    End If
                End If

            Case Is = Symbologies.Telepen
                ' Telepen start width: 'w' codes are wide and 'n' codes narrow, with one X gap
                ' after the start.
                For counter As Integer = 0 To TELEPEN_START.Length - 1 'START CODE
                    If TELEPEN_START.Substring(counter, 1) = "w" Then
                        CanvasSize.Width = CanvasSize.Width + wideBarWidthPixels
                    ElseIf TELEPEN_START.Substring(counter, 1) = "n" Then
                        CanvasSize.Width = CanvasSize.Width + Me.XDimensionPixels
                    End If
                Next

                CanvasSize.Width = CanvasSize.Width + XDimensionPixels
                Dim tmpChar() As Char = EncodedData.ToString.ToCharArray()
                For n As Integer = 0 To EncodedData.Length - 1
                    ' Only codes 0 to 127 index setTELEPEN. Each character gets its elements,
                    ' alternating bar and space, then one X gap.
                    Dim lc As Integer = AscW(tmpChar(n))
                    If lc >= 0 AndAlso lc <= 127 Then
                        TempDisplayString = setTELEPEN(lc)
                        For counter As Integer = 0 To TempDisplayString.Length - 1
                            Select Case counter Mod 2
                                Case Is > 0
                                    TempDisplayPattern = "w"
                                Case Else
                                    TempDisplayPattern = "b"
                            End Select
                            If TempDisplayString.Substring(counter, 1) = "w" Then 'bar
                                CanvasSize.Width = CanvasSize.Width + wideBarWidthPixels
                                If TempDisplayPattern.Equals("w") AndAlso Me.whiteBarIncrease > 0 Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * wideBarWidthPixels
                                End If
                            ElseIf TempDisplayString.Substring(counter, 1) = "n" Then 'space
                                CanvasSize.Width = CanvasSize.Width + XDimensionPixels
                                If TempDisplayPattern.Equals("w") AndAlso Me.whiteBarIncrease > 0 Then
                                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * XDimensionPixels
                                End If
                            End If
                        Next
                    End If
                    CanvasSize.Width = CanvasSize.Width + Me.XDimensionPixels
                    If Me.whiteBarIncrease > 0 Then
                        CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                    End If
                Next n


                ' The stop pattern is summed the same way, with odd positions counted as spaces
                ' for the increase.
                For counter As Integer = 0 To TELEPEN_STOP.Length - 1 'STOP CODE
                    TempDisplayPattern = "b"
                    Select Case counter Mod 2
                        Case Is > 0
                            TempDisplayPattern = "w"
                        Case Else
                            TempDisplayPattern = "b"
                    End Select
                    If TELEPEN_STOP.Substring(counter, 1) = "w" Then
                        CanvasSize.Width = CanvasSize.Width + wideBarWidthPixels
                        If TempDisplayPattern.Equals("w") AndAlso Me.whiteBarIncrease > 0 Then
                            CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.wideBarWidthPixels
                        End If
                    ElseIf TELEPEN_STOP.Substring(counter, 1) = "n" Then
                        CanvasSize.Width = CanvasSize.Width + Me.XDimensionPixels
                        If TempDisplayPattern.Equals("w") AndAlso Me.whiteBarIncrease > 0 Then
                            CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * Me.XDimensionPixels
                        End If
                    End If
                Next

                CanvasSize.Height = CanvasSize.Height + Me.barHeightPixels

            Case Is = Symbologies.IntelligentMail
                ' IntelligentMail: one X bar plus spacing per bar letter, minus the trailing
                ' spacing. 65 letters at X = 2, spacing 3 give 65 × 5 − 3 = 322 px.
                CanvasSize.Width = CanvasSize.Width + (EncodedData.Length * (Me.XDimensionPixels + Me.postNetSpacingPixels))
                CanvasSize.Width = CanvasSize.Width - Me.postNetSpacingPixels
                ' Height is three short units, the height of a full bar.
                CanvasSize.Height = CanvasSize.Height + ((Me.postNetShortBarHeightPixels * 3))
        End Select
        ' Shown text adds its margin and height. UPC/EAN with text hidden still reserve half a
        ' text height for their longer guard bars.
        If Me.showText = True Then
            CanvasSize.Height = CanvasSize.Height + Me.hrMarginPixels
            CanvasSize.Height = CanvasSize.Height + Me.HRTextFontHeight
        ElseIf Me.showText = False Then
            If Me.symbology = Symbologies.UPCe OrElse Me.symbology = Symbologies.UPCa OrElse Me.symbology = Symbologies.Ean8 OrElse Me.symbology = Symbologies.Ean13 Then
                CanvasSize.Height = CanvasSize.Height + (Me.HRTextFontHeight * 0.5F)
            End If
        End If

        ' Captions add their heights and gaps in the same order DrawBottomCaption adds them.
        If captionAbove <> "" Then
            CanvasSize.Height = CanvasSize.Height + Me.getCaptionAboveHeight()
        End If

        If captionBelow <> "" Then
            CanvasSize.Height = CanvasSize.Height + (Me.captionBottomSpacePixels + Me.CaptionTextFontHeightBelow)
        End If

        Dim singleWidth As Single
        Dim widthStore As Single
        ' The symbol width without margins, needed to centre the bars when the canvas grows.
        singleWidth = Me.CanvasSize.Width - (2 * leftMarginPixels)
        Me.XCoordForBar = leftMarginPixels
        widthStore = 0

        widthStore = Me.getStringSize(grfx, captionBelow, Me.actualCaptionFontBelow).Width
        ' A caption or text wider than the canvas makes the canvas exactly that wide and centres
        ' the bars in it. Canvas 200 with margins of 24 gives bars 152 wide; a 260 px caption
        ' makes the canvas 260 and moves the bars to 54. The later checks can widen it again, and
        ' the last widening sets the final position.
        If Me.CanvasSize.Width < widthStore AndAlso Not captionBelow = "" Then
            Me.CanvasSize.Width = widthStore
            Me.XCoordForBar = (Me.CanvasSize.Width - singleWidth) / 2
        End If
        widthStore = Me.getStringSize(grfx, captionAbove, Me.actualCaptionFontAbove).Width
        If Me.CanvasSize.Width < widthStore AndAlso Not captionAbove = "" Then
            Me.CanvasSize.Width = widthStore
            Me.XCoordForBar = (Me.CanvasSize.Width - singleWidth) / 2
        End If
        widthStore = Me.getStringSize(grfx, Me.HRText.ToString, Me.textFont).Width
        If Me.CanvasSize.Width < widthStore AndAlso Me.showText = True Then
            Me.CanvasSize.Width = widthStore
            If Not Me.inSymbology = Symbologies.IntelligentMail Then
                Me.XCoordForBar = (Me.CanvasSize.Width - singleWidth) / 2
            Else
                ' For IntelligentMail, wide text instead adds both margins around the text width,
                ' and the bars stay at the left margin.
                Me.CanvasSize.Width = Me.CanvasSize.Width + (leftMarginPixels * 2)
            End If
        End If
        If Me.symbology = Symbologies.IntelligentMail Then
            Me.IMBTextXCoord = Me.XCoordForBar
        Else
            Me.IMBTextXCoord = 0
        End If
    End Sub

    ''' <summary>
    ''' For each encoded character, looks up its n/w width string and adds whiteBarIncrease times
    ''' the narrow or wide width for every position the pattern marks 'w'. The pattern must be at
    ''' least as long as each width string.
    ''' </summary>
    Private Sub increaseWhiteSpaceOnly(ByVal CharacterSetTable()() As String, ByVal LclBarPattern As String)
        Dim CharacterWidth As String = ""
        For count As Integer = 0 To EncodedData.Length - 1
            Dim charValue As Integer = 0
            charValue = findChar(CharacterSetTable, EncodedData.ToString.Substring(count, 1))
            CharacterWidth = CharacterSetTable(charValue)(1)
            For counter As Integer = 0 To CharacterWidth.Length - 1
                If LclBarPattern.Substring(counter, 1).Equals("w") AndAlso CharacterWidth.Substring(counter, 1).Equals("n") Then
                    CanvasSize.Width = CanvasSize.Width + (Me.XDimensionPixels * Me.whiteBarIncrease)
                End If
                If LclBarPattern.Substring(counter, 1).Equals("w") AndAlso CharacterWidth.Substring(counter, 1).Equals("w") Then
                    CanvasSize.Width = CanvasSize.Width + Me.whiteBarIncrease * wideBarWidthPixels
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Draws bearer bars after the symbol. Vertical bars sit at both canvas edges,
    ''' bearerBarVertical × X wide. Horizontal bars span the full width at the top of the bars and
    ''' right below them, bearerBarHorizontal × X thick.
    ''' </summary>
    Private Sub DrawBearerBars(ByVal grfx As Graphics)
        Dim barBrush As New SolidBrush(barColor)
        Dim NewHeight As Single = 0
        Dim BarHeight As Single = Me.barHeightPixels
        Dim horizontalBarThickness As Single = XDimensionPixels * bearerBarHorizontal
        Dim verticalBarWidth As Single = XDimensionPixels * bearerBarVertical

        ' Bearer bars surround the tallest bars of the symbology: tall postal bars, or three short
        ' units for IntelligentMail.
        If symbology = Symbologies.Postnet OrElse symbology = Symbologies.Planet Then
            BarHeight = postNetTallBarHeightPixels
        End If
        If symbology = Symbologies.IntelligentMail Then
            BarHeight = Me.postNetShortBarHeightPixels * 3
        End If
        If symbology = Symbologies.UPCa OrElse symbology = Symbologies.UPCe OrElse symbology = Symbologies.Ean8 OrElse symbology = Symbologies.Ean13 Then
            ' UPC/EAN bars reach half a text height lower for guards; a full text height plus one
            ' X is allowed here.
            NewHeight = Me.HRTextFontHeight + XDimensionPixels
        End If

        ' Bars start under the top margin and any top caption, the same y as the symbol.
        Dim YCoord = mYOffset + Me.topMarginPixels + Me.getCaptionAboveHeight()
        If inBearerBarVertical > 0 Then
            If Me.leftMarginPixels < (10 * XDimensionPixels) Then
                leftMarginPixels = 10 * XDimensionPixels
            End If
            ' Vertical bars are placed at the left and right canvas edges, not next to the symbol.
            grfx.FillRectangle(barBrush, mXOffset, YCoord, verticalBarWidth, BarHeight + NewHeight)
            grfx.FillRectangle(barBrush, mXOffset + Me.CanvasSize.Width - verticalBarWidth, YCoord, verticalBarWidth, BarHeight + NewHeight)
        End If
        If bearerBarHorizontal > 0 Then
            grfx.FillRectangle(barBrush, mXOffset, YCoord, Me.CanvasSize.Width, horizontalBarThickness)
            ' The second horizontal bar lies just below the bars, while the first overlaps their
            ' top edge.
            grfx.FillRectangle(barBrush, mXOffset, YCoord + BarHeight + NewHeight, Me.CanvasSize.Width, horizontalBarThickness)
        End If
        barBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Dispatches to the painter for the current symbology, then draws bearer bars on top. A
    ''' symbology not listed gets only bearer bars.
    ''' </summary>
    Friend Sub PaintBarcode(ByVal grfx As Graphics)
        Select Case Me.symbology
            Case Symbologies.Code39 : Me.PaintCode39New(grfx)
            Case Symbologies.Code128 : Me.PaintCode128New(grfx)
            Case Symbologies.Interleaved25 : Me.PaintI2of5New(grfx)
            Case Symbologies.Code39Ext : Me.PaintCode39EXTNew(grfx)
            Case Symbologies.Code93 : Me.PaintCode93New(grfx)
            Case Symbologies.Code93Ext : Me.PaintCode93EXTNew(grfx)
            Case Symbologies.Code11 : Me.PaintCode11New(grfx)
            Case Symbologies.Codabar : Me.PaintCodabarNew(grfx)
            Case Symbologies.Ind25 : Me.PaintInd2of5New(grfx)
            Case Symbologies.MSI : Me.PaintMSINew(grfx)
            Case Symbologies.Mat25 : Me.PaintMatrix2Of5New(grfx)
            Case Symbologies.Planet : Me.PaintPlanetNew(grfx)
            Case Symbologies.Postnet : Me.PaintPostnetNew(grfx)
            Case Symbologies.UPCa : Me.PaintUPCANew(grfx)
            Case Symbologies.UPCe : Me.PaintUPCENew(grfx)
            Case Symbologies.Ean8 : Me.PaintEAN8New(grfx)
            Case Symbologies.Ean13 : Me.PaintEAN13New(grfx)
            Case Symbologies.Telepen : Me.PaintTelepen(grfx)
            Case Symbologies.IntelligentMail : Me.PaintIntelligentMail(grfx)
        End Select
        Me.DrawBearerBars(grfx)
    End Sub

    ''' <summary>
    ''' Each character of EncodedData is one bar letter, passed to DrawIntelligentMailBar.
    ''' </summary>
    Private Sub PaintIntelligentMail(ByVal grfx As Graphics)
        For n As Integer = 0 To EncodedData.Length - 1
            Me.DrawIntelligentMailBar(grfx, EncodedData(n))
        Next
    End Sub
    ''' <summary>
    ''' Draws the start pattern, then for each character with code 0 to 127 its setTELEPEN width
    ''' string with a colour pattern built to the same length. An X gap follows the start and each
    ''' drawn character, then the stop pattern.
    ''' </summary>
    Private Sub PaintTelepen(ByVal grfx As Graphics)
        Dim TempDisplayPattern As String = ""
        Dim TempDisplayString As String = ""
        Dim characterSetTable() As String = setTELEPEN
        Me.DrawBar(grfx, "bwbwbwbwbwbw", TELEPEN_START, False)
        Dim characterGap As Single = Me.XDimensionPixels
        XCoordForBar = XCoordForBar + characterGap
        Dim tmpChar() As Char = EncodedData.ToString.ToCharArray()
        For n As Integer = 0 To EncodedData.Length - 1
            Dim lc As Integer = AscW(tmpChar(n))
            If lc >= 0 AndAlso lc <= 127 Then
                TempDisplayString = characterSetTable(lc)
                TempDisplayPattern = "b"
                Dim bcolor As Boolean = True
                ' Adds Length − 1 letters after the first "b", alternating, so the colour pattern
                ' matches the width string: five widths give "bwbwb".
                For counter As Integer = 2 To TempDisplayString.Length
                    If bcolor = True Then 'bar
                        TempDisplayPattern &= "w"
                        bcolor = False
                    Else
                        TempDisplayPattern &= "b"
                        bcolor = True
                    End If
                Next
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
                XCoordForBar = XCoordForBar + characterGap
            End If
        Next
        Me.DrawBar(grfx, "bwbwbwbwbwb", TELEPEN_STOP, False)
    End Sub
    ''' <summary>
    ''' Each character's table widths are drawn on the fixed Code 39 pattern, followed by a narrow
    ''' gap that only moves XCoordForBar.
    ''' </summary>
    Private Sub PaintCode39New(ByVal grfx As Graphics)
        Dim TempDisplayPattern As String = CODE39_BAR_PATTERN
        Dim TempDisplayString As String = ""
        Dim characterSetTable()() As String = set39
        For n As Integer = 0 To EncodedData.Length - 1
            Dim charValue As Integer = 0
            charValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
            TempDisplayString = characterSetTable(charValue)(1)
            Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            XCoordForBar = XCoordForBar + Me.XDimensionPixels
        Next
    End Sub

    ''' <summary>
    ''' Chooses the start table from the set, then draws each symbol as a 6-element pattern from
    ''' set128, or a fixed pattern for codes 203 to 206. Any exception while handling one symbol is
    ''' caught, that symbol is left out, and the loop carries on.
    ''' </summary>
    Private Sub PaintCode128New(ByVal grfx As Graphics)
        Dim TempDisplayPattern As String = CODE128_BAR_PATTERN
        Dim TempDisplayString As String = ""
        Dim characterSetTable() As String = set128B
        If Me.Code128CharacterSet = Code128CharacterSets.A Then
            characterSetTable = set128A
        ElseIf Me.Code128CharacterSet = Code128CharacterSets.C Then
            characterSetTable = set128C
        Else
            characterSetTable = set128B
        End If
        Dim c() As Char = EncodedData.ToString.ToCharArray()
        For n As Integer = 0 To EncodedData.Length - 1
            Dim charValue As Integer = 0
            TempDisplayPattern = CODE128_BAR_PATTERN
            Try
                ' In sets A and C the next-to-last character is looked up in set128B, as
                ' CalculateCanvasSize also does.
                If Me.Code128CharacterSet = Code128CharacterSets.A AndAlso n = EncodedData.Length - 2 Then
                    characterSetTable = set128B
                    charValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
                    characterSetTable = set128A
                ElseIf Me.Code128CharacterSet = Code128CharacterSets.C AndAlso n = EncodedData.Length - 2 Then
                    characterSetTable = set128B
                    charValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
                    characterSetTable = set128C
                ElseIf Me.Code128CharacterSet = Code128CharacterSets.C AndAlso AscW(c(n)) <> 205 AndAlso AscW(c(n)) <> 206 Then
                    charValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 2))
                    n = n + 1
                Else
                    charValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
                End If

                ' Codes 203 to 206 override the table with fixed patterns. 206 has seven elements,
                ' so its colour pattern has seven letters.
                Select Case AscW(c(n))
                    Case 203
                        TempDisplayPattern = "bwbwbw"
                        TempDisplayString = "211412"
                    Case 204
                        TempDisplayPattern = "bwbwbw"
                        TempDisplayString = "211214"
                    Case 205
                        TempDisplayPattern = "bwbwbw"
                        TempDisplayString = "211232"
                    Case 206
                        TempDisplayPattern = "bwbwbwb"
                        TempDisplayString = "2331112"
                    Case Else
                        TempDisplayString = set128(charValue)
                End Select
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            Catch
            End Try

        Next
        characterSetTable = Nothing
        c = Nothing
    End Sub

    ''' <summary>
    ''' Interleaved 2 of 5: a narrow bwbw start, a wide-bar stop, and pairs of digits between them.
    ''' The first digit of each pair sets the five bar widths and the second the five space widths.
    ''' </summary>
    Private Sub PaintI2of5New(ByVal grfx As Graphics)
        Dim TempDisplayPattern As String = ""
        Dim TempDisplayString As String = ""
        Dim characterSetTable()() As String = set25
        For n As Integer = 0 To EncodedData.Length - 1
            If n = 0 Then
                TempDisplayPattern = "bwbw"
                TempDisplayString = "nnnn"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            ElseIf n = EncodedData.Length - 1 Then
                TempDisplayPattern = "bwb"
                TempDisplayString = "wnn"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            Else
                Dim barDimension1 As String = ""
                Dim barDimension2 As String = ""
                Dim charvalue1 As Integer = 0
                Dim charValue2 As Integer = 0
                barDimension1 = EncodedData.ToString.Substring(n, 1)
                barDimension2 = EncodedData.ToString.Substring(n + 1, 1)
                charvalue1 = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
                charValue2 = findChar(characterSetTable, EncodedData.ToString.Substring(n + 1, 1))
                barDimension1 = characterSetTable(charvalue1)(1)
                barDimension2 = characterSetTable(charValue2)(1)
                For n1 As Integer = 0 To 5 - 1
                    TempDisplayPattern = "b"
                    Me.DrawBar(grfx, TempDisplayPattern, barDimension1.Substring(n1, 1), False)
                    TempDisplayPattern = "w"
                    Me.DrawBar(grfx, TempDisplayPattern, barDimension2.Substring(n1, 1), False)
                Next
                ' Changing n inside the For makes the loop skip the pair's second digit, since it
                ' was drawn as spaces.
                n += 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Draws or skips one element per character of BarColorPattern, using the width code at the
    ''' same position: n is X, w is the wide width, 1 to 4 are multiples of X, and anything else is
    ''' zero. Bars fill a rectangle at XCoordForBar; spaces only move it, widened by
    ''' whiteBarIncrease. With X = 2 and increase 0.5, a "3" space moves 6 + 3 = 9 px.
    ''' </summary>
    Private Sub DrawBar(ByVal grfx As Graphics, ByVal BarColorPattern As String, ByVal WideNarrowPattern As String, ByVal GuardBar As Boolean)
        For n1 As Integer = 0 To BarColorPattern.Length - 1
            Dim WidthToDraw As Single = 0 'THE WIDTH OF THE BAR TO BE DRAWN
            Dim HeightToDraw As Single = 0
            If WideNarrowPattern.Substring(n1, 1) = "n" Then WidthToDraw = Me.XDimensionPixels
            If WideNarrowPattern.Substring(n1, 1) = "w" Then WidthToDraw = Me.wideBarWidthPixels
            If WideNarrowPattern.Substring(n1, 1) = "1" Then WidthToDraw = Me.XDimensionPixels
            If WideNarrowPattern.Substring(n1, 1) = "2" Then WidthToDraw = (Me.XDimensionPixels * 2)
            If WideNarrowPattern.Substring(n1, 1) = "3" Then WidthToDraw = (Me.XDimensionPixels * 3)
            If WideNarrowPattern.Substring(n1, 1) = "4" Then WidthToDraw = (Me.XDimensionPixels * 4)
            If GuardBar = True Then
                ' Guard bars reach half a text height below normal bars.
                HeightToDraw = Me.barHeightPixels + (Me.HRTextFontHeight * 0.5F)
            Else
                HeightToDraw = Me.barHeightPixels
            End If
            If BarColorPattern.Substring(n1, 1) = "b" Then
                Dim XCoord As Single = Me.XCoordForBar + mXOffset
                Dim YCoord As Single = Me.topMarginPixels + mYOffset
                ' Bars sit below the top margin and any top caption.
                YCoord += Me.getCaptionAboveHeight()
                Dim barBrush As New SolidBrush(barColor)
                grfx.FillRectangle(barBrush, XCoord, YCoord, WidthToDraw, HeightToDraw)
                barBrush.Dispose()
                barBrush = Nothing
                ' Bars move XCoordForBar by their own width, with no increase.
                XCoordForBar = XCoordForBar + WidthToDraw
            Else
                Dim WidthToMove As Single = WidthToDraw
                If Me.whiteBarIncrease > 0 Then
                    WidthToMove = WidthToDraw + (WidthToDraw * Me.whiteBarIncrease)
                End If
                Me.XCoordForBar += WidthToMove

            End If
        Next n1
    End Sub
    ''' <summary>
    ''' Draws one postal bar per pattern character: "1" a tall bar from the top margin, "0" a short
    ''' bar aligned to the tall bar's bottom. Each bar is X wide and followed by the spacing.
    ''' Postnet and Planet take the same steps; their tables differ.
    ''' </summary>
    Private Sub DrawPostNetBar(ByVal grfx As Graphics, ByVal BarHeightPattern As String, ByVal PlanetCode As Boolean)
        Dim LocalBarHeight As Single = 0
        Dim LocalBarPosition As Single = 0
        For n1 As Integer = 0 To BarHeightPattern.Length - 1
            If PlanetCode = False Then
                If BarHeightPattern.Substring(n1, 1) = "1" Then
                    LocalBarPosition = Me.topMarginPixels
                    LocalBarHeight = Me.postNetTallBarHeightPixels
                ElseIf BarHeightPattern.Substring(n1, 1) = "0" Then
                    ' Short bars hang from the bottom edge: with tall 38 and short 15 they start
                    ' 23 px below the top margin.
                    LocalBarPosition = Me.topMarginPixels + (Me.postNetTallBarHeightPixels - Me.postNetShortBarHeightPixels)
                    LocalBarHeight = Me.postNetShortBarHeightPixels
                End If
            ElseIf PlanetCode = True Then
                If BarHeightPattern.Substring(n1, 1) = "1" Then
                    LocalBarPosition = Me.topMarginPixels
                    LocalBarHeight = Me.postNetTallBarHeightPixels
                ElseIf BarHeightPattern.Substring(n1, 1) = "0" Then
                    LocalBarPosition = Me.topMarginPixels + (Me.postNetTallBarHeightPixels - Me.postNetShortBarHeightPixels)
                    LocalBarHeight = Me.postNetShortBarHeightPixels
                End If
            End If
            LocalBarPosition += Me.getCaptionAboveHeight()
            Using barBrush As New SolidBrush(Me.barColor)
                grfx.FillRectangle(barBrush, Me.XCoordForBar + mXOffset, LocalBarPosition + mYOffset, Me.XDimensionPixels, LocalBarHeight)
            End Using
            Me.XCoordForBar += Me.XDimensionPixels
            Me.XCoordForBar += Me.postNetSpacingPixels
        Next n1

    End Sub
    Private Sub DrawIntelligentMailBar(ByVal grfx As Graphics, ByVal barPattern As Char)
        ' A full bar is three short units, and this value is stored so DrawBottomCaption sees the
        ' same height.
        postNetTallBarHeightPixels = 3 * postNetShortBarHeightPixels
        Dim LocalBarHeight As Single = 0
        Dim LocalBarPosition As Double = 0
        'TALL = FULL, ASCENDER, DESCENDER, TRACKER
        If barPattern = "F"c Then
            LocalBarPosition = topMarginPixels
            LocalBarHeight = postNetShortBarHeightPixels * 3
        ElseIf barPattern = "D"c Then
            LocalBarPosition = topMarginPixels + postNetShortBarHeightPixels
            LocalBarHeight = postNetShortBarHeightPixels * 2
        ElseIf barPattern = "A"c Then
            LocalBarPosition = topMarginPixels
            LocalBarHeight = postNetShortBarHeightPixels * 2
        ElseIf barPattern = "T"c Then
            LocalBarPosition = topMarginPixels + postNetShortBarHeightPixels
            LocalBarHeight = postNetShortBarHeightPixels
        End If

        ' Adds the caption height directly instead of calling getCaptionAboveHeight; the result is
        ' the same sum.
        If captionAbove <> "" Then
            LocalBarPosition += captionTopSpacePixels + Me.CaptionTextFontHeightAbove
        End If
        Using barBrush As New SolidBrush(Me.barColor)
            grfx.FillRectangle(barBrush, Me.XCoordForBar + mXOffset, CSng(LocalBarPosition) + mYOffset, Me.XDimensionPixels, LocalBarHeight)
        End Using
        ' Each bar moves x by its width plus the spacing, as CalculateCanvasSize counts.
        Me.XCoordForBar += Me.XDimensionPixels + Me.postNetSpacingPixels
    End Sub

    ''' <summary>
    ''' Code 39 Extended is painted exactly like Code 39, from the set39 widths of the encoded
    ''' characters.
    ''' </summary>
    Private Sub PaintCode39EXTNew(ByVal grfx As Graphics)
        Dim TempDisplayPattern As String = CODE39_BAR_PATTERN
        Dim TempDisplayString As String = ""
        For n As Integer = 0 To EncodedData.Length - 1
            Dim charValue As Integer = 0
            charValue = findChar(set39, EncodedData.ToString.Substring(n, 1))
            TempDisplayString = set39(charValue)(1)
            Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            XCoordForBar = XCoordForBar + Me.XDimensionPixels
        Next
    End Sub

    Private Sub PaintMSINew(ByVal grfx As Graphics)
        'Ref: http://en.wikipedia.org/wiki/MSI_Barcode
        Dim TempDisplayPattern As String = ""
        Dim TempDisplayString As String = ""
        Dim CharValue As Integer = 0
        For n As Integer = 0 To EncodedData.Length - 1
            ' MSI start is a wide bar and narrow space, and the stop is narrow bar, wide space,
            ' narrow bar. Data characters use eight-element widths from setMSI.
            If n = 0 Then
                TempDisplayPattern = "bw"
                TempDisplayString = "wn"

            ElseIf n = EncodedData.Length - 1 Then
                TempDisplayPattern = "bwb"
                TempDisplayString = "nwn"

            Else
                CharValue = findChar(setMSI, EncodedData.ToString.Substring(n, 1))
                TempDisplayPattern = "bwbwbwbw"
                TempDisplayString = setMSI(CharValue)(1)
            End If
            Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
        Next
    End Sub

    Private Sub PaintInd2of5New(ByVal grfx As Graphics)
        Dim TempDisplayPattern As String = ""
        Dim TempDisplayString As String = ""
        Dim characterSetTable()() As String = set25
        Dim CharValue As Integer = 0
        For n As Integer = 0 To EncodedData.Length - 1
            ' Industrial 2 of 5 start and stop have fixed width patterns.
            If EncodedData.ToString.Substring(n, 1) = "(" Then
                TempDisplayPattern = "bwbwbw"
                TempDisplayString = "wwwwnw"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            ElseIf EncodedData.ToString.Substring(n, 1) = ")" Then
                TempDisplayPattern = "bwbwb"
                TempDisplayString = "wwnww"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            Else
                ' Each data digit's width codes become bars, each followed by a wide space.
                CharValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
                TempDisplayString = set25(CharValue)(1)
                For count As Integer = 0 To TempDisplayString.Length - 1
                    Me.DrawBar(grfx, "b", TempDisplayString.Substring(count, 1), False)
                    Me.DrawBar(grfx, "w", "w", False)
                Next
            End If
        Next
    End Sub
    Private Sub PaintCodabarNew(ByVal grfx As Graphics)
        Dim TempDisplayPattern As String = CODABAR_BAR_PATTERN
        Dim TempDisplayString As String = ""
        Dim characterSetTable()() As String = setCODABAR
        Dim CharValue As Integer = 0
        For n As Integer = 0 To EncodedData.Length - 1
            CharValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
            ' Every character except the last gets a narrow gap appended. The last switches to a
            ' seven-element pattern with no gap.
            If n < EncodedData.Length - 1 Then
                TempDisplayString = characterSetTable(CharValue)(1) & "n"
            Else
                TempDisplayPattern = "bwbwbwb"
                TempDisplayString = characterSetTable(CharValue)(1)
            End If
            Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
        Next
    End Sub

    Private Sub PaintCode11New(ByVal grfx As Graphics)
        Dim TempDisplayPattern As String = ""
        Dim TempDisplayString As String = ""
        Dim characterSetTable()() As String = set11
        Dim CharValue As Integer = 0
        For n As Integer = 0 To EncodedData.Length - 1
            ' Start and stop marks use the same "nnwwnn" pattern.
            If EncodedData.ToString.Substring(n, 1) = "(" Then
                TempDisplayPattern = "bwbwbw"
                TempDisplayString = "nnwwnn"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            ElseIf EncodedData.ToString.Substring(n, 1) = ")" Then
                TempDisplayPattern = "bwbwbw"
                TempDisplayString = "nnwwnn"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            Else
                TempDisplayPattern = CODE11_BAR_PATTERN
                CharValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
                ' Data characters add a narrow gap to their set11 widths to separate them from the
                ' next one.
                TempDisplayString = characterSetTable(CharValue)(1) & "n"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            End If
        Next
    End Sub

    Private Sub PaintCode93New(ByVal grfx As Graphics)
        Dim TempDisplayPattern As String = ""
        Dim TempDisplayString As String = ""
        Dim characterSetTable()() As String = set93
        Dim CharValue As Integer = 0
        ' Replaces four special characters with underscore pairs in place, so each becomes a
        ' two-character key looked up in set93.
        EncodedData.Replace("!", "_1")
        EncodedData.Replace("#", "_2")
        EncodedData.Replace("&", "_3")
        EncodedData.Replace("@", "_4")
        For n As Integer = 0 To EncodedData.Length - 1
            If EncodedData.ToString.Substring(n, 1) = "(" Then
                TempDisplayPattern = "bwbwbw"
                TempDisplayString = "111141"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            ElseIf EncodedData.ToString.Substring(n, 1) = ")" Then
                TempDisplayPattern = "bwbwbwb"
                TempDisplayString = "1111411"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            ElseIf EncodedData.ToString.Substring(n, 1) = "_" Then
                TempDisplayPattern = CODE93_BAR_PATTERN
                CharValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 2))
                TempDisplayString = characterSetTable(CharValue)(1)
                n += 1
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            Else
                TempDisplayPattern = CODE93_BAR_PATTERN
                CharValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
                TempDisplayString = characterSetTable(CharValue)(1)
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            End If
        Next
    End Sub

    Private Sub PaintCode93EXTNew(ByVal grfx As Graphics)
        Dim TempDisplayPattern As String = ""
        Dim TempDisplayString As String = ""
        Dim characterSetTable()() As String = set93
        Dim CharValue As Integer = 0

        ' Same in-place replacement as PaintCode93New. If CalculateCanvasSize already did it,
        ' nothing changes.
        EncodedData.Replace("!", "_1")
        EncodedData.Replace("#", "_2")
        EncodedData.Replace("&", "_3")
        EncodedData.Replace("@", "_4")

        For n As Integer = 0 To EncodedData.Length - 1
            If EncodedData.ToString.Substring(n, 1) = "(" Then
                TempDisplayPattern = "bwbwbw"
                TempDisplayString = "111141"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            ElseIf EncodedData.ToString.Substring(n, 1) = ")" Then
                TempDisplayPattern = "bwbwbwb"
                TempDisplayString = "1111411"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            ElseIf EncodedData.ToString.Substring(n, 1) = "_" Then
                TempDisplayPattern = CODE93_BAR_PATTERN
                CharValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 2))
                TempDisplayString = characterSetTable(CharValue)(1)
                n += 1
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            Else
                TempDisplayPattern = CODE93_BAR_PATTERN
                CharValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
                TempDisplayString = characterSetTable(CharValue)(1)
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            End If
        Next
    End Sub

    Private Sub PaintMatrix2Of5New(ByVal grfx As Graphics)
        Dim TempDisplayPattern As String = ""
        Dim TempDisplayString As String = ""
        Dim characterSetTable()() As String = set25
        Dim CharValue As Integer = 0
        For n As Integer = 0 To EncodedData.Length - 1
            ' Matrix 2 of 5 start and stop share the "wnnnnn" pattern on bwbwbw.
            If n = 0 Then
                TempDisplayPattern = "bwbwbw"
                TempDisplayString = "wnnnnn"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            ElseIf n = EncodedData.Length - 1 Then
                TempDisplayPattern = "bwbwbw"
                TempDisplayString = "wnnnnn"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            Else
                TempDisplayPattern = "bwbwbw"
                CharValue = findChar(characterSetTable, EncodedData.ToString.Substring(n, 1))
                ' Data digits take five set25 widths plus a narrow trailing gap on the six-element
                ' pattern.
                TempDisplayString = characterSetTable(CharValue)(1) & "n"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            End If
        Next
    End Sub
    Private Sub PaintPlanetNew(ByVal grfx As Graphics)
        Dim CharValue As Integer = 0
        Dim characterSetTable()() As String = setPLANET
        Dim TempDisplayString As String = ""
        For n1 As Integer = 0 To EncodedData.Length - 1
            ' Marks "(", ")" and "*" draw one tall bar each; other characters take their bar
            ' heights from setPLANET.
            If EncodedData.ToString.Substring(n1, 1) = "(" OrElse EncodedData.ToString.Substring(n1, 1) = ")" Then
                TempDisplayString = "1"
            ElseIf EncodedData.ToString.Substring(n1, 1) = "*" Then
                TempDisplayString = "1"
            Else
                CharValue = findChar(characterSetTable, EncodedData.ToString.Substring(n1, 1))
                TempDisplayString = characterSetTable(CharValue)(1)
            End If
            Me.DrawPostNetBar(grfx, TempDisplayString, True)
        Next
    End Sub
    Private Sub PaintPostnetNew(ByVal grfx As Graphics)
        'postnet simply uses alternative set25 but adds 2 leading and trailing bars

        Dim CharValue As Integer = 0
        Dim characterSetTable()() As String = setPOSTNET
        Dim TempDisplayString As String = ""
        For n1 As Integer = 0 To EncodedData.Length - 1
            ' Marks "(" and ")" draw one tall bar each; digits take their bar heights from
            ' setPOSTNET.
            If EncodedData.ToString.Substring(n1, 1) = "(" OrElse EncodedData.ToString.Substring(n1, 1) = ")" Then
                TempDisplayString = "1"
            Else
                CharValue = findChar(characterSetTable, EncodedData.ToString.Substring(n1, 1))
                TempDisplayString = characterSetTable(CharValue)(1)
            End If
            Me.DrawPostNetBar(grfx, TempDisplayString, False)
        Next
    End Sub

    Private Sub PaintUPCANew(ByVal grfx As Graphics)
        Dim TempDisplayPattern As String = ""
        Dim TempDisplayString As String = ""
        Dim characterSetTable()() As String
        Dim CharValue As Integer = 0
        Dim UPCXCoord As Single = 0

        ' Moves the bars right by the measured width of one digit to leave room for the leading
        ' digit drawn by DrawHRText.
        UPCXCoord = Me.MeasureStringOnPageUnits(grfx, textFont, Me.EncodedData.ToString.Substring(1, 1))
        Me.XCoordForBar += UPCXCoord

        TempDisplayPattern = "bwb"
        TempDisplayString = "nnn"
        Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)

        ' Characters 0 to 5 are drawn white first from setUPCALeft and 6 to 11 bar first from
        ' setUPCARight. The centre guard after 5 and the outer guards are drawn as guard bars.
        For counter As Integer = 0 To EncodedData.Length - 1
            If counter <= 5 Then
                characterSetTable = setUPCALeft
                TempDisplayPattern = "wbwb"
            Else
                characterSetTable = setUPCARight
                TempDisplayPattern = "bwbw"
            End If
            CharValue = findChar(characterSetTable, EncodedData.ToString.Substring(counter, 1))
            TempDisplayString = characterSetTable(CharValue)(1)
            Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            If counter = 5 Then
                TempDisplayPattern = "wbwbw"
                TempDisplayString = "nnnnn"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)
            End If
        Next
        TempDisplayPattern = "bwb"
        TempDisplayString = "nnn"
        Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)

        ' A supplement is drawn after the right guard, continuing from XCoordForBar.
        If Me.blnUPCEANSupplement2 = True Then
            Me.PaintUPCEANSupplement2(grfx)
        ElseIf Me.blnUPCEANSupplement5 = True Then
            Me.PaintUPCEANSupplement5(grfx)
        End If
    End Sub
    Private Sub PaintEAN13New(ByVal grfx As Graphics)
        Dim TempDisplayPattern As String = ""
        Dim TempDisplayString As String = ""
        Dim CharValue As Integer = 0
        Dim characterSetTable()() As String = setEANLeftA
        Dim UPCXCoord As Single = 0
        ' EAN-13 bars start one digit width plus one X from the left margin; the leading digit is
        ' drawn in that space.
        UPCXCoord = Me.MeasureStringOnPageUnits(grfx, textFont, Me.EncodedData.ToString.Substring(1, 1))
        Me.XCoordForBar += UPCXCoord + Me.XDimensionPixels

        'DRAW LEFT GUARDBARS
        TempDisplayPattern = "bwb"
        TempDisplayString = "nnn"
        Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)

        'DRAW 1ST CHARACTER PAIR
        Dim parityPattern As String = setEANCode(ToInt32(Me.EncodedData.ToString.Substring(0, 1)))
        TempDisplayPattern = "wbwb"
        CharValue = findChar(setEANLeftA, Me.EncodedData.ToString.Substring(1, 1))
        TempDisplayString = setEANLeftA(CharValue)(1)
        Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)

        ' Character 1 always uses set A. For 2 to 6, parity index counter − 2 chooses set A or B,
        ' and 7 to 11 use the right set. Character 12 is drawn after the loop.
        For counter As Integer = 2 To 11
            If counter <= 6 Then
                characterSetTable = setEANLeftA
                If parityPattern.Substring(counter - 2, 1) = "B" Then
                    characterSetTable = setEANLeftB
                End If
                TempDisplayPattern = "wbwb"
            Else
                characterSetTable = setEANRight
                TempDisplayPattern = "bwbw"
            End If

            CharValue = findChar(characterSetTable, EncodedData.ToString.Substring(counter, 1))
            TempDisplayString = characterSetTable(CharValue)(1)
            Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            If counter = 6 Then
                TempDisplayPattern = "wbwbw"
                TempDisplayString = "nnnnn"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)
            End If
        Next
        'ADD RIGHTSIDE OF BARCODE
        characterSetTable = setEANRight
        TempDisplayPattern = "bwbw"
        ' The last character uses the right set, then the right guard follows.
        CharValue = findChar(characterSetTable, EncodedData.ToString.Substring(12, 1))
        TempDisplayString = characterSetTable(CharValue)(1)
        Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
        'GUARDPATTERN
        TempDisplayPattern = "bwb"
        TempDisplayString = "nnn"
        Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)
        If Me.blnUPCEANSupplement2 = True Then
            Me.PaintUPCEANSupplement2(grfx)
        ElseIf Me.blnUPCEANSupplement5 = True Then
            Me.PaintUPCEANSupplement5(grfx)
        End If

    End Sub
    Private Sub PaintEAN8New(ByVal grfx As Graphics)
        Dim TempDisplayPattern As String = ""
        Dim TempDisplayString As String = ""
        Dim CharValue As Integer = 0
        Dim characterSetTable()() As String = setEANLeftA
        'DRAW LEFT GUARDBARS
        TempDisplayPattern = "bwb"
        TempDisplayString = "nnn"
        Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)

        ' EAN-8 draws four characters from set A, the centre guard, then four from the right set,
        ' with no parity and no leading-digit offset.
        For counter As Integer = 0 To EncodedData.Length - 1
            If counter <= 3 Then
                characterSetTable = setEANLeftA
                TempDisplayPattern = "wbwb"
            ElseIf counter > 3 Then
                characterSetTable = setEANRight
                TempDisplayPattern = "bwbw"
            End If
            CharValue = findChar(characterSetTable, EncodedData.ToString.Substring(counter, 1))
            TempDisplayString = characterSetTable(CharValue)(1)
            Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
            If counter = 3 Then
                TempDisplayPattern = "wbwbw"
                TempDisplayString = "nnnnn"
                Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)
            End If
        Next
        'DRAW RIGHT GUARDBARS
        TempDisplayPattern = "bwb"
        TempDisplayString = "nnn"
        Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)
        If Me.blnUPCEANSupplement2 = True Then
            Me.PaintUPCEANSupplement2(grfx)
        ElseIf Me.blnUPCEANSupplement5 = True Then
            Me.PaintUPCEANSupplement5(grfx)
        End If
    End Sub

    Private Sub PaintUPCENew(ByVal grfx As Graphics)
        Dim TempDisplayPattern As String = ""
        Dim TempDisplayString As String = ""
        Dim paritySetTable() As String = UPCESystem0
        Dim parityPattern As String = ""
        Dim number As Integer = 0

        ' Picks the parity table the same way CalculateCanvasSize does.
        If Me.inUPCESystem.ToUpper.Equals("AUTO") Then
            If Me.UserData.Substring(0, 1) = "0" Then
                paritySetTable = UPCESystem0
            ElseIf Me.UserData.Substring(0, 1) = "1" Then
                paritySetTable = UPCESystem1
            End If
        Else
            If inUPCESystem = "1" Then
                paritySetTable = UPCESystem1
            Else
                paritySetTable = UPCESystem0
            End If
        End If

        ' The last encoded character chooses the parity string. Each of its letters picks the odd
        ' or even table for one middle digit.
        number = ToInt32(Me.EncodedData.ToString.Substring(EncodedData.Length - 1, 1))
        parityPattern = paritySetTable(number)

        Dim LclXCoord As Single = 0
        LclXCoord = Me.MeasureStringOnPageUnits(grfx, textFont, Me.EncodedData.ToString.Substring(0, 1))

        ' Bars start after one digit width plus one X, leaving room for the leading digit.
        Me.XCoordForBar += LclXCoord + Me.XDimensionPixels
        'draw left guardbars
        TempDisplayPattern = "bwb"
        TempDisplayString = "nnn"
        Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)

        For count As Integer = 1 To EncodedData.Length - 2
            Dim characterSetTable()() As String
            If parityPattern.Substring(count - 1, 1) = "O" Then
                characterSetTable = setUPCEOdd
            Else
                characterSetTable = setUPCEEven
            End If
            number = findChar(characterSetTable, EncodedData.ToString.Substring(count, 1))
            TempDisplayPattern = "wbwb"
            TempDisplayString = characterSetTable(number)(1)
            Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, False)
        Next
        'draw right guardbars
        TempDisplayPattern = "wbwbwb"
        TempDisplayString = "nnnnnn"
        Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)
        If Me.blnUPCEANSupplement2 = True Then
            Me.PaintUPCEANSupplement2(grfx)
        ElseIf Me.blnUPCEANSupplement5 = True Then
            Me.PaintUPCEANSupplement5(grfx)
        End If
    End Sub

    ''' <summary>
    ''' Draws a two-digit supplement after a separation gap. When text is shown at the bottom, the
    ''' bars move down by text height plus text margin so the digits drawn above them fit. The bars
    ''' are shortened by one text height and drawn as guard bars. Both fields are put back at the
    ''' end.
    ''' </summary>
    Private Sub PaintUPCEANSupplement2(ByVal grfx As Graphics)
        Me.XCoordForBar = Me.XCoordForBar + Me.supSeparationPixels
        Dim myTopMarginPixels = Me.topMarginPixels
        Dim myBarHeightPixels = Me.barHeightPixels
        If Me.showTextLocation = HRTextPositions.Bottom Then
            If Me.showText = True Then
                Me.topMarginPixels = Me.topMarginPixels + (Me.HRTextFontHeight + Me.hrMarginPixels)
            End If
        End If
        ' With top 24, text 20, margin 12 and bars 118, supplement bars start at 56 and run 98 +
        ' 10 = 108 px, ending at 164.
        Me.barHeightPixels = (Me.barHeightPixels - Me.HRTextFontHeight)
        Dim SupplementValue As Integer = ToInt32(Me.UPCEANSupplement)
        Dim UPCParity As String = ("OO")
        ' Parity from the supplement value mod 4, the same mapping CalculateCanvasSize uses. A
        ' supplement that is not a number makes ToInt32 throw.
        Select Case (SupplementValue Mod 4)
            Case 1
                UPCParity = "OE"
            Case 2
                UPCParity = "EO"
            Case 3
                UPCParity = "EE"
        End Select
        Dim TempDisplayPattern As String = ""
        Dim TempDisplayString As String = ""
        Dim supplementSetTable()() As String = setUPCEOdd
        Dim CharValue As Integer = 0
        TempDisplayPattern = "bwb"
        TempDisplayString = "112"
        ' Leading guard "112": one narrow bar, one narrow space, a two-module bar.
        Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)
        If UPCParity.Substring(0, 1) = "E" Then
            supplementSetTable = setUPCEEven
        Else
            supplementSetTable = setUPCEOdd
        End If
        CharValue = findChar(supplementSetTable, Me.UPCEANSupplement.Substring(0, 1))
        TempDisplayPattern = "wbwb"
        TempDisplayString = supplementSetTable(CharValue)(1)
        Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)
        TempDisplayPattern = "wb"
        TempDisplayString = "11"
        ' Separator of one narrow space and one narrow bar between the two digits.
        Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)
        If UPCParity.Substring(1, 1) = "E" Then
            supplementSetTable = setUPCEEven
        Else
            supplementSetTable = setUPCEOdd
        End If
        CharValue = findChar(supplementSetTable, Me.UPCEANSupplement.Substring(1, 1))
        TempDisplayPattern = "wbwb"
        TempDisplayString = supplementSetTable(CharValue)(1)
        Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)
        Me.topMarginPixels = myTopMarginPixels
        Me.barHeightPixels = myBarHeightPixels
    End Sub

    ''' <summary>
    ''' Draws a five-digit supplement with the same position and height shift as the two-digit one,
    ''' and chooses each digit's table from a weighted parity.
    ''' </summary>
    Private Sub PaintUPCEANSupplement5(ByVal grfx As Graphics)
        Me.XCoordForBar = Me.XCoordForBar + Me.supSeparationPixels
        Dim myTopMarginPixels As Single = Me.topMarginPixels
        Dim myBarHeightPixels As Single = Me.barHeightPixels
        If Me.showTextLocation = HRTextPositions.Bottom Then
            If Me.showText = True Then
                Me.topMarginPixels = Me.topMarginPixels + (Me.HRTextFontHeight + Me.hrMarginPixels)
            End If
        End If
        Me.barHeightPixels = (Me.barHeightPixels - Me.HRTextFontHeight)
        'STEP ONE, leftright = true
        'STEP TWO SET SUPPLEMENT DIMENSION = SUM(ODDPOS)*3 + SUM(EVENPOS)*9
        'STEP THREE, USE CHARACTER MODULUS TO LOOK UP PAIR
        Dim LeftRight As Boolean = True
        Dim oddTotal As Integer = 0
        Dim evenTotal As Integer = 0
        Dim n As Integer = 0
        For n = Me.UPCEANSupplement.Length - 1 To 0 Step -1
            If LeftRight Then
                oddTotal = oddTotal + ToInt32(Me.UPCEANSupplement.Substring(n, 1))
            Else
                evenTotal = evenTotal + ToInt32(Me.UPCEANSupplement.Substring(n, 1))
            End If
            LeftRight = Not LeftRight
        Next
        ' For "52495": odd total 5 + 4 + 5 = 14 and even total 9 + 2 = 11, so 14 × 3 + 11 × 9 =
        ' 141, and digit 1 indexes fiveSuplement.
        evenTotal = (oddTotal * 3) + (evenTotal * 9)
        Dim CheckTotal As String = evenTotal.ToString()

        Dim supplementParity As String = Me.fiveSuplement(ToInt32(CheckTotal.Substring(CheckTotal.Length - 1)))

        'DRAW LEFTSIDE OF BARCODE
        'GUARDPATTERN
        Dim TempDisplayPattern As String = ""
        Dim TempDisplayString As String = ""
        Dim supplementSetTable()() As String = setUPCEOdd
        Dim CharValue As Integer = 0

        TempDisplayPattern = "bwb"
        TempDisplayString = "112"
        Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)

        For loopA As Integer = 0 To 4
            supplementSetTable = setUPCEOdd
            ' Each parity letter "E" picks the even table for that digit; anything else uses the
            ' odd table.
            If supplementParity.Substring(loopA, 1) = "E" Then
                supplementSetTable = setUPCEEven
            End If
            TempDisplayPattern = "wbwb"
            CharValue = findChar(supplementSetTable, Me.UPCEANSupplement.Substring(loopA, 1))
            TempDisplayString = supplementSetTable(CharValue)(1)
            Me.DrawBar(grfx, TempDisplayPattern, TempDisplayString, True)
            If loopA < 4 Then 'only draw if not last bar
                Me.DrawBar(grfx, "wb", "11", True) 'DRAW LEFT SIDE GUARD
            End If
        Next

        ' Restoring here keeps later drawing, such as bottom text and bearer bars, at the main
        ' symbol's margin and height.
        Me.topMarginPixels = myTopMarginPixels
        Me.barHeightPixels = myBarHeightPixels
    End Sub

#End Region

#Region "FontMeasurement"

    ''' <summary>
    ''' Rebuilds textFont from hrFont for the Graphics page unit and dpi, and sets HRTextFontHeight.
    ''' Inch mode keeps the point size. Other modes convert to pixels as size × 96 ÷ 72 × max(1, dpi
    ''' ÷ 96), truncated: size 10 at 600 dpi gives 83 px.
    ''' </summary>
    Friend Sub SetHRTextFont(ByVal grfx As Graphics, ByVal fltResolution As Single)

        ' The old font is disposed first, so repeated renders do not leak font handles.
        If textFont IsNot Nothing Then textFont.Dispose()

        If grfx.PageUnit = GraphicsUnit.Inch Then
            Try
                textFont = New Font(hrFont.Name, hrFont.Size, hrFont.Style)
            Catch 'Invalid font error
                ' If the family name cannot be loaded, Arial at the requested size in points
                ' stands in.
                textFont = New Font("Arial", hrFont.Size)
            End Try
        Else
            Dim hrFontSizeLocal As Single = hrFont.Size
            Dim newfscale As Single = 72 / hrFontSizeLocal
            Dim newPixelScale As Single = fltResolution / 96
            ' Below 96 dpi no shrinking is applied; the 96 dpi pixel size is the smallest used.
            If newPixelScale < 1 Then newPixelScale = 1
            Dim newSize As Single = Fix(96 / newfscale * newPixelScale)
            'pt = 1/72 in         a pt value cannot be reduced
            'use drawing units where pt size can be reduced
            Try
                textFont = New Font(hrFont.Name, newSize, hrFont.Style, GraphicsUnit.Pixel)
            Catch
                textFont = New Font("Arial", newSize, GraphicsUnit.Pixel)
            End Try
        End If

        ' Pixel mode: line height at the dpi, truncated, plus descent, so text rectangles and
        ' canvas height use whole pixels.
        If grfx.PageUnit = GraphicsUnit.Pixel Then
            HRTextFontHeight = CInt(Fix(textFont.GetHeight(fltResolution)))
            HRTextFontHeight += GetFontDecentInPixels(textFont)
        Else
            ' Other units: inches from the family's line spacing and em height at textFont's size,
            ' as for the caption fonts.
            Dim fntLineSpacing As Single = textFont.FontFamily.GetLineSpacing(textFont.Style)
            Dim fntEmHeight As Single = textFont.FontFamily.GetEmHeight(textFont.Style)
            Dim FontSize As Single = textFont.Size
            'FontHeight = LineSpaceing * [(FontSizeInPoints / 72) / EmHeight]
            HRTextFontHeight = fntLineSpacing * ((FontSize / 72) / fntEmHeight)
        End If
    End Sub

    ''' <summary>
    ''' Measures from the origin with GenericTypographic, which adds no padding. Widths from here
    ''' can therefore be a little smaller than those from MeasureStringOnPageUnits, which uses the
    ''' default format.
    ''' </summary>
    Private Function getStringSize(ByVal grfx As Graphics, ByVal StrToMeasure As String, ByVal StrFont As Font) As SizeF
        Dim sF As StringFormat = StringFormat.GenericTypographic
        Dim pF As New PointF(0, 0)
        Return grfx.MeasureString(StrToMeasure, StrFont, pF, sF)

    End Function

#End Region

End Class
End Namespace
