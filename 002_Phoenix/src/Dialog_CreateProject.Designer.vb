<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_CreateProject
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.NewProjectName = New DevExpress.XtraEditors.TextEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.OkButton = New DevExpress.XtraEditors.SimpleButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NewProjectFrom = New DevExpress.XtraEditors.TextEdit()
        Me.btnCloneProject = New DevExpress.XtraEditors.SimpleButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NewProjectAuthor = New DevExpress.XtraEditors.TextEdit()
        Me.NewProjectCompany = New DevExpress.XtraEditors.TextEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NewProjectDeadlineTime = New DevExpress.XtraEditors.TimeEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NewProjectDeadlineDate = New System.Windows.Forms.DateTimePicker()
        Me.NewProjectType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.NewProjectName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewProjectFrom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewProjectAuthor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewProjectCompany.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewProjectDeadlineTime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewProjectType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NewProjectName
        '
        Me.NewProjectName.Location = New System.Drawing.Point(15, 25)
        Me.NewProjectName.Name = "NewProjectName"
        Me.NewProjectName.Properties.MaxLength = 32
        Me.NewProjectName.Size = New System.Drawing.Size(167, 20)
        Me.NewProjectName.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Project Title/Name"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(251, 221)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(120, 33)
        Me.TableLayoutPanel2.TabIndex = 17
        '
        'SimpleButton1
        '
        Me.SimpleButton1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SimpleButton1.Location = New System.Drawing.Point(314, 226)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(54, 22)
        Me.SimpleButton1.TabIndex = 2
        Me.SimpleButton1.Text = "Cancel"
        '
        'OkButton
        '
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Location = New System.Drawing.Point(254, 226)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(54, 22)
        Me.OkButton.TabIndex = 1
        Me.OkButton.Text = "OK"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(12, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(146, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Make it a copy of this project"
        '
        'NewProjectFrom
        '
        Me.NewProjectFrom.Enabled = False
        Me.NewProjectFrom.Location = New System.Drawing.Point(15, 81)
        Me.NewProjectFrom.Name = "NewProjectFrom"
        Me.NewProjectFrom.Size = New System.Drawing.Size(324, 20)
        Me.NewProjectFrom.TabIndex = 1
        '
        'btnCloneProject
        '
        Me.btnCloneProject.Enabled = False
        Me.btnCloneProject.Location = New System.Drawing.Point(345, 81)
        Me.btnCloneProject.Name = "btnCloneProject"
        Me.btnCloneProject.Size = New System.Drawing.Size(23, 20)
        Me.btnCloneProject.TabIndex = 20
        Me.btnCloneProject.Text = "..."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 125)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Author"
        '
        'NewProjectAuthor
        '
        Me.NewProjectAuthor.Location = New System.Drawing.Point(15, 141)
        Me.NewProjectAuthor.Name = "NewProjectAuthor"
        Me.NewProjectAuthor.Size = New System.Drawing.Size(167, 20)
        Me.NewProjectAuthor.TabIndex = 22
        '
        'NewProjectCompany
        '
        Me.NewProjectCompany.Location = New System.Drawing.Point(198, 141)
        Me.NewProjectCompany.Name = "NewProjectCompany"
        Me.NewProjectCompany.Size = New System.Drawing.Size(170, 20)
        Me.NewProjectCompany.TabIndex = 23
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(195, 125)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Company"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 186)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Deadline"
        '
        'NewProjectDeadlineTime
        '
        Me.NewProjectDeadlineTime.EditValue = New Date(2014, 12, 31, 13, 0, 0, 0)
        Me.NewProjectDeadlineTime.Location = New System.Drawing.Point(15, 228)
        Me.NewProjectDeadlineTime.Name = "NewProjectDeadlineTime"
        Me.NewProjectDeadlineTime.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.NewProjectDeadlineTime.Size = New System.Drawing.Size(100, 20)
        Me.NewProjectDeadlineTime.TabIndex = 27
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(198, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 13)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Project Type"
        '
        'NewProjectDeadlineDate
        '
        Me.NewProjectDeadlineDate.Location = New System.Drawing.Point(15, 202)
        Me.NewProjectDeadlineDate.Name = "NewProjectDeadlineDate"
        Me.NewProjectDeadlineDate.Size = New System.Drawing.Size(200, 21)
        Me.NewProjectDeadlineDate.TabIndex = 30
        '
        'NewProjectType
        '
        Me.NewProjectType.Location = New System.Drawing.Point(201, 25)
        Me.NewProjectType.Name = "NewProjectType"
        Me.NewProjectType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NewProjectType.Properties.Items.AddRange(New Object() {"App", "Misc", "Mobile", "Android", "Game", "Finance", "Multimedia", "Networking", "System", "Diagnostics", "Logistics", "Education", "Government", "Developer"})
        Me.NewProjectType.Properties.MaxLength = 32
        Me.NewProjectType.Properties.PopupSizeable = True
        Me.NewProjectType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.NewProjectType.Size = New System.Drawing.Size(167, 20)
        Me.NewProjectType.TabIndex = 29
        '
        'Dialog_CreateProject
        '
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(383, 267)
        Me.ControlBox = False
        Me.Controls.Add(Me.NewProjectDeadlineDate)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.NewProjectDeadlineTime)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NewProjectCompany)
        Me.Controls.Add(Me.NewProjectAuthor)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnCloneProject)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NewProjectFrom)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NewProjectName)
        Me.Controls.Add(Me.NewProjectType)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_CreateProject"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create New Project"
        Me.TopMost = True
        CType(Me.NewProjectName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewProjectFrom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewProjectAuthor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewProjectCompany.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewProjectDeadlineTime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewProjectType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NewProjectName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents OkButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NewProjectFrom As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnCloneProject As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NewProjectAuthor As DevExpress.XtraEditors.TextEdit
    Friend WithEvents NewProjectCompany As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NewProjectDeadlineTime As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NewProjectDeadlineDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents NewProjectType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
