' Main's ribbon, menu, tab and navigation-bar handlers send each command to the active editor, the
' file-open dialog, external tools or saved settings. Edit and print commands ask GetActiveEditor
' for the current editor and forward the call to it. Panel layouts are saved into eight numbered
' gallery slots in LayoutsFolder. Choosing a slot copies that slot's file over PanelsLayoutFile
' and restarts the application. SaveSettings checks the bResetPanels flag before restarts, and
' delete-or-save of the layout file depends on it. The navigation bar keeps one group per editor
' class, and double-clicking an item that has no open form creates and loads an editor for it.
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTab
Imports DevExpress.XtraTab.ViewInfo
Imports DevExpress.XtraBars.Ribbon

Partial Public Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Tool Bar Buttons"

#Region "Open Files Via Dialog Box"

    ''' <summary>
    ''' Each open handler passes AddFileByDialog an editor class key, a dialog title and a
    ''' file-dialog filter. The filter alternates description and pattern entries, separated by "|",
    ''' and several patterns within one entry are separated by ";".
    ''' </summary>
    Private Sub tbOpenCoCoDrivePak(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        AddFileByDialog("CoCoDrivePak", "Open CoCo Drive Pak Image", "Image Files|*.img|Any files (*.*)|*.*")
    End Sub
    Private Sub menuOpenDisk(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bmiAddExistingVirtualDisk.ItemClick
        AddFileByDialog("Disk", "Open Virtual Disk", "Virtual Disk|*.dsk|Any files|*.*")
    End Sub
    ''' <summary>
    ''' The source filter offers five language entries before the catch-all, so the dialog lists six
    ''' choices.
    ''' </summary>
    Private Sub tbOpenSourceFile_Click(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem14.ItemClick
        AddFileByDialog("SourceCode", "Open Source Code", "Assembler files|*.asm;*.src;*.a|Pascal|*.pas|C Language|*.cpp;*.c|PHP|*.php|Visual Basic|*.vb|Any files|*.*")
    End Sub
    Private Sub tbOpenAudio_Click(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem22.ItemClick
        AddFileByDialog("Audio", "Open Audio File", "Audio files|*.mp3;*.wav;*.voc|Any files|*.*")
    End Sub
    Private Sub tbOpenTextFile_Click(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem15.ItemClick
        AddFileByDialog("Text", "Open Text File", "Text files|*.txt;*.doc;*.hlp;*.xml;*.html;*.htm|Any files|*.*")
    End Sub
    Private Sub tbOpenTileMap_Click(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        AddFileByDialog("TileMap", "Open Tile Map", "Tile Map files|*.map|Any files|*.*")
    End Sub
    Private Sub tbOpenHexFile_Click(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem16.ItemClick
        AddFileByDialog("Hex", "Open Hex Editor", "Any Files|*.*")
    End Sub
    Private Sub _tbOpenHexViewer(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem17.ItemClick
        AddFileByDialog("HexViewer", "Open Hex Viewer", "Any Files|*.*")
    End Sub
    Private Sub tbOpenImage_Click(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bmiAddExistingImage.ItemClick
        AddFileByDialog("Image", "Open Picture/Image", "JPEG Standard|*.jpg;*.jpeg;*.jfif|Graphics Interchange Format|*.gif|Windows Bitmap|*.bmp;*.dib|TIFF|*.tiff;*.tif|Tandy CoCo ColorMax Deluxe (MGE)|*.mge|Tandy CoCo Bitmap Format (CBM)|*.cbm|Any files|*.*")
    End Sub
    Private Sub tbOpenHTMLViewer_Click(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bmiAddExistingHTML.ItemClick
        AddFileByDialog("WebBrowser", "Open HTML Browser", "HTML (Hypertext Markup Language)|*.html;*.htm|Any files|*.*")
    End Sub
    Private Sub tbOpenHTMLEditor_Click(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem19.ItemClick
        AddFileByDialog("HTML", "Open HTML File", "HTML (Hypertext Markup Language)|*.html;*.htm|Any files|*.*")
    End Sub
    Private Sub tbOpenBitmapFont_Click(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bmiAddExistingBitmapFont.ItemClick
        AddFileByDialog("BitmapFont", "Open Bitmap Font", "Bitmap Font|*.fnt|Any files|*.*")
    End Sub
#End Region

#Region "File Menus"
    ''' <summary>
    ''' Passes False to SaveAll, as every other SaveAll call in this file does.
    ''' </summary>
    Private Sub _SaveAllToolStripMenuItem_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tidybar_SaveAll.ItemClick
        SaveAll(False)
    End Sub

    Private Sub _CloseProject(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles appmenu_CloseProject.ItemClick
        CloseSolution()
    End Sub
    ''' <summary>
    ''' As the tab's Save: having no active editor is ignored, and a save that throws shows its
    ''' error.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tidybar_Save.ItemClick
        SaveFile(GetActiveEditor())
    End Sub
#End Region

#Region "Edit Menu"
    Private Sub _Find(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem5.ItemClick
        ' Any exception thrown while getting the active editor or calling it is swallowed, so the
        ' command quietly does nothing. The other edit and print handlers below work the same way.
        Try
            Dim ed As SubClass_MyBase = GetActiveEditor()
            ed.Find()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub SelectAllToolStripMenuItem_Click(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick, tidybar_SelectAll.ItemClick
        Try
            Dim ed As SubClass_MyBase = GetActiveEditor()
            ed.SelectAll()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CutToolStripMenuItem_Click(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem7.ItemClick, tidybar_Cut.ItemClick
        Try
            Dim ed As SubClass_MyBase = GetActiveEditor()
            ed.CutSelection()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CopyToolStripMenuItem_Click(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem6.ItemClick, tidybar_Copy.ItemClick
        Try
            Dim ed As SubClass_MyBase = GetActiveEditor()
            ed.CopySelection()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub PasteToolStripMenuItem_Click(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick, tidybar_Paste.ItemClick
        Try
            Dim ed As SubClass_MyBase = GetActiveEditor()
            ed.PasteSelection()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DeleteToolStripMenuItem_Click(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem8.ItemClick, tidybar_Delete.ItemClick
        Try
            Dim ed As SubClass_MyBase = GetActiveEditor()
            ed.DeleteSelection()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub UndoToolStripMenuItem_Click(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem9.ItemClick, tidybar_Undo.ItemClick
        Try
            Dim ed As SubClass_MyBase = GetActiveEditor()
            ed.Undo()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub RedoToolStripMenuItem_Click(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem10.ItemClick, tidybar_Redo.ItemClick
        Try
            Dim ed As SubClass_MyBase = GetActiveEditor()
            ed.Redo()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#End Region

#Region "Print Stuff"
    Private Sub _Print(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem13.ItemClick
        Try
            Print(GetActiveEditor())
        Catch ex As Exception
        End Try
    End Sub
    Private Sub _PageSetup(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem11.ItemClick
        Try
            PageSetup(GetActiveEditor())
        Catch ex As Exception
        End Try
    End Sub

    Private Sub _PrintPreview(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem12.ItemClick
        Try
            PrintPreview(GetActiveEditor())
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Tools and Layouts"

    Private Sub _ConfigureTools(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bmi_SetupToolbox.ItemClick
        ' The selected property-grid object is read late-bound through its builder member, so its
        ' name preselects a tool in the dialog; with nothing selected an empty name is passed.
        Dim tname As String
        Dim item As Object = fileprop.SelectedObject
        tname = ""
        If item IsNot Nothing Then
            tname = item.builder
        End If
        ' ShowDialog returns when the dialog closes, so ToolGalleryLoad shows the edited tools.
        Dialog_Tools.InitialTool = tname
        Dialog_Tools.ShowDialog()
        ToolGalleryLoad()
    End Sub

    Private Sub bmi_ResetTools_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bmi_ResetTools.ItemClick
        ' The restart makes the application reload the restored tool list from scratch; Dispose
        ' runs first so this form is torn down before the new instance starts.
        RestoreDefaultTools()
        Dispose() : Windows.Forms.Application.Restart()
    End Sub

    Private Sub SetDefaults(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bmi_ResetGUI.ItemClick
        ' These three settings are copied out before My.Settings.Reset and written back
        ' afterwards, so the reset returns every other setting to its default and leaves these
        ' unchanged.
        Dim lic As String = My.Settings.ProductKey
        Dim um As String = My.Settings.CustomerEmail
        Dim ss As String = My.Settings.TransactionID
        My.Settings.Reset()
        My.Settings.ProductKey = lic
        My.Settings.CustomerEmail = um
        My.Settings.TransactionID = ss
        SaveAll(False)
        Dispose() : Windows.Forms.Application.Restart()
    End Sub
    Private Sub ResetPanels(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bmi_ResetPanels.ItemClick
        ' SaveSettings sees this flag and deletes PanelsLayoutFile instead of writing the current
        ' layout to it.
        bResetPanels = True
        SaveAll(False)
        Dispose() : Windows.Forms.Application.Restart()
    End Sub

    Private Sub _ClickedLayoutGalleryItem(sender As System.Object, e As DevExpress.XtraBars.Ribbon.GalleryItemClickEventArgs) Handles RibbonGallery_Layouts.GalleryItemClick
        Dim item As GalleryItem = e.Item
        ' The gallery item's tag names the slot. Tag "panels_layout3" becomes
        ' LayoutsFolder\panels_layout3.xml.
        Dim fn As String = IO.Path.Combine(LayoutsFolder, item.Tag) & ".xml"
        SaveAll(False)
        Try
            ' Overwrites the live layout file with the slot's saved layout, which the restarted
            ' application picks up. If the slot was never saved, the copy throws, its message is
            ' shown and no restart happens.
            IO.File.Copy(fn, PanelsLayoutFile, True)
            Dispose() : Windows.Forms.Application.Restart()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub _hoveringoverbargalleryitem(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.Ribbon.GalleryItemEventArgs) Handles RibbonGallery_Layouts.GalleryItemHover
        Try
            ' Records the last gallery item under the mouse, because the customization-menu event
            ' below does not say which gallery item was right-clicked.
            BarGalleryItemHovering = e.Item
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Right-clicking the layouts gallery saves into a slot instead of showing the ribbon's
    ''' customization menu. The slot is the last item hovered, and both the screenshot thumbnail and
    ''' the dock layout are written under that item's tag.
    ''' </summary>
    Private Sub ribbon_ShowCustomizationMenu(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Ribbon.RibbonCustomizationMenuEventArgs) Handles RibbonControl_Main.ShowCustomizationMenu
        If TypeOf e.Link Is DevExpress.XtraBars.RibbonGalleryBarItemLink Then
            e.ShowCustomizationMenu = False
            If BarGalleryItemHovering IsNot Nothing Then
                Dim galleryitem As DevExpress.XtraBars.RibbonGalleryBarItem = CType(e.Link.Item, DevExpress.XtraBars.RibbonGalleryBarItem)
                ' Both sides are lowered, so the control name is matched without regard to case.
                Select Case galleryitem.Name.ToLower

                    Case "RibbonGallery_Layouts".ToLower


                        Try
                            Dim theImage As New Bitmap(Me.Width, Me.Height)
                            Dim bounds As New Rectangle(0, 0, Me.Width, Me.Height)
                            Me.DrawToBitmap(theImage, bounds)

                            ' The captured form is brightness-adjusted with 0.8 and 1.1 and then
                            ' reduced to a 128-pixel thumbnail, which becomes the slot's gallery
                            ' image.
                            Dim b As Bitmap = ThumbnailFromBitmap(SetBrightness(theImage, 0.8, 1.1).ToBitmap(), 128).ToBitmap()

                            Dim p As String = IO.Path.Combine(LayoutsFolder, BarGalleryItemHovering.Tag & ".png")

                            b.Save(p, System.Drawing.Imaging.ImageFormat.Png)
                            DockManager1.SaveLayoutToXml(IO.Path.Combine(LayoutsFolder, BarGalleryItemHovering.Tag) & ".xml")
                            ' Rebuilds the gallery so the new thumbnail shows at once; any failure
                            ' in capture or saving is ignored.
                            PopulatePanelLayoutGallery()
                        Catch ex As Exception

                        End Try
                End Select
            End If
        End If
    End Sub

#End Region

#Region "Run Tools"
    ''' <summary>
    ''' Rebuilds the layouts gallery from scratch. The image lists are cleared and reattached before
    ''' the items are added, so each item's image index points into the fresh lists.
    ''' </summary>
    Private Sub PopulatePanelLayoutGallery()
        PanelLayoutThumbnails.Clear()
        PanelLayoutHoverImages.Clear()
        RibbonGallery_Layouts.Gallery.DestroyItems()

        RibbonGallery_Layouts.Gallery.Images = PanelLayoutThumbnails
        RibbonGallery_Layouts.Gallery.HoverImages = PanelLayoutHoverImages

        Try

            ' There are eight fixed slots. For q = 3 the tag is "panels_layout3", both image
            ' indexes are 2 and the thumbnail file is panels_layout3.png.
            For q As Integer = 1 To 8 Step 1

                Dim item As New GalleryItem()
                item.Tag = "panels_layout" & q.ToString
                item.ImageIndex = q - 1
                item.HoverImageIndex = q - 1


                Dim pp As String = IO.Path.Combine(LayoutsFolder, item.Tag & ".png")
                Try
                    Dim i As Bitmap = SafeImageFromFile(pp)
                    PanelLayoutThumbnails.AddImage(i)
                    PanelLayoutHoverImages.AddImage(i)

                Catch ex As Exception
                    ' An empty slot gets a blank image, so the slots after it keep their image indexes.
                    PanelLayoutThumbnails.AddImage(New Bitmap(1, 1)) : PanelLayoutHoverImages.AddImage(New Bitmap(1, 1))
                End Try

                ' Items go into the gallery's first group, so that group must already exist;
                ' otherwise the outer Catch ends the loop silently.
                RibbonGallery_Layouts.Gallery.Groups(0).Items.Add(item)




            Next
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Runs a registered tool by nickname and blocks the calling thread until the tool's process
    ''' exits. The working directory is the open project's solution folder when there is one,
    ''' otherwise the tool's folder.
    ''' </summary>
    Public Sub LaunchTool(ByVal nickname As String, ByVal args As String)
        Try
            Dim Tool As class_Tool = Tools.FindByName(nickname)
            If Tool IsNot Nothing Then
                Dim wd As String = Tool.Folder
                If Globals.Project IsNot Nothing Then wd = Globals.Project.SolutionFolder
                ' This changes the current directory for the whole process, and it stays changed
                ' after the tool exits.
                IO.Directory.SetCurrentDirectory(wd)
                Dim proc As New Diagnostics.Process
                ' Only the file name of Tool.Pathname is used. It is combined with Tool.Folder, so
                ' any other directory in Pathname is ignored.
                proc = Diagnostics.Process.Start(IO.Path.Combine(Tool.Folder, IO.Path.GetFileName(Tool.Pathname)), args)
                ' The empty loop spins until the process ends, so the form does not respond to
                ' input while the tool runs.
                Do
                Loop Until proc.HasExited
                Return
            Else
                MsgBox("Can't find the tool named '" & nickname &
                     "'" & vbCrLf & "Use the Tools dialog to add this program to the IDE and make sure the nickname is correct.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Missing Tool")
            End If
        Catch ex As Exception
            ' Any exception, including a failed directory change or start, shows the same
            ' missing-tool message as an unknown nickname.
            MsgBox("Can't find the tool named '" & nickname &
                 "'" & vbCrLf & "Use the Tools dialog to add this program to the IDE and make sure the nickname is correct.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Missing Tool")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the sprite tool registered as "ts" on a per-project sprite file, or on a shared one
    ''' when no project is open. Nothing happens, and no message appears, if that tool is not
    ''' registered.
    ''' </summary>
    Private Sub _SpriteEditor(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bmi_Sprites.ItemClick
        Const project_extension As String = ".tsp"
        Dim tool As class_Tool = Tools.FindByName("ts")
        If tool IsNot Nothing Then
            Dim dfol, dfn As String
            If Globals.Project IsNot Nothing Then
                dfol = Globals.Project.SolutionFolder
                ' With a solution folder of C:\Sol and a project title of Game, dfn is C:\Sol\Game
                ' and the project file is C:\Sol\Game.tsp.
                dfn = IO.Path.Combine(dfol, Globals.Project.ProjectMeta.Title)
            Else
                dfol = Globals.AppDataFolder
                dfn = IO.Path.Combine(dfol, "sprites")
            End If
            Dim project_path As String = dfn & project_extension
            Try
                If Not (IO.File.Exists(project_path)) Then
                    ' A missing project file is seeded from the tool's newtsp.tsp template; a
                    ' failed copy is ignored and the tool still starts.
                    IO.File.Copy(IO.Path.Combine(tool.Folder, "newtsp.tsp"), project_path)
                End If
            Catch ex As Exception
            End Try
            ' The tool receives the quoted base path without the .tsp extension.
            LaunchTool(tool.Nickname, """" & dfn & """")
        End If
    End Sub
#End Region

#Region "Save Form and Tab Settings"
    ''' <summary>
    ''' Persists the dock layout, skin, window state, size and location, and the ribbon state. Each
    ''' file and settings write is guarded separately, so a failure in one is ignored and the other
    ''' steps still run.
    ''' </summary>
    Public Sub SaveSettings()
        ' After ResetPanels sets this flag, deleting the layout file makes the next start use the
        ' default panel arrangement.
        If bResetPanels Then
            Try
                IO.File.Delete(PanelsLayoutFile)
            Catch ex As Exception
            End Try
        Else
            Try
                DockManager1.SaveLayoutToXml(PanelsLayoutFile)
            Catch ex As Exception

            End Try
        End If

        My.Settings.Skin = DefaultLookAndFeel1.LookAndFeel.SkinName

        My.Settings.WindowState = Me.WindowState
        My.Settings.MainFormSize = Me.Size
        My.Settings.MainFormLocation = Me.Location
        My.Settings.RibbonMinimized = RibbonControl_Main.Minimized
        Try
            My.Settings.Save()
        Catch ex As Exception

        End Try
    End Sub

#Region "Clear Readout Text Box"
    Private Sub _clearreadoutwindow(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles popupmenu_ClearReadoutWindow.Click
        Readout.Clear()
    End Sub
#End Region

#End Region


    ''' <summary>
    ''' The caption is AppTitle with its characters in reverse order. The text in brackets is
    ''' appended only when str compares greater than the empty string, so an empty or Nothing
    ''' argument leaves the bare title.
    ''' </summary>
    Public Sub ShowAppTitle(str As String)
        Dim s As String = StrReverse(AppTitle)
        If str > "" Then
            s &= " [" & str & "]"
        End If
        RibbonControl_Main.ApplicationCaption = s
    End Sub

#Region "Properties"

    ''' <summary>
    ''' Returns the containing folder of a rooted local path and the fallback for anything else.
    ''' "C:\a\b.txt" gives "C:\a", while "b.txt" or a URL gives fallback. URLs are tested first, so
    ''' they never reach the rooted-path check.
    ''' </summary>
    Public Function GetParentFolderOrDefault(pth As String, fallback As String) As String
        Dim folder As String = fallback
        If isUrl(pth) Then
            folder = fallback
        ElseIf IO.Path.IsPathRooted(pth) Then
            folder = IO.Path.GetDirectoryName(pth)
        End If
        Return folder
    End Function
#End Region

#Region "Misc"
    Public Sub ReadoutPopup()
        DockPanel_Readout.Show()
    End Sub
    ''' <summary>
    ''' Gives four panels a float size and a float location, plus the dock side they return to. The
    ''' float positions are staggered, so floated panels do not land exactly on top of one another.
    ''' </summary>
    Private Sub ResetPanelsToFloat()
        Panel_Properties.FloatSize = New Size(250, 300) : Panel_Properties.FloatLocation = New Point(300, 300) : Panel_Properties.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Right : Panel_Properties.SavedTabbed = False : Panel_Properties.SavedMdiDocument = False
        Panel_PostLaunch.FloatSize = New Size(250, 300) : Panel_PostLaunch.FloatLocation = New Point(250, 250) : Panel_PostLaunch.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Right : Panel_PostLaunch.SavedTabbed = False : Panel_PostLaunch.SavedMdiDocument = False
        Panel_Solutions.FloatSize = New Size(250, 300) : Panel_Solutions.FloatLocation = New Point(350, 350) : Panel_Solutions.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Left : Panel_Solutions.SavedTabbed = False : Panel_Solutions.SavedMdiDocument = False
        DockPanel_Readout.FloatSize = New Size(600, 200) : DockPanel_Readout.FloatLocation = New Point(150, 150) : DockPanel_Readout.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Bottom : DockPanel_Readout.SavedTabbed = False : DockPanel_Readout.SavedMdiDocument = False
    End Sub
#End Region

#Region "Unhandled Exceptions"
    ''' <summary>
    ''' Reports an unhandled exception together with whether the runtime is ending. SaveAll and
    ''' SaveSettings are then tried in separate blocks, so a failure in the first does not skip the
    ''' second.
    ''' </summary>
    Public Sub UnhandledExceptionHandler(ByVal sender As Object, ByVal args As UnhandledExceptionEventArgs)
        Try
            ' Resets the cursor so a wait cursor does not stay on screen behind the message box.
            Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception

        End Try
        Dim e As Exception = CType(args.ExceptionObject, Exception)
        Dim s As String = e.Message & vbCrLf & "Runtime terminating: " & args.IsTerminating
        MsgBox(s, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
        Try
            SaveAll(False)
        Catch ex As Exception

        End Try
        Try
            SaveSettings()
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Forms Tab"
    Private Sub tabpopupCloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabpopup_CloseForm.Click
        CloseForm(Globals.GetActiveForm)
    End Sub
    Private Sub tabSaveAs(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabpopup_SaveAs.Click
        SaveAs(Globals.GetActiveEditor)
    End Sub
    Private Sub tabSave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabpopup_Save.Click
        SaveFile(Globals.GetActiveEditor)
    End Sub
    Private Sub tabPrint(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabpopup_Print.Click
        Print(Globals.GetActiveEditor)
    End Sub
    ''' <summary>
    ''' Shares its name with the toolbar _PrintPreview handler; Visual Basic accepts both as
    ''' overloads because the second parameter types differ.
    ''' </summary>
    Private Sub _PrintPreview(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabpopup_PrintPreview.Click
        PrintPreview(Globals.GetActiveEditor)
    End Sub


    Private Sub TabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XtraTabbedMdiManager1.SelectedPageChanged
        Dim sel As XtraForm = ActiveMdiChild
        PresentComponent(sel)
    End Sub

#End Region

#Region "It's All Tabs"
    Private Sub TabControl_Clicked(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles XtraTabbedMdiManager1.MouseUp
        ' Clears the navigation-bar selection so it does not keep highlighting a file after focus
        ' moves to a tab.
        FileNav.SelectedLink = Nothing
        Dim hi As BaseTabHitInfo = XtraTabbedMdiManager1.CalcHitInfo(e.Location)

        If hi.HitTest = XtraTabHitTest.PageHeader Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Dim p As New Point, p2 As Point
                p = Windows.Forms.Cursor.Position
                ' Converting the cursor to client coordinates and back gives the same screen
                ' point, so the popup opens at the cursor.
                p2 = Me.PointToClient(p)
                popupmenu_Forms.Show(Me.PointToScreen(p2))
            End If
            ' Runs for both mouse buttons, so clicking a tab header refreshes the panels for the
            ' active form.
            PresentComponent(ActiveMdiChild)
        End If
    End Sub

    Public Sub cTabControl_ControlAdded(sender As System.Object, e As DevExpress.XtraTabbedMdi.MdiTabPageEventArgs) Handles XtraTabbedMdiManager1.PageAdded
        ' Page-count thresholds: with 9 or more tabs the headers wrap onto several lines. The
        ' removal handler goes back to one line below 9, so closing the ninth tab restores a
        ' single row.
        If XtraTabbedMdiManager1.Pages.Count > 8 Then XtraTabbedMdiManager1.MultiLine = DevExpress.Utils.DefaultBoolean.True
    End Sub
    Public Sub cTabControl_ControlRemoved(sender As System.Object, e As DevExpress.XtraTabbedMdi.MdiTabPageEventArgs) Handles XtraTabbedMdiManager1.PageRemoved
        Try
            Dim k As Integer = XtraTabbedMdiManager1.Pages.Count

            If k < 9 Then
                XtraTabbedMdiManager1.MultiLine = DevExpress.Utils.DefaultBoolean.False
            End If

            ' Once the last tab closes, the menu groups for the editor and the properties panel
            ' are cleared.
            If k < 1 Then
                ShowAssociatedMenuGroups(Nothing)
                ClearPropertiesPanel()
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region
#Region "File Nav Bar"
    Private Sub FileNavBarInitialize()
        FileNav.Items.Clear()
        FileNav.Groups.Clear()

        Dim group As NavBarGroup
        ' One expanded group is created per editor class, and its caption is the class name that
        ' AddFileToNavBar matches against.
        For Each aec As String In AvailableEditorClasses
            group = FileNav.Groups.Add()
            group.Caption = aec
            group.GroupStyle = NavBarGroupStyle.LargeIconsText
            group.Expanded = True

        Next
    End Sub
    ''' <summary>
    ''' Adds a document under the group whose caption matches classname, ignoring case. The item is
    ''' created and linked on the first match only; a later match just sets the caption again. The
    ''' result is Nothing when no group matches.
    ''' </summary>
    Private Function AddFileToNavBar(classname As String, docname As String) As NavBarItem
        Dim item As NavBarItem = Nothing

        For i = 0 To FileNav.Groups.Count - 1
            Dim group As NavBarGroup = FileNav.Groups(i)
            If group.Caption.ToLower = classname.ToLower Then
                If item Is Nothing Then
                    item = FileNav.Items.Add()
                    group.ItemLinks.Add(item)
                End If
                item.Caption = docname
            End If
        Next
        FileNav.SelectedLink = Nothing
        Return item
    End Function
    Private Sub _NavBarLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FileNav.MouseClick
        Dim hi As NavBarHitInfo = FileNav.CalcHitInfo(e.Location)
        If hi.HitTest = NavBarHitTest.Link Then
            Dim item As NavBarItem = hi.Link.Item
            ' Selects the clicked link and brings its form forward if one is open; a right-click
            ' then shows the navigation-bar popup menu at the cursor.
            FileNav.SelectedLink = hi.Link
            Dim f As XtraForm = FormForNavBarItem(item)
            If f IsNot Nothing Then f.Activate()
            If e.Button = Windows.Forms.MouseButtons.Right Then popupmenu_NavBar.Show(Cursor.Position)

        End If
    End Sub
    Private Sub _NavBarLinkDoubleClicked(ByVal sender As Object, ByVal e As MouseEventArgs) Handles FileNav.MouseDoubleClick
        Dim hi As NavBarHitInfo = FileNav.CalcHitInfo(e.Location)
        If hi.HitTest = NavBarHitTest.Link Then
            Dim item As NavBarItem = hi.Link.Item
            Dim eform As XtraForm = FormForNavBarItem(item)

            ' A form is created only for an item that has no open form. After a double-click on an
            ' item that is already open, nothing happens.
            If eform Is Nothing Then
                Dim eitem As Class_FileSpecs = SpecsForNavBarItem(item)
                If eitem IsNot Nothing Then
                    Dim ced As SubClass_MyBase = CreateEditorBySpecs(eitem)

                    ' EditorForm is recorded only when Load succeeds. After a failed load the item
                    ' still has no form, so the next double-click tries again.
                    If ced.Load(eitem.DocPath) Then
                        eitem.EditorForm = AddEditorForm(ced)
                    End If
                End If
            End If
        End If
    End Sub

#End Region

End Class
