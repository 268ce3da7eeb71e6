' Stand-in for the ribbon control library, written only from how the program uses it:
' one control that lays out, paints and hit-tests the orb, the quick-access row, the tab headers
' and the active tab's panels; menus (orb, drop-downs, combo box) are one ContextMenuStrip.
Imports System.Collections.Generic
Imports System.Drawing

Namespace System.Windows.Forms

    Public Class Ribbon
        Inherits Control

        Public Shared CaptionBarHeight As Integer = 24
        Public Event ActiveTabChanged As EventHandler
        Public Event OrbClicked As EventHandler
        ''' <summary>
        ''' Minimized is only stored: no layout or paint code here reads it, so this stub always
        ''' shows the active tab's panels, whereas the library's ribbon collapses to its tab headers
        ''' while Minimized is True.
        ''' </summary>
        Public Property Minimized As Boolean
        Public Property OrbImage As Image
        ''' <summary>
        ''' TabsMargin is only stored: DoLayout always starts the tab headers at x = 4 and just
        ''' below the caption bar, whereas the library's ribbon places its tab row using TabsMargin.
        ''' </summary>
        Public Property TabsMargin As Padding
        Public ReadOnly Property Tabs As RibbonCollection(Of RibbonTab)
        Public ReadOnly Property OrbDropDown As New RibbonOrbDropDown
        Public ReadOnly Property QuickAcessToolbar As New RibbonQuickAccessToolbar
        ''' <summary>
        ''' Only Renderer.ColorTable is read here, for a few fill and border colours, and OnPaint
        ''' draws every part itself, whereas the library's ribbon hands the painting of its parts to
        ''' this renderer.
        ''' </summary>
        Public ReadOnly Property Renderer As New RibbonProfessionalRenderer

        ''' <summary>A drawn element: its rectangle, the object, and whether it is a drop-down arrow part.</summary>
        Private Class Hit
            Public R As Rectangle, O As Object, Arrow As Boolean, Large As Boolean
        End Class

        Private ReadOnly hits As New List(Of Hit)
        Private ReadOnly menu As New ContextMenuStrip
        Private ReadOnly back As Color = Color.FromArgb(245, 245, 245)
        Private _active As RibbonTab
        Private hot As Object, hotArrow As Boolean
        Private menuRect As Rectangle
        Private tabTop, panelTop, rowH As Integer

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            Tabs = New RibbonCollection(Of RibbonTab)(Me)
            OrbDropDown.Up = Me
            QuickAcessToolbar.Up = Me
        End Sub

        ''' <summary>The chosen tab, or the first visible one while none is chosen (or it is hidden).</summary>
        Public Property ActiveTab As RibbonTab
            Get
                If _active IsNot Nothing AndAlso _active.Visible AndAlso Tabs.Contains(_active) Then Return _active
                For Each t In Tabs
                    If t.Visible Then Return t
                Next
                Return Nothing
            End Get
            Set(value As RibbonTab)
                Dim old = ActiveTab
                _active = value
                If value Is old Then Exit Property
                Invalidate()
                RaiseEvent ActiveTabChanged(Me, EventArgs.Empty)
                If old IsNot Nothing Then old.OnActiveChanged()
                If value IsNot Nothing Then value.OnActiveChanged()
            End Set
        End Property

        ''' <summary>The designer sets Anchor and Location; once on a form the ribbon sits at the top.</summary>
        Protected Overrides Sub OnParentChanged(e As EventArgs)
            MyBase.OnParentChanged(e)
            If Parent IsNot Nothing Then Dock = DockStyle.Top
        End Sub

#Region "   Layout "

        Private Function TW(s As String) As Integer
            Return TextRenderer.MeasureText(If(s, ""), Font, Size.Empty, TextFormatFlags.NoPadding).Width
        End Function

        ''' <summary>A caption split at the space that gives the narrowest two lines.</summary>
        Private Function TwoLines(s As String) As String()
            Dim best = New String() {s, ""}, bw = TW(s)
            For i = 1 To s.Length - 2
                If s(i) = " "c Then
                    Dim a = s.Substring(0, i), b = s.Substring(i + 1), w = Math.Max(TW(a), TW(b))
                    If w < bw Then best = New String() {a, b} : bw = w
                End If
            Next
            Return best
        End Function

        Private Function Add(r As Rectangle, o As Object, Optional arrow As Boolean = False, Optional large As Boolean = False) As Hit
            Dim h As New Hit With {.R = r, .O = o, .Arrow = arrow, .Large = large}
            hits.Add(h)
            Return h
        End Function

        Private Shared Function HasArrow(it As RibbonItem) As Boolean
            Return TypeOf it Is RibbonButtonList OrElse (TypeOf it Is RibbonButton AndAlso DirectCast(it, RibbonButton).Style <> RibbonButtonStyle.Normal)
        End Function

        Private Shared Function SmallImageOf(it As RibbonItem) As Image
            Dim b = TryCast(it, RibbonButton)
            Return If(b IsNot Nothing AndAlso b.SmallImage IsNot Nothing, b.SmallImage, it.Image)
        End Function

        ''' <summary>A small item's width; a combo box's text box is kept inside the ribbon when it can be.</summary>
        Private Function SmallWidth(it As RibbonItem, x As Integer) As Integer
            Dim w = TW(it.Caption) + 8 + If(HasArrow(it), 12, 0)
            If TypeOf it Is RibbonCheckBox Then Return w + 16
            Dim c = TryCast(it, RibbonComboBox)
            If c IsNot Nothing Then Return w + Math.Max(60, Math.Min(c.TextBoxWidth, Width - 30 - x - w)) + 14
            Return Math.Max(24, w + If(SmallImageOf(it) Is Nothing, 0, 18))
        End Function

        ''' <summary>Rebuilds every element's rectangle; called before painting and before a click is handled.</summary>
        Private Sub DoLayout()
            hits.Clear()
            rowH = Font.Height + 6
            tabTop = CaptionBarHeight + 1
            panelTop = tabTop + rowH
            Dim x = Add(New Rectangle(2, 2, TW("File") + 20, CaptionBarHeight - 4), OrbDropDown).R.Right + 6
            For Each it In QuickAcessToolbar.Items
                If it.Visible Then
                    Dim w = SmallWidth(it, x)
                    Add(New Rectangle(x, 2, w, CaptionBarHeight - 4), it)
                    x += w + 1
                End If
            Next
            Add(New Rectangle(x, 2, 14, CaptionBarHeight - 4), QuickAcessToolbar, True)
            x = 4
            For Each t In Tabs
                If t.Visible Then
                    Dim w = TW(t.Text) + 16
                    Add(New Rectangle(x, tabTop, w, rowH), t)
                    x += w + 2
                End If
            Next
            Dim tab = ActiveTab
            If tab Is Nothing Then Exit Sub
            Dim panels As New List(Of RibbonPanel)
            For Each p In tab.Panels
                If p.Visible Then panels.Add(p)
            Next
            ' Until the tab fits the ribbon's width, panels from the right are drawn compact (small
            ' rows, button lists folded into their drop-down), then folded into one drop-down each.
            Dim start = hits.Count, n = panels.Count
            For s = 0 To 2 * n
                hits.RemoveRange(start, hits.Count - start)
                x = 2
                For i = 0 To n - 1
                    x += LayPanel(panels(i), x, If(i >= 2 * n - s, 2, If(i >= n - s, 1, 0))) + 2
                Next
                If x <= Width Then Exit For
            Next
        End Sub

        ''' <summary>
        ''' Lays out one panel at x. Level 0: large items take the full height, small ones stack three
        ''' high; 1: every item is small; 2: the panel is one drop-down listing its items.
        ''' </summary>
        Private Function LayPanel(p As RibbonPanel, x0 As Integer, level As Integer) As Integer
            Dim ph = Height - panelTop - 3, capH = Font.Height + 2
            Dim top = panelTop + 3, ch = ph - capH - 3, sh = ch \ 3
            Dim ph0 = Add(Rectangle.Empty, p)
            Dim x = x0 + 3, col = 0, row = 3, compact = level > 0
            If level = 2 Then
                Dim lines = TwoLines(p.Text)
                x += Add(New Rectangle(x, top, Math.Max(TW(lines(0)), TW(lines(1))) + 10, ch), p, True, True).R.Width
            End If
            For Each it In p.Items
                If Not it.Visible OrElse level = 2 OrElse (compact AndAlso TypeOf it Is RibbonSeparator) Then Continue For
                Dim list = TryCast(it, RibbonButtonList)
                Dim small = compact OrElse it.MaxSizeMode < RibbonElementSizeMode.Large OrElse TypeOf it Is RibbonCheckBox OrElse TypeOf it Is RibbonComboBox
                If (list IsNot Nothing AndAlso Not compact) OrElse TypeOf it Is RibbonSeparator OrElse Not small Then
                    x += col : col = 0 : row = 3
                End If
                If TypeOf it Is RibbonSeparator Then
                    Add(New Rectangle(x, top, 6, ch), it)
                    x += 6
                ElseIf list IsNot Nothing AndAlso Not compact Then
                    For Each b In list.Buttons
                        If Not b.Visible Then Continue For
                        If row >= 3 Then x += col : col = 0 : row = 0
                        Dim w = SmallWidth(b, x)
                        Add(New Rectangle(x, top + row * sh, w, sh), b)
                        col = Math.Max(col, w) : row += 1
                    Next
                    x += col : col = 0 : row = 3
                    Add(New Rectangle(x, top, 12, ch), list, True)
                    x += 13
                ElseIf small Then
                    If row >= 3 Then x += col : col = 0 : row = 0
                    Dim w = SmallWidth(it, x)
                    Dim h = Add(New Rectangle(x, top + row * sh, w, sh), it)
                    If HasArrow(it) Then Add(New Rectangle(h.R.Right - 12, h.R.Top, 12, sh), it, True)
                    col = Math.Max(col, w) : row += 1
                Else
                    Dim lines = TwoLines(it.Caption)
                    Dim w = Math.Max(36, Math.Max(TW(lines(0)), TW(lines(1))) + 10) + If(HasArrow(it), 12, 0)
                    Add(New Rectangle(x, top, w, ch), it, False, True)
                    If HasArrow(it) Then Add(New Rectangle(x + w - 12, top, 12, ch), it, True)
                    x += w + 1
                End If
            Next
            x += col
            Dim pw = Math.Max(x + 3 - x0, TW(p.Text) + 10)
            ph0.R = New Rectangle(x0, panelTop + 1, pw, ph)
            p.Rect = ph0.R
            Return pw
        End Function

        Private Function HitAt(pt As Point) As Hit
            For i = hits.Count - 1 To 0 Step -1
                If hits(i).R.Contains(pt) Then Return hits(i)
            Next
            Return Nothing
        End Function

#End Region

#Region "   Painting "

        Private Shared Function Fore(c As Color) As Color
            Return If(c.GetBrightness() < 0.5, Color.White, Color.Black)
        End Function

        Private Shared Sub DrawArrow(g As Graphics, r As Rectangle, c As Color)
            Dim x = r.Left + r.Width \ 2, y = r.Top + r.Height \ 2
            Using b As New SolidBrush(c)
                g.FillPolygon(b, New Point() {New Point(x - 4, y - 2), New Point(x + 4, y - 2), New Point(x, y + 2)})
            End Using
        End Sub

        Private Sub Str(g As Graphics, s As String, r As Rectangle, c As Color, Optional center As Boolean = False)
            TextRenderer.DrawText(g, s, Font, r, c, TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPadding Or TextFormatFlags.EndEllipsis Or
                                  If(center, TextFormatFlags.HorizontalCenter, TextFormatFlags.Left))
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            DoLayout()
            Dim g = e.Graphics, ct = Renderer.ColorTable
            g.Clear(ct.RibbonBackground)
            Using b As New SolidBrush(back)
                g.FillRectangle(b, 0, panelTop, Width, Height - panelTop)
            End Using
            Using border As New Pen(ct.TabBorder)
                For Each h In hits
                    Dim isHot = h.O Is hot AndAlso h.Arrow = hotArrow
                    Dim bg = If(h.R.Top < tabTop, ct.RibbonBackground, back)
                    Dim r = h.R
                    If TypeOf h.O Is RibbonOrbDropDown Then
                        Using b As New SolidBrush(ct.PanelTextBackground)
                            g.FillRectangle(b, r)
                        End Using
                        If OrbImage IsNot Nothing Then g.DrawImage(OrbImage, r.Left + 2, r.Top + 2, 16, 16)
                        Str(g, "File", New Rectangle(r.Left + 18, r.Top, r.Width - 18, r.Height), Fore(ct.PanelTextBackground))
                    ElseIf TypeOf h.O Is RibbonTab Then
                        Dim active = h.O Is ActiveTab
                        If active OrElse isHot Then
                            Using b As New SolidBrush(If(active, back, ct.PanelTextBackgroundSelected))
                                g.FillRectangle(b, r.Left, r.Top, r.Width, r.Height + 1)
                            End Using
                            g.DrawLines(border, New Point() {New Point(r.Left, r.Bottom), r.Location, New Point(r.Right, r.Top), New Point(r.Right, r.Bottom)})
                        End If
                        Str(g, DirectCast(h.O, RibbonTab).Text, r, Fore(If(active, back, ct.RibbonBackground)), True)
                    ElseIf TypeOf h.O Is RibbonPanel AndAlso h.Arrow Then
                        Dim y = r.Top + 2
                        For Each line In TwoLines(DirectCast(h.O, RibbonPanel).Text)
                            Str(g, line, New Rectangle(r.Left, y, r.Width, Font.Height), Color.Black, True)
                            y += Font.Height
                        Next
                        DrawArrow(g, New Rectangle(r.Left, y, r.Width, 12), Color.Black)
                    ElseIf TypeOf h.O Is RibbonPanel Then
                        Dim cr As New Rectangle(r.Left, r.Bottom - Font.Height - 2, r.Width, Font.Height + 2)
                        Dim cb = If(isHot, ct.PanelTextBackgroundSelected, ct.PanelTextBackground)
                        Using b As New SolidBrush(cb)
                            g.FillRectangle(b, cr)
                        End Using
                        g.DrawRectangle(border, r)
                        Str(g, DirectCast(h.O, RibbonPanel).Text, cr, Fore(cb), True)
                    Else
                        DrawItem(g, h, isHot, bg, border)
                    End If
                Next
            End Using
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawItem(g As Graphics, h As Hit, isHot As Boolean, bg As Color, border As Pen)
            Dim r = h.R, it = TryCast(h.O, RibbonItem)
            If it Is Nothing Then
                DrawArrow(g, r, Fore(bg)) ' the quick-access row's drop-down
                Exit Sub
            End If
            Dim fc = If(it.Enabled, Fore(bg), Color.Gray)
            If (isHot AndAlso it.Enabled) OrElse (it.Checked AndAlso TypeOf it Is RibbonButton) Then
                Using b As New SolidBrush(If(it.Checked, Color.FromArgb(255, 206, 120), Color.FromArgb(255, 232, 166)))
                    g.FillRectangle(b, r)
                End Using
                g.DrawRectangle(Pens.DarkGoldenrod, r.Left, r.Top, r.Width - 1, r.Height - 1)
                fc = If(it.Enabled, Color.Black, Color.Gray)
            End If
            If h.Arrow Then
                DrawArrow(g, r, fc)
                Exit Sub
            End If
            If TypeOf it Is RibbonSeparator Then
                g.DrawLine(border, r.Left + 3, r.Top + 2, r.Left + 3, r.Bottom - 2)
            ElseIf TypeOf it Is RibbonCheckBox Then
                Dim box As New Rectangle(r.Left + 3, r.Top + (r.Height - 12) \ 2, 12, 12)
                g.FillRectangle(Brushes.White, box)
                g.DrawRectangle(Pens.Gray, box)
                If it.Checked Then g.DrawLines(New Pen(Color.Black, 2), New Point() {New Point(box.Left + 2, box.Top + 6), New Point(box.Left + 5, box.Top + 9), New Point(box.Left + 10, box.Top + 2)})
                Str(g, it.Caption, New Rectangle(r.Left + 19, r.Top, r.Width - 19, r.Height), fc)
            ElseIf TypeOf it Is RibbonComboBox Then
                Dim c = DirectCast(it, RibbonComboBox), tw0 = TW(c.Caption)
                Str(g, c.Caption, New Rectangle(r.Left + 3, r.Top, tw0, r.Height), fc)
                Dim box As New Rectangle(r.Left + tw0 + 6, r.Top + 2, r.Width - tw0 - 8, r.Height - 4)
                g.FillRectangle(Brushes.White, box)
                g.DrawRectangle(border, box)
                Str(g, c.TextBoxText, New Rectangle(box.Left + 3, box.Top, box.Width - 17, box.Height), Color.Black)
                DrawArrow(g, New Rectangle(box.Right - 14, box.Top, 14, box.Height), Color.Black)
            ElseIf h.Large Then
                Dim lines = TwoLines(it.Caption), y = r.Top + 2, img = If(it.Image, SmallImageOf(it))
                If img IsNot Nothing Then g.DrawImage(img, r.Left + (r.Width - 32) \ 2, y, 32, 32) : y += 34
                For Each s In lines
                    Str(g, s, New Rectangle(r.Left, y, r.Width - If(HasArrow(it), 12, 0), Font.Height), fc, True)
                    y += Font.Height
                Next
            Else
                Dim x = r.Left + 4, img = SmallImageOf(it)
                If img IsNot Nothing Then g.DrawImage(img, x, r.Top + (r.Height - 16) \ 2, 16, 16) : x += 18
                Str(g, it.Caption, New Rectangle(x, r.Top, r.Right - x, r.Height), fc)
            End If
        End Sub

#End Region

#Region "   Mouse and menus "

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim h = HitAt(e.Location)
            Dim o = If(h Is Nothing, Nothing, h.O), a = h IsNot Nothing AndAlso h.Arrow
            If o IsNot hot OrElse a <> hotArrow Then hot = o : hotArrow = a : Invalidate()
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            hot = Nothing : Invalidate()
        End Sub

        ''' <summary>
        ''' A left click acts on the topmost element under it: the orb raises OrbClicked, then shows
        ''' its menu; a tab becomes active; an item is clicked or shows its drop-down; a click on a
        ''' panel outside its items raises the panel's Click.
        ''' </summary>
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Left Then Exit Sub
            DoLayout()
            Dim h = HitAt(e.Location)
            If h Is Nothing Then Exit Sub
            Dim o = h.O, it = TryCast(o, RibbonItem)
            If it IsNot Nothing AndAlso Not it.Enabled Then Exit Sub
            If TypeOf o Is RibbonOrbDropDown Then
                RaiseEvent OrbClicked(Me, EventArgs.Empty)
                Dim items As New List(Of RibbonItem)(OrbDropDown.MenuItems)
                Dim recent As New List(Of RibbonItem)
                For Each r In OrbDropDown.RecentItems
                    If Not String.IsNullOrEmpty(r.Text) Then recent.Add(r)
                Next
                If recent.Count > 0 Then items.Add(New RibbonSeparator) : items.AddRange(recent)
                items.Add(New RibbonSeparator)
                items.AddRange(OrbDropDown.OptionItems)
                ShowMenu(items, h.R)
            ElseIf TypeOf o Is RibbonQuickAccessToolbar Then
                ShowMenu(QuickAcessToolbar.DropDownButtonItems, h.R)
            ElseIf TypeOf o Is RibbonTab Then
                ActiveTab = o
            ElseIf TypeOf o Is RibbonPanel AndAlso h.Arrow Then
                ShowMenu(DirectCast(o, RibbonPanel).Items, h.R)
            ElseIf TypeOf o Is RibbonPanel Then
                DirectCast(o, RibbonPanel).OnClick()
            ElseIf TypeOf o Is RibbonButtonList Then
                ShowMenu(DirectCast(o, RibbonButtonList).DropDownItems, h.R)
            ElseIf TypeOf o Is RibbonComboBox Then
                ShowCombo(o, h.R)
            ElseIf TypeOf o Is RibbonButton AndAlso (h.Arrow OrElse DirectCast(o, RibbonButton).Style = RibbonButtonStyle.DropDown) Then
                ShowMenu(DirectCast(o, RibbonButton).DropDownItems, h.R)
            Else
                it.PerformClick()
            End If
            Invalidate()
        End Sub

        Private Sub ShowMenu(items As IEnumerable, r As Rectangle)
            menu.Items.Clear()
            menuRect = r
            Fill(menu.Items, items)
            If menu.Items.Count > 0 Then menu.Show(Me, New Point(r.Left, r.Bottom))
        End Sub

        Private Sub ShowCombo(c As RibbonComboBox, r As Rectangle)
            c.OnDropDownShowing()
            ShowMenu(c.DropDownItems, r)
        End Sub

        ''' <summary>
        ''' A separator becomes a menu separator; a drop-down button or a button list becomes a
        ''' submenu; a split button is followed by its drop-down items. Items of a panel show Checked.
        ''' </summary>
        Private Sub Fill(c As ToolStripItemCollection, items As IEnumerable)
            For Each it As RibbonItem In items
                If Not it.Visible Then Continue For
                If TypeOf it Is RibbonSeparator Then c.Add(New ToolStripSeparator) : Continue For
                Dim b = TryCast(it, RibbonButton), l = TryCast(it, RibbonButtonList)
                Dim mi As New ToolStripMenuItem(it.Caption, SmallImageOf(it)) With {.Enabled = it.Enabled, .Tag = it, .Checked = it.Checked AndAlso TypeOf it.Up Is RibbonPanel}
                c.Add(mi)
                If l IsNot Nothing Then
                    Fill(mi.DropDownItems, l.DropDownItems)
                ElseIf b IsNot Nothing AndAlso b.Style = RibbonButtonStyle.DropDown AndAlso b.DropDownItems.Count > 0 Then
                    Fill(mi.DropDownItems, b.DropDownItems)
                Else
                    AddHandler mi.Click, AddressOf MenuClick
                    If b IsNot Nothing AndAlso b.Style = RibbonButtonStyle.SplitDropDown Then Fill(c, b.DropDownItems)
                End If
            Next
        End Sub

        Private Sub MenuClick(sender As Object, e As EventArgs)
            Dim it = DirectCast(DirectCast(sender, ToolStripItem).Tag, RibbonItem)
            If TypeOf it Is RibbonComboBox Then
                BeginInvoke(New MethodInvoker(Sub() ShowCombo(it, menuRect)))
            Else
                it.PerformClick()
            End If
        End Sub

#End Region

    End Class

End Namespace
