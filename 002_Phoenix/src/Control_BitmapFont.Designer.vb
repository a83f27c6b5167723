<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Control_BitmapFont
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.CharacterList = New System.Windows.Forms.ListBox()
        Me.WidthLabel = New System.Windows.Forms.Label()
        Me.FontWidthSpinner = New System.Windows.Forms.NumericUpDown()
        Me.Glyph = New Control_BitmapCharacter()
        CType(Me.FontWidthSpinner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CharacterList
        '
        Me.CharacterList.Dock = System.Windows.Forms.DockStyle.Left
        Me.CharacterList.IntegralHeight = False
        Me.CharacterList.Location = New System.Drawing.Point(0, 0)
        Me.CharacterList.Name = "CharacterList"
        Me.CharacterList.Size = New System.Drawing.Size(80, 310)
        Me.CharacterList.TabIndex = 0
        '
        'WidthLabel
        '
        Me.WidthLabel.AutoSize = True
        Me.WidthLabel.Location = New System.Drawing.Point(92, 12)
        Me.WidthLabel.Name = "WidthLabel"
        Me.WidthLabel.Size = New System.Drawing.Size(35, 13)
        Me.WidthLabel.TabIndex = 1
        Me.WidthLabel.Text = "Width"
        '
        'FontWidthSpinner
        '
        Me.FontWidthSpinner.Location = New System.Drawing.Point(134, 9)
        Me.FontWidthSpinner.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.FontWidthSpinner.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FontWidthSpinner.Name = "FontWidthSpinner"
        Me.FontWidthSpinner.Size = New System.Drawing.Size(42, 20)
        Me.FontWidthSpinner.TabIndex = 2
        Me.FontWidthSpinner.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Glyph
        '
        Me.Glyph.AutoSize = True
        Me.Glyph.Location = New System.Drawing.Point(92, 40)
        Me.Glyph.Name = "Glyph"
        Me.Glyph.Size = New System.Drawing.Size(122, 263)
        Me.Glyph.TabIndex = 3
        '
        'Control_BitmapFont
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Glyph)
        Me.Controls.Add(Me.FontWidthSpinner)
        Me.Controls.Add(Me.WidthLabel)
        Me.Controls.Add(Me.CharacterList)
        Me.Name = "Control_BitmapFont"
        Me.Size = New System.Drawing.Size(230, 310)
        CType(Me.FontWidthSpinner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CharacterList As System.Windows.Forms.ListBox
    Friend WithEvents WidthLabel As System.Windows.Forms.Label
    Friend WithEvents FontWidthSpinner As System.Windows.Forms.NumericUpDown
    Friend WithEvents Glyph As Control_BitmapCharacter

End Class
