''' <summary>
''' Declares a public class; this declaration adds no members, fields or behavior of its own.
''' </summary>
Public Class Control_CoCoDrivePak

End Class
