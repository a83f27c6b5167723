Partial Class Control_BitmapCharacter
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.byte0_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte7_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte0_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte7_2 = New DevExpress.XtraEditors.CheckButton()
        Me.byte0_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte7_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte0_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte4_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte7_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte3_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte0_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte4_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte7_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte3_2 = New DevExpress.XtraEditors.CheckButton()
        Me.byte0_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte4_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte7_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte3_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte0_2 = New DevExpress.XtraEditors.CheckButton()
        Me.byte4_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte7_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte3_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte0_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte4_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte7_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte3_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte1_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte4_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte6_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte3_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte1_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte4_2 = New DevExpress.XtraEditors.CheckButton()
        Me.byte6_2 = New DevExpress.XtraEditors.CheckButton()
        Me.byte3_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte1_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte4_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte6_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte3_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte1_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte5_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte6_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte2_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte1_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte5_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte6_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte2_2 = New DevExpress.XtraEditors.CheckButton()
        Me.byte1_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte5_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte6_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte2_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte1_2 = New DevExpress.XtraEditors.CheckButton()
        Me.byte5_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte6_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte2_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte1_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte5_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte6_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte2_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte2_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte5_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte5_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte2_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte2_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte5_2 = New DevExpress.XtraEditors.CheckButton()
        Me.byte8_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte15_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte8_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte15_2 = New DevExpress.XtraEditors.CheckButton()
        Me.byte8_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte15_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte8_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte12_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte15_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte11_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte8_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte12_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte15_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte11_2 = New DevExpress.XtraEditors.CheckButton()
        Me.byte8_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte12_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte15_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte11_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte8_2 = New DevExpress.XtraEditors.CheckButton()
        Me.byte12_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte15_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte11_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte8_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte12_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte15_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte11_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte9_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte12_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte14_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte11_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte9_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte12_2 = New DevExpress.XtraEditors.CheckButton()
        Me.byte14_2 = New DevExpress.XtraEditors.CheckButton()
        Me.byte11_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte9_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte12_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte14_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte11_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte9_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte13_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte14_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte10_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte9_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte13_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte14_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte10_2 = New DevExpress.XtraEditors.CheckButton()
        Me.byte9_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte13_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte14_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte10_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte9_2 = New DevExpress.XtraEditors.CheckButton()
        Me.byte13_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte14_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte10_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte9_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte13_8 = New DevExpress.XtraEditors.CheckButton()
        Me.byte14_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte10_16 = New DevExpress.XtraEditors.CheckButton()
        Me.byte10_128 = New DevExpress.XtraEditors.CheckButton()
        Me.byte13_4 = New DevExpress.XtraEditors.CheckButton()
        Me.byte13_1 = New DevExpress.XtraEditors.CheckButton()
        Me.byte10_32 = New DevExpress.XtraEditors.CheckButton()
        Me.byte10_64 = New DevExpress.XtraEditors.CheckButton()
        Me.byte13_2 = New DevExpress.XtraEditors.CheckButton()
        Me.SuspendLayout()
        '
        'byte0_128
        '
        Me.byte0_128.AllowAllUnchecked = True
        Me.byte0_128.AllowFocus = False
        Me.byte0_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte0_128.Appearance.Options.UseBackColor = True
        Me.byte0_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte0_128.Location = New System.Drawing.Point(0, 0)
        Me.byte0_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte0_128.Name = "byte0_128"
        Me.byte0_128.Size = New System.Drawing.Size(14, 16)
        Me.byte0_128.TabIndex = 246
        '
        'byte7_1
        '
        Me.byte7_1.AllowAllUnchecked = True
        Me.byte7_1.AllowFocus = False
        Me.byte7_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte7_1.Appearance.Options.UseBackColor = True
        Me.byte7_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte7_1.Location = New System.Drawing.Point(98, 112)
        Me.byte7_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte7_1.Name = "byte7_1"
        Me.byte7_1.Size = New System.Drawing.Size(14, 16)
        Me.byte7_1.TabIndex = 309
        '
        'byte0_64
        '
        Me.byte0_64.AllowAllUnchecked = True
        Me.byte0_64.AllowFocus = False
        Me.byte0_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte0_64.Appearance.Options.UseBackColor = True
        Me.byte0_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte0_64.Location = New System.Drawing.Point(14, 0)
        Me.byte0_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte0_64.Name = "byte0_64"
        Me.byte0_64.Size = New System.Drawing.Size(14, 16)
        Me.byte0_64.TabIndex = 247
        '
        'byte7_2
        '
        Me.byte7_2.AllowAllUnchecked = True
        Me.byte7_2.AllowFocus = False
        Me.byte7_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte7_2.Appearance.Options.UseBackColor = True
        Me.byte7_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte7_2.Location = New System.Drawing.Point(84, 112)
        Me.byte7_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte7_2.Name = "byte7_2"
        Me.byte7_2.Size = New System.Drawing.Size(14, 16)
        Me.byte7_2.TabIndex = 308
        '
        'byte0_32
        '
        Me.byte0_32.AllowAllUnchecked = True
        Me.byte0_32.AllowFocus = False
        Me.byte0_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte0_32.Appearance.Options.UseBackColor = True
        Me.byte0_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte0_32.Location = New System.Drawing.Point(28, 0)
        Me.byte0_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte0_32.Name = "byte0_32"
        Me.byte0_32.Size = New System.Drawing.Size(14, 16)
        Me.byte0_32.TabIndex = 248
        '
        'byte7_4
        '
        Me.byte7_4.AllowAllUnchecked = True
        Me.byte7_4.AllowFocus = False
        Me.byte7_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte7_4.Appearance.Options.UseBackColor = True
        Me.byte7_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte7_4.Location = New System.Drawing.Point(70, 112)
        Me.byte7_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte7_4.Name = "byte7_4"
        Me.byte7_4.Size = New System.Drawing.Size(14, 16)
        Me.byte7_4.TabIndex = 307
        '
        'byte0_16
        '
        Me.byte0_16.AllowAllUnchecked = True
        Me.byte0_16.AllowFocus = False
        Me.byte0_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte0_16.Appearance.Options.UseBackColor = True
        Me.byte0_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte0_16.Location = New System.Drawing.Point(42, 0)
        Me.byte0_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte0_16.Name = "byte0_16"
        Me.byte0_16.Size = New System.Drawing.Size(14, 16)
        Me.byte0_16.TabIndex = 249
        '
        'byte4_128
        '
        Me.byte4_128.AllowAllUnchecked = True
        Me.byte4_128.AllowFocus = False
        Me.byte4_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte4_128.Appearance.Options.UseBackColor = True
        Me.byte4_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte4_128.Location = New System.Drawing.Point(0, 64)
        Me.byte4_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte4_128.Name = "byte4_128"
        Me.byte4_128.Size = New System.Drawing.Size(14, 16)
        Me.byte4_128.TabIndex = 278
        '
        'byte7_8
        '
        Me.byte7_8.AllowAllUnchecked = True
        Me.byte7_8.AllowFocus = False
        Me.byte7_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte7_8.Appearance.Options.UseBackColor = True
        Me.byte7_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte7_8.Location = New System.Drawing.Point(56, 112)
        Me.byte7_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte7_8.Name = "byte7_8"
        Me.byte7_8.Size = New System.Drawing.Size(14, 16)
        Me.byte7_8.TabIndex = 306
        '
        'byte3_1
        '
        Me.byte3_1.AllowAllUnchecked = True
        Me.byte3_1.AllowFocus = False
        Me.byte3_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte3_1.Appearance.Options.UseBackColor = True
        Me.byte3_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte3_1.Location = New System.Drawing.Point(98, 48)
        Me.byte3_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte3_1.Name = "byte3_1"
        Me.byte3_1.Size = New System.Drawing.Size(14, 16)
        Me.byte3_1.TabIndex = 277
        '
        'byte0_8
        '
        Me.byte0_8.AllowAllUnchecked = True
        Me.byte0_8.AllowFocus = False
        Me.byte0_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte0_8.Appearance.Options.UseBackColor = True
        Me.byte0_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte0_8.Location = New System.Drawing.Point(56, 0)
        Me.byte0_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte0_8.Name = "byte0_8"
        Me.byte0_8.Size = New System.Drawing.Size(14, 16)
        Me.byte0_8.TabIndex = 250
        '
        'byte4_64
        '
        Me.byte4_64.AllowAllUnchecked = True
        Me.byte4_64.AllowFocus = False
        Me.byte4_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte4_64.Appearance.Options.UseBackColor = True
        Me.byte4_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte4_64.Location = New System.Drawing.Point(14, 64)
        Me.byte4_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte4_64.Name = "byte4_64"
        Me.byte4_64.Size = New System.Drawing.Size(14, 16)
        Me.byte4_64.TabIndex = 279
        '
        'byte7_16
        '
        Me.byte7_16.AllowAllUnchecked = True
        Me.byte7_16.AllowFocus = False
        Me.byte7_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte7_16.Appearance.Options.UseBackColor = True
        Me.byte7_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte7_16.Location = New System.Drawing.Point(42, 112)
        Me.byte7_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte7_16.Name = "byte7_16"
        Me.byte7_16.Size = New System.Drawing.Size(14, 16)
        Me.byte7_16.TabIndex = 305
        '
        'byte3_2
        '
        Me.byte3_2.AllowAllUnchecked = True
        Me.byte3_2.AllowFocus = False
        Me.byte3_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte3_2.Appearance.Options.UseBackColor = True
        Me.byte3_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte3_2.Location = New System.Drawing.Point(84, 48)
        Me.byte3_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte3_2.Name = "byte3_2"
        Me.byte3_2.Size = New System.Drawing.Size(14, 16)
        Me.byte3_2.TabIndex = 276
        '
        'byte0_4
        '
        Me.byte0_4.AllowAllUnchecked = True
        Me.byte0_4.AllowFocus = False
        Me.byte0_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte0_4.Appearance.Options.UseBackColor = True
        Me.byte0_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte0_4.Location = New System.Drawing.Point(70, 0)
        Me.byte0_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte0_4.Name = "byte0_4"
        Me.byte0_4.Size = New System.Drawing.Size(14, 16)
        Me.byte0_4.TabIndex = 251
        '
        'byte4_32
        '
        Me.byte4_32.AllowAllUnchecked = True
        Me.byte4_32.AllowFocus = False
        Me.byte4_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte4_32.Appearance.Options.UseBackColor = True
        Me.byte4_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte4_32.Location = New System.Drawing.Point(28, 64)
        Me.byte4_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte4_32.Name = "byte4_32"
        Me.byte4_32.Size = New System.Drawing.Size(14, 16)
        Me.byte4_32.TabIndex = 280
        '
        'byte7_32
        '
        Me.byte7_32.AllowAllUnchecked = True
        Me.byte7_32.AllowFocus = False
        Me.byte7_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte7_32.Appearance.Options.UseBackColor = True
        Me.byte7_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte7_32.Location = New System.Drawing.Point(28, 112)
        Me.byte7_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte7_32.Name = "byte7_32"
        Me.byte7_32.Size = New System.Drawing.Size(14, 16)
        Me.byte7_32.TabIndex = 304
        '
        'byte3_4
        '
        Me.byte3_4.AllowAllUnchecked = True
        Me.byte3_4.AllowFocus = False
        Me.byte3_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte3_4.Appearance.Options.UseBackColor = True
        Me.byte3_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte3_4.Location = New System.Drawing.Point(70, 48)
        Me.byte3_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte3_4.Name = "byte3_4"
        Me.byte3_4.Size = New System.Drawing.Size(14, 16)
        Me.byte3_4.TabIndex = 275
        '
        'byte0_2
        '
        Me.byte0_2.AllowAllUnchecked = True
        Me.byte0_2.AllowFocus = False
        Me.byte0_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte0_2.Appearance.Options.UseBackColor = True
        Me.byte0_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte0_2.Location = New System.Drawing.Point(84, 0)
        Me.byte0_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte0_2.Name = "byte0_2"
        Me.byte0_2.Size = New System.Drawing.Size(14, 16)
        Me.byte0_2.TabIndex = 252
        '
        'byte4_16
        '
        Me.byte4_16.AllowAllUnchecked = True
        Me.byte4_16.AllowFocus = False
        Me.byte4_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte4_16.Appearance.Options.UseBackColor = True
        Me.byte4_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte4_16.Location = New System.Drawing.Point(42, 64)
        Me.byte4_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte4_16.Name = "byte4_16"
        Me.byte4_16.Size = New System.Drawing.Size(14, 16)
        Me.byte4_16.TabIndex = 281
        '
        'byte7_64
        '
        Me.byte7_64.AllowAllUnchecked = True
        Me.byte7_64.AllowFocus = False
        Me.byte7_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte7_64.Appearance.Options.UseBackColor = True
        Me.byte7_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte7_64.Location = New System.Drawing.Point(14, 112)
        Me.byte7_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte7_64.Name = "byte7_64"
        Me.byte7_64.Size = New System.Drawing.Size(14, 16)
        Me.byte7_64.TabIndex = 303
        '
        'byte3_8
        '
        Me.byte3_8.AllowAllUnchecked = True
        Me.byte3_8.AllowFocus = False
        Me.byte3_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte3_8.Appearance.Options.UseBackColor = True
        Me.byte3_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte3_8.Location = New System.Drawing.Point(56, 48)
        Me.byte3_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte3_8.Name = "byte3_8"
        Me.byte3_8.Size = New System.Drawing.Size(14, 16)
        Me.byte3_8.TabIndex = 274
        '
        'byte0_1
        '
        Me.byte0_1.AllowAllUnchecked = True
        Me.byte0_1.AllowFocus = False
        Me.byte0_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte0_1.Appearance.Options.UseBackColor = True
        Me.byte0_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte0_1.Location = New System.Drawing.Point(98, 0)
        Me.byte0_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte0_1.Name = "byte0_1"
        Me.byte0_1.Size = New System.Drawing.Size(14, 16)
        Me.byte0_1.TabIndex = 253
        '
        'byte4_8
        '
        Me.byte4_8.AllowAllUnchecked = True
        Me.byte4_8.AllowFocus = False
        Me.byte4_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte4_8.Appearance.Options.UseBackColor = True
        Me.byte4_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte4_8.Location = New System.Drawing.Point(56, 64)
        Me.byte4_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte4_8.Name = "byte4_8"
        Me.byte4_8.Size = New System.Drawing.Size(14, 16)
        Me.byte4_8.TabIndex = 282
        '
        'byte7_128
        '
        Me.byte7_128.AllowAllUnchecked = True
        Me.byte7_128.AllowFocus = False
        Me.byte7_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte7_128.Appearance.Options.UseBackColor = True
        Me.byte7_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte7_128.Location = New System.Drawing.Point(0, 112)
        Me.byte7_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte7_128.Name = "byte7_128"
        Me.byte7_128.Size = New System.Drawing.Size(14, 16)
        Me.byte7_128.TabIndex = 302
        '
        'byte3_16
        '
        Me.byte3_16.AllowAllUnchecked = True
        Me.byte3_16.AllowFocus = False
        Me.byte3_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte3_16.Appearance.Options.UseBackColor = True
        Me.byte3_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte3_16.Location = New System.Drawing.Point(42, 48)
        Me.byte3_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte3_16.Name = "byte3_16"
        Me.byte3_16.Size = New System.Drawing.Size(14, 16)
        Me.byte3_16.TabIndex = 273
        '
        'byte1_128
        '
        Me.byte1_128.AllowAllUnchecked = True
        Me.byte1_128.AllowFocus = False
        Me.byte1_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte1_128.Appearance.Options.UseBackColor = True
        Me.byte1_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte1_128.Location = New System.Drawing.Point(0, 16)
        Me.byte1_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte1_128.Name = "byte1_128"
        Me.byte1_128.Size = New System.Drawing.Size(14, 16)
        Me.byte1_128.TabIndex = 254
        '
        'byte4_4
        '
        Me.byte4_4.AllowAllUnchecked = True
        Me.byte4_4.AllowFocus = False
        Me.byte4_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte4_4.Appearance.Options.UseBackColor = True
        Me.byte4_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte4_4.Location = New System.Drawing.Point(70, 64)
        Me.byte4_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte4_4.Name = "byte4_4"
        Me.byte4_4.Size = New System.Drawing.Size(14, 16)
        Me.byte4_4.TabIndex = 283
        '
        'byte6_1
        '
        Me.byte6_1.AllowAllUnchecked = True
        Me.byte6_1.AllowFocus = False
        Me.byte6_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte6_1.Appearance.Options.UseBackColor = True
        Me.byte6_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte6_1.Location = New System.Drawing.Point(98, 96)
        Me.byte6_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte6_1.Name = "byte6_1"
        Me.byte6_1.Size = New System.Drawing.Size(14, 16)
        Me.byte6_1.TabIndex = 301
        '
        'byte3_32
        '
        Me.byte3_32.AllowAllUnchecked = True
        Me.byte3_32.AllowFocus = False
        Me.byte3_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte3_32.Appearance.Options.UseBackColor = True
        Me.byte3_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte3_32.Location = New System.Drawing.Point(28, 48)
        Me.byte3_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte3_32.Name = "byte3_32"
        Me.byte3_32.Size = New System.Drawing.Size(14, 16)
        Me.byte3_32.TabIndex = 272
        '
        'byte1_64
        '
        Me.byte1_64.AllowAllUnchecked = True
        Me.byte1_64.AllowFocus = False
        Me.byte1_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte1_64.Appearance.Options.UseBackColor = True
        Me.byte1_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte1_64.Location = New System.Drawing.Point(14, 16)
        Me.byte1_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte1_64.Name = "byte1_64"
        Me.byte1_64.Size = New System.Drawing.Size(14, 16)
        Me.byte1_64.TabIndex = 255
        '
        'byte4_2
        '
        Me.byte4_2.AllowAllUnchecked = True
        Me.byte4_2.AllowFocus = False
        Me.byte4_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte4_2.Appearance.Options.UseBackColor = True
        Me.byte4_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte4_2.Location = New System.Drawing.Point(84, 64)
        Me.byte4_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte4_2.Name = "byte4_2"
        Me.byte4_2.Size = New System.Drawing.Size(14, 16)
        Me.byte4_2.TabIndex = 284
        '
        'byte6_2
        '
        Me.byte6_2.AllowAllUnchecked = True
        Me.byte6_2.AllowFocus = False
        Me.byte6_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte6_2.Appearance.Options.UseBackColor = True
        Me.byte6_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte6_2.Location = New System.Drawing.Point(84, 96)
        Me.byte6_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte6_2.Name = "byte6_2"
        Me.byte6_2.Size = New System.Drawing.Size(14, 16)
        Me.byte6_2.TabIndex = 300
        '
        'byte3_64
        '
        Me.byte3_64.AllowAllUnchecked = True
        Me.byte3_64.AllowFocus = False
        Me.byte3_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte3_64.Appearance.Options.UseBackColor = True
        Me.byte3_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte3_64.Location = New System.Drawing.Point(14, 48)
        Me.byte3_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte3_64.Name = "byte3_64"
        Me.byte3_64.Size = New System.Drawing.Size(14, 16)
        Me.byte3_64.TabIndex = 271
        '
        'byte1_32
        '
        Me.byte1_32.AllowAllUnchecked = True
        Me.byte1_32.AllowFocus = False
        Me.byte1_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte1_32.Appearance.Options.UseBackColor = True
        Me.byte1_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte1_32.Location = New System.Drawing.Point(28, 16)
        Me.byte1_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte1_32.Name = "byte1_32"
        Me.byte1_32.Size = New System.Drawing.Size(14, 16)
        Me.byte1_32.TabIndex = 256
        '
        'byte4_1
        '
        Me.byte4_1.AllowAllUnchecked = True
        Me.byte4_1.AllowFocus = False
        Me.byte4_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte4_1.Appearance.Options.UseBackColor = True
        Me.byte4_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte4_1.Location = New System.Drawing.Point(98, 64)
        Me.byte4_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte4_1.Name = "byte4_1"
        Me.byte4_1.Size = New System.Drawing.Size(14, 16)
        Me.byte4_1.TabIndex = 285
        '
        'byte6_4
        '
        Me.byte6_4.AllowAllUnchecked = True
        Me.byte6_4.AllowFocus = False
        Me.byte6_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte6_4.Appearance.Options.UseBackColor = True
        Me.byte6_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte6_4.Location = New System.Drawing.Point(70, 96)
        Me.byte6_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte6_4.Name = "byte6_4"
        Me.byte6_4.Size = New System.Drawing.Size(14, 16)
        Me.byte6_4.TabIndex = 299
        '
        'byte3_128
        '
        Me.byte3_128.AllowAllUnchecked = True
        Me.byte3_128.AllowFocus = False
        Me.byte3_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte3_128.Appearance.Options.UseBackColor = True
        Me.byte3_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte3_128.Location = New System.Drawing.Point(0, 48)
        Me.byte3_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte3_128.Name = "byte3_128"
        Me.byte3_128.Size = New System.Drawing.Size(14, 16)
        Me.byte3_128.TabIndex = 270
        '
        'byte1_16
        '
        Me.byte1_16.AllowAllUnchecked = True
        Me.byte1_16.AllowFocus = False
        Me.byte1_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte1_16.Appearance.Options.UseBackColor = True
        Me.byte1_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte1_16.Location = New System.Drawing.Point(42, 16)
        Me.byte1_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte1_16.Name = "byte1_16"
        Me.byte1_16.Size = New System.Drawing.Size(14, 16)
        Me.byte1_16.TabIndex = 257
        '
        'byte5_128
        '
        Me.byte5_128.AllowAllUnchecked = True
        Me.byte5_128.AllowFocus = False
        Me.byte5_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte5_128.Appearance.Options.UseBackColor = True
        Me.byte5_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte5_128.Location = New System.Drawing.Point(0, 80)
        Me.byte5_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte5_128.Name = "byte5_128"
        Me.byte5_128.Size = New System.Drawing.Size(14, 16)
        Me.byte5_128.TabIndex = 286
        '
        'byte6_8
        '
        Me.byte6_8.AllowAllUnchecked = True
        Me.byte6_8.AllowFocus = False
        Me.byte6_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte6_8.Appearance.Options.UseBackColor = True
        Me.byte6_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte6_8.Location = New System.Drawing.Point(56, 96)
        Me.byte6_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte6_8.Name = "byte6_8"
        Me.byte6_8.Size = New System.Drawing.Size(14, 16)
        Me.byte6_8.TabIndex = 298
        '
        'byte2_1
        '
        Me.byte2_1.AllowAllUnchecked = True
        Me.byte2_1.AllowFocus = False
        Me.byte2_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte2_1.Appearance.Options.UseBackColor = True
        Me.byte2_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte2_1.Location = New System.Drawing.Point(98, 32)
        Me.byte2_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte2_1.Name = "byte2_1"
        Me.byte2_1.Size = New System.Drawing.Size(14, 16)
        Me.byte2_1.TabIndex = 269
        '
        'byte1_8
        '
        Me.byte1_8.AllowAllUnchecked = True
        Me.byte1_8.AllowFocus = False
        Me.byte1_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte1_8.Appearance.Options.UseBackColor = True
        Me.byte1_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte1_8.Location = New System.Drawing.Point(56, 16)
        Me.byte1_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte1_8.Name = "byte1_8"
        Me.byte1_8.Size = New System.Drawing.Size(14, 16)
        Me.byte1_8.TabIndex = 258
        '
        'byte5_64
        '
        Me.byte5_64.AllowAllUnchecked = True
        Me.byte5_64.AllowFocus = False
        Me.byte5_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte5_64.Appearance.Options.UseBackColor = True
        Me.byte5_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte5_64.Location = New System.Drawing.Point(14, 80)
        Me.byte5_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte5_64.Name = "byte5_64"
        Me.byte5_64.Size = New System.Drawing.Size(14, 16)
        Me.byte5_64.TabIndex = 287
        '
        'byte6_16
        '
        Me.byte6_16.AllowAllUnchecked = True
        Me.byte6_16.AllowFocus = False
        Me.byte6_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte6_16.Appearance.Options.UseBackColor = True
        Me.byte6_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte6_16.Location = New System.Drawing.Point(42, 96)
        Me.byte6_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte6_16.Name = "byte6_16"
        Me.byte6_16.Size = New System.Drawing.Size(14, 16)
        Me.byte6_16.TabIndex = 297
        '
        'byte2_2
        '
        Me.byte2_2.AllowAllUnchecked = True
        Me.byte2_2.AllowFocus = False
        Me.byte2_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte2_2.Appearance.Options.UseBackColor = True
        Me.byte2_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte2_2.Location = New System.Drawing.Point(84, 32)
        Me.byte2_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte2_2.Name = "byte2_2"
        Me.byte2_2.Size = New System.Drawing.Size(14, 16)
        Me.byte2_2.TabIndex = 268
        '
        'byte1_4
        '
        Me.byte1_4.AllowAllUnchecked = True
        Me.byte1_4.AllowFocus = False
        Me.byte1_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte1_4.Appearance.Options.UseBackColor = True
        Me.byte1_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte1_4.Location = New System.Drawing.Point(70, 16)
        Me.byte1_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte1_4.Name = "byte1_4"
        Me.byte1_4.Size = New System.Drawing.Size(14, 16)
        Me.byte1_4.TabIndex = 259
        '
        'byte5_32
        '
        Me.byte5_32.AllowAllUnchecked = True
        Me.byte5_32.AllowFocus = False
        Me.byte5_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte5_32.Appearance.Options.UseBackColor = True
        Me.byte5_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte5_32.Location = New System.Drawing.Point(28, 80)
        Me.byte5_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte5_32.Name = "byte5_32"
        Me.byte5_32.Size = New System.Drawing.Size(14, 16)
        Me.byte5_32.TabIndex = 288
        '
        'byte6_32
        '
        Me.byte6_32.AllowAllUnchecked = True
        Me.byte6_32.AllowFocus = False
        Me.byte6_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte6_32.Appearance.Options.UseBackColor = True
        Me.byte6_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte6_32.Location = New System.Drawing.Point(28, 96)
        Me.byte6_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte6_32.Name = "byte6_32"
        Me.byte6_32.Size = New System.Drawing.Size(14, 16)
        Me.byte6_32.TabIndex = 296
        '
        'byte2_4
        '
        Me.byte2_4.AllowAllUnchecked = True
        Me.byte2_4.AllowFocus = False
        Me.byte2_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte2_4.Appearance.Options.UseBackColor = True
        Me.byte2_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte2_4.Location = New System.Drawing.Point(70, 32)
        Me.byte2_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte2_4.Name = "byte2_4"
        Me.byte2_4.Size = New System.Drawing.Size(14, 16)
        Me.byte2_4.TabIndex = 267
        '
        'byte1_2
        '
        Me.byte1_2.AllowAllUnchecked = True
        Me.byte1_2.AllowFocus = False
        Me.byte1_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte1_2.Appearance.Options.UseBackColor = True
        Me.byte1_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte1_2.Location = New System.Drawing.Point(84, 16)
        Me.byte1_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte1_2.Name = "byte1_2"
        Me.byte1_2.Size = New System.Drawing.Size(14, 16)
        Me.byte1_2.TabIndex = 260
        '
        'byte5_16
        '
        Me.byte5_16.AllowAllUnchecked = True
        Me.byte5_16.AllowFocus = False
        Me.byte5_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte5_16.Appearance.Options.UseBackColor = True
        Me.byte5_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte5_16.Location = New System.Drawing.Point(42, 80)
        Me.byte5_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte5_16.Name = "byte5_16"
        Me.byte5_16.Size = New System.Drawing.Size(14, 16)
        Me.byte5_16.TabIndex = 289
        '
        'byte6_64
        '
        Me.byte6_64.AllowAllUnchecked = True
        Me.byte6_64.AllowFocus = False
        Me.byte6_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte6_64.Appearance.Options.UseBackColor = True
        Me.byte6_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte6_64.Location = New System.Drawing.Point(14, 96)
        Me.byte6_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte6_64.Name = "byte6_64"
        Me.byte6_64.Size = New System.Drawing.Size(14, 16)
        Me.byte6_64.TabIndex = 295
        '
        'byte2_8
        '
        Me.byte2_8.AllowAllUnchecked = True
        Me.byte2_8.AllowFocus = False
        Me.byte2_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte2_8.Appearance.Options.UseBackColor = True
        Me.byte2_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte2_8.Location = New System.Drawing.Point(56, 32)
        Me.byte2_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte2_8.Name = "byte2_8"
        Me.byte2_8.Size = New System.Drawing.Size(14, 16)
        Me.byte2_8.TabIndex = 266
        '
        'byte1_1
        '
        Me.byte1_1.AllowAllUnchecked = True
        Me.byte1_1.AllowFocus = False
        Me.byte1_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte1_1.Appearance.Options.UseBackColor = True
        Me.byte1_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte1_1.Location = New System.Drawing.Point(98, 16)
        Me.byte1_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte1_1.Name = "byte1_1"
        Me.byte1_1.Size = New System.Drawing.Size(14, 16)
        Me.byte1_1.TabIndex = 261
        '
        'byte5_8
        '
        Me.byte5_8.AllowAllUnchecked = True
        Me.byte5_8.AllowFocus = False
        Me.byte5_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte5_8.Appearance.Options.UseBackColor = True
        Me.byte5_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte5_8.Location = New System.Drawing.Point(56, 80)
        Me.byte5_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte5_8.Name = "byte5_8"
        Me.byte5_8.Size = New System.Drawing.Size(14, 16)
        Me.byte5_8.TabIndex = 290
        '
        'byte6_128
        '
        Me.byte6_128.AllowAllUnchecked = True
        Me.byte6_128.AllowFocus = False
        Me.byte6_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte6_128.Appearance.Options.UseBackColor = True
        Me.byte6_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte6_128.Location = New System.Drawing.Point(0, 96)
        Me.byte6_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte6_128.Name = "byte6_128"
        Me.byte6_128.Size = New System.Drawing.Size(14, 16)
        Me.byte6_128.TabIndex = 294
        '
        'byte2_16
        '
        Me.byte2_16.AllowAllUnchecked = True
        Me.byte2_16.AllowFocus = False
        Me.byte2_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte2_16.Appearance.Options.UseBackColor = True
        Me.byte2_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte2_16.Location = New System.Drawing.Point(42, 32)
        Me.byte2_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte2_16.Name = "byte2_16"
        Me.byte2_16.Size = New System.Drawing.Size(14, 16)
        Me.byte2_16.TabIndex = 265
        '
        'byte2_128
        '
        Me.byte2_128.AllowAllUnchecked = True
        Me.byte2_128.AllowFocus = False
        Me.byte2_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte2_128.Appearance.Options.UseBackColor = True
        Me.byte2_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte2_128.Location = New System.Drawing.Point(0, 32)
        Me.byte2_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte2_128.Name = "byte2_128"
        Me.byte2_128.Size = New System.Drawing.Size(14, 16)
        Me.byte2_128.TabIndex = 262
        '
        'byte5_4
        '
        Me.byte5_4.AllowAllUnchecked = True
        Me.byte5_4.AllowFocus = False
        Me.byte5_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte5_4.Appearance.Options.UseBackColor = True
        Me.byte5_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte5_4.Location = New System.Drawing.Point(70, 80)
        Me.byte5_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte5_4.Name = "byte5_4"
        Me.byte5_4.Size = New System.Drawing.Size(14, 16)
        Me.byte5_4.TabIndex = 291
        '
        'byte5_1
        '
        Me.byte5_1.AllowAllUnchecked = True
        Me.byte5_1.AllowFocus = False
        Me.byte5_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte5_1.Appearance.Options.UseBackColor = True
        Me.byte5_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte5_1.Location = New System.Drawing.Point(98, 80)
        Me.byte5_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte5_1.Name = "byte5_1"
        Me.byte5_1.Size = New System.Drawing.Size(14, 16)
        Me.byte5_1.TabIndex = 293
        '
        'byte2_32
        '
        Me.byte2_32.AllowAllUnchecked = True
        Me.byte2_32.AllowFocus = False
        Me.byte2_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte2_32.Appearance.Options.UseBackColor = True
        Me.byte2_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte2_32.Location = New System.Drawing.Point(28, 32)
        Me.byte2_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte2_32.Name = "byte2_32"
        Me.byte2_32.Size = New System.Drawing.Size(14, 16)
        Me.byte2_32.TabIndex = 264
        '
        'byte2_64
        '
        Me.byte2_64.AllowAllUnchecked = True
        Me.byte2_64.AllowFocus = False
        Me.byte2_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte2_64.Appearance.Options.UseBackColor = True
        Me.byte2_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte2_64.Location = New System.Drawing.Point(14, 32)
        Me.byte2_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte2_64.Name = "byte2_64"
        Me.byte2_64.Size = New System.Drawing.Size(14, 16)
        Me.byte2_64.TabIndex = 263
        '
        'byte5_2
        '
        Me.byte5_2.AllowAllUnchecked = True
        Me.byte5_2.AllowFocus = False
        Me.byte5_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte5_2.Appearance.Options.UseBackColor = True
        Me.byte5_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte5_2.Location = New System.Drawing.Point(84, 80)
        Me.byte5_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte5_2.Name = "byte5_2"
        Me.byte5_2.Size = New System.Drawing.Size(14, 16)
        Me.byte5_2.TabIndex = 292
        '
        'byte8_128
        '
        Me.byte8_128.AllowAllUnchecked = True
        Me.byte8_128.AllowFocus = False
        Me.byte8_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte8_128.Appearance.Options.UseBackColor = True
        Me.byte8_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte8_128.Location = New System.Drawing.Point(0, 128)
        Me.byte8_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte8_128.Name = "byte8_128"
        Me.byte8_128.Size = New System.Drawing.Size(14, 16)
        Me.byte8_128.TabIndex = 310
        '
        'byte15_1
        '
        Me.byte15_1.AllowAllUnchecked = True
        Me.byte15_1.AllowFocus = False
        Me.byte15_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte15_1.Appearance.Options.UseBackColor = True
        Me.byte15_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte15_1.Location = New System.Drawing.Point(98, 240)
        Me.byte15_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte15_1.Name = "byte15_1"
        Me.byte15_1.Size = New System.Drawing.Size(14, 16)
        Me.byte15_1.TabIndex = 373
        '
        'byte8_64
        '
        Me.byte8_64.AllowAllUnchecked = True
        Me.byte8_64.AllowFocus = False
        Me.byte8_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte8_64.Appearance.Options.UseBackColor = True
        Me.byte8_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte8_64.Location = New System.Drawing.Point(14, 128)
        Me.byte8_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte8_64.Name = "byte8_64"
        Me.byte8_64.Size = New System.Drawing.Size(14, 16)
        Me.byte8_64.TabIndex = 311
        '
        'byte15_2
        '
        Me.byte15_2.AllowAllUnchecked = True
        Me.byte15_2.AllowFocus = False
        Me.byte15_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte15_2.Appearance.Options.UseBackColor = True
        Me.byte15_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte15_2.Location = New System.Drawing.Point(84, 240)
        Me.byte15_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte15_2.Name = "byte15_2"
        Me.byte15_2.Size = New System.Drawing.Size(14, 16)
        Me.byte15_2.TabIndex = 372
        '
        'byte8_32
        '
        Me.byte8_32.AllowAllUnchecked = True
        Me.byte8_32.AllowFocus = False
        Me.byte8_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte8_32.Appearance.Options.UseBackColor = True
        Me.byte8_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte8_32.Location = New System.Drawing.Point(28, 128)
        Me.byte8_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte8_32.Name = "byte8_32"
        Me.byte8_32.Size = New System.Drawing.Size(14, 16)
        Me.byte8_32.TabIndex = 312
        '
        'byte15_4
        '
        Me.byte15_4.AllowAllUnchecked = True
        Me.byte15_4.AllowFocus = False
        Me.byte15_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte15_4.Appearance.Options.UseBackColor = True
        Me.byte15_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte15_4.Location = New System.Drawing.Point(70, 240)
        Me.byte15_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte15_4.Name = "byte15_4"
        Me.byte15_4.Size = New System.Drawing.Size(14, 16)
        Me.byte15_4.TabIndex = 371
        '
        'byte8_16
        '
        Me.byte8_16.AllowAllUnchecked = True
        Me.byte8_16.AllowFocus = False
        Me.byte8_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte8_16.Appearance.Options.UseBackColor = True
        Me.byte8_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte8_16.Location = New System.Drawing.Point(42, 128)
        Me.byte8_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte8_16.Name = "byte8_16"
        Me.byte8_16.Size = New System.Drawing.Size(14, 16)
        Me.byte8_16.TabIndex = 313
        '
        'byte12_128
        '
        Me.byte12_128.AllowAllUnchecked = True
        Me.byte12_128.AllowFocus = False
        Me.byte12_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte12_128.Appearance.Options.UseBackColor = True
        Me.byte12_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte12_128.Location = New System.Drawing.Point(0, 192)
        Me.byte12_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte12_128.Name = "byte12_128"
        Me.byte12_128.Size = New System.Drawing.Size(14, 16)
        Me.byte12_128.TabIndex = 342
        '
        'byte15_8
        '
        Me.byte15_8.AllowAllUnchecked = True
        Me.byte15_8.AllowFocus = False
        Me.byte15_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte15_8.Appearance.Options.UseBackColor = True
        Me.byte15_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte15_8.Location = New System.Drawing.Point(56, 240)
        Me.byte15_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte15_8.Name = "byte15_8"
        Me.byte15_8.Size = New System.Drawing.Size(14, 16)
        Me.byte15_8.TabIndex = 370
        '
        'byte11_1
        '
        Me.byte11_1.AllowAllUnchecked = True
        Me.byte11_1.AllowFocus = False
        Me.byte11_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte11_1.Appearance.Options.UseBackColor = True
        Me.byte11_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte11_1.Location = New System.Drawing.Point(98, 176)
        Me.byte11_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte11_1.Name = "byte11_1"
        Me.byte11_1.Size = New System.Drawing.Size(14, 16)
        Me.byte11_1.TabIndex = 341
        '
        'byte8_8
        '
        Me.byte8_8.AllowAllUnchecked = True
        Me.byte8_8.AllowFocus = False
        Me.byte8_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte8_8.Appearance.Options.UseBackColor = True
        Me.byte8_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte8_8.Location = New System.Drawing.Point(56, 128)
        Me.byte8_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte8_8.Name = "byte8_8"
        Me.byte8_8.Size = New System.Drawing.Size(14, 16)
        Me.byte8_8.TabIndex = 314
        '
        'byte12_64
        '
        Me.byte12_64.AllowAllUnchecked = True
        Me.byte12_64.AllowFocus = False
        Me.byte12_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte12_64.Appearance.Options.UseBackColor = True
        Me.byte12_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte12_64.Location = New System.Drawing.Point(14, 192)
        Me.byte12_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte12_64.Name = "byte12_64"
        Me.byte12_64.Size = New System.Drawing.Size(14, 16)
        Me.byte12_64.TabIndex = 343
        '
        'byte15_16
        '
        Me.byte15_16.AllowAllUnchecked = True
        Me.byte15_16.AllowFocus = False
        Me.byte15_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte15_16.Appearance.Options.UseBackColor = True
        Me.byte15_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte15_16.Location = New System.Drawing.Point(42, 240)
        Me.byte15_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte15_16.Name = "byte15_16"
        Me.byte15_16.Size = New System.Drawing.Size(14, 16)
        Me.byte15_16.TabIndex = 369
        '
        'byte11_2
        '
        Me.byte11_2.AllowAllUnchecked = True
        Me.byte11_2.AllowFocus = False
        Me.byte11_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte11_2.Appearance.Options.UseBackColor = True
        Me.byte11_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte11_2.Location = New System.Drawing.Point(84, 176)
        Me.byte11_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte11_2.Name = "byte11_2"
        Me.byte11_2.Size = New System.Drawing.Size(14, 16)
        Me.byte11_2.TabIndex = 340
        '
        'byte8_4
        '
        Me.byte8_4.AllowAllUnchecked = True
        Me.byte8_4.AllowFocus = False
        Me.byte8_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte8_4.Appearance.Options.UseBackColor = True
        Me.byte8_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte8_4.Location = New System.Drawing.Point(70, 128)
        Me.byte8_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte8_4.Name = "byte8_4"
        Me.byte8_4.Size = New System.Drawing.Size(14, 16)
        Me.byte8_4.TabIndex = 315
        '
        'byte12_32
        '
        Me.byte12_32.AllowAllUnchecked = True
        Me.byte12_32.AllowFocus = False
        Me.byte12_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte12_32.Appearance.Options.UseBackColor = True
        Me.byte12_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte12_32.Location = New System.Drawing.Point(28, 192)
        Me.byte12_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte12_32.Name = "byte12_32"
        Me.byte12_32.Size = New System.Drawing.Size(14, 16)
        Me.byte12_32.TabIndex = 344
        '
        'byte15_32
        '
        Me.byte15_32.AllowAllUnchecked = True
        Me.byte15_32.AllowFocus = False
        Me.byte15_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte15_32.Appearance.Options.UseBackColor = True
        Me.byte15_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte15_32.Location = New System.Drawing.Point(28, 240)
        Me.byte15_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte15_32.Name = "byte15_32"
        Me.byte15_32.Size = New System.Drawing.Size(14, 16)
        Me.byte15_32.TabIndex = 368
        '
        'byte11_4
        '
        Me.byte11_4.AllowAllUnchecked = True
        Me.byte11_4.AllowFocus = False
        Me.byte11_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte11_4.Appearance.Options.UseBackColor = True
        Me.byte11_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte11_4.Location = New System.Drawing.Point(70, 176)
        Me.byte11_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte11_4.Name = "byte11_4"
        Me.byte11_4.Size = New System.Drawing.Size(14, 16)
        Me.byte11_4.TabIndex = 339
        '
        'byte8_2
        '
        Me.byte8_2.AllowAllUnchecked = True
        Me.byte8_2.AllowFocus = False
        Me.byte8_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte8_2.Appearance.Options.UseBackColor = True
        Me.byte8_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte8_2.Location = New System.Drawing.Point(84, 128)
        Me.byte8_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte8_2.Name = "byte8_2"
        Me.byte8_2.Size = New System.Drawing.Size(14, 16)
        Me.byte8_2.TabIndex = 316
        '
        'byte12_16
        '
        Me.byte12_16.AllowAllUnchecked = True
        Me.byte12_16.AllowFocus = False
        Me.byte12_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte12_16.Appearance.Options.UseBackColor = True
        Me.byte12_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte12_16.Location = New System.Drawing.Point(42, 192)
        Me.byte12_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte12_16.Name = "byte12_16"
        Me.byte12_16.Size = New System.Drawing.Size(14, 16)
        Me.byte12_16.TabIndex = 345
        '
        'byte15_64
        '
        Me.byte15_64.AllowAllUnchecked = True
        Me.byte15_64.AllowFocus = False
        Me.byte15_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte15_64.Appearance.Options.UseBackColor = True
        Me.byte15_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte15_64.Location = New System.Drawing.Point(14, 240)
        Me.byte15_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte15_64.Name = "byte15_64"
        Me.byte15_64.Size = New System.Drawing.Size(14, 16)
        Me.byte15_64.TabIndex = 367
        '
        'byte11_8
        '
        Me.byte11_8.AllowAllUnchecked = True
        Me.byte11_8.AllowFocus = False
        Me.byte11_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte11_8.Appearance.Options.UseBackColor = True
        Me.byte11_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte11_8.Location = New System.Drawing.Point(56, 176)
        Me.byte11_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte11_8.Name = "byte11_8"
        Me.byte11_8.Size = New System.Drawing.Size(14, 16)
        Me.byte11_8.TabIndex = 338
        '
        'byte8_1
        '
        Me.byte8_1.AllowAllUnchecked = True
        Me.byte8_1.AllowFocus = False
        Me.byte8_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte8_1.Appearance.Options.UseBackColor = True
        Me.byte8_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte8_1.Location = New System.Drawing.Point(98, 128)
        Me.byte8_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte8_1.Name = "byte8_1"
        Me.byte8_1.Size = New System.Drawing.Size(14, 16)
        Me.byte8_1.TabIndex = 317
        '
        'byte12_8
        '
        Me.byte12_8.AllowAllUnchecked = True
        Me.byte12_8.AllowFocus = False
        Me.byte12_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte12_8.Appearance.Options.UseBackColor = True
        Me.byte12_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte12_8.Location = New System.Drawing.Point(56, 192)
        Me.byte12_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte12_8.Name = "byte12_8"
        Me.byte12_8.Size = New System.Drawing.Size(14, 16)
        Me.byte12_8.TabIndex = 346
        '
        'byte15_128
        '
        Me.byte15_128.AllowAllUnchecked = True
        Me.byte15_128.AllowFocus = False
        Me.byte15_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte15_128.Appearance.Options.UseBackColor = True
        Me.byte15_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte15_128.Location = New System.Drawing.Point(0, 240)
        Me.byte15_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte15_128.Name = "byte15_128"
        Me.byte15_128.Size = New System.Drawing.Size(14, 16)
        Me.byte15_128.TabIndex = 366
        '
        'byte11_16
        '
        Me.byte11_16.AllowAllUnchecked = True
        Me.byte11_16.AllowFocus = False
        Me.byte11_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte11_16.Appearance.Options.UseBackColor = True
        Me.byte11_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte11_16.Location = New System.Drawing.Point(42, 176)
        Me.byte11_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte11_16.Name = "byte11_16"
        Me.byte11_16.Size = New System.Drawing.Size(14, 16)
        Me.byte11_16.TabIndex = 337
        '
        'byte9_128
        '
        Me.byte9_128.AllowAllUnchecked = True
        Me.byte9_128.AllowFocus = False
        Me.byte9_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte9_128.Appearance.Options.UseBackColor = True
        Me.byte9_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte9_128.Location = New System.Drawing.Point(0, 144)
        Me.byte9_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte9_128.Name = "byte9_128"
        Me.byte9_128.Size = New System.Drawing.Size(14, 16)
        Me.byte9_128.TabIndex = 318
        '
        'byte12_4
        '
        Me.byte12_4.AllowAllUnchecked = True
        Me.byte12_4.AllowFocus = False
        Me.byte12_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte12_4.Appearance.Options.UseBackColor = True
        Me.byte12_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte12_4.Location = New System.Drawing.Point(70, 192)
        Me.byte12_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte12_4.Name = "byte12_4"
        Me.byte12_4.Size = New System.Drawing.Size(14, 16)
        Me.byte12_4.TabIndex = 347
        '
        'byte14_1
        '
        Me.byte14_1.AllowAllUnchecked = True
        Me.byte14_1.AllowFocus = False
        Me.byte14_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte14_1.Appearance.Options.UseBackColor = True
        Me.byte14_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte14_1.Location = New System.Drawing.Point(98, 224)
        Me.byte14_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte14_1.Name = "byte14_1"
        Me.byte14_1.Size = New System.Drawing.Size(14, 16)
        Me.byte14_1.TabIndex = 365
        '
        'byte11_32
        '
        Me.byte11_32.AllowAllUnchecked = True
        Me.byte11_32.AllowFocus = False
        Me.byte11_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte11_32.Appearance.Options.UseBackColor = True
        Me.byte11_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte11_32.Location = New System.Drawing.Point(28, 176)
        Me.byte11_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte11_32.Name = "byte11_32"
        Me.byte11_32.Size = New System.Drawing.Size(14, 16)
        Me.byte11_32.TabIndex = 336
        '
        'byte9_64
        '
        Me.byte9_64.AllowAllUnchecked = True
        Me.byte9_64.AllowFocus = False
        Me.byte9_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte9_64.Appearance.Options.UseBackColor = True
        Me.byte9_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte9_64.Location = New System.Drawing.Point(14, 144)
        Me.byte9_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte9_64.Name = "byte9_64"
        Me.byte9_64.Size = New System.Drawing.Size(14, 16)
        Me.byte9_64.TabIndex = 319
        '
        'byte12_2
        '
        Me.byte12_2.AllowAllUnchecked = True
        Me.byte12_2.AllowFocus = False
        Me.byte12_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte12_2.Appearance.Options.UseBackColor = True
        Me.byte12_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte12_2.Location = New System.Drawing.Point(84, 192)
        Me.byte12_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte12_2.Name = "byte12_2"
        Me.byte12_2.Size = New System.Drawing.Size(14, 16)
        Me.byte12_2.TabIndex = 348
        '
        'byte14_2
        '
        Me.byte14_2.AllowAllUnchecked = True
        Me.byte14_2.AllowFocus = False
        Me.byte14_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte14_2.Appearance.Options.UseBackColor = True
        Me.byte14_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte14_2.Location = New System.Drawing.Point(84, 224)
        Me.byte14_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte14_2.Name = "byte14_2"
        Me.byte14_2.Size = New System.Drawing.Size(14, 16)
        Me.byte14_2.TabIndex = 364
        '
        'byte11_64
        '
        Me.byte11_64.AllowAllUnchecked = True
        Me.byte11_64.AllowFocus = False
        Me.byte11_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte11_64.Appearance.Options.UseBackColor = True
        Me.byte11_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte11_64.Location = New System.Drawing.Point(14, 176)
        Me.byte11_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte11_64.Name = "byte11_64"
        Me.byte11_64.Size = New System.Drawing.Size(14, 16)
        Me.byte11_64.TabIndex = 335
        '
        'byte9_32
        '
        Me.byte9_32.AllowAllUnchecked = True
        Me.byte9_32.AllowFocus = False
        Me.byte9_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte9_32.Appearance.Options.UseBackColor = True
        Me.byte9_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte9_32.Location = New System.Drawing.Point(28, 144)
        Me.byte9_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte9_32.Name = "byte9_32"
        Me.byte9_32.Size = New System.Drawing.Size(14, 16)
        Me.byte9_32.TabIndex = 320
        '
        'byte12_1
        '
        Me.byte12_1.AllowAllUnchecked = True
        Me.byte12_1.AllowFocus = False
        Me.byte12_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte12_1.Appearance.Options.UseBackColor = True
        Me.byte12_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte12_1.Location = New System.Drawing.Point(98, 192)
        Me.byte12_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte12_1.Name = "byte12_1"
        Me.byte12_1.Size = New System.Drawing.Size(14, 16)
        Me.byte12_1.TabIndex = 349
        '
        'byte14_4
        '
        Me.byte14_4.AllowAllUnchecked = True
        Me.byte14_4.AllowFocus = False
        Me.byte14_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte14_4.Appearance.Options.UseBackColor = True
        Me.byte14_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte14_4.Location = New System.Drawing.Point(70, 224)
        Me.byte14_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte14_4.Name = "byte14_4"
        Me.byte14_4.Size = New System.Drawing.Size(14, 16)
        Me.byte14_4.TabIndex = 363
        '
        'byte11_128
        '
        Me.byte11_128.AllowAllUnchecked = True
        Me.byte11_128.AllowFocus = False
        Me.byte11_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte11_128.Appearance.Options.UseBackColor = True
        Me.byte11_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte11_128.Location = New System.Drawing.Point(0, 176)
        Me.byte11_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte11_128.Name = "byte11_128"
        Me.byte11_128.Size = New System.Drawing.Size(14, 16)
        Me.byte11_128.TabIndex = 334
        '
        'byte9_16
        '
        Me.byte9_16.AllowAllUnchecked = True
        Me.byte9_16.AllowFocus = False
        Me.byte9_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte9_16.Appearance.Options.UseBackColor = True
        Me.byte9_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte9_16.Location = New System.Drawing.Point(42, 144)
        Me.byte9_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte9_16.Name = "byte9_16"
        Me.byte9_16.Size = New System.Drawing.Size(14, 16)
        Me.byte9_16.TabIndex = 321
        '
        'byte13_128
        '
        Me.byte13_128.AllowAllUnchecked = True
        Me.byte13_128.AllowFocus = False
        Me.byte13_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte13_128.Appearance.Options.UseBackColor = True
        Me.byte13_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte13_128.Location = New System.Drawing.Point(0, 208)
        Me.byte13_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte13_128.Name = "byte13_128"
        Me.byte13_128.Size = New System.Drawing.Size(14, 16)
        Me.byte13_128.TabIndex = 350
        '
        'byte14_8
        '
        Me.byte14_8.AllowAllUnchecked = True
        Me.byte14_8.AllowFocus = False
        Me.byte14_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte14_8.Appearance.Options.UseBackColor = True
        Me.byte14_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte14_8.Location = New System.Drawing.Point(56, 224)
        Me.byte14_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte14_8.Name = "byte14_8"
        Me.byte14_8.Size = New System.Drawing.Size(14, 16)
        Me.byte14_8.TabIndex = 362
        '
        'byte10_1
        '
        Me.byte10_1.AllowAllUnchecked = True
        Me.byte10_1.AllowFocus = False
        Me.byte10_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte10_1.Appearance.Options.UseBackColor = True
        Me.byte10_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte10_1.Location = New System.Drawing.Point(98, 160)
        Me.byte10_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte10_1.Name = "byte10_1"
        Me.byte10_1.Size = New System.Drawing.Size(14, 16)
        Me.byte10_1.TabIndex = 333
        '
        'byte9_8
        '
        Me.byte9_8.AllowAllUnchecked = True
        Me.byte9_8.AllowFocus = False
        Me.byte9_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte9_8.Appearance.Options.UseBackColor = True
        Me.byte9_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte9_8.Location = New System.Drawing.Point(56, 144)
        Me.byte9_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte9_8.Name = "byte9_8"
        Me.byte9_8.Size = New System.Drawing.Size(14, 16)
        Me.byte9_8.TabIndex = 322
        '
        'byte13_64
        '
        Me.byte13_64.AllowAllUnchecked = True
        Me.byte13_64.AllowFocus = False
        Me.byte13_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte13_64.Appearance.Options.UseBackColor = True
        Me.byte13_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte13_64.Location = New System.Drawing.Point(14, 208)
        Me.byte13_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte13_64.Name = "byte13_64"
        Me.byte13_64.Size = New System.Drawing.Size(14, 16)
        Me.byte13_64.TabIndex = 351
        '
        'byte14_16
        '
        Me.byte14_16.AllowAllUnchecked = True
        Me.byte14_16.AllowFocus = False
        Me.byte14_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte14_16.Appearance.Options.UseBackColor = True
        Me.byte14_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte14_16.Location = New System.Drawing.Point(42, 224)
        Me.byte14_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte14_16.Name = "byte14_16"
        Me.byte14_16.Size = New System.Drawing.Size(14, 16)
        Me.byte14_16.TabIndex = 361
        '
        'byte10_2
        '
        Me.byte10_2.AllowAllUnchecked = True
        Me.byte10_2.AllowFocus = False
        Me.byte10_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte10_2.Appearance.Options.UseBackColor = True
        Me.byte10_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte10_2.Location = New System.Drawing.Point(84, 160)
        Me.byte10_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte10_2.Name = "byte10_2"
        Me.byte10_2.Size = New System.Drawing.Size(14, 16)
        Me.byte10_2.TabIndex = 332
        '
        'byte9_4
        '
        Me.byte9_4.AllowAllUnchecked = True
        Me.byte9_4.AllowFocus = False
        Me.byte9_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte9_4.Appearance.Options.UseBackColor = True
        Me.byte9_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte9_4.Location = New System.Drawing.Point(70, 144)
        Me.byte9_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte9_4.Name = "byte9_4"
        Me.byte9_4.Size = New System.Drawing.Size(14, 16)
        Me.byte9_4.TabIndex = 323
        '
        'byte13_32
        '
        Me.byte13_32.AllowAllUnchecked = True
        Me.byte13_32.AllowFocus = False
        Me.byte13_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte13_32.Appearance.Options.UseBackColor = True
        Me.byte13_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte13_32.Location = New System.Drawing.Point(28, 208)
        Me.byte13_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte13_32.Name = "byte13_32"
        Me.byte13_32.Size = New System.Drawing.Size(14, 16)
        Me.byte13_32.TabIndex = 352
        '
        'byte14_32
        '
        Me.byte14_32.AllowAllUnchecked = True
        Me.byte14_32.AllowFocus = False
        Me.byte14_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte14_32.Appearance.Options.UseBackColor = True
        Me.byte14_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte14_32.Location = New System.Drawing.Point(28, 224)
        Me.byte14_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte14_32.Name = "byte14_32"
        Me.byte14_32.Size = New System.Drawing.Size(14, 16)
        Me.byte14_32.TabIndex = 360
        '
        'byte10_4
        '
        Me.byte10_4.AllowAllUnchecked = True
        Me.byte10_4.AllowFocus = False
        Me.byte10_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte10_4.Appearance.Options.UseBackColor = True
        Me.byte10_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte10_4.Location = New System.Drawing.Point(70, 160)
        Me.byte10_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte10_4.Name = "byte10_4"
        Me.byte10_4.Size = New System.Drawing.Size(14, 16)
        Me.byte10_4.TabIndex = 331
        '
        'byte9_2
        '
        Me.byte9_2.AllowAllUnchecked = True
        Me.byte9_2.AllowFocus = False
        Me.byte9_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte9_2.Appearance.Options.UseBackColor = True
        Me.byte9_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte9_2.Location = New System.Drawing.Point(84, 144)
        Me.byte9_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte9_2.Name = "byte9_2"
        Me.byte9_2.Size = New System.Drawing.Size(14, 16)
        Me.byte9_2.TabIndex = 324
        '
        'byte13_16
        '
        Me.byte13_16.AllowAllUnchecked = True
        Me.byte13_16.AllowFocus = False
        Me.byte13_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte13_16.Appearance.Options.UseBackColor = True
        Me.byte13_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte13_16.Location = New System.Drawing.Point(42, 208)
        Me.byte13_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte13_16.Name = "byte13_16"
        Me.byte13_16.Size = New System.Drawing.Size(14, 16)
        Me.byte13_16.TabIndex = 353
        '
        'byte14_64
        '
        Me.byte14_64.AllowAllUnchecked = True
        Me.byte14_64.AllowFocus = False
        Me.byte14_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte14_64.Appearance.Options.UseBackColor = True
        Me.byte14_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte14_64.Location = New System.Drawing.Point(14, 224)
        Me.byte14_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte14_64.Name = "byte14_64"
        Me.byte14_64.Size = New System.Drawing.Size(14, 16)
        Me.byte14_64.TabIndex = 359
        '
        'byte10_8
        '
        Me.byte10_8.AllowAllUnchecked = True
        Me.byte10_8.AllowFocus = False
        Me.byte10_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte10_8.Appearance.Options.UseBackColor = True
        Me.byte10_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte10_8.Location = New System.Drawing.Point(56, 160)
        Me.byte10_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte10_8.Name = "byte10_8"
        Me.byte10_8.Size = New System.Drawing.Size(14, 16)
        Me.byte10_8.TabIndex = 330
        '
        'byte9_1
        '
        Me.byte9_1.AllowAllUnchecked = True
        Me.byte9_1.AllowFocus = False
        Me.byte9_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte9_1.Appearance.Options.UseBackColor = True
        Me.byte9_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte9_1.Location = New System.Drawing.Point(98, 144)
        Me.byte9_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte9_1.Name = "byte9_1"
        Me.byte9_1.Size = New System.Drawing.Size(14, 16)
        Me.byte9_1.TabIndex = 325
        '
        'byte13_8
        '
        Me.byte13_8.AllowAllUnchecked = True
        Me.byte13_8.AllowFocus = False
        Me.byte13_8.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte13_8.Appearance.Options.UseBackColor = True
        Me.byte13_8.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte13_8.Location = New System.Drawing.Point(56, 208)
        Me.byte13_8.Margin = New System.Windows.Forms.Padding(0)
        Me.byte13_8.Name = "byte13_8"
        Me.byte13_8.Size = New System.Drawing.Size(14, 16)
        Me.byte13_8.TabIndex = 354
        '
        'byte14_128
        '
        Me.byte14_128.AllowAllUnchecked = True
        Me.byte14_128.AllowFocus = False
        Me.byte14_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte14_128.Appearance.Options.UseBackColor = True
        Me.byte14_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte14_128.Location = New System.Drawing.Point(0, 224)
        Me.byte14_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte14_128.Name = "byte14_128"
        Me.byte14_128.Size = New System.Drawing.Size(14, 16)
        Me.byte14_128.TabIndex = 358
        '
        'byte10_16
        '
        Me.byte10_16.AllowAllUnchecked = True
        Me.byte10_16.AllowFocus = False
        Me.byte10_16.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte10_16.Appearance.Options.UseBackColor = True
        Me.byte10_16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte10_16.Location = New System.Drawing.Point(42, 160)
        Me.byte10_16.Margin = New System.Windows.Forms.Padding(0)
        Me.byte10_16.Name = "byte10_16"
        Me.byte10_16.Size = New System.Drawing.Size(14, 16)
        Me.byte10_16.TabIndex = 329
        '
        'byte10_128
        '
        Me.byte10_128.AllowAllUnchecked = True
        Me.byte10_128.AllowFocus = False
        Me.byte10_128.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte10_128.Appearance.Options.UseBackColor = True
        Me.byte10_128.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte10_128.Location = New System.Drawing.Point(0, 160)
        Me.byte10_128.Margin = New System.Windows.Forms.Padding(0)
        Me.byte10_128.Name = "byte10_128"
        Me.byte10_128.Size = New System.Drawing.Size(14, 16)
        Me.byte10_128.TabIndex = 326
        '
        'byte13_4
        '
        Me.byte13_4.AllowAllUnchecked = True
        Me.byte13_4.AllowFocus = False
        Me.byte13_4.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte13_4.Appearance.Options.UseBackColor = True
        Me.byte13_4.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte13_4.Location = New System.Drawing.Point(70, 208)
        Me.byte13_4.Margin = New System.Windows.Forms.Padding(0)
        Me.byte13_4.Name = "byte13_4"
        Me.byte13_4.Size = New System.Drawing.Size(14, 16)
        Me.byte13_4.TabIndex = 355
        '
        'byte13_1
        '
        Me.byte13_1.AllowAllUnchecked = True
        Me.byte13_1.AllowFocus = False
        Me.byte13_1.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte13_1.Appearance.Options.UseBackColor = True
        Me.byte13_1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte13_1.Location = New System.Drawing.Point(98, 208)
        Me.byte13_1.Margin = New System.Windows.Forms.Padding(0)
        Me.byte13_1.Name = "byte13_1"
        Me.byte13_1.Size = New System.Drawing.Size(14, 16)
        Me.byte13_1.TabIndex = 357
        '
        'byte10_32
        '
        Me.byte10_32.AllowAllUnchecked = True
        Me.byte10_32.AllowFocus = False
        Me.byte10_32.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte10_32.Appearance.Options.UseBackColor = True
        Me.byte10_32.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte10_32.Location = New System.Drawing.Point(28, 160)
        Me.byte10_32.Margin = New System.Windows.Forms.Padding(0)
        Me.byte10_32.Name = "byte10_32"
        Me.byte10_32.Size = New System.Drawing.Size(14, 16)
        Me.byte10_32.TabIndex = 328
        '
        'byte10_64
        '
        Me.byte10_64.AllowAllUnchecked = True
        Me.byte10_64.AllowFocus = False
        Me.byte10_64.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte10_64.Appearance.Options.UseBackColor = True
        Me.byte10_64.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte10_64.Location = New System.Drawing.Point(14, 160)
        Me.byte10_64.Margin = New System.Windows.Forms.Padding(0)
        Me.byte10_64.Name = "byte10_64"
        Me.byte10_64.Size = New System.Drawing.Size(14, 16)
        Me.byte10_64.TabIndex = 327
        '
        'byte13_2
        '
        Me.byte13_2.AllowAllUnchecked = True
        Me.byte13_2.AllowFocus = False
        Me.byte13_2.Appearance.BackColor = System.Drawing.Color.Black
        Me.byte13_2.Appearance.Options.UseBackColor = True
        Me.byte13_2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.byte13_2.Location = New System.Drawing.Point(84, 208)
        Me.byte13_2.Margin = New System.Windows.Forms.Padding(0)
        Me.byte13_2.Name = "byte13_2"
        Me.byte13_2.Size = New System.Drawing.Size(14, 16)
        Me.byte13_2.TabIndex = 356
        '
        'Control_BitmapCharacter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.byte8_128)
        Me.Controls.Add(Me.byte15_1)
        Me.Controls.Add(Me.byte8_64)
        Me.Controls.Add(Me.byte15_2)
        Me.Controls.Add(Me.byte8_32)
        Me.Controls.Add(Me.byte15_4)
        Me.Controls.Add(Me.byte8_16)
        Me.Controls.Add(Me.byte12_128)
        Me.Controls.Add(Me.byte15_8)
        Me.Controls.Add(Me.byte11_1)
        Me.Controls.Add(Me.byte8_8)
        Me.Controls.Add(Me.byte12_64)
        Me.Controls.Add(Me.byte15_16)
        Me.Controls.Add(Me.byte11_2)
        Me.Controls.Add(Me.byte8_4)
        Me.Controls.Add(Me.byte12_32)
        Me.Controls.Add(Me.byte15_32)
        Me.Controls.Add(Me.byte11_4)
        Me.Controls.Add(Me.byte8_2)
        Me.Controls.Add(Me.byte12_16)
        Me.Controls.Add(Me.byte15_64)
        Me.Controls.Add(Me.byte11_8)
        Me.Controls.Add(Me.byte8_1)
        Me.Controls.Add(Me.byte12_8)
        Me.Controls.Add(Me.byte15_128)
        Me.Controls.Add(Me.byte11_16)
        Me.Controls.Add(Me.byte9_128)
        Me.Controls.Add(Me.byte12_4)
        Me.Controls.Add(Me.byte14_1)
        Me.Controls.Add(Me.byte11_32)
        Me.Controls.Add(Me.byte9_64)
        Me.Controls.Add(Me.byte12_2)
        Me.Controls.Add(Me.byte14_2)
        Me.Controls.Add(Me.byte11_64)
        Me.Controls.Add(Me.byte9_32)
        Me.Controls.Add(Me.byte12_1)
        Me.Controls.Add(Me.byte14_4)
        Me.Controls.Add(Me.byte11_128)
        Me.Controls.Add(Me.byte9_16)
        Me.Controls.Add(Me.byte13_128)
        Me.Controls.Add(Me.byte14_8)
        Me.Controls.Add(Me.byte10_1)
        Me.Controls.Add(Me.byte9_8)
        Me.Controls.Add(Me.byte13_64)
        Me.Controls.Add(Me.byte14_16)
        Me.Controls.Add(Me.byte10_2)
        Me.Controls.Add(Me.byte9_4)
        Me.Controls.Add(Me.byte13_32)
        Me.Controls.Add(Me.byte14_32)
        Me.Controls.Add(Me.byte10_4)
        Me.Controls.Add(Me.byte9_2)
        Me.Controls.Add(Me.byte13_16)
        Me.Controls.Add(Me.byte14_64)
        Me.Controls.Add(Me.byte10_8)
        Me.Controls.Add(Me.byte9_1)
        Me.Controls.Add(Me.byte13_8)
        Me.Controls.Add(Me.byte14_128)
        Me.Controls.Add(Me.byte10_16)
        Me.Controls.Add(Me.byte10_128)
        Me.Controls.Add(Me.byte13_4)
        Me.Controls.Add(Me.byte13_1)
        Me.Controls.Add(Me.byte10_32)
        Me.Controls.Add(Me.byte10_64)
        Me.Controls.Add(Me.byte13_2)
        Me.Controls.Add(Me.byte0_128)
        Me.Controls.Add(Me.byte7_1)
        Me.Controls.Add(Me.byte0_64)
        Me.Controls.Add(Me.byte7_2)
        Me.Controls.Add(Me.byte0_32)
        Me.Controls.Add(Me.byte7_4)
        Me.Controls.Add(Me.byte0_16)
        Me.Controls.Add(Me.byte4_128)
        Me.Controls.Add(Me.byte7_8)
        Me.Controls.Add(Me.byte3_1)
        Me.Controls.Add(Me.byte0_8)
        Me.Controls.Add(Me.byte4_64)
        Me.Controls.Add(Me.byte7_16)
        Me.Controls.Add(Me.byte3_2)
        Me.Controls.Add(Me.byte0_4)
        Me.Controls.Add(Me.byte4_32)
        Me.Controls.Add(Me.byte7_32)
        Me.Controls.Add(Me.byte3_4)
        Me.Controls.Add(Me.byte0_2)
        Me.Controls.Add(Me.byte4_16)
        Me.Controls.Add(Me.byte7_64)
        Me.Controls.Add(Me.byte3_8)
        Me.Controls.Add(Me.byte0_1)
        Me.Controls.Add(Me.byte4_8)
        Me.Controls.Add(Me.byte7_128)
        Me.Controls.Add(Me.byte3_16)
        Me.Controls.Add(Me.byte1_128)
        Me.Controls.Add(Me.byte4_4)
        Me.Controls.Add(Me.byte6_1)
        Me.Controls.Add(Me.byte3_32)
        Me.Controls.Add(Me.byte1_64)
        Me.Controls.Add(Me.byte4_2)
        Me.Controls.Add(Me.byte6_2)
        Me.Controls.Add(Me.byte3_64)
        Me.Controls.Add(Me.byte1_32)
        Me.Controls.Add(Me.byte4_1)
        Me.Controls.Add(Me.byte6_4)
        Me.Controls.Add(Me.byte3_128)
        Me.Controls.Add(Me.byte1_16)
        Me.Controls.Add(Me.byte5_128)
        Me.Controls.Add(Me.byte6_8)
        Me.Controls.Add(Me.byte2_1)
        Me.Controls.Add(Me.byte1_8)
        Me.Controls.Add(Me.byte5_64)
        Me.Controls.Add(Me.byte6_16)
        Me.Controls.Add(Me.byte2_2)
        Me.Controls.Add(Me.byte1_4)
        Me.Controls.Add(Me.byte5_32)
        Me.Controls.Add(Me.byte6_32)
        Me.Controls.Add(Me.byte2_4)
        Me.Controls.Add(Me.byte1_2)
        Me.Controls.Add(Me.byte5_16)
        Me.Controls.Add(Me.byte6_64)
        Me.Controls.Add(Me.byte2_8)
        Me.Controls.Add(Me.byte1_1)
        Me.Controls.Add(Me.byte5_8)
        Me.Controls.Add(Me.byte6_128)
        Me.Controls.Add(Me.byte2_16)
        Me.Controls.Add(Me.byte2_128)
        Me.Controls.Add(Me.byte5_4)
        Me.Controls.Add(Me.byte5_1)
        Me.Controls.Add(Me.byte2_32)
        Me.Controls.Add(Me.byte2_64)
        Me.Controls.Add(Me.byte5_2)
        Me.Name = "Control_BitmapCharacter"
        Me.Size = New System.Drawing.Size(122, 263)
        Me.ResumeLayout(False)

    End Sub
End Class
