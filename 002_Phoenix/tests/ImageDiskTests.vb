Imports Atalasoft.Imaging.WinControls

''' <summary>
''' The image editor and the virtual disk editor as the program makes them (SuperClass_ImageEditor,
''' SuperClass_VirtualDisk), driven through their ribbon items and controls.
''' </summary>
Public Class ImageDiskTests
    Inherits TempFolderTests

    ''' <summary>
    ''' Writes pic.png, overwritten on each call, as a gradient of the given size with a red 10 by 5
    ''' block at the top-left corner, so a test can follow where the origin goes.
    ''' </summary>
    Private Function Picture(ByVal w As Integer, ByVal h As Integer) As String
        Dim file As String = Path.Combine(dir, "pic.png")
        Using b As New Bitmap(w, h), g = Graphics.FromImage(b)
            Using br As New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, w, h), Color.Navy, Color.Orange, 30.0F)
                g.FillRectangle(br, 0, 0, w, h)
            End Using
            g.FillRectangle(Brushes.Red, 0, 0, 10, 5)
            b.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' Flattens the bitmap row by row into ARGB values, so two images compare in one assertion.
    ''' </summary>
    Private Shared Function Pixels(ByVal b As Bitmap) As Integer()
        Return (From y In Enumerable.Range(0, b.Height) From x In Enumerable.Range(0, b.Width) Select b.GetPixel(x, y).ToArgb).ToArray
    End Function

    <Fact>
    Public Sub PictureRotatedCroppedDitheredSavesAsCoCoBitmapAndReadsBack()
        Dim ed As New SuperClass_ImageEditor(New Class_FileSpecs With {.ClassName = "Image"})
        Dim c As Control_ImageEditor = ed.editor
        Assert.True(ed.Load(Picture(400, 300)))
        Click(c.bbRotateLeft)
        Assert.Equal(New Size(300, 400), New Size(c.Viewer.Image.Width, c.Viewer.Image.Height))
        ' Turning left moves the top-left corner to the bottom-left: in the 300 by 400 result that
        ' is (0, 399), where the red block must now be.
        Assert.Equal(Color.Red.ToArgb, c.Viewer.Image.ToBitmap.GetPixel(0, 399).ToArgb)
        ' Undo, Redo and Undo again leave the 400 by 300 original for the crop steps below.
        ed.Undo()
        Assert.Equal(400, c.Viewer.Image.Width)
        ed.Redo()
        Assert.Equal(300, c.Viewer.Image.Width)
        ed.Undo()

        c.biScreenSize.EditValue = New Size(320, 200)
        Click(c.bbCrop)
        Assert.Equal(New Rectangle(0, 0, 320, 200), c.RectangleRubberband1.Bounds)
        ' The handler is called straight, as a drag of the rubberband to (40, 60) would call it;
        ' the crop keeps the rubberband's 320 by 200 size.
        c.rectangleRubberband1_Changed(Nothing, New RubberbandEventArgs(New Rectangle(40, 60, 320, 200)))
        Assert.Equal(New Size(320, 200), New Size(c.Viewer.Image.Width, c.Viewer.Image.Height))

        c.biFilterNames.ItemIndex = 1
        c.biPaletteNames.ItemIndex = 1
        Click(c.bbApplyColorReduction)
        Dim dithered = Pixels(c.Viewer.Image.ToBitmap)
        Dim ideal = c.gfx.IdealPalette16.Select(Function(k) k.ToArgb).ToArray
        ' Every dithered pixel must be one of the palette's 16 colours, and more than four
        ' distinct ones show the image did not collapse to a few flat colours.
        Assert.All(dithered, Sub(p) Assert.Contains(p, ideal))
        Assert.True(dithered.Distinct.Count > 4)
        Assert.True(ed.DocChanged)

        ' Each format is saved and read back in a fresh editor, which must show exactly the
        ' dithered pixels.
        For Each ext In {".cbm", ".png"}
            ed.DocPath = Path.Combine(dir, "out" & ext)
            Assert.True(ed.Save())
            Dim again As New SuperClass_ImageEditor(New Class_FileSpecs With {.ClassName = "Image"})
            Assert.True(again.Load(ed.DocPath))
            Assert.Equal(dithered, Pixels(again.editor.Viewer.Image.ToBitmap))
        Next

        ' A Save As that can't write answers False and keeps the undo history.
        Window.Activate()
        ' The folder gone does not exist, so the Save As cannot write there.
        PickingFile(Path.Combine(dir, "gone", "out.png"), Sub() Assert.False(ed.SaveAs()))
        ed.Undo()
        Assert.NotEqual(dithered, Pixels(c.Viewer.Image.ToBitmap))
    End Sub

    <Fact>
    Public Sub ResizeGivesTheChosenScreenSize()
        Dim ed As New SuperClass_ImageEditor(New Class_FileSpecs With {.ClassName = "Image"})
        Dim c As Control_ImageEditor = ed.editor
        Assert.Equal(New Size(800, 600), c.biScreenSize.EditValue)
        Assert.True(ed.Load(Picture(100, 80)))
        ' The size is picked by its display text, as the lookup shows it to the user.
        c.biScreenSize.EditValue = c.ScreenSizeLookupEdit.GetKeyValueByDisplayText("CoCo 3 HSCREEN 2")
        Click(c.bbResize)
        Assert.Equal(New Size(320, 192), New Size(c.Viewer.Image.Width, c.Viewer.Image.Height))
    End Sub

    <Fact>
    Public Sub DiskSaveCreatesTheImageWithImgtoolAndKeepsItsSpecs()
        ' The image is made at the document's path, here in the solution folder of the open project.
        Globals.Project = New class_Project With {.SolutionContainerPath = Path.Combine(dir, "disks.phx")}
        Dim docPath As String = Path.Combine(dir, "my disk.dsk")
        Dim ed As New SuperClass_VirtualDisk(New Class_FileSpecs With {.ClassName = "Disk"})
        ed.Load(docPath)
        ed.editor.numericalTracks.Value = 40
        ed.editor.numericalHeads.Value = 2
        Assert.True(ed.Save())
        ' The path holds a space, so the logged imgtool command line must quote it.
        Assert.Contains("imgtool.exe create coco_jvc_rsdos """ & docPath & """ --tracks=40 --heads=2 --sectors=18", Phoenix.My.MyProject.Forms.Main.Readout.Text)
        ' 40 tracks × 2 heads × 18 sectors × 256 bytes = 368,640, and the image file is 2 bytes
        ' longer than that.
        Assert.Equal(40 * 2 * 18 * 256 + 2, New FileInfo(docPath).Length)

        Dim reopened As New SuperClass_VirtualDisk(New Class_FileSpecs With {.ClassName = "Disk"})
        reopened.Load(docPath)
        Assert.Equal(40D, reopened.editor.numericalTracks.Value)
        Assert.Equal(2D, reopened.editor.numericalHeads.Value)
        ' Reopening reads the geometry back; 368,640 bytes / 1024 gives the 360K label.
        Assert.Equal("360K", reopened.editor.diskkbytes.Text)

        ' Saved as a file in another folder, the image is made there.
        reopened.DocPath = Path.Combine(Directory.CreateDirectory(Path.Combine(dir, "other")).FullName, "copy.dsk")
        Assert.True(reopened.Save())
        Assert.Equal(40 * 2 * 18 * 256 + 2, New FileInfo(reopened.DocPath).Length)
    End Sub

    <Fact>
    Public Sub SizeLabelCounts256ByteSectors()
        Dim ed As New SuperClass_VirtualDisk(New Class_FileSpecs With {.ClassName = "Disk"})
        ed.editor.numericalTracks.Value = 80
        ed.editor.numericalHeads.Value = 2
        ed.editor.numericalSectors.Value = 36
        ' 80 × 2 × 36 × 256 = 1,474,560 bytes, which is 1440K, and 1440 / 1024 = 1.40625, shown
        ' rounded as 1.41M.
        Assert.Equal("1440K", ed.editor.diskkbytes.Text)
        Assert.Equal("1.41M", ed.editor.diskmbytes.Text)
    End Sub
End Class
