''' <summary>
''' Declares a public class; this declaration contributes no members, state or methods of its own.
''' </summary>
Public Class Control_HexViewer

End Class
