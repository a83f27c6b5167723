''' <summary>
''' A test class's own empty folder (dir), made for each test and deleted after it.
''' </summary>
Public MustInherit Class TempFolderTests
    Implements IDisposable

    Protected ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub
End Class
