' Sets up the main MDI window of the free edition and opens its first label document. The
' constructor removes or hides the advanced barcode, MICR, RFID, dataset and rendering commands,
' then picks the ribbon or classic view. It next either opens the file passed in or loops over a
' label creation wizard until one choice succeeds or is cancelled. The drawing helpers turn a
' control's painting off and back on with the Windows WM_SETREDRAW message, so each SuspendDrawing
' call needs a matching ResumeDrawing. Errors in the constructor and in Dispose are logged through
' Debugger.errorOut and then swallowed.
Imports System.ComponentModel

Namespace MidaDex
Partial Public Class frmMidaDexMain
    Inherits System.Windows.Forms.RibbonForm


    ''' <summary>
    ''' Sends WM_SETREDRAW with wParam 1 to turn painting back on; changes made while painting was
    ''' off do not show until something repaints, which is what Refresh does when Redraw is True.
    ''' </summary>
    Public Sub ResumeDrawing(ByVal Target As Control, _
ByVal Redraw As Boolean)
        SendMessage(Target.Handle, WM_SETREDRAW, 1, 0)
        If Redraw Then Target.Refresh()
    End Sub


    ''' <summary>
    ''' Sends WM_SETREDRAW with wParam 0, so the control stops painting until ResumeDrawing is
    ''' called for the same control.
    ''' </summary>
    Public Sub SuspendDrawing(ByVal Target As Control)
        SendMessage(Target.Handle, WM_SETREDRAW, 0, 0)
    End Sub


    ''' <summary>
    ''' Overload that always refreshes, the same as calling ResumeDrawing(Target, True).
    ''' </summary>
    Public Sub ResumeDrawing(ByVal Target As Control)
        ResumeDrawing(Target, True)
    End Sub

    Sub New(Optional fileName As String = "")

        useRibbonsTheme = True
        ribbonFontsOK = False
        firstResizeSinceMaximizing = True

        ' From here any runtime error jumps to Err, which logs it and leaves the constructor with
        ' setup only partly done.
        On Error GoTo Err

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = "MidaDex Free Barcode Label Design Application [FREE] " & System.Windows.Forms.Application.ProductVersion

        ' Ribbon buttons for the advanced symbologies and MICR are taken out of the Insert panel
        ' altogether, while the matching menu and toolbar items below are only hidden.
        ribPanelInsert.Items.Remove(ribButInsertAztecBarcode)
        ribPanelInsert.Items.Remove(ribButInsertQRCodeBarcode)
        ribPanelInsert.Items.Remove(ribButInsertPDF417Barcode)
        ribPanelInsert.Items.Remove(ribButInsertMaxicodeBarcode)
        ribPanelInsert.Items.Remove(ribButInsertDatamatrixBarcode)
        ribPanelInsert.Items.Remove(ribButInsertRSSBarcode)
        ribPanelInsert.Items.Remove(ribButInsertMICR)

        Me.miEditAddItemBarcode.Visible = True
        Me.miEditAddItemBarcodeLinear.Visible = True

        miEditAddItemBarcodeAztec.Visible = False
        miEditAddItemBarcodeQRCode.Visible = False
        miEditAddItemBarcodePDF417.Visible = False
        miEditAddItemBarcodeMaxicode.Visible = False
        miEditAddItemBarcodeDataMatrix.Visible = False
        miEditAddItemBarcodeRSS.Visible = False
        miEditAddItemMICR.Visible = False
        miToolsRemoveRFID.Visible = False
        miEditRFIDEncoding.Visible = False

        miToolsSeperatePrintJobsByLabel.Visible = False
        miToolsRemoveRFID.Visible = False
        miToolsAdvancedRenderingOptions.Visible = False
        ribButAdvancedToolsRenderingOptions.Visible = False
        miToolsSeperatePrintJobsByLabel.Visible = False
        miToolsRemoveRFID.Visible = False
        miToolsRFIDToEasyCoder.Visible = False


        tbAddBarcode.Visible = True

        tbAddBarcode_Aztec.Visible = False
        tbAddBarcode_QRCode.Visible = False
        tbAddBarcode_PDF417.Visible = False
        tbAddBarcode_Maxicode.Visible = False
        tbAddBarcode_DataMatrix.Visible = False
        tbADDBarCode_Databar.Visible = False
        tbAddMicr.Visible = False
        tbRFIDEncoding.Visible = False


        miToolsDataSetsEditDataSet.Visible = False
        ribButDataSetsCreate.Visible = False

        miToolsDataSetsManageDataSets.Visible = False
        ribButDataSetsManage.Visible = False
        Me.miEditAddItemRFID.Visible = False


        ' In the free edition the help menu item and the status bar text both point users to the
        ' standard version.
        miHelpOrderCopies.Text = "Order Standard Version"
        StatusBarPanel4.Text = "This version is for personal, small business or nonprofits. Click here to order the standard version of the application."

        ''ready quick access toolbar
        initializeQuickAccessToolBar()

        ' A single document window is created up front; each startup path below either shows it or
        ' closes it.
        Dim doc As New frmMidaDexDocument

        doc.MdiParent = Me

        ''use ribbons or classic depending on registry
        If registryUseRibbonsTheme Then
            ' The registry setting decides between the ribbon layout and the classic menus before
            ' any document is shown.
            setRibbonTheme()
        Else
            setClassicView()
        End If

        'show the blank window if we aren't loading a file to start with

        If fileName = "" Then

            ' Pumps messages until the splash screen hides itself, then disposes it before the
            ' main form appears.
            Do While MidaDexSplashScreen.Visible
                Application.DoEvents()
            Loop

            MidaDexSplashScreen.Dispose()

            Me.Show()

            ' The wizard is shown again only when a recent file no longer exists (Continue While);
            ' every other outcome exits the loop.
            While True

                ' Using disposes each wizard instance, including the one that is cancelled.
                Using wizard As New frmLabelCreationWizardNew()
                    wizard.loaded = True
                    Dim ret As DialogResult = wizard.ShowDialog()

                    ' On Cancel the unused document is closed and the main window stays open with
                    ' no label.
                    If ret = System.Windows.Forms.DialogResult.Cancel Then
                        doc.Close()
                        Exit While
                    End If

                    ''open existing label
                    If wizard.rbOpenExistingLabel.Checked Then

                        ' If open() returns False the blank document is closed instead of being
                        ' left empty.
                        If Not doc.open() Then
                            doc.Close()
                            Exit While
                        Else
                            ' Maximizing before Show lets the child appear maximized, and DoEvents
                            ' lets that layout happen before it is shown.
                            doc.WindowState = FormWindowState.Maximized
                            Application.DoEvents()
                            doc.Show()
                            Exit While
                        End If

                    Else


                        'open recent file
                        If wizard.nameOfRecentDocumentToOpen <> "" Then

                            Dim fileToOpen As String = wizard.nameOfRecentDocumentToOpen

                            ' A missing file is reported and the loop goes back to the wizard
                            ' rather than failing.
                            If Not IO.File.Exists(fileToOpen) Then
                                MsgBox("The file previously located at '" & fileToOpen & "' has been moved or deleted, and therefore cannot be openned.", MsgBoxStyle.Information)
                                Continue While

                            End If

                            If Not doc.openFromFile(fileToOpen) Then
                                doc.Close()
                                Exit While
                            Else
                                doc.WindowState = FormWindowState.Maximized
                                Application.DoEvents()

                                doc.Show()
                                Exit While
                            End If

                        Else

                            ''create new label

                            Dim newLabelWizard As New NewDocumentWizard(doc)
                            ' The document is passed to NewDocumentWizard and maximized, but it is
                            ' not shown here as it is in the other branches.
                            doc.WindowState = FormWindowState.Maximized
                            Application.DoEvents()

                            Exit While

                        End If

                    End If

                End Using
            End While

        Else

            ' The file is loaded while the splash screen may still be visible, so loading overlaps
            ' with the splash instead of waiting for it.
            Dim opened As Boolean = doc.openFromFile(fileName)

            Do While MidaDexSplashScreen.Visible
                Application.DoEvents()
            Loop

            MidaDexSplashScreen.Dispose()

            Me.Show()
            Me.Activate()

            ' A failed load closes the document and leaves the constructor, skipping the layout
            ' and Window menu steps below.
            If Not opened Then doc.Close() : Exit Sub
            doc.WindowState = FormWindowState.Maximized
            Application.DoEvents()
            doc.Show()

        End If


        ' Without a design space the label control updates below would fail, so setup stops here,
        ' and MdiList is not set either.
        If doc.DesignSpace1 Is Nothing Then
            Exit Sub
        End If

        doc.updateLabelControls()
        updateDB_RefreshIcon(doc)
        ' Shrinking and then growing the width by one pixel leaves the size unchanged but makes
        ' the design space handle two resizes, which refreshes its layout.
        doc.DesignSpace1.Width -= 1
        doc.DesignSpace1.Width += 1

        ' MdiList makes the Window menu list the open child documents.
        Me.miWindow.MdiList = True

        Me.Refresh()

        Exit Sub
Err:
        ' The error is logged under this constructor's name and the form is left in whatever state
        ' it had reached.
        Debugger.errorOut("frmMidaDexMain:New", False, True, 0, Nothing)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Releases the designer components only when disposing is True; the base Dispose is called in
    ''' both cases.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        On Error GoTo Err
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
        Exit Sub
Err:
        Debugger.errorOut("frmMidaDexMain:Dispose", False, True, 0, Nothing)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Designer-created menu and ribbon fields; WithEvents lets Handles clauses bind their click
    ''' events, and several are hidden or removed in the constructor.
    ''' </summary>
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents miViewThemeChange As System.Windows.Forms.MenuItem
    Friend WithEvents ribPanelAdvancedView As System.Windows.Forms.RibbonPanel
    Friend WithEvents ribButQuickAccessPrintPreview As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButInsertImage As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButInsertBarcode As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButInsertPDF417Barcode As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButInsertMaxicodeBarcode As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButInsertDatamatrixBarcode As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButInsertAztecBarcode As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButInsertQRCodeBarcode As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButInsertRSSBarcode As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButInsertMICR As System.Windows.Forms.RibbonButton
    Friend WithEvents ribCbShowGridLines As System.Windows.Forms.RibbonCheckBox
    Friend WithEvents RibbonCheckBox2 As System.Windows.Forms.RibbonCheckBox
    Friend WithEvents ribPanelDelete As System.Windows.Forms.RibbonPanel
    Friend WithEvents ribButInsertLine As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButInsertLineVertical As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButInsertLineHorizontal As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButInsertEllipse As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButInsertRectangle As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButDelete As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonSeparator3 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents RibbonSeparator4 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents ribButQuickAccessUndo As System.Windows.Forms.RibbonButton
    Friend WithEvents ribPanelDatasets As System.Windows.Forms.RibbonPanel
    Friend WithEvents ribButDataSetsCreate As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButDataSetsEdit As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButDataSetsLink As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButDataSetsManage As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButDataSetsSync As System.Windows.Forms.RibbonButton
    Friend WithEvents ribPanelAdvancedTools As System.Windows.Forms.RibbonPanel
    Friend WithEvents ribButAdvancedToolsExportLabel As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButAdvancedToolsConfigurePrinter As System.Windows.Forms.RibbonButton
    Friend WithEvents ribCbThemeBlack As System.Windows.Forms.RibbonCheckBox
    Friend WithEvents ribCbThemeBlue As System.Windows.Forms.RibbonCheckBox
    Friend WithEvents ribButQuickAccessRedo As System.Windows.Forms.RibbonButton
    Friend WithEvents ribTabHelp As System.Windows.Forms.RibbonTab
    Friend WithEvents ribButAdvancedToolsRenderingOptions As System.Windows.Forms.RibbonButton
    Friend WithEvents ribOrbMenuItemSave As System.Windows.Forms.RibbonOrbMenuItem
    Friend WithEvents RibbonSeparator5 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents ribOrbMenuItemSaveAs As System.Windows.Forms.RibbonOrbMenuItem
    Friend WithEvents ribOrbButExit As System.Windows.Forms.RibbonOrbOptionButton
End Class
End Namespace
