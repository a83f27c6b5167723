' Hosts a bitmap font editor control as a document editor and keeps a small designer settings
' object beside each font file. Load reads the font through the control, then tries to read the
' matching settings file and applies its row width to the width spinner. Save writes the font,
' then copies the spinner value back into the settings and writes the settings file. The control's
' Modified event sets DocChanged, which Load and Save clear and CloseProperly checks before
' closing.
#Region " Imports "

Imports System.IO
Imports System.Web.HttpUtility
Imports System.ComponentModel

#End Region
Public Class SuperClass_BitmapFont
    Inherits SubClass_MyBase

#Region " Members "

    Friend WithEvents editor As New Control_BitmapFont
    ''' <summary>
    ''' Settings kept next to the font; Load replaces this with the deserialized copy and Save
    ''' writes it out.
    ''' </summary>
    Dim DesignerSpecs As New class_BitmapFontDesigner

#End Region

#Region " New "

    ''' <summary>
    ''' Configures the control with a Fontbytes value of 16 and the background color from the file
    ''' specs, and docks it to fill its host.
    ''' </summary>
    Public Sub New(ByVal specs As Class_FileSpecs)

        MyBase.New(specs)

        With editor
            .Fontbytes = 16
            .BackColor = specs.BackgroundColor
            .Dock = DockStyle.Fill
        End With

    End Sub

#End Region

#Region " Properties "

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

#Region " Overrides "

    Public Overrides Sub CutSelection()
        MyBase.CutSelection()

    End Sub

    Public Overrides Sub CopySelection()
        MyBase.CopySelection()

    End Sub
    Public Overrides Sub PasteSelection()

        If Clipboard.ContainsImage Then

        End If

        MyBase.PasteSelection()

    End Sub

#End Region

#Region"Utilites"
    ''' <summary>
    ''' Encodes the bitmap in the format it was loaded from (RawFormat) into a memory stream and
    ''' returns the stream's bytes.
    ''' </summary>
    Public Shared Function BitmapToBytes(ByVal value As Bitmap) As Byte()
        Dim ms As New System.IO.MemoryStream()
        value.Save(ms, value.RawFormat)
        Return ms.ToArray()
    End Function
#End Region

    Public Overrides Function Load(ByVal fpath As String) As Boolean
        ' DocPath is taken even if the control fails to load, but DocChanged is cleared only on
        ' success.
        Dim result As Boolean = editor.Load(fpath)
        DocPath = fpath
        If result Then DocChanged = False

        'Load to the designer.
        Try
            ' The settings file path is derived from the font path by DesignerFile. A failure
            ' reading or applying it is swallowed, so Load's result depends only on the font
            ' itself.
            DesignerSpecs = LoadSerializedObject(DesignerFile(DocPath))

            'load the settings to designer
            editor.FontWidthSpinner.Value = DesignerSpecs.BitsPerRow
        Catch : Dim newSpecs As New class_BitmapFontDesigner : End Try

        Return result

    End Function

    ''' <summary>
    ''' The return value is False, and a message shown, if either the font file or the settings file
    ''' cannot be written.
    ''' The settings file is written even when the font save fails.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim result As Boolean = editor.Save(DocPath)

        ' Only BitsPerRow is refreshed from the UI before serializing; the other settings are
        ' written as they were loaded.
        DesignerSpecs.BitsPerRow = editor.FontWidthSpinner.Value

        'Save designer settings
        Try : SaveSerializedObject(DesignerSpecs, DesignerFile(DocPath))
        Catch ex As Exception : result = False : End Try

        If result Then DocChanged = False Else MsgBox("There was a problem saving the file: " & DocPath)
        Return result
    End Function

    Public Overrides Function SaveAs() As Boolean

        Dim InitDirectory As String = GetTargetFolder(DocPath)
        Dim Filter As String
        Dim Title As String = "Save Image (" & DocPath & ") As: "

        ' The filter accepts any name, and the full file name including its extension is offered
        ' as the default.
        Filter = "Bitmap Font|*.*"

        Using dialog As New SaveFileDialog
            dialog.AddExtension = True
            dialog.Filter = Filter
            dialog.InitialDirectory = InitDirectory
            dialog.Title = Title
            dialog.FileName = System.IO.Path.GetFileName(DocPath)
            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                DocPath = dialog.FileName
                Return Save()
            Else
                Return False
            End If
        End Using

    End Function

    ''' <summary>
    ''' Cancel keeps the editor open. Yes saves and closes only if Save succeeds. No closes
    ''' without saving.
    ''' </summary>
    Public Overrides Function CloseProperly() As Boolean

        'Check file before closing.
        Dim okToClose As Boolean = True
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
            ' Disposes the whole hosted control once closing is agreed; errors from disposing are
            ' ignored.
            Try : editor.Dispose()
            Catch ex As Exception : End Try
        End If

        Return okToClose
    End Function

#Region " Event Handlers "


    ''' <summary>
    ''' Every modification the control reports marks the document changed, which drives the prompt
    ''' in CloseProperly.
    ''' </summary>
    Private Sub _modified() Handles editor.Modified
        DocChanged = True
    End Sub

#End Region

#Region " BackColor Property "

    <Category("Editor")> _
    <Description("The background color of this editor")> _
    Public Overrides Property BackgroundColor() As System.Drawing.Color
        Get
            Return editor.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            SpecsForEditor(Me).BackgroundColor = Value
            editor.BackColor = Value
        End Set
    End Property

#End Region


#Region " DocFont "

    ''' <summary>
    ''' Hidden from property grids by Browsable(False). Setting it applies the font and repaints,
    ''' ignoring any error from the control.
    ''' </summary>
    <Browsable(False)> _
    <Category("Editor")> _
    Public Overrides Property DocFont As System.Drawing.Font
        Get
            Return editor.Font
        End Get
        Set(value As System.Drawing.Font)
            Try
                editor.Font = value
                editor.Refresh()
            Catch : End Try
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Marked Serializable for the SaveSerializedObject and LoadSerializedObject calls in Save and
    ''' Load.
    ''' </summary>
    <Serializable()> _
    Public Class class_BitmapFontDesigner
        Implements ICloneable

        Dim _bitsperrow As Byte
        Public Property BitsPerRow As Byte
            Get
                Return _bitsperrow
            End Get
            Set(value As Byte)
                _bitsperrow = value
            End Set
        End Property

        Dim _rowsperchar As Byte
        Public Property RowsPerChar As Byte
            Get
                Return _rowsperchar
            End Get
            Set(value As Byte)
                _rowsperchar = value
            End Set
        End Property

        Dim _saveinverted As Boolean
        Public Property SaveInverted As Boolean
            Get
                Return _saveinverted
            End Get
            Set(value As Boolean)
                _saveinverted = value
            End Set
        End Property

        Dim _savecontrolcharacters As Boolean
        Public Property SaveControlCharacters As Boolean
            Get
                Return _savecontrolcharacters
            End Get
            Set(value As Boolean)
                _savecontrolcharacters = value
            End Set
        End Property

        ''' <summary>
        ''' MemberwiseClone gives an independent copy here because every field is a Byte or Boolean
        ''' value.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return MemberwiseClone()
        End Function
    End Class

End Class
