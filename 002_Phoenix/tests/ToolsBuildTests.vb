Imports System.Collections.Specialized

''' <summary>
''' The toolbox and Go as the main window runs them: tools kept by Dialog_Tools, the build command
''' filled from a tool, and a project built with real programs into a disk image by imgtool.
''' </summary>
Public Class ToolsBuildTests
    Inherits TempFolderTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the main window is activated and the shared
    ''' toolbox is emptied before every test. This keeps tools added by one test out of the next.
    ''' </summary>
    Public Sub New()
        Window.Activate()
        Globals.Tools.Clear()
    End Sub

    ''' <summary>
    ''' Shared state is undone in this order: the toolbox is emptied and a blank project replaces
    ''' the test's own. The base call comes last, so the temp folder is removed only after the
    ''' globals stop naming a project inside it.
    ''' </summary>
    Public Overrides Sub Dispose()
        Globals.Tools.Clear()
        Globals.Project = New class_Project
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Specs keep the order they are given in, and the Go tests depend on that order. The project
    ''' is also stored in Globals.Project, so callers can chain a setting on the returned object.
    ''' </summary>
    Private Function NewProject(ByVal ParamArray specs() As Class_FileSpecs) As class_Project
        Globals.Project = New class_Project With {.ProjectMeta = New class_ProjectMeta, .SolutionContainerPath = Path.Combine(dir, "test.phx")}
        Globals.Project.FileSpecs.AddRange(specs)
        Return Globals.Project
    End Function

    ''' <summary>
    ''' Reads Globals.Project, so NewProject must run first. Returns the full path so it can be used
    ''' directly as a spec's DocPath.
    ''' </summary>
    Private Function SourceFile(ByVal name As String, ByVal text As String) As String
        Dim pth As String = Path.Combine(Globals.Project.SolutionFolder, name)
        File.WriteAllText(pth, text)
        Return pth
    End Function

    <Fact>
    Public Sub BuildCommandFillsPlaceholders()
        Dim functions As New StringCollection From {"1::Verbose::-v::True", "2::Listing::-l::False"}
        ' Worked trace: {auto} becomes -v from the one function marked True, while the False
        ' Listing entry adds nothing. {switches} becomes -O2, {out} and {in} become the two paths,
        ' and {toolsfolder} becomes Globals.ToolsFolder.
        Dim command As String = Window.UnAliasSyntax("{auto} {switches} -o ""{out}"" ""{in}"" -I{toolsfolder}", "/p/a.c", "/p/Output/a.obj", "-O2", functions)
        Assert.Equal("-v -O2 -o ""/p/Output/a.obj"" ""/p/a.c"" -I" & Globals.ToolsFolder, command)
    End Sub

    ''' <summary>
    ''' Runs once with an absolute program, whose .tool file goes straight into ToolsFolder. It runs
    ''' again with a program under acme, whose file goes into the acme subfolder.
    ''' </summary>
    <Theory>
    <InlineData("/bin/sh", "")>
    <InlineData("acme/acme.exe", "acme")>
    Public Sub ToolSetUpInDialogIsLoadedBack(ByVal program As String, ByVal toolFolder As String)
        ' PerformClick fires only on a visible button, so the dialog is shown first. Adding a tool
        ' selects the new tool in the property grid, which the next lines read.
        Using dialog As New Dialog_Tools
            dialog.Show()
            dialog.AddToolButton.PerformClick()
            Dim tool As class_Tool = dialog.ToolProperties.SelectedObject
            tool.Nickname = "mytool"
            tool.Pathname = program
            dialog.OkButton.PerformClick()
        End Using
        ' Pressing OK saves the tool; reloading proves that Pathname survives the round trip. The
        ' file is deleted here because the base class removes only dir.
        Assert.True(File.Exists(Path.Combine(Globals.ToolsFolder, toolFolder, "mytool.tool")))
        Globals.Tools.LoadTools()
        Assert.Equal(program, Globals.Tools.FindByName("mytool").Pathname)
        File.Delete(Path.Combine(Globals.ToolsFolder, toolFolder, "mytool.tool"))
    End Sub

    <Fact>
    Public Sub ResetToolsLeavesOnlyTheShippedTools()
        Globals.Tools.Add(New class_Tool("one", "/bin/sh", ""))
        Globals.Tools.Add(New class_Tool("two", "sub/two", ""))
        Globals.Tools.Save()
        ' After the restore and a reload, the nicknames must match those serialized in
        ' ToolsFileBackup, in the same order. The two tools saved above must therefore be gone.
        Run("RestoreDefaultTools")
        Globals.Tools.LoadTools()
        Dim shipped As ArrayList = LoadSerializedObject(Globals.ToolsFileBackup)
        Assert.Equal(shipped.Cast(Of class_Tool).Select(Function(t) t.Nickname), Globals.Tools.ToolBox.Cast(Of class_Tool).Select(Function(t) t.Nickname))
    End Sub

    <Fact>
    Public Sub GalleryListsTheToolsAndADraggedItemMoves()
        Globals.Tools.Add(New class_Tool("shell", "/bin/sh", ""))
        Globals.Tools.Add(New class_Tool("copy", "/bin/cp", ""))
        Run("ToolGalleryLoad")
        Dim gallery As DevExpress.XtraBars.Ribbon.GalleryControl = Window.GalleryControl_Toolbox
        Dim items = gallery.Gallery.Groups(0).Items
        ' Gallery captions follow toolbox order, and each item gets an image.
        Assert.Equal({"shell", "copy"}, items.Select(Function(i) i.Caption))
        Assert.NotNull(items(0).Image)
        ' Dropping the first item with a Move effect sends it to the end, so shell and copy swap
        ' places.
        Run("galleryControl2_DragDrop", gallery, New DragEventArgs(New DataObject(items(0)), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move))
        Assert.Equal({"copy", "shell"}, gallery.Gallery.Groups(0).Items.Select(Function(i) i.Caption))
    End Sub

    <Fact>
    Public Sub SpritesAndTilesOpensTheProjectsTspInTheTsTool()
        Dim folder As String = Path.Combine(Globals.ToolsFolder, "ts")
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "newtsp.tsp"), "tiles")
        ' The tool is registered by a path relative to ToolsFolder, and newtsp.tsp serves as the
        ' template. Opening the sprite editor must copy the template to Sprites.tsp in the
        ' solution folder. The extensionless Sprites file must also exist afterwards.
        File.Copy("/bin/touch", Path.Combine(folder, "touch"), True)
        Globals.Tools.Add(New class_Tool("ts", "ts/touch", ""))
        NewProject().ProjectMeta.Title = "Sprites"
        Dim tsp As String = Path.Combine(Globals.Project.SolutionFolder, "Sprites")
        Run("_SpriteEditor", Nothing, Nothing)
        Assert.Equal("tiles", File.ReadAllText(tsp & ".tsp"))
        Assert.True(File.Exists(tsp))
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub GoBuildsDisksFirstThenEachFilesAlphaAndBetaSteps()
        ' Both steps write to the log that the tool's environment names.
        Dim log As New class_Tool("log", "/bin/sh", "-c ""echo {in} >> $LOG""")
        ' The assertion on order.log in the solution folder depends on {projectfolder} being
        ' expanded before the tool runs. The log is deleted first, so only this run's lines are
        ' read.
        log.EnvironmentVars.Add("LOG={projectfolder}/order.log")
        Globals.Tools.Add(log)
        Dim text As New Class_FileSpecs With {.ClassName = "Text", .Action = "Build", .Builder = "log", .ObjectAction = "Build", .ObjectBuilder = "log"}
        Dim disk As New Class_FileSpecs With {.ClassName = "Disk"}
        NewProject(text, disk)
        text.DocPath = SourceFile("b.txt", "b")
        disk.DocPath = SourceFile("d.dsk", "")
        File.Delete(Path.Combine(Globals.Project.SolutionFolder, "order.log"))
        Run("_GoRun", Nothing, Nothing)
        Dim readout As String = Window.Readout.Text
        ' The disk spec is handled before the text spec, even though the text spec is listed
        ' first.
        Assert.True(readout.IndexOf("'" & disk.DocPath & "'") < readout.IndexOf("'" & text.DocPath & "'"))
        Dim alphaOut As String = Path.Combine(Globals.Project.OutputFolder, "b.obj")
        ' The Build step logs the source path, and then the object step logs its output, b.obj in
        ' OutputFolder.
        Assert.Equal({text.DocPath, alphaOut}, File.ReadAllLines(Path.Combine(Globals.Project.SolutionFolder, "order.log")))
        Assert.True(File.Exists(Path.Combine(Globals.Project.ProductFolder, "d.dsk")))
    End Sub

    <Fact>
    Public Sub GoBuildsAFileWithARealToolAndPutsItIntoTheDiskImage()
        ' This tool copies {in} to {out}. Because Object is set, the output is named HELLO.BIN,
        ' and TargetImage names the disk that receives it.
        Globals.Tools.Add(New class_Tool("copy", "/bin/cp", """{in}"" ""{out}"""))
        Dim disk As New Class_FileSpecs With {.ClassName = "Disk"}
        Dim text As New Class_FileSpecs With {.ClassName = "Text", .Action = "Build", .Builder = "copy", .[Object] = "HELLO.BIN", .TargetImage = "game.dsk"}
        NewProject(disk, text)
        disk.DocPath = Path.Combine(Globals.Project.SolutionFolder, "game.dsk")
        ' An empty virtual disk is saved first, so an image file exists at DocPath to build into.
        Assert.True(New SuperClass_VirtualDisk(disk) With {.DocPath = disk.DocPath}.Save())
        text.DocPath = SourceFile("hello.txt", "HELLO WORLD")
        Run("_GoRun", Nothing, Nothing)
        Assert.Equal("HELLO WORLD", File.ReadAllText(Path.Combine(Globals.Project.OutputFolder, "HELLO.BIN")))
        Dim image As String = Path.Combine(Globals.Project.ProductFolder, "game.dsk")
        ' imgtool lists the product image as a coco_jvc_rsdos disk. The readout is cleared first,
        ' so any HELLO.BIN found must come from this listing.
        Dim listing As New class_IntegratedProcess With {.Program = "imgtool", .Args = "dir coco_jvc_rsdos """ & image & """"}
        Window.Readout.Clear()
        listing.Launch()
        Assert.Contains("HELLO.BIN", Window.Readout.Text)
    End Sub
End Class
