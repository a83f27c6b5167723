' Wraps an audio waveform editor control as one of the program's document editors, filling in the
' base class's editor contract: load, save, clipboard, undo, close, print and colors. The
' constructor sets up the control's waveform analyzer and waveform scroller on two panels of the
' editor. It keeps the scroller's handle, which the resize handler later needs to refit it. Cut,
' copy, paste and delete mark the document changed through CheckChanges before handing off to the
' base class. Save, SaveAs and CloseProperly share that flag to decide whether to write and
' whether closing may proceed, and the play and stop buttons on the editor drive playback.
#Region " Imports "

Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Web.HttpUtility
Imports System.ComponentModel

#End Region
Public Class SuperClass_Audio
    Inherits SubClass_MyBase

#Region " Members "

    Private isLoaded As Boolean = False
    ''' <summary>
    ''' The hosted control; WithEvents lets this class handle its resize event and its play and stop
    ''' button events.
    ''' </summary>
    Friend WithEvents editor As New Control_Wave
    Public m_idDspReverbInternal As Integer
    Public m_idDspBalanceInternal As Integer
    Public m_idDspReverbExternal As Integer
    Public m_idDspBalanceExternal As Integer
    Public m_idDspBassBoostExternal As Integer
    Public m_idVstKarmaFxEq As Integer
    Public m_idVstFromFile As Integer

#Region " DSP: Simple Stereo Reverb "

    Private BUFFERLEN As Integer = 1200
    Private m_buffReverbLeft() As Single
    Private m_buffReverbRight() As Single
    Private m_posReverb As Integer

#End Region

    Private m_nBalancePercentageInternal As Int16 = 0 'in percent 0>50>100 (0 means Left speaker, 50 Middle, 100 Right)
    Private m_strExportPathname As String
    ''' <summary>
    ''' Handle returned when the waveform scroller is created in the constructor; the scroller's
    ''' calls take it to address that window, so editor_SizeChanged needs it to resize the scroller.
    ''' </summary>
    Private m_hWndWaveformScroller As IntPtr
#End Region

    ''' <summary>
    ''' Refits both displays to their panels whenever the editor resizes. The analyzer is moved
    ''' directly, while the scroller is moved through the handle kept in m_hWndWaveformScroller, so
    ''' this relies on the constructor having created both.
    ''' </summary>
    Private Sub editor_SizeChanged(sender As Object, e As EventArgs) Handles editor.SizeChanged
        editor.AudioSoundEditor1.DisplayWaveformAnalyzer.Move(0, 0, editor.PanelWaveformAnalyzer.Width - 0, editor.PanelWaveformAnalyzer.Height - 0)
        editor.AudioSoundEditor1.DisplayWaveformScroller.Move(m_hWndWaveformScroller, 0, 0, editor.PanelWaveformScroller.Width - 0, editor.PanelWaveformScroller.Height - 0)
    End Sub

#Region " Properties "

    ''' <summary>
    ''' Control and FocusControl both return the same hosted control, and RibbonPage returns
    ''' Nothing, so this editor adds no ribbon page of its own.
    ''' </summary>
    Public Overrides ReadOnly Property Control() As System.Windows.Forms.Control
        Get
            Return editor
        End Get
    End Property
    Public Overrides ReadOnly Property FocusControl() As System.Windows.Forms.Control
        Get
            Return editor
        End Get
    End Property
    Public Overrides ReadOnly Property RibbonPage() As DevExpress.XtraBars.Ribbon.RibbonPage
        Get
            Return Nothing
        End Get
    End Property

#End Region

#Region " New "

    ''' <summary>
    ''' The control is initialized and undo is enabled before the displays are created on the
    ''' panels' window handles. Each display starts at its panel's size at that moment and is
    ''' refitted later by editor_SizeChanged.
    ''' </summary>
    Public Sub New(ByVal specs As Class_FileSpecs)
        MyBase.New(specs)

        editor.Dock = DockStyle.Fill
        editor.BackColor = specs.BackgroundColor
        editor.AudioSoundEditor1.InitEditor()
        editor.AudioSoundEditor1.UndoEnable(True)

        editor.AudioSoundEditor1.DisplayWaveformAnalyzer.Create(editor.PanelWaveformAnalyzer.Handle, 0, 0, editor.PanelWaveformAnalyzer.Width, editor.PanelWaveformAnalyzer.Height)
        editor.AudioSoundEditor1.DisplayWaveformAnalyzer.EnableScrollbarsDuringPlayback(True)

        ' Each settings block follows a read-modify-write pattern. The current settings are
        ' fetched into the structure first, so only the fields assigned here change and the rest
        ' keep the control's values.
        Dim WA_General As New AudioSoundEditor.WANALYZER_GENERAL_SETTINGS
        editor.AudioSoundEditor1.DisplayWaveformAnalyzer.SettingsGeneralGet(WA_General)
        WA_General.bAutoRefresh = True
        editor.AudioSoundEditor1.DisplayWaveformAnalyzer.SettingsGeneralSet(WA_General)

        Dim WA_Scroll As New AudioSoundEditor.WANALYZER_SCROLLBARS_SETTINGS
        editor.AudioSoundEditor1.DisplayWaveformAnalyzer.SettingsScrollbarsGet(WA_Scroll)
        ' Hides the analyzer's bottom scrollbar and sets the look of the remaining scrollbar, with
        ' a height of 40 pixels and a white visible-range marker.
        WA_Scroll.bVisibleBottom = False
        WA_Scroll.nHeightInPixels = 40
        WA_Scroll.nType = AudioSoundEditor.enumWaveScrollbarType.WAVEFORM_SCROLLBAR_SIMPLE_SIMULATION
        WA_Scroll.nVisibleRangeType = AudioSoundEditor.enumScrollbarWaveVisibleRangeType.WSCROLLBAR_VISIBLERANGE_SIMPLE
        WA_Scroll.colorVisibleRange = Color.White
        editor.AudioSoundEditor1.DisplayWaveformAnalyzer.SettingsScrollbarsSet(WA_Scroll)

        Dim WaveformSettings As New AudioSoundEditor.WANALYZER_WAVEFORM_SETTINGS
        editor.AudioSoundEditor1.DisplayWaveformAnalyzer.SettingsWaveGet(WaveformSettings)
        WaveformSettings.nSelectionMode = AudioSoundEditor.enumWaveformSelectionMode.WAVEFORM_SELECTION_TRANSPARENT
        WaveformSettings.nTransparentGlassType = AudioSoundEditor.enumTranspGlassType.TRANSPARENT_GLASS_SIMPLIFIED
        WaveformSettings.nStereoVisualizationMode = AudioSoundEditor.enumWaveformStereoModes.WAVEFORM_STEREO_NORMAL_MODE
        editor.AudioSoundEditor1.DisplayWaveformAnalyzer.SettingsWaveSet(WaveformSettings)

        '****************************************************************************************************************************************************************************************
        '                                                               Waveform Scroller (for big WAV) - Configuration
        '****************************************************************************************************************************************************************************************

        m_hWndWaveformScroller = editor.AudioSoundEditor1.DisplayWaveformScroller.Create(editor.PanelWaveformScroller.Handle, 0, 0, editor.PanelWaveformScroller.Width, editor.PanelWaveformScroller.Height)
        editor.AudioSoundEditor1.DisplayWaveformScroller.SetViewLength(m_hWndWaveformScroller, 20000)

        Dim ScrollerSettings As New AudioSoundEditor.WSCROLLER_SETTINGS
        editor.AudioSoundEditor1.DisplayWaveformScroller.SettingsGet(m_hWndWaveformScroller, ScrollerSettings)
        ScrollerSettings.bAppearance3d = False
        ScrollerSettings.colorPositionLine = Color.White
        ScrollerSettings.colorBorder = Color.Black
        ScrollerSettings.nUpdateSpeed = AudioSoundEditor.enumWaveScrollerAutoUpdate.WSCROLLER_AUTO_UPDATE_EACH_SECOND
        ScrollerSettings.nPositionLineWidth = 2
        editor.AudioSoundEditor1.DisplayWaveformScroller.SettingsSet(m_hWndWaveformScroller, ScrollerSettings)

        '***************************************************************

        '  DSPs (IDs) initialization
        m_idDspReverbInternal = 0
        ' Every DSP and VST identifier starts at zero; m_idVstFromFile is not assigned here, but
        ' as an Integer field it already defaults to zero.
        m_idDspBalanceInternal = 0

        '  DSPs (IDs) initialization
        m_idDspReverbExternal = 0
        m_idDspBalanceExternal = 0

        '  DSPs (IDs) initialization
        m_idDspBassBoostExternal = 0
        m_idVstKarmaFxEq = 0

        '****************************************************************************************************************************************************************************************
        'WeSoundEditor configuration after INITIALIZATION (are recommended)
        editor.AudioSoundEditor1.EnableSoundPreloadForPlayback(True)
        ' These options are switched on at construction, before any LoadSound call in Load, so
        ' they apply to every file opened in this editor.
        editor.AudioSoundEditor1.EnableAutoWaveAnalysisOnLoad(True)

    End Sub


#End Region
#Region " Overrides "

#Region " Select All "

    Public Overrides Sub SelectAll()
        ' Select-all reaches the base class only when the sound editor control can be selected, as
        ' reported by Control.CanSelect.
        If editor.AudioSoundEditor1.CanSelect Then MyBase.SelectAll()
    End Sub

#End Region
#Region " Cut Selection "

    ''' <summary>
    ''' Marks the document changed before the base cut runs, so the flag is set even if the base
    ''' operation changes nothing. Copy, paste and delete below follow the same order, so a copy
    ''' also marks the document changed.
    ''' </summary>
    Public Overrides Sub CutSelection()

        CheckChanges()
        MyBase.CutSelection()

    End Sub

#End Region
#Region " Copy Selection "

    Public Overrides Sub CopySelection()

        CheckChanges()
        MyBase.CopySelection()

    End Sub

#End Region
#Region " Paste Selection "

    Public Overrides Sub PasteSelection()

        CheckChanges()
        MyBase.PasteSelection()

    End Sub

#End Region
#Region " Delete Selection "

    Public Overrides Sub DeleteSelection()

        CheckChanges()
        MyBase.DeleteSelection()

    End Sub

#End Region

#Region " Undo "

    ''' <summary>
    ''' Undo and Redo pass straight to the base class without touching DocChanged.
    ''' </summary>
    Public Overrides Sub Undo()
        MyBase.Undo()
    End Sub

#End Region
#Region " Redo "

    Public Overrides Sub Redo()
        MyBase.Redo()
    End Sub

#End Region

#Region " Load "

    ''' <summary>
    ''' Loads the sound into the control and adopts path as the document path with no unsaved
    ''' changes. It returns True whatever LoadSound reports.
    ''' </summary>
    Public Overrides Function Load(ByVal path As String) As Boolean

        editor.AudioSoundEditor1.LoadSound(path)
        DocPath = path
        DocChanged = False
        Return True

    End Function

#End Region

#Region " Save "

    ''' <summary>
    ''' Writes the sound to DocPath through the control's export (WAV, as EncodeFormats starts),
    ''' clears the changed flag when it was written, says so when it wasn't, and returns whether it was.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim written As Boolean = False
        Try
            ' The export counts as written only when it returns ERR_NOERROR. An exception is
            ' swallowed and leaves written False, which leads to the message below.
            written = editor.AudioSoundEditor1.ExportToFile(0, 0, 0, 0, 0, DocPath) = AudioSoundEditor.enumErrorCodes.ERR_NOERROR
        Catch ex As Exception

        End Try

        If written Then DocChanged = False Else MsgBox("There was a problem saving the file: " & DocPath)

        Return written

    End Function

#End Region
#Region " SaveAs "

    Public Overrides Function SaveAs() As Boolean

        ' The dialog starts in the current document's folder with its base name. With the WAVE
        ' filter and the dialog's default AddExtension, a name typed without an extension gets
        ' .wav.
        Dim InitDirectory As String = GetTargetFolder(DocPath)
        Dim Filter As String
        Dim Title As String = "Save Audio File (" & DocPath & ") As: "

        Filter = "WAVE|*.wav"

        Using dialog As New SaveFileDialog
            dialog.Filter = Filter
            dialog.InitialDirectory = InitDirectory
            dialog.Title = Title
            dialog.FileName = System.IO.Path.GetFileNameWithoutExtension(DocPath)
            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' DocPath is replaced before Save runs, so after a failed save the document still
                ' points at the newly chosen name.
                DocPath = dialog.FileName
                Return Save()
            Else
                Return False
            End If
        End Using

    End Function

#End Region

#Region " CheckChanges "

    ''' <summary>
    ''' Sets DocChanged to True. The If only skips the assignment when the flag is already True, so
    ''' repeated calls leave the same result.
    ''' </summary>
    Private Sub CheckChanges()

        If Not DocChanged Then DocChanged = True

    End Sub

#End Region
#Region " CloseProperly "

    ''' <summary>
    ''' Cancel keeps the editor open. Yes saves and closes only if Save succeeds. No closes
    ''' without saving. Comparing the DialogResult against MsgBoxResult works because Yes (6) and
    ''' Cancel (2) have the same values in both enums.
    ''' </summary>
    Public Overrides Function CloseProperly() As Boolean

        'Check file before closing.
        Dim okToClose As Boolean = True
        ' The prompt appears only when there are unsaved changes; an unchanged document closes
        ' without asking.
        If DocChanged Then

            Dim UserResponse As MsgBoxResult =
                MessageBox.Show(DocPath, "Save changes to this file?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If UserResponse = MsgBoxResult.Cancel Then
                okToClose = False
            ElseIf UserResponse = MsgBoxResult.Yes Then
                okToClose = Save()
            End If

        End If

        If okToClose Then
            ' The sound editor control is disposed only once closing is agreed, and any error from
            ' disposing is ignored so it cannot block the close.
            Try : editor.AudioSoundEditor1.Dispose()
            Catch ex As Exception : End Try
        End If

        Return okToClose
    End Function

#End Region

#Region " BackgroundColor Property "

    <System.ComponentModel.Category("Editor"), _
    System.ComponentModel.Description("The background color of this editor")> _
    Public Overrides Property BackgroundColor() As System.Drawing.Color
        Get
            Return editor.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' Stores the color in this editor's specs record as well as on the control, so the
            ' specs and the screen stay in step.
            SpecsForEditor(Me).BackgroundColor = Value
            editor.BackColor = Value
        End Set
    End Property

#End Region

#Region " DocFont "

    <Category("Editor")>
    Public Overrides Property DocFont As System.Drawing.Font
        Get
            Return editor.Font
        End Get
        Set(value As System.Drawing.Font)
            ' Applies the font, forces an immediate repaint and makes sure the control is shown.
            With editor
                .Font = value
                .Invalidate()
                .Refresh()
                .Show()
            End With
        End Set
    End Property

#End Region
#Region " PageSetupDialog "

    Public Overrides Sub PageSetupDialog()
    End Sub

#End Region
#Region " PrintPage "

    ''' <summary>
    ''' Prints a snapshot of the editor. A fixed 1000 by 1000 pixel area of the control, starting at
    ''' its top-left corner, is drawn into a bitmap that takes its resolution from the page Graphics
    ''' and is then placed at the page origin. Anything beyond that area is cut off.
    ''' </summary>
    Private Sub PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs) _
        Handles PrintDocument1.PrintPage

        With e.Graphics

            Dim ControlBitmap As New Bitmap(1000, 1000, e.Graphics)
            Dim CaptureRectangle As Rectangle
            CaptureRectangle = New System.Drawing.Rectangle(New System.Drawing.Point(0, 0), New System.Drawing.Size(1000, 1000))
            editor.DrawToBitmap(ControlBitmap, CaptureRectangle)
            .DrawImage(ControlBitmap, CaptureRectangle)

            ' The bitmap is only needed for this page, so it is released right after drawing.
            ControlBitmap.Dispose()

        End With

    End Sub

#End Region
#Region " PrintDialog "

    Public Overrides Sub PrintDialog()
        ' The dialog is bound to the same print document each time, and printing, which raises
        ' PrintPage above, starts only when the user confirms with OK.
        PrintDialog1.Document = PrintDocument1
        If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

#End Region
#Region " PrintPreviewDialog "

    Public Overrides Sub PrintPreviewDialog()

        ' The preview uses the same print document, so it shows the same snapshot that PrintPage
        ' would print.
        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.ShowDialog()

    End Sub

#End Region

#End Region

#Region " Playback Buttons in master VTB (event handlers) "

    ''' <summary>
    ''' Asks the analyzer for the current selection through its ByRef arguments. With a selection
    ''' only that range plays; otherwise the whole sound plays.
    ''' </summary>
    Private Sub _eventPlayButtonClicked() Handles editor.eventStartPlayingButtonClicked

        Dim bResultIsSelection As Boolean = False
        Dim nSelectionBegin As Integer = 0
        Dim nSelectionEnd As Integer = 0
        editor.AudioSoundEditor1.DisplayWaveformAnalyzer.GetSelection(bResultIsSelection, nSelectionBegin, nSelectionEnd)

        If bResultIsSelection = True Then
            editor.AudioSoundEditor1.PlaySoundRange(nSelectionBegin, nSelectionEnd)
        Else
            editor.AudioSoundEditor1.PlaySound()
        End If

    End Sub

    ''' <summary>
    ''' Stops playback whether it was started for a range or for the whole sound.
    ''' </summary>
    Private Sub _eventStopButtonClicked() Handles editor.eventStopPlayingButtonClicked
        editor.AudioSoundEditor1.StopSound()
    End Sub

#End Region

End Class
