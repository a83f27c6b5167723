' Declares the designer half of the Main ribbon window: fields for its ribbon buttons, page
' groups, dock panels, galleries, editor repository items and menus, plus a few fields of window
' state. Each WithEvents field lets a Handles clause elsewhere in the class hook that control's
' events as soon as the field is assigned. The constructor runs InitializeComponent, and Dispose
' releases the components container before handing off to the RibbonForm base. Because the class
' is Partial, these members are shared with every other part of Main in the assembly.
Imports System.Windows.Forms
Imports System.IO
Imports DevExpress.XtraEditors.Repository
Imports System.Runtime.InteropServices

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Container released by Dispose; it can still be Nothing at that point, which is why Dispose
    ''' tests it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' These WithEvents fields are Friend, so other code in the assembly can reach the controls;
    ''' assigning a new object to one moves its Handles-clause handlers onto that object.
    ''' </summary>
    Friend WithEvents tidybar_SelectAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents tidybar_Copy As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents tidybar_Cut As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents tidybar_Paste As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents tidybar_Delete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents tidybar_Undo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents tidybar_Redo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonGroup_MyTools As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents tidybar_ListFiles As DevExpress.XtraBars.BarMdiChildrenListItem
    Friend WithEvents RibbonPageGroup6 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents navpopup_CloseForm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents props_Project As System.Windows.Forms.PropertyGrid
    Friend WithEvents Panel_PreLaunch As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents ControlContainer2 As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents PreBuildProps As System.Windows.Forms.PropertyGrid
    Friend WithEvents SkinsPopupMenu As DevExpress.XtraBars.PopupMenu
    Friend WithEvents RibbonGroup_Consoles As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents popup_ProjectRightClicked As DevExpress.XtraBars.PopupMenu
    Friend WithEvents menu_CopyProject As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Panel_Toolbox As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents ControlContainer3 As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents GalleryControlClient1 As DevExpress.XtraBars.Ribbon.GalleryControlClient
    Friend WithEvents GalleryControl_Toolbox As DevExpress.XtraBars.Ribbon.GalleryControl
    Friend WithEvents RepositoryItemCalcEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents RepositoryItemFontEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemFontEdit
    Friend WithEvents RepositoryItemColorEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemColorEdit
    Friend WithEvents RibbonPage_Settings As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents appmenu_OpenProject As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents tidybar_Calculator As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemCalcEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents RepositoryItemCalcEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents RibbonGroup_GUIResets As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonGallery_Layouts As DevExpress.XtraBars.RibbonGalleryBarItem
    Friend WithEvents RibbonGroup_Layouts As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bmi_ResetGUI As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bmi_ResetPanels As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents popupmenu_Readout As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents popupmenu_ClearReadoutWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepositoryItemPictureEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents RepositoryItemCheckedComboBoxEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
    Friend WithEvents appmenu_ActivateSoftware As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemColorEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemColorEdit
    Friend WithEvents RepositoryItemMRUEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMRUEdit
    Friend WithEvents FileNav As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents bmiAddExistingVirtualDisk As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem27 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem28 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bmiAddExistingBitmapFont As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem29 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bmiAddNewHTMLFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bmiAddNewBitmapFont As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bmiAddNewVirtualDisk As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DockPanel_Shared2 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents bbGo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup_Go As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonGalleryBarItem1 As DevExpress.XtraBars.RibbonGalleryBarItem
    Friend WithEvents RibbonGalleryBarItem2 As DevExpress.XtraBars.RibbonGalleryBarItem
    Friend WithEvents PanelLayoutThumbnails As DevExpress.Utils.ImageCollection
    Friend WithEvents PanelLayoutHoverImages As DevExpress.Utils.ImageCollection
    Friend WithEvents hideContainerBottom As DevExpress.XtraBars.Docking.AutoHideContainer
    Friend WithEvents bmi_ResetTools As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem2 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem18 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem20 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem23 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem24 As DevExpress.XtraBars.BarButtonItem

#Region "Main Form Variables"
    ''' <summary>
    ''' Dim at class level makes this field Private; it starts False for each new Main instance.
    ''' </summary>
    Dim bResetPanels As Boolean = False
#End Region

#Region "Main Form Menu Bar"
    ''' <summary>
    ''' These are class fields rather than locals, so their values survive between separate
    ''' event-handler calls on the form.
    ''' </summary>
    Private DragDropCursor As Cursor
    ''' <summary>
    ''' Starts as Nothing, so any code reading it must allow for no hit having been recorded yet.
    ''' </summary>
    Private dragItemHitInfo As DevExpress.XtraBars.Ribbon.ViewInfo.RibbonHitInfo = Nothing
    Private BarGalleryItemHovering As DevExpress.XtraBars.Ribbon.GalleryItem

#End Region

    ''' <summary>
    ''' The order matters if this array is passed to String.Split: where separators overlap at the
    ''' same position, the earlier one wins. With vbCrLf listed first, "a" &amp; vbCrLf &amp; "b"
    ''' splits into two parts, "a" and "b", rather than three parts with an empty string between
    ''' them.
    ''' </summary>
    Public LineTerminators() As String = {vbCrLf, vbCr, vbLf}

    ''' <summary>
    ''' The WithEvents fields stay Nothing until they are assigned, so any setup added to this
    ''' constructor belongs after the InitializeComponent call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method when Just My Code is on.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block lets the base RibbonForm still release its own resources even if
        ' disposing the components container throws.
        Try
            ' When disposing is False, the call comes from finalization, and other managed objects
            ' may already be gone. Only the base class runs in that case.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
