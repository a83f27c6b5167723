''' <summary>
''' Edits Globals.Tools in place. OK and Apply save the toolbox; Cancel, or closing without OK,
''' reads the saved tools back with LoadTools.
''' </summary>
Public Class Dialog_Tools

    ''' <summary>
    ''' Nickname of the tool selected when the dialog shows; the first tool if none matches.
    ''' </summary>
    Public InitialTool As String

    Private Sub _showing(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Return
        DialogResult = DialogResult.None
        ShowTools(Globals.Tools.FindByName(InitialTool))
    End Sub

    Private Sub ShowTools(ByVal selected As class_Tool)
        ToolList.Items.Clear()
        For Each tool As class_Tool In Globals.Tools.ToolBox
            ToolList.Items.Add(tool)
        Next
        If selected Is Nothing AndAlso ToolList.Items.Count > 0 Then selected = ToolList.Items(0)
        ToolList.SelectedItem = selected
        If selected Is Nothing Then ToolProperties.SelectedObject = Nothing
    End Sub

    Private Sub _toolselected(ByVal sender As Object, ByVal e As EventArgs) Handles ToolList.SelectedIndexChanged
        Dim tool As class_Tool = ToolList.SelectedItem
        ToolProperties.SelectedObject = tool
        ToolIcon.Image = Nothing
        ToolFolder.Text = ""
        If tool Is Nothing Then Return
        Try
            Dim toolPath As String = tool.Pathname
            If Not IO.Path.IsPathRooted(toolPath) Then toolPath = IO.Path.Combine(Globals.ToolsFolder, toolPath)
            ToolFolder.Text = tool.Folder
            ToolIcon.Image = Globals.ReturnIcon(toolPath, 0, False).ToBitmap()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub _toolchanged(ByVal sender As Object, ByVal e As PropertyValueChangedEventArgs) Handles ToolProperties.PropertyValueChanged
        ' Shows a new nickname in the list and the icon of a new program.
        ShowTools(ToolList.SelectedItem)
    End Sub

    Private Sub _addtool(ByVal sender As Object, ByVal e As EventArgs) Handles AddToolButton.Click
        Dim tool As New class_Tool("new", "", Globals.Tools.DefaultSyntax)
        Globals.Tools.Add(tool)
        ShowTools(tool)
    End Sub

    Private Sub _removetool(ByVal sender As Object, ByVal e As EventArgs) Handles RemoveToolButton.Click
        If ToolList.SelectedIndex < 0 Then Return
        Globals.Tools.RemoveAtIndex(ToolList.SelectedIndex)
        ShowTools(Nothing)
    End Sub

    ''' <summary>
    ''' The old .tool files go first, so a removed or renamed tool does not come back with
    ''' LoadTools.
    ''' </summary>
    Private Sub ApplyTools()
        For Each toolFile As String In IO.Directory.GetFiles(Globals.ToolsFolder, "*.tool", IO.SearchOption.AllDirectories)
            IO.File.Delete(toolFile)
        Next
        Globals.Tools.Save()
    End Sub

    Private Sub _apply(ByVal sender As Object, ByVal e As EventArgs) Handles ApplyToolsButton.Click
        ApplyTools()
    End Sub

    Private Sub _ok(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Click
        ApplyTools()
        DialogResult = DialogResult.OK
    End Sub

    Private Sub _cancel(ByVal sender As Object, ByVal e As EventArgs) Handles CancelToolsButton.Click
        Close()
    End Sub

    Private Sub _closing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult <> DialogResult.OK Then Globals.Tools.LoadTools()
    End Sub
End Class
