Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Xml

Namespace MidaDex
''' <summary>
''' The base of the label items. X and Y are the top left corner as shown, W and H the size before
''' rotation, all in inches. The item draws itself turned about its centre by Rotation.
''' </summary>
Public MustInherit Class DDItem
    Inherits DDSubComponent

    Friend Canvas As DDCanvas
    Public Property X As Single = 0.25F
    Public Property Y As Single = 0.25F
    Public Property W As Single = 1.5F
    Public Property H As Single = 0.5F
    Public Overridable Property Rotation As RotationAngles
    ''' <summary>
    ''' Line or border width in points (lines and shapes).
    ''' </summary>
    Public Property Thickness As Single = 1
    Private Shared ReadOnly geometryNames() As String = {"X", "Y", "W", "H", "Rotation"}

    Public Sub New()
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' A 96 dpi surface in pixels on which text and barcodes measure themselves.
    ''' </summary>
    Friend Shared ReadOnly measuring As Graphics = Graphics.FromImage(New Bitmap(1, 1))

    Shared Sub New()
        measuring.PageUnit = GraphicsUnit.Pixel
    End Sub

    ''' <summary>
    ''' The properties kept in the file and edited in the property window.
    ''' </summary>
    Friend MustOverride ReadOnly Property names() As String()

    ''' <summary>
    ''' The object holding the properties in names (the barcode item keeps them in its Barcode).
    ''' </summary>
    Protected Overridable ReadOnly Property propertyOwner() As Object
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' False for items that size themselves to their content.
    ''' </summary>
    Friend Overridable ReadOnly Property resizable() As Boolean
        Get
            Return True
        End Get
    End Property

    Friend ReadOnly Property isTurned() As Boolean
        Get
            Return Rotation = RotationAngles.angle_90 OrElse Rotation = RotationAngles.angle_270
        End Get
    End Property

    ''' <summary>
    ''' The size before rotation, in inches, showing the record at pixelsPerInch.
    ''' </summary>
    Friend Overridable Function size(ByVal record As Integer, ByVal pixelsPerInch As Single) As SizeF
        Return New SizeF(W, H)
    End Function

    ''' <summary>
    ''' The size as shown on the screen now (after rotation).
    ''' </summary>
    Friend Function shownSize() As SizeF
        Dim s As SizeF = size(Canvas.LabelComponent.currentRecord, Canvas.screenPixelsPerInch)
        If isTurned Then Return New SizeF(s.Height, s.Width)
        Return s
    End Function

    ''' <summary>
    ''' Sets the size as shown (after rotation).
    ''' </summary>
    Friend Sub setShownSize(ByVal width As Single, ByVal height As Single)
        If isTurned Then
            W = height : H = width
        Else
            W = width : H = height
        End If
    End Sub

    ''' <summary>
    ''' The text with the record's [Field] values.
    ''' </summary>
    Protected Function fields(ByVal text As String, ByVal record As Integer) As String
        Return Canvas.LabelComponent.replaceFields(text, record)
    End Function

    Friend Overridable Sub draw(ByVal g As Graphics, ByVal pixelsPerInch As Single, ByVal record As Integer)
        Dim s As SizeF = size(record, pixelsPerInch)
        Dim state As GraphicsState = g.Save()
        Dim shown As SizeF = s
        If isTurned Then shown = New SizeF(s.Height, s.Width)
        g.TranslateTransform((X + shown.Width / 2) * pixelsPerInch, (Y + shown.Height / 2) * pixelsPerInch)
        g.RotateTransform(CInt(Rotation) * 90)
        drawContent(g, New RectangleF(-s.Width * pixelsPerInch / 2, -s.Height * pixelsPerInch / 2, s.Width * pixelsPerInch, s.Height * pixelsPerInch), pixelsPerInch, record)
        g.Restore(state)
    End Sub

    ''' <summary>
    ''' Draws the item unturned into r (centred on the origin).
    ''' </summary>
    Protected MustOverride Sub drawContent(ByVal g As Graphics, ByVal r As RectangleF, ByVal pixelsPerInch As Single, ByVal record As Integer)

    Public Overrides Sub showPropertyWindow()
        Using f As New frmItemProperties(Me, Canvas.units)
            If f.ShowDialog(Canvas.FindForm()) = DialogResult.OK Then Canvas.changing() : f.apply() : Canvas.changed()
        End Using
    End Sub

#Region "XML"
    ''' <summary>
    ''' Appends &lt;Item type="class"&gt; with one element per property.
    ''' </summary>
    Friend Sub writeXml(ByVal parent As XmlNode)
        Dim el As XmlElement = parent.OwnerDocument.CreateElement("Item")
        el.SetAttribute("type", Me.GetType().Name)
        writeProperties(Me, geometryNames, el)
        writeProperties(propertyOwner, names, el)
        parent.AppendChild(el)
    End Sub

    Friend Sub readXml(ByVal el As XmlNode)
        readProperties(Me, geometryNames, el)
        readProperties(propertyOwner, names, el)
    End Sub

    ''' <summary>
    ''' The item alone as XML.
    ''' </summary>
    Friend Function toXml() As XmlElement
        Dim doc As New XmlDocument()
        writeXml(doc.AppendChild(doc.CreateElement("Items")))
        Return CType(doc.DocumentElement.FirstChild, XmlElement)
    End Function

    ''' <summary>
    ''' A new item of the kind named by an &lt;Item&gt; element, not yet read from it.
    ''' </summary>
    Friend Shared Function fromXml(ByVal el As XmlNode) As DDItem
        Return CType(Activator.CreateInstance(Type.GetType("MidaDex." & el.Attributes("type").Value)), DDItem)
    End Function

    Private Shared Sub writeProperties(ByVal owner As Object, ByVal propertyNames() As String, ByVal el As XmlElement)
        For Each name As String In propertyNames
            Dim value As Object = CallByName(owner, name, CallType.Get)
            If value Is Nothing Then Continue For
            Dim text As String
            If TypeOf value Is Image Then
                Using stream As New IO.MemoryStream()
                    CType(value, Image).Save(stream, Imaging.ImageFormat.Png)
                    text = Convert.ToBase64String(stream.ToArray())
                End Using
            Else
                text = TypeDescriptor.GetConverter(value).ConvertToInvariantString(value)
            End If
            el.AppendChild(el.OwnerDocument.CreateElement(name)).InnerText = text
        Next
    End Sub

    Private Shared Sub readProperties(ByVal owner As Object, ByVal propertyNames() As String, ByVal el As XmlNode)
        For Each name As String In propertyNames
            Dim node As XmlNode = el(name)
            If node Is Nothing Then Continue For
            Dim type As Type = owner.GetType().GetProperty(name).PropertyType
            Dim value As Object
            If type Is GetType(Image) Then
                value = New Bitmap(New IO.MemoryStream(Convert.FromBase64String(node.InnerText)))
            Else
                value = TypeDescriptor.GetConverter(type).ConvertFromInvariantString(node.InnerText)
            End If
            CallByName(owner, name, CallType.Let, value)
        Next
    End Sub
#End Region

End Class
End Namespace
