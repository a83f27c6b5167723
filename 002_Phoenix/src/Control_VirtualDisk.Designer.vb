<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Control_VirtualDisk
    Inherits DevExpress.XtraEditors.XtraUserControl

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
    Friend WithEvents numericalTracks As System.Windows.Forms.NumericUpDown
    Friend WithEvents diskkbytes As System.Windows.Forms.Label
    Friend WithEvents diskmbytes As System.Windows.Forms.Label
    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Me.numericalHeads = New System.Windows.Forms.NumericUpDown
        Me.numericalSectors = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.VirtualDiskTypeSelector = New System.Windows.Forms.ComboBox
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton
        Me.numericalTracks = New System.Windows.Forms.NumericUpDown
        Me.diskkbytes = New System.Windows.Forms.Label
        Me.diskmbytes = New System.Windows.Forms.Label
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit
        CType(Me.numericalHeads, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericalSectors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericalTracks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'numericalHeads
        '
        Me.numericalHeads.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.numericalHeads.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.numericalHeads.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numericalHeads.ForeColor = System.Drawing.Color.Black
        Me.numericalHeads.Location = New System.Drawing.Point(86, 22)
        Me.numericalHeads.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.numericalHeads.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.numericalHeads.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numericalHeads.Name = "numericalHeads"
        Me.numericalHeads.Size = New System.Drawing.Size(40, 18)
        Me.numericalHeads.TabIndex = 0
        Me.numericalHeads.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numericalHeads.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numericalSectors
        '
        Me.numericalSectors.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.numericalSectors.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.numericalSectors.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numericalSectors.ForeColor = System.Drawing.Color.Black
        Me.numericalSectors.Location = New System.Drawing.Point(237, 22)
        Me.numericalSectors.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.numericalSectors.Maximum = New Decimal(New Integer() {36, 0, 0, 0})
        Me.numericalSectors.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numericalSectors.Name = "numericalSectors"
        Me.numericalSectors.Size = New System.Drawing.Size(63, 18)
        Me.numericalSectors.TabIndex = 2
        Me.numericalSectors.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numericalSectors.Value = New Decimal(New Integer() {18, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(150, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Tracks"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(78, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Sides"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(234, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Sectors"
        '
        'VirtualDiskTypeSelector
        '
        Me.VirtualDiskTypeSelector.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.VirtualDiskTypeSelector.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.VirtualDiskTypeSelector.BackColor = System.Drawing.Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.VirtualDiskTypeSelector.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.VirtualDiskTypeSelector.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VirtualDiskTypeSelector.FormattingEnabled = True
        Me.VirtualDiskTypeSelector.Items.AddRange(New Object() {"coco_jvc_rsdos", "coco_vdk_rsdos", "coco_dmk_rsdos", "coco_jvc_os9", "coco_vdk_os9", "coco_dmk_os9", "coco_os9_os9", "mess_hd", "pc_dsk_fat", "pc_chd_fat", "concept", "apple35_raw_mac_mfs", "apple35_dc_mac_mfs", "apple35_raw_mac_hfs", "apple35_dc_mac_hfs", "ti99_old", "v9t9", "pc99fm", "pc99mfm", "ti99hd", "ti990hd", "apple2_do_prodos_525", "apple2_po_prodos_525", "apple2_nib_prodos_525", "apple35_raw_prodos_35", "apple35_dc_prodos_35", "apple35_2img_prodos_35"})
        Me.VirtualDiskTypeSelector.Location = New System.Drawing.Point(75, 171)
        Me.VirtualDiskTypeSelector.MaxDropDownItems = 16
        Me.VirtualDiskTypeSelector.Name = "VirtualDiskTypeSelector"
        Me.VirtualDiskTypeSelector.Size = New System.Drawing.Size(224, 22)
        Me.VirtualDiskTypeSelector.TabIndex = 1
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Appearance.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.SimpleButton1.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SimpleButton1.Appearance.Options.UseBackColor = True
        Me.SimpleButton1.Appearance.Options.UseForeColor = True
        Me.SimpleButton1.Appearance.Options.UseTextOptions = True
        Me.SimpleButton1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.SimpleButton1.Location = New System.Drawing.Point(193, 285)
        Me.SimpleButton1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.SimpleButton1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(52, 27)
        ToolTipTitleItem1.Text = "Virtual Floppy Disk"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Click here to reformat this disk using the current specifications."
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.SimpleButton1.SuperTip = SuperToolTip1
        Me.SimpleButton1.TabIndex = 4
        Me.SimpleButton1.Text = "Format"
        '
        'numericalTracks
        '
        Me.numericalTracks.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.numericalTracks.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.numericalTracks.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numericalTracks.ForeColor = System.Drawing.Color.Black
        Me.numericalTracks.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numericalTracks.Location = New System.Drawing.Point(153, 22)
        Me.numericalTracks.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.numericalTracks.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.numericalTracks.Minimum = New Decimal(New Integer() {35, 0, 0, 0})
        Me.numericalTracks.Name = "numericalTracks"
        Me.numericalTracks.Size = New System.Drawing.Size(62, 18)
        Me.numericalTracks.TabIndex = 1
        Me.numericalTracks.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numericalTracks.Value = New Decimal(New Integer() {35, 0, 0, 0})
        '
        'diskkbytes
        '
        Me.diskkbytes.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.diskkbytes.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.diskkbytes.ForeColor = System.Drawing.Color.Black
        Me.diskkbytes.Location = New System.Drawing.Point(79, 103)
        Me.diskkbytes.Name = "diskkbytes"
        Me.diskkbytes.Size = New System.Drawing.Size(52, 20)
        Me.diskkbytes.TabIndex = 3
        Me.diskkbytes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'diskmbytes
        '
        Me.diskmbytes.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.diskmbytes.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.diskmbytes.ForeColor = System.Drawing.Color.Black
        Me.diskmbytes.Location = New System.Drawing.Point(248, 103)
        Me.diskmbytes.Name = "diskmbytes"
        Me.diskmbytes.Size = New System.Drawing.Size(52, 20)
        Me.diskmbytes.TabIndex = 4
        Me.diskmbytes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureEdit1
        '
        Me.PictureEdit1.EditValue = My.Resources.Resources.aaFloppy35
        Me.PictureEdit1.Location = New System.Drawing.Point(3, 12)
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PictureEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEdit1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureEdit1.Properties.InitialImage = My.Resources.Resources.aaFloppy35
        Me.PictureEdit1.Properties.PictureInterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBilinear
        Me.PictureEdit1.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Stretch
        Me.PictureEdit1.Size = New System.Drawing.Size(373, 390)
        Me.PictureEdit1.TabIndex = 14
        '
        'Control_VirtualDisk
        '
        Me.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.Options.UseBackColor = True
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.numericalSectors)
        Me.Controls.Add(Me.numericalTracks)
        Me.Controls.Add(Me.numericalHeads)
        Me.Controls.Add(Me.diskmbytes)
        Me.Controls.Add(Me.diskkbytes)
        Me.Controls.Add(Me.VirtualDiskTypeSelector)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.PictureEdit1)
        Me.DoubleBuffered = True
        Me.Name = "Control_VirtualDisk"
        Me.Size = New System.Drawing.Size(692, 464)
        CType(Me.numericalHeads, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericalSectors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericalTracks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents numericalHeads As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericalSectors As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents VirtualDiskTypeSelector As System.Windows.Forms.ComboBox
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton

End Class
