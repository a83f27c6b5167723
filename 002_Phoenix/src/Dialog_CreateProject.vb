''' <summary>
''' A dialog that collects a new project's name, a deadline defaulting to 90 days from now, and an
''' optional folder to clone from. OK stays inactive until a keypress in the name field finds a
''' non-null value.
''' </summary>
Public Class Dialog_CreateProject


    Sub FormLoading(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' With DialogResult set to None, clicking OK leaves the dialog open.
        Me.OkButton.DialogResult = DialogResult.None
    End Sub

    Private Sub Dialog_CreateProject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.NewProjectDeadlineDate.Value = DateAdd(DateInterval.Day, 90, Date.Now)
        Me.NewProjectDeadlineTime.Time = DateTime.Now
    End Sub


    Private Sub _useristyping(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NewProjectName.KeyPress
        ' Once this sets OK, nothing in this class resets it to None.
        If Not Me.NewProjectName.EditValue Is Nothing Then
            Me.OkButton.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub SelectProjectToClone(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCloneProject.Click
        ' If the folder dialog is cancelled, the previous path is kept.
        If Me.FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.NewProjectFrom.Text = Me.FolderBrowserDialog1.SelectedPath
        End If
    End Sub
End Class
