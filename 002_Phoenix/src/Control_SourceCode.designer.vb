<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Control_SourceCode
    Inherits DevExpress.XtraEditors.XtraUserControl

    'XtraUserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.syntaxedit = New QWhale.Editor.SyntaxEdit(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.contextCodeSnippets = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.bbToggleBookmark = New DevExpress.XtraBars.BarButtonItem()
        Me.bbPreviousBookmark = New DevExpress.XtraBars.BarButtonItem()
        Me.bbNextBookmark = New DevExpress.XtraBars.BarButtonItem()
        Me.bbClearBookmarks = New DevExpress.XtraBars.BarButtonItem()
        Me.bbSplitH = New DevExpress.XtraBars.BarButtonItem()
        Me.bbSplitV = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.BookmarksGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RepositoryItemLookUpEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'syntaxedit
        '
        Me.syntaxedit.BackColor = System.Drawing.SystemColors.Window
        Me.syntaxedit.ContextMenuStrip = Me.ContextMenuStrip1
        Me.syntaxedit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.syntaxedit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.syntaxedit.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.syntaxedit.Gutter.BrushColor = System.Drawing.Color.White
        Me.syntaxedit.Gutter.LineNumbersAlignment = System.Drawing.StringAlignment.Far
        Me.syntaxedit.Gutter.LineNumbersBackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.syntaxedit.Gutter.LineNumbersLeftIndent = 12
        Me.syntaxedit.Gutter.LineNumbersRightIndent = 8
        Me.syntaxedit.Gutter.Options = CType(88, QWhale.Editor.GutterOptions)
        Me.syntaxedit.HyperText.UrlColor = System.Drawing.Color.Indigo
        Me.syntaxedit.LineSeparator.HighlightBackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.syntaxedit.LineSeparator.LineColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.syntaxedit.LineSeparator.Options = CType(1, QWhale.Editor.SeparatorOptions)
        Me.syntaxedit.Location = New System.Drawing.Point(0, 142)
        Me.syntaxedit.Name = "syntaxedit"
        Me.syntaxedit.Scrolling.Options = CType(109, QWhale.Editor.ScrollingOptions)
        Me.syntaxedit.Selection.Options = CType(1245952, QWhale.Editor.SelectionOptions)
        Me.syntaxedit.Size = New System.Drawing.Size(675, 245)
        Me.syntaxedit.TabIndex = 0
        Me.syntaxedit.Text = ""
        Me.syntaxedit.UseDefaultMenu = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.contextCodeSnippets})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowCheckMargin = True
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(173, 26)
        '
        'contextCodeSnippets
        '
        Me.contextCodeSnippets.Name = "contextCodeSnippets"
        Me.contextCodeSnippets.Size = New System.Drawing.Size(172, 22)
        Me.contextCodeSnippets.Text = "Code Snippets"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 387)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(675, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'RibbonControl1
        '
        '
        '
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.ExpandCollapseItem.Name = ""
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.bbToggleBookmark, Me.bbPreviousBookmark, Me.bbNextBookmark, Me.bbClearBookmarks, Me.bbSplitH, Me.bbSplitV})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 25
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEdit1})
        Me.RibbonControl1.Size = New System.Drawing.Size(675, 142)
        Me.RibbonControl1.Visible = False
        '
        'bbToggleBookmark
        '
        Me.bbToggleBookmark.Glyph = Global.Phoenix.My.Resources.Resources.Bookmark
        Me.bbToggleBookmark.Id = 1
        Me.bbToggleBookmark.Name = "bbToggleBookmark"
        ToolTipTitleItem1.Text = "Toggle Bookmark"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        Me.bbToggleBookmark.SuperTip = SuperToolTip1
        '
        'bbPreviousBookmark
        '
        Me.bbPreviousBookmark.Glyph = Global.Phoenix.My.Resources.Resources.aaPreviousBookmark
        Me.bbPreviousBookmark.Id = 2
        Me.bbPreviousBookmark.Name = "bbPreviousBookmark"
        ToolTipTitleItem2.Text = "Go To Previous Bookmark"
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        Me.bbPreviousBookmark.SuperTip = SuperToolTip2
        '
        'bbNextBookmark
        '
        Me.bbNextBookmark.Glyph = Global.Phoenix.My.Resources.Resources.aaNextBookmark
        Me.bbNextBookmark.Id = 3
        Me.bbNextBookmark.Name = "bbNextBookmark"
        ToolTipTitleItem3.Text = "Go To Next Bookmark"
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        Me.bbNextBookmark.SuperTip = SuperToolTip3
        '
        'bbClearBookmarks
        '
        Me.bbClearBookmarks.Glyph = Global.Phoenix.My.Resources.Resources.aaWrong
        Me.bbClearBookmarks.Id = 12
        Me.bbClearBookmarks.Name = "bbClearBookmarks"
        ToolTipTitleItem4.Text = "Clear All Bookmarks"
        SuperToolTip4.Items.Add(ToolTipTitleItem4)
        Me.bbClearBookmarks.SuperTip = SuperToolTip4
        '
        'bbSplitH
        '
        Me.bbSplitH.Glyph = Global.Phoenix.My.Resources.Resources.iSplitV
        Me.bbSplitH.Id = 13
        Me.bbSplitH.Name = "bbSplitH"
        ToolTipTitleItem5.Text = "Split View"
        SuperToolTip5.Items.Add(ToolTipTitleItem5)
        Me.bbSplitH.SuperTip = SuperToolTip5
        '
        'bbSplitV
        '
        Me.bbSplitV.Glyph = Global.Phoenix.My.Resources.Resources.iSplitH
        Me.bbSplitV.Id = 14
        Me.bbSplitV.Name = "bbSplitV"
        ToolTipTitleItem6.Text = "Split View"
        SuperToolTip6.Items.Add(ToolTipTitleItem6)
        Me.bbSplitV.SuperTip = SuperToolTip6
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.BookmarksGroup, Me.RibbonPageGroup1})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "WORK"
        '
        'BookmarksGroup
        '
        Me.BookmarksGroup.AllowTextClipping = False
        Me.BookmarksGroup.ItemLinks.Add(Me.bbToggleBookmark)
        Me.BookmarksGroup.ItemLinks.Add(Me.bbNextBookmark)
        Me.BookmarksGroup.ItemLinks.Add(Me.bbClearBookmarks, True)
        Me.BookmarksGroup.ItemLinks.Add(Me.bbPreviousBookmark)
        Me.BookmarksGroup.Name = "BookmarksGroup"
        Me.BookmarksGroup.ShowCaptionButton = False
        Me.BookmarksGroup.Text = "Bookmarks"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.AllowTextClipping = False
        Me.RibbonPageGroup1.ItemLinks.Add(Me.bbSplitH)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.bbSplitV)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.ShowCaptionButton = False
        Me.RibbonPageGroup1.Text = "View"
        '
        'RepositoryItemLookUpEdit1
        '
        Me.RepositoryItemLookUpEdit1.AutoHeight = False
        Me.RepositoryItemLookUpEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(-5, DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemLookUpEdit1.Name = "RepositoryItemLookUpEdit1"
        '
        'Control_SourceCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.syntaxedit)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Name = "Control_SourceCode"
        Me.Size = New System.Drawing.Size(675, 409)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents syntaxedit As QWhale.Editor.SyntaxEdit
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents contextCodeSnippets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents bbToggleBookmark As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbPreviousBookmark As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbNextBookmark As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents BookmarksGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bbClearBookmarks As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bbSplitH As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbSplitV As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemLookUpEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit

End Class
