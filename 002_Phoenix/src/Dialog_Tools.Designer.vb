<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Tools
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
        Me.ToolList = New System.Windows.Forms.ListBox()
        Me.ToolIcon = New System.Windows.Forms.PictureBox()
        Me.ToolFolder = New System.Windows.Forms.Label()
        Me.ToolProperties = New System.Windows.Forms.PropertyGrid()
        Me.AddToolButton = New DevExpress.XtraEditors.SimpleButton()
        Me.RemoveToolButton = New DevExpress.XtraEditors.SimpleButton()
        Me.OkButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ApplyToolsButton = New DevExpress.XtraEditors.SimpleButton()
        Me.CancelToolsButton = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.ToolIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolList
        '
        Me.ToolList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ToolList.IntegralHeight = False
        Me.ToolList.Location = New System.Drawing.Point(12, 12)
        Me.ToolList.Name = "ToolList"
        Me.ToolList.Size = New System.Drawing.Size(150, 330)
        Me.ToolList.TabIndex = 0
        '
        'ToolIcon
        '
        Me.ToolIcon.Location = New System.Drawing.Point(174, 12)
        Me.ToolIcon.Name = "ToolIcon"
        Me.ToolIcon.Size = New System.Drawing.Size(32, 32)
        Me.ToolIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ToolIcon.TabIndex = 1
        Me.ToolIcon.TabStop = False
        '
        'ToolFolder
        '
        Me.ToolFolder.AutoSize = True
        Me.ToolFolder.Location = New System.Drawing.Point(214, 22)
        Me.ToolFolder.Name = "ToolFolder"
        Me.ToolFolder.Size = New System.Drawing.Size(0, 13)
        Me.ToolFolder.TabIndex = 2
        '
        'ToolProperties
        '
        Me.ToolProperties.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolProperties.Location = New System.Drawing.Point(174, 52)
        Me.ToolProperties.Name = "ToolProperties"
        Me.ToolProperties.Size = New System.Drawing.Size(398, 290)
        Me.ToolProperties.TabIndex = 3
        '
        'AddToolButton
        '
        Me.AddToolButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddToolButton.Location = New System.Drawing.Point(12, 352)
        Me.AddToolButton.Name = "AddToolButton"
        Me.AddToolButton.Size = New System.Drawing.Size(70, 22)
        Me.AddToolButton.TabIndex = 4
        Me.AddToolButton.Text = "Add"
        '
        'RemoveToolButton
        '
        Me.RemoveToolButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemoveToolButton.Location = New System.Drawing.Point(92, 352)
        Me.RemoveToolButton.Name = "RemoveToolButton"
        Me.RemoveToolButton.Size = New System.Drawing.Size(70, 22)
        Me.RemoveToolButton.TabIndex = 5
        Me.RemoveToolButton.Text = "Remove"
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(362, 352)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(64, 22)
        Me.OkButton.TabIndex = 6
        Me.OkButton.Text = "OK"
        '
        'ApplyToolsButton
        '
        Me.ApplyToolsButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ApplyToolsButton.Location = New System.Drawing.Point(435, 352)
        Me.ApplyToolsButton.Name = "ApplyToolsButton"
        Me.ApplyToolsButton.Size = New System.Drawing.Size(64, 22)
        Me.ApplyToolsButton.TabIndex = 7
        Me.ApplyToolsButton.Text = "Apply"
        '
        'CancelToolsButton
        '
        Me.CancelToolsButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelToolsButton.Location = New System.Drawing.Point(508, 352)
        Me.CancelToolsButton.Name = "CancelToolsButton"
        Me.CancelToolsButton.Size = New System.Drawing.Size(64, 22)
        Me.CancelToolsButton.TabIndex = 8
        Me.CancelToolsButton.Text = "Cancel"
        '
        'Dialog_Tools
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 386)
        Me.Controls.Add(Me.CancelToolsButton)
        Me.Controls.Add(Me.ApplyToolsButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.RemoveToolButton)
        Me.Controls.Add(Me.AddToolButton)
        Me.Controls.Add(Me.ToolProperties)
        Me.Controls.Add(Me.ToolFolder)
        Me.Controls.Add(Me.ToolIcon)
        Me.Controls.Add(Me.ToolList)
        Me.MinimizeBox = False
        Me.Name = "Dialog_Tools"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tools"
        CType(Me.ToolIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolList As System.Windows.Forms.ListBox
    Friend WithEvents ToolIcon As System.Windows.Forms.PictureBox
    Friend WithEvents ToolFolder As System.Windows.Forms.Label
    Friend WithEvents ToolProperties As System.Windows.Forms.PropertyGrid
    Friend WithEvents AddToolButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents RemoveToolButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents OkButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ApplyToolsButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CancelToolsButton As DevExpress.XtraEditors.SimpleButton
End Class
