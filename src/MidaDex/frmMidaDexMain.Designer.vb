Namespace MidaDex
Partial Class frmMidaDexMain
    Inherits System.Windows.Forms.RibbonForm

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' True while the ribbon view is shown, False in the classic view.
    ''' </summary>
    Private useRibbonsTheme As Boolean

    Friend WithEvents ribButDropDownQuickAccess_New As System.Windows.Forms.RibbonButton

    Friend WithEvents RibbonSeparator6 As System.Windows.Forms.RibbonSeparator

    Friend WithEvents ribOrbMenuItemPrintDropDown As System.Windows.Forms.RibbonOrbMenuItem
    Friend WithEvents ribOrbRecentItem2 As System.Windows.Forms.RibbonOrbRecentItem
    Friend WithEvents ribOrbRecentItem3 As System.Windows.Forms.RibbonOrbRecentItem
    Friend WithEvents ribOrbRecentItem4 As System.Windows.Forms.RibbonOrbRecentItem
    Friend WithEvents ribOrbRecentItem5 As System.Windows.Forms.RibbonOrbRecentItem
    Friend WithEvents ribOrbRecentItem6 As System.Windows.Forms.RibbonOrbRecentItem
    Friend WithEvents ribOrbRecentItem7 As System.Windows.Forms.RibbonOrbRecentItem
    Friend WithEvents ribOrbRecentItem8 As System.Windows.Forms.RibbonOrbRecentItem
    Friend WithEvents ribOrbRecentItem9 As System.Windows.Forms.RibbonOrbRecentItem
    Friend WithEvents ribOrbRecentItem10 As System.Windows.Forms.RibbonOrbRecentItem
    Friend WithEvents ribButDropDownQuickAccess_Open As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButDropDownQuickAccess_Save As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButDropDownQuickAccess_SaveAs As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButDropDownQuickAccess_Print As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButDropDownQuickAccess_PrintPreview As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButDropDownQuickAccess_Undo As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButDropDownQuickAccess_Redo As System.Windows.Forms.RibbonButton
    Friend WithEvents ribOrbMenuItemPrint As System.Windows.Forms.RibbonButton
    Friend WithEvents ribOrbMenuItemPrintPreview As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButQuickAccessSaveAs As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButListAlignment As System.Windows.Forms.RibbonButtonList
    Friend WithEvents RibbonSeparator7 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents RibbonPanel2 As System.Windows.Forms.RibbonPanel
    Friend WithEvents ribButBringFront As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButSendBack As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButSelectAll As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButListOrdering As System.Windows.Forms.RibbonButtonList
    Friend WithEvents ribButBringForward As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButSendBackward As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButBringForward_dropdown As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButSendBackward_dropdown As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButBringFront_dropdown As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButSendBack_dropdown As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButAlignBoth_dropdown As System.Windows.Forms.RibbonButton
    Friend WithEvents ribPanelProperties As System.Windows.Forms.RibbonPanel
    Friend WithEvents ribButProperties As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButUndo As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButRedo As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButHelpManual As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButHelpOnline As System.Windows.Forms.RibbonButton
    Friend WithEvents ribPanelHelpReporting As System.Windows.Forms.RibbonPanel
    Friend WithEvents ribButHelpReportBug As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButHelpRequestFeature As System.Windows.Forms.RibbonButton
    Friend WithEvents ribPanelHelpExtras As System.Windows.Forms.RibbonPanel
    Friend WithEvents ribButHelpAbout As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButHelpOrder As System.Windows.Forms.RibbonButton
    Friend WithEvents ribOrbMenuItemLabelLayoutDropDown As System.Windows.Forms.RibbonOrbMenuItem
    Friend WithEvents ribTabWindow As System.Windows.Forms.RibbonTab
    Friend WithEvents ribPanelWindowArrangement As System.Windows.Forms.RibbonPanel
    Friend WithEvents ribButWindowCascade As System.Windows.Forms.RibbonButton
End Class
End Namespace
