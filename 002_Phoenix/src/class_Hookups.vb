Imports System.IO
Imports System.Xml
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Design
Imports System.Windows
Imports System.Windows.Forms
Imports System.Drawing.Design.UITypeEditor
Imports System.ComponentModel.TypeConverter
Imports DevExpress.Utils
#Region "Build Tools"

''' <summary>
''' Settings for one external program, marked Serializable so it can be stored as a whole .tool
''' file. Clone uses MemberwiseClone, which is a shallow copy, so a clone shares its
''' StringCollection instances with the original.
''' </summary>
<Serializable()> _
Public Class class_Tool
    Implements System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' Raised only through OnPropertyChanged.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Private _NickName As String
    Private _PathName As String
    Private _Syntax As String
    Private _Parser As String
    ''' <summary>
    ''' Both fields hold bare file names, because their property setters strip any directory with
    ''' Path.GetFileName.
    ''' </summary>
    Private _LexerSchemeFile, _SyntaxSettingsFile As String
    Private _EnvironmentVars As New StringCollection
    Private _Functions As New StringCollection
    Private _Role As String
    Private _Extra As String
    Private _Controls As New StringCollection
    Private _ObjectNames As New StringCollection
    Private _Extras As New StringCollection
    Private _Test As String

    Public Function Clone() As class_Tool
        Return MemberwiseClone()
    End Function
    ''' <summary>
    ''' Returns the nickname, so list and combo controls that show items through ToString display
    ''' it. The result is Nothing when no nickname is set.
    ''' </summary>
    Public Overrides Function toString() As String
        Return _NickName
    End Function
    ''' <summary>
    ''' Sets only the name, path and syntax fields. The collections start empty from their field
    ''' initializers, and the other strings stay Nothing.
    ''' </summary>
    Sub New(ByVal nickname As String, ByVal pathname As String, ByVal syntax As String)
        _NickName = nickname
        _PathName = pathname
        _Syntax = syntax
    End Sub

    <Description("The role of this tool.")> _
    Public Property Role() As String
        Get
            Return _Role
        End Get
        Set(ByVal value As String)
            _Role = value
        End Set
    End Property

    <Description("The reference nickname for this builder")> _
    Public Property Nickname() As String
        Get
            Return _NickName
        End Get
        Set(ByVal value As String)
            _NickName = value
        End Set
    End Property

    <Description("The pathname for this builder/program."), DisplayName("Pathname to Program")> _
    <EditorAttribute(GetType(FilteredFileNameEditor), GetType(UITypeEditor))> _
    Public Property Pathname() As String
        Get
            Return _PathName
        End Get
        Set(ByVal value As String)
            _PathName = value
        End Set
    End Property

    <Description("The folder where this tool is located"), Browsable(False)> _
    Public ReadOnly Property Folder() As String
        Get
            ' The path is resolved in steps. For example, with ToolsFolder C:\Tools and Pathname
            ' acme\acme.exe, s becomes C:\Tools\acme\acme.exe and the property returns
            ' C:\Tools\acme.
            Dim s As String = _PathName
            Try
                ' A Pathname that starts with a colon has no folder, so the property returns an
                ' empty string. If Pathname is Nothing, StartsWith throws, the Catch swallows it,
                ' and the GetFullPath call below then throws to the caller.
                If _PathName.StartsWith(":") Then Return ""
                If Not Path.IsPathRooted(_PathName) Then
                    s = Path.Combine(ToolsFolder, s)
                End If
            Catch ex As Exception

            End Try
            ' GetFullPath always yields a rooted path. Path.Combine returns its second argument
            ' unchanged when that argument is rooted, so this call gives the absolute folder
            ' whether Pathname was rooted or relative.
            Return Path.Combine(ToolsFolder, Path.GetDirectoryName(Path.GetFullPath(s)))
        End Get
    End Property

    ''' <summary>
    ''' Holds the command-line template. class_Tools.DefaultSyntax shows the brace-placeholder form
    ''' it uses.
    ''' </summary>
    <Description("Defines the arguments format for this program"), DisplayName("CLI Syntax")> _
    Public Property Arguments() As String
        Get
            Return _Syntax
        End Get
        Set(ByVal value As String)
            _Syntax = value
        End Set
    End Property


    ''' <summary>
    ''' The editor types are named by string, so the design-time assemblies are loaded only when the
    ''' grid opens the editor. Content visibility serializes the collection's items rather than the
    ''' collection reference.
    ''' </summary>
    <Category("Builder"), DisplayName("Automatic Functions"), RefreshProperties(RefreshProperties.All), _
     Description("Command-line switch definitions: Group#::Formal_Name::Switch::TrueOrFalse"), _
     EditorAttribute("System.Windows.Forms.Design.StringCollectionEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", _
                     "System.Drawing.Design.UITypeEditor, System.Drawing, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), _
      DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property Functions() As System.Collections.Specialized.StringCollection
        Get
            ' This fallback collection is not stored in the field. Items added to it are lost
            ' unless the caller assigns it back through the setter.
            If _Functions Is Nothing Then Return New StringCollection
            Return _Functions
        End Get
        Set(ByVal value As System.Collections.Specialized.StringCollection)
            _Functions = value
        End Set
    End Property

    <Category("Builder"), Description("Environment Variables used by this builder."), DisplayName("Environment Variables"), _
    EditorAttribute("System.Windows.Forms.Design.StringCollectionEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", _
                     "System.Drawing.Design.UITypeEditor, System.Drawing, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> _
    Public Property EnvironmentVars() As System.Collections.Specialized.StringCollection
        Get
            ' Same unstored fallback as Functions: an empty collection is returned while the field
            ' is Nothing.
            If _EnvironmentVars Is Nothing Then Return New StringCollection
            Return _EnvironmentVars
        End Get
        Set(ByVal value As System.Collections.Specialized.StringCollection)
            _EnvironmentVars = value
        End Set
    End Property

    <Category("Builder"), DisplayName("Suggested Object Files"), Description("Suggested object file names and extensions."), _
    EditorAttribute("System.Windows.Forms.Design.StringCollectionEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", _
                     "System.Drawing.Design.UITypeEditor, System.Drawing, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> _
    Public Property ObjectNames() As System.Collections.Specialized.StringCollection
        Get
            ' Same unstored fallback as Functions: an empty collection is returned while the field
            ' is Nothing.
            If _ObjectNames Is Nothing Then Return New StringCollection
            Return _ObjectNames
        End Get
        Set(ByVal value As System.Collections.Specialized.StringCollection)
            _ObjectNames = value
        End Set
    End Property


    <Description("The lexer scheme file for this builder."), DisplayName("Lexer Scheme File")> _
    <EditorAttribute(GetType(FilteredLexerSchemeEditor), GetType(UITypeEditor))> _
    Public Property LexerSchemeFile() As String
        Get
            Dim empty As String = ""
            ' VB string comparison treats Nothing as equal to "", so both give an empty result.
            ' Any non-empty name is greater than "" and is returned without a directory.
            If _LexerSchemeFile > empty Then Return Path.GetFileName(_LexerSchemeFile)
            Return empty
        End Get
        Set(ByVal value As String)
            ' Only the file name survives. A scheme picked from outside SyntaxSchemesFolder keeps
            ' its name but loses its folder.
            _LexerSchemeFile = Path.GetFileName(value)
        End Set
    End Property


    <Description("The syntax settings file for this builder."), DisplayName("Code Editor Settings File")> _
      <EditorAttribute(GetType(FilteredSyntaxSettingsEditor), GetType(UITypeEditor))> _
    Public Property EditorSettingsFile() As String
        Get
            Dim empty As String = ""
            If _SyntaxSettingsFile > empty Then Return Path.GetFileName(_SyntaxSettingsFile)
            Return empty
        End Get
        Set(ByVal value As String)
            ' Keeps just the file name. The editor's dialog starts in SyntaxSettingsFolder.
            _SyntaxSettingsFile = Path.GetFileName(value)
        End Set
    End Property

    ' Raise the PropertyChanged event when a property has changed. 
    Protected Sub OnPropertyChanged(ByVal name As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(name))
    End Sub

    ''' <summary>
    ''' A modal editor that opens a file dialog for the lexer scheme. Each editor instance keeps one
    ''' OpenFileDialog, so settings from the last pick carry over to the next edit.
    ''' </summary>
    Public Class FilteredLexerSchemeEditor
        Inherits System.Drawing.Design.UITypeEditor
        Dim ofd As New OpenFileDialog
        Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As [Object]) As [Object]
            ' When the current value is Nothing, value.ToString throws. The Catch lets the dialog
            ' open anyway with the file name left from the previous pick.
            Try
                ofd.DefaultExt = "xml"
                ofd.AddExtension = True

                ofd.AutoUpgradeEnabled = True
                ofd.CheckPathExists = True
                ofd.CheckFileExists = True
                ofd.InitialDirectory = SyntaxSchemesFolder
                ofd.FileName = value.ToString
            Catch ex As Exception

            End Try

            ' Set outside the Try so the filter applies even when setting the initial name failed.
            ofd.Filter = "Lexer Scheme Files|*.xml|Any Files|*.*"
            If ofd.ShowDialog() = DialogResult.OK Then
                ' Returns the full path; the LexerSchemeFile setter then reduces it to the file
                ' name.
                Return ofd.FileName
            End If
            ' On cancel, the base EditValue hands back the unchanged value.
            Return MyBase.EditValue(context, provider, value)

        End Function
    End Class

    ''' <summary>
    ''' The same modal file picker, limited to xml settings files and started in
    ''' SyntaxSettingsFolder.
    ''' </summary>
    Public Class FilteredSyntaxSettingsEditor
        Inherits System.Drawing.Design.UITypeEditor
        Dim ofd As New OpenFileDialog
        Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As [Object]) As [Object]
            Try
                ofd.DefaultExt = "xml"
                ofd.AddExtension = True

                ofd.AutoUpgradeEnabled = True
                ofd.CheckPathExists = True
                ofd.CheckFileExists = True
                ofd.InitialDirectory = SyntaxSettingsFolder
                ofd.FileName = value.ToString
            Catch ex As Exception

            End Try

            ofd.Filter = "Syntax Settings Files|*.xml|Any Files|*.*"
            If ofd.ShowDialog() = DialogResult.OK Then
                Return ofd.FileName
            End If
            Return MyBase.EditValue(context, provider, value)

        End Function
    End Class

    ''' <summary>
    ''' Picks the program file. Unlike the two xml pickers, its result is stored as a full path,
    ''' because the Pathname setter does not strip it.
    ''' </summary>
    Public Class FilteredFileNameEditor
        Inherits System.Drawing.Design.UITypeEditor
        Dim ofd As New OpenFileDialog
        Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As [Object]) As [Object]
            Try
                ofd.DefaultExt = "exe"
                ofd.AddExtension = True

                ofd.AutoUpgradeEnabled = True
                ofd.CheckPathExists = True
                ofd.CheckFileExists = True
                ofd.InitialDirectory = ToolsFolder
                ofd.FileName = value.ToString
            Catch ex As Exception

            End Try

            ' Offers .exe and .com programs first, with a fallback to any file.
            ofd.Filter = "Program Files|*.exe;*.com|Any Files|*.*"
            If ofd.ShowDialog() = DialogResult.OK Then
                Return ofd.FileName
            End If
            Return MyBase.EditValue(context, provider, value)

        End Function
    End Class
End Class

''' <summary>
''' The whole toolset. ToolBox is an untyped ArrayList, so each For Each over it casts elements to
''' class_Tool.
''' </summary>
<Serializable()> _
Public Class class_Tools
    Public ToolBox As New ArrayList
    ''' <summary>
    ''' Template that Arguments can copy; the quotes around the in placeholder keep a path with
    ''' spaces as one argument.
    ''' </summary>
    Public DefaultSyntax As String = "{auto} {switches} ""{in}"""
    Public Sub Clear()
        ToolBox.Clear()
    End Sub
    ''' <summary>
    ''' Compares names in lower case, so the match ignores case. With duplicate nicknames the first
    ''' entry wins. It returns Nothing when nothing matches or when a cast or a Nothing name throws
    ''' inside the loop.
    ''' </summary>
    Public Function FindByName(ByVal buildername As String) As class_Tool
        Try
            For Each b As class_Tool In ToolBox
                If b.Nickname.ToLower = buildername.ToLower Then
                    Return b
                End If
            Next
        Catch ex As Exception

        End Try

        Return Nothing
    End Function
    ''' <summary>
    ''' Duplicate nicknames are accepted here.
    ''' </summary>
    Public Sub Add(ByVal ctr As class_Tool)
        ToolBox.Add(ctr)
        'no save until changes are applied
    End Sub
    ''' <summary>
    ''' Returns False only when the list is empty. An index outside the range makes RemoveAt throw
    ''' ArgumentOutOfRangeException to the caller.
    ''' </summary>
    Public Function RemoveAtIndex(ByVal index As Integer) As Boolean
        Dim result As Boolean = False
        If ToolBox.Count > 0 Then
            ToolBox.RemoveAt(index)
            result = True
        End If
        Return result
    End Function
    ''' <summary>
    ''' Replaces the list with every *.tool file found in ToolsFolder and its subfolders. There is
    ''' no per-file Try, so one failing load stops the loop and keeps the tools added before it.
    ''' </summary>
    Public Sub LoadTools()
        ToolBox.Clear()
        Dim files() As String = Directory.GetFiles(ToolsFolder, "*.tool", SearchOption.AllDirectories)
        Dim filepath As String
        Dim newtool As class_Tool
        For Each filepath In files
            newtool = LoadSerializedObject(filepath)
            ToolBox.Add(newtool)
        Next
    End Sub
    ''' <summary>
    ''' A recursive loader that, unlike LoadTools, does not clear the list first. It loads a
    ''' folder's own files before descending into its subfolders and shows each path in a message
    ''' box before loading it.
    ''' </summary>
    Public Sub PopulateToolBox(ByVal dir As String)
        Dim files() As String = Nothing
        Dim content As String = String.Empty
        Dim folder As String = String.Empty
        files = Directory.GetFiles(dir)
        If files.Length <> 0 Then
            For Each direntry As String In files
                Dim filename As String = Path.GetFileName(direntry)
                ' EndsWith is case-sensitive here, so a file ending in .TOOL is skipped.
                If filename.EndsWith(".tool") Then
                    Try
                        Dim builderpath As String = Path.Combine(dir, filename)
                        MsgBox(builderpath)
                        Dim newtool As class_Tool = LoadSerializedObject(builderpath)
                        ToolBox.Add(newtool)
                    Catch ex As Exception

                    End Try

                End If
            Next
        End If
        Dim subdirs() As String = Directory.GetDirectories(dir)
        If subdirs.Length <> 0 Then
            For Each direntry As String In subdirs
                PopulateToolBox(direntry)
            Next
        End If
    End Sub
    Public Sub Save()
        ' A failure writing ToolsFile is ignored, and the per-tool files are still written
        ' afterwards.
        Try
            'save the toolset file
            SaveSerializedObject(ToolBox, ToolsFile)
        Catch ex As Exception

        End Try
        'save the individual builder files
        For Each t As class_Tool In ToolBox
            Try
                ' A rooted Pathname replaces ToolsFolder here, and a relative one is placed
                ' under it. For example, Pathname "acme\acme.exe" with Nickname "ACME" writes
                ' ToolsFolder\acme\ACME.tool. A tool whose program lies outside ToolsFolder
                ' keeps its .tool file in ToolsFolder, where LoadTools finds it again.
                Dim pth As String = Path.Combine(ToolsFolder, t.Pathname)
                Dim p As String = Path.GetDirectoryName(pth)
                ' StartsWith is case-sensitive, so a rooted path inside ToolsFolder that is
                ' spelled with different letter case also falls back to ToolsFolder.
                If Not p.StartsWith(ToolsFolder) Then p = ToolsFolder
                Directory.CreateDirectory(p)
                Dim n As String = t.Nickname
                ' Tools without a nickname, or with the same nickname in the same folder, share
                ' one file name, so the last one saved overwrites the others.
                If n = "" Then
                    n = "unnamed"
                End If
                Dim fn As String = Path.Combine(p, n & ".tool")
                SaveSerializedObject(t, fn)
            Catch ex As Exception

            End Try

        Next
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return ToolBox.Count
        End Get
    End Property
End Class


#End Region
#Region "Create Virtual Disk"


''' <summary>
''' Disk-image settings. Every field is a string or a value type, so the shallow MemberwiseClone
''' gives a copy whose fields can change independently.
''' </summary>
<Serializable()> _
Public Class class_VirtualDiskSpecs
    Implements ICloneable
    Private _disktype As String
    Private _sides As Integer
    Private _tracks As Integer
    Private _sectors As Integer
    Private _eraseoneachbuild As Boolean


    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone
    End Function

    ''' <summary>
    ''' With DiskType d64, diskname test.d64, thefile C:\b\boot.bin and filter C64, the arguments
    ''' become: put d64 "OutputFolder\test.d64" "C:\b\boot.bin" "boot.bin" C64. Every path is
    ''' quoted, but the filter is appended as is.
    ''' </summary>
    Public Sub Put(ByVal diskname As String, ByVal thefile As String, ByVal filter As String)
        Dim proggie As String = Path.Combine(ToolsFolder, "imgtool.exe")

        'put d64
        'put test.d64 bootsector.bin 'bootsector.bin' C64
        Dim args As String = "put " & DiskType & " " & """" & Path.Combine(Project.OutputFolder, diskname) & """" & " " & """" & thefile & """" & " " & """" & Path.GetFileName(thefile) & """" & " " & filter
        Dim run As New class_IntegratedProcess
        With run
            .UseShellExecute = False
            .Program = proggie
            .Args = args
        End With
        run.Launch()
    End Sub
    Public Property DiskType() As String
        Get
            Return _disktype
        End Get
        Set(ByVal value As String)
            _disktype = value
        End Set
    End Property
    ''' <summary>
    ''' Exposed as text but stored as an Integer. The setter converts implicitly, so "2" stores 2,
    ''' "2.5" rounds to even and stores 2, and non-numeric text throws InvalidCastException. The
    ''' getter returns digits, or "0" when unset.
    ''' </summary>
    Public Property Sides() As String
        Get
            Return _sides
        End Get
        Set(ByVal value As String)
            _sides = value
        End Set
    End Property
    ''' <summary>
    ''' Same text-to-Integer conversion as Sides.
    ''' </summary>
    Public Property Tracks() As String
        Get
            Return _tracks
        End Get
        Set(ByVal value As String)
            _tracks = value
        End Set
    End Property
    ''' <summary>
    ''' Same text-to-Integer conversion as Sides.
    ''' </summary>
    Public Property Sectors() As String
        Get
            Return _sectors
        End Get
        Set(ByVal value As String)
            _sectors = value
        End Set
    End Property
    Public Property EraseOnEachBuild() As Boolean
        Get
            Return _eraseoneachbuild
        End Get
        Set(ByVal value As Boolean)
            _eraseoneachbuild = value
        End Set
    End Property
End Class


#End Region
