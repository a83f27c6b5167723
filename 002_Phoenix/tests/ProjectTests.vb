Imports System.Reflection
Imports DevExpress.XtraBars
Imports DevExpress.XtraNavBar

''' <summary>
''' The Main window as the program shows it, driven through its items and handlers. A timer answers
''' the modal windows the program opens: a message box is closed and its caption kept in Messages,
''' any other modal window is given to the answer set for it.
''' </summary>
Friend Module MainWindow
    ''' <summary>
    ''' Captions of the message boxes the guard closed, in order; tests clear it, then check that it
    ''' stays empty or holds the count they expect.
    ''' </summary>
    Friend ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' The reply for the next modal window that is not a message box; it is used once and then
    ''' dropped.
    ''' </summary>
    Private answer As Action(Of Form)
    ''' <summary>
    ''' A Windows Forms timer: its ticks come through the message loop, so they still fire while a
    ''' modal window runs its own loop and blocks the test's call.
    ''' </summary>
    Private ReadOnly guard As New Timer With {.Interval = 50}

    ''' <summary>
    ''' Under the test runner the first argument is the test assembly, so the start's attempt to
    ''' open it as a project shows one message, which the guard closes.
    ''' </summary>
    Friend ReadOnly Property Window As Main
        Get
            ' The timer's Enabled state marks that set-up is done, so the handlers are added and
            ' the form is shown only on the first read.
            If Not guard.Enabled Then
                AddHandler guard.Tick, AddressOf Dismiss
                AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf CloseWindows
                guard.Start()
                Global.Phoenix.My.MyProject.Forms.Main.Show()
                ' Cleared after Show, so the message from the start-up attempt does not count
                ' against the first test.
                Messages.Clear()
            End If
            Return Global.Phoenix.My.MyProject.Forms.Main
        End Get
    End Property

    ''' <summary>
    ''' Mono finalizes the windows still open when the process ends, after its X connection is gone,
    ''' and a control's finalizer then fails the run: they are closed while it is still there.
    ''' </summary>
    Private Sub CloseWindows(ByVal sender As Object, ByVal e As EventArgs)
        ' The timer goes first so it cannot tick while the forms are being torn down.
        guard.Dispose()
        ' A copy of OpenForms is walked, because disposing a form takes it out of that collection.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList() : f.Dispose() : Next
        ' Forces the finalizers to run now, while the display connection is still there.
        GC.Collect() : GC.WaitForPendingFinalizers()
    End Sub

    Private Sub Dismiss(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal Then Continue For
            ' Message boxes are known by their type's name alone; every one found is recorded and
            ' closed, whether or not a reply is set.
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(f.Text) : f.Close()
            ElseIf answer IsNot Nothing Then
                ' The reply is cleared before it runs, so a second modal window opened from inside
                ' it, or one still open on the next tick, does not get the same reply.
                Dim a = answer : answer = Nothing : a(f)
            End If
        Next
    End Sub

    ''' <summary>Runs act, answering the modal window it opens with reply.</summary>
    Friend Sub Answering(ByVal reply As Action(Of Form), ByVal act As Action)
        ' The reply lives only while act runs; if act opens no modal window, the reply is dropped
        ' when act returns.
        answer = reply
        act()
        answer = Nothing
    End Sub

    ''' <summary>Runs act, typing path into the file dialog it opens and pressing Open or Save.</summary>
    Friend Sub PickingFile(ByVal path As String, ByVal act As Action)
        Answering(Sub(f)
                      ' Mono's dialog deadlocks when closed while it still makes thumbnails of the images it lists.
                      For i = 1 To 10 : Application.DoEvents() : Threading.Thread.Sleep(20) : Next
                      ' The path box is the control whose type is exactly ComboBox with the
                      ' DropDown style, so combo boxes of derived types are passed over.
                      f.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                      ' Open and Save are both accepted, so the one helper serves open and save
                      ' dialogs alike.
                      f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                  End Sub, act)
    End Sub

    Friend Sub Click(ByVal item As BarItem)
        ' Looks up a non-public instance PerformClick on BarItem and calls it with one Nothing
        ' argument, so the item's click handlers run without a mouse.
        GetType(BarItem).GetMethod("PerformClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(item, New Object() {Nothing})
    End Sub

    Friend Function Run(ByVal name As String, ParamArray args() As Object) As Object
        ' Calls a method of Main by name on the shown window, public or not; args must match its
        ' parameters, and the method's result is returned, or Nothing for a Sub.
        Return GetType(Main).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(Window, args)
    End Function

    ''' <summary>Calls a control's protected On... method, as its window's input would.</summary>
    Friend Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        ' The method is looked up among the non-public instance methods of the control's own type
        ' and is given e as its only argument.
        c.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {e})
    End Sub

    ''' <summary>Where in the Components panel a group's caption (item Nothing) or an item's link is.</summary>
    Friend Function NavPoint(ByVal group As String, Optional ByVal item As NavBarItem = Nothing) As Point
        ' Probes down the panel at x = 20 in 4-pixel steps up to 3000 and answers the first point
        ' that matches; if none matches, it throws with the group's caption.
        For y As Integer = 0 To 3000 Step 4
            Dim hi As NavBarHitInfo = Window.FileNav.CalcHitInfo(New Point(20, y))
            ' On a caption row the hit has no link, which matches only when no item was asked for;
            ' on a link row the link's item must be the one given.
            If hi.Group IsNot Nothing AndAlso hi.Group.Caption = group AndAlso If(hi.Link Is Nothing, item Is Nothing, hi.Link.Item Is item) Then Return New Point(20, y)
        Next
        Throw New ArgumentException(group)
    End Function

    ''' <summary>Edits a property in a property grid as its user does: the value is set and the grid reports the change.</summary>
    Friend Sub EditInGrid(ByVal grid As PropertyGrid, ByVal name As String, ByVal value As Object)
        Dim root As GridItem = grid.SelectedGridItem
        ' Climbing to the root lets the search reach every category, not only the branch that
        ' holds the selection.
        While root.Parent IsNot Nothing : root = root.Parent : End While
        Dim item As GridItem = Nothing
        Dim look As Action(Of GridItem) = Sub(g)
                                              ' Every match overwrites item, so the last one in
                                              ' the walk wins; name must be present, or reading
                                              ' its value below fails.
                                              If g.PropertyDescriptor IsNot Nothing AndAlso g.PropertyDescriptor.Name = name Then item = g
                                              For Each c As GridItem In g.GridItems : look(c) : Next
                                          End Sub
        look(root)
        ' The old value is read before the change, because the event carries it.
        Dim old As Object = item.Value
        item.PropertyDescriptor.SetValue(grid.SelectedObject, value)
        ' Raising the grid's own OnPropertyValueChanged runs the program's PropertyValueChanged
        ' handlers just as an edit by hand would.
        Raise(grid, "OnPropertyValueChanged", New PropertyValueChangedEventArgs(item, old))
    End Sub

    ''' <summary>A new project made with the application menu's New Project and its dialog.</summary>
    Friend Function NewProject(ByVal title As String) As class_Project
        Answering(Sub(f)
                      Dim d As Dialog_CreateProject = f
                      d.NewProjectName.Text = title
                      d.NewProjectAuthor.Text = "Tester"
                      d.NewProjectCompany.Text = "Test Co"
                      ' Setting DialogResult on the modal dialog closes it and lets the menu's
                      ' click go on as if OK was pressed.
                      d.DialogResult = DialogResult.OK
                  End Sub, Sub() Click(Window.appmenu_NewProject))
        ' Globals.Project is the project the New Project click made current.
        Return Globals.Project
    End Function

    ''' <summary>A file outside the solution folder, added through the Open menu's path for its kind.</summary>
    Friend Function AddExisting(ByVal classname As String, ByVal path As String) As Class_FileSpecs
        ' The dialog gets a filter that lists any file, and the path is typed into it.
        PickingFile(path, Sub() Window.AddFileByDialog(classname, "Open", "Any files|*.*"))
        ' The added file is taken to be the last spec in the project.
        Return Globals.Project.FileSpecs.Cast(Of Class_FileSpecs).Last()
    End Function
End Module

Public Class ProjectTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh folder under the system temp path, apart from any solution folder, so files added
    ''' from it start outside the project.
    ''' </summary>
    Private ReadOnly outside As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(outside)
        Window.Activate()
        ' Messages left by earlier tests would otherwise count against this one.
        Messages.Clear()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The solution is closed first, then the outside folder is deleted with everything in it.
        Run("CloseSolution")
        Directory.Delete(outside, True)
    End Sub

    Private Function Sample(ByVal name As String, ByVal text As String) As String
        Dim p As String = Path.Combine(outside, name)
        File.WriteAllText(p, text)
        Return p
    End Function

    <Fact>
    Public Sub NewProjectIsWrittenInItsOwnFolderListedAndOpen()
        Dim p = NewProject("Created")
        Dim folder = Path.Combine(Globals.ProjectsFolder, "Created")
        Assert.Equal(folder, p.SolutionFolder)
        Assert.True(File.Exists(Path.Combine(folder, "Created.phx")))
        Assert.Equal("Tester", p.ProjectMeta.Author)
        ' The deadline is today moved on by the project's Contract days.
        Assert.Equal(Date.Today.AddDays(p.ProjectMeta.Contract), p.ProjectMeta.Deadline)
        Assert.Same(p.ProjectMeta, Window.props_Project.SelectedObject)
        ' Lets the solution tree take in the new project before its nodes are read.
        Application.DoEvents()
        Assert.Contains(Window.SolutionTree.Nodes(0).Nodes.Cast(Of TreeNode), Function(n) n.Text = "Created")
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub SavedProjectKeepsPathsInsideTheSolutionFolderRelativeAndReopensItsFiles()
        Dim p = NewProject("Saved")
        ' Added through the menu, the file is copied into the solution folder, and its DocPath
        ' points at the copy.
        Dim inside = AddExisting("SourceCode", Sample("game.asm", " org $3F00"))
        ' This spec goes straight into the list, so its file stays in the outside folder.
        Dim elsewhere As New Class_FileSpecs With {.ClassName = "Text", .DocPath = Sample("notes.txt", "x")}
        p.FileSpecs.Add(elsewhere)
        Click(Window.tidybar_SaveAll)
        Dim saved As class_Project = LoadSerializedObject(p.SolutionContainerPath)
        ' In the written file, the copy inside the solution folder is kept by name alone, while
        ' the outside file keeps its full path.
        Assert.Equal({"game.asm", elsewhere.DocPath}, saved.FileSpecs.Cast(Of Class_FileSpecs).Select(Function(s) s.DocPath))
        ' Only the written paths are relative; the spec in memory keeps the full path.
        Assert.Equal(Path.Combine(p.SolutionFolder, "game.asm"), inside.DocPath)

        Run("OpenSolution", p.SolutionContainerPath)
        Dim reopened = Globals.Project.FileSpecs.Cast(Of Class_FileSpecs).ToList()
        Assert.Equal(Path.Combine(p.SolutionFolder, "game.asm"), reopened(0).DocPath)
        Assert.NotNull(reopened(0).EditorForm)
        ' The spec added straight to the list comes back listed in the panel by its file name, but
        ' with no editor window.
        Assert.Null(reopened(1).EditorForm)
        Assert.Equal("notes.txt", reopened(1).NavBarItem.Caption)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub SerializedProjectCarriesItsFilesAndOpeningItUnpacksThem()
        Dim p = NewProject("Bundled")
        AddExisting("Text", Sample("readme.txt", "bundled text"))
        ' The temp folders are noted beforehand, so the one the serialize step makes is found as
        ' the new folder that holds Bundled.phx.
        Dim before = Directory.GetDirectories(Path.GetTempPath())
        Click(Window.appmenu_SerializeProject)
        Dim bundle = Directory.GetDirectories(Path.GetTempPath()).Except(before).Select(Function(d) Path.Combine(d, "Bundled.phx")).Single(Function(f) File.Exists(f))
        ' Serializing leaves the open project's own paths as they were.
        Assert.Equal(Path.Combine(p.SolutionFolder, "readme.txt"), p.FileSpecs(0).DocPath)

        Run("OpenSolution", bundle)
        ' Opening the bundle writes its carried file next to the .phx, and the spec's DocPath
        ' points there.
        Dim unpacked = Path.Combine(Path.GetDirectoryName(bundle), "readme.txt")
        Assert.Equal("bundled text", File.ReadAllText(unpacked))
        Assert.Equal(unpacked, Globals.Project.FileSpecs(0).DocPath)
        Run("CloseSolution")
        Directory.Delete(Path.GetDirectoryName(bundle), True)
    End Sub

    <Fact>
    Public Sub UnpackingRefusesPathsOutsideTheSolutionFolder()
        Dim folder = Path.Combine(outside, "inner")
        Directory.CreateDirectory(folder)
        Dim crafted As New class_Project With {.ProjectMeta = New class_ProjectMeta With {.Title = "Crafted"}}
        For Each name In {"kept.txt", "../escaped.txt"}
            ' Each entry carries one byte; the second name climbs out of inner into the outside
            ' folder.
            crafted.FileContents.Add(New Class_FileContents With {.FileName = name, .Base64Contents = ToBase64({65})})
        Next
        SaveSerializedObject(crafted, Path.Combine(folder, "Crafted.phx"))
        ' LoadProject is called on the form directly, without going through the open menu.
        Window.LoadProject(Path.Combine(folder, "Crafted.phx"))
        Assert.True(File.Exists(Path.Combine(folder, "kept.txt")))
        ' Only the name inside the solution folder is written; the one that would land in outside
        ' is refused.
        Assert.False(File.Exists(Path.Combine(outside, "escaped.txt")))
    End Sub

    ''' <summary>Pumps the window's messages until done (the browser fetches its pages off the UI thread), for ten seconds at most.</summary>
    Private Shared Function WaitFor(ByVal done As Func(Of Boolean)) As Boolean
        ' done is read once more at the end, so a state reached right at the limit still counts.
        Dim limit = Now.AddSeconds(10)
        While Not done() AndAlso Now < limit
            Application.DoEvents() : Threading.Thread.Sleep(10)
        End While
        Return done()
    End Function

    ''' <summary>Clicks the browser tab's page on the given words, as its user does.</summary>
    Private Shared Sub ClickOn(ByVal browser As Stubs.Browser.WebBrowser, ByVal words As String)
        ' Takes the point of the character one past the start of words and nudges it one pixel
        ' right and down, so the click lands inside the word.
        Dim at = browser.GetPositionFromCharIndex(browser.Text.IndexOf(words) + 1)
        Raise(browser, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, at.X + 1, at.Y + 1, 0))
    End Sub

    <Fact>
    Public Sub BrowserTabShowsThePageWithItsTitleFollowsLinksAndGoesBackAndForward()
        Dim p = NewProject("Web")
        ' The second page sits in the solution folder, where the first page's copy lands, so its
        ' relative link resolves; gone.html is never written.
        File.WriteAllText(Path.Combine(p.SolutionFolder, "page2.html"), "<title>Second</title><p>Page two</p>")
        Dim specs = AddExisting("WebBrowser", Sample("index.html", "<html><head><title>First</title></head><body><h1>Hello</h1><a href=""page2.html"">next</a> <a href=""gone.html"">gone</a></body></html>"))
        Dim browser = CType(specs.EditorForm.Tag, SuperClass_WebBrowser).thecontrol.browser
        ' A page counts as shown only when both the tab's caption and the browser's text match.
        Dim shows = Function(title As String, text As String) WaitFor(Function() specs.EditorForm.Text = title AndAlso browser.Text = text)
        Assert.True(shows("First", "Hello" & vbLf & "next gone"))
        ClickOn(browser, "next")
        Assert.True(shows("Second", "Page two"))
        ' The quick access Undo and Redo step the browser back and forth through the pages it has
        ' shown.
        Click(Window.tidybar_Undo)
        Assert.True(shows("First", "Hello" & vbLf & "next gone"))
        Click(Window.tidybar_Redo)
        Assert.True(shows("Second", "Page two"))
        Click(Window.tidybar_Undo)
        Assert.True(shows("First", "Hello" & vbLf & "next gone"))
        ClickOn(browser, "gone")
        ' A link to a missing page shows its error in the page itself, naming the file, and opens
        ' no message box.
        Assert.True(WaitFor(Function() browser.Text.StartsWith("The page can't be shown: ") AndAlso browser.Text.Contains("gone.html")))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub PhxLinkInTheBrowserDownloadsTheProjectIntoTheProjectsFolderAndOpensIt()
        Dim source As New class_Project With {.ProjectMeta = New class_ProjectMeta With {.Title = "Online"}}
        source.FileContents.Add(New Class_FileContents With {.FileName = "hello.txt", .Base64Contents = ToBase64({72, 105})})
        SaveSerializedObject(source, Path.Combine(outside, "Online.phx"))
        NewProject("Linking")
        ' The listener takes a port picked at random from 20000 up to 40000 on the loopback
        ' address.
        Dim port As Integer = New Random().Next(20000, 40000)
        Using server As New Net.HttpListener
            server.Prefixes.Add("http://127.0.0.1:" & port & "/")
            server.Start()
            ' Answers the first request on a pool thread with the bytes of Online.phx, whatever
            ' path was asked for.
            server.BeginGetContext(Sub(r)
                                       Dim ctx = server.EndGetContext(r)
                                       Dim bytes = File.ReadAllBytes(Path.Combine(outside, "Online.phx"))
                                       ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
                                       ctx.Response.Close()
                                   End Sub, Nothing)
            Dim specs = AddExisting("WebBrowser", Sample("links.html", "<a href=""http://127.0.0.1:" & port & "/Online.phx"">project</a>"))
            Dim browser = CType(specs.EditorForm.Tag, SuperClass_WebBrowser).thecontrol.browser
            ' The page has loaded once its text is the link's word.
            Assert.True(WaitFor(Function() browser.Text = "project"))
            ' The click is made while the listener is still up to answer the download.
            ClickOn(browser, "project")
        End Using
        ' The downloaded project lands in an Online folder under ProjectsFolder and is opened, and
        ' its carried file is unpacked there.
        Dim folder = Path.Combine(Globals.ProjectsFolder, "Online")
        Assert.Equal(Path.Combine(folder, "Online.phx"), Globals.Project.SolutionContainerPath)
        Assert.Equal("Hi", File.ReadAllText(Path.Combine(folder, "hello.txt")))
        Assert.Equal("Online", Globals.Project.ProjectMeta.Title)
    End Sub

    <Fact>
    Public Sub FileOfEachKindIsAddedCopiedIntoTheSolutionFolderAndOpened()
        Dim p = NewProject("Kinds")
        Using bmp As New Bitmap(8, 8)
            bmp.Save(Path.Combine(outside, "pic.bmp"), Imaging.ImageFormat.Bmp)
        End Using
        ' The image and the font get real contents, 4096 zero bytes for the font; every other kind
        ' gets the small HTML text written below.
        File.WriteAllBytes(Path.Combine(outside, "font.fnt"), New Byte(4095) {})
        Dim existing = {"SourceCode|src.asm", "Text|t.txt", "Hex|h.bin", "Image|pic.bmp", "WebBrowser|page.html", "HTML|edit.html", "BitmapFont|font.fnt", "Disk|disk.dsk"}
        For Each kind In existing.Select(Function(k) k.Split("|"c))
            Dim file = Path.Combine(outside, kind(1))
            If Not IO.File.Exists(file) Then IO.File.WriteAllText(file, "<html><body>x</body></html>")
            Dim specs = AddExisting(kind(0), file)
            Assert.Equal(kind(0), specs.ClassName)
            ' Each file must be copied into the solution folder under its own name.
            Assert.True(IO.File.Exists(Path.Combine(p.SolutionFolder, kind(1))), kind(1))
            Assert.NotNull(specs.EditorForm)
            ' The spec's item must be listed under the panel group named after its class.
            Assert.Contains(Window.FileNav.Groups.First(Function(g) g.Caption = kind(0)).ItemLinks, Function(l) l.Item Is specs.NavBarItem)
        Next
        ' New files of each kind, three of them sharing the .asm extension, are made through a
        ' save dialog at a path inside the solution folder.
        Dim made = {"SourceCode|.asm", "MacSource|.asm", "LinuxSource|.asm", "Text|.txt", "Hex|.bin", "HTML|.html", "BitmapFont|.fnt", "Disk|.dsk"}
        For Each kind In made.Select(Function(k) k.Split("|"c))
            Dim file = Path.Combine(p.SolutionFolder, "new_" & kind(0) & kind(1))
            PickingFile(file, Sub() Run("AddNewTab", kind(0), kind(1)))
            Assert.True(IO.File.Exists(file), file)
            Assert.Equal(kind(0), Globals.Project.FileSpecs.Cast(Of Class_FileSpecs).Last().ClassName)
        Next
        ' 8 existing files plus 8 new ones give 16 specs.
        Assert.Equal(existing.Length + made.Length, p.FileSpecs.Count)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub ComponentsPanelClosesReopensForgetsAndMovesAFileToAnotherEditor()
        Dim p = NewProject("Panel")
        Dim specs = AddExisting("Text", Sample("moved.asm", " nop"))
        ' Tag is read late-bound, so Builder and Action are set on the editor itself, to see them
        ' follow the file to its new editor.
        specs.EditorForm.Tag.Builder = "asm6809"
        specs.EditorForm.Tag.Action = "Build"
        Window.FileNav.SelectedLink = Window.FileNav.Groups.First(Function(g) g.Caption = "Text").ItemLinks(0)
        Window.navpopup_CloseForm.PerformClick()
        ' Closing from the popup leaves the spec listed but takes its window away.
        Assert.Null(specs.EditorForm)
        ' A double-click on the item's link reopens it in the editor of its group.
        Raise(Window.FileNav, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 20, NavPoint("Text", specs.NavBarItem).Y, 0))
        Assert.IsType(Of SuperClass_TextEditor)(specs.EditorForm.Tag)
        ' An edit not yet saved goes with the file into the other editor.
        CType(CType(CType(specs.EditorForm.Tag, SuperClass_TextEditor).editor.Controls(0), SplitContainer).Panel1.Controls(0), TextBox).SelectedText = "; moved" & vbCrLf
        ' Closing it is cancelled at the question (the guard's close); the component keeps its window.
        Window.navpopup_CloseForm.PerformClick()
        Assert.NotNull(specs.EditorForm)
        ' Exactly one message box, the question, was closed by the guard.
        Assert.Single(Messages) : Messages.Clear()

        ' DragEventArgs carry screen coordinates, so the SourceCode group's caption point is
        ' turned into screen space.
        Dim target = Window.FileNav.PointToScreen(NavPoint("SourceCode"))
        Dim link = Window.FileNav.Groups.First(Function(g) g.Caption = "Text").ItemLinks(0)
        ' Dropping the Text link on the SourceCode caption moves the file to the source editor.
        Raise(Window.FileNav, "OnDragDrop", New DragEventArgs(New DataObject(link), 0, target.X, target.Y, DragDropEffects.Move, DragDropEffects.Move))
        Dim moved As Class_FileSpecs = p.FileSpecs(0)
        ' Builder and Action carry over, and the unsaved line leads the text in the new editor.
        Assert.Equal({"SourceCode", "asm6809", "Build"}, {moved.ClassName, moved.Builder, moved.Action})
        Assert.IsType(Of SuperClass_SourceCode)(moved.EditorForm.Tag)
        Assert.Equal("; moved" & vbCrLf & " nop", CType(moved.EditorForm.Tag, SuperClass_SourceCode).editor.syntaxedit.Lines.Text)
        Assert.Same(link.Group, Window.FileNav.Groups.First(Function(g) g.Caption = "SourceCode"))

        Window.FileNav.SelectedLink = link
        ' Exclude drops the file from the project and the panel but leaves it on disk.
        Window.navpopup_Exclude.PerformClick()
        Assert.Empty(p.FileSpecs)
        Assert.Empty(Window.FileNav.Items)
        Assert.True(File.Exists(Path.Combine(p.SolutionFolder, "moved.asm")))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub QuickAccessItemsPastTheWindowsEdgeRunFromTheOverflow()
        NewProject("Overflow")
        Dim specs = AddExisting("Text", Sample("cut.txt", "some text"))
        Click(Window.tidybar_SelectAll)
        Click(Window.tidybar_Delete)
        ' The quick access items are found in the first ToolStrip among the ribbon's controls,
        ' matched by their text against the bar items' captions.
        Dim header As ToolStrip = Window.RibbonControl_Main.Controls.OfType(Of ToolStrip).First()
        Dim saveAll = header.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = Window.tidybar_SaveAll.Caption)
        Assert.True(header.OverflowButton.Visible)
        Assert.Equal(ToolStripItemPlacement.Overflow, saveAll.Placement)
        Assert.Equal(ToolStripItemPlacement.Overflow, header.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = Window.tidybar_Go.Caption).Placement)
        ' The overflow drop-down is opened first, as a user must open it before clicking an item
        ' in it.
        header.OverflowButton.ShowDropDown()
        saveAll.PerformClick()
        ' Save All wrote the emptied text, so the overflow item ran the real command.
        Assert.Equal("", File.ReadAllText(specs.DocPath).Trim())
    End Sub

    <Fact>
    Public Sub QuickAccessEditButtonsActOnTheActiveEditorAndReadoutPopupClears()
        NewProject("Editing")
        Dim specs = AddExisting("Text", Sample("edit.txt", "some text"))
        Click(Window.tidybar_SelectAll)
        Click(Window.tidybar_Delete)
        ' Saving after the delete writes an empty file; Undo and then Save write the text back.
        Click(Window.tidybar_Save)
        Assert.Equal("", File.ReadAllText(specs.DocPath).Trim())
        Click(Window.tidybar_Undo)
        Click(Window.tidybar_Save)
        Assert.Equal("some text", File.ReadAllText(specs.DocPath).Trim())

        ' The readout's context menu is the popup whose Clear item empties it.
        Assert.Same(Window.popupmenu_Readout, Window.Readout.ContextMenuStrip)
        Window.Readout.AppendText("build output")
        Window.popupmenu_ClearReadoutWindow.PerformClick()
        Assert.Equal("", Window.Readout.Text)
    End Sub

    <Fact>
    Public Sub PropertyEditsAreSavedWithTheProjectAndABuilderBringsItsFunctions()
        Dim p = NewProject("Props")
        ' A tool registered under the builder's name with one function, so choosing it as Builder
        ' brings that function into the specs.
        Dim tool As New class_Tool("asm6809", "/bin/echo", "")
        tool.Functions.Add("1::Listing::-l::True")
        Globals.Tools.Add(tool)
        AddExisting("SourceCode", Sample("props.asm", " rts"))
        EditInGrid(Window.props_Project, "Company", "Acme")
        EditInGrid(Window.fileprop, "Builder", "asm6809")
        EditInGrid(Window.fileprop, "ObjectBuilder", "asm6809")
        ' The tool is removed before reopening, so the functions checked below can only come from
        ' the saved project file.
        Globals.Tools.ToolBox.Remove(tool)

        Run("OpenSolution", p.SolutionContainerPath)
        Dim specs As Class_FileSpecs = Globals.Project.FileSpecs(0)
        Assert.Equal("Acme", Globals.Project.ProjectMeta.Company)
        Assert.Equal({"asm6809", "asm6809"}, {specs.Builder, specs.ObjectBuilder})
        ' The builder's function lands both in Functions and, through ObjectBuilder, in
        ' ObjectFunctions.
        Assert.Equal({"1::Listing::-l::True"}, specs.Functions.Cast(Of String))
        Assert.Equal({"1::Listing::-l::True"}, specs.ObjectFunctions.Cast(Of String))
    End Sub

    <Fact>
    Public Sub TabPopupSavesSavesAsBuildsAndPrintsTheActiveEditor()
        Dim p = NewProject("Tabs")
        Dim specs = AddExisting("SourceCode", Sample("tab.asm", " nop"))
        Click(Window.tidybar_SelectAll)
        Click(Window.tidybar_Delete)
        ' The tab popup's Save writes the emptied source.
        Window.tabpopup_Save.PerformClick()
        Assert.Equal("", File.ReadAllText(specs.DocPath).Trim())

        Dim renamed = Path.Combine(p.SolutionFolder, "renamed.asm")
        ' Save As moves the spec to the new path and renames its item in the panel.
        PickingFile(renamed, Sub() Window.tabpopup_SaveAs.PerformClick())
        Assert.True(File.Exists(renamed))
        Assert.Equal({renamed, "renamed.asm"}, {specs.DocPath, specs.NavBarItem.Caption})

        ' The tool's argument template holds {in}, which the build fills with the document's path,
        ' as the readout check shows.
        Dim tool As New class_Tool("echo", "/bin/echo", "built {in}")
        Globals.Tools.Add(tool)
        specs.EditorForm.Tag.Builder = "echo"
        specs.EditorForm.Tag.Action = "Build"
        Window.tabpopup_BuildThis.PerformClick()
        ' The tool leaves the shared list right after the build, so it does not carry into other
        ' tests.
        Globals.Tools.ToolBox.Remove(tool)
        Assert.Contains("built " & renamed, Window.Readout.Text)

        Dim shown As New List(Of String)
        ' The tab popup's Print and BarButtonItem13 each open a modal window titled Print, which
        ' the reply records and closes.
        For Each print As Action In New Action() {Sub() Window.tabpopup_Print.PerformClick(), Sub() Click(Window.BarButtonItem13)}
            Answering(Sub(f)
                          shown.Add(f.Text)
                          f.Close()
                      End Sub, print)
        Next
        Assert.Equal({"Print", "Print"}, shown)

        ' A save that throws (a disk's settings file in a folder that is gone) says so, from the
        ' tab's menu and from the quick access bar.
        Dim disk = AddExisting("Disk", Sample("d.dsk", ""))
        ' Pointing the disk editor at a folder that does not exist makes its save throw.
        disk.EditorForm.Tag.DocPath = Path.Combine(outside, "gone", "d.dsk")
        Messages.Clear()
        Window.tabpopup_Save.PerformClick()
        Click(Window.tidybar_Save)
        ' One message for each of the two saves.
        Assert.Equal(2, Messages.Count)
    End Sub

    <Fact>
    Public Sub BinaryViewerOpenedFromTheMenuSavesAsTheFilesBytes()
        Dim p = NewProject("Viewer")
        ' Bytes 0 to 39, so any reordering or loss shows in the comparison.
        Dim bytes = Enumerable.Range(0, 40).Select(Function(i) CByte(i)).ToArray()
        File.WriteAllBytes(Path.Combine(outside, "data.bin"), bytes)
        ' BarButtonItem17 opens the picked file in the binary viewer, as the new spec's editor
        ' shows.
        PickingFile(Path.Combine(outside, "data.bin"), Sub() Click(Window.BarButtonItem17))
        Assert.IsType(Of SuperClass_HexViewer)(p.FileSpecs(0).EditorForm.Tag)
        Dim copy = Path.Combine(p.SolutionFolder, "copy.bin")
        PickingFile(copy, Sub() Window.tabpopup_SaveAs.PerformClick())
        Assert.Equal(bytes, File.ReadAllBytes(copy))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub OpenProjectFromTheApplicationMenuOpensThePickedFile()
        NewProject("Picked")
        ' The project is closed so the menu's open has to load it from disk.
        Run("CloseSolution")
        Dim phx = Path.Combine(Globals.ProjectsFolder, "Picked", "Picked.phx")
        PickingFile(phx, Sub() Click(Window.appmenu_OpenProject))
        Assert.Equal("Picked", Globals.Project.ProjectMeta.Title)
        Assert.Equal(phx, Globals.Project.SolutionContainerPath)
    End Sub

    <Fact>
    Public Sub NewBitmapFontKeepsItsPixelsWhenTheProjectIsReopened()
        Dim p = NewProject("Font")
        ' NewFont asks for the file's path through a save dialog.
        PickingFile(Path.Combine(p.SolutionFolder, "glyphs.fnt"), Sub() Window.NewFont())
        Dim pixel = Function(ed As SubClass_MyBase) As DevExpress.XtraEditors.CheckButton
                        ' Selects character 65 in the list, so the check button named byte3_16
                        ' shows a pixel of that character.
                        CType(ed.Control.Controls.Find("CharacterList", True)(0), ListBox).SelectedIndex = 65
                        Return ed.Control.Controls.Find("byte3_16", True)(0)
                    End Function
        pixel(GetActiveEditor()).Checked = True
        ' Reopening the solution makes a new editor, which must show the pixel still set.
        Run("OpenSolution", p.SolutionContainerPath)
        Assert.True(pixel(Globals.Project.FileSpecs(0).EditorForm.Tag).Checked)
        ' In the file, the byte at 65 × 16 + 3 = 1043 must hold 16.
        Assert.Equal(16, File.ReadAllBytes(Path.Combine(p.SolutionFolder, "glyphs.fnt"))(65 * 16 + 3))
    End Sub
End Class
