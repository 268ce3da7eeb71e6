Namespace MidaDex
Partial Class frmMidaDexMain
    Inherits System.Windows.Forms.RibbonForm

    Friend WithEvents ribButAlignRight As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButAlignTop As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButAlignMiddle As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButAlignBottom As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButAlignLeft_dropdown As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButAlignCenter_dropdown As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButAlignRight_dropdown As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButAlignTop_dropdown As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButAlignMiddle_dropdown As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButAlignBottom_dropdown As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButZoomOut As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButPaste As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButCopy As System.Windows.Forms.RibbonButton
    Friend WithEvents ribPanelZoom2 As System.Windows.Forms.RibbonPanel
    Friend WithEvents ribButZoomIn2 As System.Windows.Forms.RibbonButton
    Friend WithEvents ribPanelInsert As System.Windows.Forms.RibbonPanel
    Friend WithEvents ribButInsertText As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButQuickAccessOpen As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonButton2 As System.Windows.Forms.RibbonButton
    Friend WithEvents ribPanelRotate As System.Windows.Forms.RibbonPanel
    Friend WithEvents ribButRotateRight As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButRotateLeft As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButZoomOut2 As System.Windows.Forms.RibbonButton
    Friend WithEvents ribPanelMeasurement As System.Windows.Forms.RibbonPanel
    Friend WithEvents ribButMeasureInches As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButMeasureCM As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonSeparator2 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents ribButQuickAccessSave As System.Windows.Forms.RibbonButton
    Friend WithEvents ribButQuickAccessPrint As System.Windows.Forms.RibbonButton
    Friend WithEvents ribTabTools As System.Windows.Forms.RibbonTab
    Friend WithEvents miToolsRFIDToEasyCoder As System.Windows.Forms.MenuItem
End Class
End Namespace
