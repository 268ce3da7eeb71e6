Imports MidaDex.Windows.Forms.LinearBarCode

Namespace MidaDex
''' <summary>
''' Text with [Field] placeholders; it sizes itself to the text.
''' </summary>
Public Class DDText
    Inherits DDItem

    Public Sub New()
        Text = "Text"
        Font = New Font("Arial", 12)
    End Sub

    Friend Overrides ReadOnly Property names() As String()
        Get
            Return {"Text", "Font", "ForeColor"}
        End Get
    End Property

    Friend Overrides ReadOnly Property resizable() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The font in world units at pixelsPerInch.
    ''' </summary>
    Private Function scaledFont(ByVal pixelsPerInch As Single) As Font
        Return New Font(Font.FontFamily, Font.SizeInPoints * pixelsPerInch / 72, Font.Style, GraphicsUnit.World)
    End Function

    Private Function shownText(ByVal record As Integer) As String
        Dim s As String = fields(Text, record)
        If s = "" Then Return " "
        Return s
    End Function

    Friend Overrides Function size(ByVal record As Integer, ByVal pixelsPerInch As Single) As SizeF
        Using f As Font = scaledFont(pixelsPerInch)
            Dim s As SizeF = measuring.MeasureString(shownText(record), f)
            Return New SizeF(s.Width / pixelsPerInch, s.Height / pixelsPerInch)
        End Using
    End Function

    Protected Overrides Sub drawContent(ByVal g As Graphics, ByVal r As RectangleF, ByVal pixelsPerInch As Single, ByVal record As Integer)
        Using f As Font = scaledFont(pixelsPerInch), brush As New SolidBrush(ForeColor)
            g.DrawString(shownText(record), f, brush, r.Location)
        End Using
    End Sub

End Class

''' <summary>
''' A picture, kept in the label file.
''' </summary>
Public Class DDImage
    Inherits DDItem

    Public Property Picture As Image
    Friend Const pictureFilter As String = "Pictures|*.png;*.bmp;*.jpg;*.jpeg;*.gif;*.tif;*.tiff|All files (*.*)|*.*"

    Friend Overrides ReadOnly Property names() As String()
        Get
            Return {"Picture"}
        End Get
    End Property

    ''' <summary>
    ''' A copy of the picture in a file (the file is not kept open), 96 dpi when the file tells none.
    ''' </summary>
    Friend Shared Function loadPicture(ByVal path As String) As Image
        Using img As Image = Image.FromFile(path)
            Dim copy As New Bitmap(img)
            If img.HorizontalResolution > 0 Then copy.SetResolution(img.HorizontalResolution, img.VerticalResolution) Else copy.SetResolution(96, 96)
            Return copy
        End Using
    End Function

    Protected Overrides Sub drawContent(ByVal g As Graphics, ByVal r As RectangleF, ByVal pixelsPerInch As Single, ByVal record As Integer)
        If Picture IsNot Nothing Then g.DrawImage(Picture, r)
    End Sub

End Class

''' <summary>
''' A line: corner to corner when Diagonal, else across the middle (horizontal; vertical when
''' turned by 90 degrees).
''' </summary>
Public Class DDLine
    Inherits DDItem

    Public Property Diagonal As Boolean

    Public Sub New()
        H = 0.1F
    End Sub

    Friend Overrides ReadOnly Property names() As String()
        Get
            Return {"Diagonal", "Thickness", "ForeColor"}
        End Get
    End Property

    Protected Overrides Sub drawContent(ByVal g As Graphics, ByVal r As RectangleF, ByVal pixelsPerInch As Single, ByVal record As Integer)
        Using pen As New Pen(ForeColor, Thickness * pixelsPerInch / 72)
            If Diagonal Then
                g.DrawLine(pen, r.Left, r.Top, r.Right, r.Bottom)
            Else
                g.DrawLine(pen, r.Left, 0, r.Right, 0)
            End If
        End Using
    End Sub

End Class

''' <summary>
''' An ellipse or a rectangle with a border (ForeColor, Thickness) and a fill (BackColor;
''' transparent for none).
''' </summary>
Public Class DDShape
    Inherits DDItem

    Public Property Shape As DDShapes

    Public Sub New()
        BackColor = Color.Transparent
        H = 1
    End Sub

    Friend Overrides ReadOnly Property names() As String()
        Get
            Return {"Shape", "Thickness", "ForeColor", "BackColor"}
        End Get
    End Property

    Protected Overrides Sub drawContent(ByVal g As Graphics, ByVal r As RectangleF, ByVal pixelsPerInch As Single, ByVal record As Integer)
        Using brush As New SolidBrush(BackColor), pen As New Pen(ForeColor, Thickness * pixelsPerInch / 72)
            If Shape = DDShapes.Ellipse Then
                If BackColor.A > 0 Then g.FillEllipse(brush, r)
                If Thickness > 0 Then g.DrawEllipse(pen, r.X, r.Y, r.Width, r.Height)
            Else
                If BackColor.A > 0 Then g.FillRectangle(brush, r)
                If Thickness > 0 Then g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height)
            End If
        End Using
    End Sub

End Class

''' <summary>
''' A linear barcode: a Barcode (Code 39 in this free edition) drawn with PaintOnGraphics, its data
''' with the record's [Field] values; it sizes itself and turns with the Barcode's own rotation.
''' </summary>
Public Class DDBarcode
    Inherits DDItem

    ''' <summary>
    ''' Its constructor shows the once-a-day free-edition notice.
    ''' </summary>
    Friend Barcode1 As New Barcode()

    Public Sub New()
        Barcode1.Visible = False
        Barcode1.DataToEncode = "123456"
    End Sub

    Friend Overrides ReadOnly Property names() As String()
        Get
            Return {"SymbologyID", "DataToEncode", "CheckCharacter", "CheckCharacterInText", "ShowText", "ShowTextLocation", "CaptionAbove", "CaptionBelow", _
                    "XDimensionCM", "LeftMarginCM", "TopMarginCM", "BarHeightCM", "NarrowToWideRatio", "Font", "ForeColor", "TextFontColor", "BackColor"}
        End Get
    End Property

    Protected Overrides ReadOnly Property propertyOwner() As Object
        Get
            Return Barcode1
        End Get
    End Property

    Friend Overrides ReadOnly Property resizable() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides Property Rotation() As RotationAngles
        Get
            Return CType(Barcode1.RotationAngle, RotationAngles)
        End Get
        Set(ByVal value As RotationAngles)
            Barcode1.RotationAngle = CType(value, Global.MidaDex.Windows.Forms.LinearBarCode.RotationAngles)
        End Set
    End Property

    ''' <summary>
    ''' Paints the barcode for the record with its top left corner at the origin of g, in g's
    ''' device pixels (PaintOnGraphics works at g.DpiX).
    ''' </summary>
    Private Sub paint(ByVal g As Graphics, ByVal record As Integer)
        Dim data As String = Barcode1.DataToEncode
        Barcode1.DataToEncode = fields(data, record)
        Barcode1.PaintOnGraphics(g, 0, 0)
        Barcode1.DataToEncode = data
    End Sub

    ''' <summary>
    ''' Measured at 96 dpi, as on the screen.
    ''' </summary>
    Friend Overrides Function size(ByVal record As Integer, ByVal pixelsPerInch As Single) As SizeF
        paint(measuring, record)
        Return New SizeF(Barcode1.CanvasSize.Width / measuring.DpiX, Barcode1.CanvasSize.Height / measuring.DpiX)
    End Function

    Friend Overrides Sub draw(ByVal g As Graphics, ByVal pixelsPerInch As Single, ByVal record As Integer)
        Dim state As Drawing2D.GraphicsState = g.Save()
        g.TranslateTransform(X * pixelsPerInch, Y * pixelsPerInch)
        g.ScaleTransform(pixelsPerInch / g.DpiX, pixelsPerInch / g.DpiY)
        paint(g, record)
        g.Restore(state)
    End Sub

    Protected Overrides Sub drawContent(ByVal g As Graphics, ByVal r As RectangleF, ByVal pixelsPerInch As Single, ByVal record As Integer)
    End Sub

    ''' <summary>
    ''' The Barcode's own properties dialog; a change goes through the undo stack.
    ''' </summary>
    Public Overrides Sub showPropertyWindow()
        Dim before As Xml.XmlElement = toXml()
        Barcode1.ShowPropertiesDialogBox(Canvas.units)
        Dim after As Xml.XmlElement = toXml()
        If after.OuterXml = before.OuterXml Then Exit Sub
        readXml(before)
        Canvas.changing()
        readXml(after)
        Canvas.changed()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then Barcode1.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
