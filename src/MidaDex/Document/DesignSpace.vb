Imports System.Xml

Namespace MidaDex
''' <summary>
''' The scrolling grey area of a document that holds the label's canvas at the current zoom.
''' </summary>
Public Class DesignSpace
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The zoom steps; the main window compares with the first and the last exactly.
    ''' </summary>
    Private Shared ReadOnly zoomLevels() As Single = {0.1F, 0.25F, 0.5F, 0.75F, 1.0F, 1.5F, 2.0F, 3.0F, 4.0F, 6.0F, 8.0F, 12.0F, 16.0F}
    Private Const canvasMargin As Integer = 20

    Public LabelComponent1 As LabelComponent
    Private mZoom As Single = 1.0F
    Private mUnits As supportedUnits = supportedUnits.inch
    Private undoList As New Stack(Of String)
    Private redoList As New Stack(Of String)

    Public Sub New()
        Me.AutoScroll = True
        Me.BackColor = Color.DarkGray
        LabelComponent1 = New LabelComponent(Me)
        Me.Controls.Add(LabelComponent1.DDCanvas1)
        layoutCanvas()
    End Sub

    ''' <summary>
    ''' The units of the property windows and dialogs; the grid follows them.
    ''' </summary>
    Public Property units() As supportedUnits
        Get
            Return mUnits
        End Get
        Set(ByVal value As supportedUnits)
            mUnits = value
            LabelComponent1.DDCanvas1.Invalidate()
        End Set
    End Property

    Public Property Zoom() As Single
        Get
            Return mZoom
        End Get
        Set(ByVal value As Single)
            mZoom = value
            layoutCanvas()
        End Set
    End Property

    Public Sub zoomIn()
        For Each level As Single In zoomLevels
            If level > mZoom Then Zoom = level : Exit Sub
        Next
    End Sub

    Public Sub zoomOut()
        For i As Integer = zoomLevels.Length - 1 To 0 Step -1
            If zoomLevels(i) < mZoom Then Zoom = zoomLevels(i) : Exit Sub
        Next
    End Sub

    ''' <summary>
    ''' Sizes the canvas to the label at the current zoom (96 pixels per inch at 100%) and places it
    ''' in the middle, or at the margin when it is larger than the visible area.
    ''' </summary>
    Friend Sub layoutCanvas()
        Dim canvas As DDCanvas = LabelComponent1.DDCanvas1
        With LabelComponent1.PrintingLayout.LabelStockDefinition
            canvas.Size = New Size(CInt(.LabelWidth * 96 * mZoom), CInt(.LabelHeight * 96 * mZoom))
        End With
        Dim x As Integer = Math.Max(canvasMargin, (ClientSize.Width - canvas.Width) \ 2)
        Dim y As Integer = Math.Max(canvasMargin, (ClientSize.Height - canvas.Height) \ 2)
        canvas.Location = New Point(x + AutoScrollPosition.X, y + AutoScrollPosition.Y)
        AutoScrollMinSize = New Size(canvas.Width + 2 * canvasMargin, canvas.Height + 2 * canvasMargin)
        canvas.Invalidate()
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        If LabelComponent1 IsNot Nothing Then layoutCanvas()
    End Sub

#Region "Undo"
    Public ReadOnly Property undoListCount() As Integer
        Get
            Return undoList.Count
        End Get
    End Property

    Public ReadOnly Property redoListCount() As Integer
        Get
            Return redoList.Count
        End Get
    End Property

    ''' <summary>
    ''' Called before every change: keeps the label as it is now for undo.
    ''' </summary>
    Public Sub saveUndoState()
        undoList.Push(LabelComponent1.toXml().OuterXml)
        redoList.Clear()
    End Sub

    Public Sub undo()
        If undoList.Count = 0 Then Exit Sub
        redoList.Push(LabelComponent1.toXml().OuterXml)
        restore(undoList.Pop())
    End Sub

    Public Sub redo()
        If redoList.Count = 0 Then Exit Sub
        undoList.Push(LabelComponent1.toXml().OuterXml)
        restore(redoList.Pop())
    End Sub

    Private Sub restore(ByVal xml As String)
        Dim doc As New XmlDocument()
        doc.LoadXml(xml)
        LabelComponent1.loadXml(doc.DocumentElement)
        refreshMainWindow()
    End Sub
#End Region

    ''' <summary>
    ''' Brings the main window's menus and toolbars in line with this label.
    ''' </summary>
    Public Sub refreshMainWindow()
        Dim doc As frmMidaDexDocument = CType(FindForm(), frmMidaDexDocument)
        CType(doc.MdiParent, frmMidaDexMain).UpdateMainMenuItemsAndToolBarButtons(True, doc)
        doc.updateLabelControls()
    End Sub

    Public Sub saveToFile(ByVal path As String)
        Dim doc As XmlDocument = LabelComponent1.toXml()
        doc.DocumentElement.SetAttribute("units", units.ToString())
        doc.Save(path)
    End Sub

    Public Sub loadFromFile(ByVal path As String)
        Dim doc As New XmlDocument()
        doc.Load(path)
        If doc.DocumentElement.HasAttribute("units") Then units = CType([Enum].Parse(GetType(supportedUnits), doc.DocumentElement.GetAttribute("units")), supportedUnits)
        LabelComponent1.loadXml(doc.DocumentElement)
        resetHistory()
    End Sub

    ''' <summary>
    ''' A label just made or opened: nothing to undo.
    ''' </summary>
    Friend Sub resetHistory()
        undoList.Clear()
        redoList.Clear()
    End Sub

    ''' <summary>
    ''' Asks for a comma-separated text file with a header row and links it to the label.
    ''' </summary>
    Public Sub linkMoreExternalData()
        Using dlg As New OpenFileDialog()
            dlg.Filter = "Comma-separated text (*.csv;*.txt)|*.csv;*.txt|All files (*.*)|*.*"
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim data As New LinkedData(dlg.FileName)
            saveUndoState()
            If LabelComponent1.ExternalDataSet Is Nothing Then LabelComponent1.ExternalDataSet = New LinkedDataSet()
            LabelComponent1.ExternalDataSet.takeIn(data)
        End Using
        refreshMainWindow()
        LabelComponent1.DDCanvas1.Invalidate()
    End Sub

    ''' <summary>
    ''' Asks for a file and writes the label there as a picture (PNG, BMP, JPEG or GIF) at 300 dpi,
    ''' showing the current record.
    ''' </summary>
    Public Sub exportImage()
        Dim formats() As Imaging.ImageFormat = {Imaging.ImageFormat.Png, Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Jpeg, Imaging.ImageFormat.Gif}
        Using dlg As New SaveFileDialog()
            dlg.Filter = "PNG (*.png)|*.png|BMP (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|GIF (*.gif)|*.gif"
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            With LabelComponent1.PrintingLayout.LabelStockDefinition
                Using picture As New Bitmap(CInt(.LabelWidth * 300), CInt(.LabelHeight * 300))
                    picture.SetResolution(300, 300)
                    Using g As Graphics = Graphics.FromImage(picture)
                        g.PageUnit = GraphicsUnit.Pixel
                        LabelComponent1.DDCanvas1.drawLabel(g, 300, LabelComponent1.currentRecord)
                    End Using
                    picture.Save(dlg.FileName, formats(dlg.FilterIndex - 1))
                End Using
            End With
        End Using
    End Sub

End Class
End Namespace
