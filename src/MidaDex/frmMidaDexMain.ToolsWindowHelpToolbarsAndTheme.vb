' Serves the main MDI window's Tools, Window and Help commands, the two classic toolbars, and the
' switch between the classic menu-and-toolbar view and the ribbon view with its glass frame. Each
' ribbon button and its classic menu item share one handler through a single Handles clause, and
' toolbar clicks are forwarded to the same menu handlers. Most commands act only when the active
' MDI child is a frmMidaDexDocument, and most report runtime errors through Debugger.errorOut
' before returning. The view switch sets useRibbonsTheme first because setGlass and WndProc read
' that flag, together with Helper and Ribbon1.Visible, to decide how frame messages and glass
' margins are handled.
#Region " Imports "

Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.StartPanel

#End Region

Namespace MidaDex
    Partial Public Class frmMidaDexMain
        Inherits System.Windows.Forms.RibbonForm


#Region "                                           Document Working Methods "

#Region "   Tools Menu Stuff "

        ''' <summary>
        ''' Opens the external data editor. With no document active it opens an empty editor that no
        ''' document owns. Otherwise it opens the editor on entry 1 of the label's ExternalDataSet,
        ''' first creating the set if it is missing. Linked, non-embedded data is either converted
        ''' to embedded, shown read-only, or not opened at all, depending on the user's answer.
        ''' </summary>
        Private Sub miToolsDataSetCreateExternalData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButDataSetsCreate.Click, miToolsDataSetsCreateExternalData.Click
            On Error GoTo errorOut

            ' TypeOf on Nothing yields False, so having no child open at all also takes this
            ' branch.
            If TypeOf (Me.ActiveMdiChild) Is frmMidaDexDocument = False Then
                Dim ExternalDataForm As New frmExternalDataEditor()
                ExternalDataForm.MdiParent = Me
                ExternalDataForm.Show()
                Exit Sub
            Else
                Dim ActiveChild As frmMidaDexDocument = Me.ActiveMdiChild
                ' In ribbon mode the document is restored to normal while the editor is created,
                ' then re-maximized together with the editor further down.
                If CType(ActiveChild.MdiParent, frmMidaDexMain).Ribbon1.Visible = True Then
                    ActiveChild.WindowState = FormWindowState.Normal
                End If
                Dim ExternalDataForm As frmExternalDataEditor

                'set label to active for editing.
                With ActiveChild.DesignSpace1.LabelComponent1
                    ' Each ElseIf checks one level deeper: the set, its entry 1, that entry's
                    ' table, then its embedding type. The first level that is missing or fails
                    ' decides which branch opens the editor.
                    If (.ExternalDataSet Is Nothing) Then
                        .ExternalDataSet = New LinkedDataSet()
                        ' Entry 1 of the newly created set is passed to the editor exactly as the
                        ' LinkedDataSet indexer returns it.
                        Dim ThisData As LinkedData = .ExternalDataSet(1)
                        ExternalDataForm = New frmExternalDataEditor(ThisData)
                        ExternalDataForm.MdiParent = Me
                        ExternalDataForm.Show()
                    ElseIf (.ExternalDataSet(1) Is Nothing) Then
                        Dim ThisData As LinkedData = .ExternalDataSet(1)
                        ExternalDataForm = New frmExternalDataEditor(ThisData)
                        ExternalDataForm.MdiParent = Me
                        ExternalDataForm.Show()

                    ElseIf (.ExternalDataSet(1).linkedDataTable Is Nothing) Then
                        Dim ThisData As LinkedData = .ExternalDataSet(1)
                        ExternalDataForm = New frmExternalDataEditor(ThisData)
                        ExternalDataForm.MdiParent = Me
                        ExternalDataForm.Show()

                    ElseIf (.ExternalDataSet(1).ExternalDataType <> LinkedData.ExternalDataTypes.Embedded) Then
                        ' Yes embeds the data and opens an editable editor, and No opens it
                        ' read-only. Cancel matches no Case, so no editor is created and
                        ' ExternalDataForm stays Nothing.
                        Select Case (MsgBox("The external data used by this document is not embedded into the document" & vbCr & "Linked information can not be edited. Would you like to remove the link and embed the data into this document instead?", MsgBoxStyle.YesNoCancel, "Linked or Embedded data"))
                            Case MsgBoxResult.Yes
                                ' The conversion runs before the editor is built, so the editor
                                ' receives the entry in its embedded form.
                                .ExternalDataSet(1).makeInternalDataTable()
                                Dim ThisData As LinkedData = .ExternalDataSet(1)
                                ExternalDataForm = New frmExternalDataEditor(ThisData)
                                ExternalDataForm.MdiParent = Me
                                ExternalDataForm.Show()
                            Case MsgBoxResult.No
                                Dim ThisData As LinkedData = .ExternalDataSet(1)
                                ExternalDataForm = New frmExternalDataEditor(ThisData)
                                ExternalDataForm.MdiParent = Me
                                ' The link is kept, so the grid is locked to prevent edits to data
                                ' that lives outside the document.
                                ExternalDataForm.DataGrid1.ReadOnly = True
                                ExternalDataForm.Show()
                        End Select
                    ElseIf (.ExternalDataSet(1).ExternalDataType = LinkedData.ExternalDataTypes.Embedded) Then
                        Dim ThisData As LinkedData = .ExternalDataSet(1)
                        ExternalDataForm = New frmExternalDataEditor(ThisData)
                        ExternalDataForm.MdiParent = Me
                        ExternalDataForm.Show()
                    End If
                End With
                ' This runs after every branch, including the Cancel case where ExternalDataForm
                ' is still Nothing.
                ActiveChild.AttachASpawedForm(ExternalDataForm)
                If CType(ActiveChild.MdiParent, frmMidaDexMain).Ribbon1.Visible = True Then
                    ActiveChild.WindowState = FormWindowState.Maximized
                    ' The Nothing check covers the Cancel path, where no editor was created.
                    If ExternalDataForm IsNot Nothing Then ExternalDataForm.WindowState = FormWindowState.Maximized
                End If

                ' The set may have been created or converted above, so the dataset options and the
                ' sync button visibility are recalculated for this document.
                updateContextDependentDataSetOptions()
                updateDB_RefreshIcon(ActiveChild)
            End If

            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:miToolsDataSetCreateExternalData_Click", False, True, 0, Nothing) : Exit Sub
        End Sub

        ''' <summary>
        ''' Lets the active document's design space link more external data. It then resets the
        ''' label number selector to 1 and refreshes the dataset-dependent controls. It does nothing
        ''' unless the active child is a document.
        ''' </summary>
        Private Sub miToolsLinkExternalData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButDataSetsLink.Click, miToolsDataSetsLinkExternalData.Click
            On Error GoTo errorOut

            If Me.ActiveMdiChild Is Nothing Then Exit Sub
            If TypeOf (Me.ActiveMdiChild) Is frmMidaDexDocument = False Then Exit Sub

            CType(Me.ActiveMdiChild, frmMidaDexDocument).DesignSpace1.linkMoreExternalData()

            ' Selecting label 1 puts the document back on its first label after the data changes.
            CType(Me.ActiveMdiChild, frmMidaDexDocument).nudCurrentLabelNumber.Value = 1
            updateContextDependentDataSetOptions()
            updateDB_RefreshIcon(CType(Me.ActiveMdiChild, frmMidaDexDocument))

            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:miToolsLinkExternalData_Click", False, True, 0, Nothing) : Exit Sub
        End Sub

        ''' <summary>
        ''' Exports the active document's label image through its design space. Without an active
        ''' document it does nothing.
        ''' </summary>
        Private Sub miToolsExportLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButAdvancedToolsExportLabel.Click, miToolsExportLabel.Click
            On Error GoTo errorOut
            If Me.ActiveMdiChild Is Nothing Then Exit Sub
            If TypeOf (Me.ActiveMdiChild) Is frmMidaDexDocument = False Then Exit Sub
            CType(Me.ActiveMdiChild, frmMidaDexDocument).DesignSpace1.exportImage()
            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:miToolsLinkExternalData_Click", False, True, 0, Nothing) : Exit Sub
        End Sub


        ''' <summary>
        ''' Opens the printer configuration dialog. When no document is active it starts from inches
        ''' and an empty printer name; otherwise it starts from the document's units and current
        ''' printer. On OK every open document reloads its known printer list, so the new
        ''' configuration reaches all of them. Cancel changes nothing.
        ''' </summary>
        Private Sub miToolsConfigurePrinter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButAdvancedToolsConfigurePrinter.Click, miToolsConfigurePrinter.Click
            On Error GoTo errorOut

            Dim printerUnit As supportedUnits = supportedUnits.inch
            Dim printerName As String = ""
            ' The empty Then branch keeps the inch and empty-name defaults set just above.
            If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument = False Then

            Else
                printerUnit = CType(Me.ActiveMdiChild, frmMidaDexDocument).DesignSpace1.units
                printerName = CType(Me.ActiveMdiChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.PrintingLayout.getPrintSettings().PrinterName
            End If

            Dim ThisPrinterConfig As New frmPrinterConfig(printerUnit, printerName)
            If ThisPrinterConfig.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Dim mainChild As Form
                For Each mainChild In Me.MdiChildren
                    If TypeOf (mainChild) Is frmMidaDexDocument Then CType(mainChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.PrintingLayout.KnownPrinterSpecs.loadKnownPrinters()
                Next
            End If


            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:miToolsConfigurePrinter_Click", False, True, 0, Nothing) : Exit Sub
        End Sub

        ''' <summary>
        ''' Ignored while the main window is hidden. On OK the chosen rendering method is written to
        ''' the canvas of every open document, not only the active one.
        ''' </summary>
        Private Sub miToolsAdvancedRenderingOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButAdvancedToolsRenderingOptions.Click, miToolsAdvancedRenderingOptions.Click
            On Error GoTo errorOut

            If Me.Visible = False Then Exit Sub

            Dim RenderingMethodDialog As New frmRenderingOptions()
            Dim res As System.Windows.Forms.DialogResult = RenderingMethodDialog.ShowDialog(Me)
            If res = System.Windows.Forms.DialogResult.OK Then
                Dim mainChild As Form
                For Each mainChild In Me.MdiChildren
                    If TypeOf (mainChild) Is frmMidaDexDocument Then CType(mainChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.DDCanvas1.RenderingMethod = RenderingMethodDialog.SelectedRenderingMethod
                Next
            End If

            ' A form shown with ShowDialog is hidden rather than disposed when it closes, so it is
            ' disposed explicitly on every path that reaches here.
            RenderingMethodDialog.Dispose()


            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:miToolsAdvancedRenderingOptions", False, True, 0, Nothing) : Exit Sub
        End Sub


#End Region

#Region "   Window Menu Stuff "


        ''' <summary>
        ''' The three window layout commands each pass a single MdiLayout value to LayoutMdi, which
        ''' arranges the MDI children.
        ''' </summary>
        Private Sub miWindowCascade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButWindowCascade.Click, miWindowCascade.Click
            On Error GoTo errorOut
            Me.LayoutMdi(MdiLayout.Cascade)

            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:miWindowCascade_Click", False, True, 0, Nothing) : Exit Sub
        End Sub

        Private Sub miWindowTileVertically_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButWindowTileVertically.Click, miWindowTileVertically.Click
            On Error GoTo errorOut
            Me.LayoutMdi(MdiLayout.TileVertical)

            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:miWindowTileVertically_Click", False, True, 0, Nothing) : Exit Sub
        End Sub

        Private Sub miWindowTileHorizontally_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButWindowTileHorizontally.Click, miWindowTileHoritonally.Click
            On Error GoTo errorOut
            Me.LayoutMdi(MdiLayout.TileHorizontal)

            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:miWindowTileHorizontally_Click", False, True, 0, Nothing) : Exit Sub
        End Sub

#End Region

#Region "   Help Menu Stuff "

        ''' <summary>
        ''' Looks for the manual in three places, in order. First the startup folder. Next a backup
        ''' copy, which is restored with makeHelpFilesFromBackup and then opened from the folder
        ''' named by createHelpFilesDirectoryName. If that restore or open throws, or no backup
        ''' exists, the online manual is opened instead.
        ''' </summary>
        Private Sub miHelpPrintableUserManual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButHelpManual.Click, miHelpPrintableUserManual.Click
            If System.IO.File.Exists(Application.StartupPath & "\LabelSoftwareManual.html") = True Then
                Call Browser.Open(Application.StartupPath & "\LabelSoftwareManual.html", "for the Printable User Manual")
            ElseIf System.IO.File.Exists(Application.StartupPath & "\helpfiles_bak\LabelSoftwareManual.html") = True Then
                ' Only the restore-and-open branch is inside Try; it falls back to the online page
                ' if anything in it throws.
                Try
                    Call HelpFile.makeHelpFilesFromBackup()
                    Call Browser.Open(Application.StartupPath & "\" & HelpFile.createHelpFilesDirectoryName & "\LabelSoftwareManual.html", "for the Printable User Manual")
                Catch ex As Exception
                    Call Browser.Open("http://www.labeldesigner.example/label-software/user-manual.html", "for the Printable User Manual")
                End Try
            Else
                Call Browser.Open("http://www.labeldesigner.example/label-software/user-manual.html", "for the Printable User Manual")
            End If
        End Sub

        ''' <summary>
        ''' Opens the online support section; only errors thrown by Browser.Open reach the handler.
        ''' </summary>
        Private Sub miHelpOnlineHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButHelpOnline.Click, miHelpOnlineHelp.Click
            On Error GoTo errorOut
            Call Browser.Open("http://www.labeldesigner.example/label-software/user-manual.html#Support", "for Online Help")
            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:miHelpOnlineHelp_Click", False, True, 0, Nothing) : Exit Sub
        End Sub

        Private Sub miHelpOrderCopies_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButHelpOrder.Click, miHelpOrderCopies.Click
            On Error GoTo errorOut
            Call Browser.Open("http://www.labeldesigner.example/label-software/", "to order the standard version")
            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:miHelpOrderCopies_Click", False, True, 0, Nothing) : Exit Sub
        End Sub

        Private Sub miHelpAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButHelpAbout.Click, miHelpAbout.Click
            On Error GoTo errorOut
            ' The About dialog is modal, and it is disposed once ShowDialog returns.
            Dim FrmAbout As New frmAboutFree
            FrmAbout.ShowDialog()
            FrmAbout.Dispose()
            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:miHelpAbout_Click", False, True, 0, Nothing) : Exit Sub
        End Sub

        Private Sub miHelpReportABug_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButHelpReportBug.Click, miHelpReportABug.Click
            On Error GoTo errorOut
            Call Browser.Open("http://www.labeldesigner.example/label-software/reportbug.html", "to report a bug")
            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:miHelpReportABug_Click", False, True, 0, Nothing) : Exit Sub
        End Sub

        Private Sub miHelpRequestAFeature_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribButHelpRequestFeature.Click, miHelpRequestAFeature.Click
            On Error GoTo errorOut
            Call Browser.Open("http://www.labeldesigner.example/label-software/reqfeature.html", "to request a feature")
            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:miHelpRequestAFeature_Click", False, True, 0, Nothing) : Exit Sub
        End Sub


#End Region

#Region "   Tool Bar "

        ''' <summary>
        ''' Shows the toolbar separator, the toolbar refresh button and the ribbon sync button only
        ''' when the document has linked external data sets, and hides them otherwise. If the
        ''' document, its design space, its label component or its data set is Nothing, it returns
        ''' early and leaves the current visibility unchanged.
        ''' </summary>
        Private Sub updateDB_RefreshIcon(ByVal doc As frmMidaDexDocument)
            On Error GoTo errorOut
            If doc Is Nothing Then Exit Sub
            If doc.DesignSpace1 Is Nothing Then Exit Sub
            If doc.DesignSpace1.LabelComponent1 Is Nothing Then Exit Sub
            If doc.DesignSpace1.LabelComponent1.ExternalDataSet Is Nothing Then Exit Sub
            If doc.DesignSpace1.LabelComponent1.ExternalDataSet.AnyExternalDataSets Then
                tbSeparator7.Visible = True
                tbDBRefresh.Visible = True
                ribButDataSetsSync.Visible = True
            Else
                tbSeparator7.Visible = False
                tbDBRefresh.Visible = False
                ribButDataSetsSync.Visible = False
            End If
            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:updateDB_RefreshIcon", False, True, 0, Nothing) : Exit Sub
        End Sub

        ''' <summary>
        ''' Reloads all linked data of the active document, updates its label controls and repaints
        ''' the canvas so the refreshed values show. It takes no parameters, so both the ribbon
        ''' Click event and the top toolbar dispatch can call it.
        ''' </summary>
        Private Sub toolbarDBRefesh() Handles ribButDataSetsSync.Click
            On Error GoTo errorOut
            If Me.ActiveMdiChild Is Nothing Then Exit Sub
            If TypeOf (Me.ActiveMdiChild) Is frmMidaDexDocument = False Then Exit Sub
            ' The wait cursor covers the refresh, and the error path below resets it as well, so
            ' the form is never left with a busy cursor.
            Me.Cursor = Cursors.WaitCursor
            CType(Me.ActiveMdiChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.ExternalDataSet.refreshAllLinkedData()
            CType(Me.ActiveMdiChild, frmMidaDexDocument).updateLabelControls()
            CType(Me.ActiveMdiChild, frmMidaDexDocument).DesignSpace1.LabelComponent1.DDCanvas1.Invalidate()
            Me.Cursor = Cursors.Default

            Exit Sub
errorOut:
            Me.Cursor = Cursors.Default
            Call Debugger.errorOut("frmMidaDexMain:miEditProperties_Click", False, True, 0, Nothing) : Exit Sub
        End Sub

        Private Sub tbTopToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbTopToolBar.ButtonClick
            On Error GoTo errorOut
            ' The cases are positions in tbTopToolBar.Buttons, so inserting, removing or reordering
            ' a button shifts every later index and toolbarMainButtons must be renumbered to match.
            ' Indices with no case, and the empty cases ButtonAddMICR and ButtonRFID, do nothing.
            Select Case tbTopToolBar.Buttons.IndexOf(e.Button)
                ' The toolbar forwards its own sender and ToolBarButtonClickEventArgs to menu
                ' handlers that take plain EventArgs, which works because those args derive from
                ' EventArgs.
                Case toolbarMainButtons.ButtonNew : miFileNew_Click(sender, e)
                Case toolbarMainButtons.ButtonOpen : miFileOpen_Click(sender, e)
                Case toolbarMainButtons.ButtonSave : miFileSave_Click(sender, e)

                Case toolbarMainButtons.ButtonPrint : miFilePrint_Click(sender, e)
                Case toolbarMainButtons.ButtonPrintPreview : miFilePrintPreview_Click(sender, e)

                Case toolbarMainButtons.ButtonUndo : miEditUndo_Click(sender, e)
                Case toolbarMainButtons.ButtonRedo : miEditRedo_Click(sender, e)

                Case toolbarMainButtons.ButtonCopy : miEditCopy_Click(sender, e)
                Case toolbarMainButtons.ButtonPaste : miEditPaste_Click(sender, e)

                Case toolbarMainButtons.ButtonZoomIn : miViewZoomIn_Click(sender, e)
                Case toolbarMainButtons.ButtonZoomOut : miViewZoomOut_Click(sender, e)

                Case toolbarMainButtons.ButtonAddText : miEditAddItemText_Click(sender, e)
                Case toolbarMainButtons.ButtonAddImage : miEditAddItemImage_Click(sender, e)
                Case toolbarMainButtons.ButtonAddBarcode : miEditAddItemBarcode_Click(sender, e)
                Case toolbarMainButtons.ButtonADDBarcode_PDF417 : miEditAddItemBarcodePDF417_Click(sender, e)
                Case toolbarMainButtons.ButtonADDBarcode_Maxicode : miEditAddItemBarcodeMaxicode_Click(sender, e)
                Case toolbarMainButtons.ButtonADDBarcode_DataMatrix : miEditAddItemBarcodeDataMatrix_Click(sender, e)
                Case toolbarMainButtons.ButtonADDBarcode_Aztec : miEditAddItemBarcodeAztec_Click(sender, e)
                Case toolbarMainButtons.ButtonADDBarcode_QRCode : miEditAddItemBarcodeQRCode_Click(sender, e)
                Case toolbarMainButtons.ButtonADDBarCode_Databar : miEditAddItemBarcodeRSS_Click(sender, e)

                Case toolbarMainButtons.ButtonAddMICR
                Case toolbarMainButtons.ButtonRFID
                Case toolbarMainButtons.ButtonAddLine : miEditAddItemLine_Click(sender, e)
                Case toolbarMainButtons.ButtonAddEllipse : miEditAddItemShapeEllipse_Click(sender, e)
                Case toolbarMainButtons.ButtonAddRectangle : miEditAddItemShapeRectangle_Click(sender, e)
                Case toolbarMainButtons.ButtonDelete : miEditDelete_Click(sender, e)
                ' Both this toolbar index and the ribbon sync button lead to the same
                ' parameterless refresh routine.
                Case toolbarMainButtons.ButtonDBRefresh : toolbarDBRefesh()

            End Select
            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:ToolBar1_ButtonClick", False, True, 0, Nothing) : Exit Sub
        End Sub


        Private Sub tbLeftToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbLeftToolBar.ButtonClick
            On Error GoTo errorOut
            ' Dispatch is by position in tbLeftToolBar.Buttons, so any change to the button order
            ' needs toolbarAlignmentButtons renumbered. Indices with no case do nothing.
            Select Case tbLeftToolBar.Buttons.IndexOf(e.Button)
                ' Each alignment, rotation and spacing button forwards to the matching Edit menu
                ' handler, so the behaviour lives in one place.
                Case toolbarAlignmentButtons.ButtonAlignLefts : Call miEditAlignVerticalLeft_Click(sender, e)
                Case toolbarAlignmentButtons.ButtonAlignCenter_VerticalMiddle : Call miEditAlignVerticalMiddle_Click(sender, e)
                Case toolbarAlignmentButtons.ButtonAlignRight : Call miEditAlignVerticalRight_Click(sender, e)
                Case toolbarAlignmentButtons.ButtonAlignTop : Call miEditAlignHorizontalTop_Click(sender, e)
                Case toolbarAlignmentButtons.ButtonAlignMiddle_HorizontalMiddle : Call miEditAlignHorizontalMiddle_Click(sender, e)
                Case toolbarAlignmentButtons.ButtonAlignBottom : Call miEditAlignHorizontalBottom_Click(sender, e)
                Case toolbarAlignmentButtons.ButtonRotationClockwise90 : Call miEditRotateClockwise_Click(sender, e)
                Case toolbarAlignmentButtons.ButtonRotationCounterClockwise90 : Call miEditRotateCounterClockwise_Click(sender, e)
                Case toolbarAlignmentButtons.ButtonSpacingHorizontal : Call miEditSpacingHorizontal_Click(sender, e)
                Case toolbarAlignmentButtons.ButtonSpacingVertical : Call miEditSpacingVertical_Click(sender, e)
            End Select
            Exit Sub
errorOut:
            Call Debugger.errorOut("frmMidaDexMain:ToolBar2_ButtonClick", False, True, 0, Nothing) : Exit Sub
        End Sub


#Region "       Undo/Redo Property"
        ''' <summary>
        ''' The setter keeps the Edit menu item and the toolbar button in step. The getter reads
        ''' only the toolbar button, so an Enabled change made directly on the menu item is not
        ''' reported.
        ''' </summary>
        Public Property redoEnabled() As Boolean
            Get
                Return tbRedo.Enabled
            End Get
            Set(ByVal value As Boolean)
                miEditRedo.Enabled = value
                tbRedo.Enabled = value
            End Set
        End Property


        ''' <summary>
        ''' This works like redoEnabled: the setter writes both controls, and the getter reads the
        ''' toolbar button alone.
        ''' </summary>
        Public Property undoEnabled() As Boolean
            Get
                Return tbUndo.Enabled
            End Get
            Set(ByVal value As Boolean)
                miEditUndo.Enabled = value
                tbUndo.Enabled = value

            End Set
        End Property


        ''' <summary>
        ''' changes the state of zoom in on both the tool bar and the menu.
        ''' </summary>
        Public Property zoomInEnabled() As Boolean
            Get
                ' The getter reports only the toolbar button's state.
                Return tbZoomIn.Enabled
            End Get
            Set(ByVal value As Boolean)

                miViewZoomIn.Enabled = value
                tbZoomIn.Enabled = value
            End Set
        End Property

        ''' <summary>
        ''' changes the state of zoom out on both the tool bar and the menu.
        ''' </summary>
        Public Property zoomOutEnabled() As Boolean
            Get
                ' The getter reports only the toolbar button's state, and the setter updates both
                ' controls.
                Return tbZoomOut.Enabled
            End Get
            Set(ByVal value As Boolean)
                miViewZoomOut.Enabled = value
                tbZoomOut.Enabled = value
            End Set
        End Property
#End Region


#End Region

#Region "   Timer Stuff "

        ''' <summary>
        ''' Every tick forces a blocking collection of all generations, so its cost depends on how
        ''' often the timer fires.
        ''' </summary>
        Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
            GC.Collect()
        End Sub

        Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
            ' Opens the ordering page only for clicks on StatusBarPanel4 while that panel shows
            ' text. Clicks on other panels, or on an empty panel, do nothing.
            If e.StatusBarPanel Is StatusBarPanel4 And e.StatusBarPanel.Text <> "" Then Browser.Open("http://www.labeldesigner.example/labeldesign/", "to order the standard version")
        End Sub


#End Region

#End Region

#Region "Editable Print Preview Support"

        Private Sub butClosePreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClosePreview.Click

            ' Closes whichever MDI child is active at the time of the click, which this region
            ' uses to leave the editable print preview.
            Me.ActiveMdiChild.Close()
        End Sub


#End Region

#Region "   New methods for handling ribbon / classic view selection and code overloading "

        ''' <summary>
        ''' Chooses from three message paths. Without Helper, or with the ribbon hidden, only the
        ''' default handling runs. With the ribbon shown but the ribbon theme off, Helper sees each
        ''' message and the default handling always runs as well. With the ribbon theme on, a True
        ''' result from Helper consumes the message and skips the default handling.
        ''' </summary>
        Protected Overloads Overrides Sub WndProc(ByRef m As Message)
            ' Or evaluates both sides, so Ribbon1.Visible is read even when Helper is Nothing.
            If Helper Is Nothing Or Ribbon1.Visible = False Then
                MyBase.WndProc(m)
            ElseIf useRibbonsTheme = False Then

                Helper.WndProc(m)
                MyBase.WndProc(m)
            Else
                If Helper.WndProc(m) = True Then Exit Sub
                MyBase.WndProc(m)
            End If
        End Sub


        ''' <summary>
        ''' Switches to the classic view. It clears the theme flag first, restores MainMenu1, hides
        ''' the ribbon, shows both toolbars and the status bar, detaches the ribbon from Helper and
        ''' zeroes its margins. Helper is used here without a Nothing check, so it must exist before
        ''' this is called.
        ''' </summary>
        Public Sub setClassicView()
            Me.SuspendLayout()
            useRibbonsTheme = False

            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, False)
            Me.Menu = MainMenu1
            Ribbon1.Visible = False
            tbTopToolBar.Visible = True
            tbTopToolBar.Dock = DockStyle.Top
            Helper.Ribbon = Nothing
            tbLeftToolBar.Visible = True
            ' The status bar that ribbon mode took off the form comes back.
            If Not Me.Controls.Contains(StatusBar1) Then Me.Controls.Add(StatusBar1)
            Helper.SetMargins(New Padding(0))
            Helper.MarginsChecked = True
            ' The empty rectangle replaces the enlarged maximized bounds set by setRibbonTheme.
            MaximizedBounds = New Rectangle()
            ' A maximized window is restored and maximized again so the new bounds and margins are
            ' applied; a normal window is left as it is.
            If WindowState = FormWindowState.Maximized Then
                WindowState = FormWindowState.Normal
                WindowState = FormWindowState.Maximized
            End If
            ' setGlass reads useRibbonsTheme, which was cleared at the top, so it applies zero
            ' glass margins here.
            Call Me.setGlass()
            Me.ResumeLayout()
        End Sub

        ''' <summary>
        ''' Set once the ribbon fonts have been scaled. fixFonts is not idempotent, and a second
        ''' pass would enlarge every font by another 96/72.
        ''' </summary>
        Public ribbonFontsOK As Boolean
        ''' <summary>
        ''' Rescales fonts from points to pixels. Each child's size is multiplied by 96/72 and
        ''' stored with GraphicsUnit.Pixel; for example, 9 pt becomes 12 px, which is the same
        ''' height on a 96 DPI screen. It descends into Panel, GroupBox, TabControl and TabPage
        ''' children before rescaling the container itself.
        ''' </summary>
        Public Sub fixFonts(ByVal parent As Control)
            Dim child As Control
            For Each child In parent.Controls
                If TypeOf child Is Panel Or TypeOf child Is GroupBox Or TypeOf child Is TabControl Or TypeOf child Is TabPage Then
                    fixFonts(child)
                End If
                child.Font = New Font(child.Font.FontFamily, child.Font.Size * 96 / 72, child.Font.Style, GraphicsUnit.Pixel)
            Next

            ' Only when the parent is a Ribbon is the parent's own font rescaled too, using
            ' Ribbon1's size.
            If TypeOf parent Is Ribbon Then
                parent.Font = New Font(parent.Font.FontFamily, Ribbon1.Font.Size * 96 / 72, parent.Font.Style, GraphicsUnit.Pixel)
            End If
        End Sub

        ''' <summary>
        ''' Switches to the ribbon view. It sets the theme flag, attaches the ribbon to Helper,
        ''' drops the classic menu, scales the ribbon fonts the first time only, hides both toolbars
        ''' and applies a black colour table with red accents. It then sets glass margins, enlarges
        ''' the maximized bounds and removes the status bar. The later Helper calls are made without
        ''' a check, so Helper must exist.
        ''' </summary>
        Public Sub setRibbonTheme()
            useRibbonsTheme = True
            Me.SuspendLayout()
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            If Helper Is Nothing = False Then
                Helper.Ribbon = Ribbon1
            End If
            Me.Menu = Nothing
            If ribbonFontsOK = False Then
                fixFonts(Ribbon1)
                ribbonFontsOK = True
            End If

            tbLeftToolBar.Visible = False
            tbTopToolBar.Visible = False
            ' The new colour table is assigned first and the four colours are then overridden on
            ' it. Doing these steps in the other order would lose the overrides when the fresh
            ' table replaces them.
            CType(Ribbon1.Renderer, RibbonProfessionalRenderer).ColorTable = New RibbonProfesionalRendererColorTableBlack()
            CType(Ribbon1.Renderer, RibbonProfessionalRenderer).ColorTable.TabBorder = Color.FromArgb(204, 0, 4)
            CType(Ribbon1.Renderer, RibbonProfessionalRenderer).ColorTable.PanelTextBackground = Color.Black
            CType(Ribbon1.Renderer, RibbonProfessionalRenderer).ColorTable.PanelTextBackgroundSelected = Color.FromArgb(204, 0, 4)
            CType(Ribbon1.Renderer, RibbonProfessionalRenderer).ColorTable.RibbonBackground = Color.FromArgb(204, 0, 4)
            Ribbon1.Visible = True
            ' A margin of 8 pixels is used for the left, right and bottom margins and to oversize
            ' the maximized bounds.
            Dim pad As Integer = 8
            Helper.SetMargins(New Padding(pad, Ribbon.CaptionBarHeight, pad, pad))
            Helper.MarginsChecked = True
            ' For a 1920 by 1080 virtual screen this gives a rectangle at (0, -8) that is 1919
            ' wide and 1096 high. The maximized window therefore reaches 8 pixels beyond the top
            ' and bottom of the screen.
            MaximizedBounds = New Rectangle(0, 0 - pad, System.Windows.Forms.SystemInformation.VirtualScreen.Width - 1, System.Windows.Forms.SystemInformation.VirtualScreen.Height + pad * 2)
            ' The window makes a round trip through the other state and back, so the new margins
            ' and bounds are applied whichever state it was in.
            If WindowState = FormWindowState.Maximized Then
                WindowState = FormWindowState.Normal
                WindowState = FormWindowState.Maximized
            Else
                WindowState = FormWindowState.Maximized
                WindowState = FormWindowState.Normal
            End If

            ' The status bar is taken off the form in ribbon mode, and setClassicView adds it
            ' back.
            Me.Controls.Remove(StatusBar1)
            setGlass()
            Me.ResumeLayout()
        End Sub

        ''' <summary>
        ''' Toggles between the two views and then stores the flag. Because the flag is read after
        ''' the switch, the stored value always matches the view now showing.
        ''' </summary>
        Private Sub miViewThemeChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miViewThemeChange.Click, ribButClassicView.Click

            If useRibbonsTheme Then setClassicView() Else setRibbonTheme()
            MidaDexApp.registryUseRibbonsTheme = useRibbonsTheme

        End Sub

        ''' <summary>
        ''' Extends the DWM frame into the client area, but only when IsVista reports true. The
        ''' classic view uses zero margins, which removes the glass. The ribbon view uses the form's
        ''' Padding, with a top height of the bottom padding plus the caption bar height. Refresh
        ''' then repaints the form so the Paint handler can fill the glass area.
        ''' </summary>
        Public Sub setGlass()
            If RibbonHelpers.WinApi.IsVista = False Then Exit Sub
            Dim margins As RibbonHelpers.WinApi.MARGINS
            If useRibbonsTheme = False Then
                margins = New RibbonHelpers.WinApi.MARGINS(0, 0, 0, 0)
            Else
                margins = New RibbonHelpers.WinApi.MARGINS(Padding.Left, Padding.Right, Padding.Bottom + Ribbon.CaptionBarHeight, Padding.Bottom)
            End If
            RibbonHelpers.WinApi.DwmExtendFrameIntoClientArea(Handle, margins)
            Refresh()
        End Sub

        ''' <summary>
        ''' Glass margins are applied again each time the main window is activated.
        ''' </summary>
        Private Sub frmMidaDexMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
            setGlass()
        End Sub

#Region "   A Neat ribbon trick to make the document titles match.   "

        ''' <summary>
        ''' Rebuilds the ribbon's document drop-down from scratch, with one button per MDI child.
        ''' The active child is marked with the Open icon, and its title goes into the text box.
        ''' That title is empty when no child is active. When the active child is not maximized, or
        ''' none is active, the label-number controls are removed from the ribbon and disposed.
        ''' </summary>
        Private Sub populateRibbonDocumentList()
            Call ribWindowcmboDocuments.DropDownItems.Clear()

            Dim wasMaximized As Boolean = False
            Dim candinateNewTitle As String = ""

            For Each mainChild In Me.MdiChildren
                ' Three trailing spaces pad each title; documentListItemSelected trims them before
                ' comparing titles.
                Dim btn As New RibbonButton(mainChild.Text & "   ")
                AddHandler btn.MouseUp, AddressOf documentListItemSelected
                If mainChild Is Me.ActiveMdiChild Then
                    btn.SmallImage = ribButDropDownQuickAccess_Open.Image
                    candinateNewTitle = mainChild.Text
                    If mainChild.WindowState = FormWindowState.Maximized Then wasMaximized = True
                End If
                ribWindowcmboDocuments.DropDownItems.Add(btn)
            Next
            ribWindowcmboDocuments.TextBoxText = candinateNewTitle
            If wasMaximized = False Then
                ' Only the label is tested, so the label and its NumericUpDown are treated as
                ' existing together. Both are disposed and set to Nothing so the check fails next
                ' time.
                If Not activeDocumentLabelNumber_Label Is Nothing And Ribbon1.Controls.Contains(activeDocumentLabelNumber_Label) Then
                    Ribbon1.Controls.Remove(activeDocumentLabelNumber_Label)
                    Ribbon1.Controls.Remove(activeDocumentLabelNumber_NumericUpDown)
                    activeDocumentLabelNumber_Label.Dispose()
                    activeDocumentLabelNumber_NumericUpDown.Dispose()
                    activeDocumentLabelNumber_Label = Nothing
                    activeDocumentLabelNumber_NumericUpDown = Nothing
                End If

            End If

        End Sub

        Private Sub ribWindowcmboDocuments_DropDownShowing(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribWindowcmboDocuments.DropDownShowing
            Call populateRibbonDocumentList()
        End Sub

        Private Sub ribTabWindow_ActiveChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribTabWindow.ActiveChanged
            Call populateRibbonDocumentList()
        End Sub


        ''' <summary>
        ''' Activates the MDI child whose title matches the clicked button and returns early if that
        ''' child is already active. Matching is by title, so if two children share a title, each is
        ''' activated in turn and the last one found ends up active.
        ''' </summary>
        Private Sub documentListItemSelected(ByVal sender As Object, ByVal e As System.EventArgs)
            If TypeOf sender Is RibbonButton Then
                Dim selectedTitle As String = CType(sender, RibbonButton).Text.Trim
                If Me.ActiveMdiChild.Text = selectedTitle Then Exit Sub
                For Each mainChild In Me.MdiChildren
                    If mainChild.Text = selectedTitle Then
                        mainChild.Activate()
                    End If
                Next
                ribWindowcmboDocuments.TextBoxText = selectedTitle

            Else
                ' Any sender other than a RibbonButton is reported in a message box and ignored.
                MsgBox("frmRibbonComboMDISelection_Changed called by some unknowns sender: " & sender.ToString)
            End If
        End Sub

        Private Sub frmMidaDexMain_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
            If Ribbon1.Visible = True Then
                ' While the ribbon is visible, each paint fills the whole form rectangle for
                ' glass.
                RibbonHelpers.WinApi.FillForGlass(e.Graphics, New Rectangle(0, 0, Me.Width, Me.Height))
            End If
        End Sub
#End Region


        Private Sub frmMidaDexMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
            'fixes small formatting issue
            Me.MaximizeBox = True
        End Sub

        ''' <summary>
        ''' Set to True at the end of every SizeChanged. As a result, every SizeChanged after the
        ''' first one, while the window is maximized, calls setGlass; the very first event skips it
        ''' because the flag starts False.
        ''' </summary>
        Private firstResizeSinceMaximizing As Boolean
        Private Sub frmMidaDexMain_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
            'this fixes an issue with ribbonhelper not drawing the top of the window if maximized and resized
            If Me.WindowState = FormWindowState.Maximized AndAlso firstResizeSinceMaximizing Then
                Call setGlass()
                firstResizeSinceMaximizing = False
            End If
            firstResizeSinceMaximizing = True

            'this makes sure the controls look good at any screen resulution
            If Ribbon1.Visible Then
                ' The combo text box width follows the form width when the form is wider than the
                ' panel's left edge plus 240, and is otherwise fixed at 200. For example, with the
                ' panel at 600, a 1200-wide form gets 940, while an 800-wide form gets 200. This
                ' applies only in ribbon mode.
                If Me.Width > (ribPannelWindowOpenDocs.Bounds.Left + 240) Then
                    ribWindowcmboDocuments.TextBoxWidth = Me.Width - 260
                Else
                    ribWindowcmboDocuments.TextBoxWidth = 200
                End If
            End If
        End Sub
#End Region

    End Class

End Namespace
