Imports DevExpress.XtraBars
Imports DevExpress.XtraNavBar
Imports Atalasoft.dotImage.WinControls
Imports Atalasoft.dotImage

Partial Public Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private bundledContainerPath As String = ""

#Region "Function Definitions & Function Calls"

#Region "Scripting Tab Functions"

    Public Function BuildComponent(ByVal specs As Class_FileSpecs) As String

        Dim FullSrcPath As String = "fu.bar"
        Dim srcfile As String = specs.DocPath
        Dim outFolder As String = Globals.Project.OutputFolder

        'Set the Target (Output) folder based on file type/action
        If specs.Action.ToLower = "Build".ToLower Then
            outFolder = Globals.Project.OutputFolder
        ElseIf specs.Action.ToLower = "Res".ToLower Then
            outFolder = Globals.Project.ResourceFolder
        ElseIf specs.Action.ToLower = "Copy".ToLower Then
            outFolder = Globals.Project.OutputFolder
        End If

        'Set the Target filename and/or override the Target folder based on the component type/class and/or target override path
        Dim fullTrgPath As String
        Dim trgfile As String
        If specs.ClassName.ToLower = "Disk".ToLower Then
            'a Disk component was clicked.......
            outFolder = Globals.Project.ProductFolder    'overrides default preset folder!!!
            trgfile = IO.Path.GetFileName(specs.DocPath)
        ElseIf specs.Object = "" Then
            'this file does not have any secondary actions
            If specs.Action.ToLower = "Copy".ToLower Then
                'These file types are copied to the target folder, they dont get changed into some other file
                trgfile = IO.Path.GetFileName(specs.DocPath)
            Else
                'These are the targets for various files that undergo some build processing and output an executable type file (obj)
                trgfile = IO.Path.GetFileNameWithoutExtension(specs.DocPath) & ".obj"
            End If
        Else
            'there is a target specified
            trgfile = specs.Object
        End If
        fullTrgPath = IO.Path.Combine(outFolder, trgfile)


        'Now we do the first action
        If specs.Action.ToLower = "Build".ToLower Or specs.Action.ToLower = "Res".ToLower Then

            Readout.AppendText(vbNewLine)

            'look up selected builder in tracked tools by name
            Dim toolInfo As class_Tool
            toolInfo = Globals.Tools.FindByName(specs.Builder)

            If toolInfo IsNot Nothing Then

                Dim ToolFolder, ToolPathname, ToolArgs As String
                Dim ToolEnvVars As System.Collections.Specialized.StringCollection
                Dim ToolEnvVar As String

                ToolFolder = toolInfo.Folder
                ToolPathname = IO.Path.Combine(ToolFolder, IO.Path.GetFileName(toolInfo.Pathname))
                ToolArgs = toolInfo.Arguments
                ToolEnvVars = toolInfo.EnvironmentVars

                'unalias the tool path/filename, its arguments, and its environment variables
                ToolPathname = Me.UnAliasFolder(ToolPathname)
                ToolPathname = Me.UnAliasSyntax(ToolPathname, srcfile, fullTrgPath, specs.Switches, specs.Functions)

                ToolPathname = IO.Path.Combine(ToolFolder, ToolPathname)
                ToolPathname = ToolPathname.Replace("{toolfolder}", GetParentFolderOrDefault(ToolPathname, Globals.ToolsFolder))

                ToolArgs = Me.UnAliasFolder(ToolArgs)
                ToolArgs = Me.UnAliasSyntax(ToolArgs, srcfile, fullTrgPath, specs.Switches, specs.Functions)
                ToolArgs = ToolArgs.Replace("{toolfolder}", GetParentFolderOrDefault(ToolPathname, Globals.ToolsFolder))

                Dim ToolEnvVars2 As New System.Collections.Specialized.StringCollection
                For Each ToolEnvVar In ToolEnvVars
                    ToolEnvVar = Me.UnAliasFolder(ToolEnvVar)
                    ToolEnvVar = ToolEnvVar.Replace("{toolfolder}", GetParentFolderOrDefault(ToolPathname, Globals.ToolsFolder))
                    ToolEnvVars2.Add(ToolEnvVar)
                Next

                'Build a class_IntegratedProcess variables
                Dim ip As New class_IntegratedProcess
                With ip
                    .Program = ToolPathname
                    .Args = ToolArgs
                    .EnvironmentVars = ToolEnvVars2
                End With

                'Launch the Integrated Process
                ip.Launch()

            Else
                'The specified tool/builder doesnt exist!!!
                Readout.AppendText("Undefined alpha builder: " & specs.Builder & vbNewLine)
            End If 'ToolInfo IsNot Nothing

        ElseIf specs.Action.ToLower = "Copy".ToLower Or specs.ClassName.ToLower = "Disk".ToLower Then
            'mere file copy, usually for disk-readied or un-built files!
            Try
                Readout.AppendText(vbNewLine & "Copying " & srcfile & " to " & fullTrgPath & vbNewLine & vbNewLine)
                IO.File.Copy(srcfile, fullTrgPath, True)
            Catch ex As Exception
                Readout.AppendText("Copy failed: " & ex.Message & vbNewLine)
                Return FullSrcPath
            End Try
        End If

        'Set the secondary build target's FullSrcPath to the output of the primary build, make readied for the next build action
        FullSrcPath = fullTrgPath


        'Secondary builder: syntax or code compiler userd by the primary: VB or C#, Arachne, Bluebook, Quicksilver, rmb, etc
        'may or may not be specified for an object file
        Dim srcfile2 As String = fullTrgPath

        'Set the Target (Output) folder based on file type/action
        Dim trgfile2 As String
        Dim fullTrgPath2 As String
        Dim outFolder2 As String = Globals.Project.OutputFolder

        If specs.Action.ToLower = "Build".ToLower Then
            outFolder2 = Globals.Project.OutputFolder
        ElseIf specs.Action.ToLower = "Res".ToLower Then
            outFolder2 = Globals.Project.ResourceFolder
        ElseIf specs.Action.ToLower = "Copy".ToLower Then
            outFolder2 = Globals.Project.OutputFolder
        End If

        'Set the Target filename and/or override the Target folder based on the component type/class and/or target override path
        If specs.ClassName.ToLower = "Disk".ToLower Then
            'a Disk component was clicked.......
            outFolder2 = Globals.Project.ProductFolder    'overrides default preset folder!!!
            trgfile2 = IO.Path.GetFileName(srcfile2)
        ElseIf specs.ObjectObject = "" Then
            'this file does not have any secondary actions
            If specs.ObjectAction.ToLower = "Copy".ToLower Then
                'These file types are copied to the target folder, they dont get changed into some other file
                trgfile2 = IO.Path.GetFileName(srcfile2)
            Else
                'These are the targets for various files that undergo some build processing and output an executable type file (obj)
                trgfile2 = IO.Path.GetFileNameWithoutExtension(srcfile2) & ".obj"
            End If
        Else
            'there is a target specified
            trgfile2 = specs.ObjectObject
        End If
        fullTrgPath2 = IO.Path.Combine(outFolder2, trgfile2)

        'Now we do the second build
        If specs.ObjectAction.ToLower = "Build".ToLower Or specs.ObjectAction.ToLower = "Res".ToLower Then

            Readout.AppendText(vbNewLine)

            'look up the secondary builder in tracked tools by name
            Dim toolInfo As class_Tool
            toolInfo = Globals.Tools.FindByName(specs.ObjectBuilder)

            If toolInfo IsNot Nothing Then

                Dim ToolFolder, ToolPathname, ToolArgs As String
                Dim ToolEnvVars As System.Collections.Specialized.StringCollection

                ToolFolder = toolInfo.Folder
                ToolPathname = IO.Path.Combine(ToolFolder, IO.Path.GetFileName(toolInfo.Pathname))
                ToolArgs = toolInfo.Arguments
                ToolEnvVars = toolInfo.EnvironmentVars

                'unalias the tool path/filename, its arguments, and its environment variables
                ToolPathname = Me.UnAliasFolder(ToolPathname)
                ToolPathname = Me.UnAliasSyntax(ToolPathname, srcfile2, fullTrgPath2, specs.ObjectSwitches, specs.ObjectFunctions)

                ToolPathname = IO.Path.Combine(ToolFolder, ToolPathname)
                ToolPathname = ToolPathname.Replace("{toolfolder}", GetParentFolderOrDefault(ToolPathname, Globals.ToolsFolder))

                ToolArgs = Me.UnAliasFolder(ToolArgs)
                ToolArgs = Me.UnAliasSyntax(ToolArgs, srcfile2, fullTrgPath2, specs.ObjectSwitches, specs.ObjectFunctions)
                ToolArgs = ToolArgs.Replace("{toolfolder}", GetParentFolderOrDefault(ToolPathname, Globals.ToolsFolder))

                Dim ToolEnvVars2 As New System.Collections.Specialized.StringCollection
                For Each envVar As String In ToolEnvVars
                    ToolEnvVars2.Add(Me.UnAliasFolder(envVar).Replace("{toolfolder}", GetParentFolderOrDefault(ToolPathname, Globals.ToolsFolder)))
                Next

                Dim ip2 As New class_IntegratedProcess
                With ip2
                    .Program = ToolPathname
                    .Args = ToolArgs
                    .EnvironmentVars = ToolEnvVars2
                End With

                'Launch the Integrated Process
                ip2.Launch()

                'Set the final build target's FullSrcPath to the output of the secondary build, make readied for the next build action
                FullSrcPath = fullTrgPath2
            End If
            'did ip2 exist?
        ElseIf specs.ObjectAction.ToLower = "Copy".ToLower Then
            Try
                Readout.AppendText(vbNewLine & "Copying " & srcfile2 & " to " & fullTrgPath2 & vbNewLine & vbNewLine)
                IO.File.Copy(srcfile2, fullTrgPath2, True)

                'Set the final build target's FullSrcPath to the output of the secondary build, make readied for the next build action
                FullSrcPath = fullTrgPath2
            Catch ex As Exception
            End Try
        End If

        'The FullSrcPath pathname in most cases represents the output of the operation. If it ends up pointing to a file that doesnt exist, it means:
        '   the operation failed to produce the outputed file
        '   an operation was not performed at all
        'This "Output" pathname can be used for the post launch operation, by the post launcher or linker, once all the operations have been performed.
        Return FullSrcPath

    End Function

    Private Function StageStr(ByVal stage As Integer) As String
        Return "[" & stage & "]: "
    End Function

    Public Function RemoveExtraSpaces(ByVal str As String) As String
        Do While InStr(str, "  ") > 0
            str = str.Replace("  ", " ")
        Loop
        str = str.Trim
        Return str
    End Function

    Public Function UnAliasFolder(ByVal str As String) As String
        str = str.Replace("{appdatafolder}", Globals.AppDataFolder)
        str = str.Replace("{projectsfolder}", Globals.ProjectsFolder)
        str = str.Replace("{projectfolder}", IO.Path.GetFullPath(Globals.Project.SolutionFolder))
        str = str.Replace("{outputfolder}", IO.Path.Combine(Globals.Project.SolutionFolder, My.Settings.OutputFolder))
        str = str.Replace("{objectfolder}", IO.Path.Combine(Globals.Project.SolutionFolder, My.Settings.OutputFolder))
        str = str.Replace("{toolsfolder}", Globals.ToolsFolder)
        str = str.Replace("{helpfolder}", Globals.HelpFolder)

        'code smell: these convoluted/redundant things shouldnt have to happen
        str = RemoveExtraSpaces(str)

        Return str
    End Function

    Public Function UnAliasSyntax(ByVal str As String, ByVal sourceFile As String, ByVal targetFile As String, ByVal switches As String, ByVal autofunctions As System.Collections.Specialized.StringCollection) As String

        'Traverse the functions collection to find any that are chcked True, then preceed the function call with a space
        'The resultant will be a string that begins with a fucntion like syntax, a list of enabled calls
        Dim FuncArray As New ArrayList
        For Each func As String In autofunctions
            FuncArray.Add(Split(func, "::"))
        Next

        Dim finalfunctions As String = ""
        Try
            Try

                For func As Integer = 0 To FuncArray.Count - 1
                    Dim enabled As Boolean = CType(CType(FuncArray(func), Array).GetValue(3).ToString, Boolean)
                    If enabled Then
                        Dim function_statement As String = CType(FuncArray(func), Array).GetValue(2).ToString
                        finalfunctions &= function_statement & " "
                    End If
                Next

            Catch ex As Exception
                MsgBox("Invalid function definitions!" & vbNewLine & "Edit the Builder's default Functions from the menu bar then reselect that Builder for this file to inherit the defaults again.", MsgBoxStyle.Critical, "Builder")
            End Try
        Catch ex As Exception
        End Try

        'The enabled functions statement overwrites all instances, the final function call statment
        str = str.Replace("{auto}", finalfunctions)

        'Put the full statement together
        str = str.Replace("{switches}", switches)
        str = str.Replace("{in}", sourceFile)
        str = str.Replace("{source}", sourceFile)
        str = str.Replace("{out}", targetFile)
        str = str.Replace("{target}", targetFile)
        str = str.Replace("{object}", targetFile)

        str = UnAliasFolder(str)

        'code smell: these convoluted/redundant things shouldnt have to happen
        str = RemoveExtraSpaces(str)

        Return str
    End Function

#End Region

#Region "Project Panel Functions"

    Private Sub CloseSolution()
        SaveAll(False)
        CloseAll()
        Globals.Project.FileSpecs.Clear()

        FileNavBarInitialize()
        PostBuildProps.SelectedObject = Nothing
        PreBuildProps.SelectedObject = Nothing
        ClearPropertiesPanel()
        props_Project.SelectedObject = Nothing
        Globals.Project.ProjectMeta = Nothing
        Panel_Solutions.Show()
        ShowAppTitle("")
    End Sub

    Private Sub ClearPropertiesPanel()

        fileprop.SelectedObject = Nothing

    End Sub

    Public Sub OpenProjectByDialog()
        'Bring up an open file dialog
        Using OpenContainerDialog As New OpenFileDialog()
            With OpenContainerDialog
                .Title = "Open Project"
                .InitialDirectory = IO.Path.Combine(Globals.AppDataFolder, My.Settings.SolutionsFolder)
                .Filter = "Phoenix Project {*.phx}|*.phx"
                .Multiselect = False
            End With

            If OpenContainerDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                OpenSolution(OpenContainerDialog.FileName)

            End If

        End Using
    End Sub

    Private Sub LoadOnlineProject(ByVal sender As Object, ByVal url As String)
        'When a project URL is sent to Phoenix from the browser,
        'this method is called and automatically handles the closing, saving and opening of projects.
        CloseSolution() 'saves current solution

        LoadProject(url)

    End Sub

    Private Sub OpenSolution(ByVal container As String)
        'Any time Phoenix is to open a solution, this method is called.
        'This method saves the current solution before opening the new one also.
        '
        'Usage: OpenSolution("C:\phoenix\projects\demoproject\demoproject.phx")
        CloseSolution()

        Readout.AppendText("Opening new solution: " & container & vbNewLine)

        LoadProject(container)
    End Sub

    Public Sub LoadProject(ByVal SolutionContainerPath As String)

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Clear the readout
        Readout.Clear()

        'Show the bottom dockpanel, it probably is not visible if there is an empty solution or no solution loaded
        DockPanel_Components.Show()

        Try
            'Validate the specified phxcontainer (check for web-url)
            If SolutionContainerPath <> "" Then
                If isUrl(SolutionContainerPath) Then
                    'download the package
                    Dim downloadedPhxContainerPath As String
                    Dim downloadedPhxContainerFilename As String
                    Dim BundledURL As String = System.Web.HttpUtility.UrlDecode(SolutionContainerPath)

                    'Get the URL package filename
                    downloadedPhxContainerFilename = GetFileNameFromURL(BundledURL)

                    'Populate the local solution folder path
                    Dim SolutionContainerSubFolder As String
                    SolutionContainerSubFolder = System.IO.Path.Combine(Globals.ProjectsFolder, System.IO.Path.GetFileNameWithoutExtension(downloadedPhxContainerFilename))

                    'Local feedback
                    Readout.AppendText("loading online/bundled/packaged project" & vbNewLine)

                    'Get the file from the web and write to local solution folder
                    Dim WebClient As New System.Net.WebClient
                    System.IO.Directory.CreateDirectory(SolutionContainerSubFolder)
                    downloadedPhxContainerPath = System.IO.Path.Combine(SolutionContainerSubFolder, downloadedPhxContainerFilename)
                    WebClient.DownloadFile(SolutionContainerPath, downloadedPhxContainerPath)

                    'Overwrite the specified path with the full more appropriate path
                    SolutionContainerPath = downloadedPhxContainerPath
                End If

                'deserialize the project from the Project folder
                Globals.Project = DirectCast(LoadSerializedObject(SolutionContainerPath), class_Project)
                If Globals.Project Is Nothing Then
                    'all else fails epic fail. just build a new project object
                    Globals.Project = New class_Project
                    Globals.Project.ProjectMeta = New class_ProjectMeta
                    Globals.Project.ProjectMeta.Title = IO.Path.GetFileNameWithoutExtension(SolutionContainerPath)
                End If
                ShowAppTitle(Globals.Project.ProjectMeta.Title)

                'Set the project's container path to here, thats where it was found
                Globals.Project.SolutionContainerPath = SolutionContainerPath

                'Set the post launcher for this solution/project
                Try
                    PostBuildProps.SelectedObject = Globals.Project.PostLauncher
                    PreBuildProps.SelectedObject = Globals.Project.PreLauncher
                    props_Project.SelectedObject = Globals.Project.ProjectMeta
                Catch ex As Exception
                End Try

                'move the working dir inside this phoenix project subfolder
                System.IO.Directory.SetCurrentDirectory(Globals.Project.SolutionFolder)

                'extract the actual files from the project's encoded file contents
                Dim blobFolder As String = System.IO.Path.GetFullPath(System.IO.Directory.GetCurrentDirectory()).TrimEnd(System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar
                For Each blob As Class_FileContents In Globals.Project.FileContents
                    If blob.Base64Contents > "" Then

                        'the file has to stay inside the solution folder
                        Dim blobPath As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(blobFolder, blob.FileName))
                        If Not blobPath.StartsWith(blobFolder, StringComparison.OrdinalIgnoreCase) Then
                            Continue For
                        End If

                        'if the file already existed, delete it
                        System.IO.File.Delete(blobPath)

                        'Standalone application or sandbox/packaged codebase,applciation, project file or component.

                        'decode the projectfiledata string  back to a byte array
                        Dim bytFile() As Byte = System.Convert.FromBase64String(blob.Base64Contents)

                        'write the decoded serialized contents from the given portion of the project file to anew source file
                        Dim fs As New System.IO.FileStream(blobPath, IO.FileMode.CreateNew)
                        fs.Write(bytFile, 0, bytFile.Length)
                        fs.Close()
                    End If
                Next

                'Finally setup the NavBar components, whatever is in the currentproject.FileSpecs
                For Each specs As Class_FileSpecs In Globals.Project.FileSpecs

                    Try
                        'Get the absolute pathname of the entity
                        specs.DocPath = System.IO.Path.GetFullPath(specs.DocPath)

                    Catch ex As Exception

                    End Try


                    If specs.PreloadEditor Then
                        'create the editor form from the navbar item and add it to the collection
                        Dim editor As SubClass_MyBase
                        editor = CreateEditorBySpecs(specs)

                        If editor.Load(specs.DocPath) Then
                            specs.NavBarItem = AddFileToNavBar(specs.ClassName, editor.DocName)
                            specs.EditorForm = AddEditorForm(editor)
                        End If
                    Else
                        specs.NavBarItem = AddFileToNavBar(specs.ClassName, System.IO.Path.GetFileName(specs.DocPath))
                    End If


                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        System.Windows.Forms.Cursor.Current = Cursors.Default

        Try
            PresentComponent(GetActiveForm)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub CreateSolution(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles appmenu_NewProject.ItemClick

        Dialog_CreateProject.NewProjectType.EditValue = "App"
        Dim result As DialogResult
        result = Dialog_CreateProject.ShowDialog()

        Select Case result
            Case Windows.Forms.DialogResult.OK
                'close the current project/solution and create a new one
                CloseSolution()
                Globals.Project = New class_Project
                Globals.Project.ProjectMeta = New class_ProjectMeta

                'name and type are required fields
                If Dialog_CreateProject.NewProjectName.EditValue > "" AndAlso Dialog_CreateProject.NewProjectType.EditValue > "" Then
                    If Dialog_CreateProject.NewProjectAuthor.Text.Length Then Globals.Project.ProjectMeta.Author = Dialog_CreateProject.NewProjectAuthor.Text
                    If Dialog_CreateProject.NewProjectName.Text.Length Then Globals.Project.ProjectMeta.Title = Dialog_CreateProject.NewProjectName.Text
                    If Dialog_CreateProject.NewProjectType.Text.Length Then Globals.Project.ProjectMeta.Type = Dialog_CreateProject.NewProjectType.Text
                    If Dialog_CreateProject.NewProjectCompany.Text.Length Then Globals.Project.ProjectMeta.Company = Dialog_CreateProject.NewProjectCompany.Text
                    If Dialog_CreateProject.NewProjectDeadlineDate.Text.Length Then Globals.Project.ProjectMeta.Deadline = Dialog_CreateProject.NewProjectDeadlineDate.Value

                    Dim projectfolder As String = IO.Path.Combine(Globals.ProjectsFolder, Globals.Project.ProjectMeta.Title)
                    IO.Directory.CreateDirectory(projectfolder)
                    Globals.Project.SolutionContainerPath = projectfolder & "\" & Globals.Project.ProjectMeta.Title & ".phx"

                    SaveAll(False)

                    LoadProject(Globals.Project.SolutionContainerPath)
                Else
                    'not enough project meta to create a project with
                End If

        End Select
    End Sub

    Public Sub SaveAll(ByVal Bundled As Boolean)

        SaveSettings()

        If Not Globals.Project Is Nothing Then
            'save any open documents
            For Each specs As Class_FileSpecs In Globals.Project.FileSpecs
                Dim frmChild As DevExpress.XtraEditors.XtraForm = specs.EditorForm
                If Not frmChild Is Nothing Then
                    Dim frmObject As Object = frmChild.Tag
                    If Not frmObject Is Nothing Then
                        Try
                            frmObject.Save()        'dont need to unload it from the ui or remove it from the collection
                        Catch ex As Exception
                            MsgBox("Could not save " & specs.DocPath & ": " & ex.Message, MsgBoxStyle.Exclamation)
                        End Try
                    End If
                End If
            Next

            If Not Globals.Project.ProjectMeta Is Nothing Then
                Dim projectPathname As String = Globals.Project.SolutionContainerPath
                If projectPathname = "" Then
                    projectPathname = IO.Path.Combine(Globals.ProjectsFolder, "unknown.phx")
                End If

                Try
                    System.IO.Directory.SetCurrentDirectory(Globals.Project.SolutionFolder)

                Catch EX As Exception

                End Try

                'gather up any FileSpecs that will be pushed into the Project's object
                Globals.FetchAllSpecs()

                'clear any existing FileContents, they will be populated here
                Globals.Project.FileContents.Clear()

                'Make a copy of the original container in the working temp folder
                Dim bundleFolder As String
                If Bundled Then
                    Try
                        bundleFolder = IO.Path.Combine(IO.Path.GetTempPath, System.Guid.NewGuid.ToString)
                        projectPathname = IO.Path.Combine(bundleFolder, IO.Path.GetFileName(projectPathname))
                        IO.Directory.CreateDirectory(bundleFolder)
                        System.IO.Directory.SetCurrentDirectory(bundleFolder)
                        'show the folder with the system's file browser, where there is one
                        Try : System.Diagnostics.Process.Start(If(IO.Path.DirectorySeparatorChar = "\"c, "explorer.exe", "xdg-open"), bundleFolder) : Catch : End Try
                    Catch ex As Exception
                        MsgBox("There was a problem trying to create a temporary folder to store your serialized project", MsgBoxStyle.Exclamation)
                    End Try


                    'Remove all the objects in the file contents, we will write them all explicitly here and save them
                    For Each specs In Globals.Project.FileSpecs

                        'get the file contents from the config settings into a file contents structure for serialization
                        Dim docpath = CType(specs, Object).docpath
                        If Not isUrl(docpath) Then
                            Dim fc As Class_FileContents

                            'Create a new file content object
                            fc = New Class_FileContents

                            'read the file contents into the object base64 string
                            Dim strm As IO.FileStream = New IO.FileStream(docpath, IO.FileMode.Open, IO.FileAccess.Read)
                            Dim buf(strm.Length - 1) As Byte
                            With strm
                                .Read(buf, 0, buf.Length)
                                .Close()
                            End With
                            fc.FileName = IO.Path.GetFileName(docpath)
                            fc.Base64Contents = ToBase64(buf)

                            'out with the old, in with the new :)
                            Globals.Project.FileContents.Add(fc)
                        End If
                    Next

                    Try
                        System.IO.Directory.SetCurrentDirectory(Globals.Project.SolutionFolder)
                    Catch ex As Exception
                    End Try
                End If

                For Each specs As Class_FileSpecs In Globals.Project.FileSpecs
                    'should we preload the file contents or just track a pathname?
                    specs.PreloadEditor = (Not specs.EditorForm Is Nothing)


                    specs.DocPath = Globals.LocalizedPathname(specs.DocPath)

                    Dim pathname As String = specs.DocPath
                    Try

                        If Not isUrl(pathname) Then
                            Dim dpath As String = pathname.Replace("/", "\")
                            If dpath.ToLower.StartsWith(Globals.Project.SolutionFolder.Replace("/", "\").ToLower) Then
                                specs.DocPath = dpath.Remove(0, Globals.Project.SolutionFolder.Length + 1)
                            End If
                        End If

                    Catch ex As Exception

                    End Try

                Next

                'Call the global function the serializes the project
                SaveSerializedObject(Globals.Project, projectPathname)
                If Bundled Then bundledContainerPath = projectPathname


                'Super important! Needed just in case the fellow saves again!
                'replace relative solution pathnames with full localized pathnames for each file spec
                For Each specs As Class_FileSpecs In Globals.Project.FileSpecs
                    Try
                        If Not isUrl(specs.DocPath) Then
                            specs.DocPath = IO.Path.GetFullPath(specs.DocPath)
                        End If
                    Catch ex As Exception

                    End Try
                Next

            End If 'not Project.projectmeta is nothing
        End If 'not project is nothing

    End Sub

    Private Sub SolutionFileWatcher1(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles SolutionFileWatcher.Renamed, SolutionFileWatcher.Changed, SolutionFileWatcher.Deleted, SolutionFileWatcher.Created
        ShowSolutionTree()
    End Sub

    Public Sub clicked_solution_container(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles SolutionTree.NodeMouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            'Try to open this selected file in the Sln node
            Try
                Dim pathname As String = e.Node.Tag.ToString
                If pathname.EndsWith(".phx") Then
                    OpenSolution(pathname)
                End If
            Catch ex As Exception

            End Try

        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            'Popup the project right click menu!
            Try
                'SolutionTree is a treeview, so it has an event for this (NodeMouseClick), a handler that checks to see if its a right click.
                'The treeview's nodes have no ContextMenu of their own, so the popup menu is shown from here - A POPUPMENU.
                '
                'All dxmenus are dxpopupmenus and all popupmenus utilize a barmanager.
                '
                'The popup is placed where the mouse button is down - on the screen, not in the form, just below the cursor.

                'select the node under the cursor
                SolutionTree.SelectedNode = e.Node

                'where is the mouse?
                Dim screen_pos As System.Drawing.Point = System.Windows.Forms.Cursor.Position

                'convert it to a client point (in this form)
                Dim client_pos As Point = Me.PointToClient(screen_pos)

                'Convert the screen point to Popup the Menu
                popup_ProjectRightClicked.ShowPopup(New System.Drawing.Point(PointToScreen(client_pos)))

            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub FTPUploadProject(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        Try
            'first save the project specially
            SaveAll(True)

            Dim request As Net.FtpWebRequest = DirectCast(Net.FtpWebRequest.Create("ftp://ftp.projecthost.example/" & IO.Path.GetFileName(Globals.Project.SolutionContainerPath)), Net.FtpWebRequest)
            request.Method = "STOR"
            request.UsePassive = True
            request.Credentials = New Net.NetworkCredential("anonymous@projecthost.example", "guest@projecthost.example")

            Dim reader As New System.IO.StreamReader(bundledContainerPath)
            Dim data() As Byte = System.Text.Encoding.UTF8.GetBytes(reader.ReadToEnd)
            reader.Close()
            request.ContentLength = data.Length

            Dim ftpstream As System.IO.Stream
            ftpstream = request.GetRequestStream
            ftpstream.Write(data, 0, data.Length)

            ftpstream.Close()

            Dim ftpresponse As Net.FtpWebResponse = DirectCast(request.GetResponse, Net.FtpWebResponse)
            MsgBox(ftpresponse.StatusDescription)
            ftpresponse.Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        SaveAll(False)

    End Sub


#End Region

#End Region


End Class
