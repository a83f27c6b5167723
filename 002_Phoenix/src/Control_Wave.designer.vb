<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Control_Wave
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

    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents PanelWaveformAnalyzer As DevExpress.XtraEditors.PanelControl
    Friend WithEvents SimpleButton6 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PanelWaveformScroller As DevExpress.XtraEditors.PanelControl
    Friend WithEvents SimpleButton5 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents AudioSoundEditor1 As AudioSoundEditor.AudioSoundEditor

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl
        Me.PanelWaveformScroller = New DevExpress.XtraEditors.PanelControl
        Me.PanelWaveformAnalyzer = New DevExpress.XtraEditors.PanelControl
        Me.SimpleButton6 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton5 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton
        Me.AudioSoundEditor1 = New AudioSoundEditor.AudioSoundEditor
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.PanelWaveformScroller, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelWaveformAnalyzer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.AudioSoundEditor1)
        Me.PanelControl1.Controls.Add(Me.PanelWaveformScroller)
        Me.PanelControl1.Controls.Add(Me.PanelWaveformAnalyzer)
        Me.PanelControl1.Controls.Add(Me.SimpleButton6)
        Me.PanelControl1.Controls.Add(Me.SimpleButton5)
        Me.PanelControl1.Controls.Add(Me.SimpleButton1)
        Me.PanelControl1.Controls.Add(Me.SimpleButton4)
        Me.PanelControl1.Controls.Add(Me.SimpleButton2)
        Me.PanelControl1.Controls.Add(Me.SimpleButton3)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(871, 483)
        Me.PanelControl1.TabIndex = 9
        '
        'PanelWaveformScroller
        '
        Me.PanelWaveformScroller.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PanelWaveformScroller.Appearance.Options.UseBackColor = True
        Me.PanelWaveformScroller.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelWaveformScroller.Location = New System.Drawing.Point(2, 190)
        Me.PanelWaveformScroller.Name = "PanelWaveformScroller"
        Me.PanelWaveformScroller.Size = New System.Drawing.Size(867, 40)
        Me.PanelWaveformScroller.TabIndex = 2
        '
        'PanelWaveformAnalyzer
        '
        Me.PanelWaveformAnalyzer.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PanelWaveformAnalyzer.Appearance.Options.UseBackColor = True
        Me.PanelWaveformAnalyzer.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelWaveformAnalyzer.Location = New System.Drawing.Point(2, 2)
        Me.PanelWaveformAnalyzer.Name = "PanelWaveformAnalyzer"
        Me.PanelWaveformAnalyzer.Size = New System.Drawing.Size(867, 188)
        Me.PanelWaveformAnalyzer.TabIndex = 1
        '
        'SimpleButton6
        '
        Me.SimpleButton6.Image = My.Resources.Resources.biNextTrack
        Me.SimpleButton6.Location = New System.Drawing.Point(195, 236)
        Me.SimpleButton6.Name = "SimpleButton6"
        Me.SimpleButton6.Size = New System.Drawing.Size(32, 32)
        Me.SimpleButton6.TabIndex = 8
        '
        'SimpleButton5
        '
        Me.SimpleButton5.Image = My.Resources.Resources.biForward
        Me.SimpleButton5.Location = New System.Drawing.Point(157, 236)
        Me.SimpleButton5.Name = "SimpleButton5"
        Me.SimpleButton5.Size = New System.Drawing.Size(32, 32)
        Me.SimpleButton5.TabIndex = 7
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Image = My.Resources.Resources.biPlay1
        Me.SimpleButton1.Location = New System.Drawing.Point(5, 236)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(32, 32)
        Me.SimpleButton1.TabIndex = 3
        '
        'SimpleButton4
        '
        Me.SimpleButton4.Image = My.Resources.Resources.biRewind
        Me.SimpleButton4.Location = New System.Drawing.Point(119, 236)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(32, 32)
        Me.SimpleButton4.TabIndex = 6
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Image = My.Resources.Resources.biPlayerStop
        Me.SimpleButton2.Location = New System.Drawing.Point(43, 236)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(32, 32)
        Me.SimpleButton2.TabIndex = 4
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Image = My.Resources.Resources.biPreviousTrack
        Me.SimpleButton3.Location = New System.Drawing.Point(81, 236)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(32, 32)
        Me.SimpleButton3.TabIndex = 5
        '
        'AudioSoundEditor1
        '
        Me.AudioSoundEditor1.Location = New System.Drawing.Point(818, 430)
        Me.AudioSoundEditor1.Name = "AudioSoundEditor1"
        Me.AudioSoundEditor1.Size = New System.Drawing.Size(48, 48)
        Me.AudioSoundEditor1.TabIndex = 9
        '
        'Control_Wave
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelControl1)
        Me.Name = "Control_Wave"
        Me.Size = New System.Drawing.Size(871, 483)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.PanelWaveformScroller, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelWaveformAnalyzer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
