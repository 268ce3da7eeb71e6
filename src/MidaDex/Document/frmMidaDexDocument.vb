Namespace MidaDex
''' <summary>
''' A label document: an MDI child of the main window holding the design space of one label.
''' </summary>
Public Class frmMidaDexDocument

    Private Const fileFilter As String = "MidaDex Label (*.mdxl)|*.mdxl|All files (*.*)|*.*"
    Private Shared newLabelCount As Integer = 0
    ''' <summary>
    ''' The label file; "" until the label is first saved or opened.
    ''' </summary>
    Public fileName As String = ""
    Private spawnedForms As New List(Of Form)

    Public Sub New()
        InitializeComponent()
    End Sub

    Private ReadOnly Property mainWindow() As frmMidaDexMain
        Get
            Return CType(Me.MdiParent, frmMidaDexMain)
        End Get
    End Property

    ''' <summary>
    ''' Puts a design space (a new or an opened label) into this document.
    ''' </summary>
    Friend Sub setDesignSpace(ByVal space As DesignSpace)
        DesignSpace1 = space
        space.Dock = DockStyle.Fill
        Me.Controls.Add(space)
        space.BringToFront()
        sbPnlZoom.Text = "Zoom: 100%"
        If fileName = "" Then
            newLabelCount += 1
            Me.Text = "Label" & newLabelCount
        End If
    End Sub

    ''' <summary>
    ''' Asks for a label file and opens it; False when cancelled or when it cannot be opened.
    ''' </summary>
    Public Function open() As Boolean
        Using dlg As New OpenFileDialog()
            dlg.Filter = fileFilter
            If dlg.ShowDialog() <> DialogResult.OK Then Return False
            Return openFromFile(dlg.FileName)
        End Using
    End Function

    Public Function openFromFile(ByVal path As String) As Boolean
        Try
            Dim space As New DesignSpace()
            space.loadFromFile(path)
            fileName = path
            setDesignSpace(space)
            Me.Text = IO.Path.GetFileName(path)
            RecentFiles.addRecentFile(path)
            updateLabelControls()
            Return True
        Catch ex As Exception
            MsgBox("The file '" & path & "' could not be opened." & vbCr & ex.Message, MsgBoxStyle.Exclamation, "Open")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves to the label's file, or asks for one when it has none yet.
    ''' </summary>
    Public Sub save()
        If fileName = "" Then saveAs() : Exit Sub
        DesignSpace1.saveToFile(fileName)
        RecentFiles.addRecentFile(fileName)
    End Sub

    Public Sub saveAs()
        Using dlg As New SaveFileDialog()
            dlg.Filter = fileFilter
            dlg.FileName = IO.Path.GetFileNameWithoutExtension(Me.Text)
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            fileName = dlg.FileName
        End Using
        Me.Text = IO.Path.GetFileName(fileName)
        save()
    End Sub

    ''' <summary>
    ''' Sets the label number range from the data, and shows the number box (and the document's
    ''' window buttons) on the ribbon while this document is maximized there.
    ''' </summary>
    Public Sub updateLabelControls()
        If DesignSpace1 Is Nothing Then Exit Sub
        nudCurrentLabelNumber.Maximum = DesignSpace1.LabelComponent1.labelCount
        If mainWindow.Ribbon1.Visible AndAlso Me.WindowState = FormWindowState.Maximized AndAlso mainWindow.ActiveMdiChild Is Me Then
            mainWindow.addLabelNumberControls(Me)
        Else
            hideRibbonLabelControls()
        End If
    End Sub

    ''' <summary>
    ''' The ribbon's label number controls belong to the active document: no other takes them away.
    ''' </summary>
    Private Sub hideRibbonLabelControls()
        If mainWindow.ActiveMdiChild Is Me OrElse Not TypeOf mainWindow.ActiveMdiChild Is frmMidaDexDocument Then mainWindow.hideLabelNumberControls()
    End Sub

    ''' <summary>
    ''' The label, its number box and (while on the ribbon) its ribbon copy show the sender's number.
    ''' </summary>
    Public Sub nudCurrentLabelNumber_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCurrentLabelNumber.ValueChanged
        If DesignSpace1 Is Nothing Then Exit Sub
        Dim value As Decimal = CType(sender, NumericUpDown).Value
        If nudCurrentLabelNumber.Value <> value Then nudCurrentLabelNumber.Value = value
        If mainWindow.Ribbon1.Controls.Contains(mainWindow.activeDocumentLabelNumber_NumericUpDown) AndAlso mainWindow.ActiveMdiChild Is Me Then
            With mainWindow.activeDocumentLabelNumber_NumericUpDown
                If .Maximum < nudCurrentLabelNumber.Maximum Then .Maximum = nudCurrentLabelNumber.Maximum
                If .Value <> value Then .Value = value
            End With
        End If
        DesignSpace1.LabelComponent1.currentRecord = CInt(value)
        DesignSpace1.LabelComponent1.DDCanvas1.Invalidate()
    End Sub

    ''' <summary>
    ''' Keeps a form opened for this document (Nothing is ignored): it closes with the document, and
    ''' when it closes the document takes in its data.
    ''' </summary>
    Public Sub AttachASpawedForm(ByVal aForm As Form)
        If aForm Is Nothing Then Exit Sub
        spawnedForms.Add(aForm)
        AddHandler aForm.FormClosed, AddressOf spawnedForm_FormClosed
    End Sub

    Private Sub spawnedForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        spawnedForms.Remove(CType(sender, Form))
        Me.Activate()
        If DesignSpace1 Is Nothing OrElse Not TypeOf sender Is frmExternalDataEditor Then Exit Sub
        With DesignSpace1.LabelComponent1
            If .ExternalDataSet Is Nothing Then .ExternalDataSet = New LinkedDataSet()
            .ExternalDataSet.takeIn(CType(sender, frmExternalDataEditor).Data)
            .DDCanvas1.Invalidate()
        End With
        updateLabelControls()
        mainWindow.updateContextDependentDataSetOptions()
    End Sub

    Private Sub frmMidaDexDocument_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If DesignSpace1 Is Nothing Then Exit Sub
        mainWindow.UpdateMainMenuItemsAndToolBarButtons(True, Me)
        updateLabelControls()
    End Sub

    Private Sub frmMidaDexDocument_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        AddHandler MdiParent.Layout, AddressOf dropMaximizedMenuCopy
        watchMenus(mainWindow.MainMenu1)
    End Sub

    Private Shared Sub watchMenus(ByVal menu As Menu)
        For Each item As MenuItem In menu.MenuItems
            If item.MenuItems.Count = 0 Then Continue For
            RemoveHandler item.Popup, AddressOf copyMenuState
            AddHandler item.Popup, AddressOf copyMenuState
            watchMenus(item)
        Next
    End Sub

    ''' <summary>
    ''' Mono shows over a maximized document a copy of the main window's menu that it makes once.
    ''' The copy is dropped when the main window is laid out anew (as when its menu is set), so
    ''' the next copy is made from the menu it has then.
    ''' </summary>
    Private Sub dropMaximizedMenuCopy(ByVal sender As Object, ByVal e As EventArgs)
        Const hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim manager As Object = GetType(Form).GetProperty("WindowManager", hidden).GetValue(Me, Nothing)
        manager.GetType().GetField("maximized_menu", hidden).SetValue(manager, Nothing)
    End Sub

    ''' <summary>
    ''' When a menu or submenu of that copy opens, its items take the texts, checks and enabled
    ''' and visible states that the main window has set on its own menu.
    ''' </summary>
    Private Shared Sub copyMenuState(ByVal sender As Object, ByVal e As EventArgs)
        Dim shown As MenuItem = CType(sender, MenuItem)
        Dim main As frmMidaDexMain = CType(shown.GetMainMenu().GetForm(), frmMidaDexMain)
        Dim path As New Stack(Of Integer)
        Dim top As MenuItem = shown
        Do While TypeOf top.Parent Is MenuItem
            path.Push(top.Index)
            top = CType(top.Parent, MenuItem)
        Loop
        Dim original As MenuItem = Nothing
        For Each item As MenuItem In main.MainMenu1.MenuItems
            If item.Text = top.Text Then original = item
        Next
        For Each index As Integer In path
            original = original.MenuItems(index)
        Next
        If original IsNot shown Then copyMenuState(original, shown)
    End Sub

    Private Shared Sub copyMenuState(ByVal original As MenuItem, ByVal shown As MenuItem)
        If original.MdiList Then
            ' Both window lists are made anew from the open documents, so that the two match.
            Dim populate As Reflection.MethodInfo = GetType(MenuItem).GetMethod("PopulateWindowMenu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            populate.Invoke(original, Nothing)
            populate.Invoke(shown, Nothing)
        End If
        For i As Integer = 0 To Math.Min(original.MenuItems.Count, shown.MenuItems.Count) - 1
            With shown.MenuItems(i)
                .Text = original.MenuItems(i).Text
                .Enabled = original.MenuItems(i).Enabled
                .Checked = original.MenuItems(i).Checked
                .Visible = original.MenuItems(i).Visible
            End With
            copyMenuState(original.MenuItems(i), shown.MenuItems(i))
        Next
    End Sub

    Private Sub frmMidaDexDocument_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.Visible Then updateLabelControls()
    End Sub

    Private Sub frmMidaDexDocument_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        For Each aForm As Form In spawnedForms.ToArray()
            aForm.Close()
        Next
    End Sub

    Private Sub frmMidaDexDocument_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler MdiParent.Layout, AddressOf dropMaximizedMenuCopy
        hideRibbonLabelControls()
    End Sub

End Class
End Namespace
