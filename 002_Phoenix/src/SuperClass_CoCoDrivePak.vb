' Hosts a drive pak editor control as a document editor. Load and Save only track the document
' path and the changed flag: Load reads nothing from the file, and Save writes nothing and reports
' success. SaveAs adopts the chosen name and then calls Save. CloseProperly prompts only when
' DocChanged is set.
#Region " Imports "

Imports System.IO
Imports System.Web.HttpUtility
Imports System.ComponentModel

#End Region
Public Class SuperClass_CoCoDrivePak
    Inherits SubClass_MyBase

#Region " Members "

    Friend WithEvents editor As New Control_CoCoDrivePak

    Dim DiskSpecs As New class_VirtualDiskSpecs
    Dim ImgToolSwitches As String
    Dim UseExistingDisk As Boolean

#End Region

#Region " New "

    Public Sub New(ByVal specs As Class_FileSpecs)
        MyBase.New(specs)

        With editor
            .Dock = DockStyle.Fill
            .ForeColor = Color.Black 'Cheap fix for black on black ownerdraw panels on theme change.
            .BackColor = specs.BackgroundColor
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

#Region " Load "

    ''' <summary>
    ''' Records the path and marks the document unchanged. The file's contents are not read here,
    ''' and True is returned for any path.
    ''' </summary>
    Public Overrides Function Load(ByVal pathname As String) As Boolean

        DocPath = pathname

        DocChanged = False

        Return True

    End Function

#End Region

#Region " Save "

    ''' <summary>
    ''' Clears the changed flag and returns True without writing, so SaveAs and CloseProperly always
    ''' see a successful save.
    ''' </summary>
    Public Overrides Function Save() As Boolean

        DocChanged = False

        Return True

    End Function

#End Region
#Region " SaveAs "

    Public Overrides Function SaveAs() As Boolean

        Dim InitDirectory As String = GetTargetFolder(DocPath)
        Dim Filter As String
        Dim Title As String = "Save File (" & DocPath & ") As: "

        Filter = "Drive Pak|*.*"

        Using dialog As New SaveFileDialog
            dialog.AddExtension = True
            dialog.Filter = Filter
            dialog.InitialDirectory = InitDirectory
            dialog.Title = Title
            dialog.FileName = System.IO.Path.GetFileName(DocPath)
            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' DocPath is set before Save and again on success. Because Save always returns
                ' True, SaveAs returns True whenever the dialog is confirmed.
                DocPath = dialog.FileName

                If Save() = True Then
                    DocPath = dialog.FileName
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Using

    End Function

#End Region
#Region " CloseProperly "

    Public Overrides Function CloseProperly() As Boolean

        'Check file before closing.
        Dim okToClose As Boolean = True
        If DocChanged Then

            Dim UserResponse As MsgBoxResult =
                MessageBox.Show(DocPath, "Save changes to this file?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If UserResponse = MsgBoxResult.Cancel Then
                okToClose = False
            ElseIf UserResponse = MsgBoxResult.Yes Then
                ' Yes runs Save but its result is not used, so only Cancel keeps the editor open.
                Save()
            End If

        End If

        If okToClose Then
            ' The hosted control is disposed only when closing goes ahead; errors from disposing
            ' are ignored.
            Try : editor.Dispose()
            Catch ex As Exception : End Try
        End If

        Return okToClose
    End Function

#End Region

#Region " BackgroundColor Property "

    <Category("Editor")> _
    <Description("The background color of this editor")> _
    Public Overrides Property BackgroundColor() As System.Drawing.Color
        Get
            Return editor.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' Updates the specs record and the control together so the stored color matches the
            ' display.
            SpecsForEditor(Me).BackgroundColor = Value
            editor.BackColor = Value
        End Set
    End Property

#End Region

    <Category("Appearance")> _
    <Browsable(False)> _
    Public Overrides Property DocFont As System.Drawing.Font
        Get
            Return editor.Font
        End Get
        Set(value As System.Drawing.Font)
            ' Applies the font and repaints, ignoring any error the control raises.
            Try
                editor.Font = value
                editor.Refresh()
            Catch : End Try
        End Set
    End Property

#End Region


    <Serializable()> _
    Public Class class_VirtualDiskSpecs
        Implements ICloneable
        ''' <summary>
        ''' DiskType and EraseOnEachBuild are auto-properties with hidden backing fields.
        ''' </summary>
        Public Property DiskType As String
        ''' <summary>
        ''' Sides, Tracks and Sectors are typed as String but stored as Integer. A value set is
        ''' converted to a number by implicit conversion, so "40" is kept as 40 and read back as
        ''' "40", while text that is not a number raises an InvalidCastException on assignment.
        ''' </summary>
        Public Property Sides As String
            Get
                Return _sides
            End Get
            Set(value As String)
                _sides = value
            End Set
        End Property
        Dim _sides As Integer
        Public Property Tracks As String
            Get
                Return _tracks
            End Get
            Set(value As String)
                _tracks = value
            End Set
        End Property
        Dim _tracks As Integer
        Public Property Sectors As String
            Get
                Return _sectors
            End Get
            Set(value As String)
                _sectors = value
            End Set
        End Property
        Dim _sectors As Integer
        Public Property EraseOnEachBuild As Boolean

        ''' <summary>
        ''' A shallow copy is enough: the Integer fields are values and the strings are immutable.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return MemberwiseClone()
        End Function
    End Class

End Class
