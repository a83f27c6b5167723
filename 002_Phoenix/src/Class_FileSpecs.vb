Imports System.Collections.Specialized

''' <summary>
''' What the project stores for one component: its file, its editor class and its build settings.
''' The nav bar item and the editor form exist only while the IDE runs, so they are not saved.
''' </summary>
<Serializable()> _
Public Class Class_FileSpecs
    Public ClassName As String = ""
    Public DocPath As String = ""
    Public Stage As Integer = 0

    Public Action As String = "None"
    Public Builder As String = ""
    Public Functions As StringCollection = DeepCopyStringCollection(My.Settings.commonCLIfunctions)
    Public Switches As String = ""
    Public [Object] As String = ""

    Public ObjectAction As String = "None"
    Public ObjectBuilder As String = ""
    Public ObjectObject As String = ""
    Public ObjectFunctions As StringCollection = DeepCopyStringCollection(My.Settings.commonCLIfunctions)
    Public ObjectSwitches As String = ""

    Public TargetImage As String = ""
    Public TargetImageFunctions As String = ""

    Public BackgroundColor As Color = Color.Empty
    Public DocFont As Font = New Font("OCR-A II", 12)

    ''' <summary>
    ''' True for files that were open when the project was saved; they reopen on load.
    ''' </summary>
    Public PreloadEditor As Boolean = False

    <NonSerialized()> _
    Public NavBarItem As DevExpress.XtraNavBar.NavBarItem
    <NonSerialized()> _
    Public EditorForm As DevExpress.XtraEditors.XtraForm
End Class
