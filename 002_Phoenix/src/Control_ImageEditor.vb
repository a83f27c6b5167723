' A Windows Forms control that wraps an Atalasoft image viewer and converts pictures to fixed
' screen sizes and small palettes. Load picks a decoder by file extension or by stream content and
' hands the decoded bitmap to ShowImage. Save picks an encoder the same way. The ribbon handlers
' each push a named undo entry, change Viewer.Image and raise SetModified(True). Crop, resize and
' the crop rubberband all read the selected target Size from biScreenSize.EditValue, so that
' lookup must hold a Size before those handlers run.
Imports System.IO
Imports Atalasoft.Imaging
Imports Atalasoft.Imaging.Codec
Imports Atalasoft.Imaging.ImageProcessing
Imports Atalasoft.Imaging.ImageProcessing.Transforms
Imports Atalasoft.Imaging.ImageProcessing.Effects
Imports Atalasoft.Imaging.WinControls
Imports Phoenix.ImageQuantization
Imports ObteDexGraphics

Public Class Control_ImageEditor
    ''' <summary>
    ''' Supplies the fixed palettes and the DitherToNewPalette routine that _applycolorreduction
    ''' uses.
    ''' </summary>
    Public gfx As New gfx()
    Public MyPalette As New Palette(256)

    ''' <summary>
    ''' One row of the screen-size lookup: Name is the text the user sees and ScreenSize is the
    ''' value written into biScreenSize.EditValue. TotalColors is stored with the row but not read
    ''' by the code here.
    ''' </summary>
    Public Class ScreenDimension
        Private _name As String
        Private _size As Size
        Private _totalcolors As Integer
        Sub New(ByVal xName As String, ByVal xScreenSize As System.Drawing.Size, ByVal xTotalColors As Integer)
            _name = xName
            _size = xScreenSize
            _totalcolors = xTotalColors
        End Sub

        Public Property Name As String
            Set(ByVal value As String)
                _name = value
            End Set
            Get
                Return _name
            End Get
        End Property

        Public Property ScreenSize As Size
            Set(ByVal value As Size)
                _size = value
            End Set
            Get
                Return _size
            End Get
        End Property

        Public Property TotalColors As Integer
            Set(ByVal value As Integer)
                _totalcolors = value
            End Set
            Get
                Return _totalcolors
            End Get
        End Property

    End Class

    Public Delegate Sub MyDelegate(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Structure RibbonPageMenuItem2
        Dim Text As String
        Dim Routine As System.IntPtr
    End Structure

    ''' <summary>
    ''' Builds the screen table and binds it to the lookup editor, then selects SVGA as the default
    ''' target size.
    ''' </summary>
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'Screen Size table, to avoid having to make the user remember dimension sizes.
        '*************************************************
        Dim Screens As New ArrayList
        ' Rows appear in the lookup in the order they are added. Several rows share a Name and
        ' differ only in size (for example "CoCo 3 HSCREEN 4" at 640x192, 640x200 and 640x225), so
        ' display text alone does not identify one row.
        Screens.Add(New ScreenDimension("CoCo PMODE 4", New System.Drawing.Size(256, 192), 2))
        Screens.Add(New ScreenDimension("CoCo PMODE 3", New System.Drawing.Size(128, 192), 4))
        Screens.Add(New ScreenDimension("CoCo PMODE 2", New System.Drawing.Size(128, 192), 2))
        Screens.Add(New ScreenDimension("CoCo PMODE 1", New System.Drawing.Size(128, 96), 4))
        Screens.Add(New ScreenDimension("CoCo PMODE 0", New System.Drawing.Size(128, 96), 2))
        Screens.Add(New ScreenDimension("CoCo 3 HSCREEN 4", New System.Drawing.Size(640, 192), 4))
        Screens.Add(New ScreenDimension("CoCo 3 HSCREEN 4", New System.Drawing.Size(640, 200), 4))
        Screens.Add(New ScreenDimension("CoCo 3 HSCREEN 4", New System.Drawing.Size(640, 225), 4))
        Screens.Add(New ScreenDimension("CoCo 3 HSCREEN 2", New System.Drawing.Size(320, 192), 16))
        Screens.Add(New ScreenDimension("CoCo 3 HSCREEN 2", New System.Drawing.Size(320, 200), 16))
        Screens.Add(New ScreenDimension("CoCo 3 HSCREEN 2", New System.Drawing.Size(320, 225), 16))
        Screens.Add(New ScreenDimension("Cyclone CoCo", New System.Drawing.Size(320, 240), 16))
        Screens.Add(New ScreenDimension("Cyclone CoCo", New System.Drawing.Size(320, 400), 16))
        Screens.Add(New ScreenDimension("Cyclone CoCo", New System.Drawing.Size(320, 450), 16))
        Screens.Add(New ScreenDimension("Cyclone CoCo", New System.Drawing.Size(320, 480), 16))
        Screens.Add(New ScreenDimension("Cyclone CoCo", New System.Drawing.Size(320, 200), 256))
        Screens.Add(New ScreenDimension("Cyclone CoCo", New System.Drawing.Size(320, 225), 256))
        Screens.Add(New ScreenDimension("Cyclone CoCo", New System.Drawing.Size(320, 240), 256))
        Screens.Add(New ScreenDimension("Cyclone CoCo", New System.Drawing.Size(320, 400), 256))
        Screens.Add(New ScreenDimension("Cyclone CoCo", New System.Drawing.Size(320, 450), 256))
        Screens.Add(New ScreenDimension("Cyclone CoCo", New System.Drawing.Size(320, 480), 256))
        Screens.Add(New ScreenDimension("Wide VGA (WVGA)", New System.Drawing.Size(768, 480), 0))
        Screens.Add(New ScreenDimension("Mobile Phone WVGA", New System.Drawing.Size(800, 480), 256))
        Screens.Add(New ScreenDimension("VGA", New System.Drawing.Size(640, 480), 256))
        Screens.Add(New ScreenDimension("SVGA", New System.Drawing.Size(800, 600), 0))
        Screens.Add(New ScreenDimension("Wide PAL", New System.Drawing.Size(848, 480), 0))
        Screens.Add(New ScreenDimension("FWVGA (mobile phones)", New System.Drawing.Size(854, 480), 0))
        Screens.Add(New ScreenDimension("(AACS ICT), HRHD, Motorola Atrix 4G, Sony XEL-1", New System.Drawing.Size(960, 540), 0))
        Screens.Add(New ScreenDimension("Macintosh Half Megapixel", New System.Drawing.Size(832, 624), 0))
        Screens.Add(New ScreenDimension("PlayStation Vita", New System.Drawing.Size(960, 544), 0))
        Screens.Add(New ScreenDimension("PAL 16:9", New System.Drawing.Size(1024, 576), 0))
        Screens.Add(New ScreenDimension("WSVGA", New System.Drawing.Size(1024, 600), 0))
        Screens.Add(New ScreenDimension("XGA", New System.Drawing.Size(1024, 768), 0))
        Screens.Add(New ScreenDimension("Compuserve RLE, CoCo PMODE 4", New System.Drawing.Size(256, 192), 2))

        '*************************************************
        Me.ScreenSizeLookupEdit.DataSource = Screens
        Me.ScreenSizeLookupEdit.DisplayMember = "Name"
        ' With ScreenSize as the value member, the editor's value is a System.Drawing.Size, which
        ' is why the crop and resize handlers cast EditValue straight to Size. "SVGA" occurs only
        ' once in the table, so the default resolves to 800x600.
        Me.ScreenSizeLookupEdit.ValueMember = "ScreenSize"

        'make SVGA the default screen size
        Me.biScreenSize.EditValue = ScreenSizeLookupEdit.GetKeyValueByDisplayText("SVGA")

    End Sub
    ''' <summary>
    ''' Raised with True after every edit that changes the image; nothing in this control raises it
    ''' with False.
    ''' </summary>
    Event SetModified(ByVal state As Boolean)


    ''' <summary>
    ''' Returns True only when the file exists and decoding and display both finish. Any exception,
    ''' including one from the decoder, is swallowed and the result is False.
    ''' </summary>
    Public Function Load(ByVal pathname As String) As Boolean
        Try
            If File.Exists(pathname) = True Then
                Using openedFile As IO.FileStream = New IO.FileStream(pathname, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)

                    Dim decoder As Atalasoft.Imaging.Codec.ImageDecoder

                    ' The extension is lower-cased, so "PIC.MGE" and "pic.mge" both reach the
                    ' custom decoder.
                    Select Case LCase(Path.GetExtension(pathname))
                        Case ".mge"
                            decoder = New Codec_ColorMaxDeluxe_Decoder()
                        Case ".cbm"
                            decoder = New Codec_CoCoBitmap_Decoder
                        Case Else
                            ' Any other extension is resolved by RegisteredDecoders from the
                            ' stream's contents rather than from the name.
                            decoder = RegisteredDecoders.GetDecoder(openedFile)
                    End Select

                    ' The decoded image and its bitmap are both disposed when these blocks end, so
                    ' ShowImage must finish with the bitmap before returning.
                    Using decoded As AtalaImage = decoder.Read(openedFile, Nothing)
                        Using decodedBm As Bitmap = decoded.ToBitmap
                            ShowImage(decodedBm)
                        End Using
                    End Using

                    openedFile.Close()
                End Using

                Return True
            End If
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Chooses an encoder from the lower-cased extension and saves whatever the viewer currently
    ''' shows. On failure it shows a message and returns False, and the function never raises
    ''' SetModified.
    ''' </summary>
    Public Function Save(ByVal pathname As String) As Boolean
        Dim bSaved As Boolean = False
        Dim encoder As Atalasoft.Imaging.Codec.ImageEncoder

        Try

            Select Case LCase(Path.GetExtension(pathname))
                Case ".332"
                    encoder = New Codec332_Encoder(False)
                Case ".mge"  'coco3 color map
                    ' .mge and .mgc share one encoder class and differ only in the Boolean passed
                    ' to it.
                    encoder = New Codec_ColorMaxDeluxe_Encoder(False)
                Case ".mgc"
                    encoder = New Codec_ColorMaxDeluxe_Encoder(True)
                Case ".cbm" 'coco bitmap
                    encoder = New Codec_CoCoBitmap_Encoder
                Case ".jpg"
                    encoder = New JpegEncoder(100)
                Case ".jpeg"
                    encoder = New JpegEncoder(100)
                Case ".bmp"
                    encoder = New BmpEncoder
                Case ".tif"
                    encoder = New TiffEncoder
                Case ".tiff"
                    encoder = New TiffEncoder
                Case ".gif"
                    encoder = New GifEncoder(False, True)
                Case ".pcx"
                    encoder = New PcxEncoder
                Case ".png"
                    encoder = New PngEncoder
                Case ".pnm"
                    encoder = New PnmEncoder
                Case ".psd"
                    encoder = New PsdEncoder
                Case ".tga"
                    encoder = New TgaEncoder
                Case ".tla"
                    encoder = New TlaEncoder
                Case ".wbmp"
                    encoder = New WbmpEncoder
                Case ".wmf"
                    encoder = New WmfEncoder
                Case Else
                    ' An unrecognised extension is still written as JPEG at quality 100, under the
                    ' name the caller gave.
                    encoder = New JpegEncoder(100)
            End Select
            Me.Viewer.Save(pathname, encoder)
            Return True
        Catch ex As Exception
            MsgBox("There was a problem trying to save '" & pathname & "'", MsgBoxStyle.Critical)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Like each editing handler here, it adds the undo entry before applying the command, so
    ''' undoing restores the image as it was before the stretch.
    ''' </summary>
    Private Sub autohistogram_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbHistogram.ItemClick
        Viewer.Undos.Add("histogram", True)
        Dim histogramsCommand As New BrightnessHistogramStretchCommand(1, 1, False)
        ' Lets the stretch run whatever pixel format the current image has, including images left
        ' indexed by earlier color reduction.
        histogramsCommand.ApplyToAnyPixelFormat = True
        Me.Viewer.ApplyCommand(histogramsCommand)
        RaiseEvent SetModified(True)
    End Sub

    ''' <summary>
    ''' Fires when the user finishes the rubberband started by _crop. The handler crops to the
    ''' selection, hides the band, then resamples the result to the selected screen size. The single
    ''' "crop" undo entry added in _crop covers both steps. If the resample fails, the image stays
    ''' cropped but unresized, and the exception is swallowed.
    ''' </summary>
    Sub rectangleRubberband1_Changed(ByVal sender As Object, ByVal e As Atalasoft.Imaging.WinControls.RubberbandEventArgs) Handles RectangleRubberband1.Changed

        Try
            Dim cropCommand As New CropCommand(e.GetBounds())
            Me.Viewer.ApplyCommand(cropCommand)
            Me.RectangleRubberband1.Active = False
            Me.RectangleRubberband1.Visible = False

            Dim ScreenSize As Size = CType(Me.biScreenSize.EditValue, Size)
            Dim resizeCommand As New ResampleCommand(ScreenSize, ResampleMethod.Default)
            Me.Viewer.ApplyCommand(resizeCommand)
            RaiseEvent SetModified(True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Starts an interactive crop. The undo entry is added now, before any selection exists, so it
    ''' is recorded even if the user never finishes the rubberband.
    ''' </summary>
    Private Sub _crop(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbCrop.ItemClick

        'setup rubberband selection
        Viewer.Undos.Add("crop", True)

        RectangleRubberband1.Parent = Viewer
        RectangleRubberband1.Active = True
        RectangleRubberband1.Persist = False
        Dim ScreenSize As Size = CType(Me.biScreenSize.EditValue, Size)
        Dim location As Point
        location = New Point(0, 0)
        ' The band starts at the top-left corner at exactly the target size, so the default
        ' selection already matches the output dimensions.
        Me.RectangleRubberband1.Bounds = New Rectangle(location, ScreenSize)
        RectangleRubberband1.Visible = True
        ' VB's / operator does floating-point division, so 256x192 gives 1.333 rather than the
        ' integer 1. Locking the band to this ratio means the later resample scales without
        ' distorting.
        RectangleRubberband1.AspectRatio = ScreenSize.Width / ScreenSize.Height
    End Sub

    ''' <summary>
    ''' Applies automatic white balance. Errors are swallowed, and SetModified is raised only if the
    ''' command succeeded.
    ''' </summary>
    Private Sub _autocolor(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Try
            Me.Viewer.Undos.Add("auto color", True)
            Me.Viewer.ApplyCommand(New Atalasoft.Imaging.ImageProcessing.Effects.AutoWhiteBalanceCommand)
            RaiseEvent SetModified(True)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as _autocolor, using automatic contrast.
    ''' </summary>
    Private Sub _autocontrast(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)


        Try
            Me.Viewer.Undos.Add("auto contrast", True)
            Me.Viewer.ApplyCommand(New Atalasoft.Imaging.ImageProcessing.Effects.AutoContrastCommand)
            RaiseEvent SetModified(True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resamples the whole image to the target size without cropping, so the aspect ratio may
    ''' change (for example 1024x768 to 640x192). The cast comes first, so a non-Size EditValue
    ''' throws before any undo entry is added.
    ''' </summary>
    Private Sub _resize(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbResize.ItemClick
        Try
            Dim ScreenSize1 As Size = CType(Me.biScreenSize.EditValue, Size)
            Viewer.Undos.Add("resize", True)
            Viewer.ApplyCommand(New ResampleCommand(ScreenSize1, ResampleMethod.Default))
            RaiseEvent SetModified(True)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Dithers the current image to a palette chosen by name, with an error-diffusion filter chosen
    ''' by name. Each choice is made by a substring match on the lower-cased item text.
    ''' </summary>
    Private Sub _applycolorreduction(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbApplyColorReduction.ItemClick
        'reduce the colors in the image to 16 colors of the selected palette
        Dim initialcolors(15) As System.Drawing.Color
        ' Stays 0 when no filter name matches or when reading the selected item throws. Exit Try
        ' stops at the first match, so "floyd" wins over later names.
        Dim fstype As Integer = 0
        Try
            Dim filterName As String = Me.biFilterNames.Strings.Item(Me.biFilterNames.ItemIndex).ToLower
            If filterName.Contains("floyd") Then
                fstype = 1
                Exit Try
            End If
            If filterName.Contains("burkes") Then
                fstype = 2
                Exit Try
            End If
            If filterName.Contains("jarvis") Then
                fstype = 3
                Exit Try
            End If
        Catch ex As Exception

        End Try

        Dim initialColor As Color

        ' Unlike the filter lookup, this read is not inside a Try, so an invalid ItemIndex throws
        ' out of the handler.
        Dim PaletteChoice = Me.biPaletteNames.Strings.Item(Me.biPaletteNames.ItemIndex).ToLower

        ' Each branch replaces the array reference, so the palette length comes from gfx (the b&w
        ' choice is a 2-entry palette). If no name matches, the 16 unset entries declared above
        ' are passed on.
        If PaletteChoice.Contains("ideal") Then
            initialcolors = gfx.IdealPalette16
        ElseIf PaletteChoice.Contains("b&w") Then
            initialcolors = gfx.BWPalette2
        ElseIf PaletteChoice.Contains("lview") Then
            initialcolors = gfx.LViewPalette16
        ElseIf PaletteChoice.Contains("gray") Then
            initialcolors = gfx.Grays16
        ElseIf PaletteChoice.Contains("skin") Then
            initialcolors = gfx.SkinPalette16
        ElseIf PaletteChoice.Contains("adaptive") Then
            ' Builds a 16-color adaptive palette from the current image with an octree quantizer.
            ' Only the palette is used; the quantized bitmap is disposed.
            Dim quantizer = New OctreeQuantizer(16, 2, False, initialColor)
            Dim srcbm As Bitmap = Viewer.Image.ToBitmap
            Dim qbm As Bitmap = quantizer.QuantizeBitmap(srcbm)
            srcbm.Dispose()
            Dim tR, tG, tB As Integer
            Dim tColor As Color

            ' Takes the first 15 entries and snaps each channel to a 2-bit level. Shifting right
            ' by 6 gives 0 to 3, and multiplying by 85 gives 0, 85, 170 or 255. For example R=200
            ' gives 3*85=255, and R=100 gives 1*85=85.
            For loop1 As Integer = 0 To 14
                Dim entryColor = CType(qbm.Palette.Entries.GetValue(loop1 * 1), System.Drawing.Color)
                tR = (entryColor.R >> 6) * 85
                tG = (entryColor.G >> 6) * 85
                tB = (entryColor.B >> 6) * 85
                tColor = System.Drawing.Color.FromArgb(tR, tG, tB)
                initialcolors(loop1) = tColor
            Next
            qbm.Dispose()
            ' The 16th slot is always white, whatever the quantizer produced.
            initialcolors(15) = System.Drawing.Color.White
        End If

        Try
            ' The error level comes from the spin edit, which runs from 0 to 255 in steps of 2 and
            ' defaults to 128. ShowImage replaces Viewer.Image directly, so the only undo for this
            ' step is the "dither" entry added just before it.
            Using srcbm As Bitmap = Me.Viewer.Image.ToBitmap
                ' The filter code fstype (0 to 3) and the spin-edit value, cast to Short, are
                ' handed to gfx unchanged.
                Using dithered As Bitmap = gfx.DitherToNewPalette(srcbm, initialcolors, fstype, CType(Me.bmErrorLevel.EditValue, Short))
                    Viewer.Undos.Add("dither", True)
                    ShowImage(dithered)
                End Using
            End Using
            ' This is raised only when the dither above succeeded.
            RaiseEvent SetModified(True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Replaces the viewer's image with one built from the bitmap. The caller keeps ownership of
    ''' newbm and disposes it afterwards. This routine adds no undo entry and does not raise
    ''' SetModified.
    ''' </summary>
    Sub ShowImage(ByVal newbm As System.Drawing.Bitmap)
        Me.Viewer.Image = Atalasoft.Imaging.AtalaImage.FromBitmap(newbm)

    End Sub

    ''' <summary>
    ''' Lets the imaging library choose the 16-color palette itself, unlike the named-palette path
    ''' in _applycolorreduction.
    ''' </summary>
    Private Sub _reduceto16indexed(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbAutoColorReduction.ItemClick
        Viewer.Undos.Add("auto 16c dither", True)
        Viewer.ApplyCommand(New ReduceColorsCommand(16))
        RaiseEvent SetModified(True)

    End Sub
    Dim newbm As System.Drawing.Bitmap

    Private Sub bevRotateLeft(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbRotateLeft.ItemClick
        Viewer.Undos.Add("rotate left", True)
        ' A quarter turn is made with high-quality interpolation, and white is given as the fill
        ' color for uncovered areas.
        Viewer.ApplyCommand(New RotateCommand(-90, InterpolationMode.Best, Color.White))

        RaiseEvent SetModified(True)
    End Sub
    Private Sub bevRotateRight(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbRotateRight.ItemClick
        Viewer.Undos.Add("rotate right", True)
        ' Mirror of bevRotateLeft, turning by +90 degrees.
        Viewer.ApplyCommand(New RotateCommand(90, InterpolationMode.Best, Color.White))


        RaiseEvent SetModified(True)
    End Sub

    ''' <summary>
    ''' The flip handlers follow the same undo, apply, notify order as the rotations.
    ''' </summary>
    Private Sub bevHFlip(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbMirror.ItemClick
        Viewer.Undos.Add("mirror", True)
        Viewer.ApplyCommand(New FlipCommand(FlipDirection.Horizontal))

        RaiseEvent SetModified(True)
    End Sub
    Private Sub bevVFlip(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbUpsideDown.ItemClick
        Viewer.Undos.Add("upside down", True)
        Viewer.ApplyCommand(New FlipCommand(FlipDirection.Vertical))

        RaiseEvent SetModified(True)
    End Sub

    ''' <summary>
    ''' The zoom handlers only change how the image is displayed, so they add no undo entry and do
    ''' not raise SetModified.
    ''' </summary>
    Private Sub _nofit(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbNoFit.ItemClick
        Viewer.SetZoomMode(AutoZoomMode.None)
    End Sub


    ''' <summary>
    ''' Scales the display so the image width fills the viewer.
    ''' </summary>
    Private Sub _fitwidth(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbFitWidth.ItemClick
        Viewer.AutoZoom = AutoZoomMode.FitToWidth
    End Sub

    ''' <summary>
    ''' Scales the display so the image height fills the viewer.
    ''' </summary>
    Private Sub _fitheight(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbFitHeight.ItemClick
        Viewer.AutoZoom = AutoZoomMode.FitToHeight

    End Sub

End Class
