Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Xml

Namespace MidaDex
''' <summary>
''' The label area of a document: it draws the label and its items and handles the mouse.
''' </summary>
Public Class DDCanvas
    Inherits DDSubComponent

    Public RenderingMethod As RenderingMethods = RenderingMethods.HighQuality
    Friend LabelComponent As LabelComponent
    Private mShowGridLines As Boolean
    ''' <summary>
    ''' The items in z-order (the last on top) and the selection (the first is the primary).
    ''' </summary>
    Private items As New List(Of DDComponent)
    Private selection As New List(Of DDComponent)
    Private dragging, dragMoved As Boolean
    Private dragFrom As PointF

    Public Sub New(ByVal owner As LabelComponent)
        LabelComponent = owner
        Me.BackColor = Color.White
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
    End Sub

    ''' <summary>
    ''' The selected items (1-based), the primary first.
    ''' </summary>
    Public ReadOnly Property selectedDDComponents() As Collection
        Get
            Return toCollection(selection)
        End Get
    End Property

    ''' <summary>
    ''' The items (1-based) in z-order, the front one last.
    ''' </summary>
    Public ReadOnly Property containedDDComponents() As Collection
        Get
            Return toCollection(items)
        End Get
    End Property

    Private Shared Function toCollection(ByVal list As List(Of DDComponent)) As Collection
        toCollection = New Collection()
        For Each c As DDComponent In list
            toCollection.Add(c)
        Next
    End Function

    Private ReadOnly Property mainWindow() As frmMidaDexMain
        Get
            Return CType(FindForm().MdiParent, frmMidaDexMain)
        End Get
    End Property

    Public ReadOnly Property isClipboardFull() As Boolean
        Get
            Return mainWindow.globalxmlClipboard IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property canExecuteAnEvenSpacingOperation() As Boolean
        Get
            Return selection.Count >= 3
        End Get
    End Property

    Public Property showGridLines() As Boolean
        Get
            Return mShowGridLines
        End Get
        Set(ByVal value As Boolean)
            mShowGridLines = value
            Invalidate()
        End Set
    End Property

    Friend ReadOnly Property units() As supportedUnits
        Get
            Return LabelComponent.DesignSpace.units
        End Get
    End Property

    Friend ReadOnly Property screenPixelsPerInch() As Single
        Get
            Return 96 * LabelComponent.DesignSpace.Zoom
        End Get
    End Property

#Region "Drawing"
    ''' <summary>
    ''' Draws the label with its items showing the given record (1-based), its top left corner at
    ''' the origin of g, at pixelsPerInch. Used for the screen, printing and export. g's PageUnit
    ''' must be Pixel (its transform may move or scale the label).
    ''' </summary>
    Public Sub drawLabel(ByVal g As Graphics, ByVal pixelsPerInch As Single, ByVal record As Integer)
        Dim state As GraphicsState = g.Save()
        If RenderingMethod = RenderingMethods.HighQuality Then
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
        Else
            g.SmoothingMode = SmoothingMode.HighSpeed
            g.TextRenderingHint = TextRenderingHint.SingleBitPerPixelGridFit
            g.InterpolationMode = InterpolationMode.NearestNeighbor
        End If
        With LabelComponent.PrintingLayout.LabelStockDefinition
            g.FillRectangle(Brushes.White, 0, 0, .LabelWidth * pixelsPerInch, .LabelHeight * pixelsPerInch)
        End With
        For Each c As DDComponent In items
            c.Item.draw(g, pixelsPerInch, record)
        Next
        g.Restore(state)
    End Sub

    ''' <summary>
    ''' The label, then (on the screen only) the grid and the selection frames, the primary in red.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim ppi As Single = screenPixelsPerInch
        drawLabel(e.Graphics, ppi, LabelComponent.currentRecord)
        If mShowGridLines Then
            Dim gridStep As Single = 0.5F / 2.54F * ppi
            If units = supportedUnits.inch Then gridStep = 0.25F * ppi
            Using pen As New Pen(Color.LightSteelBlue)
                For x As Single = gridStep To Width Step gridStep
                    e.Graphics.DrawLine(pen, x, 0, x, Height)
                Next
                For y As Single = gridStep To Height Step gridStep
                    e.Graphics.DrawLine(pen, 0, y, Width, y)
                Next
            End Using
        End If
        For Each c As DDComponent In selection
            Using pen As New Pen(Color.Blue)
                If c Is selection(0) Then pen.Color = Color.Red
                pen.DashStyle = DashStyle.Dash
                e.Graphics.DrawRectangle(pen, c.X * ppi - 1, c.Y * ppi - 1, c.Width * ppi + 2, c.Height * ppi + 2)
            End Using
        Next
    End Sub
#End Region

#Region "Mouse"
    ''' <summary>
    ''' Click selects the item under the mouse (the top one), Ctrl+click adds or removes it, a click
    ''' on the empty label clears the selection; pressing on a selected item starts a drag.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Dim ppi As Single = screenPixelsPerInch
        Dim pt As New PointF(e.X / ppi, e.Y / ppi)
        Dim hit As DDComponent = Nothing
        For Each c As DDComponent In items
            If RectangleF.Inflate(c.Bounds, 3 / ppi, 3 / ppi).Contains(pt) Then hit = c
        Next
        If (ModifierKeys And Keys.Control) = Keys.Control Then
            If hit IsNot Nothing AndAlso Not selection.Remove(hit) Then selection.Add(hit)
        ElseIf hit Is Nothing Then
            selection.Clear()
        ElseIf Not selection.Contains(hit) Then
            selection.Clear()
            selection.Add(hit)
        End If
        dragging = e.Button = MouseButtons.Left AndAlso selection.Contains(hit)
        dragMoved = False
        dragFrom = pt
        changed()
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If Not dragging Then Exit Sub
        Dim ppi As Single = screenPixelsPerInch
        Dim pt As New PointF(e.X / ppi, e.Y / ppi)
        If Not dragMoved Then
            If Math.Abs(pt.X - dragFrom.X) * ppi < 3 AndAlso Math.Abs(pt.Y - dragFrom.Y) * ppi < 3 Then Exit Sub
            LabelComponent.DesignSpace.saveUndoState()
            dragMoved = True
        End If
        For Each c As DDComponent In selection
            c.X += pt.X - dragFrom.X
            c.Y += pt.Y - dragFrom.Y
        Next
        dragFrom = pt
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If dragMoved Then LabelComponent.DesignSpace.refreshMainWindow()
        dragging = False
        dragMoved = False
    End Sub
#End Region

#Region "Changes"
    ''' <summary>
    ''' Called before a change of the label: the undo snapshot. changed() follows the change.
    ''' </summary>
    Friend Sub changing()
        LabelComponent.DesignSpace.saveUndoState()
    End Sub

    ''' <summary>
    ''' Called after a change of the label or of the selection: redraw and main window refresh.
    ''' </summary>
    Friend Sub changed()
        Invalidate()
        LabelComponent.DesignSpace.refreshMainWindow()
    End Sub

    ''' <summary>
    ''' changing() before a change of the selected items; False (and no change) while none is
    ''' selected.
    ''' </summary>
    Private Function changingSelected() As Boolean
        If selection.Count = 0 Then Return False
        changing()
        Return True
    End Function

    ''' <summary>
    ''' Puts an item on top of the label, read from node when one is given. An item the user
    ''' adds (byUser) is a change of the label and becomes the selection.
    ''' </summary>
    Private Function addItem(ByVal item As DDItem, ByVal node As XmlNode, ByVal byUser As Boolean) As DDComponent
        item.Canvas = Me
        If node IsNot Nothing Then item.readXml(node)
        Dim c As New DDComponent()
        c.DdSubComponent1 = item
        If byUser Then changing()
        items.Add(c)
        If byUser Then
            selection.Clear()
            selection.Add(c)
            changed()
        End If
        Return c
    End Function

    Public Sub addText()
        addItem(New DDText(), Nothing, True)
    End Sub

    ''' <summary>
    ''' Asks for a picture; it is kept in the label, at its own size.
    ''' </summary>
    Public Sub addImage()
        Using dlg As New OpenFileDialog()
            dlg.Filter = DDImage.pictureFilter
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim item As New DDImage()
            item.Picture = DDImage.loadPicture(dlg.FileName)
            item.W = item.Picture.Width / item.Picture.HorizontalResolution
            item.H = item.Picture.Height / item.Picture.VerticalResolution
            addItem(item, Nothing, True)
        End Using
    End Sub

    Public Sub addBarcode_Linear()
        addItem(New DDBarcode(), Nothing, True)
    End Sub

    ''' <summary>
    ''' A diagonal line.
    ''' </summary>
    Public Sub addLine()
        Dim line As New DDLine()
        line.Diagonal = True
        line.W = 1
        line.H = 1
        addItem(line, Nothing, True)
    End Sub

    ''' <summary>
    ''' A straight line: angle_0 horizontal, angle_90 vertical.
    ''' </summary>
    Public Sub addLine(ByVal angle As RotationAngles)
        Dim line As New DDLine()
        line.Rotation = angle
        addItem(line, Nothing, True)
    End Sub

    ''' <summary>
    ''' An ellipse or a rectangle; with a node it is rebuilt from that XML. byUser: a change of the
    ''' label by the user (undo, selection); False just places it.
    ''' </summary>
    Public Sub addShape(ByVal node As XmlNode, ByVal shape As DDShapes, ByVal byUser As Boolean)
        Dim item As New DDShape()
        item.Shape = shape
        addItem(item, node, byUser)
    End Sub

    ''' <summary>
    ''' Turns each selected item about its centre: angle_90 clockwise, angle_270 counter-clockwise,
    ''' angle_180 upside down.
    ''' </summary>
    Public Sub rotateSelected(ByVal angle As RotationAngles)
        If Not changingSelected() Then Exit Sub
        For Each c As DDComponent In selection
            Dim centre As New PointF(c.X + c.Width / 2, c.Y + c.Height / 2)
            c.Item.Rotation = CType((c.Item.Rotation + angle) Mod 4, RotationAngles)
            c.X = centre.X - c.Width / 2
            c.Y = centre.Y - c.Height / 2
        Next
        changed()
    End Sub

    Public Sub bringSelectedToFront()
        If changingSelected() Then orderSelected(True) : changed()
    End Sub

    Public Sub sendSelectedToBack()
        If changingSelected() Then orderSelected(False) : changed()
    End Sub

    Public Sub bringSelectedForeward()
        If changingSelected() Then stepOrder(1) : changed()
    End Sub

    Public Sub sendSelectedBackward()
        If changingSelected() Then stepOrder(-1) : changed()
    End Sub

    ''' <summary>
    ''' Puts the selected items, in their order, on top (front) or at the bottom.
    ''' </summary>
    Private Sub orderSelected(ByVal front As Boolean)
        Dim moved As New List(Of DDComponent)
        For Each c As DDComponent In items.ToArray()
            If selection.Contains(c) Then items.Remove(c) : moved.Add(c)
        Next
        If front Then items.AddRange(moved) Else items.InsertRange(0, moved)
    End Sub

    ''' <summary>
    ''' Moves each selected item one place up (1) or down (-1) past an unselected neighbour.
    ''' </summary>
    Private Sub stepOrder(ByVal direction As Integer)
        Dim first As Integer = 1, last As Integer = items.Count - 1
        If direction > 0 Then first = items.Count - 2 : last = 0
        For i As Integer = first To last Step -direction
            Dim other As DDComponent = items(i + direction)
            If selection.Contains(items(i)) AndAlso Not selection.Contains(other) Then
                items(i + direction) = items(i)
                items(i) = other
            End If
        Next
    End Sub

    Public Function getPrimarySelectedComponent() As DDComponent
        Return selection(0)
    End Function

    Public Sub alignHorizontalTopto(ByVal primary As DDComponent)
        align(primary, -1, 0)
    End Sub

    Public Sub alignHorizontalMiddleto(ByVal primary As DDComponent)
        align(primary, -1, 0.5)
    End Sub

    Public Sub alignHorizontalBottomto(ByVal primary As DDComponent)
        align(primary, -1, 1)
    End Sub

    Public Sub alignVerticalLeftto(ByVal primary As DDComponent)
        align(primary, 0, -1)
    End Sub

    Public Sub alignVerticalMiddleto(ByVal primary As DDComponent)
        align(primary, 0.5, -1)
    End Sub

    Public Sub alignVerticalRightto(ByVal primary As DDComponent)
        align(primary, 1, -1)
    End Sub

    Public Sub alignCenterto(ByVal primary As DDComponent)
        align(primary, 0.5, 0.5)
    End Sub

    ''' <summary>
    ''' Moves the selected items to the primary: fx/fy 0 = left/top edges, 0.5 = centres,
    ''' 1 = right/bottom edges, -1 = that direction unchanged.
    ''' </summary>
    Private Sub align(ByVal primary As DDComponent, ByVal fx As Single, ByVal fy As Single)
        If Not changingSelected() Then Exit Sub
        For Each c As DDComponent In selection
            If fx >= 0 Then c.X = primary.X + fx * (primary.Width - c.Width)
            If fy >= 0 Then c.Y = primary.Y + fy * (primary.Height - c.Height)
        Next
        changed()
    End Sub

    Public Sub spaceHorizontal()
        space(True)
    End Sub

    Public Sub spaceVertical()
        space(False)
    End Sub

    ''' <summary>
    ''' The first and the last selected item (by centre) stay; the others are placed between them
    ''' with equal gaps.
    ''' </summary>
    Private Sub space(ByVal horizontal As Boolean)
        If Not changingSelected() Then Exit Sub
        Dim n As Integer = selection.Count
        Dim starts(n - 1), lengths(n - 1), centres(n - 1), total As Single, order(n - 1) As Integer
        For i As Integer = 0 To n - 1
            Dim r As RectangleF = selection(i).Bounds
            If horizontal Then starts(i) = r.X : lengths(i) = r.Width Else starts(i) = r.Y : lengths(i) = r.Height
            centres(i) = starts(i) + lengths(i) / 2
            total += lengths(i)
            order(i) = i
        Next
        Array.Sort(centres, order)
        Dim at As Single = starts(order(0))
        Dim gap As Single = (starts(order(n - 1)) + lengths(order(n - 1)) - at - total) / (n - 1)
        For Each i As Integer In order
            If horizontal Then selection(i).X = at Else selection(i).Y = at
            at += lengths(i) + gap
        Next
        changed()
    End Sub

    Public Sub selectAll()
        selection = New List(Of DDComponent)(items)
        changed()
    End Sub

    ''' <summary>
    ''' The selected items as &lt;Items&gt; XML (as in the label file), in z-order; it is put in the
    ''' main window's clipboard at once, so that its paste commands turn on.
    ''' </summary>
    Public Function copy() As XmlNode
        Dim doc As New XmlDocument()
        Dim list As XmlNode = doc.AppendChild(doc.CreateElement("Items"))
        For Each c As DDComponent In items
            If selection.Contains(c) Then c.Item.writeXml(list)
        Next
        mainWindow.globalxmlClipboard = list
        LabelComponent.DesignSpace.refreshMainWindow()
        Return list
    End Function

    ''' <summary>
    ''' Adds the items of copy()'s XML (from any label) a little below and right of where they were,
    ''' and selects them.
    ''' </summary>
    Public Sub paste(ByVal node As XmlNode)
        changing()
        selection.Clear()
        For Each el As XmlNode In node.SelectNodes("Item")
            Dim c As DDComponent = addItem(DDItem.fromXml(el), el, False)
            c.X += 0.125F
            c.Y += 0.125F
            selection.Add(c)
        Next
        changed()
    End Sub

    Public Sub deleteSelected()
        If Not changingSelected() Then Exit Sub
        For Each c As DDComponent In selection
            items.Remove(c)
        Next
        selection.Clear()
        changed()
    End Sub
#End Region

    Public Overrides Sub showPropertyWindow()
        LabelComponent.PrintingLayout.LabelStockDefinition.ShowDialog(True, units, LabelComponent.PrintingLayout.printerName)
    End Sub

    Public Sub writeXml(ByVal parent As XmlElement)
        Dim list As XmlNode = parent.AppendChild(parent.OwnerDocument.CreateElement("Items"))
        For Each c As DDComponent In items
            c.Item.writeXml(list)
        Next
    End Sub

    ''' <summary>
    ''' Replaces the items with those in the &lt;Items&gt; of parent.
    ''' </summary>
    Public Sub readXml(ByVal parent As XmlElement)
        disposeItems()
        selection.Clear()
        For Each el As XmlNode In parent("Items").SelectNodes("Item")
            addItem(DDItem.fromXml(el), el, False)
        Next
        Invalidate()
    End Sub

    Private Sub disposeItems()
        For Each c As DDComponent In items
            c.DdSubComponent1.Dispose()
        Next
        items.Clear()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then disposeItems()
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
