' Manages the editor documents of a project and builds them. A class name becomes a default spec
' record, then an editor, which loads the file and is shown as an MDI child form with a
' navigation-bar entry. Project.FileSpecs is the shared list that ties each spec to its nav item
' and its editor form. Adding a file follows a fixed order: create default specs, resolve the
' path, create the editor, call Load, and only then add the nav item and form and register the
' spec. Running the project saves everything, runs the pre-launcher, builds each editor class in
' turn while writing results into disk images, and then runs the post-launcher.
Imports System.IO

Partial Public Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "  Drawer and File Subs"

    ''' <summary>
    ''' Moves a file to another class group when its nav link is dropped there. The effect starts as
    ''' None, so an early exit, a failed load or a swallowed exception all tell the nav bar that
    ''' nothing moved.
    ''' </summary>
    Private Sub navbarlinkdropped(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.ViewInfo.NavBarDragDropEventArgs) Handles FileNav.NavDragDrop
        e.Effect = DragDropEffects.None
        Try
            Dim link As DevExpress.XtraNavBar.NavBarItemLink = TryCast(e.Data.GetData(GetType(DevExpress.XtraNavBar.NavBarItemLink)), DevExpress.XtraNavBar.NavBarItemLink)
            If link Is Nothing Then Exit Sub
            Dim oldgroup As DevExpress.XtraNavBar.NavBarGroup = link.Group
            Dim newgroup As DevExpress.XtraNavBar.NavBarGroup = e.Group

            Dim specs As Class_FileSpecs = SpecsForNavBarItem(link.Item)
            Dim frm As DevExpress.XtraEditors.XtraForm = FormForNavBarItem(link.Item)
            Dim filepath As String = specs.DocPath
            If specs Is Nothing Then Exit Sub

            Dim editor As SubClass_MyBase

            ' The target group's caption is used as the class name, so captions must match the
            ' names CreateEditorBySpecs accepts. An unknown caption ends up as a hex editor. Build
            ' and target settings are copied from the old spec, while the font and background
            ' colour come fresh from the defaults.
            Dim newspecs As Class_FileSpecs = CreateDefaultFileSpecs(CType(e.Group, DevExpress.XtraNavBar.NavElement).Caption)
            newspecs.Stage = specs.Stage
            newspecs.Action = specs.Action
            newspecs.Builder = specs.Builder
            newspecs.Functions = specs.Functions
            newspecs.Switches = specs.Switches
            newspecs.Object = specs.Object
            newspecs.ObjectAction = specs.ObjectAction
            newspecs.ObjectBuilder = specs.ObjectBuilder
            newspecs.ObjectObject = specs.ObjectObject
            newspecs.ObjectFunctions = specs.ObjectFunctions
            newspecs.ObjectSwitches = specs.ObjectSwitches
            newspecs.TargetImage = specs.TargetImage
            newspecs.TargetImageFunctions = specs.TargetImageFunctions
            newspecs.NavBarItem = specs.NavBarItem
            newspecs.DocPath = specs.DocPath

            editor = CreateEditorBySpecs(newspecs)

            ' An open form of the old class is saved first, so the new editor loads its edits,
            ' and closed only after the new editor has loaded the file.
            If frm IsNot Nothing Then CType(frm.Tag, SubClass_MyBase).Save()
            ' Only after a successful load is the old form closed and the spec swapped. If the
            ' load fails, the old spec, form and caption stay as they were.
            If editor.Load(filepath) Then
                If frm IsNot Nothing Then
                    CloseForm(frm)
                End If
                newspecs.EditorForm = AddEditorForm(editor)
                CType(link.Item, DevExpress.XtraNavBar.NavElement).Caption = editor.DocName
                ' The old spec is replaced rather than kept, so the file is not listed twice under
                ' two classes.
                Project.FileSpecs.Remove(specs)
                Project.FileSpecs.Add(newspecs)
                e.Effect = DragDropEffects.Move
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds a spec with shared defaults for the given class. TargetImage is taken from the open
    ''' Disk editors: every spec with an open form and a tagged editor is scanned, and a later Disk
    ''' editor overwrites an earlier one. For example, with disks A and B open in that order, the
    ''' new spec targets B. With no Disk editor open, TargetImage keeps whatever the new
    ''' Class_FileSpecs object holds.
    ''' </summary>
    Public Function CreateDefaultFileSpecs(ByVal classname As String) As Class_FileSpecs
        Dim specs As New Class_FileSpecs

        For Each filespec As Class_FileSpecs In Project.FileSpecs
            Dim frm As DevExpress.XtraEditors.XtraForm = filespec.EditorForm
            If frm Is Nothing Then Continue For
            Dim editor As SubClass_MyBase = frm.Tag
            If editor Is Nothing Then Continue For
            Select Case editor.ClassName
                Case "Disk"
                    specs.TargetImage = editor.DocName
            End Select
        Next


        With specs
            .ClassName = classname

            .Action = "None"
            .Builder = ""
            .Functions = My.Settings.commonCLIfunctions
            .BackgroundColor = Drawing.Color.Empty

            .Object = ""
            .ObjectAction = "None"
            .ObjectBuilder = ""
            .ObjectFunctions = My.Settings.commonCLIfunctions
            .ObjectSwitches = ""
            .ObjectObject = ""
            .DocFont = New Drawing.Font("OCR-A II", 12)
            ' All branches are empty, so every class currently receives identical defaults.
            Select Case classname
                Case "Audio"
                Case "BitmapFont"
                Case "Disk"
                Case "SourceCode"
                Case "Text"
                Case "HTML"
                Case "Hex"
                Case "HexViewer"
                Case "Image"
                Case "CoCoDrivePak"

            End Select

        End With
        Return specs

    End Function

    ''' <summary>
    ''' Maps specs.ClassName to an editor, and each editor receives the same specs object it was
    ''' built from. A name not listed here is rewritten in the caller's specs as "HexViewer" and
    ''' given a SuperClass_HexEditor, so the specs object changes as a side effect.
    ''' </summary>
    Public Function CreateEditorBySpecs(ByVal specs As Class_FileSpecs) As SubClass_MyBase
        Dim editor As SubClass_MyBase = Nothing
        Select Case specs.ClassName
            Case "Audio"
                editor = New SuperClass_Audio(specs)
            Case "BitmapFont"
                editor = New SuperClass_BitmapFont(specs)
            Case "SourceCode"
                editor = New SuperClass_SourceCode(specs)
            Case "MacSource"
                editor = New SuperClass_MacSource(specs)
            Case "LinuxSource"
                editor = New SuperClass_LinuxSource(specs)
            Case "Text"
                editor = New SuperClass_TextEditor(specs)
            Case "Hex"
                editor = New SuperClass_HexEditor(specs)
            Case "WebBrowser"
                editor = New SuperClass_WebBrowser(specs)
            Case "Image"
                editor = New SuperClass_ImageEditor(specs)
            Case "HTML"
                editor = New SuperClass_HTMLeditor(specs)
            Case "Disk"
                editor = New SuperClass_VirtualDisk(specs)
            Case "HexViewer"
                editor = New SuperClass_HexViewer(specs)
            Case "CoCoDrivePak"
                editor = New SuperClass_CoCoDrivePak(specs)
            Case "TileMap"
                editor = New SuperClass_TileMap(specs)
            Case Else
                specs.ClassName = "HexViewer"
                editor = New SuperClass_HexEditor(specs)
        End Select
        Return editor
    End Function

    ''' <summary>
    ''' Lets the user pick several files and adds each as its own document. The dialog opens in the
    ''' solution folder when a project object exists, otherwise in the current directory. An empty
    ''' string from AddFileToProjectFolder means the file was refused. If an editor's Load fails,
    ''' the file gets no nav item or form and is not registered.
    ''' </summary>
    Public Sub AddFileByDialog(ByVal classname As String, ByVal title As String, ByVal filter As String)
        Dim startup As String = Directory.GetCurrentDirectory
        If Project IsNot Nothing Then
            startup = Project.SolutionFolder
        End If
        Using selectiondialog As New OpenFileDialog With {.InitialDirectory = startup, .Title = title, .Filter = filter, .Multiselect = True}
            If selectiondialog.ShowDialog = DialogResult.OK Then
                For Each filepath As String In selectiondialog.FileNames
                    If filepath <> "" Then
                        Dim specs As New Class_FileSpecs
                        specs = CreateDefaultFileSpecs(classname)
                        specs.DocPath = AddFileToProjectFolder(filepath)
                        If specs.DocPath <> "" Then
                            Dim editor As SubClass_MyBase = CreateEditorBySpecs(specs)
                            If editor.Load(specs.DocPath) Then
                                specs.NavBarItem = AddFileToNavBar(specs.ClassName, editor.DocName)
                                specs.EditorForm = AddEditorForm(editor)
                                Project.FileSpecs.Add(specs)
                            End If
                        Else
                            specs = Nothing
                        End If
                    End If
                Next
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Creates a new document with the proposed name "new&lt;N&gt;&lt;ext&gt;", where N is one more
    ''' than the number of specs of that class. For example, with two Text files already present,
    ''' the name is new3.txt. The file is loaded and registered only if SaveAs succeeds, and it is
    ''' loaded from the editor's DocPath after SaveAs rather than from the proposed name.
    ''' </summary>
    Private Function AddNewTab(ByVal classname As String, ByVal fileext As String) As DevExpress.XtraEditors.XtraForm
        Dim frm As DevExpress.XtraEditors.XtraForm = Nothing
        Dim specs As Class_FileSpecs = CreateDefaultFileSpecs(classname)
        Dim counter As Integer = GetTotalFileClasses(specs.ClassName)
        specs.DocPath = "new" & counter & fileext
        Dim editor As SubClass_MyBase = CreateEditorBySpecs(specs)
        editor.DocPath = specs.DocPath
        If editor.SaveAs Then
            If editor.Load(editor.DocPath) Then
                specs.NavBarItem = AddFileToNavBar(specs.ClassName, editor.DocName)
                specs.EditorForm = AddEditorForm(editor)
                Project.FileSpecs.Add(specs)
            End If
        End If
        Return frm
    End Function

    ''' <summary>
    ''' Compares DocPath strings case-insensitively as plain text, so the same file written once as
    ''' a relative path and once as a full path is not detected.
    ''' </summary>
    Public Function isLoaded(ByVal docpath As String, Optional ByVal showError As Boolean = True) As Boolean
        For Each existingspec As Class_FileSpecs In Project.FileSpecs
            If existingspec.DocPath.ToLower = docpath.ToLower Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns the path the editor should load, or "" after telling the user why the file was
    ''' refused. URLs and missing files are always refused.
    ''' </summary>
    Public Function AddFileToProjectFolder(ByRef originalfile As String) As String
        Dim fullpath As String = Path.GetFullPath(originalfile)
        Dim newpath As String = Nothing

        ' don't try to add online content
        If isUrl(originalfile) Then
            MsgBox("Cannot add online content", MsgBoxStyle.OkOnly Or vbExclamation)
            Return ""
        End If

        ' original file does not exist
        If Not File.Exists(originalfile) Then
            MsgBox("Can't find file: " & vbCrLf & fullpath, MsgBoxStyle.OkOnly Or vbExclamation)
            Return ""
        End If

        ' project is loaded
        If Project.ProjectMeta IsNot Nothing Then
            ' The project copy always sits directly in the solution folder under the source file's
            ' name, and the duplicate check is made against that name.
            newpath = Path.Combine(Project.SolutionFolder, Path.GetFileName(fullpath))

            ' don't try to load file if already in project
            If isLoaded(newpath) Then
                MsgBox("'" & newpath & "' is already in this project!", MsgBoxStyle.OkOnly Or vbExclamation)
                Return ""
            End If

            ' original file is outside the project folder, so copy it
            If Not fullpath.StartsWith(Project.SolutionFolder) Then
                Readout.AppendText("Importing '" & fullpath & "' to '" & newpath & "'" & vbCrLf)
                Try
                    ' Overwrite is on, so an existing file of the same name in the solution folder
                    ' is replaced. A failed copy is swallowed and the path is still returned,
                    ' which leaves the editor's Load to fail on a missing file.
                    File.Copy(fullpath, newpath, True)
                Catch exCopy As Exception
                End Try

                ' original file is inside the project folder, load original file
            Else
                newpath = fullpath
                Readout.AppendText("Loading '" & newpath & "'" & vbCrLf)
            End If
        Else
            ' project is not loaded, load original file
            If isLoaded(originalfile) Then
                MsgBox("'" & originalfile & "' is already loaded!", MsgBoxStyle.OkOnly Or vbExclamation)
                Return ""
            Else
                ' Without project metadata, the file is loaded where it lies and no copy is made.
                Return originalfile
            End If
        End If
        Return newpath
    End Function

    ''' <summary>
    ''' Wraps an editor's control in an MDI child form. The editor is stored in Tag, which is how
    ''' CloseForm, the drag-drop handler and CreateDefaultFileSpecs get from a form back to its
    ''' editor.
    ''' </summary>
    Private Function AddEditorForm(ByVal editor As SubClass_MyBase) As DevExpress.XtraEditors.XtraForm
        Dim ef As New DevExpress.XtraEditors.XtraForm

        With ef
            .Controls.Add(editor.Control)
            .Text = " " & editor.DocName & " "
            .Tag = editor
            .MdiParent = Me
        End With

        PresentComponent(ef)
        Return ef
    End Function

    ''' <summary>
    ''' Errors from the editor's page-setup dialog are swallowed, just as in Print and PrintPreview
    ''' below.
    ''' </summary>
    Private Sub PageSetup(ByVal editor As SubClass_MyBase)
        Try
            editor.PageSetupDialog()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Print(ByVal editor As SubClass_MyBase)
        Try
            editor.PrintDialog()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PrintPreview(ByVal editor As SubClass_MyBase)
        Try
            editor.PrintPreviewDialog()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A failed save is reported with the path and message, but when the editor is Nothing the
    ''' error passes silently.
    ''' </summary>
    Private Sub SaveFile(ByVal editor As SubClass_MyBase)
        Try
            editor.Save()
        Catch ex As Exception
            If editor IsNot Nothing Then MsgBox("Could not save " & editor.DocPath & ": " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' After a successful Save As, specs are refreshed before the captions, because the document's
    ''' name and path may have changed.
    ''' </summary>
    Private Sub SaveAs(ByVal editor As SubClass_MyBase)
        Try
            If editor.SaveAs Then
                FetchAllSpecs()
                UpdateDocNameIndicators(editor)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Retitles the properties panel only while the grid is showing this exact object. DocName is
    ''' read late-bound because the parameter is typed Object.
    ''' </summary>
    Public Sub UpdateSpecificPropertiesPanel(ByVal ctrl As Object)
        If fileprop.SelectedObject Is ctrl Then
            Panel_Properties.Text = ctrl.DocName
        End If
    End Sub

    ''' <summary>
    ''' Both captions are cut to 32 characters, and Strings.Left returns shorter names whole. Unlike
    ''' AddEditorForm, no padding spaces are added to the form title.
    ''' </summary>
    Public Sub UpdateDocNameIndicators(ByVal editor As SubClass_MyBase)
        ' Update NavBar Indicator
        Dim navitem As DevExpress.XtraNavBar.NavBarItem = NavBarItemForEditor(editor)
        If navitem IsNot Nothing Then
            CType(navitem, DevExpress.XtraNavBar.NavElement).Caption = Strings.Left(editor.DocName, 32)
        End If
        ' Update MDI Window Indicator
        Dim frm As DevExpress.XtraEditors.XtraForm = FormForEditor(editor)
        If frm IsNot Nothing Then
            frm.Text = Strings.Left(editor.DocName, 32)
        End If

        UpdateSpecificPropertiesPanel(editor)
    End Sub

#End Region

#Region "   Project Handlers"

    ''' <summary>
    ''' Saving the bundled project passes True, while Run and Build This pass False.
    ''' </summary>
    Private Sub _savebundledproject(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles appmenu_SerializeProject.ItemClick
        SaveAll(True)
    End Sub

#End Region

#Region "  File Nav Popup"

    ''' <summary>
    ''' Closes only the editor form of the selected nav entry. The spec and nav item stay in the
    ''' project, and CloseForm clears the spec's form reference.
    ''' </summary>
    Private Sub navpopupCloseForm(ByVal sender As Object, ByVal e As EventArgs) Handles navpopup_CloseForm.Click
        Dim specs As Class_FileSpecs = SpecsForNavBarItem(FileNav.SelectedLink.Item)
        CloseForm(specs.EditorForm)
    End Sub

    Private Sub ExcludeFormFromProject(ByVal sender As System.Object, ByVal e As EventArgs) Handles tabpopup_Exclude.Click
        ExcludeFromProject(SpecsForActiveEditor)
    End Sub

    Private Sub ExcludeNavFromProject(ByVal sender As System.Object, ByVal e As EventArgs) Handles navpopup_Exclude.Click
        Dim specs As Class_FileSpecs = SpecsForNavBarItem(FileNav.SelectedLink.Item)
        ExcludeFromProject(specs)
    End Sub

    ''' <summary>
    ''' Removes the form, then the nav item, then the spec, each in its own Try so a failure in one
    ''' step does not stop the rest. CloseForm's result is not checked, so the nav item and spec are
    ''' removed even when the editor declines to close. No file on disk is deleted here.
    ''' </summary>
    Public Sub ExcludeFromProject(ByVal specs As Class_FileSpecs)
        Dim navitem As DevExpress.XtraNavBar.NavBarItem = specs.NavBarItem
        Dim editorform As DevExpress.XtraEditors.XtraForm = specs.EditorForm

        Try
            If editorform IsNot Nothing Then CloseForm(editorform)
        Catch ex As Exception
        End Try

        Try
            If navitem IsNot Nothing Then FileNav.Items.Remove(navitem)
        Catch ex As Exception
        End Try

        Try
            Project.FileSpecs.Remove(specs)

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "  Component Close Subs"

    ''' <summary>
    ''' Returns True only when the editor declined to close (CloseProperly was False), so True means
    ''' the close was cancelled. A Nothing form or a form without a tagged editor returns False
    ''' without closing anything.
    ''' </summary>
    Private Function CloseForm(ByVal frm As DevExpress.XtraEditors.XtraForm) As Boolean
        Dim result As Boolean = False
        FetchAllSpecs()
        If frm IsNot Nothing Then
            Dim filespec As Class_FileSpecs = SpecsForForm(frm)
            Dim editor As SubClass_MyBase = frm.Tag
            If editor IsNot Nothing Then
                If editor.CloseProperly Then
                    ' The spec's form reference is cleared before the form is disposed, so the
                    ' spec never points at a disposed form.
                    If filespec IsNot Nothing Then filespec.EditorForm = Nothing
                    frm.Close()
                    frm.Dispose()
                Else
                    result = True
                End If
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Stops at the first editor that declines, so later forms stay open.
    ''' </summary>
    Private Sub CloseAll()
        For Each filespec As Class_FileSpecs In Project.FileSpecs
            Dim frm As DevExpress.XtraEditors.XtraForm = filespec.EditorForm
            If frm IsNot Nothing Then
                If CloseForm(frm) Then Exit For
            End If
        Next
    End Sub

#End Region

#Region " New Component Specs "

    ''' <summary>
    ''' Each of these wrappers only fixes the class and the extension of the proposed name; SaveAs
    ''' in AddNewTab decides the final path.
    ''' </summary>
    Public Sub NewAudioTab()
        AddNewTab("Audio", ".wav")
    End Sub

    Public Sub NewSourceTab()
        AddNewTab("SourceCode", ".asm")
    End Sub

    Public Sub NewMacSourceTab()
        AddNewTab("MacSource", ".asm")
    End Sub

    Public Sub NewLinuxSourceTab()
        AddNewTab("LinuxSource", ".asm")
    End Sub

    Public Sub NewTileMapTab()
        AddNewTab("TileMap", ".map")
    End Sub

    Public Sub NewTextTab()
        AddNewTab("Text", ".txt")
    End Sub

    Private Sub NewHtmlEditorTab()
        AddNewTab("HTML", ".html")
    End Sub

    Public Sub NewPicture()
        AddNewTab("Image", ".jpg")
    End Sub

    Public Sub NewDisk()
        AddNewTab("Disk", ".dsk")
    End Sub

    Public Sub NewHexTab()
        AddNewTab("Hex", ".bin")
    End Sub

    Public Sub NewFont()
        AddNewTab("BitmapFont", ".fnt")
    End Sub

    ''' <summary>
    ''' Starts at 1, so the result is the next free ordinal rather than a count. For example, with
    ''' no Audio specs it returns 1. The class comparison ignores letter case.
    ''' </summary>
    Private Function GetTotalFileClasses(ByVal classnametocount As String) As Integer
        Dim count As Integer = 1
        For Each filespec As Class_FileSpecs In Project.FileSpecs
            If filespec IsNot Nothing Then
                If filespec.ClassName.ToLower = classnametocount.ToLower Then count += 1
            End If
        Next
        Return count
    End Function

#End Region

#Region "   Run Project"

    ''' <summary>
    ''' Builds the whole project. Everything is saved first, even when no project is loaded, and
    ''' both launchers are stopped so that a previous run does not overlap the new one.
    ''' </summary>
    Private Sub _GoRun(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tidybar_Go.ItemClick, bbGo.ItemClick
        Readout.Clear()
        ReadoutPopup()
        SaveAll(False)
        If Project.ProjectMeta Is Nothing Then
            Readout.AppendText("Please load or create a project!" & vbCrLf)
        Else
            Project.ProjectMeta._lastbuild = Date.Now     ' puts modified date into project file
            Readout.AppendText(":Building project '" & Project.ProjectMeta.Title & "'" & vbCrLf & vbCrLf)
            Project.PreLauncher.Kill()
            Project.PostLauncher.Kill()

            'move to project folder root
            Try
                ' A failure to change directory is swallowed, and the folder setup below then
                ' continues from whatever the current directory is.
                If Project.SolutionFolder.Length <> 0 Then
                    Directory.SetCurrentDirectory(Project.SolutionFolder)
                Else
                    Directory.SetCurrentDirectory(Path.Combine(AppDataFolder, My.Settings.SolutionsFolder))
                End If
            Catch ex As Exception
            End Try

            ' The messages show the folder names from settings, while the folders actually
            ' initialised come from the project.
            Readout.AppendText(":Initializing '" & My.Settings.OutputFolder & "' folder" & vbCrLf)
            InitializeDirectory(Project.OutputFolder)
            Readout.AppendText(":Initializing '" & My.Settings.ProductFolder & "' folder" & vbCrLf)
            InitializeDirectory(Project.ProductFolder)
            Readout.AppendText(":Initializing '" & My.Settings.TempFolder & "' folder" & vbCrLf)
            InitializeDirectory(Project.TempFolder)
            Readout.AppendText(vbCrLf & ":Starting pre-launch program" & vbCrLf & vbCrLf)

            ' The pre-launcher is run and then killed before any component is built. The
            ' post-launcher is not killed at the end.
            Project.PreLauncher.Run()
            Project.PreLauncher.Kill()


            ' Classes are built in the order of AvailableEditorClasses, and all files of one class
            ' are processed before the next class starts.
            For thisclass As Integer = 0 To AvailableEditorClasses.Count - 1 ' each available class...
                BuildSpecificClass(AvailableEditorClasses(thisclass))
            Next

            Readout.AppendText(vbCrLf & ":Starting post-launch program" & vbCrLf & vbCrLf)
            Project.PostLauncher.Run()
        End If

        ' Reassigning the object refreshes the grid so it shows the new last-build time.
        props_Project.SelectedObject = Project.ProjectMeta

    End Sub

    ''' <summary>
    ''' Builds every spec of one class. BuildComponent's output is written into a disk image only
    ''' when the spec's Action is not "None" and TargetImage is non-empty. In VB, a Nothing
    ''' TargetImage compares as empty.
    ''' </summary>
    Private Sub BuildSpecificClass(ByVal thisclass As String)
        Dim targetfilecontent As String
        For Each specs As Class_FileSpecs In Project.FileSpecs
            If specs.ClassName.ToLower = thisclass.ToLower Then
                Readout.AppendText(":Processing '" & specs.DocPath & "'" & vbCrLf)
                targetfilecontent = BuildComponent(specs)
                ' only write to targetimage if disk target is set AND targetimage filename is set
                If Not specs.Action = "None" And specs.TargetImage > "" Then
                    ' find target disk specs to see if we need to write to it
                    For Each target_specs As Class_FileSpecs In Project.FileSpecs
                        ' Every Disk spec in the project is checked, so the missing-filename
                        ' message below repeats once for each disk. When no Disk spec exists, the
                        ' build output is silently not written anywhere.
                        If target_specs.ClassName.ToLower = "Disk".ToLower Then
                            ' we need a target filename to write to the disk
                            If Not (specs.Object = "") Or Not (specs.ObjectObject = "") Then
                                ' if target image is inside the project, then load it from the project
                                Try
                                    ' The disk is matched by file name alone, ignoring case. For
                                    ' example, TargetImage "game.dsk" matches the DocPath
                                    ' C:\proj\Game.DSK. The disk's designer file is deserialized
                                    ' again for every component, and the output goes to
                                    ' ProductFolder under the target image's file name.
                                    If Path.GetFileName(target_specs.DocPath.ToLower) = specs.TargetImage.ToLower Then
                                        Dim targetdisk As class_VirtualDiskSpecs = LoadSerializedObject(DesignerFile(target_specs.DocPath))
                                        Readout.AppendText(vbCrLf)
                                        Dim destfullpath As String = Path.Combine(Project.ProductFolder, Path.GetFileName(specs.TargetImage))
                                        targetdisk.Put(destfullpath, targetfilecontent, specs.TargetImageFunctions)
                                        Readout.AppendText(vbCrLf)
                                    End If
                                Catch ex As Exception
                                    ' Any failure, including one while deserializing the disk,
                                    ' ends in this message for that disk only, and the loop
                                    ' continues.
                                    MsgBox("Please check the settings for " & target_specs.DocPath, MsgBoxStyle.Critical)
                                End Try
                            Else
                                Readout.AppendText("*** You need a target filename for " & specs.DocPath & " in order to write to " & specs.TargetImage & " ***" & vbCrLf)
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds only the active editor's component. Its output is discarded, nothing is written to a
    ''' disk image, and errors are swallowed.
    ''' </summary>
    Private Sub _buildthiscomponent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabpopup_BuildThis.Click
        Try
            ReadoutPopup()
            SaveAll(False)
            BuildComponent(SpecsForActiveEditor)
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
