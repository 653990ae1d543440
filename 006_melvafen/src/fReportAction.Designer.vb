<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fReportAction
    Inherits telmevia.fSkin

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SButton1 = New telmevia.SkinButton()
        Me.SButton2 = New telmevia.SkinButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextEdit1 = New telmevia.SkinTextBox()
        Me.dateedit1 = New telmevia.SkinDateEdit()
        Me.timeedit1 = New telmevia.SkinTimeEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SComboBox1 = New telmevia.SkinComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New telmevia.SkinSpinEdit()
        Me.infobutton1 = New telmevia.SkinButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nobutton = New telmevia.SkinButton()
        Me.mailbutton = New telmevia.SkinButton()
        Me.ftpbutton = New telmevia.SkinButton()
        Me.emailpanel = New lanradex.CoreFixPanel()
        Me.smtpservercombo = New telmevia.SkinComboBox()
        Me.mailinfo3 = New telmevia.SkinButton()
        Me.TextEdit6 = New telmevia.SkinTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.mailinfo1 = New telmevia.SkinButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ftppanel = New lanradex.CoreFixPanel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ftpinfo2 = New telmevia.SkinButton()
        Me.TextEdit14 = New telmevia.SkinTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextEdit13 = New telmevia.SkinTextBox()
        Me.TextEdit12 = New telmevia.SkinTextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextEdit11 = New telmevia.SkinTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ftpinfo1 = New telmevia.SkinButton()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextEdit10 = New telmevia.SkinTextBox()
        Me.SCheckBox2 = New telmevia.SkinCheckBox()
        Me.CoreFixPanel1 = New lanradex.CoreFixPanel()
        Me.timelabel = New System.Windows.Forms.Label()
        Me.CoreFixPanel2 = New lanradex.CoreFixPanel()
        Me.filebutton = New telmevia.SkinButton()
        Me.CoreFixPanel3 = New lanradex.CoreFixPanel()
        Me.actionlabel = New System.Windows.Forms.Label()
        Me.filepanel = New lanradex.CoreFixPanel()
        Me.fileinfo2 = New telmevia.SkinButton()
        Me.filenametext = New telmevia.SkinTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.fileinfo1 = New telmevia.SkinButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.filepathtext = New telmevia.SkinTextBox()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateedit1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateedit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.timeedit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SComboBox1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.emailpanel.SuspendLayout()
        CType(Me.smtpservercombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit6.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ftppanel.SuspendLayout()
        CType(Me.TextEdit14.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit13.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit12.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit11.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit10.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CoreFixPanel1.SuspendLayout()
        Me.CoreFixPanel2.SuspendLayout()
        Me.CoreFixPanel3.SuspendLayout()
        Me.filepanel.SuspendLayout()
        CType(Me.filenametext.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.filepathtext.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SButton1
        '
        Me.SButton1.AccessibleDescription = "text|40"
        Me.SButton1.AllowDoubleClick = False
        Me.SButton1.AllowEllipsis = False
        Me.SButton1.AllowRightClick = False
        Me.SButton1.AllowRightRepeat = False
        Me.SButton1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SButton1.CheckBoxStyle = 0
        Me.SButton1.Checked = False
        Me.SButton1.CheckStatus = 0
        Me.SButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton1.DisabledImage = Nothing
        Me.SButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton1.HoverImage = Nothing
        Me.SButton1.ImageOff = Nothing
        Me.SButton1.Index = 0
        Me.SButton1.Location = New System.Drawing.Point(244, 496)
        Me.SButton1.Name = "SButton1"
        Me.SButton1.PixelAlign = 0
        Me.SButton1.Size = New System.Drawing.Size(80, 28)
        Me.SButton1.TabIndex = 10
        Me.SButton1.Text = "SButton1"
        Me.SButton1.UseVisualStyleBackColor = False
        '
        'SButton2
        '
        Me.SButton2.AccessibleDescription = "text|41"
        Me.SButton2.AllowDoubleClick = False
        Me.SButton2.AllowEllipsis = False
        Me.SButton2.AllowRightClick = False
        Me.SButton2.AllowRightRepeat = False
        Me.SButton2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SButton2.CheckBoxStyle = 0
        Me.SButton2.Checked = False
        Me.SButton2.CheckStatus = 0
        Me.SButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SButton2.DisabledImage = Nothing
        Me.SButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton2.HoverImage = Nothing
        Me.SButton2.ImageOff = Nothing
        Me.SButton2.Index = 0
        Me.SButton2.Location = New System.Drawing.Point(340, 496)
        Me.SButton2.Name = "SButton2"
        Me.SButton2.PixelAlign = 0
        Me.SButton2.Size = New System.Drawing.Size(80, 28)
        Me.SButton2.TabIndex = 11
        Me.SButton2.Text = "SButton2"
        Me.SButton2.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = "text|4"
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Label1"
        '
        'TextEdit1
        '
        Me.TextEdit1.BlockPaste = False
        Me.TextEdit1.EditValue = "@"
        Me.TextEdit1.Location = New System.Drawing.Point(180, 16)
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Properties.AutoHeight = False
        Me.TextEdit1.Properties.MaxLength = 600
        Me.TextEdit1.Size = New System.Drawing.Size(340, 24)
        Me.TextEdit1.Status = 0
        Me.TextEdit1.TabIndex = 1
        '
        'dateedit1
        '
        Me.dateedit1.EditValue = New Date(2017, 9, 5, 0, 0, 0, 0)
        Me.dateedit1.Location = New System.Drawing.Point(180, 16)
        Me.dateedit1.Name = "dateedit1"
        Me.dateedit1.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.dateedit1.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.dateedit1.Properties.Appearance.Options.UseBackColor = True
        Me.dateedit1.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.dateedit1.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.dateedit1.Properties.AutoHeight = False
        Me.dateedit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateedit1.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateedit1.Properties.MaxValue = New Date(4000, 12, 31, 0, 0, 0, 0)
        Me.dateedit1.Properties.MinValue = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dateedit1.Properties.ShowPopupShadow = False
        Me.dateedit1.Size = New System.Drawing.Size(120, 24)
        Me.dateedit1.TabIndex = 3
        Me.dateedit1.WatchedMultiSelect = False
        '
        'timeedit1
        '
        Me.timeedit1.EditValue = New Date(2017, 9, 5, 0, 0, 0, 0)
        Me.timeedit1.Location = New System.Drawing.Point(316, 16)
        Me.timeedit1.Name = "timeedit1"
        Me.timeedit1.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.timeedit1.Properties.Appearance.Options.UseBackColor = True
        Me.timeedit1.Properties.AutoHeight = False
        Me.timeedit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.timeedit1.Size = New System.Drawing.Size(120, 24)
        Me.timeedit1.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = "text|5"
        Me.Label2.Location = New System.Drawing.Point(16, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Label2"
        '
        'SComboBox1
        '
        Me.SComboBox1.Location = New System.Drawing.Point(180, 56)
        Me.SComboBox1.Name = "SComboBox1"
        Me.SComboBox1.Properties.AccessibleDescription = "combo|9"
        Me.SComboBox1.Properties.AllowFocused = False
        Me.SComboBox1.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.SComboBox1.Properties.Appearance.Options.UseBackColor = True
        Me.SComboBox1.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.SComboBox1.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.SComboBox1.Properties.AutoHeight = False
        Me.SComboBox1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SComboBox1.Separator = ""
        Me.SComboBox1.Size = New System.Drawing.Size(256, 24)
        Me.SComboBox1.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = "text|6"
        Me.Label3.Location = New System.Drawing.Point(16, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Label3"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Location = New System.Drawing.Point(180, 96)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.NumericUpDown1.Properties.Appearance.Options.UseBackColor = True
        Me.NumericUpDown1.Properties.Appearance.Options.UseTextOptions = True
        Me.NumericUpDown1.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NumericUpDown1.Properties.AutoHeight = False
        Me.NumericUpDown1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NumericUpDown1.Properties.IsFloatValue = False
        Me.NumericUpDown1.Properties.Mask.EditMask = "N00"
        Me.NumericUpDown1.Properties.MaxValue = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumericUpDown1.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Size = New System.Drawing.Size(80, 24)
        Me.NumericUpDown1.TabIndex = 9
        '
        'infobutton1
        '
        Me.infobutton1.AllowDoubleClick = False
        Me.infobutton1.AllowEllipsis = False
        Me.infobutton1.AllowRightClick = False
        Me.infobutton1.AllowRightRepeat = False
        Me.infobutton1.CheckBoxStyle = 0
        Me.infobutton1.Checked = False
        Me.infobutton1.CheckStatus = 0
        Me.infobutton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.infobutton1.DisabledImage = Nothing
        Me.infobutton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.infobutton1.HoverImage = Nothing
        Me.infobutton1.Image = My.Resources.Resources.message_info
        Me.infobutton1.ImageOff = Nothing
        Me.infobutton1.Index = 0
        Me.infobutton1.Location = New System.Drawing.Point(444, 56)
        Me.infobutton1.Name = "infobutton1"
        Me.infobutton1.PixelAlign = -2
        Me.infobutton1.Size = New System.Drawing.Size(28, 24)
        Me.infobutton1.TabIndex = 7
        Me.infobutton1.Tag = ""
        Me.infobutton1.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = "text|7"
        Me.Label4.Location = New System.Drawing.Point(16, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Label4"
        '
        'nobutton
        '
        Me.nobutton.AccessibleDescription = "text|8"
        Me.nobutton.AllowDoubleClick = False
        Me.nobutton.AllowEllipsis = False
        Me.nobutton.AllowRightClick = False
        Me.nobutton.AllowRightRepeat = False
        Me.nobutton.CheckBoxStyle = 2
        Me.nobutton.Checked = False
        Me.nobutton.CheckStatus = 0
        Me.nobutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.nobutton.DisabledImage = Nothing
        Me.nobutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.nobutton.HoverImage = Nothing
        Me.nobutton.ImageOff = Nothing
        Me.nobutton.Index = 0
        Me.nobutton.Location = New System.Drawing.Point(180, 136)
        Me.nobutton.Name = "nobutton"
        Me.nobutton.PixelAlign = 0
        Me.nobutton.Size = New System.Drawing.Size(80, 28)
        Me.nobutton.TabIndex = 11
        Me.nobutton.Text = "no"
        Me.nobutton.UseVisualStyleBackColor = False
        '
        'mailbutton
        '
        Me.mailbutton.AllowDoubleClick = False
        Me.mailbutton.AllowEllipsis = False
        Me.mailbutton.AllowRightClick = False
        Me.mailbutton.AllowRightRepeat = False
        Me.mailbutton.CheckBoxStyle = 2
        Me.mailbutton.Checked = False
        Me.mailbutton.CheckStatus = 0
        Me.mailbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mailbutton.DisabledImage = Nothing
        Me.mailbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.mailbutton.HoverImage = Nothing
        Me.mailbutton.ImageOff = Nothing
        Me.mailbutton.Index = 0
        Me.mailbutton.Location = New System.Drawing.Point(276, 136)
        Me.mailbutton.Name = "mailbutton"
        Me.mailbutton.PixelAlign = 0
        Me.mailbutton.Size = New System.Drawing.Size(80, 28)
        Me.mailbutton.TabIndex = 12
        Me.mailbutton.Text = "E-Mail"
        Me.mailbutton.UseVisualStyleBackColor = False
        '
        'ftpbutton
        '
        Me.ftpbutton.AllowDoubleClick = False
        Me.ftpbutton.AllowEllipsis = False
        Me.ftpbutton.AllowRightClick = False
        Me.ftpbutton.AllowRightRepeat = False
        Me.ftpbutton.CheckBoxStyle = 2
        Me.ftpbutton.Checked = False
        Me.ftpbutton.CheckStatus = 0
        Me.ftpbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ftpbutton.DisabledImage = Nothing
        Me.ftpbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.ftpbutton.HoverImage = Nothing
        Me.ftpbutton.ImageOff = Nothing
        Me.ftpbutton.Index = 0
        Me.ftpbutton.Location = New System.Drawing.Point(372, 136)
        Me.ftpbutton.Name = "ftpbutton"
        Me.ftpbutton.PixelAlign = 0
        Me.ftpbutton.Size = New System.Drawing.Size(80, 28)
        Me.ftpbutton.TabIndex = 13
        Me.ftpbutton.Text = "FTP"
        Me.ftpbutton.UseVisualStyleBackColor = False
        '
        'emailpanel
        '
        Me.emailpanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.emailpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.emailpanel.Controls.Add(Me.smtpservercombo)
        Me.emailpanel.Controls.Add(Me.mailinfo3)
        Me.emailpanel.Controls.Add(Me.TextEdit6)
        Me.emailpanel.Controls.Add(Me.Label9)
        Me.emailpanel.Controls.Add(Me.Label7)
        Me.emailpanel.Controls.Add(Me.mailinfo1)
        Me.emailpanel.Controls.Add(Me.Label5)
        Me.emailpanel.Controls.Add(Me.TextEdit1)
        Me.emailpanel.DesignCollapsed = False
        Me.emailpanel.DesignColumn = 0
        Me.emailpanel.DesignColumnCount = 0
        Me.emailpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.emailpanel.DesignIndex = 0
        Me.emailpanel.DesignRow = 0
        Me.emailpanel.DesignRowCount = 0
        Me.emailpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.emailpanel.Location = New System.Drawing.Point(16, 268)
        Me.emailpanel.Name = "emailpanel"
        Me.emailpanel.RoundedCorners = 2
        Me.emailpanel.Size = New System.Drawing.Size(632, 212)
        Me.emailpanel.TabIndex = 3
        Me.emailpanel.Visible = False
        '
        'smtpservercombo
        '
        Me.smtpservercombo.Location = New System.Drawing.Point(180, 56)
        Me.smtpservercombo.Name = "smtpservercombo"
        Me.smtpservercombo.Properties.AllowFocused = False
        Me.smtpservercombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.smtpservercombo.Properties.Appearance.Options.UseBackColor = True
        Me.smtpservercombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.smtpservercombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.smtpservercombo.Properties.AutoHeight = False
        Me.smtpservercombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.smtpservercombo.Separator = ""
        Me.smtpservercombo.Size = New System.Drawing.Size(260, 24)
        Me.smtpservercombo.TabIndex = 3
        '
        'mailinfo3
        '
        Me.mailinfo3.AllowDoubleClick = False
        Me.mailinfo3.AllowEllipsis = False
        Me.mailinfo3.AllowRightClick = False
        Me.mailinfo3.AllowRightRepeat = False
        Me.mailinfo3.CheckBoxStyle = 0
        Me.mailinfo3.Checked = False
        Me.mailinfo3.CheckStatus = 0
        Me.mailinfo3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mailinfo3.DisabledImage = Nothing
        Me.mailinfo3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.mailinfo3.HoverImage = Nothing
        Me.mailinfo3.Image = My.Resources.Resources.message_info
        Me.mailinfo3.ImageOff = Nothing
        Me.mailinfo3.Index = 0
        Me.mailinfo3.Location = New System.Drawing.Point(352, 96)
        Me.mailinfo3.Name = "mailinfo3"
        Me.mailinfo3.PixelAlign = -2
        Me.mailinfo3.Size = New System.Drawing.Size(28, 24)
        Me.mailinfo3.TabIndex = 21
        Me.mailinfo3.TabStop = False
        Me.mailinfo3.Tag = ""
        Me.mailinfo3.UseVisualStyleBackColor = False
        '
        'TextEdit6
        '
        Me.TextEdit6.BlockPaste = False
        Me.TextEdit6.Location = New System.Drawing.Point(180, 96)
        Me.TextEdit6.Name = "TextEdit6"
        Me.TextEdit6.Properties.AutoHeight = False
        Me.TextEdit6.Properties.MaxLength = 100
        Me.TextEdit6.Size = New System.Drawing.Size(164, 24)
        Me.TextEdit6.Status = 0
        Me.TextEdit6.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = "text|24"
        Me.Label9.Location = New System.Drawing.Point(16, 100)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(160, 16)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Label9"
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = "text|22"
        Me.Label7.Location = New System.Drawing.Point(16, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(160, 16)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Label7"
        '
        'mailinfo1
        '
        Me.mailinfo1.AllowDoubleClick = False
        Me.mailinfo1.AllowEllipsis = False
        Me.mailinfo1.AllowRightClick = False
        Me.mailinfo1.AllowRightRepeat = False
        Me.mailinfo1.CheckBoxStyle = 0
        Me.mailinfo1.Checked = False
        Me.mailinfo1.CheckStatus = 0
        Me.mailinfo1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mailinfo1.DisabledImage = Nothing
        Me.mailinfo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.mailinfo1.HoverImage = Nothing
        Me.mailinfo1.Image = My.Resources.Resources.message_info
        Me.mailinfo1.ImageOff = Nothing
        Me.mailinfo1.Index = 0
        Me.mailinfo1.Location = New System.Drawing.Point(528, 16)
        Me.mailinfo1.Name = "mailinfo1"
        Me.mailinfo1.PixelAlign = -2
        Me.mailinfo1.Size = New System.Drawing.Size(28, 24)
        Me.mailinfo1.TabIndex = 20
        Me.mailinfo1.TabStop = False
        Me.mailinfo1.Tag = ""
        Me.mailinfo1.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = "text|20"
        Me.Label5.Location = New System.Drawing.Point(16, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Label5"
        '
        'ftppanel
        '
        Me.ftppanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ftppanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.ftppanel.Controls.Add(Me.Label24)
        Me.ftppanel.Controls.Add(Me.ftpinfo2)
        Me.ftppanel.Controls.Add(Me.TextEdit14)
        Me.ftppanel.Controls.Add(Me.Label23)
        Me.ftppanel.Controls.Add(Me.TextEdit13)
        Me.ftppanel.Controls.Add(Me.TextEdit12)
        Me.ftppanel.Controls.Add(Me.Label22)
        Me.ftppanel.Controls.Add(Me.TextEdit11)
        Me.ftppanel.Controls.Add(Me.Label21)
        Me.ftppanel.Controls.Add(Me.ftpinfo1)
        Me.ftppanel.Controls.Add(Me.Label20)
        Me.ftppanel.Controls.Add(Me.TextEdit10)
        Me.ftppanel.Controls.Add(Me.SCheckBox2)
        Me.ftppanel.DesignCollapsed = False
        Me.ftppanel.DesignColumn = 0
        Me.ftppanel.DesignColumnCount = 0
        Me.ftppanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.ftppanel.DesignIndex = 0
        Me.ftppanel.DesignRow = 0
        Me.ftppanel.DesignRowCount = 0
        Me.ftppanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.ftppanel.Location = New System.Drawing.Point(16, 268)
        Me.ftppanel.Name = "ftppanel"
        Me.ftppanel.RoundedCorners = 2
        Me.ftppanel.Size = New System.Drawing.Size(632, 212)
        Me.ftppanel.TabIndex = 20
        Me.ftppanel.Visible = False
        '
        'Label24
        '
        Me.Label24.AccessibleDescription = "text|34"
        Me.Label24.Location = New System.Drawing.Point(16, 180)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(160, 16)
        Me.Label24.TabIndex = 14
        Me.Label24.Text = "Label24"
        '
        'ftpinfo2
        '
        Me.ftpinfo2.AllowDoubleClick = False
        Me.ftpinfo2.AllowEllipsis = False
        Me.ftpinfo2.AllowRightClick = False
        Me.ftpinfo2.AllowRightRepeat = False
        Me.ftpinfo2.CheckBoxStyle = 0
        Me.ftpinfo2.Checked = False
        Me.ftpinfo2.CheckStatus = 0
        Me.ftpinfo2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ftpinfo2.DisabledImage = Nothing
        Me.ftpinfo2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ftpinfo2.HoverImage = Nothing
        Me.ftpinfo2.Image = My.Resources.Resources.message_info
        Me.ftpinfo2.ImageOff = Nothing
        Me.ftpinfo2.Index = 0
        Me.ftpinfo2.Location = New System.Drawing.Point(352, 136)
        Me.ftpinfo2.Name = "ftpinfo2"
        Me.ftpinfo2.PixelAlign = -2
        Me.ftpinfo2.Size = New System.Drawing.Size(28, 24)
        Me.ftpinfo2.TabIndex = 13
        Me.ftpinfo2.TabStop = False
        Me.ftpinfo2.Tag = ""
        Me.ftpinfo2.UseVisualStyleBackColor = False
        '
        'TextEdit14
        '
        Me.TextEdit14.BlockPaste = False
        Me.TextEdit14.Location = New System.Drawing.Point(180, 136)
        Me.TextEdit14.Name = "TextEdit14"
        Me.TextEdit14.Properties.AutoHeight = False
        Me.TextEdit14.Properties.MaxLength = 100
        Me.TextEdit14.Size = New System.Drawing.Size(164, 24)
        Me.TextEdit14.Status = 0
        Me.TextEdit14.TabIndex = 12
        '
        'Label23
        '
        Me.Label23.AccessibleDescription = "text|33"
        Me.Label23.Location = New System.Drawing.Point(16, 140)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(160, 16)
        Me.Label23.TabIndex = 11
        Me.Label23.Text = "Label23"
        '
        'TextEdit13
        '
        Me.TextEdit13.BlockPaste = False
        Me.TextEdit13.Location = New System.Drawing.Point(356, 96)
        Me.TextEdit13.Name = "TextEdit13"
        Me.TextEdit13.Properties.AutoHeight = False
        Me.TextEdit13.Properties.MaxLength = 100
        Me.TextEdit13.Properties.PasswordChar = "●"c
        Me.TextEdit13.Size = New System.Drawing.Size(164, 24)
        Me.TextEdit13.Status = 0
        Me.TextEdit13.TabIndex = 9
        '
        'TextEdit12
        '
        Me.TextEdit12.BlockPaste = False
        Me.TextEdit12.Location = New System.Drawing.Point(180, 96)
        Me.TextEdit12.Name = "TextEdit12"
        Me.TextEdit12.Properties.AutoHeight = False
        Me.TextEdit12.Properties.MaxLength = 100
        Me.TextEdit12.Size = New System.Drawing.Size(164, 24)
        Me.TextEdit12.Status = 0
        Me.TextEdit12.TabIndex = 8
        '
        'Label22
        '
        Me.Label22.AccessibleDescription = "text|32"
        Me.Label22.Location = New System.Drawing.Point(16, 100)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(160, 16)
        Me.Label22.TabIndex = 7
        Me.Label22.Text = "Label22"
        '
        'TextEdit11
        '
        Me.TextEdit11.BlockPaste = False
        Me.TextEdit11.Location = New System.Drawing.Point(180, 56)
        Me.TextEdit11.Name = "TextEdit11"
        Me.TextEdit11.Properties.AutoHeight = False
        Me.TextEdit11.Properties.MaxLength = 100
        Me.TextEdit11.Size = New System.Drawing.Size(340, 24)
        Me.TextEdit11.Status = 0
        Me.TextEdit11.TabIndex = 4
        '
        'Label21
        '
        Me.Label21.AccessibleDescription = "text|31"
        Me.Label21.Location = New System.Drawing.Point(16, 60)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(160, 16)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Label21"
        '
        'ftpinfo1
        '
        Me.ftpinfo1.AllowDoubleClick = False
        Me.ftpinfo1.AllowEllipsis = False
        Me.ftpinfo1.AllowRightClick = False
        Me.ftpinfo1.AllowRightRepeat = False
        Me.ftpinfo1.CheckBoxStyle = 0
        Me.ftpinfo1.Checked = False
        Me.ftpinfo1.CheckStatus = 0
        Me.ftpinfo1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ftpinfo1.DisabledImage = Nothing
        Me.ftpinfo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ftpinfo1.HoverImage = Nothing
        Me.ftpinfo1.Image = My.Resources.Resources.message_info
        Me.ftpinfo1.ImageOff = Nothing
        Me.ftpinfo1.Index = 0
        Me.ftpinfo1.Location = New System.Drawing.Point(528, 16)
        Me.ftpinfo1.Name = "ftpinfo1"
        Me.ftpinfo1.PixelAlign = -2
        Me.ftpinfo1.Size = New System.Drawing.Size(28, 24)
        Me.ftpinfo1.TabIndex = 2
        Me.ftpinfo1.TabStop = False
        Me.ftpinfo1.Tag = ""
        Me.ftpinfo1.UseVisualStyleBackColor = False
        '
        'Label20
        '
        Me.Label20.AccessibleDescription = "text|30"
        Me.Label20.Location = New System.Drawing.Point(16, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(160, 16)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Label20"
        '
        'TextEdit10
        '
        Me.TextEdit10.BlockPaste = False
        Me.TextEdit10.Location = New System.Drawing.Point(180, 16)
        Me.TextEdit10.Name = "TextEdit10"
        Me.TextEdit10.Properties.AutoHeight = False
        Me.TextEdit10.Properties.MaxLength = 100
        Me.TextEdit10.Size = New System.Drawing.Size(340, 24)
        Me.TextEdit10.Status = 0
        Me.TextEdit10.TabIndex = 1
        '
        'SCheckBox2
        '
        Me.SCheckBox2.AccessibleDescription = "text|35"
        Me.SCheckBox2.Location = New System.Drawing.Point(180, 180)
        Me.SCheckBox2.Name = "SCheckBox2"
        Me.SCheckBox2.Size = New System.Drawing.Size(156, 16)
        Me.SCheckBox2.TabIndex = 15
        Me.SCheckBox2.Text = "SCheckBox2"
        Me.SCheckBox2.UseVisualStyleBackColor = True
        '
        'CoreFixPanel1
        '
        Me.CoreFixPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.CoreFixPanel1.Controls.Add(Me.timelabel)
        Me.CoreFixPanel1.DesignCollapsed = False
        Me.CoreFixPanel1.DesignColumn = 0
        Me.CoreFixPanel1.DesignColumnCount = 0
        Me.CoreFixPanel1.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.CoreFixPanel1.DesignIndex = 0
        Me.CoreFixPanel1.DesignRow = 0
        Me.CoreFixPanel1.DesignRowCount = 0
        Me.CoreFixPanel1.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.CoreFixPanel1.Location = New System.Drawing.Point(16, 16)
        Me.CoreFixPanel1.Name = "CoreFixPanel1"
        Me.CoreFixPanel1.RoundedCorners = 1
        Me.CoreFixPanel1.Size = New System.Drawing.Size(632, 36)
        Me.CoreFixPanel1.TabIndex = 0
        '
        'timelabel
        '
        Me.timelabel.AccessibleDescription = "text|2"
        Me.timelabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.timelabel.Location = New System.Drawing.Point(16, 10)
        Me.timelabel.Name = "timelabel"
        Me.timelabel.Size = New System.Drawing.Size(576, 16)
        Me.timelabel.TabIndex = 0
        Me.timelabel.Text = "timelabel"
        Me.timelabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CoreFixPanel2
        '
        Me.CoreFixPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.CoreFixPanel2.Controls.Add(Me.filebutton)
        Me.CoreFixPanel2.Controls.Add(Me.Label1)
        Me.CoreFixPanel2.Controls.Add(Me.dateedit1)
        Me.CoreFixPanel2.Controls.Add(Me.timeedit1)
        Me.CoreFixPanel2.Controls.Add(Me.ftpbutton)
        Me.CoreFixPanel2.Controls.Add(Me.Label2)
        Me.CoreFixPanel2.Controls.Add(Me.mailbutton)
        Me.CoreFixPanel2.Controls.Add(Me.SComboBox1)
        Me.CoreFixPanel2.Controls.Add(Me.nobutton)
        Me.CoreFixPanel2.Controls.Add(Me.Label3)
        Me.CoreFixPanel2.Controls.Add(Me.Label4)
        Me.CoreFixPanel2.Controls.Add(Me.NumericUpDown1)
        Me.CoreFixPanel2.Controls.Add(Me.infobutton1)
        Me.CoreFixPanel2.DesignCollapsed = False
        Me.CoreFixPanel2.DesignColumn = 0
        Me.CoreFixPanel2.DesignColumnCount = 0
        Me.CoreFixPanel2.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.CoreFixPanel2.DesignIndex = 0
        Me.CoreFixPanel2.DesignRow = 0
        Me.CoreFixPanel2.DesignRowCount = 0
        Me.CoreFixPanel2.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.CoreFixPanel2.Location = New System.Drawing.Point(16, 52)
        Me.CoreFixPanel2.Name = "CoreFixPanel2"
        Me.CoreFixPanel2.RoundedCorners = 0
        Me.CoreFixPanel2.Size = New System.Drawing.Size(632, 180)
        Me.CoreFixPanel2.TabIndex = 1
        '
        'filebutton
        '
        Me.filebutton.AccessibleDescription = "text|10"
        Me.filebutton.AllowDoubleClick = False
        Me.filebutton.AllowEllipsis = False
        Me.filebutton.AllowRightClick = False
        Me.filebutton.AllowRightRepeat = False
        Me.filebutton.CheckBoxStyle = 2
        Me.filebutton.Checked = False
        Me.filebutton.CheckStatus = 0
        Me.filebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.filebutton.DisabledImage = Nothing
        Me.filebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.filebutton.HoverImage = Nothing
        Me.filebutton.ImageOff = Nothing
        Me.filebutton.Index = 0
        Me.filebutton.Location = New System.Drawing.Point(468, 136)
        Me.filebutton.Name = "filebutton"
        Me.filebutton.PixelAlign = 0
        Me.filebutton.Size = New System.Drawing.Size(80, 28)
        Me.filebutton.TabIndex = 14
        Me.filebutton.Text = "file"
        Me.filebutton.UseVisualStyleBackColor = False
        '
        'CoreFixPanel3
        '
        Me.CoreFixPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.CoreFixPanel3.Controls.Add(Me.actionlabel)
        Me.CoreFixPanel3.DesignCollapsed = False
        Me.CoreFixPanel3.DesignColumn = 0
        Me.CoreFixPanel3.DesignColumnCount = 0
        Me.CoreFixPanel3.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.CoreFixPanel3.DesignIndex = 0
        Me.CoreFixPanel3.DesignRow = 0
        Me.CoreFixPanel3.DesignRowCount = 0
        Me.CoreFixPanel3.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.CoreFixPanel3.Location = New System.Drawing.Point(16, 232)
        Me.CoreFixPanel3.Name = "CoreFixPanel3"
        Me.CoreFixPanel3.RoundedCorners = 0
        Me.CoreFixPanel3.Size = New System.Drawing.Size(632, 36)
        Me.CoreFixPanel3.TabIndex = 2
        '
        'actionlabel
        '
        Me.actionlabel.AccessibleDescription = "text|3"
        Me.actionlabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.actionlabel.Location = New System.Drawing.Point(16, 10)
        Me.actionlabel.Name = "actionlabel"
        Me.actionlabel.Size = New System.Drawing.Size(576, 16)
        Me.actionlabel.TabIndex = 0
        Me.actionlabel.Text = "actionlabel"
        Me.actionlabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'filepanel
        '
        Me.filepanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.filepanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.filepanel.Controls.Add(Me.fileinfo2)
        Me.filepanel.Controls.Add(Me.filenametext)
        Me.filepanel.Controls.Add(Me.Label11)
        Me.filepanel.Controls.Add(Me.fileinfo1)
        Me.filepanel.Controls.Add(Me.Label10)
        Me.filepanel.Controls.Add(Me.filepathtext)
        Me.filepanel.DesignCollapsed = False
        Me.filepanel.DesignColumn = 0
        Me.filepanel.DesignColumnCount = 0
        Me.filepanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.filepanel.DesignIndex = 0
        Me.filepanel.DesignRow = 0
        Me.filepanel.DesignRowCount = 0
        Me.filepanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.filepanel.Location = New System.Drawing.Point(16, 268)
        Me.filepanel.Name = "filepanel"
        Me.filepanel.RoundedCorners = 2
        Me.filepanel.Size = New System.Drawing.Size(632, 212)
        Me.filepanel.TabIndex = 21
        Me.filepanel.Visible = False
        '
        'fileinfo2
        '
        Me.fileinfo2.AllowDoubleClick = False
        Me.fileinfo2.AllowEllipsis = False
        Me.fileinfo2.AllowRightClick = False
        Me.fileinfo2.AllowRightRepeat = False
        Me.fileinfo2.CheckBoxStyle = 0
        Me.fileinfo2.Checked = False
        Me.fileinfo2.CheckStatus = 0
        Me.fileinfo2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.fileinfo2.DisabledImage = Nothing
        Me.fileinfo2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.fileinfo2.HoverImage = Nothing
        Me.fileinfo2.Image = My.Resources.Resources.message_info
        Me.fileinfo2.ImageOff = Nothing
        Me.fileinfo2.Index = 0
        Me.fileinfo2.Location = New System.Drawing.Point(352, 56)
        Me.fileinfo2.Name = "fileinfo2"
        Me.fileinfo2.PixelAlign = -2
        Me.fileinfo2.Size = New System.Drawing.Size(28, 24)
        Me.fileinfo2.TabIndex = 21
        Me.fileinfo2.TabStop = False
        Me.fileinfo2.Tag = ""
        Me.fileinfo2.UseVisualStyleBackColor = False
        '
        'filenametext
        '
        Me.filenametext.BlockPaste = False
        Me.filenametext.Location = New System.Drawing.Point(180, 56)
        Me.filenametext.Name = "filenametext"
        Me.filenametext.Properties.AutoHeight = False
        Me.filenametext.Properties.MaxLength = 100
        Me.filenametext.Size = New System.Drawing.Size(164, 24)
        Me.filenametext.Status = 0
        Me.filenametext.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = "text|24"
        Me.Label11.Location = New System.Drawing.Point(16, 60)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(160, 16)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Label11"
        '
        'fileinfo1
        '
        Me.fileinfo1.AllowDoubleClick = False
        Me.fileinfo1.AllowEllipsis = False
        Me.fileinfo1.AllowRightClick = False
        Me.fileinfo1.AllowRightRepeat = False
        Me.fileinfo1.CheckBoxStyle = 0
        Me.fileinfo1.Checked = False
        Me.fileinfo1.CheckStatus = 0
        Me.fileinfo1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.fileinfo1.DisabledImage = Nothing
        Me.fileinfo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.fileinfo1.HoverImage = Nothing
        Me.fileinfo1.Image = My.Resources.Resources.message_info
        Me.fileinfo1.ImageOff = Nothing
        Me.fileinfo1.Index = 0
        Me.fileinfo1.Location = New System.Drawing.Point(528, 16)
        Me.fileinfo1.Name = "fileinfo1"
        Me.fileinfo1.PixelAlign = -2
        Me.fileinfo1.Size = New System.Drawing.Size(28, 24)
        Me.fileinfo1.TabIndex = 20
        Me.fileinfo1.TabStop = False
        Me.fileinfo1.Tag = ""
        Me.fileinfo1.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = "text|50"
        Me.Label10.Location = New System.Drawing.Point(16, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(160, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Label10"
        '
        'filepathtext
        '
        Me.filepathtext.BlockPaste = False
        Me.filepathtext.Location = New System.Drawing.Point(180, 16)
        Me.filepathtext.Name = "filepathtext"
        Me.filepathtext.Properties.AutoHeight = False
        Me.filepathtext.Properties.MaxLength = 600
        Me.filepathtext.Size = New System.Drawing.Size(340, 24)
        Me.filepathtext.Status = 0
        Me.filepathtext.TabIndex = 1
        '
        'fReportAction
        '
        Me.AcceptButton = Me.SButton1
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.CancelButton = Me.SButton2
        Me.ClientSize = New System.Drawing.Size(664, 540)
        Me.Controls.Add(Me.CoreFixPanel3)
        Me.Controls.Add(Me.CoreFixPanel2)
        Me.Controls.Add(Me.CoreFixPanel1)
        Me.Controls.Add(Me.SButton2)
        Me.Controls.Add(Me.SButton1)
        Me.Controls.Add(Me.filepanel)
        Me.Controls.Add(Me.emailpanel)
        Me.Controls.Add(Me.ftppanel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fReportAction"
        Me.ShowInTaskbar = False
        Me.SkinIcon = My.Resources.Resources.mon_chart
        Me.SkinText = "|1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fReportAction"
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateedit1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateedit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.timeedit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SComboBox1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.emailpanel.ResumeLayout(False)
        CType(Me.smtpservercombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit6.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ftppanel.ResumeLayout(False)
        CType(Me.TextEdit14.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit13.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit12.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit11.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit10.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CoreFixPanel1.ResumeLayout(False)
        Me.CoreFixPanel2.ResumeLayout(False)
        Me.CoreFixPanel3.ResumeLayout(False)
        Me.filepanel.ResumeLayout(False)
        CType(Me.filenametext.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.filepathtext.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SButton1 As telmevia.SkinButton
    Friend WithEvents SButton2 As telmevia.SkinButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextEdit1 As telmevia.SkinTextBox
    Friend WithEvents dateedit1 As telmevia.SkinDateEdit
    Friend WithEvents timeedit1 As telmevia.SkinTimeEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SComboBox1 As telmevia.SkinComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As telmevia.SkinSpinEdit
    Friend WithEvents infobutton1 As telmevia.SkinButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nobutton As telmevia.SkinButton
    Friend WithEvents mailbutton As telmevia.SkinButton
    Friend WithEvents ftpbutton As telmevia.SkinButton
    Friend WithEvents emailpanel As lanradex.CoreFixPanel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents mailinfo1 As telmevia.SkinButton
    Friend WithEvents mailinfo3 As telmevia.SkinButton
    Friend WithEvents TextEdit6 As telmevia.SkinTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ftppanel As lanradex.CoreFixPanel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ftpinfo2 As telmevia.SkinButton
    Friend WithEvents TextEdit14 As telmevia.SkinTextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextEdit13 As telmevia.SkinTextBox
    Friend WithEvents TextEdit12 As telmevia.SkinTextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TextEdit11 As telmevia.SkinTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ftpinfo1 As telmevia.SkinButton
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextEdit10 As telmevia.SkinTextBox
    Friend WithEvents CoreFixPanel1 As lanradex.CoreFixPanel
    Friend WithEvents timelabel As System.Windows.Forms.Label
    Friend WithEvents CoreFixPanel2 As lanradex.CoreFixPanel
    Friend WithEvents CoreFixPanel3 As lanradex.CoreFixPanel
    Friend WithEvents actionlabel As System.Windows.Forms.Label
    Friend WithEvents smtpservercombo As telmevia.SkinComboBox
    Friend WithEvents filebutton As telmevia.SkinButton
    Friend WithEvents filepanel As lanradex.CoreFixPanel
    Friend WithEvents fileinfo2 As telmevia.SkinButton
    Friend WithEvents filenametext As telmevia.SkinTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents fileinfo1 As telmevia.SkinButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents filepathtext As telmevia.SkinTextBox
    Friend WithEvents SCheckBox2 As telmevia.SkinCheckBox
End Class
