Partial Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'NOTE: Follow the instructions below to modify the contents of this method.
    'It can be modified using the Visual Basic Code Editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem53 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip25 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem54 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem9 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip26 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem55 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem10 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip27 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem56 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip28 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem57 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem58 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem59 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem7 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip33 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem60 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem8 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip34 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem61 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip35 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem62 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip36 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem63 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip37 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem64 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Dim SuperToolTip38 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem65 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip39 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem66 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip40 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem67 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip41 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem68 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip42 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem69 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim GalleryItemGroup4 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim SuperToolTip43 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem70 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip44 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem71 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip45 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem72 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip46 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem73 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip29 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem74 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip21 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem75 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip15 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem45 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip24 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem76 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip23 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem77 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim GalleryItemGroup1 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Me.RibbonControl_Main = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.AppMenu = New DevExpress.XtraBars.Ribbon.ApplicationMenu(Me.components)
        Me.appmenu_NewProject = New DevExpress.XtraBars.BarButtonItem()
        Me.appmenu_OpenProject = New DevExpress.XtraBars.BarButtonItem()
        Me.appmenu_CloseProject = New DevExpress.XtraBars.BarButtonItem()
        Me.appmenu_SerializeProject = New DevExpress.XtraBars.BarButtonItem()
        Me.appmenu_SaveAllAndExit = New DevExpress.XtraBars.BarButtonItem()
        Me.appmenu_ActivateSoftware = New DevExpress.XtraBars.BarButtonItem()
        Me.tidybar_Save = New DevExpress.XtraBars.BarButtonItem()
        Me.tidybar_SaveAll = New DevExpress.XtraBars.BarButtonItem()
        Me.rbLaunchCoCoPak = New DevExpress.XtraBars.BarSubItem()
        Me.tidybar_Go = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonGallery_Skins = New DevExpress.XtraBars.RibbonGalleryBarItem()
        Me.bmi_Sprites = New DevExpress.XtraBars.BarButtonItem()
        Me.bmi_SetupToolbox = New DevExpress.XtraBars.BarButtonItem()
        Me.tidybar_SelectAll = New DevExpress.XtraBars.BarButtonItem()
        Me.tidybar_Copy = New DevExpress.XtraBars.BarButtonItem()
        Me.tidybar_Cut = New DevExpress.XtraBars.BarButtonItem()
        Me.tidybar_Paste = New DevExpress.XtraBars.BarButtonItem()
        Me.tidybar_Delete = New DevExpress.XtraBars.BarButtonItem()
        Me.tidybar_Undo = New DevExpress.XtraBars.BarButtonItem()
        Me.tidybar_Redo = New DevExpress.XtraBars.BarButtonItem()
        Me.tidybar_ListFiles = New DevExpress.XtraBars.BarMdiChildrenListItem()
        Me.menu_CopyProject = New DevExpress.XtraBars.BarButtonItem()
        Me.tidybar_Calculator = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCalcEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RibbonGallery_Layouts = New DevExpress.XtraBars.RibbonGalleryBarItem()
        Me.bmi_ResetGUI = New DevExpress.XtraBars.BarButtonItem()
        Me.bmi_ResetPanels = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem10 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem11 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem12 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem13 = New DevExpress.XtraBars.BarButtonItem()
        Me.bmNewComponent = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem18 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem20 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem28 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem29 = New DevExpress.XtraBars.BarButtonItem()
        Me.bmiAddNewHTMLFile = New DevExpress.XtraBars.BarButtonItem()
        Me.bmiAddNewBitmapFont = New DevExpress.XtraBars.BarButtonItem()
        Me.bmiAddNewVirtualDisk = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem24 = New DevExpress.XtraBars.BarButtonItem()
        Me.bmOpenComponent = New DevExpress.XtraBars.BarSubItem()
        Me.BarButtonItem14 = New DevExpress.XtraBars.BarButtonItem()
        Me.bmiAddExistingImage = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem22 = New DevExpress.XtraBars.BarButtonItem()
        Me.bmiAddExistingBitmapFont = New DevExpress.XtraBars.BarButtonItem()
        Me.bmiAddExistingVirtualDisk = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem15 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem16 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem17 = New DevExpress.XtraBars.BarButtonItem()
        Me.bmiAddExistingHTML = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem19 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem27 = New DevExpress.XtraBars.BarButtonItem()
        Me.bbGo = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonGalleryBarItem1 = New DevExpress.XtraBars.RibbonGalleryBarItem()
        Me.bmi_ResetTools = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem23 = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage_Work = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup_AddComponent = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup_Printing = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup_Edit = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup_Go = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPage_Tools = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonGroup_MyTools = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonGroup_Apps = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPage_Settings = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonGroup_Skins = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonGroup_Layouts = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonGroup_GUIResets = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RepositoryItemFontEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemFontEdit()
        Me.RepositoryItemPopupContainerEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.RepositoryItemCalcEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RepositoryItemColorEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemColorEdit()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.RepositoryItemImageEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageEdit()
        Me.RepositoryItemLookUpEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.RepositoryItemCalcEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RepositoryItemFontEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemFontEdit()
        Me.RepositoryItemColorEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemColorEdit()
        Me.RepositoryItemCalcEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RepositoryItemPictureEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.RepositoryItemCheckedComboBoxEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit()
        Me.RepositoryItemColorEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemColorEdit()
        Me.RepositoryItemMRUEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMRUEdit()
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.popupmenu_NavBar = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.navpopup_CloseForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.navpopup_Exclude = New System.Windows.Forms.ToolStripMenuItem()
        Me.SkinsPopupMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.GalleryControl_Toolbox = New DevExpress.XtraBars.Ribbon.GalleryControl()
        Me.GalleryControlClient1 = New DevExpress.XtraBars.Ribbon.GalleryControlClient()
        Me.popup_ProjectRightClicked = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.Panel_PostLaunch = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel5_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.EmulatorPanel = New System.Windows.Forms.Panel()
        Me.PostBuildProps = New System.Windows.Forms.PropertyGrid()
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.hideContainerRight = New DevExpress.XtraBars.Docking.AutoHideContainer()
        Me.Panel_Toolbox = New DevExpress.XtraBars.Docking.DockPanel()
        Me.ControlContainer3 = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.hideContainerBottom = New DevExpress.XtraBars.Docking.AutoHideContainer()
        Me.DockPanel_Readout = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel6_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.Readout = New System.Windows.Forms.TextBox()
        Me.DockPanel_Components = New DevExpress.XtraBars.Docking.DockPanel()
        Me.ControlContainer4 = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.FileNav = New DevExpress.XtraNavBar.NavBarControl()
        Me.DockPanel_Shared1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.Panel_Properties = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel2_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.fileprop = New System.Windows.Forms.PropertyGrid()
        Me.panel_Project = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.props_Project = New System.Windows.Forms.PropertyGrid()
        Me.Panel_PreLaunch = New DevExpress.XtraBars.Docking.DockPanel()
        Me.ControlContainer2 = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.PreBuildProps = New System.Windows.Forms.PropertyGrid()
        Me.Panel_Solutions = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel3_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.SolutionTree = New System.Windows.Forms.TreeView()
        Me.popupmenu_Readout = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.popupmenu_ClearReadoutWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.XtraTabbedMdiManager1 = New DevExpress.XtraTabbedMdi.XtraTabbedMdiManager(Me.components)
        Me.SolutionFileWatcher = New System.IO.FileSystemWatcher()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.RichEditBarController1 = New DevExpress.XtraRichEdit.UI.RichEditBarController()
        Me.BarButtonItem21 = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup8 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.RibbonPage2 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonGroup_Find = New DevExpress.XtraBars.BarMdiChildrenListItem()
        Me.RibbonPageGroup6 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonGroup_Consoles = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.popupmenu_Forms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tabpopup_CloseForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabpopup_Exclude = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tabpopup_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabpopup_SaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabpopup_Rename = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tabpopup_BuildThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tabpopup_PrintPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabpopup_Print = New System.Windows.Forms.ToolStripMenuItem()
        Me.DockPanel_Shared2 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.RibbonGalleryBarItem2 = New DevExpress.XtraBars.RibbonGalleryBarItem()
        Me.PanelLayoutThumbnails = New DevExpress.Utils.ImageCollection(Me.components)
        Me.PanelLayoutHoverImages = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.RibbonControl_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AppMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCalcEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemFontEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPopupContainerEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCalcEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemColorEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCalcEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemFontEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemColorEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCalcEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckedComboBoxEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemColorEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMRUEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.popupmenu_NavBar.SuspendLayout()
        CType(Me.SkinsPopupMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryControl_Toolbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GalleryControl_Toolbox.SuspendLayout()
        CType(Me.popup_ProjectRightClicked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_PostLaunch.SuspendLayout()
        Me.DockPanel5_Container.SuspendLayout()
        Me.EmulatorPanel.SuspendLayout()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hideContainerRight.SuspendLayout()
        Me.Panel_Toolbox.SuspendLayout()
        Me.ControlContainer3.SuspendLayout()
        Me.hideContainerBottom.SuspendLayout()
        Me.DockPanel_Readout.SuspendLayout()
        Me.DockPanel6_Container.SuspendLayout()
        Me.DockPanel_Components.SuspendLayout()
        Me.ControlContainer4.SuspendLayout()
        CType(Me.FileNav, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel_Shared1.SuspendLayout()
        Me.Panel_Properties.SuspendLayout()
        Me.DockPanel2_Container.SuspendLayout()
        Me.panel_Project.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        Me.Panel_PreLaunch.SuspendLayout()
        Me.ControlContainer2.SuspendLayout()
        Me.Panel_Solutions.SuspendLayout()
        Me.DockPanel3_Container.SuspendLayout()
        Me.popupmenu_Readout.SuspendLayout()
        CType(Me.XtraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SolutionFileWatcher, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RichEditBarController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.popupmenu_Forms.SuspendLayout()
        CType(Me.PanelLayoutThumbnails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelLayoutHoverImages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl_Main
        '
        Me.RibbonControl_Main.ApplicationButtonDropDownControl = Me.AppMenu
        ToolTipTitleItem53.Text = "Click Me!"
        SuperToolTip3.Items.Add(ToolTipTitleItem53)
        Me.RibbonControl_Main.ApplicationButtonSuperTip = SuperToolTip3
        Me.RibbonControl_Main.ApplicationButtonText = Nothing
        Me.RibbonControl_Main.ApplicationIcon = My.Resources.Resources.logo32x32b1
        Me.RibbonControl_Main.AutoSizeItems = True
        Me.RibbonControl_Main.ButtonGroupsVertAlign = DevExpress.Utils.VertAlignment.Bottom
        Me.RibbonControl_Main.ColorScheme = DevExpress.XtraBars.Ribbon.RibbonControlColorScheme.Yellow
        Me.RibbonControl_Main.ExpandCollapseItem.Id = 0
        Me.RibbonControl_Main.ExpandCollapseItem.Name = ""
        Me.RibbonControl_Main.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RibbonControl_Main.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl_Main.ExpandCollapseItem, Me.tidybar_Save, Me.tidybar_SaveAll, Me.appmenu_SaveAllAndExit, Me.appmenu_NewProject, Me.rbLaunchCoCoPak, Me.tidybar_Go, Me.appmenu_CloseProject, Me.RibbonGallery_Skins, Me.bmi_Sprites, Me.bmi_SetupToolbox, Me.tidybar_SelectAll, Me.tidybar_Copy, Me.tidybar_Cut, Me.tidybar_Paste, Me.tidybar_Delete, Me.tidybar_Undo, Me.tidybar_Redo, Me.tidybar_ListFiles, Me.menu_CopyProject, Me.appmenu_OpenProject, Me.tidybar_Calculator, Me.RibbonGallery_Layouts, Me.bmi_ResetGUI, Me.bmi_ResetPanels, Me.appmenu_ActivateSoftware, Me.appmenu_SerializeProject, Me.BarButtonItem2, Me.BarButtonItem3, Me.BarButtonItem5, Me.BarButtonItem6, Me.BarButtonItem7, Me.BarButtonItem8, Me.BarButtonItem9, Me.BarButtonItem10, Me.BarButtonItem11, Me.BarButtonItem12, Me.BarButtonItem13, Me.bmNewComponent, Me.bmOpenComponent, Me.BarButtonItem14, Me.BarButtonItem15, Me.BarButtonItem16, Me.BarButtonItem17, Me.bmiAddExistingHTML, Me.BarButtonItem19, Me.BarButtonItem22, Me.bmiAddExistingImage, Me.bmiAddExistingVirtualDisk, Me.bmiAddExistingBitmapFont, Me.BarButtonItem27, Me.BarButtonItem28, Me.BarButtonItem29, Me.bmiAddNewHTMLFile, Me.bmiAddNewBitmapFont, Me.bmiAddNewVirtualDisk, Me.bbGo, Me.RibbonGalleryBarItem1, Me.bmi_ResetTools, Me.BarButtonItem1, Me.BarSubItem2, Me.BarButtonItem4, Me.BarButtonItem18, Me.BarButtonItem20, Me.BarButtonItem23, Me.BarButtonItem24})
        Me.RibbonControl_Main.ItemsVertAlign = DevExpress.Utils.VertAlignment.Center
        Me.RibbonControl_Main.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl_Main.MaxItemId = 354
        Me.RibbonControl_Main.Name = "RibbonControl_Main"
        Me.RibbonControl_Main.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage_Work, Me.RibbonPage_Tools, Me.RibbonPage_Settings})
        Me.RibbonControl_Main.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemFontEdit1, Me.RepositoryItemPopupContainerEdit1, Me.RepositoryItemPictureEdit1, Me.RepositoryItemMemoEdit1, Me.RepositoryItemCalcEdit1, Me.RepositoryItemColorEdit1, Me.RepositoryItemSpinEdit1, Me.RepositoryItemImageEdit1, Me.RepositoryItemLookUpEdit1, Me.RepositoryItemCalcEdit2, Me.RepositoryItemFontEdit2, Me.RepositoryItemColorEdit2, Me.RepositoryItemCalcEdit3, Me.RepositoryItemCalcEdit4, Me.RepositoryItemPictureEdit2, Me.RepositoryItemCheckedComboBoxEdit1, Me.RepositoryItemColorEdit3, Me.RepositoryItemMRUEdit1})
        Me.RibbonControl_Main.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2007
        Me.RibbonControl_Main.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl_Main.ShowCategoryInCaption = False
        Me.RibbonControl_Main.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl_Main.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.ShowOnMultiplePages
        Me.RibbonControl_Main.Size = New System.Drawing.Size(1122, 143)
        Me.RibbonControl_Main.StatusBar = Me.RibbonStatusBar1
        Me.RibbonControl_Main.Toolbar.ItemLinks.Add(Me.tidybar_SelectAll)
        Me.RibbonControl_Main.Toolbar.ItemLinks.Add(Me.tidybar_Copy)
        Me.RibbonControl_Main.Toolbar.ItemLinks.Add(Me.tidybar_Cut)
        Me.RibbonControl_Main.Toolbar.ItemLinks.Add(Me.tidybar_Paste)
        Me.RibbonControl_Main.Toolbar.ItemLinks.Add(Me.tidybar_Delete)
        Me.RibbonControl_Main.Toolbar.ItemLinks.Add(Me.tidybar_Undo)
        Me.RibbonControl_Main.Toolbar.ItemLinks.Add(Me.tidybar_Redo)
        Me.RibbonControl_Main.Toolbar.ItemLinks.Add(Me.tidybar_Save)
        Me.RibbonControl_Main.Toolbar.ItemLinks.Add(Me.tidybar_SaveAll)
        Me.RibbonControl_Main.Toolbar.ItemLinks.Add(Me.tidybar_ListFiles)
        Me.RibbonControl_Main.Toolbar.ItemLinks.Add(Me.tidybar_Calculator)
        Me.RibbonControl_Main.Toolbar.ItemLinks.Add(Me.tidybar_Go)
        '
        'AppMenu
        '
        Me.AppMenu.ItemLinks.Add(Me.appmenu_NewProject, True)
        Me.AppMenu.ItemLinks.Add(Me.appmenu_OpenProject)
        Me.AppMenu.ItemLinks.Add(Me.appmenu_CloseProject)
        Me.AppMenu.ItemLinks.Add(Me.appmenu_SerializeProject, True)
        Me.AppMenu.ItemLinks.Add(Me.appmenu_SaveAllAndExit)
        Me.AppMenu.ItemLinks.Add(Me.appmenu_ActivateSoftware)
        Me.AppMenu.MenuAppearance.AppearanceMenu.Normal.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AppMenu.MenuAppearance.AppearanceMenu.Normal.Options.UseFont = True
        Me.AppMenu.MenuAppearance.AppearanceMenu.Normal.Options.UseImage = True
        Me.AppMenu.MenuAppearance.MenuBar.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AppMenu.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
        Me.AppMenu.Name = "AppMenu"
        Me.AppMenu.Ribbon = Me.RibbonControl_Main
        '
        'appmenu_NewProject
        '
        Me.appmenu_NewProject.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.appmenu_NewProject.Caption = "New Project"
        Me.appmenu_NewProject.Glyph = My.Resources.Resources.aaNewProject
        Me.appmenu_NewProject.Id = 66
        Me.appmenu_NewProject.Name = "appmenu_NewProject"
        Me.appmenu_NewProject.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.appmenu_NewProject.SmallWithTextWidth = 24
        '
        'appmenu_OpenProject
        '
        Me.appmenu_OpenProject.Caption = "Open Project"
        Me.appmenu_OpenProject.Glyph = My.Resources.Resources.aaOpenProject
        Me.appmenu_OpenProject.Id = 245
        Me.appmenu_OpenProject.Name = "appmenu_OpenProject"
        '
        'appmenu_CloseProject
        '
        Me.appmenu_CloseProject.Caption = "Close All"
        Me.appmenu_CloseProject.Id = 120
        Me.appmenu_CloseProject.Name = "appmenu_CloseProject"
        '
        'appmenu_SerializeProject
        '
        Me.appmenu_SerializeProject.Caption = "Serialize Project"
        Me.appmenu_SerializeProject.Id = 270
        Me.appmenu_SerializeProject.Name = "appmenu_SerializeProject"
        ToolTipTitleItem54.Text = "Project Serializer"
        ToolTipItem9.LeftIndent = 6
        ToolTipItem9.Text = "All project components will be saved inside of the container file making it easi" & _
            "er to share and post projects online.  All components will be saved back as sepa" & _
            "rate files when the project is reloaded."
        SuperToolTip25.Items.Add(ToolTipTitleItem54)
        SuperToolTip25.Items.Add(ToolTipItem9)
        Me.appmenu_SerializeProject.SuperTip = SuperToolTip25
        '
        'appmenu_SaveAllAndExit
        '
        Me.appmenu_SaveAllAndExit.Caption = "Save All and Exit"
        Me.appmenu_SaveAllAndExit.Id = 65
        Me.appmenu_SaveAllAndExit.Name = "appmenu_SaveAllAndExit"
        Me.appmenu_SaveAllAndExit.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.appmenu_SaveAllAndExit.SmallWithTextWidth = 24
        '
        'appmenu_ActivateSoftware
        '
        Me.appmenu_ActivateSoftware.Caption = "Activate Software"
        Me.appmenu_ActivateSoftware.Glyph = My.Resources.Resources.aaKey24x24
        Me.appmenu_ActivateSoftware.Id = 261
        Me.appmenu_ActivateSoftware.Name = "appmenu_ActivateSoftware"
        Me.appmenu_ActivateSoftware.SmallWithTextWidth = 24
        ToolTipTitleItem55.Text = "Enable all available features according  to your license."
        ToolTipItem10.LeftIndent = 6
        ToolTipItem10.Text = "Thank you for purchasing the Phoenix IDE."
        SuperToolTip26.Items.Add(ToolTipTitleItem55)
        SuperToolTip26.Items.Add(ToolTipItem10)
        Me.appmenu_ActivateSoftware.SuperTip = SuperToolTip26
        '
        'tidybar_Save
        '
        Me.tidybar_Save.Caption = "Save Current File"
        Me.tidybar_Save.Glyph = My.Resources.Resources.aaSave
        Me.tidybar_Save.Id = 49
        Me.tidybar_Save.Name = "tidybar_Save"
        ToolTipTitleItem56.Text = "Save Current Component"
        SuperToolTip27.Items.Add(ToolTipTitleItem56)
        Me.tidybar_Save.SuperTip = SuperToolTip27
        '
        'tidybar_SaveAll
        '
        Me.tidybar_SaveAll.Caption = "Save All"
        Me.tidybar_SaveAll.Glyph = My.Resources.Resources.aaSaveAll
        Me.tidybar_SaveAll.Id = 50
        Me.tidybar_SaveAll.Name = "tidybar_SaveAll"
        ToolTipTitleItem57.Text = "Save Everything"
        SuperToolTip28.Items.Add(ToolTipTitleItem57)
        Me.tidybar_SaveAll.SuperTip = SuperToolTip28
        '
        'rbLaunchCoCoPak
        '
        Me.rbLaunchCoCoPak.Caption = "Drive Pak"
        Me.rbLaunchCoCoPak.Id = 99
        Me.rbLaunchCoCoPak.LargeGlyph = My.Resources.Resources.scard
        Me.rbLaunchCoCoPak.LargeWidth = 56
        Me.rbLaunchCoCoPak.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.SmallImagesText
        Me.rbLaunchCoCoPak.Name = "rbLaunchCoCoPak"
        Me.rbLaunchCoCoPak.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'tidybar_Go
        '
        Me.tidybar_Go.Caption = "Build"
        Me.tidybar_Go.Glyph = My.Resources.Resources.gears
        Me.tidybar_Go.Id = 117
        Me.tidybar_Go.LargeWidth = 56
        Me.tidybar_Go.Name = "tidybar_Go"
        ToolTipTitleItem58.Appearance.Image = My.Resources.Resources.gears
        ToolTipTitleItem58.Appearance.Options.UseImage = True
        ToolTipTitleItem58.Image = My.Resources.Resources.gears
        ToolTipTitleItem58.Text = "Build Project"
        SuperToolTip1.Items.Add(ToolTipTitleItem58)
        Me.tidybar_Go.SuperTip = SuperToolTip1
        '
        'RibbonGallery_Skins
        '
        Me.RibbonGallery_Skins.Gallery.ColumnCount = 8
        Me.RibbonGallery_Skins.Id = 129
        Me.RibbonGallery_Skins.Name = "RibbonGallery_Skins"
        '
        'bmi_Sprites
        '
        Me.bmi_Sprites.Caption = "Sprites and Tiles"
        Me.bmi_Sprites.Id = 135
        Me.bmi_Sprites.LargeGlyph = My.Resources.Resources.aaPixelEdit
        Me.bmi_Sprites.Name = "bmi_Sprites"
        ToolTipTitleItem59.Appearance.Image = My.Resources.Resources.aaPixelEdit
        ToolTipTitleItem59.Appearance.Options.UseImage = True
        ToolTipTitleItem59.Image = My.Resources.Resources.aaPixelEdit
        ToolTipTitleItem59.Text = "Manage a collection of sprite graphics and tile maps"
        ToolTipItem7.LeftIndent = 6
        ToolTipItem7.Text = "Uses the external program called ""SpriteEditor.exe"""
        SuperToolTip2.Items.Add(ToolTipTitleItem59)
        SuperToolTip2.Items.Add(ToolTipItem7)
        Me.bmi_Sprites.SuperTip = SuperToolTip2
        '
        'bmi_SetupToolbox
        '
        Me.bmi_SetupToolbox.Caption = "Setup Toolbox"
        Me.bmi_SetupToolbox.Id = 176
        Me.bmi_SetupToolbox.LargeGlyph = My.Resources.Resources.aaWrench
        Me.bmi_SetupToolbox.Name = "bmi_SetupToolbox"
        ToolTipTitleItem60.Appearance.Image = My.Resources.Resources.aaWrench
        ToolTipTitleItem60.Appearance.Options.UseImage = True
        ToolTipTitleItem60.Image = My.Resources.Resources.aaWrench
        ToolTipTitleItem60.Text = "Manage the collection of integrated tools used by this IDE, including syntax and " & _
            "lexer schemes."
        ToolTipItem8.LeftIndent = 6
        ToolTipItem8.Text = "Compilers, assemblers, imaging tools, external programs, etc."
        SuperToolTip33.Items.Add(ToolTipTitleItem60)
        SuperToolTip33.Items.Add(ToolTipItem8)
        Me.bmi_SetupToolbox.SuperTip = SuperToolTip33
        '
        'tidybar_SelectAll
        '
        Me.tidybar_SelectAll.Caption = "Select All"
        Me.tidybar_SelectAll.Glyph = My.Resources.Resources.aaSelectEverything
        Me.tidybar_SelectAll.Id = 177
        Me.tidybar_SelectAll.Name = "tidybar_SelectAll"
        ToolTipTitleItem61.Text = "Select All"
        SuperToolTip34.Items.Add(ToolTipTitleItem61)
        Me.tidybar_SelectAll.SuperTip = SuperToolTip34
        '
        'tidybar_Copy
        '
        Me.tidybar_Copy.Caption = "Copy Selection"
        Me.tidybar_Copy.Glyph = My.Resources.Resources.aaClipboardCopy
        Me.tidybar_Copy.Id = 178
        Me.tidybar_Copy.Name = "tidybar_Copy"
        ToolTipTitleItem62.Text = "Copy Selection"
        SuperToolTip35.Items.Add(ToolTipTitleItem62)
        Me.tidybar_Copy.SuperTip = SuperToolTip35
        '
        'tidybar_Cut
        '
        Me.tidybar_Cut.Caption = "Cut Selection"
        Me.tidybar_Cut.Glyph = My.Resources.Resources.aaCut
        Me.tidybar_Cut.Id = 179
        Me.tidybar_Cut.Name = "tidybar_Cut"
        ToolTipTitleItem63.Text = "Cut Selection"
        SuperToolTip36.Items.Add(ToolTipTitleItem63)
        Me.tidybar_Cut.SuperTip = SuperToolTip36
        '
        'tidybar_Paste
        '
        Me.tidybar_Paste.Caption = "Paste"
        Me.tidybar_Paste.Glyph = My.Resources.Resources.aaCliboardPaste
        Me.tidybar_Paste.Id = 180
        Me.tidybar_Paste.Name = "tidybar_Paste"
        ToolTipTitleItem64.Text = "Paste Clipboard"
        SuperToolTip37.Items.Add(ToolTipTitleItem64)
        Me.tidybar_Paste.SuperTip = SuperToolTip37
        '
        'tidybar_Delete
        '
        Me.tidybar_Delete.Caption = "Delete Selection"
        Me.tidybar_Delete.Glyph = CType(resources.GetObject("tidybar_Delete.Glyph"), System.Drawing.Image)
        Me.tidybar_Delete.Id = 181
        Me.tidybar_Delete.Name = "tidybar_Delete"
        ToolTipTitleItem65.Text = "Delete Selection"
        SuperToolTip38.Items.Add(ToolTipTitleItem65)
        Me.tidybar_Delete.SuperTip = SuperToolTip38
        '
        'tidybar_Undo
        '
        Me.tidybar_Undo.Caption = "Undo"
        Me.tidybar_Undo.Glyph = My.Resources.Resources.aaUndo
        Me.tidybar_Undo.Id = 182
        Me.tidybar_Undo.Name = "tidybar_Undo"
        ToolTipTitleItem66.Text = "Undo"
        SuperToolTip39.Items.Add(ToolTipTitleItem66)
        Me.tidybar_Undo.SuperTip = SuperToolTip39
        '
        'tidybar_Redo
        '
        Me.tidybar_Redo.Caption = "Redo"
        Me.tidybar_Redo.Glyph = My.Resources.Resources.aaRedo
        Me.tidybar_Redo.Id = 183
        Me.tidybar_Redo.Name = "tidybar_Redo"
        ToolTipTitleItem67.Text = "Redo"
        SuperToolTip40.Items.Add(ToolTipTitleItem67)
        Me.tidybar_Redo.SuperTip = SuperToolTip40
        '
        'tidybar_ListFiles
        '
        Me.tidybar_ListFiles.Caption = "Show Loaded Files"
        Me.tidybar_ListFiles.Glyph = My.Resources.Resources.aaDocument
        Me.tidybar_ListFiles.Id = 191
        Me.tidybar_ListFiles.Name = "tidybar_ListFiles"
        ToolTipTitleItem68.Appearance.Image = My.Resources.Resources.Form1
        ToolTipTitleItem68.Appearance.Options.UseImage = True
        ToolTipTitleItem68.Image = My.Resources.Resources.Form1
        SuperToolTip41.Items.Add(ToolTipTitleItem68)
        Me.tidybar_ListFiles.SuperTip = SuperToolTip41
        '
        'menu_CopyProject
        '
        Me.menu_CopyProject.Caption = "Duplicate this Project"
        Me.menu_CopyProject.Enabled = False
        Me.menu_CopyProject.Id = 217
        Me.menu_CopyProject.Name = "menu_CopyProject"
        '
        'tidybar_Calculator
        '
        Me.tidybar_Calculator.Edit = Me.RepositoryItemCalcEdit3
        Me.tidybar_Calculator.Glyph = My.Resources.Resources.aaCalc
        Me.tidybar_Calculator.Id = 246
        Me.tidybar_Calculator.Name = "tidybar_Calculator"
        ToolTipTitleItem69.Appearance.Image = My.Resources.Resources.aaCalc
        ToolTipTitleItem69.Appearance.Options.UseImage = True
        ToolTipTitleItem69.Image = My.Resources.Resources.aaCalc
        ToolTipTitleItem69.Text = "Drop-down calculator"
        SuperToolTip42.Items.Add(ToolTipTitleItem69)
        Me.tidybar_Calculator.SuperTip = SuperToolTip42
        Me.tidybar_Calculator.Width = 70
        '
        'RepositoryItemCalcEdit3
        '
        Me.RepositoryItemCalcEdit3.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RepositoryItemCalcEdit3.Appearance.Options.UseBackColor = True
        Me.RepositoryItemCalcEdit3.AutoHeight = False
        Me.RepositoryItemCalcEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCalcEdit3.Name = "RepositoryItemCalcEdit3"
        '
        'RibbonGallery_Layouts
        '
        Me.RibbonGallery_Layouts.Gallery.AllowHoverImages = True
        Me.RibbonGallery_Layouts.Gallery.ColumnCount = 4
        GalleryItemGroup4.Caption = "LayoutGroup"
        Me.RibbonGallery_Layouts.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {GalleryItemGroup4})
        Me.RibbonGallery_Layouts.Gallery.HoverImageSize = New System.Drawing.Size(125, 70)
        Me.RibbonGallery_Layouts.Gallery.ImageSize = New System.Drawing.Size(64, 40)
        Me.RibbonGallery_Layouts.Gallery.ItemImageLayout = DevExpress.Utils.Drawing.ImageLayoutMode.Stretch
        Me.RibbonGallery_Layouts.Gallery.RowCount = 2
        Me.RibbonGallery_Layouts.Id = 254
        Me.RibbonGallery_Layouts.Name = "RibbonGallery_Layouts"
        ToolTipTitleItem70.Text = "Custom GUI and panel arrangements"
        SuperToolTip43.Items.Add(ToolTipTitleItem70)
        Me.RibbonGallery_Layouts.SuperTip = SuperToolTip43
        '
        'bmi_ResetGUI
        '
        Me.bmi_ResetGUI.Caption = "Reset IDE"
        Me.bmi_ResetGUI.Glyph = My.Resources.Resources.aaWrong
        Me.bmi_ResetGUI.Id = 255
        Me.bmi_ResetGUI.Name = "bmi_ResetGUI"
        ToolTipTitleItem71.Text = "Any open project will be saved and the IDE will restart!"
        SuperToolTip44.Items.Add(ToolTipTitleItem71)
        Me.bmi_ResetGUI.SuperTip = SuperToolTip44
        '
        'bmi_ResetPanels
        '
        Me.bmi_ResetPanels.Caption = "Reset Panels"
        Me.bmi_ResetPanels.Glyph = My.Resources.Resources.aaWrong
        Me.bmi_ResetPanels.Id = 256
        Me.bmi_ResetPanels.Name = "bmi_ResetPanels"
        ToolTipTitleItem72.Text = "Any open project will be saved and the IDE will restart!"
        SuperToolTip45.Items.Add(ToolTipTitleItem72)
        Me.bmi_ResetPanels.SuperTip = SuperToolTip45
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Select All"
        Me.BarButtonItem2.Glyph = My.Resources.Resources.aaSelectEverything
        Me.BarButtonItem2.Id = 311
        Me.BarButtonItem2.Name = "BarButtonItem2"
        ToolTipTitleItem73.Text = "Select All"
        SuperToolTip46.Items.Add(ToolTipTitleItem73)
        Me.BarButtonItem2.SuperTip = SuperToolTip46
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "Paste"
        Me.BarButtonItem3.Glyph = My.Resources.Resources.aaCliboardPaste
        Me.BarButtonItem3.Id = 312
        Me.BarButtonItem3.Name = "BarButtonItem3"
        ToolTipTitleItem74.Text = "Paste Clipboard"
        SuperToolTip29.Items.Add(ToolTipTitleItem74)
        Me.BarButtonItem3.SuperTip = SuperToolTip29
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "Find"
        Me.BarButtonItem5.Glyph = My.Resources.Resources.aaSearch
        Me.BarButtonItem5.Id = 313
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'BarButtonItem6
        '
        Me.BarButtonItem6.Caption = "Copy"
        Me.BarButtonItem6.Glyph = My.Resources.Resources.aaClipboardCopy
        Me.BarButtonItem6.Id = 314
        Me.BarButtonItem6.Name = "BarButtonItem6"
        '
        'BarButtonItem7
        '
        Me.BarButtonItem7.Caption = "Cut"
        Me.BarButtonItem7.Glyph = My.Resources.Resources.aaCut
        Me.BarButtonItem7.Id = 315
        Me.BarButtonItem7.Name = "BarButtonItem7"
        '
        'BarButtonItem8
        '
        Me.BarButtonItem8.Caption = "Delete"
        Me.BarButtonItem8.Glyph = My.Resources.Resources.Eraser
        Me.BarButtonItem8.Id = 316
        Me.BarButtonItem8.Name = "BarButtonItem8"
        '
        'BarButtonItem9
        '
        Me.BarButtonItem9.Caption = "Undo"
        Me.BarButtonItem9.Glyph = My.Resources.Resources.aaUndo
        Me.BarButtonItem9.Id = 317
        Me.BarButtonItem9.Name = "BarButtonItem9"
        '
        'BarButtonItem10
        '
        Me.BarButtonItem10.Caption = "Redo"
        Me.BarButtonItem10.Glyph = My.Resources.Resources.aaRedo
        Me.BarButtonItem10.Id = 318
        Me.BarButtonItem10.Name = "BarButtonItem10"
        '
        'BarButtonItem11
        '
        Me.BarButtonItem11.Caption = "Setup"
        Me.BarButtonItem11.Glyph = My.Resources.Resources.aaPrinter
        Me.BarButtonItem11.Id = 319
        Me.BarButtonItem11.Name = "BarButtonItem11"
        '
        'BarButtonItem12
        '
        Me.BarButtonItem12.Caption = "Preview"
        Me.BarButtonItem12.Glyph = My.Resources.Resources.aaPrintPreview
        Me.BarButtonItem12.Id = 320
        Me.BarButtonItem12.Name = "BarButtonItem12"
        '
        'BarButtonItem13
        '
        Me.BarButtonItem13.Caption = "Print"
        Me.BarButtonItem13.Id = 321
        Me.BarButtonItem13.LargeGlyph = My.Resources.Resources.aaPrinter
        Me.BarButtonItem13.Name = "BarButtonItem13"
        '
        'bmNewComponent
        '
        Me.bmNewComponent.Caption = "New"
        Me.bmNewComponent.Id = 325
        Me.bmNewComponent.LargeGlyph = My.Resources.Resources.aaDocument
        Me.bmNewComponent.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem2), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem28), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem29), New DevExpress.XtraBars.LinkPersistInfo(Me.bmiAddNewHTMLFile), New DevExpress.XtraBars.LinkPersistInfo(Me.bmiAddNewBitmapFont), New DevExpress.XtraBars.LinkPersistInfo(Me.bmiAddNewVirtualDisk), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem24, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.bmNewComponent.Name = "bmNewComponent"
        '
        'BarSubItem2
        '
        Me.BarSubItem2.Caption = "Source"
        Me.BarSubItem2.Glyph = My.Resources.Resources.aaNewSource
        Me.BarSubItem2.Id = 348
        Me.BarSubItem2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem4), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem18), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem20)})
        Me.BarSubItem2.Name = "BarSubItem2"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Windows/PC (CR/LF)"
        Me.BarButtonItem4.Id = 349
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem18
        '
        Me.BarButtonItem18.Caption = "Old Mac (CR)"
        Me.BarButtonItem18.Id = 350
        Me.BarButtonItem18.Name = "BarButtonItem18"
        '
        'BarButtonItem20
        '
        Me.BarButtonItem20.Caption = "Linux/Mac OSX (LF)"
        Me.BarButtonItem20.Id = 351
        Me.BarButtonItem20.Name = "BarButtonItem20"
        '
        'BarButtonItem28
        '
        Me.BarButtonItem28.Caption = "Text file"
        Me.BarButtonItem28.Glyph = My.Resources.Resources.aaNewText
        Me.BarButtonItem28.Id = 338
        Me.BarButtonItem28.Name = "BarButtonItem28"
        '
        'BarButtonItem29
        '
        Me.BarButtonItem29.Caption = "Binary editor"
        Me.BarButtonItem29.Glyph = My.Resources.Resources.aaNewHex
        Me.BarButtonItem29.Id = 339
        Me.BarButtonItem29.Name = "BarButtonItem29"
        '
        'bmiAddNewHTMLFile
        '
        Me.bmiAddNewHTMLFile.Caption = "HTML editor"
        Me.bmiAddNewHTMLFile.Glyph = My.Resources.Resources.aaNewWeb
        Me.bmiAddNewHTMLFile.Id = 340
        Me.bmiAddNewHTMLFile.Name = "bmiAddNewHTMLFile"
        '
        'bmiAddNewBitmapFont
        '
        Me.bmiAddNewBitmapFont.Caption = "Bitmap font"
        Me.bmiAddNewBitmapFont.Glyph = My.Resources.Resources.aaLetter
        Me.bmiAddNewBitmapFont.Id = 341
        Me.bmiAddNewBitmapFont.Name = "bmiAddNewBitmapFont"
        '
        'bmiAddNewVirtualDisk
        '
        Me.bmiAddNewVirtualDisk.Caption = "Virtual disk"
        Me.bmiAddNewVirtualDisk.Glyph = My.Resources.Resources.aaFloppy
        Me.bmiAddNewVirtualDisk.Id = 342
        Me.bmiAddNewVirtualDisk.Name = "bmiAddNewVirtualDisk"
        '
        'BarButtonItem24
        '
        Me.BarButtonItem24.Caption = "Tile Map"
        Me.BarButtonItem24.Enabled = False
        Me.BarButtonItem24.Glyph = My.Resources.Resources.aaPixelEdit
        Me.BarButtonItem24.Id = 353
        Me.BarButtonItem24.Name = "BarButtonItem24"
        '
        'bmOpenComponent
        '
        Me.bmOpenComponent.Caption = "Open"
        Me.bmOpenComponent.Id = 326
        Me.bmOpenComponent.LargeGlyph = My.Resources.Resources.aaOpenFile
        Me.bmOpenComponent.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem14), New DevExpress.XtraBars.LinkPersistInfo(Me.bmiAddExistingImage), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem22), New DevExpress.XtraBars.LinkPersistInfo(Me.bmiAddExistingBitmapFont), New DevExpress.XtraBars.LinkPersistInfo(Me.bmiAddExistingVirtualDisk), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem15), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem16), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem17), New DevExpress.XtraBars.LinkPersistInfo(Me.bmiAddExistingHTML), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem19)})
        Me.bmOpenComponent.MenuCaption = "Load a component"
        Me.bmOpenComponent.Name = "bmOpenComponent"
        '
        'BarButtonItem14
        '
        Me.BarButtonItem14.Caption = "Source code"
        Me.BarButtonItem14.Glyph = My.Resources.Resources.aaOpenSource
        Me.BarButtonItem14.Id = 327
        Me.BarButtonItem14.Name = "BarButtonItem14"
        Me.BarButtonItem14.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        ToolTipTitleItem75.Text = "Load a source code file"
        SuperToolTip21.Items.Add(ToolTipTitleItem75)
        Me.BarButtonItem14.SuperTip = SuperToolTip21
        '
        'bmiAddExistingImage
        '
        Me.bmiAddExistingImage.Caption = "Picture file"
        Me.bmiAddExistingImage.Glyph = My.Resources.Resources.aaCamera
        Me.bmiAddExistingImage.Id = 334
        Me.bmiAddExistingImage.Name = "bmiAddExistingImage"
        '
        'BarButtonItem22
        '
        Me.BarButtonItem22.Caption = "Audio file"
        Me.BarButtonItem22.Enabled = False
        Me.BarButtonItem22.Glyph = My.Resources.Resources.aaMusic
        Me.BarButtonItem22.Id = 333
        Me.BarButtonItem22.Name = "BarButtonItem22"
        '
        'bmiAddExistingBitmapFont
        '
        Me.bmiAddExistingBitmapFont.Caption = "Bitmap font"
        Me.bmiAddExistingBitmapFont.Glyph = My.Resources.Resources.aaLetter
        Me.bmiAddExistingBitmapFont.Id = 336
        Me.bmiAddExistingBitmapFont.Name = "bmiAddExistingBitmapFont"
        '
        'bmiAddExistingVirtualDisk
        '
        Me.bmiAddExistingVirtualDisk.Caption = "Virtual disk"
        Me.bmiAddExistingVirtualDisk.Glyph = My.Resources.Resources.aaFloppy
        Me.bmiAddExistingVirtualDisk.Id = 335
        Me.bmiAddExistingVirtualDisk.Name = "bmiAddExistingVirtualDisk"
        '
        'BarButtonItem15
        '
        Me.BarButtonItem15.Caption = "Text file"
        Me.BarButtonItem15.Glyph = My.Resources.Resources.aaOpenText
        Me.BarButtonItem15.Id = 328
        Me.BarButtonItem15.Name = "BarButtonItem15"
        '
        'BarButtonItem16
        '
        Me.BarButtonItem16.Caption = "Binary editor"
        Me.BarButtonItem16.Glyph = My.Resources.Resources.aaOpenHex
        Me.BarButtonItem16.Id = 329
        Me.BarButtonItem16.Name = "BarButtonItem16"
        '
        'BarButtonItem17
        '
        Me.BarButtonItem17.Caption = "Binary viewer"
        Me.BarButtonItem17.Glyph = My.Resources.Resources.aaOpenHex
        Me.BarButtonItem17.Id = 330
        Me.BarButtonItem17.Name = "BarButtonItem17"
        '
        'bmiAddExistingHTML
        '
        Me.bmiAddExistingHTML.Caption = "HTML file"
        Me.bmiAddExistingHTML.Glyph = My.Resources.Resources.aaOpenHtml
        Me.bmiAddExistingHTML.Id = 331
        Me.bmiAddExistingHTML.Name = "bmiAddExistingHTML"
        '
        'BarButtonItem19
        '
        Me.BarButtonItem19.Caption = "HTML editor"
        Me.BarButtonItem19.Glyph = My.Resources.Resources.aaOpenWeb
        Me.BarButtonItem19.Id = 332
        Me.BarButtonItem19.Name = "BarButtonItem19"
        '
        'BarButtonItem27
        '
        Me.BarButtonItem27.Caption = "Source code"
        Me.BarButtonItem27.Glyph = My.Resources.Resources.aaNewSource
        Me.BarButtonItem27.Id = 337
        Me.BarButtonItem27.Name = "BarButtonItem27"
        '
        'bbGo
        '
        Me.bbGo.Caption = "Go"
        Me.bbGo.Id = 343
        Me.bbGo.LargeGlyph = My.Resources.Resources.gears
        Me.bbGo.Name = "bbGo"
        '
        'RibbonGalleryBarItem1
        '
        Me.RibbonGalleryBarItem1.Caption = "RibbonGalleryBarItem1"
        Me.RibbonGalleryBarItem1.Id = 344
        Me.RibbonGalleryBarItem1.Name = "RibbonGalleryBarItem1"
        '
        'bmi_ResetTools
        '
        Me.bmi_ResetTools.Caption = "Reset Tools"
        Me.bmi_ResetTools.Glyph = My.Resources.Resources.aaWrong
        Me.bmi_ResetTools.Id = 346
        Me.bmi_ResetTools.Name = "bmi_ResetTools"
        ToolTipTitleItem45.Appearance.Image = My.Resources.Resources.aaWrong
        ToolTipTitleItem45.Appearance.Options.UseImage = True
        ToolTipTitleItem45.Image = My.Resources.Resources.aaWrong
        ToolTipTitleItem45.Text = "Reset Tools"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "CAUTION! This erases any changes you have made to the tools!"
        SuperToolTip15.Items.Add(ToolTipTitleItem45)
        SuperToolTip15.Items.Add(ToolTipItem1)
        Me.bmi_ResetTools.SuperTip = SuperToolTip15
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Mac Source Code"
        Me.BarButtonItem1.Glyph = My.Resources.Resources.aaNewSource
        Me.BarButtonItem1.Id = 347
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem23
        '
        Me.BarButtonItem23.Caption = "Linux"
        Me.BarButtonItem23.Id = 352
        Me.BarButtonItem23.Name = "BarButtonItem23"
        '
        'RibbonPage_Work
        '
        Me.RibbonPage_Work.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup_AddComponent, Me.RibbonPageGroup_Printing, Me.RibbonPageGroup_Edit, Me.RibbonPageGroup_Go})
        Me.RibbonPage_Work.Name = "RibbonPage_Work"
        Me.RibbonPage_Work.Text = "WORK"
        '
        'RibbonPageGroup_AddComponent
        '
        Me.RibbonPageGroup_AddComponent.AllowTextClipping = False
        Me.RibbonPageGroup_AddComponent.ItemLinks.Add(Me.bmNewComponent)
        Me.RibbonPageGroup_AddComponent.ItemLinks.Add(Me.bmOpenComponent, True)
        Me.RibbonPageGroup_AddComponent.Name = "RibbonPageGroup_AddComponent"
        Me.RibbonPageGroup_AddComponent.ShowCaptionButton = False
        Me.RibbonPageGroup_AddComponent.Text = "Component"
        '
        'RibbonPageGroup_Printing
        '
        Me.RibbonPageGroup_Printing.AllowTextClipping = False
        Me.RibbonPageGroup_Printing.ItemLinks.Add(Me.BarButtonItem11)
        Me.RibbonPageGroup_Printing.ItemLinks.Add(Me.BarButtonItem12)
        Me.RibbonPageGroup_Printing.ItemLinks.Add(Me.BarButtonItem13, True)
        Me.RibbonPageGroup_Printing.Name = "RibbonPageGroup_Printing"
        Me.RibbonPageGroup_Printing.ShowCaptionButton = False
        ToolTipTitleItem76.Text = "Printing options"
        SuperToolTip24.Items.Add(ToolTipTitleItem76)
        Me.RibbonPageGroup_Printing.SuperTip = SuperToolTip24
        Me.RibbonPageGroup_Printing.Text = "Hard Copy"
        '
        'RibbonPageGroup_Edit
        '
        Me.RibbonPageGroup_Edit.AllowTextClipping = False
        Me.RibbonPageGroup_Edit.ItemLinks.Add(Me.BarButtonItem2)
        Me.RibbonPageGroup_Edit.ItemLinks.Add(Me.BarButtonItem3)
        Me.RibbonPageGroup_Edit.ItemLinks.Add(Me.BarButtonItem5)
        Me.RibbonPageGroup_Edit.ItemLinks.Add(Me.BarButtonItem6, True)
        Me.RibbonPageGroup_Edit.ItemLinks.Add(Me.BarButtonItem7)
        Me.RibbonPageGroup_Edit.ItemLinks.Add(Me.BarButtonItem8)
        Me.RibbonPageGroup_Edit.ItemLinks.Add(Me.BarButtonItem9, True)
        Me.RibbonPageGroup_Edit.ItemLinks.Add(Me.BarButtonItem10)
        Me.RibbonPageGroup_Edit.Name = "RibbonPageGroup_Edit"
        Me.RibbonPageGroup_Edit.ShowCaptionButton = False
        ToolTipTitleItem77.Text = "Editing options"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Select all, Cut, Copy, Paste, Delete, Find, Undo, Redo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        SuperToolTip23.Items.Add(ToolTipTitleItem77)
        SuperToolTip23.Items.Add(ToolTipItem2)
        Me.RibbonPageGroup_Edit.SuperTip = SuperToolTip23
        Me.RibbonPageGroup_Edit.Text = "Edit"
        '
        'RibbonPageGroup_Go
        '
        Me.RibbonPageGroup_Go.AllowTextClipping = False
        Me.RibbonPageGroup_Go.ItemLinks.Add(Me.bbGo)
        Me.RibbonPageGroup_Go.Name = "RibbonPageGroup_Go"
        Me.RibbonPageGroup_Go.ShowCaptionButton = False
        Me.RibbonPageGroup_Go.Text = "Build"
        '
        'RibbonPage_Tools
        '
        Me.RibbonPage_Tools.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonGroup_MyTools, Me.RibbonGroup_Apps})
        Me.RibbonPage_Tools.Name = "RibbonPage_Tools"
        Me.RibbonPage_Tools.Text = "TOOLS"
        '
        'RibbonGroup_MyTools
        '
        Me.RibbonGroup_MyTools.AllowTextClipping = False
        Me.RibbonGroup_MyTools.ItemLinks.Add(Me.bmi_SetupToolbox)
        Me.RibbonGroup_MyTools.Name = "RibbonGroup_MyTools"
        Me.RibbonGroup_MyTools.ShowCaptionButton = False
        Me.RibbonGroup_MyTools.Text = "Commands"
        '
        'RibbonGroup_Apps
        '
        Me.RibbonGroup_Apps.AllowTextClipping = False
        Me.RibbonGroup_Apps.ItemLinks.Add(Me.bmi_Sprites)
        Me.RibbonGroup_Apps.Name = "RibbonGroup_Apps"
        Me.RibbonGroup_Apps.ShowCaptionButton = False
        Me.RibbonGroup_Apps.Text = "Apps"
        '
        'RibbonPage_Settings
        '
        Me.RibbonPage_Settings.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonGroup_Skins, Me.RibbonGroup_Layouts, Me.RibbonGroup_GUIResets})
        Me.RibbonPage_Settings.Name = "RibbonPage_Settings"
        Me.RibbonPage_Settings.Text = "SETTINGS"
        '
        'RibbonGroup_Skins
        '
        Me.RibbonGroup_Skins.AllowTextClipping = False
        Me.RibbonGroup_Skins.ItemLinks.Add(Me.RibbonGallery_Skins)
        Me.RibbonGroup_Skins.Name = "RibbonGroup_Skins"
        Me.RibbonGroup_Skins.ShowCaptionButton = False
        Me.RibbonGroup_Skins.Text = "Skins"
        '
        'RibbonGroup_Layouts
        '
        Me.RibbonGroup_Layouts.AllowTextClipping = False
        Me.RibbonGroup_Layouts.ItemLinks.Add(Me.RibbonGallery_Layouts)
        Me.RibbonGroup_Layouts.Name = "RibbonGroup_Layouts"
        Me.RibbonGroup_Layouts.ShowCaptionButton = False
        Me.RibbonGroup_Layouts.Text = "Custom Layouts"
        '
        'RibbonGroup_GUIResets
        '
        Me.RibbonGroup_GUIResets.AllowTextClipping = False
        Me.RibbonGroup_GUIResets.ItemLinks.Add(Me.bmi_ResetPanels)
        Me.RibbonGroup_GUIResets.ItemLinks.Add(Me.bmi_ResetGUI)
        Me.RibbonGroup_GUIResets.ItemLinks.Add(Me.bmi_ResetTools)
        Me.RibbonGroup_GUIResets.Name = "RibbonGroup_GUIResets"
        Me.RibbonGroup_GUIResets.ShowCaptionButton = False
        Me.RibbonGroup_GUIResets.Text = "Resets/Repairs"
        '
        'RepositoryItemFontEdit1
        '
        Me.RepositoryItemFontEdit1.AutoHeight = False
        Me.RepositoryItemFontEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemFontEdit1.Name = "RepositoryItemFontEdit1"
        '
        'RepositoryItemPopupContainerEdit1
        '
        Me.RepositoryItemPopupContainerEdit1.AutoHeight = False
        Me.RepositoryItemPopupContainerEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemPopupContainerEdit1.Name = "RepositoryItemPopupContainerEdit1"
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'RepositoryItemCalcEdit1
        '
        Me.RepositoryItemCalcEdit1.AutoHeight = False
        Me.RepositoryItemCalcEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCalcEdit1.Name = "RepositoryItemCalcEdit1"
        '
        'RepositoryItemColorEdit1
        '
        Me.RepositoryItemColorEdit1.AutoHeight = False
        Me.RepositoryItemColorEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemColorEdit1.Name = "RepositoryItemColorEdit1"
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        '
        'RepositoryItemImageEdit1
        '
        Me.RepositoryItemImageEdit1.AutoHeight = False
        Me.RepositoryItemImageEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageEdit1.Name = "RepositoryItemImageEdit1"
        '
        'RepositoryItemLookUpEdit1
        '
        Me.RepositoryItemLookUpEdit1.AutoHeight = False
        Me.RepositoryItemLookUpEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit1.Name = "RepositoryItemLookUpEdit1"
        '
        'RepositoryItemCalcEdit2
        '
        Me.RepositoryItemCalcEdit2.AutoHeight = False
        Me.RepositoryItemCalcEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCalcEdit2.Name = "RepositoryItemCalcEdit2"
        '
        'RepositoryItemFontEdit2
        '
        Me.RepositoryItemFontEdit2.AutoHeight = False
        Me.RepositoryItemFontEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemFontEdit2.Name = "RepositoryItemFontEdit2"
        '
        'RepositoryItemColorEdit2
        '
        Me.RepositoryItemColorEdit2.AutoHeight = False
        Me.RepositoryItemColorEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemColorEdit2.Name = "RepositoryItemColorEdit2"
        '
        'RepositoryItemCalcEdit4
        '
        Me.RepositoryItemCalcEdit4.AutoHeight = False
        Me.RepositoryItemCalcEdit4.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCalcEdit4.Name = "RepositoryItemCalcEdit4"
        '
        'RepositoryItemPictureEdit2
        '
        Me.RepositoryItemPictureEdit2.Name = "RepositoryItemPictureEdit2"
        '
        'RepositoryItemCheckedComboBoxEdit1
        '
        Me.RepositoryItemCheckedComboBoxEdit1.AutoHeight = False
        Me.RepositoryItemCheckedComboBoxEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCheckedComboBoxEdit1.Name = "RepositoryItemCheckedComboBoxEdit1"
        '
        'RepositoryItemColorEdit3
        '
        Me.RepositoryItemColorEdit3.AutoHeight = False
        Me.RepositoryItemColorEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemColorEdit3.Name = "RepositoryItemColorEdit3"
        '
        'RepositoryItemMRUEdit1
        '
        Me.RepositoryItemMRUEdit1.AutoHeight = False
        Me.RepositoryItemMRUEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemMRUEdit1.Name = "RepositoryItemMRUEdit1"
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.BackColor = System.Drawing.SystemColors.Control
        Me.RibbonStatusBar1.Location = New System.Drawing.Point(0, 594)
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.Ribbon = Me.RibbonControl_Main
        Me.RibbonStatusBar1.Size = New System.Drawing.Size(1122, 33)
        '
        'popupmenu_NavBar
        '
        Me.popupmenu_NavBar.BackColor = System.Drawing.SystemColors.Control
        Me.popupmenu_NavBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.navpopup_CloseForm, Me.navpopup_Exclude})
        Me.popupmenu_NavBar.Name = "TabRightClickMenu"
        Me.popupmenu_NavBar.ShowCheckMargin = True
        Me.popupmenu_NavBar.ShowImageMargin = False
        Me.popupmenu_NavBar.Size = New System.Drawing.Size(109, 48)
        '
        'navpopup_CloseForm
        '
        Me.navpopup_CloseForm.Name = "navpopup_CloseForm"
        Me.navpopup_CloseForm.Size = New System.Drawing.Size(108, 22)
        Me.navpopup_CloseForm.Text = "Close"
        '
        'navpopup_Exclude
        '
        Me.navpopup_Exclude.Name = "navpopup_Exclude"
        Me.navpopup_Exclude.Size = New System.Drawing.Size(108, 22)
        Me.navpopup_Exclude.Text = "Forget"
        '
        'SkinsPopupMenu
        '
        Me.SkinsPopupMenu.Name = "SkinsPopupMenu"
        Me.SkinsPopupMenu.Ribbon = Me.RibbonControl_Main
        '
        'GalleryControl_Toolbox
        '
        Me.GalleryControl_Toolbox.AllowDrop = True
        Me.GalleryControl_Toolbox.Controls.Add(Me.GalleryControlClient1)
        Me.GalleryControl_Toolbox.DesignGalleryGroupIndex = 0
        Me.GalleryControl_Toolbox.DesignGalleryItemIndex = 0
        Me.GalleryControl_Toolbox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GalleryControl_Toolbox.Gallery.AllowHoverImages = True
        Me.GalleryControl_Toolbox.Gallery.ColumnCount = 8
        Me.GalleryControl_Toolbox.Gallery.ContentHorzAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GalleryControl_Toolbox.Gallery.DrawImageBackground = False
        GalleryItemGroup1.Caption = ""
        Me.GalleryControl_Toolbox.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {GalleryItemGroup1})
        Me.GalleryControl_Toolbox.Gallery.HoverImageSize = New System.Drawing.Size(20, 20)
        Me.GalleryControl_Toolbox.Gallery.ImageSize = New System.Drawing.Size(16, 16)
        Me.GalleryControl_Toolbox.Gallery.RowCount = 8
        Me.GalleryControl_Toolbox.Gallery.ShowGroupCaption = False
        Me.GalleryControl_Toolbox.Gallery.ShowItemText = True
        Me.GalleryControl_Toolbox.Location = New System.Drawing.Point(0, 0)
        Me.GalleryControl_Toolbox.Name = "GalleryControl_Toolbox"
        Me.GalleryControl_Toolbox.Size = New System.Drawing.Size(345, 424)
        Me.GalleryControl_Toolbox.TabIndex = 0
        Me.GalleryControl_Toolbox.Text = "Toolbox"
        '
        'GalleryControlClient1
        '
        Me.GalleryControlClient1.GalleryControl = Me.GalleryControl_Toolbox
        Me.GalleryControlClient1.Location = New System.Drawing.Point(0, 0)
        Me.GalleryControlClient1.Size = New System.Drawing.Size(0, 0)
        '
        'popup_ProjectRightClicked
        '
        Me.popup_ProjectRightClicked.ItemLinks.Add(Me.menu_CopyProject)
        Me.popup_ProjectRightClicked.Name = "popup_ProjectRightClicked"
        Me.popup_ProjectRightClicked.Ribbon = Me.RibbonControl_Main
        '
        'Panel_PostLaunch
        '
        Me.Panel_PostLaunch.Appearance.BackColor2 = System.Drawing.Color.White
        Me.Panel_PostLaunch.Appearance.Font = New System.Drawing.Font("OCR-A II", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_PostLaunch.Appearance.Options.UseFont = True
        Me.Panel_PostLaunch.Controls.Add(Me.DockPanel5_Container)
        Me.Panel_PostLaunch.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.Panel_PostLaunch.FloatSize = New System.Drawing.Size(234, 169)
        Me.Panel_PostLaunch.FloatVertical = True
        Me.Panel_PostLaunch.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_PostLaunch.ID = New System.Guid("19f0c94b-f0a8-466e-9bc5-333beedca5d2")
        Me.Panel_PostLaunch.Location = New System.Drawing.Point(3, 24)
        Me.Panel_PostLaunch.Name = "Panel_PostLaunch"
        Me.Panel_PostLaunch.Options.ShowCloseButton = False
        Me.Panel_PostLaunch.OriginalSize = New System.Drawing.Size(257, 377)
        Me.Panel_PostLaunch.Size = New System.Drawing.Size(315, 377)
        Me.Panel_PostLaunch.Text = "Post-Build"
        '
        'DockPanel5_Container
        '
        Me.DockPanel5_Container.Controls.Add(Me.EmulatorPanel)
        Me.DockPanel5_Container.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel5_Container.Name = "DockPanel5_Container"
        Me.DockPanel5_Container.Size = New System.Drawing.Size(315, 377)
        Me.DockPanel5_Container.TabIndex = 0
        '
        'EmulatorPanel
        '
        Me.EmulatorPanel.Controls.Add(Me.PostBuildProps)
        Me.EmulatorPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmulatorPanel.Location = New System.Drawing.Point(0, 0)
        Me.EmulatorPanel.Name = "EmulatorPanel"
        Me.EmulatorPanel.Size = New System.Drawing.Size(315, 377)
        Me.EmulatorPanel.TabIndex = 2
        '
        'PostBuildProps
        '
        Me.PostBuildProps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PostBuildProps.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PostBuildProps.HelpBackColor = System.Drawing.Color.White
        Me.PostBuildProps.LineColor = System.Drawing.Color.White
        Me.PostBuildProps.Location = New System.Drawing.Point(0, 0)
        Me.PostBuildProps.Name = "PostBuildProps"
        Me.PostBuildProps.PropertySort = System.Windows.Forms.PropertySort.NoSort
        Me.PostBuildProps.Size = New System.Drawing.Size(315, 377)
        Me.PostBuildProps.TabIndex = 2
        Me.PostBuildProps.ToolbarVisible = False
        Me.PostBuildProps.ViewBackColor = System.Drawing.Color.White
        '
        'DockManager1
        '
        Me.DockManager1.AutoHideContainers.AddRange(New DevExpress.XtraBars.Docking.AutoHideContainer() {Me.hideContainerRight, Me.hideContainerBottom})
        Me.DockManager1.DockingOptions.ShowCloseButton = False
        Me.DockManager1.Form = Me
        Me.DockManager1.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.DockPanel_Components, Me.DockPanel_Shared1})
        Me.DockManager1.SerializationOptions.RestoreDockPanelsText = False
        Me.DockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl"})
        '
        'hideContainerRight
        '
        Me.hideContainerRight.BackColor = System.Drawing.SystemColors.Control
        Me.hideContainerRight.Controls.Add(Me.Panel_Toolbox)
        Me.hideContainerRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.hideContainerRight.Location = New System.Drawing.Point(1099, 143)
        Me.hideContainerRight.Name = "hideContainerRight"
        Me.hideContainerRight.Size = New System.Drawing.Size(23, 451)
        '
        'Panel_Toolbox
        '
        Me.Panel_Toolbox.AllowDrop = True
        Me.Panel_Toolbox.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.Panel_Toolbox.Appearance.Options.UseBackColor = True
        Me.Panel_Toolbox.Controls.Add(Me.ControlContainer3)
        Me.Panel_Toolbox.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.Panel_Toolbox.FloatSize = New System.Drawing.Size(234, 169)
        Me.Panel_Toolbox.ID = New System.Guid("c6221f7b-13e5-415a-bafb-c10a26970526")
        Me.Panel_Toolbox.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Toolbox.Name = "Panel_Toolbox"
        Me.Panel_Toolbox.Options.ShowCloseButton = False
        Me.Panel_Toolbox.OriginalSize = New System.Drawing.Size(351, 163)
        Me.Panel_Toolbox.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.Panel_Toolbox.SavedIndex = 0
        Me.Panel_Toolbox.Size = New System.Drawing.Size(351, 451)
        Me.Panel_Toolbox.Text = "Toolbox"
        Me.Panel_Toolbox.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
        '
        'ControlContainer3
        '
        Me.ControlContainer3.Controls.Add(Me.GalleryControl_Toolbox)
        Me.ControlContainer3.Location = New System.Drawing.Point(3, 24)
        Me.ControlContainer3.Name = "ControlContainer3"
        Me.ControlContainer3.Size = New System.Drawing.Size(345, 424)
        Me.ControlContainer3.TabIndex = 0
        '
        'hideContainerBottom
        '
        Me.hideContainerBottom.BackColor = System.Drawing.SystemColors.Control
        Me.hideContainerBottom.Controls.Add(Me.DockPanel_Readout)
        Me.hideContainerBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.hideContainerBottom.Location = New System.Drawing.Point(0, 571)
        Me.hideContainerBottom.Name = "hideContainerBottom"
        Me.hideContainerBottom.Size = New System.Drawing.Size(1099, 23)
        '
        'DockPanel_Readout
        '
        Me.DockPanel_Readout.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.DockPanel_Readout.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.DockPanel_Readout.Appearance.Options.UseBackColor = True
        Me.DockPanel_Readout.Controls.Add(Me.DockPanel6_Container)
        Me.DockPanel_Readout.Dock = DevExpress.XtraBars.Docking.DockingStyle.Bottom
        Me.DockPanel_Readout.FloatSize = New System.Drawing.Size(448, 125)
        Me.DockPanel_Readout.FloatVertical = True
        Me.DockPanel_Readout.ID = New System.Guid("9bc6e1e8-b7b2-49c3-8d1d-0e51602b6577")
        Me.DockPanel_Readout.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel_Readout.Name = "DockPanel_Readout"
        Me.DockPanel_Readout.Options.ShowCloseButton = False
        Me.DockPanel_Readout.OriginalSize = New System.Drawing.Size(480, 104)
        Me.DockPanel_Readout.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Bottom
        Me.DockPanel_Readout.SavedIndex = 2
        Me.DockPanel_Readout.Size = New System.Drawing.Size(1099, 104)
        Me.DockPanel_Readout.Text = "Readout"
        Me.DockPanel_Readout.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
        '
        'DockPanel6_Container
        '
        Me.DockPanel6_Container.Controls.Add(Me.Readout)
        Me.DockPanel6_Container.Location = New System.Drawing.Point(3, 24)
        Me.DockPanel6_Container.Name = "DockPanel6_Container"
        Me.DockPanel6_Container.Size = New System.Drawing.Size(1093, 77)
        Me.DockPanel6_Container.TabIndex = 0
        '
        'Readout
        '
        Me.Readout.BackColor = System.Drawing.Color.White
        Me.Readout.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Readout.ContextMenuStrip = Me.popupmenu_Readout
        Me.Readout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Readout.Font = New System.Drawing.Font("OCR-A II", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Readout.HideSelection = False
        Me.Readout.Location = New System.Drawing.Point(0, 0)
        Me.Readout.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Readout.MaxLength = 65535
        Me.Readout.Multiline = True
        Me.Readout.Name = "Readout"
        Me.Readout.ReadOnly = True
        Me.Readout.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Readout.Size = New System.Drawing.Size(1093, 77)
        Me.Readout.TabIndex = 0
        '
        'DockPanel_Components
        '
        Me.DockPanel_Components.Controls.Add(Me.ControlContainer4)
        Me.DockPanel_Components.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.DockPanel_Components.FloatSize = New System.Drawing.Size(200, 310)
        Me.DockPanel_Components.ID = New System.Guid("c2717601-794e-4e4c-9953-c4edb58caeb6")
        Me.DockPanel_Components.Location = New System.Drawing.Point(0, 143)
        Me.DockPanel_Components.Name = "DockPanel_Components"
        Me.DockPanel_Components.Options.ShowCloseButton = False
        Me.DockPanel_Components.OriginalSize = New System.Drawing.Size(200, 200)
        Me.DockPanel_Components.Size = New System.Drawing.Size(200, 428)
        Me.DockPanel_Components.Text = "Components"
        '
        'ControlContainer4
        '
        Me.ControlContainer4.Controls.Add(Me.FileNav)
        Me.ControlContainer4.Location = New System.Drawing.Point(3, 24)
        Me.ControlContainer4.Name = "ControlContainer4"
        Me.ControlContainer4.Size = New System.Drawing.Size(194, 401)
        Me.ControlContainer4.TabIndex = 0
        '
        'FileNav
        '
        Me.FileNav.ActiveGroup = Nothing
        Me.FileNav.AllowSelectedLink = True
        Me.FileNav.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FileNav.Location = New System.Drawing.Point(0, 0)
        Me.FileNav.Name = "FileNav"
        Me.FileNav.OptionsNavPane.ExpandedWidth = 194
        Me.FileNav.Size = New System.Drawing.Size(194, 401)
        Me.FileNav.StoreDefaultPaintStyleName = True
        Me.FileNav.TabIndex = 8
        '
        'DockPanel_Shared1
        '
        Me.DockPanel_Shared1.ActiveChild = Me.Panel_Properties
        Me.DockPanel_Shared1.Controls.Add(Me.Panel_Properties)
        Me.DockPanel_Shared1.Controls.Add(Me.panel_Project)
        Me.DockPanel_Shared1.Controls.Add(Me.Panel_PostLaunch)
        Me.DockPanel_Shared1.Controls.Add(Me.Panel_PreLaunch)
        Me.DockPanel_Shared1.Controls.Add(Me.Panel_Solutions)
        Me.DockPanel_Shared1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.DockPanel_Shared1.FloatSize = New System.Drawing.Size(234, 169)
        Me.DockPanel_Shared1.FloatVertical = True
        Me.DockPanel_Shared1.ID = New System.Guid("3ccff671-13c8-400b-8f5d-004fc94a76fd")
        Me.DockPanel_Shared1.Location = New System.Drawing.Point(778, 143)
        Me.DockPanel_Shared1.Name = "DockPanel_Shared1"
        Me.DockPanel_Shared1.Options.ShowCloseButton = False
        Me.DockPanel_Shared1.OriginalSize = New System.Drawing.Size(321, 247)
        Me.DockPanel_Shared1.Size = New System.Drawing.Size(321, 428)
        Me.DockPanel_Shared1.Tabbed = True
        Me.DockPanel_Shared1.Text = "panelContainer3"
        '
        'Panel_Properties
        '
        Me.Panel_Properties.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Panel_Properties.Appearance.Font = New System.Drawing.Font("OCR-A II", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_Properties.Appearance.Options.UseFont = True
        Me.Panel_Properties.Controls.Add(Me.DockPanel2_Container)
        Me.Panel_Properties.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.Panel_Properties.FloatSize = New System.Drawing.Size(234, 169)
        Me.Panel_Properties.FloatVertical = True
        Me.Panel_Properties.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_Properties.ID = New System.Guid("1ebed2fd-9c39-4f8e-9526-fcf29827156f")
        Me.Panel_Properties.Location = New System.Drawing.Point(3, 24)
        Me.Panel_Properties.Name = "Panel_Properties"
        Me.Panel_Properties.Options.ShowCloseButton = False
        Me.Panel_Properties.OriginalSize = New System.Drawing.Size(257, 377)
        Me.Panel_Properties.Size = New System.Drawing.Size(315, 377)
        Me.Panel_Properties.Text = "File"
        '
        'DockPanel2_Container
        '
        Me.DockPanel2_Container.Controls.Add(Me.fileprop)
        Me.DockPanel2_Container.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel2_Container.Name = "DockPanel2_Container"
        Me.DockPanel2_Container.Size = New System.Drawing.Size(315, 377)
        Me.DockPanel2_Container.TabIndex = 0
        '
        'fileprop
        '
        Me.fileprop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fileprop.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fileprop.HelpBackColor = System.Drawing.Color.White
        Me.fileprop.LineColor = System.Drawing.Color.White
        Me.fileprop.Location = New System.Drawing.Point(0, 0)
        Me.fileprop.Name = "fileprop"
        Me.fileprop.Size = New System.Drawing.Size(315, 377)
        Me.fileprop.TabIndex = 5
        Me.fileprop.ToolbarVisible = False
        Me.fileprop.ViewBackColor = System.Drawing.Color.White
        '
        'panel_Project
        '
        Me.panel_Project.Controls.Add(Me.DockPanel1_Container)
        Me.panel_Project.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.panel_Project.FloatSize = New System.Drawing.Size(234, 169)
        Me.panel_Project.ForeColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.panel_Project.ID = New System.Guid("13897880-f075-49cf-a23c-a83654641798")
        Me.panel_Project.Location = New System.Drawing.Point(3, 24)
        Me.panel_Project.Name = "panel_Project"
        Me.panel_Project.Options.ShowCloseButton = False
        Me.panel_Project.OriginalSize = New System.Drawing.Size(257, 377)
        Me.panel_Project.Size = New System.Drawing.Size(315, 377)
        Me.panel_Project.Text = "Project"
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.Controls.Add(Me.props_Project)
        Me.DockPanel1_Container.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        Me.DockPanel1_Container.Size = New System.Drawing.Size(315, 377)
        Me.DockPanel1_Container.TabIndex = 0
        '
        'props_Project
        '
        Me.props_Project.Dock = System.Windows.Forms.DockStyle.Fill
        Me.props_Project.Location = New System.Drawing.Point(0, 0)
        Me.props_Project.Name = "props_Project"
        Me.props_Project.PropertySort = System.Windows.Forms.PropertySort.NoSort
        Me.props_Project.Size = New System.Drawing.Size(315, 377)
        Me.props_Project.TabIndex = 0
        Me.props_Project.ToolbarVisible = False
        '
        'Panel_PreLaunch
        '
        Me.Panel_PreLaunch.Controls.Add(Me.ControlContainer2)
        Me.Panel_PreLaunch.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.Panel_PreLaunch.FloatSize = New System.Drawing.Size(234, 169)
        Me.Panel_PreLaunch.ID = New System.Guid("d8781ac8-56bb-4ad1-b467-f7b942bacf03")
        Me.Panel_PreLaunch.Location = New System.Drawing.Point(3, 24)
        Me.Panel_PreLaunch.Name = "Panel_PreLaunch"
        Me.Panel_PreLaunch.Options.ShowCloseButton = False
        Me.Panel_PreLaunch.OriginalSize = New System.Drawing.Size(257, 377)
        Me.Panel_PreLaunch.Size = New System.Drawing.Size(315, 377)
        Me.Panel_PreLaunch.Text = "Pre-Build"
        '
        'ControlContainer2
        '
        Me.ControlContainer2.Controls.Add(Me.PreBuildProps)
        Me.ControlContainer2.Location = New System.Drawing.Point(0, 0)
        Me.ControlContainer2.Name = "ControlContainer2"
        Me.ControlContainer2.Size = New System.Drawing.Size(315, 377)
        Me.ControlContainer2.TabIndex = 0
        '
        'PreBuildProps
        '
        Me.PreBuildProps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreBuildProps.Location = New System.Drawing.Point(0, 0)
        Me.PreBuildProps.Name = "PreBuildProps"
        Me.PreBuildProps.PropertySort = System.Windows.Forms.PropertySort.NoSort
        Me.PreBuildProps.Size = New System.Drawing.Size(315, 377)
        Me.PreBuildProps.TabIndex = 6
        Me.PreBuildProps.ToolbarVisible = False
        '
        'Panel_Solutions
        '
        Me.Panel_Solutions.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Panel_Solutions.Appearance.BackColor2 = System.Drawing.Color.White
        Me.Panel_Solutions.Appearance.Font = New System.Drawing.Font("OCR-A II", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_Solutions.Appearance.Options.UseBackColor = True
        Me.Panel_Solutions.Appearance.Options.UseFont = True
        Me.Panel_Solutions.Controls.Add(Me.DockPanel3_Container)
        Me.Panel_Solutions.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.Panel_Solutions.FloatSize = New System.Drawing.Size(234, 169)
        Me.Panel_Solutions.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_Solutions.ID = New System.Guid("ec88bd5a-7a12-4110-8576-9950e2055b84")
        Me.Panel_Solutions.Location = New System.Drawing.Point(3, 24)
        Me.Panel_Solutions.Name = "Panel_Solutions"
        Me.Panel_Solutions.Options.ShowCloseButton = False
        Me.Panel_Solutions.OriginalSize = New System.Drawing.Size(242, 166)
        Me.Panel_Solutions.Size = New System.Drawing.Size(315, 377)
        Me.Panel_Solutions.Text = "Projects"
        '
        'DockPanel3_Container
        '
        Me.DockPanel3_Container.Controls.Add(Me.SolutionTree)
        Me.DockPanel3_Container.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel3_Container.Name = "DockPanel3_Container"
        Me.DockPanel3_Container.Size = New System.Drawing.Size(315, 377)
        Me.DockPanel3_Container.TabIndex = 0
        '
        'SolutionTree
        '
        Me.SolutionTree.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SolutionTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SolutionTree.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SolutionTree.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SolutionTree.HideSelection = False
        Me.SolutionTree.HotTracking = True
        Me.SolutionTree.Indent = 10
        Me.SolutionTree.Location = New System.Drawing.Point(0, 0)
        Me.SolutionTree.Name = "SolutionTree"
        Me.SolutionTree.Size = New System.Drawing.Size(315, 377)
        Me.SolutionTree.TabIndex = 0
        '
        'popupmenu_Readout
        '
        Me.popupmenu_Readout.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.popupmenu_ClearReadoutWindow})
        Me.popupmenu_Readout.Name = "popupmenu_Readout"
        Me.popupmenu_Readout.Size = New System.Drawing.Size(102, 26)
        '
        'popupmenu_ClearReadoutWindow
        '
        Me.popupmenu_ClearReadoutWindow.Name = "popupmenu_ClearReadoutWindow"
        Me.popupmenu_ClearReadoutWindow.Size = New System.Drawing.Size(101, 22)
        Me.popupmenu_ClearReadoutWindow.Text = "Clear"
        '
        'XtraTabbedMdiManager1
        '
        Me.XtraTabbedMdiManager1.AllowDragDrop = DevExpress.Utils.DefaultBoolean.[True]
        Me.XtraTabbedMdiManager1.CloseTabOnMiddleClick = DevExpress.XtraTabbedMdi.CloseTabOnMiddleClick.OnMouseUp
        Me.XtraTabbedMdiManager1.FloatOnDoubleClick = DevExpress.Utils.DefaultBoolean.[True]
        Me.XtraTabbedMdiManager1.FloatOnDrag = DevExpress.Utils.DefaultBoolean.[True]
        Me.XtraTabbedMdiManager1.FloatPageDragMode = DevExpress.XtraTabbedMdi.FloatPageDragMode.FullWindow
        Me.XtraTabbedMdiManager1.HeaderButtons = CType((DevExpress.XtraTab.TabButtons.Prev Or DevExpress.XtraTab.TabButtons.[Next]), DevExpress.XtraTab.TabButtons)
        Me.XtraTabbedMdiManager1.MdiParent = Me
        Me.XtraTabbedMdiManager1.SetNextMdiChildMode = DevExpress.XtraTabbedMdi.SetNextMdiChildMode.Windows
        Me.XtraTabbedMdiManager1.ShowFloatingDropHint = DevExpress.Utils.DefaultBoolean.[True]
        Me.XtraTabbedMdiManager1.UseDocumentSelector = DevExpress.Utils.DefaultBoolean.[True]
        Me.XtraTabbedMdiManager1.UseFormIconAsPageImage = DevExpress.Utils.DefaultBoolean.[False]
        '
        'SolutionFileWatcher
        '
        Me.SolutionFileWatcher.EnableRaisingEvents = True
        Me.SolutionFileWatcher.SynchronizingObject = Me
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "New"
        Me.BarSubItem1.Id = 39
        Me.BarSubItem1.ImageIndex = 9
        Me.BarSubItem1.LargeWidth = 32
        Me.BarSubItem1.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
        Me.BarSubItem1.Name = "BarSubItem1"
        Me.BarSubItem1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BarButtonItem21
        '
        Me.BarButtonItem21.Caption = "BarButtonItem21"
        Me.BarButtonItem21.Id = 112
        Me.BarButtonItem21.LargeGlyph = My.Resources.Resources.print2
        Me.BarButtonItem21.Name = "BarButtonItem21"
        '
        'RibbonPageGroup8
        '
        Me.RibbonPageGroup8.Name = "RibbonPageGroup8"
        Me.RibbonPageGroup8.Text = "CoCo"
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "VS2010"
        '
        'RibbonPage2
        '
        Me.RibbonPage2.Name = "RibbonPage2"
        Me.RibbonPage2.Text = "Browsers"
        '
        'RibbonGroup_Find
        '
        Me.RibbonGroup_Find.Caption = "Files"
        Me.RibbonGroup_Find.Id = 125
        Me.RibbonGroup_Find.LargeGlyph = CType(resources.GetObject("RibbonGroup_Find.LargeGlyph"), System.Drawing.Image)
        Me.RibbonGroup_Find.LargeWidth = 56
        Me.RibbonGroup_Find.Name = "RibbonGroup_Find"
        '
        'RibbonPageGroup6
        '
        Me.RibbonPageGroup6.AllowTextClipping = False
        Me.RibbonPageGroup6.Name = "RibbonPageGroup6"
        Me.RibbonPageGroup6.ShowCaptionButton = False
        Me.RibbonPageGroup6.Text = "IDE Options"
        '
        'RibbonGroup_Consoles
        '
        Me.RibbonGroup_Consoles.AllowTextClipping = False
        Me.RibbonGroup_Consoles.Name = "RibbonGroup_Consoles"
        Me.RibbonGroup_Consoles.ShowCaptionButton = False
        Me.RibbonGroup_Consoles.Text = "Console"
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'popupmenu_Forms
        '
        Me.popupmenu_Forms.BackColor = System.Drawing.SystemColors.Control
        Me.popupmenu_Forms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tabpopup_CloseForm, Me.tabpopup_Exclude, Me.ToolStripSeparator4, Me.tabpopup_Save, Me.tabpopup_SaveAs, Me.tabpopup_Rename, Me.ToolStripSeparator5, Me.tabpopup_BuildThis, Me.ToolStripSeparator6, Me.tabpopup_PrintPreview, Me.tabpopup_Print})
        Me.popupmenu_Forms.Name = "TabRightClickMenu"
        Me.popupmenu_Forms.ShowCheckMargin = True
        Me.popupmenu_Forms.ShowImageMargin = False
        Me.popupmenu_Forms.Size = New System.Drawing.Size(144, 198)
        '
        'tabpopup_CloseForm
        '
        Me.tabpopup_CloseForm.Name = "tabpopup_CloseForm"
        Me.tabpopup_CloseForm.Size = New System.Drawing.Size(143, 22)
        Me.tabpopup_CloseForm.Text = "Close"
        '
        'tabpopup_Exclude
        '
        Me.tabpopup_Exclude.Name = "tabpopup_Exclude"
        Me.tabpopup_Exclude.Size = New System.Drawing.Size(143, 22)
        Me.tabpopup_Exclude.Text = "Forget"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(140, 6)
        '
        'tabpopup_Save
        '
        Me.tabpopup_Save.Name = "tabpopup_Save"
        Me.tabpopup_Save.Size = New System.Drawing.Size(143, 22)
        Me.tabpopup_Save.Text = "Save"
        '
        'tabpopup_SaveAs
        '
        Me.tabpopup_SaveAs.Name = "tabpopup_SaveAs"
        Me.tabpopup_SaveAs.Size = New System.Drawing.Size(143, 22)
        Me.tabpopup_SaveAs.Text = "Save As..."
        '
        'tabpopup_Rename
        '
        Me.tabpopup_Rename.Name = "tabpopup_Rename"
        Me.tabpopup_Rename.Size = New System.Drawing.Size(143, 22)
        Me.tabpopup_Rename.Text = "Rename"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(140, 6)
        '
        'tabpopup_BuildThis
        '
        Me.tabpopup_BuildThis.Name = "tabpopup_BuildThis"
        Me.tabpopup_BuildThis.Size = New System.Drawing.Size(143, 22)
        Me.tabpopup_BuildThis.Text = "Build"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(140, 6)
        '
        'tabpopup_PrintPreview
        '
        Me.tabpopup_PrintPreview.Name = "tabpopup_PrintPreview"
        Me.tabpopup_PrintPreview.Size = New System.Drawing.Size(143, 22)
        Me.tabpopup_PrintPreview.Text = "Print Preview"
        '
        'tabpopup_Print
        '
        Me.tabpopup_Print.Name = "tabpopup_Print"
        Me.tabpopup_Print.Size = New System.Drawing.Size(143, 22)
        Me.tabpopup_Print.Text = "Print"
        '
        'DockPanel_Shared2
        '
        Me.DockPanel_Shared2.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanel_Shared2.ID = New System.Guid("f1ab7ac4-0f92-4cf7-bb30-ec45812dd358")
        Me.DockPanel_Shared2.Location = New System.Drawing.Point(3, 24)
        Me.DockPanel_Shared2.Name = "DockPanel_Shared2"
        Me.DockPanel_Shared2.Options.ShowCloseButton = False
        Me.DockPanel_Shared2.OriginalSize = New System.Drawing.Size(239, 184)
        Me.DockPanel_Shared2.Size = New System.Drawing.Size(239, 184)
        '
        'RibbonGalleryBarItem2
        '
        Me.RibbonGalleryBarItem2.Caption = "RibbonGalleryBarItem2"
        Me.RibbonGalleryBarItem2.Gallery.RowCount = 8
        Me.RibbonGalleryBarItem2.Id = 345
        Me.RibbonGalleryBarItem2.Name = "RibbonGalleryBarItem2"
        '
        'PanelLayoutThumbnails
        '
        Me.PanelLayoutThumbnails.ImageSize = New System.Drawing.Size(64, 40)
        Me.PanelLayoutThumbnails.ImageStream = CType(resources.GetObject("PanelLayoutThumbnails.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'PanelLayoutHoverImages
        '
        Me.PanelLayoutHoverImages.ImageSize = New System.Drawing.Size(125, 70)
        Me.PanelLayoutHoverImages.ImageStream = CType(resources.GetObject("PanelLayoutHoverImages.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'Main
        '
        Me.AllowFormGlass = DevExpress.Utils.DefaultBoolean.[False]
        Me.AllowMdiBar = True
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Appearance.Options.UseBackColor = True
        Me.Appearance.Options.UseFont = True
        Me.Appearance.Options.UseForeColor = True
        Me.Appearance.Options.UseTextOptions = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1122, 627)
        Me.Controls.Add(Me.DockPanel_Shared1)
        Me.Controls.Add(Me.DockPanel_Components)
        Me.Controls.Add(Me.hideContainerBottom)
        Me.Controls.Add(Me.hideContainerRight)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.RibbonControl_Main)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "Main"
        Me.Ribbon = Me.RibbonControl_Main
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.StatusBar = Me.RibbonStatusBar1
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.RibbonControl_Main, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AppMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCalcEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemFontEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPopupContainerEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCalcEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemColorEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCalcEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemFontEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemColorEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCalcEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckedComboBoxEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemColorEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMRUEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.popupmenu_NavBar.ResumeLayout(False)
        CType(Me.SkinsPopupMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryControl_Toolbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GalleryControl_Toolbox.ResumeLayout(False)
        CType(Me.popup_ProjectRightClicked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_PostLaunch.ResumeLayout(False)
        Me.DockPanel5_Container.ResumeLayout(False)
        Me.EmulatorPanel.ResumeLayout(False)
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hideContainerRight.ResumeLayout(False)
        Me.Panel_Toolbox.ResumeLayout(False)
        Me.ControlContainer3.ResumeLayout(False)
        Me.hideContainerBottom.ResumeLayout(False)
        Me.DockPanel_Readout.ResumeLayout(False)
        Me.DockPanel6_Container.ResumeLayout(False)
        Me.DockPanel6_Container.PerformLayout()
        Me.DockPanel_Components.ResumeLayout(False)
        Me.ControlContainer4.ResumeLayout(False)
        CType(Me.FileNav, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel_Shared1.ResumeLayout(False)
        Me.Panel_Properties.ResumeLayout(False)
        Me.DockPanel2_Container.ResumeLayout(False)
        Me.panel_Project.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        Me.Panel_PreLaunch.ResumeLayout(False)
        Me.ControlContainer2.ResumeLayout(False)
        Me.Panel_Solutions.ResumeLayout(False)
        Me.DockPanel3_Container.ResumeLayout(False)
        Me.popupmenu_Readout.ResumeLayout(False)
        CType(Me.XtraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SolutionFileWatcher, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RichEditBarController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.popupmenu_Forms.ResumeLayout(False)
        CType(Me.PanelLayoutThumbnails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelLayoutHoverImages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
