<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Control_ImageEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip7 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip8 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip9 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem9 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip10 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem10 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip11 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem11 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip12 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem12 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip13 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem13 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip14 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem14 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.Viewer = New Atalasoft.Imaging.WinControls.WorkspaceViewer()
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.bbRotateLeft = New DevExpress.XtraBars.BarButtonItem()
        Me.bbMirror = New DevExpress.XtraBars.BarButtonItem()
        Me.bbRotateRight = New DevExpress.XtraBars.BarButtonItem()
        Me.bbUpsideDown = New DevExpress.XtraBars.BarButtonItem()
        Me.bbHistogram = New DevExpress.XtraBars.BarButtonItem()
        Me.bbApplyColorReduction = New DevExpress.XtraBars.BarButtonItem()
        Me.bbAutoColorReduction = New DevExpress.XtraBars.BarButtonItem()
        Me.bbCrop = New DevExpress.XtraBars.BarButtonItem()
        Me.bbResize = New DevExpress.XtraBars.BarButtonItem()
        Me.biFilterNames = New DevExpress.XtraBars.BarListItem()
        Me.biPaletteNames = New DevExpress.XtraBars.BarListItem()
        Me.biScreenSize = New DevExpress.XtraBars.BarEditItem()
        Me.ScreenSizeLookupEdit = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.bbNoFit = New DevExpress.XtraBars.BarButtonItem()
        Me.bbFitHeight = New DevExpress.XtraBars.BarButtonItem()
        Me.bbFitWidth = New DevExpress.XtraBars.BarButtonItem()
        Me.bmErrorLevel = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup_Orientation = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup_View = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup_ColorReduction = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup_Size = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup_Fix = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RectangleRubberband1 = New Atalasoft.Imaging.WinControls.RectangleRubberband()
        Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl()
        Me.ImagePrintDocument1 = New Atalasoft.Imaging.WinControls.ImagePrintDocument()
        Me.DefaultBarAndDockingController1 = New DevExpress.XtraBars.DefaultBarAndDockingController(Me.components)
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScreenSizeLookupEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DefaultBarAndDockingController1.Controller, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Viewer
        '
        Me.Viewer.AutoZoom = Atalasoft.Imaging.WinControls.AutoZoomMode.FitToWidth
        Me.Viewer.BackColor = System.Drawing.Color.Transparent
        Me.Viewer.Centered = True
        Me.Viewer.DisplayProfile = Nothing
        Me.Viewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Viewer.Location = New System.Drawing.Point(0, 135)
        Me.Viewer.Magnifier.BackColor = System.Drawing.Color.White
        Me.Viewer.Magnifier.BorderColor = System.Drawing.Color.Black
        Me.Viewer.Magnifier.Size = New System.Drawing.Size(100, 100)
        Me.Viewer.MouseWheelScrolling = True
        Me.Viewer.Name = "Viewer"
        Me.Viewer.OutputProfile = Nothing
        Me.Viewer.Padding = New System.Windows.Forms.Padding(8)
        Me.Viewer.Selection = Nothing
        Me.Viewer.Size = New System.Drawing.Size(893, 282)
        Me.Viewer.TabIndex = 0
        Me.Viewer.UndoLevels = 50
        '
        'RibbonControl1
        '
        '
        '
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.ExpandCollapseItem.Name = ""
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.bbRotateLeft, Me.bbMirror, Me.bbRotateRight, Me.bbUpsideDown, Me.bbHistogram, Me.bbApplyColorReduction, Me.bbAutoColorReduction, Me.bbCrop, Me.bbResize, Me.biFilterNames, Me.biPaletteNames, Me.biScreenSize, Me.bbNoFit, Me.bbFitHeight, Me.bbFitWidth, Me.bmErrorLevel})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 38
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.ScreenSizeLookupEdit, Me.RepositoryItemSpinEdit1})
        Me.RibbonControl1.Size = New System.Drawing.Size(893, 135)
        Me.RibbonControl1.Visible = False
        '
        'bbRotateLeft
        '
        Me.bbRotateLeft.Glyph = My.Resources.Resources.rotateleft
        Me.bbRotateLeft.Id = 1
        Me.bbRotateLeft.Name = "bbRotateLeft"
        ToolTipTitleItem1.Text = "Rotate the image to the LEFT"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "-90 degree rotation"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.bbRotateLeft.SuperTip = SuperToolTip1
        '
        'bbMirror
        '
        Me.bbMirror.Glyph = My.Resources.Resources.hflip
        Me.bbMirror.Id = 2
        Me.bbMirror.Name = "bbMirror"
        ToolTipTitleItem2.Text = "Mirror the image"
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        Me.bbMirror.SuperTip = SuperToolTip2
        '
        'bbRotateRight
        '
        Me.bbRotateRight.Glyph = My.Resources.Resources.rotateright
        Me.bbRotateRight.Id = 3
        Me.bbRotateRight.Name = "bbRotateRight"
        ToolTipTitleItem3.Text = "Rotate the image to the RIGHT"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "90 degree rotation"
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        SuperToolTip3.Items.Add(ToolTipItem2)
        Me.bbRotateRight.SuperTip = SuperToolTip3
        '
        'bbUpsideDown
        '
        Me.bbUpsideDown.Glyph = My.Resources.Resources.vflip
        Me.bbUpsideDown.Id = 4
        Me.bbUpsideDown.Name = "bbUpsideDown"
        ToolTipTitleItem4.Text = "Flip the image upside down"
        SuperToolTip4.Items.Add(ToolTipTitleItem4)
        Me.bbUpsideDown.SuperTip = SuperToolTip4
        '
        'bbHistogram
        '
        Me.bbHistogram.Caption = "Histogram"
        Me.bbHistogram.Id = 5
        Me.bbHistogram.Name = "bbHistogram"
        '
        'bbApplyColorReduction
        '
        Me.bbApplyColorReduction.Glyph = My.Resources.Resources.aaOkay
        Me.bbApplyColorReduction.Id = 7
        Me.bbApplyColorReduction.Name = "bbApplyColorReduction"
        ToolTipTitleItem5.Text = "Apply color reduction"
        SuperToolTip5.Items.Add(ToolTipTitleItem5)
        Me.bbApplyColorReduction.SuperTip = SuperToolTip5
        '
        'bbAutoColorReduction
        '
        Me.bbAutoColorReduction.Caption = "Auto"
        Me.bbAutoColorReduction.Id = 13
        Me.bbAutoColorReduction.Name = "bbAutoColorReduction"
        ToolTipTitleItem6.Text = "Apply automatic color reduction"
        SuperToolTip6.Items.Add(ToolTipTitleItem6)
        Me.bbAutoColorReduction.SuperTip = SuperToolTip6
        '
        'bbCrop
        '
        Me.bbCrop.Caption = "Crop"
        Me.bbCrop.Id = 14
        Me.bbCrop.Name = "bbCrop"
        ToolTipTitleItem7.Text = "Cut out an area of the original image and make it the new image"
        SuperToolTip7.Items.Add(ToolTipTitleItem7)
        Me.bbCrop.SuperTip = SuperToolTip7
        '
        'bbResize
        '
        Me.bbResize.Caption = "Resize"
        Me.bbResize.Id = 15
        Me.bbResize.Name = "bbResize"
        ToolTipTitleItem8.Text = "Resize the entire image to match the selected target display"
        SuperToolTip8.Items.Add(ToolTipTitleItem8)
        Me.bbResize.SuperTip = SuperToolTip8
        '
        'biFilterNames
        '
        Me.biFilterNames.Caption = "Filter"
        Me.biFilterNames.Id = 20
        Me.biFilterNames.ItemIndex = 1
        Me.biFilterNames.Name = "biFilterNames"
        Me.biFilterNames.ShowChecks = True
        Me.biFilterNames.Strings.AddRange(New Object() {"None", "Floyd-Steinberg", "Burkes", "Jarvis"})
        ToolTipTitleItem9.Text = "Error-duffusion filter"
        SuperToolTip9.Items.Add(ToolTipTitleItem9)
        Me.biFilterNames.SuperTip = SuperToolTip9
        '
        'biPaletteNames
        '
        Me.biPaletteNames.Caption = "Palette"
        Me.biPaletteNames.Id = 21
        Me.biPaletteNames.ItemIndex = 0
        Me.biPaletteNames.Name = "biPaletteNames"
        Me.biPaletteNames.ShowChecks = True
        Me.biPaletteNames.ShowMenuCaption = True
        Me.biPaletteNames.Strings.AddRange(New Object() {"Adaptive", "Ideal", "Skin", "LView", "B&W", "Gray"})
        ToolTipTitleItem10.Text = "Color palette that best matches the target display"
        SuperToolTip10.Items.Add(ToolTipTitleItem10)
        Me.biPaletteNames.SuperTip = SuperToolTip10
        '
        'biScreenSize
        '
        Me.biScreenSize.Edit = Me.ScreenSizeLookupEdit
        Me.biScreenSize.EditValue = ""
        Me.biScreenSize.Id = 32
        Me.biScreenSize.Name = "biScreenSize"
        ToolTipTitleItem11.Text = "Common display sizes and colors"
        SuperToolTip11.Items.Add(ToolTipTitleItem11)
        Me.biScreenSize.SuperTip = SuperToolTip11
        Me.biScreenSize.Width = 80
        '
        'ScreenSizeLookupEdit
        '
        Me.ScreenSizeLookupEdit.AutoHeight = False
        Me.ScreenSizeLookupEdit.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
        Me.ScreenSizeLookupEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ScreenSizeLookupEdit.DropDownRows = 20
        Me.ScreenSizeLookupEdit.HideSelection = False
        Me.ScreenSizeLookupEdit.Name = "ScreenSizeLookupEdit"
        Me.ScreenSizeLookupEdit.NullText = ""
        '
        'bbNoFit
        '
        Me.bbNoFit.Glyph = My.Resources.Resources.aaFullscreen
        Me.bbNoFit.Id = 33
        Me.bbNoFit.Name = "bbNoFit"
        ToolTipTitleItem12.Text = "Show the image without scaling"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Best for previewing dither effects"
        SuperToolTip12.Items.Add(ToolTipTitleItem12)
        SuperToolTip12.Items.Add(ToolTipItem3)
        Me.bbNoFit.SuperTip = SuperToolTip12
        '
        'bbFitHeight
        '
        Me.bbFitHeight.Glyph = My.Resources.Resources.aaFitHeight
        Me.bbFitHeight.Id = 34
        Me.bbFitHeight.Name = "bbFitHeight"
        ToolTipTitleItem13.Text = "Fit the image to the height of the IDE viewport"
        SuperToolTip13.Items.Add(ToolTipTitleItem13)
        Me.bbFitHeight.SuperTip = SuperToolTip13
        '
        'bbFitWidth
        '
        Me.bbFitWidth.Glyph = My.Resources.Resources.aaFitWidth
        Me.bbFitWidth.Id = 35
        Me.bbFitWidth.Name = "bbFitWidth"
        ToolTipTitleItem14.Text = "Fit the image to the width of the IDE viewport"
        SuperToolTip14.Items.Add(ToolTipTitleItem14)
        Me.bbFitWidth.SuperTip = SuperToolTip14
        '
        'bmErrorLevel
        '
        Me.bmErrorLevel.Edit = Me.RepositoryItemSpinEdit1
        Me.bmErrorLevel.EditValue = CType(128, Short)
        Me.bmErrorLevel.Id = 37
        Me.bmErrorLevel.Name = "bmErrorLevel"
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemSpinEdit1.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.RepositoryItemSpinEdit1.IsFloatValue = False
        Me.RepositoryItemSpinEdit1.Mask.EditMask = "N00"
        Me.RepositoryItemSpinEdit1.MaxLength = 3
        Me.RepositoryItemSpinEdit1.MaxValue = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        Me.RepositoryItemSpinEdit1.NullText = "0"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup_Orientation, Me.RibbonPageGroup_View, Me.RibbonPageGroup_ColorReduction, Me.RibbonPageGroup_Size, Me.RibbonPageGroup_Fix})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "WORK"
        '
        'RibbonPageGroup_Orientation
        '
        Me.RibbonPageGroup_Orientation.AllowTextClipping = False
        Me.RibbonPageGroup_Orientation.ItemLinks.Add(Me.bbRotateLeft)
        Me.RibbonPageGroup_Orientation.ItemLinks.Add(Me.bbMirror)
        Me.RibbonPageGroup_Orientation.ItemLinks.Add(Me.bbRotateRight, True)
        Me.RibbonPageGroup_Orientation.ItemLinks.Add(Me.bbUpsideDown)
        Me.RibbonPageGroup_Orientation.Name = "RibbonPageGroup_Orientation"
        Me.RibbonPageGroup_Orientation.ShowCaptionButton = False
        Me.RibbonPageGroup_Orientation.Text = "Rotate"
        '
        'RibbonPageGroup_View
        '
        Me.RibbonPageGroup_View.AllowTextClipping = False
        Me.RibbonPageGroup_View.ItemLinks.Add(Me.bbNoFit)
        Me.RibbonPageGroup_View.ItemLinks.Add(Me.bbFitHeight)
        Me.RibbonPageGroup_View.ItemLinks.Add(Me.bbFitWidth)
        Me.RibbonPageGroup_View.Name = "RibbonPageGroup_View"
        Me.RibbonPageGroup_View.ShowCaptionButton = False
        Me.RibbonPageGroup_View.Text = "View"
        '
        'RibbonPageGroup_ColorReduction
        '
        Me.RibbonPageGroup_ColorReduction.AllowTextClipping = False
        Me.RibbonPageGroup_ColorReduction.ItemLinks.Add(Me.biFilterNames)
        Me.RibbonPageGroup_ColorReduction.ItemLinks.Add(Me.biPaletteNames)
        Me.RibbonPageGroup_ColorReduction.ItemLinks.Add(Me.bmErrorLevel)
        Me.RibbonPageGroup_ColorReduction.ItemLinks.Add(Me.bbAutoColorReduction, True)
        Me.RibbonPageGroup_ColorReduction.ItemLinks.Add(Me.bbApplyColorReduction)
        Me.RibbonPageGroup_ColorReduction.Name = "RibbonPageGroup_ColorReduction"
        Me.RibbonPageGroup_ColorReduction.ShowCaptionButton = False
        Me.RibbonPageGroup_ColorReduction.Text = "Color Reduction"
        '
        'RibbonPageGroup_Size
        '
        Me.RibbonPageGroup_Size.AllowTextClipping = False
        Me.RibbonPageGroup_Size.ItemLinks.Add(Me.biScreenSize)
        Me.RibbonPageGroup_Size.ItemLinks.Add(Me.bbCrop)
        Me.RibbonPageGroup_Size.ItemLinks.Add(Me.bbResize)
        Me.RibbonPageGroup_Size.Name = "RibbonPageGroup_Size"
        Me.RibbonPageGroup_Size.ShowCaptionButton = False
        Me.RibbonPageGroup_Size.Text = "Size"
        '
        'RibbonPageGroup_Fix
        '
        Me.RibbonPageGroup_Fix.AllowTextClipping = False
        Me.RibbonPageGroup_Fix.ItemLinks.Add(Me.bbHistogram)
        Me.RibbonPageGroup_Fix.Name = "RibbonPageGroup_Fix"
        Me.RibbonPageGroup_Fix.ShowCaptionButton = False
        Me.RibbonPageGroup_Fix.Text = "Enhance"
        '
        'RectangleRubberband1
        '
        Me.RectangleRubberband1.ActiveButtons = System.Windows.Forms.MouseButtons.Left
        Me.RectangleRubberband1.AspectRatio = 1.6!
        Me.RectangleRubberband1.BackgroundColor = System.Drawing.Color.Transparent
        Me.RectangleRubberband1.CornerRadius = New System.Drawing.Size(0, 0)
        Me.RectangleRubberband1.Fill = Nothing
        Me.RectangleRubberband1.MoveCursor = System.Windows.Forms.Cursors.SizeAll
        Me.RectangleRubberband1.Parent = Me.Viewer
        Me.RectangleRubberband1.Pen.Color = System.Drawing.Color.Black
        Me.RectangleRubberband1.Pen.CustomDashPattern = New Integer() {8, 8}
        Me.RectangleRubberband1.Pen.LineStyle = Atalasoft.Imaging.Drawing.LineStyle.Dash
        Me.RectangleRubberband1.Pen.Width = 3
        '
        'BarDockControl1
        '
        Me.BarDockControl1.CausesValidation = False
        Me.BarDockControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl1.Location = New System.Drawing.Point(852, 0)
        Me.BarDockControl1.Size = New System.Drawing.Size(41, 515)
        '
        'ImagePrintDocument1
        '
        Me.ImagePrintDocument1.ScaleMode = Atalasoft.Imaging.WinControls.PrintScaleMode.FitToPage
        '
        'DefaultBarAndDockingController1
        '
        Me.DefaultBarAndDockingController1.Controller.LookAndFeel.SkinName = "Money Twins"
        Me.DefaultBarAndDockingController1.Controller.PaintStyleName = "Skin"
        '
        'Control_ImageEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Viewer)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Name = "Control_ImageEditor"
        Me.Size = New System.Drawing.Size(893, 417)
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScreenSizeLookupEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DefaultBarAndDockingController1.Controller, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarDockControl1 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents Viewer As Atalasoft.Imaging.WinControls.WorkspaceViewer
    Friend WithEvents ImagePrintDocument1 As Atalasoft.Imaging.WinControls.ImagePrintDocument
    Friend WithEvents DefaultBarAndDockingController1 As DevExpress.XtraBars.DefaultBarAndDockingController
    Friend WithEvents RectangleRubberband1 As Atalasoft.Imaging.WinControls.RectangleRubberband
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup_Orientation As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bbRotateLeft As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbMirror As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbRotateRight As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbUpsideDown As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbHistogram As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup_Fix As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup_ColorReduction As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bbApplyColorReduction As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbAutoColorReduction As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbCrop As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbResize As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup_Size As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents biFilterNames As DevExpress.XtraBars.BarListItem
    Friend WithEvents biPaletteNames As DevExpress.XtraBars.BarListItem
    Friend WithEvents biScreenSize As DevExpress.XtraBars.BarEditItem
    Friend WithEvents ScreenSizeLookupEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents RibbonPageGroup_View As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bbNoFit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbFitHeight As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbFitWidth As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bmErrorLevel As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
End Class
