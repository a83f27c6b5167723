''' <summary>
''' One file carried inside a bundled project, its bytes as base64.
''' </summary>
<Serializable()> _
Public Class Class_FileContents
    Public FileName As String = ""
    Public Base64Contents As String = ""
End Class
