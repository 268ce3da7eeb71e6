' Routes the main window's File, ribbon orb, quick-access and Edit/Insert commands to the MDI
' document forms of a label designer. Most handlers take the active MDI child, check that it is a
' frmMidaDexDocument, and forward the command to it or to its DesignSpace1.LabelComponent1,
' reaching either the printing layout or DDCanvas1. New and open build a fresh document child
' parented to this form and maximize it only once it is visible. Two refresh routines rebuild the
' recent-file slots and the edit and toolbar enabled states each time a menu opens. Most handlers
' send runtime errors through On Error GoTo to errorOut, tagged with a location string.
Option Strict Off
Option Explicit On

Namespace MidaDex
Partial Public Class frmMidaDexMain
    Inherits System.Windows.Forms.RibbonForm

    ''' <summary>
    ''' New is raised by the classic menu, the quick-access button and the orb item. All three go
    ''' through the public OpenNewDocument so other code can start the same flow.
    ''' </summary>
    Private Sub miFileNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miFileNew.Click, ribButQuickAccessNew.Click, ribOrbMenuItemNew.Click
        OpenNewDocument()
    End Sub

    ''' <summary>
    ''' Creates a document child and lets NewDocumentWizard set it up. The child's visibility
    ''' afterwards is the only success signal checked. On success the child is maximized and, with
    ''' the ribbon shown, its label controls are refreshed and the Home tab is selected. A cancelled
    ''' wizard leaves the child hidden, and nothing else is done with it.
    ''' </summary>
    Public Sub OpenNewDocument()
        On Error GoTo miFileNew_Click_Error
        Dim noDocumentRestored As Boolean = True
        ' When the ribbon is shown and a document is already open, that document is restored
        ' before the new one is maximized. noDocumentRestored turns False when this happens.
        If Ribbon1.Visible Then
            If Not ActiveMdiChild Is Nothing Then
                ActiveMdiChild.WindowState = System.Windows.Forms.FormWindowState.Normal 'restore the doc when the ribbon is active
                noDocumentRestored = False
            End If
        End If
        ' The child is parented before the wizard is built, so anything the wizard shows already
        ' sits inside this MDI frame. Constructing NewDocumentWizard is the only step between
        ' parenting and the visibility check, so any showing of the child happens inside that
        ' construction.
        Dim MdiChild As New frmMidaDexDocument
        MdiChild.MdiParent = Me
        Dim newLabelWizard As New NewDocumentWizard(MdiChild)
        If MdiChild.Visible Then 'if the wizard was successful, the child form will be visible
            ' After an earlier document was restored, the new child is set to Normal before it is
            ' maximized. When no document was restored, it goes straight to Maximized.
            If Not noDocumentRestored Then
                MdiChild.WindowState = System.Windows.Forms.FormWindowState.Normal
            End If
            MdiChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
            If Ribbon1.Visible Then
                ' Label controls are refreshed only while the ribbon is visible, because the
                ' ribbon path is the one that also selects ribTabHome.
                MdiChild.updateLabelControls()
                Ribbon1.ActiveTab = Me.ribTabHome
            End If
        Else 'the child was not successful
        End If

        ' Exit Sub keeps the success path from falling through into the error label below it.
        Exit Sub
miFileNew_Click_Error:

        ' Any runtime error raised after On Error GoTo, including one inside the wizard's
        ' construction, lands here. It is reported under this method's location string.
        errorOut("frmMidaDexMain:OpenNewDocument", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' The three Open controls share this handler, which defers to the public OpenExistingDocument.
    ''' </summary>
    Private Sub miFileOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miFileOpen.Click, ribOrbMenuItemOpen.Click, ribButQuickAccessOpen.Click
        OpenExistingDocument()
    End Sub

    ''' <summary>
    ''' The child's open call decides the outcome. On True the child is shown and maximized, and an
    ''' already active document is restored first while the ribbon is visible. On False the parented
    ''' but never shown child is closed and disposed, so it does not linger as a hidden MDI child.
    ''' </summary>
    Public Sub OpenExistingDocument()
        On Error GoTo miFileOpen_Click_Error
        Dim MdiChild As New frmMidaDexDocument
        MdiChild.MdiParent = Me
        If MdiChild.open Then 'only show the form if the open was successful, else close and dispose
            If Ribbon1.Visible Then
                If Not ActiveMdiChild Is Nothing Then
                    ActiveMdiChild.WindowState = System.Windows.Forms.FormWindowState.Normal 'restore the doc when the ribbon is active
                End If
            End If
            ' Show comes before the WindowState changes, so they apply to a form that is already
            ' visible inside the frame.
            MdiChild.Show()
            If Ribbon1.Visible Then
                ActiveMdiChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
            End If
            MdiChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Else
            MdiChild.Close()
            MdiChild.Dispose()
        End If
        ' This runs after both branches, so the database refresh icon is updated whether the open
        ' succeeded or the child was disposed.
        updateDB_RefreshIcon(MdiChild)
        Exit Sub
miFileOpen_Click_Error:

        errorOut("frmMidaDexMain:OpenExistingDocument", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Returns at once when no document is active, so Me.Close below is reached only while a child
    ''' is active.
    ''' </summary>
    Private Sub ribOrbButExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribOrbButExit.Click
        On Error GoTo miFileClose_Click_Error
        If ActiveMdiChild Is Nothing Then Exit Sub

        Do While ActiveMdiChild Is Nothing
            ActiveMdiChild.Close()
        Loop
        Me.Close()
        Exit Sub

miFileClose_Click_Error:
        errorOut("frmMidaDexMain:miFileClose_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Closes only the active child. Other children and the main window stay open.
    ''' </summary>
    Private Sub miFileClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miFileClose.Click
        On Error GoTo miFileClose_Click_Error
        ' Without a check here, ActiveMdiChild.Close would be called on Nothing, and the error
        ' handler would report it.
        If ActiveMdiChild Is Nothing Then Exit Sub
        ActiveMdiChild.Close()
        Exit Sub
miFileClose_Click_Error:
        errorOut("frmMidaDexMain:miFileClose_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Save is forwarded only when the active child is a frmMidaDexDocument. Any other kind of
    ''' active child makes the click a no-op, with no message.
    ''' </summary>
    Private Sub miFileSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribOrbMenuItemSave.Click, miFileSave.Click, ribButQuickAccessSave.Click
        On Error GoTo miFileSave_Click_Error
        If ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf ActiveMdiChild Is frmMidaDexDocument Then
            CType(ActiveMdiChild, frmMidaDexDocument).save()
        End If
        Exit Sub
miFileSave_Click_Error:
        errorOut("frmMidaDexMain:miFileSave_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Same guard as save. The document's saveAs does its own work, including any file dialog.
    ''' </summary>
    Private Sub miFileSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribOrbMenuItemSaveAs.Click, ribButQuickAccessSaveAs.Click, miFileSaveAs.Click
        On Error GoTo miFileSaveAs_Click_Error
        If ActiveMdiChild Is Nothing Then Exit Sub

        If TypeOf ActiveMdiChild Is frmMidaDexDocument Then
            CType(ActiveMdiChild, frmMidaDexDocument).saveAs()
        End If
        Exit Sub
miFileSaveAs_Click_Error:
        errorOut("frmMidaDexMain:miFileSaveAs_Click", False, True, 0, Nothing)

    End Sub

    ''' <summary>
    ''' Opens the label stock definition dialog of the active document's printing layout, passing
    ''' supportedUnits.inch.
    ''' </summary>
    Private Sub miFileLabelStockProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribOrbMenuItemLabelLayoutDropDown.Click, miFileLabelStockProperties.Click
        On Error GoTo miFileLabelStockProperties_Click_Error
        If ActiveMdiChild Is Nothing Then Exit Sub

        ' The cast is safe only because of the TypeOf test. The With block then reaches the
        ' PrintingLayout of that document's label component.
        If TypeOf ActiveMdiChild Is frmMidaDexDocument Then 'show Settings dialog
            With CType(ActiveMdiChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.PrintingLayout
                .LabelStockDefinition.ShowDialog(True, supportedUnits.inch, "")
            End With
        End If
        Exit Sub
miFileLabelStockProperties_Click_Error:
        errorOut("frmMidaDexMain:miFileLabelStockProperties_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Shows print options on the active document's printing layout, passing False for both
    ''' arguments.
    ''' </summary>
    Private Sub miFilePrinterSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miFilePrinterSelection.Click
        On Error GoTo miFilePrinterSelection_Click_Error
        If ActiveMdiChild Is Nothing Then Exit Sub

        If TypeOf ActiveMdiChild Is frmMidaDexDocument Then 'show Settings dialog
            With CType(ActiveMdiChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.PrintingLayout
                .showPrintOptions(False, False)
            End With
        End If
        Exit Sub
miFilePrinterSelection_Click_Error:
        errorOut("frmMidaDexMain:miFilePrinterSelection_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Print preview belongs to the document's printing layout, so it is reached through
    ''' DesignSpace1.LabelComponent1.
    ''' </summary>
    Private Sub miFilePrintPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButQuickAccessPrintPreview.Click, ribOrbMenuItemPrintPreview.Click, miFilePrintPreview.Click
        On Error GoTo miFilePrintPreview_Click_Error
        If ActiveMdiChild Is Nothing Then Exit Sub

        If TypeOf ActiveMdiChild Is frmMidaDexDocument Then
            CType(ActiveMdiChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.PrintingLayout.showPrintPreview()
        End If
        Exit Sub
miFilePrintPreview_Click_Error:
        errorOut("frmMidaDexMain:miFilePrintPreview_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' All print buttons go through the public PrintActiveChild so other code can print the active
    ''' document the same way.
    ''' </summary>
    Private Sub miFilePrint_Click(sender As Object, e As System.EventArgs) Handles ribOrbMenuItemPrint.Click, miFilePrint.Click, ribButQuickAccessPrint.Click
        PrintActiveChild()
    End Sub

    ''' <summary>
    ''' Prints the active document by calling its printing layout's Print. A document child calls
    ''' Print(False). Error number 5 gets its own message naming the print server, and any other
    ''' error goes to errorOut.
    ''' </summary>
    Public Sub PrintActiveChild()
        On Error GoTo miFilePrint_Click_Error
        If ActiveMdiChild Is Nothing Then Exit Sub

        If TypeOf ActiveMdiChild Is frmMidaDexDocument Then
            ' Under Option Strict Off, the Form returned by ActiveMdiChild converts implicitly to
            ' frmMidaDexDocument. The TypeOf test just above makes that conversion succeed.
            Dim Printable As frmMidaDexDocument = ActiveMdiChild
            Printable.DesignSpace1.LabelComponent1.PrintingLayout.Print(False)
        ElseIf TypeOf ActiveMdiChild Is PrintPreviewDialog Then
            ActiveMdiChild.Close()
            Dim Printable As frmMidaDexDocument = ActiveMdiChild
            Printable.DesignSpace1.LabelComponent1.PrintingLayout.Print(True)
        End If
        Exit Sub
miFilePrint_Click_Error:

        ' Err.Number 5 is turned into a message that asks the user to pick another printer and
        ' appends Err.Description. All other error numbers use the shared errorOut report.
        If Err.Number = 5 Then
            MsgBox("The print server is unavailable. Pick a different printer." & vbCr & "[" & Err.Description & "]", MsgBoxStyle.Critical, "ERROR - frmMidaDexMain:miFilePrint_Click")
        Else
            errorOut("frmMidaDexMain:PrintActiveChild", False, True, 0, Nothing)
        End If
    End Sub

    Private Sub Ribbon1_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Ribbon1.MouseWheel

    End Sub

    ''' <summary>
    ''' Runs when the classic File menu is selected and when the ribbon orb is clicked, so both
    ''' lists are rebuilt from RecentFiles on every opening. All ten slots are cleared first, then
    ''' filled from the collection. This lets a shorter list hide entries left from an earlier,
    ''' longer one. Print commands are enabled only while printing looks possible.
    ''' </summary>
    Private Sub miFile_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles miFile.Select, Ribbon1.OrbClicked
        ' Classic menu slots are hidden by setting Visible to False. Ribbon orb slots are instead
        ' disabled and blanked, so they stay in place without text.
        miFileRecentFiles1.Visible = False
        miFileRecentFiles2.Visible = False
        miFileRecentFiles3.Visible = False
        miFileRecentFiles4.Visible = False
        miFileRecentFiles5.Visible = False
        miFileRecentFiles6.Visible = False
        miFileRecentFiles7.Visible = False
        miFileRecentFiles8.Visible = False
        miFileRecentFiles9.Visible = False
        miFileRecentFiles10.Visible = False

        ribOrbRecentItem1.Enabled = False
        ribOrbRecentItem2.Enabled = False
        ribOrbRecentItem3.Enabled = False
        ribOrbRecentItem4.Enabled = False
        ribOrbRecentItem5.Enabled = False
        ribOrbRecentItem6.Enabled = False
        ribOrbRecentItem7.Enabled = False
        ribOrbRecentItem8.Enabled = False
        ribOrbRecentItem9.Enabled = False
        ribOrbRecentItem10.Enabled = False
        ribOrbRecentItem1.Text = ""
        ribOrbRecentItem2.Text = ""
        ribOrbRecentItem3.Text = ""
        ribOrbRecentItem4.Text = ""
        ribOrbRecentItem5.Text = ""
        ribOrbRecentItem6.Text = ""
        ribOrbRecentItem7.Text = ""
        ribOrbRecentItem8.Text = ""
        ribOrbRecentItem9.Text = ""
        ribOrbRecentItem10.Text = ""

        ' A Nothing collection skips the loop, leaving all ten slots hidden or blank. An empty
        ' collection gives the same result because the loop condition fails at once.
        Dim recentFileList As Collection = RecentFiles.getRecentFiles
        If Not recentFileList Is Nothing Then

            Dim y As Integer
            y = 1
            ' The Collection is 1-based, so y starts at 1 and slot y gets item y. For example,
            ' three recent files fill slots 1 to 3, and slots 4 to 10 stay hidden, disabled and
            ' empty.
            Do While y <= recentFileList.Count
                If y = 1 Then
                    ' Item returns Object. Option Strict Off lets it go straight into Text and
                    ' ToolTip as the file path, and the click handler later reads that path back
                    ' from Text.
                    miFileRecentFiles1.Text = recentFileList.Item(y)
                    ribOrbRecentItem1.Text = recentFileList.Item(y)
                    ribOrbRecentItem1.ToolTip = recentFileList.Item(y)
                    miFileRecentFiles1.Visible = True
                    ribOrbRecentItem1.Enabled = True
                ElseIf y = 2 Then
                    miFileRecentFiles2.Text = recentFileList.Item(y)
                    ribOrbRecentItem2.Text = recentFileList.Item(y)
                    ribOrbRecentItem2.ToolTip = recentFileList.Item(y)
                    miFileRecentFiles2.Visible = True
                    ribOrbRecentItem2.Enabled = True
                ElseIf y = 3 Then
                    miFileRecentFiles3.Text = recentFileList.Item(y)
                    ribOrbRecentItem3.Text = recentFileList.Item(y)
                    ribOrbRecentItem3.ToolTip = recentFileList.Item(y)
                    miFileRecentFiles3.Visible = True
                    ribOrbRecentItem3.Enabled = True
                ElseIf y = 4 Then
                    miFileRecentFiles4.Text = recentFileList.Item(y)
                    ribOrbRecentItem4.Text = recentFileList.Item(y)
                    ribOrbRecentItem4.ToolTip = recentFileList.Item(y)
                    miFileRecentFiles4.Visible = True
                    ribOrbRecentItem4.Enabled = True
                ElseIf y = 5 Then
                    miFileRecentFiles5.Text = recentFileList.Item(y)
                    ribOrbRecentItem5.Text = recentFileList.Item(y)
                    ribOrbRecentItem5.ToolTip = recentFileList.Item(y)
                    miFileRecentFiles5.Visible = True
                    ribOrbRecentItem5.Enabled = True
                ElseIf y = 6 Then
                    miFileRecentFiles6.Text = recentFileList.Item(y)
                    ribOrbRecentItem6.Text = recentFileList.Item(y)
                    ribOrbRecentItem6.ToolTip = recentFileList.Item(y)
                    miFileRecentFiles6.Visible = True
                    ribOrbRecentItem6.Enabled = True
                ElseIf y = 7 Then
                    miFileRecentFiles7.Text = recentFileList.Item(y)
                    ribOrbRecentItem7.Text = recentFileList.Item(y)
                    ribOrbRecentItem7.ToolTip = recentFileList.Item(y)
                    miFileRecentFiles7.Visible = True
                    ribOrbRecentItem7.Enabled = True
                ElseIf y = 8 Then
                    miFileRecentFiles8.Text = recentFileList.Item(y)
                    ribOrbRecentItem8.Text = recentFileList.Item(y)
                    ribOrbRecentItem8.ToolTip = recentFileList.Item(y)
                    miFileRecentFiles8.Visible = True
                    ribOrbRecentItem8.Enabled = True
                ElseIf y = 9 Then
                    miFileRecentFiles9.Text = recentFileList.Item(y)
                    ribOrbRecentItem9.Text = recentFileList.Item(y)
                    ribOrbRecentItem9.ToolTip = recentFileList.Item(y)
                    miFileRecentFiles9.Visible = True
                    ribOrbRecentItem9.Enabled = True
                ElseIf y = 10 Then
                    miFileRecentFiles10.Text = recentFileList.Item(y)
                    ribOrbRecentItem10.Text = recentFileList.Item(y)
                    ribOrbRecentItem10.ToolTip = recentFileList.Item(y)
                    miFileRecentFiles10.Visible = True
                    ribOrbRecentItem10.Enabled = True
                ElseIf y = RecentFiles.maxSavedRecentDocuments + 1 Then
                    MsgBox("miFile_Click  does not support more than " & RecentFiles.maxSavedRecentDocuments & "key values")
                End If

                y = y + 1
            Loop
        End If
        ' The label layout orb item works only on a frmMidaDexDocument, so print preview or other
        ' child types disable it.
        If (TypeOf ActiveMdiChild Is frmMidaDexDocument) Then
            ribOrbMenuItemLabelLayoutDropDown.Enabled = True
        Else
            ribOrbMenuItemLabelLayoutDropDown.Enabled = False
        End If
        ' Print, preview and printer selection need both a running spooler and at least one
        ' installed printer. VB's And does not short-circuit, so InstalledPrinters is queried even
        ' when the spooler check fails.
        If isSpoolerRuning() And Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
            miFilePrint.Enabled = True
            miFilePrintPreview.Enabled = True
            miFilePrinterSelection.Enabled = True
            ribOrbMenuItemPrint.Enabled = True
            ribButQuickAccessPrint.Enabled = True
            ribButQuickAccessPrintPreview.Enabled = True
        Else
            miFilePrint.Enabled = False
            miFilePrintPreview.Enabled = False
            miFilePrinterSelection.Enabled = False
            ribOrbMenuItemPrint.Enabled = False
            ribButQuickAccessPrint.Enabled = False
            ribButQuickAccessPrintPreview.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all twenty recent-file items. The clicked item's Text holds the full path
    ''' that miFile_Select wrote there. Any sender that is not a MenuItem or a RibbonOrbRecentItem
    ''' produces a message and nothing is opened.
    ''' </summary>
    Private Sub miFileRecentFilesX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribOrbRecentItem2.Click, ribOrbRecentItem3.Click, ribOrbRecentItem4.Click, ribOrbRecentItem5.Click, ribOrbRecentItem6.Click, ribOrbRecentItem7.Click, ribOrbRecentItem8.Click, ribOrbRecentItem9.Click, ribOrbRecentItem10.Click, miFileRecentFiles1.Click, miFileRecentFiles2.Click, miFileRecentFiles3.Click, miFileRecentFiles4.Click, miFileRecentFiles5.Click, miFileRecentFiles6.Click, miFileRecentFiles7.Click, miFileRecentFiles8.Click, miFileRecentFiles9.Click, miFileRecentFiles10.Click, ribOrbRecentItem1.Click
        Dim path As String = ""
        If TypeOf sender Is System.Windows.Forms.MenuItem Then
            path = CType(sender, MenuItem).Text
        ElseIf TypeOf sender Is System.Windows.Forms.RibbonOrbRecentItem Then
            path = CType(sender, RibbonOrbRecentItem).Text
        Else
            MsgBox("miFileRecentFilesX_Click was called with an unknown sender type of: " & sender.ToString)
            Exit Sub
        End If
        ' A path that no longer exists is reported and skipped, so openFromFile is never called
        ' with a file that is missing at this moment.
        If Not IO.File.Exists(path) Then
            MsgBox("The file previously located at '" & path & "' has been moved or deleted, and therefore cannot be openned.", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Unlike OpenExistingDocument, the child loads the known path through openFromFile. It is
        ' maximized before Show rather than after.
        Dim MdiChild As New frmMidaDexDocument
        MdiChild.MdiParent = Me
        MdiChild.openFromFile(path)
        MdiChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
        MdiChild.Show()
        If Ribbon1.Visible Then
            ' Label controls are refreshed only while the ribbon is visible, matching
            ' OpenNewDocument.
            MdiChild.updateLabelControls()
        End If
    End Sub

    ''' <summary>
    ''' Exiting just closes the main form. Any prompts for open documents come from the form-closing
    ''' logic, not from this handler.
    ''' </summary>
    Private Sub miFileExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miFileExit.Click
        On Error GoTo miFileExit_Click_Error
        Me.Close()
        Exit Sub
miFileExit_Click_Error:

        errorOut("frmMidaDexMain:miFileExit_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Sets the enabled state of edit menu items and toolbar buttons. With overrideAllOn True, the
    ''' active-child checks are skipped and aChild's design space is used, so a caller can update
    ''' for a document that is not yet active. An active frmMidaDexDocument takes the same enable
    ''' path. No child, a print preview or an external data editor falls through to the block that
    ''' disables the edit commands.
    ''' </summary>
    Public Sub UpdateMainMenuItemsAndToolBarButtons(Optional ByVal overrideAllOn As Boolean = False, Optional ByVal aChild As frmMidaDexDocument = Nothing)
        If overrideAllOn Then
            GoTo SkipThisActiveChildCheck
        ElseIf Me.ActiveMdiChild Is Nothing Then
        Else
            ' butClosePreview is hidden for any active child here. It is shown again below only
            ' when that child is a PrintPreviewDialog.
            butClosePreview.Visible = False
            If TypeOf ActiveMdiChild Is frmMidaDexDocument Then
                GoTo SkipThisActiveChildCheck
            End If
        End If
        ' A print preview child cannot be saved, so save items are turned off and the
        ' close-preview button is shown.
        If TypeOf ActiveMdiChild Is PrintPreviewDialog Then
            miFileSave.Enabled = False
            miFileSaveAs.Enabled = False
            tbSave.Enabled = False
            butClosePreview.Visible = True
        End If
        ' An external data editor child also loses export, save, print and preview.
        If TypeOf ActiveMdiChild Is frmExternalDataEditor Then
            miToolsExportLabel.Enabled = False
            miFileSave.Enabled = False
            miFileSaveAs.Enabled = False
            tbSave.Enabled = False
            tbPrint.Enabled = False
            tbPrintPreview.Enabled = False
        End If
        ' Common disable block for every non-document case. When no child is active, the save and
        ' export items are not touched here and keep their previous state.
        miEditAddItem.Enabled = False
        miEditAlign.Enabled = False
        miEditSpacing.Enabled = False
        miEditCopy.Enabled = False
        miEditPaste.Enabled = False
        miEditOrder.Enabled = False
        miEditDelete.Enabled = False
        miEditRotate.Enabled = False
        tbPrintPreview.Enabled = False
        tbUndo.Enabled = False
        tbRedo.Enabled = False
        tbCopy.Enabled = False
        tbPaste.Enabled = False
        tbZoomIn.Enabled = False
        tbZoomOut.Enabled = False
        tbAddText.Enabled = False
        tbAddImage.Enabled = False
        tbAddBarcode.Enabled = False
        tbAddLine.Enabled = False
        tbAddShapeEllipse.Enabled = False
        tbAddShapeRectangle.Enabled = False
        tbDelete.Enabled = False
        tbDBRefresh.Visible = False
        tbAlignBottoms.Enabled = False
        tbAlignCenters.Enabled = False
        tbAlignLefts.Enabled = False
        tbAlignMiddles.Enabled = False
        tbAlignRights.Enabled = False
        tbAlignTops.Enabled = False
        tbSpacingHorizontal.Enabled = False
        tbSpacingVertical.Enabled = False
        tbRotationRotateClockwise.Enabled = False
        tbRotationRotateCounterCLockwise.Enabled = False
        Exit Sub

' Enable path for a document. Save, save-as and export are always on here. Print and preview
' follow the same spooler and printer test as miFile_Select.
SkipThisActiveChildCheck:
        miFileSave.Enabled = True
        miFileSaveAs.Enabled = True
        tbSave.Enabled = True
        miToolsExportLabel.Enabled = True
        If isSpoolerRuning() And Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
            tbPrint.Enabled = True
            tbPrintPreview.Enabled = True
        Else
            tbPrint.Enabled = False
            tbPrintPreview.Enabled = False
        End If
        ' ds is taken from aChild when overriding, otherwise from the active child. The rest of
        ' the method reads only ds and never ActiveMdiChild again, until the refresh icon call.
        Dim ds As DesignSpace
        If overrideAllOn Then
            ds = aChild.DesignSpace1
        Else 'use the active child to get the DS
            ds = CType(ActiveMdiChild, frmMidaDexDocument).DesignSpace1
        End If

        miEditAddItem.Enabled = True
        ' First pass, which covers multi-selection only. More than one selected item enables the
        ' align and rotate buttons. Order also needs more than one contained item. Spacing depends
        ' on the canvas's own test.
        If ds.LabelComponent1.DDCanvas1.selectedDDComponents.Count > 1 Then
            miEditAlign.Enabled = True
            If ds.LabelComponent1.DDCanvas1.containedDDComponents.Count > 1 Then
                miEditOrder.Enabled = True
            Else
                miEditOrder.Enabled = False
            End If
            tbAlignBottoms.Enabled = True
            tbAlignCenters.Enabled = True
            tbAlignLefts.Enabled = True
            tbAlignMiddles.Enabled = True
            tbAlignRights.Enabled = True
            tbAlignTops.Enabled = True
            If ds.LabelComponent1.DDCanvas1.canExecuteAnEvenSpacingOperation Then
                miEditSpacing.Enabled = True
                tbSpacingHorizontal.Enabled = True
                tbSpacingVertical.Enabled = True
            Else
                miEditSpacing.Enabled = False
                tbSpacingHorizontal.Enabled = False
                tbSpacingVertical.Enabled = False
            End If
            tbRotationRotateClockwise.Enabled = True
            tbRotationRotateCounterCLockwise.Enabled = True

        Else
            miEditAlign.Enabled = False
            miEditSpacing.Enabled = False
            miEditOrder.Enabled = False
            tbAlignBottoms.Enabled = False
            tbAlignCenters.Enabled = False
            tbAlignLefts.Enabled = False
            tbAlignMiddles.Enabled = False
            tbAlignRights.Enabled = False
            tbAlignTops.Enabled = False
            tbSpacingHorizontal.Enabled = False
            tbSpacingVertical.Enabled = False
        End If

        ' Second pass, which overrides parts of the first. With one selected item, spacing is
        ' turned off, and copy, delete and rotate depend on whether that item is the canvas. With
        ' several, spacing is re-evaluated and copy, delete and rotate are turned on. With none,
        ' copy, delete and rotate are off.
        If ds.LabelComponent1.DDCanvas1.selectedDDComponents.Count > 0 Then 'if cut copy delete properties are available
            If ds.LabelComponent1.DDCanvas1.selectedDDComponents.Count = 1 Then  'if there is only one item selected
                miEditSpacing.Enabled = False
                tbSpacingHorizontal.Enabled = False
                tbSpacingVertical.Enabled = False

                'do not enable the DD if that DD is the canavs
                If ds.LabelComponent1.DDCanvas1 Is DirectCast(ds.LabelComponent1.DDCanvas1.selectedDDComponents.Item(1), DDComponent).DdSubComponent1 Then 'if the canvas is selected disable cut/copy/delete/rotate
                    miEditCopy.Enabled = False
                    tbCopy.Enabled = False
                    miEditDelete.Enabled = False
                    tbDelete.Enabled = False
                    miEditRotate.Enabled = False
                    tbRotationRotateClockwise.Enabled = False
                    tbRotationRotateCounterCLockwise.Enabled = False
                Else
                    miEditCopy.Enabled = True
                    tbCopy.Enabled = True
                    miEditDelete.Enabled = True
                    tbDelete.Enabled = True
                    miEditRotate.Enabled = True
                    tbRotationRotateClockwise.Enabled = True
                    tbRotationRotateCounterCLockwise.Enabled = True
                End If

            Else
                ' For three selected items, for example, the first pass enables align and rotate,
                ' and this branch repeats the spacing test and enables copy and delete.
                If ds.LabelComponent1.DDCanvas1.canExecuteAnEvenSpacingOperation Then
                    miEditSpacing.Enabled = True
                    tbSpacingHorizontal.Enabled = True
                    tbSpacingVertical.Enabled = True
                Else
                    miEditSpacing.Enabled = False
                    tbSpacingHorizontal.Enabled = False
                    tbSpacingVertical.Enabled = False
                End If

                miEditCopy.Enabled = True
                tbCopy.Enabled = True
                miEditDelete.Enabled = True
                tbDelete.Enabled = True
                miEditRotate.Enabled = True
                tbRotationRotateClockwise.Enabled = True
                tbRotationRotateCounterCLockwise.Enabled = True
            End If
        Else
            miEditCopy.Enabled = False
            tbCopy.Enabled = False
            miEditDelete.Enabled = False
            tbDelete.Enabled = False
            miEditRotate.Enabled = False
            tbRotationRotateClockwise.Enabled = False
            tbRotationRotateCounterCLockwise.Enabled = False
        End If
        ' Select All needs at least one component on the canvas.
        If ds.LabelComponent1.DDCanvas1.containedDDComponents.Count > 0 Then
            miEditSelectAll.Enabled = True
        Else
            miEditSelectAll.Enabled = False
        End If
        ' Paste follows the canvas's clipboard flag, not the system clipboard directly.
        If ds.LabelComponent1.DDCanvas1.isClipboardFull Then
            miEditPaste.Enabled = True
            tbPaste.Enabled = True
        Else
            miEditPaste.Enabled = False
            tbPaste.Enabled = False
        End If
        tbZoomIn.Enabled = True
        tbZoomOut.Enabled = True
        tbAddText.Enabled = True
        tbAddImage.Enabled = True
        tbAddBarcode.Enabled = True
        tbAddLine.Enabled = True
        tbAddShapeEllipse.Enabled = True
        tbAddShapeRectangle.Enabled = True
        ' undoEnabled and redoEnabled come only from whether the design space's undo and redo
        ' lists are empty.
        If ds.undoListCount = 0 Then
            undoEnabled = False
        Else
            undoEnabled = True
        End If
        If ds.redoListCount = 0 Then
            redoEnabled = False
        Else
            redoEnabled = True
        End If

        ' Zoom-in turns off only when Zoom equals exactly 16, and zoom-out only when Zoom equals
        ' exactly 0.1F. Any other value leaves both enabled.
        If ds.Zoom = 16 Then
            zoomInEnabled = False
        Else
            zoomInEnabled = True
        End If

        If ds.Zoom = 0.1F Then
            zoomOutEnabled = False
        Else
            zoomOutEnabled = True
        End If

        ' The refresh icon is updated for the same child whose design space was read above.
        If overrideAllOn Then
            updateDB_RefreshIcon(aChild)
        Else
            updateDB_RefreshIcon(ActiveMdiChild)
        End If

    End Sub

    ''' <summary>
    ''' Recomputes all edit states each time the Edit menu opens, so the items reflect the current
    ''' selection, clipboard and undo state.
    ''' </summary>
    Private Sub miEdit_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles miEdit.Select
        On Error GoTo miEditAddItemMICR_Click_Error

        UpdateMainMenuItemsAndToolBarButtons()
        Exit Sub
miEditAddItemMICR_Click_Error:

        errorOut("frmMidaDexMain:miEditAddItemMICR_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Every Add handler follows the same guard: return without effect unless the active child is a
    ''' document, then let the canvas create and place the item.
    ''' </summary>
    Private Sub miEditAddItemText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miEditAddItemText.Click, ribButInsertText.Click
        On Error GoTo miEditAddItemText_Click_Error
        If ActiveMdiChild Is Nothing Then Exit Sub

        If Not TypeOf ActiveMdiChild Is frmMidaDexDocument Then Exit Sub
        CType(ActiveMdiChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.DDCanvas1.addText()
        Exit Sub
miEditAddItemText_Click_Error:

        errorOut("frmMidaDexMain:miEditAddItemText_Click", False, True, 0, Nothing)
    End Sub

    Private Sub miEditAddItemImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButInsertImage.Click, miEditAddItemImage.Click
        On Error GoTo miEditAddItemImage_Click_Error
        If ActiveMdiChild Is Nothing Then Exit Sub

        If Not TypeOf ActiveMdiChild Is frmMidaDexDocument Then Exit Sub
        CType(ActiveMdiChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.DDCanvas1.addImage()
        Exit Sub
miEditAddItemImage_Click_Error:

        errorOut("frmMidaDexMain:miEditAddItemImage_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' The generic barcode item, the linear barcode item and the ribbon button all insert a linear
    ''' barcode.
    ''' </summary>
    Private Sub miEditAddItemBarcode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButInsertBarcode.Click, miEditAddItemBarcode.Click, miEditAddItemBarcodeLinear.Click
        On Error GoTo miEditAddItemBarcode_Click_Error

        If ActiveMdiChild Is Nothing Then Exit Sub

        If Not TypeOf ActiveMdiChild Is frmMidaDexDocument Then Exit Sub
        CType(ActiveMdiChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.DDCanvas1.addBarcode_Linear()
        Exit Sub
miEditAddItemBarcode_Click_Error:

        errorOut("frmMidaDexMain:miEditAddItemBarcode_Click", False, True, 0, Nothing)
    End Sub

    Private Sub miEditAddItemBarcodeAztec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButInsertAztecBarcode.Click, miEditAddItemBarcodeAztec.Click

    End Sub

    Private Sub miEditAddItemBarcodeQRCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButInsertQRCodeBarcode.Click, miEditAddItemBarcodeQRCode.Click

    End Sub

    Private Sub miEditAddItemBarcodePDF417_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButInsertPDF417Barcode.Click, miEditAddItemBarcodePDF417.Click

    End Sub

    Private Sub miEditAddItemBarcodeMaxicode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButInsertMaxicodeBarcode.Click, miEditAddItemBarcodeMaxicode.Click

    End Sub

    Private Sub miEditAddItemBarcodeDataMatrix_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButInsertDatamatrixBarcode.Click, miEditAddItemBarcodeDataMatrix.Click

    End Sub

    Private Sub miEditAddItemBarcodeRSS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButInsertRSSBarcode.Click, miEditAddItemBarcodeRSS.Click

    End Sub

    ''' <summary>
    ''' addLine without an angle is used for the generic and diagonal items. The horizontal and
    ''' vertical handlers pass angle_0 and angle_90.
    ''' </summary>
    Private Sub miEditAddItemLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButInsertLine.Click, miEditAddItemLine.Click, miEditAddItemLineDiagonal.Click
        On Error GoTo miEditAddItemLine_Click_Error
        If ActiveMdiChild Is Nothing Then Exit Sub

        If Not TypeOf ActiveMdiChild Is frmMidaDexDocument Then Exit Sub
        CType(ActiveMdiChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.DDCanvas1.addLine()
        Exit Sub
miEditAddItemLine_Click_Error:

        errorOut("frmMidaDexMain:miEditAddItemLine_Click", False, True, 0, Nothing)
    End Sub

    Private Sub miEditAddItemLineHorizontal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButInsertLineHorizontal.Click, miHorizontalLine.Click, miEditAddItemLineHorizontal.Click
        On Error GoTo miEditAddItemLineH_Click_Error
        If ActiveMdiChild Is Nothing Then Exit Sub

        If Not TypeOf ActiveMdiChild Is frmMidaDexDocument Then Exit Sub
        CType(ActiveMdiChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.DDCanvas1.addLine(RotationAngles.angle_0)
        Exit Sub
miEditAddItemLineH_Click_Error:

        errorOut("frmMidaDexMain:miEditAddItemLine_Click", False, True, 0, Nothing)
    End Sub

    Private Sub miEditAddItemLineVertical_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButInsertLineVertical.Click, miVerticalLine.Click, miEditAddItemLineVertical.Click
        On Error GoTo miEditAddItemLineV_Click_Error
        If ActiveMdiChild Is Nothing Then Exit Sub

        If Not TypeOf ActiveMdiChild Is frmMidaDexDocument Then Exit Sub
        CType(ActiveMdiChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.DDCanvas1.addLine(RotationAngles.angle_90)
        Exit Sub
miEditAddItemLineV_Click_Error:

        errorOut("frmMidaDexMain:miEditAddItemLine_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' A local XmlNode set to Nothing is passed with DDShapes.Ellipse and True. The rectangle
    ''' handler differs only in passing DDShapes.Rectangle.
    ''' </summary>
    Private Sub miEditAddItemShapeEllipse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButInsertEllipse.Click, miEditAddItemShapeEllipse.Click
        On Error GoTo miEditAddItemEllipse_Click_Error
        If ActiveMdiChild Is Nothing Then Exit Sub

        If Not TypeOf ActiveMdiChild Is frmMidaDexDocument Then Exit Sub
        With CType(ActiveMdiChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.DDCanvas1
            Dim aNode As System.Xml.XmlNode = Nothing
            .addShape(aNode, DDShapes.Ellipse, True)
        End With
        Exit Sub
miEditAddItemEllipse_Click_Error:

        errorOut("frmMidaDexMain:miEditAddItemShapeEllipse_Click", False, True, 0, Nothing)
    End Sub

    Private Sub miEditAddItemShapeRectangle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButInsertRectangle.Click, miEditAddItemShapeRectangle.Click
        On Error GoTo miEditAddItemRectangle_Click_Error
        If ActiveMdiChild Is Nothing Then Exit Sub

        If Not TypeOf ActiveMdiChild Is frmMidaDexDocument Then Exit Sub
        With CType(ActiveMdiChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.DDCanvas1
            Dim aNode As System.Xml.XmlNode = Nothing
            .addShape(aNode, DDShapes.Rectangle, True)
        End With
        Exit Sub
miEditAddItemRectangle_Click_Error:

        errorOut("frmMidaDexMain:miEditAddItemShapeRectangle_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Flip is carried out as a 180-degree rotation of the current selection on the canvas.
    ''' </summary>
    Private Sub miEditRotateFlip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles miEditRotateFlip.Click
        On Error GoTo miEditRotateFlip_Click_Error
        If ActiveMdiChild Is Nothing Then Exit Sub

        If Not TypeOf ActiveMdiChild Is frmMidaDexDocument Then Exit Sub
        CType(ActiveMdiChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.DDCanvas1.rotateSelected(RotationAngles.angle_180)
        Exit Sub
miEditRotateFlip_Click_Error:

        errorOut("frmMidaDexMain:miEditRotateFlip_Click", False, True, 0, Nothing)
    End Sub

End Class
End Namespace
