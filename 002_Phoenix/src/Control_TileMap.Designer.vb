<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Control_TileMap
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TileEditor1 = New Ted.TileEditor.TileEditor
        Me.SuspendLayout()
        '
        'TileEditor1
        '
        Me.TileEditor1.AllowDrop = True
        Me.TileEditor1.AllowSelect = False
        Me.TileEditor1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TileEditor1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TileEditor1.HighlightTileUnderMouse = False
        Me.TileEditor1.Location = New System.Drawing.Point(0, 0)
        Me.TileEditor1.MapHeight = 10
        Me.TileEditor1.MapLayers = 1
        Me.TileEditor1.MapSize = New System.Drawing.Size(10, 10)
        Me.TileEditor1.MapWidth = 10
        Me.TileEditor1.Name = "TileEditor1"
        Me.TileEditor1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TileEditor1.Size = New System.Drawing.Size(664, 465)
        Me.TileEditor1.TabIndex = 0
        Me.TileEditor1.TileHeight = 32
        Me.TileEditor1.TileSize = New System.Drawing.Size(32, 32)
        Me.TileEditor1.TileSpacing = 1
        Me.TileEditor1.TileWidth = 32
        Me.TileEditor1.ViewingPoint = New System.Drawing.Point(0, 0)
        '
        'Control_TileMap
        '
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TileEditor1)
        Me.Name = "Control_TileMap"
        Me.Size = New System.Drawing.Size(664, 465)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TileEditor1 As Ted.TileEditor.TileEditor

End Class
