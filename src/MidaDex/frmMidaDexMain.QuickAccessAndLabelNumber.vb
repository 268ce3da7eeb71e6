' Lets the user choose which of eight commands appear on the ribbon's quick access toolbar, and
' copies the active document's label-number label and spinner onto the ribbon together with
' minimize, restore and close buttons. Each drop-down entry handler toggles its quick access
' button and stores the choice in showQuickAccessItem, which initializeQuickAccessToolBar reads to
' restore the same state. addLabelNumberControls builds the five ribbon controls from the
' document's own controls and keeps them in the public fields. hideLabelNumberControls and
' showLabelNumberControls take those same instances off the ribbon and put them back without
' rebuilding them. The tab-change and MDI child activation handlers decide when the Home tab is
' shown and when the controls are rebuilt.
Imports System.Drawing.Printing
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports System.Windows

Namespace MidaDex
Partial Public Class frmMidaDexMain
    Inherits System.Windows.Forms.RibbonForm

    ''' <summary>
    ''' The five controls below are created together in addLabelNumberControls and are either all
    ''' Nothing or all set. hideLabelNumberControls and showLabelNumberControls test only this label
    ''' and rely on that.
    ''' </summary>
    Public activeDocumentLabelNumber_Label As Label
    Public activeDocumentLabelNumber_NumericUpDown As NumericUpDown
    Public activeDocument_Close As Button
    Public activeDocument_MinimizeView As Button
    Public activeDocument_NormalView As Button

    ''' <summary>
    ''' Values skip 3, 7 and 10, so they are not consecutive; code mapping these members to
    ''' positions must use the values as listed, not a running count.
    ''' </summary>
    Private Enum toolbarAlignmentButtons
        ButtonAlignLefts = 0
        ButtonAlignCenter_VerticalMiddle = 1
        ButtonAlignRight = 2
        ButtonAlignTop = 4
        ButtonAlignMiddle_HorizontalMiddle = 5
        ButtonAlignBottom = 6
        ButtonRotationClockwise90 = 8
        ButtonRotationCounterClockwise90 = 9
        ButtonSpacingHorizontal = 11
        ButtonSpacingVertical = 12
    End Enum

    ''' <summary>
    ''' Values skip 3, 6, 9, 12, 15 and 30, and 32 is itself a named separator, so the values are
    ''' not consecutive and must be used as listed.
    ''' </summary>
    Private Enum toolbarMainButtons
        ButtonNew = 0
        ButtonOpen = 1
        ButtonSave = 2
        ButtonPrint = 4
        ButtonPrintPreview = 5
        ButtonUndo = 7
        ButtonRedo = 8
        ButtonCopy = 10
        ButtonPaste = 11
        ButtonZoomIn = 13
        ButtonZoomOut = 14
        ButtonAddText = 16
        ButtonAddImage = 17
        ButtonAddBarcode = 18
        ButtonADDBarcode_PDF417 = 19
        ButtonADDBarcode_Maxicode = 20
        ButtonADDBarcode_DataMatrix = 21
        ButtonADDBarcode_Aztec = 22
        ButtonADDBarcode_QRCode = 23
        ButtonADDBarCode_Databar = 24
        ButtonAddMICR = 25
        ButtonRFID = 26
        ButtonAddLine = 27
        ButtonAddEllipse = 28
        ButtonAddRectangle = 29
        ButtonDelete = 31
        ButtonDBRefreshSeperator = 32
        ButtonDBRefresh = 33
    End Enum


    
    ''' <summary>
    ''' Every drop-down entry handler follows one pattern. It flips the quick access button's
    ''' visibility and uses the Open entry's Image as the glyph for a shown item, or the New entry's
    ''' Image for a hidden one. It then records the state under the item's key so
    ''' initializeQuickAccessToolBar can restore it.
    ''' </summary>
    Private Sub ribButDropDownQuickAccess_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButDropDownQuickAccess_New.Click
        ribButQuickAccessNew.Visible = Not ribButQuickAccessNew.Visible

        If ribButQuickAccessNew.Visible Then
            ribButDropDownQuickAccess_New.SmallImage = ribButDropDownQuickAccess_Open.Image
            ' Restoring SmallImage from Image works because initializeQuickAccessToolBar copied
            ' SmallImage into Image before clearing SmallImage on hidden buttons.
            ribButQuickAccessNew.SmallImage = ribButQuickAccessNew.Image
        Else
            ribButDropDownQuickAccess_New.SmallImage = ribButDropDownQuickAccess_New.Image
            ' SmallImage is cleared as well as the button hidden; it is brought back from Image
            ' the next time the item is turned on.
            ribButQuickAccessNew.SmallImage = Nothing
        End If

        ' The key must match this button's string in initializeQuickAccessToolBar's name array, or
        ' the choice is not restored at start-up.
        showQuickAccessItem("New") = ribButQuickAccessNew.Visible
    End Sub
    
    ''' <summary>
    ''' When shown, this entry keeps its own Image as SmallImage, since that Image is the
    ''' shown-state glyph used by all the other entries.
    ''' </summary>
    Private Sub ribButDropDownQuickAccess_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButDropDownQuickAccess_Open.Click
        ribButQuickAccessOpen.Visible = Not ribButQuickAccessOpen.Visible

        If ribButQuickAccessOpen.Visible Then
            ribButDropDownQuickAccess_Open.SmallImage = ribButDropDownQuickAccess_Open.Image
            ribButQuickAccessOpen.SmallImage = ribButQuickAccessOpen.Image
        Else
            ribButDropDownQuickAccess_Open.SmallImage = ribButDropDownQuickAccess_New.Image
            ribButQuickAccessOpen.SmallImage = Nothing
        End If

        showQuickAccessItem("Open") = ribButQuickAccessOpen.Visible
    End Sub

    Private Sub ribButDropDownQuickAccess_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButDropDownQuickAccess_Save.Click
        ribButQuickAccessSave.Visible = Not ribButQuickAccessSave.Visible

        If ribButQuickAccessSave.Visible Then
            ribButDropDownQuickAccess_Save.SmallImage = ribButDropDownQuickAccess_Open.Image
            ribButQuickAccessSave.SmallImage = ribButQuickAccessSave.Image
        Else
            ribButDropDownQuickAccess_Save.SmallImage = ribButDropDownQuickAccess_New.Image
            ribButQuickAccessSave.SmallImage = Nothing
        End If

        showQuickAccessItem("Save") = ribButQuickAccessSave.Visible
    End Sub


    Private Sub ribButDropDownQuickAccess_SaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButDropDownQuickAccess_SaveAs.Click
        ribButQuickAccessSaveAs.Visible = Not ribButQuickAccessSaveAs.Visible

        If ribButQuickAccessSaveAs.Visible Then
            ribButDropDownQuickAccess_SaveAs.SmallImage = ribButDropDownQuickAccess_Open.Image
            ribButQuickAccessSaveAs.SmallImage = ribButQuickAccessSaveAs.Image
        Else
            ribButDropDownQuickAccess_SaveAs.SmallImage = ribButDropDownQuickAccess_New.Image
            ribButQuickAccessSaveAs.SmallImage = Nothing
        End If
        showQuickAccessItem("SaveAs") = ribButQuickAccessSaveAs.Visible
    End Sub


    Private Sub ribButDropDownQuickAccess_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButDropDownQuickAccess_Print.Click
        ribButQuickAccessPrint.Visible = Not ribButQuickAccessPrint.Visible

        If ribButQuickAccessPrint.Visible Then
            ribButDropDownQuickAccess_Print.SmallImage = ribButDropDownQuickAccess_Open.Image
            ribButQuickAccessPrint.SmallImage = ribButQuickAccessPrint.Image
        Else
            ribButDropDownQuickAccess_Print.SmallImage = ribButDropDownQuickAccess_New.Image
            ribButQuickAccessPrint.SmallImage = Nothing
        End If
        showQuickAccessItem("Print") = ribButQuickAccessPrint.Visible
    End Sub


    Private Sub ribButDropDownQuickAccess_PrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButDropDownQuickAccess_PrintPreview.Click
        ribButQuickAccessPrintPreview.Visible = Not ribButQuickAccessPrintPreview.Visible

        If ribButQuickAccessPrintPreview.Visible Then
            ribButDropDownQuickAccess_PrintPreview.SmallImage = ribButDropDownQuickAccess_Open.Image
            ribButQuickAccessPrintPreview.SmallImage = ribButQuickAccessPrintPreview.Image
        Else
            ribButDropDownQuickAccess_PrintPreview.SmallImage = ribButDropDownQuickAccess_New.Image
            ribButQuickAccessPrintPreview.SmallImage = Nothing
        End If

        showQuickAccessItem("PrintPreview") = ribButQuickAccessPrintPreview.Visible
    End Sub


    Private Sub ribButDropDownQuickAccess_Undo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButDropDownQuickAccess_Undo.Click
        ribButQuickAccessUndo.Visible = Not ribButQuickAccessUndo.Visible

        If ribButQuickAccessUndo.Visible Then
            ribButDropDownQuickAccess_Undo.SmallImage = ribButDropDownQuickAccess_Open.Image
            ribButQuickAccessUndo.SmallImage = ribButQuickAccessUndo.Image
        Else
            ribButDropDownQuickAccess_Undo.SmallImage = ribButDropDownQuickAccess_New.Image
            ribButQuickAccessUndo.SmallImage = Nothing
        End If

        showQuickAccessItem("Undo") = ribButQuickAccessUndo.Visible
    End Sub

    Private Sub ribButDropDownQuickAccess_Redo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButDropDownQuickAccess_Redo.Click
        ribButQuickAccessRedo.Visible = Not ribButQuickAccessRedo.Visible

        If ribButQuickAccessRedo.Visible Then
            ribButDropDownQuickAccess_Redo.SmallImage = ribButDropDownQuickAccess_Open.Image
            ribButQuickAccessRedo.SmallImage = ribButQuickAccessRedo.Image
        Else
            ribButDropDownQuickAccess_Redo.SmallImage = ribButDropDownQuickAccess_New.Image
            ribButQuickAccessRedo.SmallImage = Nothing
        End If

        showQuickAccessItem("Redo") = ribButQuickAccessRedo.Visible
    End Sub

    Private Sub initializeQuickAccessToolBar()
        ' The three arrays are parallel: index i in each refers to the same command, e.g. index 3
        ' is SaveAs, its quick access button and its drop-down entry. Adding a command means
        ' adding it at the same position in all three.
        Dim showQuickAccessCollection() As String = {"New", "Open", "Save", "SaveAs", "Print", "PrintPreview", "Undo", "Redo"}
        Dim ribbonQuickAccessButtons() As RibbonButton = {ribButQuickAccessNew, ribButQuickAccessOpen, ribButQuickAccessSave, ribButQuickAccessSaveAs, ribButQuickAccessPrint, ribButQuickAccessPrintPreview, ribButQuickAccessUndo, ribButQuickAccessRedo}
        Dim ribbonQuickAccessButtonDropDowns() As RibbonButton = {ribButDropDownQuickAccess_New, ribButDropDownQuickAccess_Open, ribButDropDownQuickAccess_Save, ribButDropDownQuickAccess_SaveAs, ribButDropDownQuickAccess_Print, ribButDropDownQuickAccess_PrintPreview, ribButDropDownQuickAccess_Undo, ribButDropDownQuickAccess_Redo}
       
        Dim i As Integer
        For i = 0 To ribbonQuickAccessButtons.Length - 1
            ' This copy must happen before SmallImage is cleared for hidden items below, because
            ' the toggle handlers later restore SmallImage from Image.
            ribbonQuickAccessButtons(i).Image = ribbonQuickAccessButtons(i).SmallImage ' QuickAccess Toolbar needs a LargeImage not SmallImage so switch to large image
            ' Visible items keep their SmallImage, and hidden ones lose it and get the
            ' hidden-state glyph on their drop-down entry. This matches the state the toggle
            ' handlers produce.
            If showQuickAccessItem(showQuickAccessCollection(i)) Then
                ribbonQuickAccessButtons(i).Visible = True
                ribbonQuickAccessButtonDropDowns(i).SmallImage = ribButDropDownQuickAccess_Open.Image
            Else
                ribbonQuickAccessButtons(i).Visible = False
                ribbonQuickAccessButtons(i).SmallImage = Nothing
                ribbonQuickAccessButtonDropDowns(i).SmallImage = ribButDropDownQuickAccess_New.Image
            End If
        Next
    End Sub

    ''' <summary>
    ''' Wired as the click handler of the minimize button built in addLabelNumberControls. With no
    ''' active MDI child it does nothing; otherwise, after minimizing, the ribbon copies of the
    ''' label-number controls are hidden and taken off the ribbon.
    ''' </summary>
    Public Sub setActiveWindowToMinimize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        ActiveMdiChild.WindowState = FormWindowState.Minimized
        hideLabelNumberControls()
    End Sub

    ''' <summary>
    ''' Wired to the restore button built in addLabelNumberControls, with the same guard and the
    ''' same hiding as the minimize handler.
    ''' </summary>
    Public Sub setActiveWindowToNormal(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        ActiveMdiChild.WindowState = FormWindowState.Normal
        hideLabelNumberControls()
    End Sub

    ''' <summary>
    ''' Rebuilds the ribbon copies of the document's label and spinner plus the three window
    ''' buttons, laid out right to left from the ribbon's right edge. The previous set is removed
    ''' and disposed first, so each call leaves one set on the ribbon.
    ''' </summary>
    Public Sub addLabelNumberControls(ByVal doc As frmMidaDexDocument)
        ' Rows sit 23 pixels below the document label's own Top; e.g. Top 5 gives topRow 28, the
        ' buttons at 26 and the spinner at 25.
        Dim topRow As Integer = 23 + doc.lblLabelNumber.Top

        'remove any exisiting label/numericupdown objects
        Ribbon1.Controls.Remove(activeDocumentLabelNumber_Label)
        Ribbon1.Controls.Remove(activeDocumentLabelNumber_NumericUpDown)
        Ribbon1.Controls.Remove(activeDocument_MinimizeView)
        Ribbon1.Controls.Remove(activeDocument_NormalView)
        Ribbon1.Controls.Remove(activeDocument_Close)
        ' Disposal comes after removal, so no disposed control is left in the ribbon's collection.
        ' The fields still point at the disposed controls until they are reassigned at the end.
        For Each oldControl As Control In {activeDocumentLabelNumber_Label, activeDocumentLabelNumber_NumericUpDown, activeDocument_MinimizeView, activeDocument_NormalView, activeDocument_Close}
            If oldControl IsNot Nothing Then oldControl.Dispose()
        Next

        Dim buttonClose As New Button() With {.Size = New Size(20, 20)}
        AddHandler buttonClose.Click, AddressOf miFileClose_Click
        ' With Ribbon1.Width 1000, Close sits at 978, Normal at 958 and Minimize at 938, each 20
        ' pixels wide with a 2-pixel margin at the right edge.
        buttonClose.Left = Ribbon1.Width - buttonClose.Width - 2
        buttonClose.Top = topRow - 2
        buttonClose.BackColor = Color.Black
        buttonClose.ForeColor = Color.White
        buttonClose.Text = "X"

        Dim buttonNormal As New Button() With {.Size = New Size(20, 20)}
        AddHandler buttonNormal.Click, AddressOf setActiveWindowToNormal
        buttonNormal.Left = Ribbon1.Width - buttonNormal.Width - buttonClose.Width - 2
        buttonNormal.Top = topRow - 2
        buttonNormal.BackColor = Color.Black
        buttonNormal.ForeColor = Color.White
        buttonNormal.Text = "❐"

        Dim buttonMinimize As New Button() With {.Size = New Size(20, 20)}
        AddHandler buttonMinimize.Click, AddressOf setActiveWindowToMinimize
        buttonMinimize.Left = Ribbon1.Width - buttonMinimize.Width - buttonNormal.Width - buttonClose.Width - 2
        buttonMinimize.Top = topRow - 2
        buttonMinimize.BackColor = Color.Black
        buttonMinimize.ForeColor = Color.White
        buttonMinimize.Text = "_"

        Dim lblLabelNumber As New Label
        lblLabelNumber.Top = topRow
        
        lblLabelNumber.Font = doc.lblLabelNumber.Font
        lblLabelNumber.AutoSize = True
        lblLabelNumber.TextAlign = doc.lblLabelNumber.TextAlign
        lblLabelNumber.Text = doc.lblLabelNumber.Text
        ' The left edge uses the document label's width, not this label's. With ribbon width 1000,
        ' document label 80 and spinner 60 wide, Left is 1000-80-60-15-60 = 785.
        lblLabelNumber.Left = Ribbon1.Width - doc.lblLabelNumber.Width - doc.nudCurrentLabelNumber.Width - 15 - buttonClose.Width - buttonMinimize.Width - buttonNormal.Width
        lblLabelNumber.ForeColor = Color.White
        ' The cast requires Ribbon1.Renderer to be a RibbonProfessionalRenderer; any other
        ' renderer type makes this line throw.
        lblLabelNumber.BackColor = CType(Ribbon1.Renderer, System.Windows.Forms.RibbonProfessionalRenderer).ColorTable.RibbonBackground

        Dim nudCurrentLabelNumber As New NumericUpDown
        ' With the same numbers, Left is 1000-60-2-60 = 878, so a 60-pixel spinner ends at 938,
        ' where the Minimize button starts.
        nudCurrentLabelNumber.Left = Ribbon1.Width - doc.nudCurrentLabelNumber.Width - 2 - buttonClose.Width - buttonMinimize.Width - buttonNormal.Width
        nudCurrentLabelNumber.Top = topRow - 3
        ' Minimum and Maximum are copied before Value because NumericUpDown throws when Value is
        ' set outside its current range.
        nudCurrentLabelNumber.Minimum = doc.nudCurrentLabelNumber.Minimum
        nudCurrentLabelNumber.Maximum = doc.nudCurrentLabelNumber.Maximum
        nudCurrentLabelNumber.Value = doc.nudCurrentLabelNumber.Value
        nudCurrentLabelNumber.Width = doc.nudCurrentLabelNumber.Width
        nudCurrentLabelNumber.Text = doc.nudCurrentLabelNumber.Value.ToString
        ' Changes made in the ribbon spinner are handled by the document's own ValueChanged
        ' handler.
        AddHandler nudCurrentLabelNumber.ValueChanged, AddressOf doc.nudCurrentLabelNumber_ValueChanged

        ' Controls go onto the ribbon first and the fields are reassigned last, all five together,
        ' keeping the all-or-none rule the hide and show methods rely on.
        Ribbon1.Controls.Add(nudCurrentLabelNumber)
        Ribbon1.Controls.Add(lblLabelNumber)
        Ribbon1.Controls.Add(buttonMinimize)
        Ribbon1.Controls.Add(buttonNormal)
        Ribbon1.Controls.Add(buttonClose)

        'assign active document controls
        activeDocumentLabelNumber_Label = lblLabelNumber
        activeDocumentLabelNumber_NumericUpDown = nudCurrentLabelNumber
        activeDocument_MinimizeView = buttonMinimize
        activeDocument_NormalView = buttonNormal
        activeDocument_Close = buttonClose
    End Sub

    ''' <summary>
    ''' Hides and detaches the five controls without disposing them, so showLabelNumberControls can
    ''' re-add the same instances; only addLabelNumberControls disposes them.
    ''' </summary>
    Public Sub hideLabelNumberControls()
        If activeDocumentLabelNumber_Label IsNot Nothing Then
            activeDocumentLabelNumber_Label.Visible = False
            activeDocumentLabelNumber_NumericUpDown.Visible = False
            activeDocument_MinimizeView.Visible = False
            activeDocument_NormalView.Visible = False
            activeDocument_Close.Visible = False

            Ribbon1.Controls.Remove(activeDocumentLabelNumber_Label)
            Ribbon1.Controls.Remove(activeDocumentLabelNumber_NumericUpDown)
            Ribbon1.Controls.Remove(activeDocument_MinimizeView)
            Ribbon1.Controls.Remove(activeDocument_NormalView)
            Ribbon1.Controls.Remove(activeDocument_Close)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing until addLabelNumberControls has run at least once.
    ''' </summary>
    Public Sub showLabelNumberControls()
        If activeDocumentLabelNumber_Label IsNot Nothing Then
            activeDocumentLabelNumber_Label.Visible = True
            activeDocumentLabelNumber_NumericUpDown.Visible = True
            activeDocument_MinimizeView.Visible = True
            activeDocument_NormalView.Visible = True
            activeDocument_Close.Visible = True

            ' hideLabelNumberControls took them off the ribbon, so they are put back.
            Ribbon1.Controls.Add(activeDocumentLabelNumber_Label)
            Ribbon1.Controls.Add(activeDocumentLabelNumber_NumericUpDown)
            Ribbon1.Controls.Add(activeDocument_MinimizeView)
            Ribbon1.Controls.Add(activeDocument_NormalView)
            Ribbon1.Controls.Add(activeDocument_Close)
        End If
    End Sub

    ''' <summary>
    ''' Runs on every ribbon tab change, so the five controls are disposed and rebuilt each time.
    ''' They come back visible even after hideLabelNumberControls, and any reference kept to the old
    ''' instances then points at disposed controls.
    ''' </summary>
    Private Sub addLabelNumberControlsOnTabChange(sender As System.Object, e As System.EventArgs) Handles Ribbon1.ActiveTabChanged
        ' The check on the child's type is what makes the implicit conversion to
        ' frmMidaDexDocument in the next line succeed.
        If TypeOf ActiveMdiChild Is frmMidaDexDocument Then
            addLabelNumberControls(ActiveMdiChild)
        End If
    End Sub

    ''' <summary>
    ''' Repaints the ribbon when the main form loses activation, but only while the ribbon is shown.
    ''' </summary>
    Private Sub frmMidaDexMain_Deactivate(sender As System.Object, e As System.EventArgs) Handles Me.Deactivate
        If Ribbon1.Visible = True Then Ribbon1.Refresh()
    End Sub

    Private Sub frmMidaDexMain_MdiChildActivate(sender As System.Object, e As System.EventArgs) Handles Me.MdiChildActivate
        If Ribbon1.Visible = True Then
            ' TypeOf on Nothing is False, so with no MDI child open this branch is taken and the
            ' Home tab is hidden.
            If TypeOf ActiveMdiChild IsNot frmMidaDexDocument Then
                ' The active tab moves to Tools before Home is hidden, so a hidden tab is never
                ' left active.
                If Ribbon1.ActiveTab Is ribTabHome Then Ribbon1.ActiveTab = ribTabTools
                ribTabHome.Visible = False
            Else
                ribTabHome.Visible = True
            End If

            ' After the Home tab changes visibility, the tab-change logic is run directly so the
            ' Tools or View options follow the tab that is now active.
            Ribbon1_ActiveTabChanged(Nothing, Nothing)
            Ribbon1.Refresh()
        End If
    End Sub
    


End Class
End Namespace
