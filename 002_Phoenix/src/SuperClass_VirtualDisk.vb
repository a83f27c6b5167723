''' <summary>
''' Edits the type and geometry of a virtual disk image, and creates or erases that image by running
''' imgtool.exe from the tools folder. The image itself lives at DocPath, while its settings are
''' kept in DiskSpecs, which is serialized to the designer file for DocPath. Load and Save move
''' values between DiskSpecs and the editor's controls. WriteNewDisk reads the controls directly, so
''' formatting uses whatever is on screen even before a save. CloseProperly treats any difference
''' between the controls and DiskSpecs as an unsaved change.
''' </summary>
Public Class SuperClass_VirtualDisk
    Inherits Phoenix.SubClass_MyBase

    ''' <summary>
    ''' Holds the disk type selector and the track, head and sector numeric controls, and raises
    ''' FormatDiskButtonPressed to start formatting.
    ''' </summary>
    Friend WithEvents editor As New Phoenix.Control_VirtualDisk
    ''' <summary>
    ''' Last loaded or saved settings; it starts from SetDefaultSpecs and is the baseline
    ''' CloseProperly compares the controls against.
    ''' </summary>
    Dim DiskSpecs As New class_VirtualDiskSpecs
    <System.ComponentModel.Browsable(False)> _
    Public Overrides Property TargetImage() As String
        Set(ByVal value As String)
            _TargetImage = value
        End Set
        Get
            Return _TargetImage
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Overrides Property TargetImageFunctions() As String
        Set(ByVal value As String)
            _TargetImageFunctions = value
        End Set
        Get
            Return _TargetImageFunctions
        End Get
    End Property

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

    Public Sub New(ByVal specs As Class_FileSpecs)
        MyBase.New(specs)
        ' Only the file name part of DocPath is kept, so a full path ending in game.dsk gives
        ' game.dsk.
        [Object] = IO.Path.GetFileName(DocPath)
        With editor
            .Dock = DockStyle.Fill
            .ForeColor = Color.Black
            .BackColor = specs.BackgroundColor
        End With
        ' Defaults must exist before ShowSpecs pushes them into the controls; SetDefaultSpecs
        ' reads the selector's first item, so the selector must already hold items at this point.
        SetDefaultSpecs()

        ShowSpecs()
    End Sub

    Private Sub PressedInitializeButton() Handles editor.FormatDiskButtonPressed
        ' Only Yes formats; No and Cancel leave the disk untouched.
        Dim mymsgbox As MsgBoxResult = MessageBox.Show("Are you sure you want to format/erase this virtual disk?", "", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If mymsgbox = MsgBoxResult.Yes Then
            WriteNewDisk()
        End If
    End Sub
    Private Sub WriteNewDisk()
        Try
            ' With the default geometry this builds "--tracks=35 --heads=1 --sectors=18".
            Dim size As String = "--tracks=" & editor.numericalTracks.Value.ToString & " --heads=" & _
                editor.numericalHeads.Value.ToString & " --sectors=" & editor.numericalSectors.Value.ToString
            Dim prog As String = IO.Path.Combine(ToolsFolder, "imgtool.exe")
            ' Disk type also comes from the controls, so the selected type is used even if
            ' unsaved. The quotes keep paths with spaces as one argument.
            Dim args As String = "create " & editor.VirtualDiskTypeSelector.Text & " " & Chr(34) & DocPath & Chr(34) & " " & size & " " & switches
            Dim proc As New class_IntegratedProcess With {.Program = prog, .Args = args.Trim}
            proc.Launch()
            ' The document counts as matching the disk once the tool is launched; any error while
            ' building the arguments or launching is shown in the message box instead.
            docChanged = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub SetDefaultSpecs()
        ' Defaults are 18 sectors, 35 tracks and 1 side, with the selector's first disk type.
        DiskSpecs.Sectors = 18
        DiskSpecs.Tracks = 35
        DiskSpecs.Sides = 1
        DiskSpecs.DiskType = editor.VirtualDiskTypeSelector.Items(0)
        editor.VirtualDiskTypeSelector.Text = DiskSpecs.DiskType
    End Sub
    Private Sub ShowSpecs()
        editor.VirtualDiskTypeSelector.Text = DiskSpecs.DiskType
        editor.numericalSectors.Value = DiskSpecs.Sectors
        editor.numericalTracks.Value = DiskSpecs.Tracks
        editor.numericalHeads.Value = DiskSpecs.Sides
        ' Runs after the numeric values are set so the size label reflects the new geometry.
        editor.UpdateDiskSizeLabel()
    End Sub

    Public Overrides Function Load(ByVal pathname As String) As Boolean
        DocChanged = False
        DocPath = pathname
        Main.Readout.AppendText("Loading virtual disk specs: " & pathname & Chr(13) & Chr(10))
        Try
            ' A missing or unreadable designer file falls back to the defaults, so Load returns
            ' True either way.
            DiskSpecs = LoadSerializedObject(DesignerFile(DocPath))
        Catch ex As Exception
            SetDefaultSpecs()
        End Try
        ShowSpecs()
        Return True
    End Function

    Public Overrides Function Save() As Boolean
        ' Copy the controls into DiskSpecs before serializing.
        DiskSpecs.DiskType = editor.VirtualDiskTypeSelector.Text
        DiskSpecs.Sectors = editor.numericalSectors.Value
        DiskSpecs.Tracks = editor.numericalTracks.Value
        DiskSpecs.Sides = editor.numericalHeads.Value
        ' A path with no image yet, as after SaveAs to a new name, gets a disk created first from
        ' the control values just copied.
        If Not IO.File.Exists(DocPath) Then
            WriteNewDisk()
        End If
        SaveSerializedObject(DiskSpecs, DesignerFile(DocPath))
        DocChanged = False
        Return True
    End Function

    Public Overrides Function SaveAs() As Boolean
        Dim targ As String = GetTargetFolder(DocPath)
        Dim filter As String = "Virtual Disk|*.dsk|Virtual Disk|*.*"
        Dim title As String = "Save File (" & DocPath & ") As: "
        Using mydia As New SaveFileDialog With {.AddExtension = True, .Filter = filter, .InitialDirectory = targ, .Title = title, .FileName = IO.Path.GetFileName(DocPath)}
            Dim result As DialogResult = mydia.ShowDialog
            If result = Windows.Forms.DialogResult.OK Then
                ' DocPath must change before Save, because Save creates the image and writes the
                ' specs at DocPath.
                DocPath = mydia.FileName
                If Not Save() Then
                    Return False
                Else
                    DocPath = mydia.FileName
                    Return True
                End If
            Else
                Return False
            End If
        End Using
    End Function


    Public Overrides Function CloseProperly() As Boolean
        CloseProperly = True
        ' Each control is compared with its saved value; any mismatch marks the document changed
        ' even if DocChanged was clear.
        If CDbl(editor.numericalTracks.Value) <> DiskSpecs.Tracks Then
            DocChanged = True
        End If
        If CDbl(editor.numericalSectors.Value) <> DiskSpecs.Sectors Then
            DocChanged = True
        End If
        If CDbl(editor.numericalHeads.Value) <> DiskSpecs.Sides Then
            DocChanged = True
        End If
        If editor.VirtualDiskTypeSelector.Text <> DiskSpecs.DiskType Then
            DocChanged = True
        End If
        If DocChanged Then
            Dim msg As String = DocPath
            Dim mymsgbox As MsgBoxResult = MessageBox.Show(msg, "Save changes to this file?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' Cancel keeps the document open by returning False; Yes saves and then closes; No
            ' closes without saving.
            Select Case mymsgbox
                Case Is = MsgBoxResult.Cancel
                    CloseProperly = False
                Case Is = MsgBoxResult.Yes
                    Save()
            End Select
        End If
        ' The editor is disposed only when the close goes ahead, and errors from disposing are
        ' ignored.
        If CloseProperly Then
            Try
                editor.Dispose()
            Catch ex As Exception
            End Try
        End If
    End Function
    <System.ComponentModel.Category("Editor"), System.ComponentModel.Description("The background color of this editor")> _
    Public Overrides Property BackgroundColor() As Color
        Set(ByVal value As Color)
            ' The setter updates both the shared specs kept for this editor and the live control;
            ' the getter reads the control.
            Globals.SpecsForEditor(Me).BackgroundColor = value
            editor.BackColor = value
        End Set
        Get
            Return editor.BackColor
        End Get
    End Property
End Class
