''' <summary>
''' The project file as Globals writes and reads it, and the look-ups that tie a file's specs to its
''' editor, form and Components item.
''' </summary>
Public Class GlobalsTests
    Inherits TempFolderTests

    ''' <summary>
    ''' Reading Window the first time shows the main form and starts the timer that closes modal
    ''' windows (MainWindow in ProjectTests.vb), so every test here begins with that form up and
    ''' active.
    ''' </summary>
    Public Sub New()
        Window.Activate()
    End Sub

    ''' <summary>
    ''' Closes any solution the test left open, before the base class's own clean-up runs.
    ''' </summary>
    Public Overrides Sub Dispose()
        Run("CloseSolution")
        MyBase.Dispose()
    End Sub

    <Fact>
    Public Sub ProjectSavedAndLoadedBackKeepsItsMetaAndFileSpecs()
        Dim p As New class_Project With {.ProjectMeta = New class_ProjectMeta With {.Title = "Kept", .Author = "Ann", .Company = "Co", .Deadline = #1/2/2030#}}
        ' EditorForm gets a live form so that the load can show the form is not written: it comes
        ' back as Nothing.
        Dim specs As New Class_FileSpecs With {.ClassName = "SourceCode", .DocPath = "main.asm", .Action = "Build", .Builder = "asm6809", .TargetImage = "disk.dsk", .BackgroundColor = Color.Navy, .PreloadEditor = True, .EditorForm = New DevExpress.XtraEditors.XtraForm}
        specs.Functions.Add("1::Listing::-l::True")
        p.FileSpecs.Add(specs)
        p.PostLauncher.Program = "emulator"
        p.SolutionContainerPath = Path.Combine(dir, "Kept.phx")
        SaveSerializedObject(p, p.SolutionContainerPath)

        ' The path is built again rather than taken from p, so what is checked is the file on
        ' disk.
        Dim back As class_Project = LoadSerializedObject(Path.Combine(dir, "Kept.phx"))
        Assert.Equal({"Kept", "Ann", "Co"}, {back.ProjectMeta.Title, back.ProjectMeta.Author, back.ProjectMeta.Company})
        Assert.Equal(#1/2/2030#, back.ProjectMeta.Deadline)
        Assert.Equal("emulator", back.PostLauncher.Program)
        ' Single fails the test if loading dropped or doubled the spec.
        Dim s As Class_FileSpecs = back.FileSpecs.Cast(Of Class_FileSpecs).Single()
        Assert.Equal({"SourceCode", "main.asm", "Build", "asm6809", "disk.dsk"}, {s.ClassName, s.DocPath, s.Action, s.Builder, s.TargetImage})
        Assert.Equal(Color.Navy, s.BackgroundColor)
        Assert.True(s.PreloadEditor)
        Assert.Contains("1::Listing::-l::True", s.Functions.Cast(Of String))
        Assert.Null(s.EditorForm)
    End Sub

    <Fact>
    Public Sub LookUpsFollowTheOpenEditorsFormsAndComponentItems()
        NewProject("Lookups")
        File.WriteAllText(Path.Combine(dir, "one.txt"), "1") : File.WriteAllText(Path.Combine(dir, "two.bin"), "2")
        Dim first = AddExisting("Text", Path.Combine(dir, "one.txt"))
        Dim second = AddExisting("Hex", Path.Combine(dir, "two.bin"))
        ' An editor form's Tag holds its editor, kept here to compare with what the look-ups
        ' return once another form is active.
        Dim firstEditor As SubClass_MyBase = first.EditorForm.Tag
        ' The file added last has the active editor, and its specs are found from it.
        Assert.Same(second.EditorForm.Tag, GetActiveEditor())
        Assert.Same(second, SpecsForActiveEditor())
        first.EditorForm.Activate()
        Assert.Same(firstEditor, GetActiveEditor())
        Assert.Same(first, SpecsForEditor(firstEditor))
        Assert.Same(first, SpecsForForm(first.EditorForm))
        Assert.Same(second, SpecsForNavBarItem(second.NavBarItem))
        Assert.Same(first.EditorForm, FormForNavBarItem(first.NavBarItem))
        Assert.Same(first.NavBarItem, NavBarItemForEditor(firstEditor))
        Assert.Null(SpecsForEditor(Nothing))
        Assert.Null(SpecsForNavBarItem(New DevExpress.XtraNavBar.NavBarItem))

        ' FetchAllSpecs copies what the editors hold back into their specs: a Builder set on the
        ' editor shows on the specs only after that call.
        firstEditor.Builder = "asm6809"
        FetchAllSpecs()
        Assert.Equal("asm6809", first.Builder)

        Dim form = first.EditorForm
        ' Selecting the Text group's only link and closing it from the popup drops the form; after
        ' that every look-up through that form or editor answers Nothing, while the nav item
        ' remains.
        Window.FileNav.SelectedLink = Window.FileNav.Groups.First(Function(g) g.Caption = "Text").ItemLinks(0)
        Window.navpopup_CloseForm.PerformClick()
        Assert.Null(SpecsForForm(form))
        Assert.Null(FormForNavBarItem(first.NavBarItem))
        Assert.Null(SpecsForEditor(firstEditor))
        Run("CloseSolution")
        Assert.Null(GetActiveEditor())
    End Sub
End Class
