<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Activate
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
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl
        Me.btnRequestKey = New DevExpress.XtraEditors.SimpleButton
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl
        Me.Label2 = New System.Windows.Forms.Label
        Me.ProductKey = New DevExpress.XtraEditors.TextEdit
        Me.Email = New DevExpress.XtraEditors.TextEdit
        Me.Label3 = New System.Windows.Forms.Label
        Me.TransactionID = New DevExpress.XtraEditors.TextEdit
        CType(Me.ProductKey.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Email.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TransactionID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(25, 86)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(58, 13)
        Me.LabelControl6.TabIndex = 24
        Me.LabelControl6.Text = "Product Key"
        '
        'btnRequestKey
        '
        Me.btnRequestKey.Location = New System.Drawing.Point(289, 109)
        Me.btnRequestKey.Name = "btnRequestKey"
        Me.btnRequestKey.Size = New System.Drawing.Size(75, 23)
        Me.btnRequestKey.TabIndex = 0
        Me.btnRequestKey.Text = "Request Key"
        Me.btnRequestKey.Visible = False
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(55, 60)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl3.TabIndex = 20
        Me.LabelControl3.Text = "E-Mail"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(13, 34)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(70, 13)
        Me.LabelControl2.TabIndex = 19
        Me.LabelControl2.Text = "Transaction ID"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic)
        Me.Label2.Location = New System.Drawing.Point(13, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(350, 19)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Enter your PayPal, MyCommerce, etc. credentials"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProductKey
        '
        Me.ProductKey.EditValue = ""
        Me.ProductKey.Location = New System.Drawing.Point(89, 83)
        Me.ProductKey.Name = "ProductKey"
        Me.ProductKey.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.ProductKey.Properties.Appearance.Options.UseBackColor = True
        Me.ProductKey.Properties.MaxLength = 1024
        Me.ProductKey.Properties.NullValuePrompt = "Enter your product key here"
        Me.ProductKey.Properties.NullValuePromptShowForEmptyValue = True
        Me.ProductKey.Size = New System.Drawing.Size(275, 20)
        ToolTipTitleItem1.Appearance.Image = My.Resources.Resources.aaKey
        ToolTipTitleItem1.Appearance.Options.UseImage = True
        ToolTipTitleItem1.Image = My.Resources.Resources.aaKey
        ToolTipTitleItem1.Text = "Check your e-mail then copy-and-paste your key here."
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        Me.ProductKey.SuperTip = SuperToolTip1
        Me.ProductKey.TabIndex = 3
        '
        'Email
        '
        Me.Email.EditValue = ""
        Me.Email.Location = New System.Drawing.Point(89, 57)
        Me.Email.Name = "Email"
        Me.Email.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Email.Properties.Appearance.Options.UseBackColor = True
        Me.Email.Properties.MaxLength = 512
        Me.Email.Properties.NullValuePrompt = "PayPal, MyCommerce, etc."
        Me.Email.Properties.NullValuePromptShowForEmptyValue = True
        Me.Email.Size = New System.Drawing.Size(275, 20)
        ToolTipTitleItem2.Appearance.Image = My.Resources.Resources.aaMail
        ToolTipTitleItem2.Appearance.Options.UseImage = True
        ToolTipTitleItem2.Image = My.Resources.Resources.aaMail
        ToolTipTitleItem2.Text = "Please use the same address used for your PayPal or MyCommerce transaction."
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        Me.Email.SuperTip = SuperToolTip2
        Me.Email.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic)
        Me.Label3.Location = New System.Drawing.Point(13, 109)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(270, 23)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "If you DON'T have a key ---->"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Visible = False
        '
        'TransactionID
        '
        Me.TransactionID.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", My.MySettings.Default, "TransactionID", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TransactionID.EditValue = My.MySettings.Default.TransactionID
        Me.TransactionID.Location = New System.Drawing.Point(89, 31)
        Me.TransactionID.Name = "TransactionID"
        Me.TransactionID.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.TransactionID.Properties.Appearance.Options.UseBackColor = True
        Me.TransactionID.Properties.MaxLength = 256
        Me.TransactionID.Properties.NullValuePrompt = "Look in your PayPal or MyCommerce receipts"
        Me.TransactionID.Size = New System.Drawing.Size(275, 20)
        ToolTipTitleItem3.Appearance.Image = My.Resources.Resources.aaDollar
        ToolTipTitleItem3.Appearance.Options.UseImage = True
        ToolTipTitleItem3.Image = My.Resources.Resources.aaDollar
        ToolTipTitleItem3.Text = "Look in your PayPal or MyCommerce receipts for this transaction number."
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        Me.TransactionID.SuperTip = SuperToolTip3
        Me.TransactionID.TabIndex = 1
        '
        'Dialog_Activate
        '
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(375, 141)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TransactionID)
        Me.Controls.Add(Me.btnRequestKey)
        Me.Controls.Add(Me.Email)
        Me.Controls.Add(Me.LabelControl6)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.ProductKey)
        Me.Controls.Add(Me.LabelControl2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Activate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Activatation"
        CType(Me.ProductKey.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Email.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TransactionID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ProductKey As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnRequestKey As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Email As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TransactionID As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
