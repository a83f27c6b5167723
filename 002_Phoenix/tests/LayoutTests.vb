Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

''' <summary>
''' The Settings page's galleries as the user works them with the mouse. Both sit behind the
''' activation gate, so each test enables its gallery first. Applying a layout slot and Reset IDE
''' end in Application.Restart, which a test run can't take; they were tried in the running program.
''' </summary>
Public Class LayoutTests

    ''' <summary>The gallery's view on the Settings page, and where in it an item lies.</summary>
    Private Shared Function Pointing(ByVal gallery As RibbonGalleryBarItem, ByVal item As GalleryItem, ByRef at As Point) As GalleryControl
        gallery.Enabled = True
        Window.RibbonControl_Main.SelectedPage = Window.RibbonPage_Settings
        Application.DoEvents()
        Dim views As New List(Of GalleryControl)
        Dim look As Action(Of Control) = Sub(c)
                                             If TypeOf c Is GalleryControl Then views.Add(c)
                                             For Each child As Control In c.Controls : look(child) : Next
                                         End Sub
        look(Window.RibbonControl_Main)
        Dim view = views.Single(Function(v) v.Gallery Is gallery.Gallery)
        For y As Integer = 0 To view.Height Step 4
            For x As Integer = 0 To view.Width Step 4
                If view.CalcHitInfo(New Point(x, y)).GalleryItem Is item Then at = New Point(x, y) : Return view
            Next
        Next
        Throw New ArgumentException(item.Caption)
    End Function

    <Fact>
    Public Sub SkinPickedInTheGalleryIsKeptInTheSettings()
        Dim skin = Window.RibbonGallery_Skins.Gallery.Groups(0).Items.First(Function(i) i.Caption <> Phoenix.My.Settings.Skin)
        Dim at As Point
        Dim view = Pointing(Window.RibbonGallery_Skins, skin, at)
        Raise(view, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, at.X, at.Y, 0))
        Run("SaveSettings")
        Phoenix.My.Settings.Reload()
        Assert.Equal(skin.Caption, Phoenix.My.Settings.Skin)
    End Sub

    <Fact>
    Public Sub RightClickOnALayoutSlotSavesThePanelsWithAThumbnail()
        Dim slot = Window.RibbonGallery_Layouts.Gallery.Groups(0).Items(2)
        Dim at As Point
        Dim view = Pointing(Window.RibbonGallery_Layouts, slot, at)
        Raise(view, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, at.X, at.Y, 0))
        Raise(view, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, at.X, at.Y, 0))

        Dim xml = Path.Combine(LayoutsFolder, "panels_layout3.xml")
        Assert.Contains("DockPanel_Components", File.ReadAllText(xml))
        Using thumbnail = SafeImageFromFile(Path.ChangeExtension(xml, ".png"))
            Assert.Equal(128, Math.Max(thumbnail.Width, thumbnail.Height))
        End Using
        Dim items = Window.RibbonGallery_Layouts.Gallery.Groups(0).Items
        Assert.Equal(8, items.Count)
        Assert.Equal(128, CType(Window.RibbonGallery_Layouts.Gallery.Images, DevExpress.Utils.ImageCollection).Images(items(2).ImageIndex).Width)
    End Sub
End Class
