''' <summary>
''' Holds one project's file specs, file contents, metadata and its pre- and post-build launchers,
''' and derives the project's folders from where its solution file sits. SolutionFolder is either
''' the folder of SolutionContainerPath or ProjectsFolder, and each of the other folders is that
''' folder combined with a setting name. Clone is shallow, so a clone shares the lists, the metadata
''' and the launchers.
''' </summary>
<Serializable()> _
Public Class class_Project
    Implements ICloneable

    Public ProjectMeta As class_ProjectMeta
    Public FileSpecs As New ArrayList
    Public FileContents As New ArrayList

    Public PreLauncher As New Class_Launcher
    Public PostLauncher As New Class_Launcher

    ''' <summary>
    ''' This path is not saved with the project, so it has to be assigned again after loading.
    ''' </summary>
    <NonSerialized()> _
    Public SolutionContainerPath As String = ""

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone
    End Function

    Public ReadOnly Property SolutionFolder() As String
        Get
            ' Only a full local path counts: one containing ":\" (drive-letter form), or one from the
            ' root where "/" is the separator. UNC and relative paths fall back to ProjectsFolder.
            If SolutionContainerPath.Contains(":\") = True OrElse (IO.Path.DirectorySeparatorChar = "/"c AndAlso SolutionContainerPath.StartsWith("/")) Then
                Return IO.Path.GetFullPath(IO.Path.GetDirectoryName(SolutionContainerPath))
            Else
                Return (IO.Path.GetFullPath(ProjectsFolder))
            End If
        End Get
    End Property

    Public ReadOnly Property OutputFolder() As String
        Get
            ' Example: SolutionContainerPath "C:\Work\Game\game.sln" gives SolutionFolder
            ' "C:\Work\Game", and this property returns that folder joined with the OutputFolder
            ' setting.
            Return IO.Path.Combine(SolutionFolder, My.Settings.OutputFolder)
        End Get
    End Property

    Public ReadOnly Property ResourceFolder() As String
        Get
            Return IO.Path.Combine(SolutionFolder, My.Settings.ResourceFolder)
        End Get
    End Property

    Public ReadOnly Property TempFolder() As String
        Get
            Return IO.Path.Combine(SolutionFolder, My.Settings.TempFolder)
        End Get
    End Property

    Public ReadOnly Property ProductFolder() As String
        Get
            Return IO.Path.Combine(SolutionFolder, My.Settings.ProductFolder)
        End Get
    End Property

End Class
