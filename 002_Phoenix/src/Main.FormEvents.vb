' Runs the main form's startup, shutdown, property-grid and ribbon handlers. On load it registers
' global handlers and calls etavitca to gate features. It then restores skin, dock layout, window
' placement and ribbon state from My.Settings, prepares the tools file and galleries, and opens
' either the project named on the command line or the welcome project. Property-grid edits flow to
' the active editor or to the project's pre- and post-build launchers, copying fields from the
' matching tool in Globals.Tools. ShowAssociatedMenuGroups rebuilds the Work ribbon page each time
' an editor is presented or cleared.
#Region " Imports "

Imports System.IO
Imports DevExpress.XtraNavBar
Imports AudioSoundEditor
Imports RogerTaylorGraphics
Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports Microsoft.Win32
Imports Atalasoft.Imaging
Imports Atalasoft.Imaging.Codec
Imports DevExpress.XtraBars.Docking
Imports DevExpress.Utils
Imports TileEditor

#End Region

Partial Public Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region " Controls "

#End Region

#Region " Activation "

    ''' <summary>
    ''' Checks the stored customer email and product key with Globals.VerifyEncryption and gives
    ''' every listed gallery, add-item menu entry and the toolbox gallery that same enabled state,
    ''' so they switch on or off together. The result is returned, but the callers in this class
    ''' ignore it.
    ''' </summary>
    Private Function etavitca() As Boolean
        Dim activated As Boolean = Globals.VerifyEncryption(My.Settings.CustomerEmail, My.Settings.ProductKey)
        RibbonGallery_Skins.Enabled = activated
        RibbonGallery_Layouts.Enabled = activated
        bmiAddNewBitmapFont.Enabled = activated
        bmiAddNewVirtualDisk.Enabled = activated
        bmiAddNewHTMLFile.Enabled = activated
        bmiAddExistingBitmapFont.Enabled = activated
        bmiAddExistingVirtualDisk.Enabled = activated
        bmiAddExistingHTML.Enabled = activated
        bmiAddExistingImage.Enabled = activated
        bmi_Sprites.Enabled = activated
        GalleryControl_Toolbox.Enabled = activated
        Return activated
    End Function

#End Region

#Region " Load "

    Sub MainFormLoading(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Handlers are registered before anything else so exceptions from the rest of loading
        ' reach UnhandledExceptionHandler, and online project requests are routed to
        ' LoadOnlineProject.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionHandler
        AddHandler Globals.GlobalEventing.LoadOnlineProjectEventRaised, AddressOf LoadOnlineProject

        ' Runs early so the gated controls are already in their correct state before the saved
        ' layout and window settings are applied.
        etavitca()

        ' Bonus skins are registered before the saved skin name is applied and before the skin
        ' gallery is filled, so those skins can be selected and listed.
        DevExpress.UserSkins.BonusSkins.Register()
        DevExpress.Skins.SkinManager.EnableFormSkins()

        ' Load configuration settings for application

        DefaultLookAndFeel1.LookAndFeel.SkinName = My.Settings.Skin

        ' Load panel layout
        Try
            ' ForceInitialize makes the dock manager create its panels before the saved XML layout
            ' is applied. Any exception from either call is caught and discarded, so loading
            ' continues with the designer layout.
            DockManager1.ForceInitialize()
            DockManager1.RestoreLayoutFromXml(Globals.PanelsLayoutFile)
        Catch ex As Exception
        End Try

        ' Clear view controls
        ClearPropertiesPanel()

        ' Set window size and location based on last location
        Me.Size = My.Settings.MainFormSize
        Me.Location = My.Settings.MainFormLocation
        Me.WindowState = My.Settings.WindowState
        RibbonControl_Main.Minimized = My.Settings.RibbonMinimized

        ' init ribbon gallery
        DevExpress.XtraBars.Helpers.SkinHelper.InitSkinGallery(RibbonGallery_Skins, True)
        ' The ribbon gallery and the popup menu are both filled from the skins registered above.
        DevExpress.XtraBars.Helpers.SkinHelper.InitSkinPopupMenu(SkinsPopupMenu)

        FileNavBarInitialize()

        ' Init panel layout gallery
        CreateToolsFileIfNeeded()
        PopulatePanelLayoutGallery()

        ' -- Solution

        ShowSolutionTree()

        ' Setup menu changes for the component being edit
        ShowAssociatedMenuGroups(Nothing)

        ' LoadTools runs after CreateToolsFileIfNeeded, which copies the backup tools file in when
        ' none exists. ToolGalleryLoad then fills the toolbox gallery from the loaded tools.
        Globals.Tools.LoadTools()
        ToolGalleryLoad()

        ' Set up file watcher to listen for changes in projects folder
        SolutionFileWatcher.Path = Globals.ProjectsFolder

        Dim startProjectFile As String = ""
        ' GetCommandLineArgs puts the executable path at index 0, so index 1 is the first argument
        ' given to the program.
        Dim cmd() As String = System.Environment.GetCommandLineArgs()

        ' A command-line project takes priority over the welcome project. With no argument and
        ' LoadWelcomeProject off, startProjectFile stays empty and no project is loaded.
        If cmd.Length > 1 Then
            startProjectFile = cmd(1)
        Else
            If My.Settings.LoadWelcomeProject = True Then
                ' The welcome project setting is a name resolved inside ProjectsFolder, not a full
                ' path.
                startProjectFile = IO.Path.Combine(Globals.ProjectsFolder, My.Settings.WelcomeProject)
            End If
        End If

        If startProjectFile <> "" Then
            LoadProject(startProjectFile)
        End If

    End Sub

    ''' <summary>
    ''' Copies the backup only when the tools file is absent, so an existing edited file is kept.
    ''' Any exception from the check or the copy is discarded.
    ''' </summary>
    Private Sub CreateToolsFileIfNeeded()
        Try
            If IO.File.Exists(Globals.ToolsFile) = False Then
                IO.File.Copy(Globals.ToolsFileBackup, Globals.ToolsFile)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RestoreDefaultTools()
        Try
            ' Overwrite is True, so any edited tools file is replaced by the backup. Its tools then
            ' replace the .tool files, which are what the start loads.
            IO.File.Copy(Globals.ToolsFileBackup, Globals.ToolsFile, True)
            ' Deletes every .tool file under ToolsFolder, subfolders included, so no tool outside
            ' the backup survives the reset.
            For Each f As String In IO.Directory.GetFiles(Globals.ToolsFolder, "*.tool", IO.SearchOption.AllDirectories) : IO.File.Delete(f) : Next
            ' The deserialized backup replaces the whole ToolBox before Save writes it out again.
            Globals.Tools.ToolBox = LoadSerializedObject(Globals.ToolsFile)
            Globals.Tools.Save()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clearing and then re-adding the three fixed groups keeps them first. The editor's own page
    ''' groups follow, and Go is always last. When editor is Nothing, only the fixed groups remain,
    ''' and Printing, Edit and Go are hidden.
    ''' </summary>
    Private Sub ShowAssociatedMenuGroups(ByVal editor As SubClass_MyBase)
        RibbonPage_Work.Groups.Clear()
        RibbonPage_Work.Groups.Add(RibbonPageGroup_AddComponent)
        RibbonPage_Work.Groups.Add(RibbonPageGroup_Printing)
        RibbonPage_Work.Groups.Add(RibbonPageGroup_Edit)
        If editor IsNot Nothing Then
            RibbonPageGroup_Printing.Visible = True
            RibbonPageGroup_Edit.Visible = True
            ' An editor without its own RibbonPage gets only the fixed groups plus Go.
            Dim page As RibbonPage = editor.RibbonPage
            If page IsNot Nothing Then
                For Each h As Object In page.Groups
                    RibbonPage_Work.Groups.Add(h)
                Next
            End If
            RibbonPage_Work.Groups.Add(RibbonPageGroup_Go)
            ' Go is made visible only when the project has metadata; otherwise its visibility is
            ' left as it was.
            If Globals.Project.ProjectMeta IsNot Nothing Then
                RibbonPageGroup_Go.Visible = True
            End If
        Else
            RibbonPageGroup_Printing.Visible = False
            RibbonPageGroup_Edit.Visible = False
            RibbonPageGroup_Go.Visible = False
        End If
        RibbonControl_Main.SelectedPage = RibbonPage_Work
    End Sub

    ''' <summary>
    ''' The form's Tag holds its editor; a Nothing form or a Nothing Tag does nothing. Otherwise it
    ''' shows the editor in the property grid and rebuilds the ribbon for it, then brings the form
    ''' forward.
    ''' </summary>
    Private Sub PresentComponent(ByVal frm As XtraForm)
        If frm IsNot Nothing Then
            Dim editor As SubClass_MyBase = frm.Tag
            If editor IsNot Nothing Then
                fileprop.SelectedObject = editor
                Panel_Properties.Show()
                ShowAssociatedMenuGroups(editor)
                RibbonControl_Main.SelectedPage = RibbonPage_Work
                'Send editor to top
                frm.Activate()
                ' Activate and Show bring the editor form to the front. Focus is set last so the
                ' editor's FocusControl keeps keyboard input.
                frm.Show()
                editor.FocusControl.Focus()
            End If
        End If
    End Sub

#End Region

#Region " Close "

    ''' <summary>
    ''' SaveAll(False) runs on every close, including the one started by Save and Exit. Setting
    ''' e.Cancel to False lets the close go ahead.
    ''' </summary>
    Sub MainFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        SaveAll(False)
        e.Cancel = False
    End Sub

#End Region

#Region " Properties - Selection Changed "

    ''' <summary>
    ''' The panel caption follows the grid's selection: the selected editor's DocName, or "File"
    ''' when nothing is selected.
    ''' </summary>
    Private Sub PropertyGrid1_SelectedObjectsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fileprop.SelectedObjectsChanged
        Dim oComp As SubClass_MyBase = fileprop.SelectedObject
        If oComp IsNot Nothing Then
            Panel_Properties.Text = oComp.DocName
        Else
            Panel_Properties.Text = "File"
        End If
    End Sub

#End Region

#Region " File Property Changed "

    ''' <summary>
    ''' Grid edits are routed by lower-cased property name to Globals.GetActiveEditor, not to the
    ''' grid's own object. Object, targetimage and backgroundcolor take no further action. For
    ''' builder and objectbuilder the chosen name is looked up in Globals.Tools and that tool's
    ''' Functions are copied to the editor; an unknown name leaves them unchanged.
    ''' </summary>
    Private Sub filepropertychanged(ByVal sender As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles fileprop.PropertyValueChanged

        Dim oldValue As Object
        Dim newValue As Object
        Dim changedProperty As String = e.ChangedItem.PropertyDescriptor.Name

        oldValue = e.OldValue
        newValue = e.ChangedItem.Value

        Dim editor As SubClass_MyBase = Globals.GetActiveEditor()
        If editor IsNot Nothing Then
            Select Case changedProperty.ToLower
                Case "object"
                Case "targetimage"
                Case "docname"
                    ' Reassigning SelectedObject makes the grid reread the editor, so a renamed
                    ' document shows its new values.
                    fileprop.SelectedObject = editor
                Case "docfont"
                    editor.DocFont = newValue
                    fileprop.SelectedObject = editor
                    fileprop.Show()
                Case "backgroundcolor"
                Case "builder"
                    Dim tool As class_Tool = Globals.Tools.FindByName(editor.Builder)
                    If tool IsNot Nothing Then
                        editor.Functions = tool.Functions
                    End If
                Case "objectbuilder"
                    Dim tool As class_Tool = Globals.Tools.FindByName(editor.ObjectBuilder)
                    If tool IsNot Nothing Then
                        editor.ObjectFunctions = tool.Functions
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Only refreshes the grid, so values derived from the edited property are redrawn.
    ''' </summary>
    Private Sub ProjectMetaChanged(ByVal s As Object, ByVal e As PropertyValueChangedEventArgs) Handles props_Project.PropertyValueChanged
        Dim oldValue As Object
        Dim newValue As Object
        Dim changedProperty As String = e.ChangedItem.PropertyDescriptor.Name

        oldValue = e.OldValue
        newValue = e.ChangedItem.Value

        props_Project.Refresh()
    End Sub

    Private Sub PreBuildPropertyChanged(ByVal s As Object, ByVal e As PropertyValueChangedEventArgs) Handles PreBuildProps.PropertyValueChanged
        Dim oldValue As Object
        Dim newValue As Object
        Dim changedProperty As String = e.ChangedItem.PropertyDescriptor.Name

        oldValue = e.OldValue
        newValue = e.ChangedItem.Value

        ' The name must be exactly "Tool", case included. Every tool whose nickname matches the
        ' new value, ignoring case, overwrites the launcher. If two match, the later one in
        ' ToolBox wins; with no match the launcher is left unchanged.
        Select Case changedProperty
            Case "Tool"
                For Each tool As class_Tool In Globals.Tools.ToolBox
                    If tool.Nickname.ToLower = newValue.ToString.ToLower Then
                        Globals.Project.PreLauncher.Launch = True
                        Globals.Project.PreLauncher.Program = tool.Pathname
                        Globals.Project.PreLauncher.Syntax = tool.Arguments
                        Globals.Project.PreLauncher.Functions = tool.Functions
                    End If
                Next
        End Select

        ' Invalidate and Refresh make the grid redraw and show the program, syntax and functions
        ' just copied in.
        PreBuildProps.Invalidate()
        PreBuildProps.Refresh()
    End Sub

    Private Sub PostBuildPropertyChanged(ByVal s As Object, ByVal e As PropertyValueChangedEventArgs) Handles PostBuildProps.PropertyValueChanged
        Dim oldValue As Object
        Dim newValue As Object
        Dim changedProperty As String = e.ChangedItem.PropertyDescriptor.Name

        oldValue = e.OldValue
        newValue = e.ChangedItem.Value

        ' Same matching as PreBuildPropertyChanged, but writing to PostLauncher. For example, a
        ' new value "packer" matches a tool nicknamed "Packer" and copies its path, arguments and
        ' functions.
        Select Case changedProperty
            Case "Tool"
                For Each tool As class_Tool In Globals.Tools.ToolBox
                    If tool.Nickname.ToLower = newValue.ToString.ToLower Then
                        Globals.Project.PostLauncher.Launch = True
                        Globals.Project.PostLauncher.Program = tool.Pathname
                        Globals.Project.PostLauncher.Syntax = tool.Arguments
                        Globals.Project.PostLauncher.Functions = tool.Functions
                    End If
                Next
        End Select

        PostBuildProps.Invalidate()
        PostBuildProps.Refresh()
    End Sub

#End Region

#Region " Menu - Activate "

    Private Sub _activationdialog(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles appmenu_ActivateSoftware.ItemClick
        Dialog_Activate.ShowDialog()
        ' Rerun after the dialog closes, so a newly entered key enables the gated features without
        ' a restart.
        etavitca()
    End Sub

#End Region

#Region " Menu - Open "

    Private Sub _openprojectdialog(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles appmenu_OpenProject.ItemClick
        OpenProjectByDialog()
    End Sub

#End Region
#Region " Menu - Save and Exit "

    Private Sub _SaveAndExit(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles appmenu_SaveAllAndExit.ItemClick
        ' Only closes the form; the saving happens in MainFormClosing.
        Me.Close()
    End Sub

#End Region

#Region " Tabs - New "

    ''' <summary>
    ''' Each handler in this region forwards one ribbon button to its matching creation routine.
    ''' </summary>
    Private Sub tbNewSourceFile_Click(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem4.ItemClick
        NewSourceTab()
    End Sub

    Private Sub tbNewMacSourceFile_Click(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem18.ItemClick
        NewMacSourceTab()
    End Sub

    Private Sub tbNewLinuxSourceFile_Click(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem20.ItemClick
        NewLinuxSourceTab()
    End Sub

    Private Sub tbNewTextFile_Click(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem28.ItemClick
        NewTextTab()
    End Sub

    Private Sub tbNewTileMap_Click(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem24.ItemClick
        NewTileMapTab()
    End Sub

    ''' <summary>
    ''' bmiAddNewHTMLFile is one of the controls that etavitca enables or disables.
    ''' </summary>
    Private Sub tbNewHtmlEditor_Click(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bmiAddNewHTMLFile.ItemClick
        NewHtmlEditorTab()
    End Sub

    Private Sub tbNewPicture_Click(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        NewPicture()
    End Sub

    Private Sub tbNewHexFile_Click(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem29.ItemClick
        NewHexTab()
    End Sub

#Region " Disk and Font "

    ''' <summary>
    ''' The virtual-disk button is disabled by etavitca when activation fails.
    ''' </summary>
    Private Sub _newDisk(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bmiAddNewVirtualDisk.ItemClick
        NewDisk()
    End Sub

    ''' <summary>
    ''' The bitmap-font button is also gated by etavitca.
    ''' </summary>
    Private Sub _newBitmapFont(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bmiAddNewBitmapFont.ItemClick
        NewFont()
    End Sub

#End Region


#End Region

End Class
