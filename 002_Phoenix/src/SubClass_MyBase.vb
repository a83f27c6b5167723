' Defines the abstract base for every document editor, holding one file's build settings, its
' editor settings and default editing behavior, plus nested TypeConverters that fill PropertyGrid
' drop-downs. The constructor copies a Class_FileSpecs into the properties, and setting Builder
' fires the ChangeLexerScheme and ChangeSyntaxSettings hooks that subclasses override. Cut, paste,
' delete, undo and redo mark the document changed through DocChanged, and cut, copy, paste and
' delete also play a sound. Subclasses must supply Load, Save, SaveAs and CloseProperly, and
' override the empty editor methods they support. The converters build their lists on demand from
' the toolbox, application settings, the active editor or the project's file specs.
Imports System.ComponentModel

Public MustInherit Class SubClass_MyBase

    ''' <summary>
    ''' Copied from the specs in the constructor and not read anywhere else in this class.
    ''' </summary>
    Public Stage As Integer = 0
    ''' <summary>
    ''' Set to True by the mutating edit commands below; nothing in this class ever resets it, so
    ''' clearing it after a save is left to the subclass.
    ''' </summary>
    Public DocChanged As Boolean = False
    Public ClassName As String

    ''' <summary>
    ''' Every value passes through its property setter, so Functions and ObjectFunctions go through
    ''' DeepCopyStringCollection and Builder fires the lexer and syntax hooks during construction.
    ''' Those overridden hooks therefore run before the derived constructor body has run, and must
    ''' not rely on state that body sets up.
    ''' </summary>
    Public Sub New(ByVal specs As Class_FileSpecs)

        With Me
            .Stage = specs.Stage
            .ClassName = specs.ClassName
            .Action = specs.Action
            ' This assignment calls ChangeLexerScheme and then ChangeSyntaxSettings on the derived
            ' class.
            .Builder = specs.Builder
            .Functions = specs.Functions
            .Switches = specs.Switches
            .Object = specs.Object
            .ObjectAction = specs.ObjectAction
            .ObjectBuilder = specs.ObjectBuilder
            .ObjectFunctions = specs.ObjectFunctions
            .ObjectSwitches = specs.ObjectSwitches
            .ObjectObject = specs.ObjectObject
            .TargetImage = specs.TargetImage
            .TargetImageFunctions = specs.TargetImageFunctions
        End With
    End Sub
#Region "Shared Functions"

    ''' <summary>
    ''' Picks the solution folder of the open project as the fallback, or Globals.ProjectsFolder
    ''' when no project is loaded, and hands that fallback and the path to
    ''' Main.GetParentFolderOrDefault.
    ''' </summary>
    Public Function GetTargetFolder(ByVal path As String) As String

        Dim fallbackFolder As String = Globals.ProjectsFolder
        If Project IsNot Nothing Then
            fallbackFolder = Project.SolutionFolder
        End If

        Return Main.GetParentFolderOrDefault(path, fallbackFolder)
    End Function

#End Region
#Region "Playing Sounds"

    ''' <summary>
    ''' Each sound method uses AudioPlayMode.Background, so the call returns at once and the sound
    ''' plays while the edit goes on.
    ''' </summary>
    Public Sub sound_scissors()
        My.Computer.Audio.Play(My.Resources.audio_scissors, AudioPlayMode.Background)
    End Sub

    Public Sub sound_paste()
        My.Computer.Audio.Play(My.Resources.audio_paste, AudioPlayMode.Background)
    End Sub

    Public Sub sound_delete()
        My.Computer.Audio.Play(My.Resources.audio_chew, AudioPlayMode.Background)
    End Sub

    Public Sub sound_copy()
        My.Computer.Audio.Play(My.Resources.audio_snapshot, AudioPlayMode.Background)
    End Sub
#End Region
#Region "Global Properties"

    ''' <summary>
    ''' Hidden from the PropertyGrid. The base returns Nothing, so callers must handle Nothing for
    ''' any editor type that does not override it.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property Control As System.Windows.Forms.Control
        Get
            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' Likewise Nothing by default; an override names the control that should receive keyboard
    ''' focus.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property FocusControl As System.Windows.Forms.Control
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Nothing means the editor contributes no ribbon page of its own.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property RibbonPage As DevExpress.XtraBars.Ribbon.RibbonPage
        Get
            Return Nothing
        End Get
    End Property

#End Region
#Region "Document-type-specific Properties"

    Private _ClassName As String
    Private _Action As String
    Private _Builder As String
    Private _Functions As System.Collections.Specialized.StringCollection
    Private _Switches As String
    Private _Object As String
    Private _ObjectAction As String
    Private _ObjectBuilder As String
    Private _ObjectFunctions As System.Collections.Specialized.StringCollection
    Private _ObjectSwitches As String
    Private _ObjectObject As String

    ''' <summary>
    ''' Public, so outside code can write it directly, skipping the TargetImage property; the setter
    ''' has no side effects, so the effect is the same.
    ''' </summary>
    Public _TargetImage As String
    Public _TargetImageFunctions As String
    Private _EnvironmentVars As String

    ''' <summary>
    ''' The "Alpha" category groups the settings for turning the source file into its first object;
    ''' "Beta" groups the settings for processing that object further.
    ''' </summary>
    <System.ComponentModel.TypeConverterAttribute(GetType(BuilderNameConverter))> _
    <System.ComponentModel.Category("Alpha")> _
    <System.ComponentModel.Description("Name of the builder used to process the source file into an object file")> _
    Public Overridable Property Builder As String
        Get
            Return _Builder
        End Get
        Set(ByVal value As String)
            _Builder = value
            ChangeLexerScheme()
            ChangeSyntaxSettings()
        End Set
    End Property

    <System.ComponentModel.Category("Alpha")> _
    <System.ComponentModel.Editor(GetType(FunctionsSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.Description("Automated command-line functions")> _
    Public Property Functions As System.Collections.Specialized.StringCollection
        Get
            Return _Functions
        End Get
        Set(ByVal value As System.Collections.Specialized.StringCollection)
            _Functions = DeepCopyStringCollection(value)
        End Set
    End Property

    ''' <summary>
    ''' The drop-down lists the file names of the project's Disk documents, as gathered by
    ''' TargetImageConverter.
    ''' </summary>
    <System.ComponentModel.TypeConverterAttribute(GetType(TargetImageConverter))> _
    <System.ComponentModel.Category("Disk")> _
    <System.ComponentModel.Description("Target Image")> _
    Public Overridable Property TargetImage As String
        Get
            Return _TargetImage
        End Get
        Set(ByVal value As String)
            _TargetImage = value
        End Set
    End Property

    ''' <summary>
    ''' Offers the entries of My.Settings.DiskFileTypes through DiskFileTypeConverter, and free text
    ''' is still accepted.
    ''' </summary>
    <System.ComponentModel.Category("Disk")> _
    <System.ComponentModel.TypeConverterAttribute(GetType(DiskFileTypeConverter))> _
    <System.ComponentModel.Description("Target Image Functions")> _
    Public Overridable Property TargetImageFunctions As String
        Get
            Return _TargetImageFunctions
        End Get
        Set(ByVal value As String)
            _TargetImageFunctions = value
        End Set
    End Property

    <System.ComponentModel.Description("Custom switches passed to the builder program")> _
    <System.ComponentModel.Category("Alpha")> _
    Public Property Switches As String
        Get
            Return _Switches
        End Get
        Set(ByVal value As String)
            _Switches = value
        End Set
    End Property

    ''' <summary>
    ''' The brackets escape the keyword Object so that it can serve as a property name; DisplayName
    ''' keeps the grid label plain.
    ''' </summary>
    <System.ComponentModel.DisplayName("Object")> _
    <System.ComponentModel.Category("Alpha")> _
    <System.ComponentModel.TypeConverterAttribute(GetType(ObjectConverter))> _
    <System.ComponentModel.Description("Name of the object file produced from this source file")> _
    Public Property [Object] As String
        Get
            Return _Object
        End Get
        Set(ByVal value As String)
            _Object = value
        End Set
    End Property

    ''' <summary>
    ''' DisplayName "Object" in the Beta category mirrors the Alpha Object property, so the two
    ''' groups show matching labels.
    ''' </summary>
    <System.ComponentModel.Category("Beta")> _
    <System.ComponentModel.TypeConverterAttribute(GetType(ObjectObjectConverter))> _
    <System.ComponentModel.DisplayName("Object")> _
    <System.ComponentModel.Description("Name of the object file produced from the alpha object")> _
    Public Property ObjectObject As String
        Get
            Return _ObjectObject
        End Get
        Set(ByVal value As String)
            _ObjectObject = value
        End Set
    End Property

    ''' <summary>
    ''' Same converter as Builder, so both stages choose from the same toolbox list, but changing
    ''' this one does not touch lexer or syntax settings.
    ''' </summary>
    <System.ComponentModel.Category("Beta")> _
    <System.ComponentModel.Description("Name of the builder used to process the alpha object file into the beta object file")> _
    <System.ComponentModel.TypeConverterAttribute(GetType(BuilderNameConverter))> _
    <System.ComponentModel.DisplayName("Builder")> _
    Public Overridable Property ObjectBuilder As String
        Get
            Return _ObjectBuilder
        End Get
        Set(ByVal value As String)
            _ObjectBuilder = value
        End Set
    End Property

    <System.ComponentModel.Description("Custom switches passed to the builder program.")> _
    <System.ComponentModel.Category("Beta")> _
    <System.ComponentModel.DisplayName("Switches")> _
    Public Property ObjectSwitches As String
        Get
            Return _ObjectSwitches
        End Get
        Set(ByVal value As String)
            _ObjectSwitches = value
        End Set
    End Property

    ''' <summary>
    ''' Stored through DeepCopyStringCollection, the same way as Functions.
    ''' </summary>
    <System.ComponentModel.Editor(GetType(FunctionsSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.Category("Beta")> _
    <System.ComponentModel.DisplayName("Functions")> _
    <System.ComponentModel.Description("Automated command-line functions")> _
    Public Property ObjectFunctions As System.Collections.Specialized.StringCollection
        Get
            Return _ObjectFunctions
        End Get
        Set(ByVal value As System.Collections.Specialized.StringCollection)
            _ObjectFunctions = DeepCopyStringCollection(value)
        End Set
    End Property

    ''' <summary>
    ''' Alpha and Beta actions share BuildActionConverter, so both offer the same BuildActions list.
    ''' </summary>
    <System.ComponentModel.TypeConverterAttribute(GetType(BuildActionConverter))> _
    <System.ComponentModel.DisplayName("Action")> _
    <System.ComponentModel.Description("Initial build action to take on this file")> _
    <System.ComponentModel.Category("Alpha")> _
    Public Overridable Property Action As String
        Get
            Return _Action
        End Get
        Set(ByVal value As String)
            _Action = value
        End Set
    End Property

    <System.ComponentModel.Category("Beta")> _
    <System.ComponentModel.TypeConverterAttribute(GetType(BuildActionConverter))> _
    <System.ComponentModel.DisplayName("Action")> _
    <System.ComponentModel.Description("Build action to take on the object file")> _
    Public Overridable Property ObjectAction As String
        Get
            Return _ObjectAction
        End Get
        Set(ByVal value As String)
            _ObjectAction = value
        End Set
    End Property

#End Region
#Region "Document-type-specific Methods"

    ''' <summary>
    ''' Empty hooks called from the Builder setter; editors with syntax highlighting override them
    ''' to match the chosen builder.
    ''' </summary>
    Public Overridable Sub ChangeLexerScheme()

    End Sub

    Public Overridable Sub ChangeSyntaxSettings()

    End Sub

#End Region
#Region "Shared Properties"
    Private _BackgroundColor As System.Drawing.Color

    ''' <summary>
    ''' Each instance creates its own printing objects; WithEvents lets subclasses attach handlers
    ''' to them with Handles clauses.
    ''' </summary>
    Friend WithEvents PageSettings1 As New System.Drawing.Printing.PageSettings
    Friend WithEvents PageSetupDialog1 As New System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As New System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As New System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As New System.Windows.Forms.PrintPreviewDialog

    Public _DocPath As String
    Private _DocFont As System.Drawing.Font
    Private _DocName As String

    Private _LineTerminator As String

    <System.ComponentModel.Category("Editor")> _
    Public Overridable Property DocFont As System.Drawing.Font
        Get
            Return _DocFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            _DocFont = value
        End Set
    End Property

    <System.ComponentModel.Category("Editor")> _
    Public Overridable Property BackgroundColor As System.Drawing.Color
        Get
            Return _BackgroundColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            _BackgroundColor = value
        End Set
    End Property

    ''' <summary>
    ''' Derived from the path rather than stored, so "C:\src\main.asm" gives "main.asm" and a path
    ''' of Nothing gives Nothing.
    ''' </summary>
    <System.ComponentModel.Description("Name of this document")> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("Editor")> _
    <System.ComponentModel.ReadOnly(True)> _
    Public Overridable ReadOnly Property DocName As String
        Get
            Return IO.Path.GetFileName(_DocPath)
        End Get
    End Property

    ''' <summary>
    ''' ReadOnly(True) only locks the field in the PropertyGrid; code can still set the path through
    ''' this setter.
    ''' </summary>
    <System.ComponentModel.Description("Full path to this document")> _
    <System.ComponentModel.ReadOnly(True)> _
    <System.ComponentModel.Category("Editor")> _
    Public Property DocPath As String
        Get
            Return _DocPath
        End Get
        Set(ByVal value As String)
            _DocPath = value
        End Set
    End Property

    ''' <summary>
    ''' The drop-down offers the entries of My.Settings.LineTerminators, and any other string may be
    ''' typed.
    ''' </summary>
    <System.ComponentModel.Description("How lines are terminated")> _
    <System.ComponentModel.Category("Editor")> _
    <System.ComponentModel.TypeConverterAttribute(GetType(LineTerminatorConverter))> _
    <System.ComponentModel.DisplayName("End Of Line")> _
    Public Overridable Property LineTerminator As String
        Get
            Return _LineTerminator
        End Get
        Set(ByVal value As String)
            _LineTerminator = value
        End Set
    End Property

#End Region
#Region "Editor Methods"

    ''' <summary>
    ''' The print and search commands below do nothing in the base, so an editor without an override
    ''' silently ignores the command.
    ''' </summary>
    Public Overridable Sub PageSetupDialog()

    End Sub

    Public Overridable Sub PrintDialog()

    End Sub

    Public Overridable Sub PrintPreviewDialog()

    End Sub

    <ComponentModel.Description("Search for text within this document")> _
    Public Overridable Sub Find()

    End Sub

    Public Overridable Sub Replace()

    End Sub

    Public Overridable Sub SelectAll()

    End Sub

    ''' <summary>
    ''' An override that skips MyBase.CutSelection also loses the sound and the DocChanged flag; the
    ''' same holds for paste and delete.
    ''' </summary>
    Public Overridable Sub CutSelection()
        sound_scissors()
        DocChanged = True
    End Sub

    ''' <summary>
    ''' Copying leaves the document unchanged, so only the sound plays and DocChanged keeps its
    ''' value.
    ''' </summary>
    Public Overridable Sub CopySelection()
        sound_copy()
    End Sub

    Public Overridable Sub PasteSelection()
        sound_paste()
        DocChanged = True
    End Sub

    Public Overridable Sub DeleteSelection()
        sound_delete()
        DocChanged = True
    End Sub

    ''' <summary>
    ''' Undo and Redo set the flag whether or not anything was undone, so an empty undo still marks
    ''' the document changed.
    ''' </summary>
    Public Overridable Sub Undo()
        DocChanged = True
    End Sub

    Public Overridable Sub Redo()
        DocChanged = True
    End Sub

#End Region
#Region "Abstract Methods"

    ''' <summary>
    ''' Each abstract member returns a Boolean success result that the caller checks.
    ''' </summary>
    Public MustOverride Function Load(ByVal path As String) As Boolean

    Public MustOverride Function SaveAs() As Boolean

    Public MustOverride Function Save() As Boolean
    Public MustOverride Function CloseProperly() As Boolean
#End Region

#Region "Custom Type Converters"

    ''' <summary>
    ''' Supported True with Exclusive False gives a drop-down that still accepts typed text; each
    ''' toolbox entry appears through its string conversion.
    ''' </summary>
    Public Class BuilderNameConverter
        Inherits System.ComponentModel.StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return False
        End Function

        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Tools.ToolBox is handed over as the ICollection that StandardValuesCollection
            ' requires.
            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(Tools.ToolBox)

        End Function
    End Class
    Public Class BuildActionConverter
        Inherits System.ComponentModel.StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Return True to indicate that object has a list of
            ' standard, selectable values.
            Return True
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Return False to indicate that list shown in 
            ' drop-down for object property is not an exclusive
            ' list of possible values, but a recommended list.
            Return False
        End Function

        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Return a StandardValuesCollection that holds a 
            ' list of recommended/suggested values.
            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(BuildActions)
        End Function
    End Class
    Public Class DiskFileTypeConverter
        Inherits System.ComponentModel.StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Return True to indicate that object has a list of
            ' standard, selectable values.
            Return True
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Return False to indicate that list shown in 
            ' drop-down for object property is not an exclusive
            ' list of possible values, but a recommended list.
            Return False
        End Function

        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Return a StandardValuesCollection that holds a 
            ' list of recommended/suggested values.
            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(My.Settings.DiskFileTypes)
        End Function

    End Class
    Public Class FileDialogConverter
        Inherits System.ComponentModel.StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Return True to indicate that object has a list of
            ' standard, selectable values.
            Return True
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Return False to indicate that list shown in 
            ' drop-down for object property is not an exclusive
            ' list of possible values, but a recommended list.
            Return False
        End Function

        ''' <summary>
        ''' Every request for standard values opens a modal file dialog; if it is cancelled,
        ''' FileNames is empty and so is the list.
        ''' </summary>
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Return a StandardValuesCollection that holds a 
            ' list of recommended/suggested values.
            Using dlg As New OpenFileDialog
                dlg.ShowDialog()
                Return New System.ComponentModel.TypeConverter.StandardValuesCollection(dlg.FileNames)
            End Using
        End Function
    End Class
    Public Class ObjectConverter
        Inherits System.ComponentModel.StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Return True to indicate that object has a list of
            ' standard, selectable values.
            Return True
        End Function

        ''' <summary>
        ''' Suggests outputs for the active editor's document: one name per output suffix of each
        ''' toolbox entry whose Nickname equals the document's Builder, then the document name
        ''' itself and its base name plus ".obj". With DocName "lib.core.asm" and suffixes ".o" and
        ''' ".lst", the list is "lib.core.o", "lib.core.lst", "lib.core.asm", "lib.core.obj".
        ''' </summary>
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Return a TypeConverter.StandardValuesCollection that  
            ' holds a list of recommended/suggested values.
            Try

                Dim AllOutputs As New ArrayList

                Dim CurDoc As SubClass_MyBase = GetActiveEditor()
                If CurDoc IsNot Nothing Then
                    ' Declared as Object, so Nickname and ObjectNames are resolved by late binding
                    ' at run time; an entry without them throws and is caught below.
                    Dim bi As Object
                    ' Every matching entry contributes, and ArrayList keeps duplicates, so
                    ' repeated nicknames or an ".obj" suffix repeat entries.
                    For Each bi In Tools.ToolBox
                        If bi.Nickname = CurDoc.Builder Then
                            For Each occ As String In bi.ObjectNames
                                AllOutputs.Add(IO.Path.GetFileNameWithoutExtension(CurDoc.DocName) & occ)

                            Next
                        End If
                    Next
                    AllOutputs.Add(CurDoc.DocName)
                    AllOutputs.Add(IO.Path.GetFileNameWithoutExtension(CurDoc.DocName) & ".obj")
                End If

                Return New TypeConverter.StandardValuesCollection(AllOutputs)
            Catch ex As Exception
                Return New TypeConverter.StandardValuesCollection(Nothing)
            End Try

        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Return False to indicate that list shown in 
            ' drop-down for object property is not an exclusive
            ' list of possible values, but a recommended list.
            Return False
        End Function
    End Class
    Public Class ObjectObjectConverter
        Inherits System.ComponentModel.StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Return True to indicate that object has a list of
            ' standard, selectable values.
            Return True
        End Function

        ''' <summary>
        ''' Builds Beta outputs from the toolbox entries whose Nickname equals ObjectBuilder, naming
        ''' them after the source document's DocName, not after the Alpha Object value, and adds no
        ''' fallback entries. With no active editor the list is empty.
        ''' </summary>
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Return a TypeConverter.StandardValuesCollection that  
            ' holds a list of recommended/suggested values.
            Try

                Dim AllOutputs As New ArrayList

                Dim CurDoc As SubClass_MyBase = GetActiveEditor()
                If CurDoc IsNot Nothing Then
                    Dim bi As Object
                    For Each bi In Tools.ToolBox
                        If bi.Nickname = CurDoc.ObjectBuilder Then
                            For Each occ As String In bi.ObjectNames

                                ' IndexOf finds the first dot, so "lib.core.asm" gives "lib" here
                                ' but "lib.core" in ObjectConverter. A name with no dot is used
                                ' whole.
                                Dim iIndex As Integer = If(CurDoc.DocName, "").IndexOf(".")
                                ' When DocName is Nothing, If supplies "" so iIndex is -1 and
                                ' sName is Nothing, which concatenates as "", leaving the bare
                                ' suffix, for example ".o".
                                Dim sName As String = If(iIndex < 0, CurDoc.DocName, CurDoc.DocName.Substring(0, iIndex))
                                AllOutputs.Add(sName & occ)

                            Next
                        End If
                    Next
                End If

                Return New TypeConverter.StandardValuesCollection(AllOutputs)
            Catch ex As Exception
                Return New TypeConverter.StandardValuesCollection(Nothing)
            End Try

        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Return False to indicate that list shown in 
            ' drop-down for object property is not an exclusive
            ' list of possible values, but a recommended list.
            Return False
        End Function
    End Class

    Public Class TargetImageConverter
        Inherits System.ComponentModel.StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Return True to indicate that object has a list of
            ' standard, selectable values.
            Return True
        End Function

        ''' <summary>
        ''' Lists the file names of every project file spec whose ClassName is "Disk" in any letter
        ''' case.
        ''' </summary>
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Return a TypeConverter.StandardValuesCollection that  
            ' holds a list of recommended/suggested values.
            Try

                Dim AllImages As New ArrayList

                ' Called before Project.FileSpecs is read, inside the Try, so a failure here also
                ' yields the fallback result.
                FetchAllSpecs()

                For Each specs As Class_FileSpecs In Project.FileSpecs
                    ' Both sides are lowered, so "disk", "DISK" and "Disk" all match; a spec whose
                    ' ClassName is Nothing throws, and the whole list is lost to the Catch.
                    If specs.ClassName.ToLower = "Disk".ToLower Then

                        Dim sTemp As String = IO.Path.GetFileName(specs.DocPath)
                        ' VB string comparison treats Nothing as "", so specs with an empty or
                        ' missing path are skipped.
                        If sTemp > "" Then
                            AllImages.Add(sTemp)
                        End If
                    End If


                Next

                Return New TypeConverter.StandardValuesCollection(AllImages)
            Catch ex As Exception
                Return New TypeConverter.StandardValuesCollection(Nothing)
            End Try

        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Return False to indicate that list shown in 
            ' drop-down for object property is not an exclusive
            ' list of possible values, but a recommended list.
            Return False
        End Function
    End Class
    Public Class LineTerminatorConverter
        Inherits System.ComponentModel.StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Return True to indicate that object has a list of
            ' standard, selectable values.
            Return True
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Return False to indicate that list shown in 
            ' drop-down for object property is not an exclusive
            ' list of possible values, but a recommended list.
            Return False
        End Function

        ''' <summary>
        ''' My.Settings.LineTerminators is read each time the grid asks for values.
        ''' </summary>
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Return a StandardValuesCollection that holds a 
            ' list of recommended/suggested values.
            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(My.Settings.LineTerminators)
        End Function

    End Class
#End Region


End Class
