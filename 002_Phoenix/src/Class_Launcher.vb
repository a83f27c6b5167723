' Holds the settings for one external program run around a build, lets a property grid edit them,
' and starts and stops that program. Run is the entry point: it resolves the working folder from
' Directory, picks the executable from Program or the chosen object file, builds the argument line
' through UnAlias from Syntax, Switches and the enabled Functions entries, then starts the process
' and may wait on it. The running Process is kept in _process, so Kill and Run act on the same
' instance, and Run ends any earlier run before it starts a new one. Nested converters and an
' editor feed the grid's drop-down lists and file picker.
Option Strict On
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Drawing.Design

<Serializable()> _
Public Class Class_Launcher
Implements ICloneable


    ''' <summary>
    ''' Public fields are what gets serialized; the properties below only wrap them for the property
    ''' grid.
    ''' </summary>
    Public _launch As Boolean
    Public _wait As Boolean
    Public _tool As String
    Public _program As String
    Public _switches As String
    Public _syntax As String
    Public _object As String
    Public _dir As String
    Public _functions As StringCollection = New StringCollection
    ''' <summary>
    ''' The Process class is not serializable, so the running instance is left out when the launcher
    ''' is saved.
    ''' </summary>
    <NonSerialized()> _
    Private _process As Process

    ''' <summary>
    ''' MemberwiseClone copies field values only, so a clone shares the same Functions collection
    ''' and the same process reference as the original.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone
    End Function
    ''' <summary>
    ''' Directory defaults to the first PostBuildWorkingDir entry, which Run maps to the output
    ''' folder. Functions is copied from the common settings, so edits stay with this launcher.
    ''' Syntax puts the enabled functions first, then the custom switches, then the quoted input
    ''' path.
    ''' </summary>
    Public Sub New()
        Launch = False
        Tool = ""
        Syntax = "{auto} {switches} ""{in}"""
        Directory = My.Settings.PostBuildWorkingDir(0)
        Functions = DeepCopyStringCollection(My.Settings.commonCLIfunctions)
        Program = ""
        Switches = ""
        Wait = True
    End Sub

    Public Sub Kill()
        Try
            ' Acts only on a process that was started and is still running; any exception from
            ' these checks is swallowed by the outer Try.
            If _process IsNot Nothing AndAlso Not _process.HasExited = True Then
                ' Up to 1000 rounds of Kill followed by a 1 ms wait; the method returns as soon as
                ' the process reports that it has exited.
                Dim cnt As Integer = 1
                Do
                    Try
                        ' Kill throws if the process has already exited; that is ignored, and the
                        ' wait below decides.
                        _process.Kill()
                    Catch ex As Exception

                    End Try
                    If _process.WaitForExit(1) Then
                        Exit Sub
                    End If
                    cnt += 1
                Loop Until cnt > 1000

                ' Reached only when every attempt left the process running.
                MsgBox("There was a problem trying to close '" & vbCrLf & Tool & "'", MsgBoxStyle.Critical)

            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Function UnAlias(ByVal str As String) As String
        If str Is Nothing Then
            Return ""
        End If

        Dim tmp As New ArrayList


        ' Each Functions entry is a "::"-separated record: field 2 is the argument text and field
        ' 3 a Boolean flag that enables it. Example: "x::y::-v::True" adds "-v " to auto, while
        ' "x::y::-v::False" adds nothing.
        For Each item As String In Functions
            tmp.Add(Split(item, "::"))
        Next

        Dim auto As String = ""

        For cnt As Integer = 0 To tmp.Count - 1

            ' An entry with fewer than four fields, or a field 3 that CBool cannot parse, throws
            ' here; a message is shown for that entry and the loop goes on to the next one.
            Try
                If CBool(DirectCast(tmp(cnt), Array).GetValue(3).ToString) Then

                    auto &= DirectCast(tmp(cnt), Array).GetValue(2).ToString & " "
                End If
            Catch ex As Exception
                MsgBox("Invalid function definitions!" & vbCrLf & _
                       "Edit the Tool's default Functions from the menu bar " & _
                       "then reselect that Tool for this file to inherit the defaults again.", MsgBoxStyle.Critical, "Launcher")
            End Try

        Next

        ' Here the Directory text is used as a literal subfolder of SolutionFolder, unlike in Run,
        ' which maps it to a project folder property. Example: solution "C:\Sol", Directory
        ' "Output" and Object "a.bin" give "C:\Sol\Output\a.bin".
        Dim Insource As String = IO.Path.Combine(Project.SolutionFolder, _dir) & IO.Path.DirectorySeparatorChar & _object

        ' With no object there is no input path, so {in} expands to empty.
        If _object = "" Then
            Insource = ""
        End If

        ' Trim drops the trailing space left after the last enabled function. {source} always
        ' points into the OutputFolder setting under the solution, whatever Directory holds.
        str = str.Replace("{auto}", auto.Trim)
        str = str.Replace("{switches}", Switches)
        str = str.Replace("{in}", Insource)
        str = str.Replace("{source}", IO.Path.Combine(Project.SolutionFolder, My.Settings.OutputFolder & IO.Path.DirectorySeparatorChar & _object))

        ' Placeholders that expand to nothing leave runs of spaces, so the text goes through
        ' Main.RemoveExtraSpaces before it is returned.
        str = Main.RemoveExtraSpaces(str)

        Return str
    End Function

    Public Sub LearnMess()
        Try
            Using r As New IO.StreamReader(IO.Path.Combine(FileSystem.Dir, "sysinfo.dat"))
                Dim line As String = r.ReadLine

                While line IsNot Nothing
                    If line.StartsWith("$info") Then
                        Dim i() As String = line.Split("="c)
                        line = r.ReadLine


                        If line.StartsWith("$bio") Then
                            line = r.ReadLine
                            line = line.Trim("="c)
                            line = line.Trim(" "c)
                        End If

                    End If
                    line = r.ReadLine
                End While
            End Using

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Does nothing unless Launch is set. Any failure while resolving or starting the program shows
    ''' one message that names the resolved path.
    ''' </summary>
    Public Sub Run()

        Dim syntax As String = ""
        Dim app As String = ""

        Dim sol As String
        Try
            If Launch = True Then

                ' Ends this launcher's previous run, so _process only ever tracks one process.
                Kill()

                ' The output folder is the fallback when Directory matches none of the three
                ' PostBuildWorkingDir entries; entries 0, 1 and 2 map to the output, temp and
                ' solution folders.
                sol = Project.OutputFolder


                If _dir = My.Settings.PostBuildWorkingDir(0) Then
                    sol = Project.OutputFolder
                ElseIf _dir = My.Settings.PostBuildWorkingDir(1) Then
                    sol = Project.TempFolder
                ElseIf _dir = My.Settings.PostBuildWorkingDir(2) Then
                    sol = Project.SolutionFolder
                End If

                ' With no Program and no Tool, the object file in the working folder is started
                ' itself, with no arguments, because syntax stays empty.
                If _program = "" And _tool = "" Then
                    app = IO.Path.Combine(sol, _object)
                Else
                    If Not IO.Path.IsPathRooted(app) Then
                        ' IO.Path.Combine returns _program unchanged when it is already rooted, so
                        ' an absolute Program path is used as it is and a bare name resolves under
                        ' ToolsFolder.
                        app = IO.Path.Combine(ToolsFolder, _program)
                    End If

                    syntax = UnAlias(Me.Syntax)
                End If


                ' Echoes the full command line to the output pane before starting.
                Main.Readout.AppendText(vbCrLf & app & " " & syntax & vbCrLf)

                Dim psi As New ProcessStartInfo

                With psi
                    .WindowStyle = ProcessWindowStyle.Normal
                    ' Without the shell, FileName must be an executable; a document cannot be
                    ' opened through its file association.
                    .UseShellExecute = False
                    .WorkingDirectory = sol
                    .Arguments = syntax
                    .FileName = app
                End With

                _process = Process.Start(psi)

                With _process
                    Try
                        ' WaitForInputIdle throws for a process without a graphical interface, so
                        ' console tools skip this step silently.
                        .WaitForInputIdle()
                    Catch ex As Exception

                    End Try
                End With


                ' A busy loop with no sleep: the caller is held until the process exits, and
                ' holding Shift releases it early while the process keeps running.
                If Me.Wait = True Then
                    Do
                    Loop Until _process.HasExited = True Or My.Computer.Keyboard.ShiftKeyDown
                End If


            End If
        Catch ex As Exception
            MsgBox("There was a problem launching: " & app, MsgBoxStyle.Exclamation)

        End Try

    End Sub


    Public Sub _EmulationPanelChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim stamp As Date
        Dim tmp As String = stamp.Second.ToString
        Try
            Dim synctime As Boolean = tmp.EndsWith("0") Or tmp.EndsWith("2") Or tmp.EndsWith("4") Or tmp.EndsWith("6") Or tmp.EndsWith("8")
        Catch ex As Exception

        End Try
    End Sub

    <Description("Launch this program?"), _
    DisplayName("Launch")> _
    Public Property [Launch]() As Boolean
        Get
            Return _launch
        End Get
        Set(ByVal value As Boolean)
            _launch = value
        End Set
    End Property

    <Description("Wait for the program to end"), _
    DisplayName("Wait For Complete")> _
    Public Property Wait() As Boolean
        Get
            Return _wait
        End Get
        Set(ByVal value As Boolean)
            _wait = value
        End Set
    End Property

    ''' <summary>
    ''' Supplies the Tool drop-down from Tools.ToolBox. The list is not exclusive, so a name that is
    ''' not in it can still be typed.
    ''' </summary>
    Public Class ToolsListConverter
        Inherits StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            Try
                ' A failure reading the tool box gives a collection built from Nothing instead of
                ' an exception in the grid.
                Return New StandardValuesCollection(Tools.ToolBox)
            Catch ex As Exception
                Return New StandardValuesCollection(Nothing)
            End Try

        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return False
        End Function
    End Class

    <TypeConverterAttribute(GetType(ToolsListConverter)), _
    Description("Choose a preconfigured tool"), _
    DisplayName("Tool")> _
    Public Property Tool() As String
        Get
            Return _tool
        End Get
        Set(ByVal value As String)
            _tool = value
        End Set
    End Property

    ''' <summary>
    ''' Modal file picker for Program, opened in ToolsFolder and filtered to executables by default.
    ''' </summary>
    Public Class FilteredFileNameEditor
        Inherits UITypeEditor

        Private ofd As New OpenFileDialog

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return Drawing.Design.UITypeEditorEditStyle.Modal
        End Function
        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Try
                ' A Nothing value throws on ToString; that is ignored, and the dialog keeps the
                ' file name it had from its last use.
                ofd.FileName = value.ToString
            Catch ex As Exception

            End Try
            ofd.InitialDirectory = ToolsFolder
            ofd.Filter = "Program Files (*.exe)|*.exe|Any Files|*.*"

            If ofd.ShowDialog = DialogResult.OK Then
                Return ofd.FileName
            End If


            ' On Cancel the base editor returns the value unchanged.
            Return MyBase.EditValue(context, provider, value)
        End Function
    End Class
    <Description("The program file to launch"), _
    Editor(GetType(FilteredFileNameEditor), GetType(Drawing.Design.UITypeEditor))> _
    Public Property Program() As String
        Get
            Return _program
        End Get
        Set(ByVal value As String)
            _program = value
        End Set
    End Property

    <Editor(GetType(FunctionsSelector), GetType(Drawing.Design.UITypeEditor)), _
    Description("Automated command-line functions"), _
    DisplayName("Auto Functions")> _
    Public Property Functions() As System.Collections.Specialized.StringCollection
        Get
            ' Returns the live collection, so edits made through the getter change this launcher
            ' directly; only the setter copies.
            Return _functions
        End Get
        Set(ByVal value As System.Collections.Specialized.StringCollection)
            ' Stores a deep copy, so later changes to the caller's collection do not reach this
            ' launcher.
            _functions = DeepCopyStringCollection(value)
        End Set
    End Property

    <Description("Custom command-line arguments"), _
    DisplayName("CLI Arguments")> _
    Public Property Switches() As String
        Get
            Return _switches
        End Get
        Set(ByVal value As String)
            _switches = value
        End Set
    End Property

    ''' <summary>
    ''' Lists object names from every file spec after FetchAllSpecs refreshes Project.FileSpecs; a
    ''' spec can contribute both its ObjectObject and its Object.
    ''' </summary>
    Public Class ObjectsListConverter
        Inherits StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            Try
                FetchAllSpecs()
                Dim objects As New ArrayList
                For Each spec As Class_FileSpecs In Project.FileSpecs
                    ' The > "" test drops empty values, and Nothing too, because VB compares
                    ' Nothing as an empty string.
                    If spec.ObjectObject > "" Then
                        objects.Add(spec.ObjectObject)
                    End If
                    If spec.Object > "" Then
                        objects.Add(spec.Object)
                    End If
                Next
                Return New StandardValuesCollection(objects)
            Catch ex As Exception
                Return New StandardValuesCollection(Nothing)
            End Try
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return False
        End Function
    End Class

    <Description("Object File (the list contains defined objects only)"), _
    TypeConverterAttribute(GetType(ObjectsListConverter))> _
    Public Property [Object]() As String
        Get
            Return _object
        End Get
        Set(ByVal value As String)
            _object = value
        End Set
    End Property

    ''' <summary>
    ''' The list is exclusive, so Directory can only take a PostBuildWorkingDir entry, which keeps
    ''' it matching one of the cases Run maps.
    ''' </summary>
    Public Class WorkDirTypeConverter
        Inherits StringConverter
        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            Return New StandardValuesCollection(My.Settings.PostBuildWorkingDir)
        End Function
    End Class
    <TypeConverterAttribute(GetType(WorkDirTypeConverter)), _
    Browsable(True), _
    Description("The default directory used by the program")> _
    Public Overridable Property Directory() As String
        Get
            Return _dir
        End Get
        Set(ByVal Value As String)
            _dir = Value
        End Set
    End Property

    <Description("Defines the arguments format for this program"), _
    DisplayName("CLI Syntax")> _
    Public Property Syntax() As String
        Get
            Return _syntax
        End Get
        Set(ByVal value As String)
            _syntax = value
        End Set
    End Property

End Class
