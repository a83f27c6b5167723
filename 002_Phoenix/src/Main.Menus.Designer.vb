Partial Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents DockPanel_Components As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents ControlContainer4 As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents hideContainerRight As DevExpress.XtraBars.Docking.AutoHideContainer
    Friend WithEvents DockPanel_Shared1 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents appmenu_SerializeProject As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents navpopup_Exclude As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents popupmenu_Forms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tabpopup_CloseForm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabpopup_Exclude As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tabpopup_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabpopup_SaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabpopup_Rename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tabpopup_BuildThis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tabpopup_PrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabpopup_Print As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RibbonPage_Tools As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPage_Work As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem6 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem7 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem8 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem9 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem10 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup_Printing As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup_Edit As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItem11 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem12 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem13 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup_AddComponent As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bmNewComponent As DevExpress.XtraBars.BarSubItem
    Friend WithEvents bmOpenComponent As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarButtonItem14 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem15 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem16 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem17 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bmiAddExistingHTML As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem19 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem22 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bmiAddExistingImage As DevExpress.XtraBars.BarButtonItem
End Class
