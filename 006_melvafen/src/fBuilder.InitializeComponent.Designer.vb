Partial Class fBuilder
    Inherits telmevia.fSkin

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.buildtextbox0 = New telmevia.SkinTextBox
        Me.leavebutton = New telmevia.SkinButton
        Me.confirmbutton = New telmevia.SkinButton
        Me.nextbutton = New telmevia.SkinButton
        Me.buildpanel0 = New System.Windows.Forms.Panel
        Me.regexradio0 = New telmevia.SkinRadioButton
        Me.numericradio0 = New telmevia.SkinRadioButton
        Me.wildradio0 = New telmevia.SkinRadioButton
        Me.textradio0 = New telmevia.SkinRadioButton
        Me.columnlabel0 = New System.Windows.Forms.Label
        Me.columncombo0 = New telmevia.SkinComboBox
        Me.textpanel0 = New System.Windows.Forms.Panel
        Me.textbutton00 = New telmevia.SkinButton
        Me.wildpanel0 = New System.Windows.Forms.Panel
        Me.wildbutton00 = New telmevia.SkinButton
        Me.wildbutton01 = New telmevia.SkinButton
        Me.wildbutton02 = New telmevia.SkinButton
        Me.numpanel0 = New System.Windows.Forms.Panel
        Me.numopbutton07 = New telmevia.SkinButton
        Me.numopbutton06 = New telmevia.SkinButton
        Me.numopbutton00 = New telmevia.SkinButton
        Me.numopbutton05 = New telmevia.SkinButton
        Me.numopbutton01 = New telmevia.SkinButton
        Me.numopbutton04 = New telmevia.SkinButton
        Me.numopbutton02 = New telmevia.SkinButton
        Me.numopbutton03 = New telmevia.SkinButton
        Me.regexpanel0 = New System.Windows.Forms.Panel
        Me.regexbutton00 = New telmevia.SkinButton
        Me.buildpanel1 = New System.Windows.Forms.Panel
        Me.regexradio1 = New telmevia.SkinRadioButton
        Me.numericradio1 = New telmevia.SkinRadioButton
        Me.wildradio1 = New telmevia.SkinRadioButton
        Me.textradio1 = New telmevia.SkinRadioButton
        Me.columnlabel1 = New System.Windows.Forms.Label
        Me.columncombo1 = New telmevia.SkinComboBox
        Me.buildtextbox1 = New telmevia.SkinTextBox
        Me.textpanel1 = New System.Windows.Forms.Panel
        Me.textbutton10 = New telmevia.SkinButton
        Me.wildpanel1 = New System.Windows.Forms.Panel
        Me.wildbutton10 = New telmevia.SkinButton
        Me.wildbutton11 = New telmevia.SkinButton
        Me.wildbutton12 = New telmevia.SkinButton
        Me.numpanel1 = New System.Windows.Forms.Panel
        Me.numopbutton17 = New telmevia.SkinButton
        Me.numopbutton16 = New telmevia.SkinButton
        Me.numopbutton10 = New telmevia.SkinButton
        Me.numopbutton15 = New telmevia.SkinButton
        Me.numopbutton11 = New telmevia.SkinButton
        Me.numopbutton14 = New telmevia.SkinButton
        Me.numopbutton12 = New telmevia.SkinButton
        Me.numopbutton13 = New telmevia.SkinButton
        Me.regexpanel1 = New System.Windows.Forms.Panel
        Me.regexbutton10 = New telmevia.SkinButton
        Me.buildpanel2 = New System.Windows.Forms.Panel
        Me.regexradio2 = New telmevia.SkinRadioButton
        Me.numericradio2 = New telmevia.SkinRadioButton
        Me.wildradio2 = New telmevia.SkinRadioButton
        Me.textradio2 = New telmevia.SkinRadioButton
        Me.columnlabel2 = New System.Windows.Forms.Label
        Me.columncombo2 = New telmevia.SkinComboBox
        Me.buildtextbox2 = New telmevia.SkinTextBox
        Me.textpanel2 = New System.Windows.Forms.Panel
        Me.textbutton20 = New telmevia.SkinButton
        Me.wildpanel2 = New System.Windows.Forms.Panel
        Me.wildbutton20 = New telmevia.SkinButton
        Me.wildbutton21 = New telmevia.SkinButton
        Me.wildbutton22 = New telmevia.SkinButton
        Me.numpanel2 = New System.Windows.Forms.Panel
        Me.numopbutton27 = New telmevia.SkinButton
        Me.numopbutton26 = New telmevia.SkinButton
        Me.numopbutton20 = New telmevia.SkinButton
        Me.numopbutton25 = New telmevia.SkinButton
        Me.numopbutton21 = New telmevia.SkinButton
        Me.numopbutton24 = New telmevia.SkinButton
        Me.numopbutton22 = New telmevia.SkinButton
        Me.numopbutton23 = New telmevia.SkinButton
        Me.regexpanel2 = New System.Windows.Forms.Panel
        Me.regexbutton20 = New telmevia.SkinButton
        Me.buildpanel3 = New System.Windows.Forms.Panel
        Me.regexradio3 = New telmevia.SkinRadioButton
        Me.numericradio3 = New telmevia.SkinRadioButton
        Me.wildradio3 = New telmevia.SkinRadioButton
        Me.textradio3 = New telmevia.SkinRadioButton
        Me.columnlabel3 = New System.Windows.Forms.Label
        Me.columncombo3 = New telmevia.SkinComboBox
        Me.buildtextbox3 = New telmevia.SkinTextBox
        Me.textpanel3 = New System.Windows.Forms.Panel
        Me.textbutton30 = New telmevia.SkinButton
        Me.wildpanel3 = New System.Windows.Forms.Panel
        Me.wildbutton30 = New telmevia.SkinButton
        Me.wildbutton31 = New telmevia.SkinButton
        Me.wildbutton32 = New telmevia.SkinButton
        Me.numpanel3 = New System.Windows.Forms.Panel
        Me.numopbutton37 = New telmevia.SkinButton
        Me.numopbutton36 = New telmevia.SkinButton
        Me.numopbutton30 = New telmevia.SkinButton
        Me.numopbutton35 = New telmevia.SkinButton
        Me.numopbutton31 = New telmevia.SkinButton
        Me.numopbutton34 = New telmevia.SkinButton
        Me.numopbutton32 = New telmevia.SkinButton
        Me.numopbutton33 = New telmevia.SkinButton
        Me.regexpanel3 = New System.Windows.Forms.Panel
        Me.regexbutton30 = New telmevia.SkinButton
        CType(Me.buildtextbox0.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.buildpanel0.SuspendLayout()
        CType(Me.columncombo0.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.textpanel0.SuspendLayout()
        Me.wildpanel0.SuspendLayout()
        Me.numpanel0.SuspendLayout()
        Me.regexpanel0.SuspendLayout()
        Me.buildpanel1.SuspendLayout()
        CType(Me.columncombo1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.buildtextbox1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.textpanel1.SuspendLayout()
        Me.wildpanel1.SuspendLayout()
        Me.numpanel1.SuspendLayout()
        Me.regexpanel1.SuspendLayout()
        Me.buildpanel2.SuspendLayout()
        CType(Me.columncombo2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.buildtextbox2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.textpanel2.SuspendLayout()
        Me.wildpanel2.SuspendLayout()
        Me.numpanel2.SuspendLayout()
        Me.regexpanel2.SuspendLayout()
        Me.buildpanel3.SuspendLayout()
        CType(Me.columncombo3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.buildtextbox3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.textpanel3.SuspendLayout()
        Me.wildpanel3.SuspendLayout()
        Me.numpanel3.SuspendLayout()
        Me.regexpanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'buildtextbox0
        '
        Me.buildtextbox0.AllowReset = False
        Me.buildtextbox0.BlockPaste = False
        Me.buildtextbox0.InPlaceEditor = False
        Me.buildtextbox0.Location = New System.Drawing.Point(196, 40)
        Me.buildtextbox0.Name = "buildtextbox0"
        Me.buildtextbox0.Properties.AutoHeight = False
        Me.buildtextbox0.Properties.MaxLength = 100
        Me.buildtextbox0.Size = New System.Drawing.Size(360, 24)
        Me.buildtextbox0.Status = 0
        Me.buildtextbox0.TabIndex = 20
        Me.buildtextbox0.Tag = "0"
        '
        'leavebutton
        '
        Me.leavebutton.AccessibleDescription = "text|51"
        Me.leavebutton.AllowDoubleClick = False
        Me.leavebutton.AllowEllipsis = False
        Me.leavebutton.AllowRightClick = False
        Me.leavebutton.AllowRightRepeat = False
        Me.leavebutton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.leavebutton.CheckBoxStyle = telmevia.SkinStyle.none
        Me.leavebutton.Checked = False
        Me.leavebutton.CheckStatus = telmevia.CheckStatus.cs0
        Me.leavebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.leavebutton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.leavebutton.DisabledImage = Nothing
        Me.leavebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.leavebutton.HoverImage = Nothing
        Me.leavebutton.ImageOff = Nothing
        Me.leavebutton.Index = 0
        Me.leavebutton.Location = New System.Drawing.Point(308, 536)
        Me.leavebutton.Name = "leavebutton"
        Me.leavebutton.PixelAlign = 0
        Me.leavebutton.Size = New System.Drawing.Size(80, 28)
        Me.leavebutton.TabIndex = 11
        Me.leavebutton.Text = "leave"
        Me.leavebutton.UseVisualStyleBackColor = False
        '
        'confirmbutton
        '
        Me.confirmbutton.AccessibleDescription = "text|50"
        Me.confirmbutton.AllowDoubleClick = False
        Me.confirmbutton.AllowEllipsis = False
        Me.confirmbutton.AllowRightClick = False
        Me.confirmbutton.AllowRightRepeat = False
        Me.confirmbutton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.confirmbutton.CheckBoxStyle = telmevia.SkinStyle.none
        Me.confirmbutton.Checked = False
        Me.confirmbutton.CheckStatus = telmevia.CheckStatus.cs0
        Me.confirmbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.confirmbutton.DisabledImage = Nothing
        Me.confirmbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.confirmbutton.HoverImage = Nothing
        Me.confirmbutton.ImageOff = Nothing
        Me.confirmbutton.Index = 0
        Me.confirmbutton.Location = New System.Drawing.Point(216, 536)
        Me.confirmbutton.Name = "confirmbutton"
        Me.confirmbutton.PixelAlign = 0
        Me.confirmbutton.Size = New System.Drawing.Size(80, 28)
        Me.confirmbutton.TabIndex = 10
        Me.confirmbutton.Text = "confirm"
        Me.confirmbutton.UseVisualStyleBackColor = False
        '
        'nextbutton
        '
        Me.nextbutton.AccessibleDescription = "text|49"
        Me.nextbutton.AllowDoubleClick = False
        Me.nextbutton.AllowEllipsis = False
        Me.nextbutton.AllowRightClick = False
        Me.nextbutton.AllowRightRepeat = False
        Me.nextbutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nextbutton.CheckBoxStyle = telmevia.SkinStyle.none
        Me.nextbutton.Checked = False
        Me.nextbutton.CheckStatus = telmevia.CheckStatus.cs0
        Me.nextbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.nextbutton.DisabledImage = Nothing
        Me.nextbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.nextbutton.HoverImage = Nothing
        Me.nextbutton.ImageOff = Nothing
        Me.nextbutton.Index = 0
        Me.nextbutton.Location = New System.Drawing.Point(508, 536)
        Me.nextbutton.Name = "nextbutton"
        Me.nextbutton.PixelAlign = 0
        Me.nextbutton.Size = New System.Drawing.Size(80, 28)
        Me.nextbutton.TabIndex = 9
        Me.nextbutton.Text = "next"
        Me.nextbutton.UseVisualStyleBackColor = False
        '
        'buildpanel0
        '
        Me.buildpanel0.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.buildpanel0.Controls.Add(Me.regexradio0)
        Me.buildpanel0.Controls.Add(Me.numericradio0)
        Me.buildpanel0.Controls.Add(Me.wildradio0)
        Me.buildpanel0.Controls.Add(Me.textradio0)
        Me.buildpanel0.Controls.Add(Me.columnlabel0)
        Me.buildpanel0.Controls.Add(Me.columncombo0)
        Me.buildpanel0.Controls.Add(Me.buildtextbox0)
        Me.buildpanel0.Controls.Add(Me.textpanel0)
        Me.buildpanel0.Controls.Add(Me.wildpanel0)
        Me.buildpanel0.Controls.Add(Me.numpanel0)
        Me.buildpanel0.Controls.Add(Me.regexpanel0)
        Me.buildpanel0.Location = New System.Drawing.Point(16, 8)
        Me.buildpanel0.Name = "buildpanel0"
        Me.buildpanel0.Size = New System.Drawing.Size(572, 116)
        Me.buildpanel0.TabIndex = 0
        '
        'regexradio0
        '
        Me.regexradio0.AccessibleDescription = "text|7"
        Me.regexradio0.Location = New System.Drawing.Point(476, 12)
        Me.regexradio0.Name = "regexradio0"
        Me.regexradio0.Size = New System.Drawing.Size(88, 16)
        Me.regexradio0.TabIndex = 13
        Me.regexradio0.Tag = "0"
        Me.regexradio0.Text = "regex"
        Me.regexradio0.UseVisualStyleBackColor = True
        '
        'numericradio0
        '
        Me.numericradio0.AccessibleDescription = "text|6"
        Me.numericradio0.Location = New System.Drawing.Point(384, 12)
        Me.numericradio0.Name = "numericradio0"
        Me.numericradio0.Size = New System.Drawing.Size(88, 16)
        Me.numericradio0.TabIndex = 12
        Me.numericradio0.Tag = "0"
        Me.numericradio0.Text = "numeric"
        Me.numericradio0.UseVisualStyleBackColor = True
        '
        'wildradio0
        '
        Me.wildradio0.AccessibleDescription = "text|5"
        Me.wildradio0.Location = New System.Drawing.Point(292, 12)
        Me.wildradio0.Name = "wildradio0"
        Me.wildradio0.Size = New System.Drawing.Size(88, 16)
        Me.wildradio0.TabIndex = 11
        Me.wildradio0.Tag = "0"
        Me.wildradio0.Text = "wild"
        Me.wildradio0.UseVisualStyleBackColor = True
        '
        'textradio0
        '
        Me.textradio0.AccessibleDescription = "text|4"
        Me.textradio0.Checked = True
        Me.textradio0.Location = New System.Drawing.Point(200, 12)
        Me.textradio0.Name = "textradio0"
        Me.textradio0.Size = New System.Drawing.Size(88, 16)
        Me.textradio0.TabIndex = 10
        Me.textradio0.TabStop = True
        Me.textradio0.Tag = "0"
        Me.textradio0.Text = "text"
        Me.textradio0.UseVisualStyleBackColor = True
        '
        'columnlabel0
        '
        Me.columnlabel0.AccessibleDescription = "text|3"
        Me.columnlabel0.Location = New System.Drawing.Point(16, 12)
        Me.columnlabel0.Name = "columnlabel0"
        Me.columnlabel0.Size = New System.Drawing.Size(160, 16)
        Me.columnlabel0.TabIndex = 0
        Me.columnlabel0.Text = "columnlabel"
        '
        'columncombo0
        '
        Me.columncombo0.Location = New System.Drawing.Point(16, 40)
        Me.columncombo0.Name = "columncombo0"
        Me.columncombo0.Properties.AllowFocused = False
        Me.columncombo0.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.columncombo0.Properties.Appearance.Options.UseBackColor = True
        Me.columncombo0.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.columncombo0.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.columncombo0.Properties.AutoHeight = False
        Me.columncombo0.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.columncombo0.Properties.MaxLength = 50
        Me.columncombo0.Properties.ShowPopupShadow = False
        Me.columncombo0.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.columncombo0.Separator = ""
        Me.columncombo0.Size = New System.Drawing.Size(164, 24)
        Me.columncombo0.TabIndex = 1
        '
        'textpanel0
        '
        Me.textpanel0.Controls.Add(Me.textbutton00)
        Me.textpanel0.Location = New System.Drawing.Point(188, 68)
        Me.textpanel0.Name = "textpanel0"
        Me.textpanel0.Size = New System.Drawing.Size(368, 40)
        Me.textpanel0.TabIndex = 21
        Me.textpanel0.Tag = "0"
        '
        'textbutton00
        '
        Me.textbutton00.AccessibleDescription = ""
        Me.textbutton00.AllowDoubleClick = False
        Me.textbutton00.AllowEllipsis = False
        Me.textbutton00.AllowRightClick = False
        Me.textbutton00.AllowRightRepeat = False
        Me.textbutton00.CheckBoxStyle = telmevia.SkinStyle.none
        Me.textbutton00.Checked = False
        Me.textbutton00.CheckStatus = telmevia.CheckStatus.cs0
        Me.textbutton00.Cursor = System.Windows.Forms.Cursors.Hand
        Me.textbutton00.DisabledImage = Nothing
        Me.textbutton00.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.textbutton00.HoverImage = Nothing
        Me.textbutton00.ImageOff = Nothing
        Me.textbutton00.Index = 0
        Me.textbutton00.Location = New System.Drawing.Point(8, 8)
        Me.textbutton00.Name = "textbutton00"
        Me.textbutton00.PixelAlign = 0
        Me.textbutton00.Size = New System.Drawing.Size(28, 24)
        Me.textbutton00.TabIndex = 0
        Me.textbutton00.Tag = "0"
        Me.textbutton00.Text = """ """
        Me.textbutton00.UseVisualStyleBackColor = False
        '
        'wildpanel0
        '
        Me.wildpanel0.Controls.Add(Me.wildbutton00)
        Me.wildpanel0.Controls.Add(Me.wildbutton01)
        Me.wildpanel0.Controls.Add(Me.wildbutton02)
        Me.wildpanel0.Location = New System.Drawing.Point(188, 68)
        Me.wildpanel0.Name = "wildpanel0"
        Me.wildpanel0.Size = New System.Drawing.Size(368, 40)
        Me.wildpanel0.TabIndex = 21
        Me.wildpanel0.Tag = "0"
        Me.wildpanel0.Visible = False
        '
        'wildbutton00
        '
        Me.wildbutton00.AccessibleDescription = ""
        Me.wildbutton00.AllowDoubleClick = False
        Me.wildbutton00.AllowEllipsis = False
        Me.wildbutton00.AllowRightClick = False
        Me.wildbutton00.AllowRightRepeat = False
        Me.wildbutton00.CheckBoxStyle = telmevia.SkinStyle.none
        Me.wildbutton00.Checked = False
        Me.wildbutton00.CheckStatus = telmevia.CheckStatus.cs0
        Me.wildbutton00.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wildbutton00.DisabledImage = Nothing
        Me.wildbutton00.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.wildbutton00.HoverImage = Nothing
        Me.wildbutton00.ImageOff = Nothing
        Me.wildbutton00.Index = 0
        Me.wildbutton00.Location = New System.Drawing.Point(8, 8)
        Me.wildbutton00.Name = "wildbutton00"
        Me.wildbutton00.PixelAlign = 0
        Me.wildbutton00.Size = New System.Drawing.Size(28, 24)
        Me.wildbutton00.TabIndex = 0
        Me.wildbutton00.Tag = "0"
        Me.wildbutton00.Text = "*"
        Me.wildbutton00.UseVisualStyleBackColor = False
        '
        'wildbutton01
        '
        Me.wildbutton01.AccessibleDescription = ""
        Me.wildbutton01.AllowDoubleClick = False
        Me.wildbutton01.AllowEllipsis = False
        Me.wildbutton01.AllowRightClick = False
        Me.wildbutton01.AllowRightRepeat = False
        Me.wildbutton01.CheckBoxStyle = telmevia.SkinStyle.none
        Me.wildbutton01.Checked = False
        Me.wildbutton01.CheckStatus = telmevia.CheckStatus.cs0
        Me.wildbutton01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wildbutton01.DisabledImage = Nothing
        Me.wildbutton01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.wildbutton01.HoverImage = Nothing
        Me.wildbutton01.ImageOff = Nothing
        Me.wildbutton01.Index = 0
        Me.wildbutton01.Location = New System.Drawing.Point(44, 8)
        Me.wildbutton01.Name = "wildbutton01"
        Me.wildbutton01.PixelAlign = 0
        Me.wildbutton01.Size = New System.Drawing.Size(28, 24)
        Me.wildbutton01.TabIndex = 1
        Me.wildbutton01.Tag = "0"
        Me.wildbutton01.Text = "?"
        Me.wildbutton01.UseVisualStyleBackColor = False
        '
        'wildbutton02
        '
        Me.wildbutton02.AccessibleDescription = ""
        Me.wildbutton02.AllowDoubleClick = False
        Me.wildbutton02.AllowEllipsis = False
        Me.wildbutton02.AllowRightClick = False
        Me.wildbutton02.AllowRightRepeat = False
        Me.wildbutton02.CheckBoxStyle = telmevia.SkinStyle.none
        Me.wildbutton02.Checked = False
        Me.wildbutton02.CheckStatus = telmevia.CheckStatus.cs0
        Me.wildbutton02.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wildbutton02.DisabledImage = Nothing
        Me.wildbutton02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.wildbutton02.HoverImage = Nothing
        Me.wildbutton02.ImageOff = Nothing
        Me.wildbutton02.Index = 0
        Me.wildbutton02.Location = New System.Drawing.Point(80, 8)
        Me.wildbutton02.Name = "wildbutton02"
        Me.wildbutton02.PixelAlign = 0
        Me.wildbutton02.Size = New System.Drawing.Size(28, 24)
        Me.wildbutton02.TabIndex = 2
        Me.wildbutton02.Tag = "0"
        Me.wildbutton02.Text = "#"
        Me.wildbutton02.UseVisualStyleBackColor = False
        '
        'numpanel0
        '
        Me.numpanel0.Controls.Add(Me.numopbutton07)
        Me.numpanel0.Controls.Add(Me.numopbutton06)
        Me.numpanel0.Controls.Add(Me.numopbutton00)
        Me.numpanel0.Controls.Add(Me.numopbutton05)
        Me.numpanel0.Controls.Add(Me.numopbutton01)
        Me.numpanel0.Controls.Add(Me.numopbutton04)
        Me.numpanel0.Controls.Add(Me.numopbutton02)
        Me.numpanel0.Controls.Add(Me.numopbutton03)
        Me.numpanel0.Location = New System.Drawing.Point(188, 68)
        Me.numpanel0.Name = "numpanel0"
        Me.numpanel0.Size = New System.Drawing.Size(368, 40)
        Me.numpanel0.TabIndex = 21
        Me.numpanel0.Tag = "0"
        Me.numpanel0.Visible = False
        '
        'numopbutton07
        '
        Me.numopbutton07.AccessibleDescription = ""
        Me.numopbutton07.AllowDoubleClick = False
        Me.numopbutton07.AllowEllipsis = False
        Me.numopbutton07.AllowRightClick = False
        Me.numopbutton07.AllowRightRepeat = False
        Me.numopbutton07.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton07.Checked = False
        Me.numopbutton07.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton07.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton07.DisabledImage = Nothing
        Me.numopbutton07.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton07.HoverImage = Nothing
        Me.numopbutton07.ImageOff = Nothing
        Me.numopbutton07.Index = 0
        Me.numopbutton07.Location = New System.Drawing.Point(260, 8)
        Me.numopbutton07.Name = "numopbutton07"
        Me.numopbutton07.PixelAlign = 0
        Me.numopbutton07.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton07.TabIndex = 7
        Me.numopbutton07.Tag = "0"
        Me.numopbutton07.Text = "IN"
        Me.numopbutton07.UseVisualStyleBackColor = False
        '
        'numopbutton06
        '
        Me.numopbutton06.AccessibleDescription = ""
        Me.numopbutton06.AllowDoubleClick = False
        Me.numopbutton06.AllowEllipsis = False
        Me.numopbutton06.AllowRightClick = False
        Me.numopbutton06.AllowRightRepeat = False
        Me.numopbutton06.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton06.Checked = False
        Me.numopbutton06.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton06.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton06.DisabledImage = Nothing
        Me.numopbutton06.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton06.HoverImage = Nothing
        Me.numopbutton06.ImageOff = Nothing
        Me.numopbutton06.Index = 0
        Me.numopbutton06.Location = New System.Drawing.Point(224, 8)
        Me.numopbutton06.Name = "numopbutton06"
        Me.numopbutton06.PixelAlign = 0
        Me.numopbutton06.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton06.TabIndex = 6
        Me.numopbutton06.Tag = "0"
        Me.numopbutton06.Text = "<>"
        Me.numopbutton06.UseVisualStyleBackColor = False
        '
        'numopbutton00
        '
        Me.numopbutton00.AccessibleDescription = ""
        Me.numopbutton00.AllowDoubleClick = False
        Me.numopbutton00.AllowEllipsis = False
        Me.numopbutton00.AllowRightClick = False
        Me.numopbutton00.AllowRightRepeat = False
        Me.numopbutton00.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton00.Checked = False
        Me.numopbutton00.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton00.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton00.DisabledImage = Nothing
        Me.numopbutton00.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton00.HoverImage = Nothing
        Me.numopbutton00.ImageOff = Nothing
        Me.numopbutton00.Index = 0
        Me.numopbutton00.Location = New System.Drawing.Point(8, 8)
        Me.numopbutton00.Name = "numopbutton00"
        Me.numopbutton00.PixelAlign = 0
        Me.numopbutton00.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton00.TabIndex = 0
        Me.numopbutton00.Tag = "0"
        Me.numopbutton00.Text = "="
        Me.numopbutton00.UseVisualStyleBackColor = False
        '
        'numopbutton05
        '
        Me.numopbutton05.AccessibleDescription = ""
        Me.numopbutton05.AllowDoubleClick = False
        Me.numopbutton05.AllowEllipsis = False
        Me.numopbutton05.AllowRightClick = False
        Me.numopbutton05.AllowRightRepeat = False
        Me.numopbutton05.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton05.Checked = False
        Me.numopbutton05.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton05.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton05.DisabledImage = Nothing
        Me.numopbutton05.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton05.HoverImage = Nothing
        Me.numopbutton05.ImageOff = Nothing
        Me.numopbutton05.Index = 0
        Me.numopbutton05.Location = New System.Drawing.Point(188, 8)
        Me.numopbutton05.Name = "numopbutton05"
        Me.numopbutton05.PixelAlign = 0
        Me.numopbutton05.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton05.TabIndex = 5
        Me.numopbutton05.Tag = "0"
        Me.numopbutton05.Text = "!="
        Me.numopbutton05.UseVisualStyleBackColor = False
        '
        'numopbutton01
        '
        Me.numopbutton01.AccessibleDescription = ""
        Me.numopbutton01.AllowDoubleClick = False
        Me.numopbutton01.AllowEllipsis = False
        Me.numopbutton01.AllowRightClick = False
        Me.numopbutton01.AllowRightRepeat = False
        Me.numopbutton01.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton01.Checked = False
        Me.numopbutton01.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton01.DisabledImage = Nothing
        Me.numopbutton01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton01.HoverImage = Nothing
        Me.numopbutton01.ImageOff = Nothing
        Me.numopbutton01.Index = 0
        Me.numopbutton01.Location = New System.Drawing.Point(44, 8)
        Me.numopbutton01.Name = "numopbutton01"
        Me.numopbutton01.PixelAlign = 0
        Me.numopbutton01.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton01.TabIndex = 1
        Me.numopbutton01.Tag = "0"
        Me.numopbutton01.Text = ">"
        Me.numopbutton01.UseVisualStyleBackColor = False
        '
        'numopbutton04
        '
        Me.numopbutton04.AccessibleDescription = ""
        Me.numopbutton04.AllowDoubleClick = False
        Me.numopbutton04.AllowEllipsis = False
        Me.numopbutton04.AllowRightClick = False
        Me.numopbutton04.AllowRightRepeat = False
        Me.numopbutton04.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton04.Checked = False
        Me.numopbutton04.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton04.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton04.DisabledImage = Nothing
        Me.numopbutton04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton04.HoverImage = Nothing
        Me.numopbutton04.ImageOff = Nothing
        Me.numopbutton04.Index = 0
        Me.numopbutton04.Location = New System.Drawing.Point(152, 8)
        Me.numopbutton04.Name = "numopbutton04"
        Me.numopbutton04.PixelAlign = 0
        Me.numopbutton04.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton04.TabIndex = 4
        Me.numopbutton04.Tag = "0"
        Me.numopbutton04.Text = "<="
        Me.numopbutton04.UseVisualStyleBackColor = False
        '
        'numopbutton02
        '
        Me.numopbutton02.AccessibleDescription = ""
        Me.numopbutton02.AllowDoubleClick = False
        Me.numopbutton02.AllowEllipsis = False
        Me.numopbutton02.AllowRightClick = False
        Me.numopbutton02.AllowRightRepeat = False
        Me.numopbutton02.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton02.Checked = False
        Me.numopbutton02.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton02.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton02.DisabledImage = Nothing
        Me.numopbutton02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton02.HoverImage = Nothing
        Me.numopbutton02.ImageOff = Nothing
        Me.numopbutton02.Index = 0
        Me.numopbutton02.Location = New System.Drawing.Point(80, 8)
        Me.numopbutton02.Name = "numopbutton02"
        Me.numopbutton02.PixelAlign = 0
        Me.numopbutton02.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton02.TabIndex = 2
        Me.numopbutton02.Tag = "0"
        Me.numopbutton02.Text = "<"
        Me.numopbutton02.UseVisualStyleBackColor = False
        '
        'numopbutton03
        '
        Me.numopbutton03.AccessibleDescription = ""
        Me.numopbutton03.AllowDoubleClick = False
        Me.numopbutton03.AllowEllipsis = False
        Me.numopbutton03.AllowRightClick = False
        Me.numopbutton03.AllowRightRepeat = False
        Me.numopbutton03.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton03.Checked = False
        Me.numopbutton03.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton03.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton03.DisabledImage = Nothing
        Me.numopbutton03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton03.HoverImage = Nothing
        Me.numopbutton03.ImageOff = Nothing
        Me.numopbutton03.Index = 0
        Me.numopbutton03.Location = New System.Drawing.Point(116, 8)
        Me.numopbutton03.Name = "numopbutton03"
        Me.numopbutton03.PixelAlign = 0
        Me.numopbutton03.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton03.TabIndex = 3
        Me.numopbutton03.Tag = "0"
        Me.numopbutton03.Text = ">="
        Me.numopbutton03.UseVisualStyleBackColor = False
        '
        'regexpanel0
        '
        Me.regexpanel0.Controls.Add(Me.regexbutton00)
        Me.regexpanel0.Location = New System.Drawing.Point(188, 68)
        Me.regexpanel0.Name = "regexpanel0"
        Me.regexpanel0.Size = New System.Drawing.Size(368, 40)
        Me.regexpanel0.TabIndex = 21
        Me.regexpanel0.Tag = "0"
        Me.regexpanel0.Visible = False
        '
        'regexbutton00
        '
        Me.regexbutton00.AccessibleDescription = ""
        Me.regexbutton00.AllowDoubleClick = False
        Me.regexbutton00.AllowEllipsis = False
        Me.regexbutton00.AllowRightClick = False
        Me.regexbutton00.AllowRightRepeat = False
        Me.regexbutton00.CheckBoxStyle = telmevia.SkinStyle.none
        Me.regexbutton00.Checked = False
        Me.regexbutton00.CheckStatus = telmevia.CheckStatus.cs0
        Me.regexbutton00.Cursor = System.Windows.Forms.Cursors.Hand
        Me.regexbutton00.DisabledImage = Nothing
        Me.regexbutton00.Enabled = False
        Me.regexbutton00.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.regexbutton00.HoverImage = Nothing
        Me.regexbutton00.ImageOff = Nothing
        Me.regexbutton00.Index = 0
        Me.regexbutton00.Location = New System.Drawing.Point(8, 8)
        Me.regexbutton00.Name = "regexbutton00"
        Me.regexbutton00.PixelAlign = 0
        Me.regexbutton00.Size = New System.Drawing.Size(64, 24)
        Me.regexbutton00.TabIndex = 0
        Me.regexbutton00.Tag = "0"
        Me.regexbutton00.Text = "REGEX"
        Me.regexbutton00.UseVisualStyleBackColor = False
        '
        'buildpanel1
        '
        Me.buildpanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.buildpanel1.Controls.Add(Me.regexradio1)
        Me.buildpanel1.Controls.Add(Me.numericradio1)
        Me.buildpanel1.Controls.Add(Me.wildradio1)
        Me.buildpanel1.Controls.Add(Me.textradio1)
        Me.buildpanel1.Controls.Add(Me.columnlabel1)
        Me.buildpanel1.Controls.Add(Me.columncombo1)
        Me.buildpanel1.Controls.Add(Me.buildtextbox1)
        Me.buildpanel1.Controls.Add(Me.textpanel1)
        Me.buildpanel1.Controls.Add(Me.wildpanel1)
        Me.buildpanel1.Controls.Add(Me.numpanel1)
        Me.buildpanel1.Controls.Add(Me.regexpanel1)
        Me.buildpanel1.Location = New System.Drawing.Point(16, 140)
        Me.buildpanel1.Name = "buildpanel1"
        Me.buildpanel1.Size = New System.Drawing.Size(572, 116)
        Me.buildpanel1.TabIndex = 1
        Me.buildpanel1.Visible = False
        '
        'regexradio1
        '
        Me.regexradio1.AccessibleDescription = "text|7"
        Me.regexradio1.Location = New System.Drawing.Point(476, 12)
        Me.regexradio1.Name = "regexradio1"
        Me.regexradio1.Size = New System.Drawing.Size(88, 16)
        Me.regexradio1.TabIndex = 13
        Me.regexradio1.Tag = "1"
        Me.regexradio1.Text = "regex"
        Me.regexradio1.UseVisualStyleBackColor = True
        '
        'numericradio1
        '
        Me.numericradio1.AccessibleDescription = "text|6"
        Me.numericradio1.Location = New System.Drawing.Point(384, 12)
        Me.numericradio1.Name = "numericradio1"
        Me.numericradio1.Size = New System.Drawing.Size(88, 16)
        Me.numericradio1.TabIndex = 12
        Me.numericradio1.Tag = "1"
        Me.numericradio1.Text = "numeric"
        Me.numericradio1.UseVisualStyleBackColor = True
        '
        'wildradio1
        '
        Me.wildradio1.AccessibleDescription = "text|5"
        Me.wildradio1.Location = New System.Drawing.Point(292, 12)
        Me.wildradio1.Name = "wildradio1"
        Me.wildradio1.Size = New System.Drawing.Size(88, 16)
        Me.wildradio1.TabIndex = 11
        Me.wildradio1.Tag = "1"
        Me.wildradio1.Text = "wild"
        Me.wildradio1.UseVisualStyleBackColor = True
        '
        'textradio1
        '
        Me.textradio1.AccessibleDescription = "text|4"
        Me.textradio1.Checked = True
        Me.textradio1.Location = New System.Drawing.Point(200, 12)
        Me.textradio1.Name = "textradio1"
        Me.textradio1.Size = New System.Drawing.Size(88, 16)
        Me.textradio1.TabIndex = 10
        Me.textradio1.TabStop = True
        Me.textradio1.Tag = "1"
        Me.textradio1.Text = "text"
        Me.textradio1.UseVisualStyleBackColor = True
        '
        'columnlabel1
        '
        Me.columnlabel1.AccessibleDescription = "text|3"
        Me.columnlabel1.Location = New System.Drawing.Point(16, 12)
        Me.columnlabel1.Name = "columnlabel1"
        Me.columnlabel1.Size = New System.Drawing.Size(160, 16)
        Me.columnlabel1.TabIndex = 0
        Me.columnlabel1.Text = "columnlabel"
        '
        'columncombo1
        '
        Me.columncombo1.Location = New System.Drawing.Point(16, 40)
        Me.columncombo1.Name = "columncombo1"
        Me.columncombo1.Properties.AllowFocused = False
        Me.columncombo1.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.columncombo1.Properties.Appearance.Options.UseBackColor = True
        Me.columncombo1.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.columncombo1.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.columncombo1.Properties.AutoHeight = False
        Me.columncombo1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.columncombo1.Properties.MaxLength = 50
        Me.columncombo1.Properties.ShowPopupShadow = False
        Me.columncombo1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.columncombo1.Separator = ""
        Me.columncombo1.Size = New System.Drawing.Size(164, 24)
        Me.columncombo1.TabIndex = 1
        '
        'buildtextbox1
        '
        Me.buildtextbox1.AllowReset = False
        Me.buildtextbox1.BlockPaste = False
        Me.buildtextbox1.InPlaceEditor = False
        Me.buildtextbox1.Location = New System.Drawing.Point(196, 40)
        Me.buildtextbox1.Name = "buildtextbox1"
        Me.buildtextbox1.Properties.AutoHeight = False
        Me.buildtextbox1.Properties.MaxLength = 100
        Me.buildtextbox1.Size = New System.Drawing.Size(360, 24)
        Me.buildtextbox1.Status = 0
        Me.buildtextbox1.TabIndex = 20
        Me.buildtextbox1.Tag = "1"
        '
        'textpanel1
        '
        Me.textpanel1.Controls.Add(Me.textbutton10)
        Me.textpanel1.Location = New System.Drawing.Point(188, 68)
        Me.textpanel1.Name = "textpanel1"
        Me.textpanel1.Size = New System.Drawing.Size(368, 40)
        Me.textpanel1.TabIndex = 21
        Me.textpanel1.Tag = "1"
        '
        'textbutton10
        '
        Me.textbutton10.AccessibleDescription = ""
        Me.textbutton10.AllowDoubleClick = False
        Me.textbutton10.AllowEllipsis = False
        Me.textbutton10.AllowRightClick = False
        Me.textbutton10.AllowRightRepeat = False
        Me.textbutton10.CheckBoxStyle = telmevia.SkinStyle.none
        Me.textbutton10.Checked = False
        Me.textbutton10.CheckStatus = telmevia.CheckStatus.cs0
        Me.textbutton10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.textbutton10.DisabledImage = Nothing
        Me.textbutton10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.textbutton10.HoverImage = Nothing
        Me.textbutton10.ImageOff = Nothing
        Me.textbutton10.Index = 0
        Me.textbutton10.Location = New System.Drawing.Point(8, 8)
        Me.textbutton10.Name = "textbutton10"
        Me.textbutton10.PixelAlign = 0
        Me.textbutton10.Size = New System.Drawing.Size(28, 24)
        Me.textbutton10.TabIndex = 0
        Me.textbutton10.Tag = "1"
        Me.textbutton10.Text = """ """
        Me.textbutton10.UseVisualStyleBackColor = False
        '
        'wildpanel1
        '
        Me.wildpanel1.Controls.Add(Me.wildbutton10)
        Me.wildpanel1.Controls.Add(Me.wildbutton11)
        Me.wildpanel1.Controls.Add(Me.wildbutton12)
        Me.wildpanel1.Location = New System.Drawing.Point(188, 68)
        Me.wildpanel1.Name = "wildpanel1"
        Me.wildpanel1.Size = New System.Drawing.Size(368, 40)
        Me.wildpanel1.TabIndex = 21
        Me.wildpanel1.Tag = "1"
        Me.wildpanel1.Visible = False
        '
        'wildbutton10
        '
        Me.wildbutton10.AccessibleDescription = ""
        Me.wildbutton10.AllowDoubleClick = False
        Me.wildbutton10.AllowEllipsis = False
        Me.wildbutton10.AllowRightClick = False
        Me.wildbutton10.AllowRightRepeat = False
        Me.wildbutton10.CheckBoxStyle = telmevia.SkinStyle.none
        Me.wildbutton10.Checked = False
        Me.wildbutton10.CheckStatus = telmevia.CheckStatus.cs0
        Me.wildbutton10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wildbutton10.DisabledImage = Nothing
        Me.wildbutton10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.wildbutton10.HoverImage = Nothing
        Me.wildbutton10.ImageOff = Nothing
        Me.wildbutton10.Index = 0
        Me.wildbutton10.Location = New System.Drawing.Point(8, 8)
        Me.wildbutton10.Name = "wildbutton10"
        Me.wildbutton10.PixelAlign = 0
        Me.wildbutton10.Size = New System.Drawing.Size(28, 24)
        Me.wildbutton10.TabIndex = 0
        Me.wildbutton10.Tag = "1"
        Me.wildbutton10.Text = "*"
        Me.wildbutton10.UseVisualStyleBackColor = False
        '
        'wildbutton11
        '
        Me.wildbutton11.AccessibleDescription = ""
        Me.wildbutton11.AllowDoubleClick = False
        Me.wildbutton11.AllowEllipsis = False
        Me.wildbutton11.AllowRightClick = False
        Me.wildbutton11.AllowRightRepeat = False
        Me.wildbutton11.CheckBoxStyle = telmevia.SkinStyle.none
        Me.wildbutton11.Checked = False
        Me.wildbutton11.CheckStatus = telmevia.CheckStatus.cs0
        Me.wildbutton11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wildbutton11.DisabledImage = Nothing
        Me.wildbutton11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.wildbutton11.HoverImage = Nothing
        Me.wildbutton11.ImageOff = Nothing
        Me.wildbutton11.Index = 0
        Me.wildbutton11.Location = New System.Drawing.Point(44, 8)
        Me.wildbutton11.Name = "wildbutton11"
        Me.wildbutton11.PixelAlign = 0
        Me.wildbutton11.Size = New System.Drawing.Size(28, 24)
        Me.wildbutton11.TabIndex = 1
        Me.wildbutton11.Tag = "1"
        Me.wildbutton11.Text = "?"
        Me.wildbutton11.UseVisualStyleBackColor = False
        '
        'wildbutton12
        '
        Me.wildbutton12.AccessibleDescription = ""
        Me.wildbutton12.AllowDoubleClick = False
        Me.wildbutton12.AllowEllipsis = False
        Me.wildbutton12.AllowRightClick = False
        Me.wildbutton12.AllowRightRepeat = False
        Me.wildbutton12.CheckBoxStyle = telmevia.SkinStyle.none
        Me.wildbutton12.Checked = False
        Me.wildbutton12.CheckStatus = telmevia.CheckStatus.cs0
        Me.wildbutton12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wildbutton12.DisabledImage = Nothing
        Me.wildbutton12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.wildbutton12.HoverImage = Nothing
        Me.wildbutton12.ImageOff = Nothing
        Me.wildbutton12.Index = 0
        Me.wildbutton12.Location = New System.Drawing.Point(80, 8)
        Me.wildbutton12.Name = "wildbutton12"
        Me.wildbutton12.PixelAlign = 0
        Me.wildbutton12.Size = New System.Drawing.Size(28, 24)
        Me.wildbutton12.TabIndex = 2
        Me.wildbutton12.Tag = "1"
        Me.wildbutton12.Text = "#"
        Me.wildbutton12.UseVisualStyleBackColor = False
        '
        'numpanel1
        '
        Me.numpanel1.Controls.Add(Me.numopbutton17)
        Me.numpanel1.Controls.Add(Me.numopbutton16)
        Me.numpanel1.Controls.Add(Me.numopbutton10)
        Me.numpanel1.Controls.Add(Me.numopbutton15)
        Me.numpanel1.Controls.Add(Me.numopbutton11)
        Me.numpanel1.Controls.Add(Me.numopbutton14)
        Me.numpanel1.Controls.Add(Me.numopbutton12)
        Me.numpanel1.Controls.Add(Me.numopbutton13)
        Me.numpanel1.Location = New System.Drawing.Point(188, 68)
        Me.numpanel1.Name = "numpanel1"
        Me.numpanel1.Size = New System.Drawing.Size(368, 40)
        Me.numpanel1.TabIndex = 21
        Me.numpanel1.Tag = "1"
        Me.numpanel1.Visible = False
        '
        'numopbutton17
        '
        Me.numopbutton17.AccessibleDescription = ""
        Me.numopbutton17.AllowDoubleClick = False
        Me.numopbutton17.AllowEllipsis = False
        Me.numopbutton17.AllowRightClick = False
        Me.numopbutton17.AllowRightRepeat = False
        Me.numopbutton17.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton17.Checked = False
        Me.numopbutton17.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton17.DisabledImage = Nothing
        Me.numopbutton17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton17.HoverImage = Nothing
        Me.numopbutton17.ImageOff = Nothing
        Me.numopbutton17.Index = 0
        Me.numopbutton17.Location = New System.Drawing.Point(260, 8)
        Me.numopbutton17.Name = "numopbutton17"
        Me.numopbutton17.PixelAlign = 0
        Me.numopbutton17.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton17.TabIndex = 7
        Me.numopbutton17.Tag = "1"
        Me.numopbutton17.Text = "IN"
        Me.numopbutton17.UseVisualStyleBackColor = False
        '
        'numopbutton16
        '
        Me.numopbutton16.AccessibleDescription = ""
        Me.numopbutton16.AllowDoubleClick = False
        Me.numopbutton16.AllowEllipsis = False
        Me.numopbutton16.AllowRightClick = False
        Me.numopbutton16.AllowRightRepeat = False
        Me.numopbutton16.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton16.Checked = False
        Me.numopbutton16.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton16.DisabledImage = Nothing
        Me.numopbutton16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton16.HoverImage = Nothing
        Me.numopbutton16.ImageOff = Nothing
        Me.numopbutton16.Index = 0
        Me.numopbutton16.Location = New System.Drawing.Point(224, 8)
        Me.numopbutton16.Name = "numopbutton16"
        Me.numopbutton16.PixelAlign = 0
        Me.numopbutton16.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton16.TabIndex = 6
        Me.numopbutton16.Tag = "1"
        Me.numopbutton16.Text = "<>"
        Me.numopbutton16.UseVisualStyleBackColor = False
        '
        'numopbutton10
        '
        Me.numopbutton10.AccessibleDescription = ""
        Me.numopbutton10.AllowDoubleClick = False
        Me.numopbutton10.AllowEllipsis = False
        Me.numopbutton10.AllowRightClick = False
        Me.numopbutton10.AllowRightRepeat = False
        Me.numopbutton10.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton10.Checked = False
        Me.numopbutton10.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton10.DisabledImage = Nothing
        Me.numopbutton10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton10.HoverImage = Nothing
        Me.numopbutton10.ImageOff = Nothing
        Me.numopbutton10.Index = 0
        Me.numopbutton10.Location = New System.Drawing.Point(8, 8)
        Me.numopbutton10.Name = "numopbutton10"
        Me.numopbutton10.PixelAlign = 0
        Me.numopbutton10.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton10.TabIndex = 0
        Me.numopbutton10.Tag = "1"
        Me.numopbutton10.Text = "="
        Me.numopbutton10.UseVisualStyleBackColor = False
        '
        'numopbutton15
        '
        Me.numopbutton15.AccessibleDescription = ""
        Me.numopbutton15.AllowDoubleClick = False
        Me.numopbutton15.AllowEllipsis = False
        Me.numopbutton15.AllowRightClick = False
        Me.numopbutton15.AllowRightRepeat = False
        Me.numopbutton15.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton15.Checked = False
        Me.numopbutton15.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton15.DisabledImage = Nothing
        Me.numopbutton15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton15.HoverImage = Nothing
        Me.numopbutton15.ImageOff = Nothing
        Me.numopbutton15.Index = 0
        Me.numopbutton15.Location = New System.Drawing.Point(188, 8)
        Me.numopbutton15.Name = "numopbutton15"
        Me.numopbutton15.PixelAlign = 0
        Me.numopbutton15.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton15.TabIndex = 5
        Me.numopbutton15.Tag = "1"
        Me.numopbutton15.Text = "!="
        Me.numopbutton15.UseVisualStyleBackColor = False
        '
        'numopbutton11
        '
        Me.numopbutton11.AccessibleDescription = ""
        Me.numopbutton11.AllowDoubleClick = False
        Me.numopbutton11.AllowEllipsis = False
        Me.numopbutton11.AllowRightClick = False
        Me.numopbutton11.AllowRightRepeat = False
        Me.numopbutton11.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton11.Checked = False
        Me.numopbutton11.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton11.DisabledImage = Nothing
        Me.numopbutton11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton11.HoverImage = Nothing
        Me.numopbutton11.ImageOff = Nothing
        Me.numopbutton11.Index = 0
        Me.numopbutton11.Location = New System.Drawing.Point(44, 8)
        Me.numopbutton11.Name = "numopbutton11"
        Me.numopbutton11.PixelAlign = 0
        Me.numopbutton11.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton11.TabIndex = 1
        Me.numopbutton11.Tag = "1"
        Me.numopbutton11.Text = ">"
        Me.numopbutton11.UseVisualStyleBackColor = False
        '
        'numopbutton14
        '
        Me.numopbutton14.AccessibleDescription = ""
        Me.numopbutton14.AllowDoubleClick = False
        Me.numopbutton14.AllowEllipsis = False
        Me.numopbutton14.AllowRightClick = False
        Me.numopbutton14.AllowRightRepeat = False
        Me.numopbutton14.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton14.Checked = False
        Me.numopbutton14.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton14.DisabledImage = Nothing
        Me.numopbutton14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton14.HoverImage = Nothing
        Me.numopbutton14.ImageOff = Nothing
        Me.numopbutton14.Index = 0
        Me.numopbutton14.Location = New System.Drawing.Point(152, 8)
        Me.numopbutton14.Name = "numopbutton14"
        Me.numopbutton14.PixelAlign = 0
        Me.numopbutton14.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton14.TabIndex = 4
        Me.numopbutton14.Tag = "1"
        Me.numopbutton14.Text = "<="
        Me.numopbutton14.UseVisualStyleBackColor = False
        '
        'numopbutton12
        '
        Me.numopbutton12.AccessibleDescription = ""
        Me.numopbutton12.AllowDoubleClick = False
        Me.numopbutton12.AllowEllipsis = False
        Me.numopbutton12.AllowRightClick = False
        Me.numopbutton12.AllowRightRepeat = False
        Me.numopbutton12.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton12.Checked = False
        Me.numopbutton12.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton12.DisabledImage = Nothing
        Me.numopbutton12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton12.HoverImage = Nothing
        Me.numopbutton12.ImageOff = Nothing
        Me.numopbutton12.Index = 0
        Me.numopbutton12.Location = New System.Drawing.Point(80, 8)
        Me.numopbutton12.Name = "numopbutton12"
        Me.numopbutton12.PixelAlign = 0
        Me.numopbutton12.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton12.TabIndex = 2
        Me.numopbutton12.Tag = "1"
        Me.numopbutton12.Text = "<"
        Me.numopbutton12.UseVisualStyleBackColor = False
        '
        'numopbutton13
        '
        Me.numopbutton13.AccessibleDescription = ""
        Me.numopbutton13.AllowDoubleClick = False
        Me.numopbutton13.AllowEllipsis = False
        Me.numopbutton13.AllowRightClick = False
        Me.numopbutton13.AllowRightRepeat = False
        Me.numopbutton13.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton13.Checked = False
        Me.numopbutton13.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton13.DisabledImage = Nothing
        Me.numopbutton13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton13.HoverImage = Nothing
        Me.numopbutton13.ImageOff = Nothing
        Me.numopbutton13.Index = 0
        Me.numopbutton13.Location = New System.Drawing.Point(116, 8)
        Me.numopbutton13.Name = "numopbutton13"
        Me.numopbutton13.PixelAlign = 0
        Me.numopbutton13.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton13.TabIndex = 3
        Me.numopbutton13.Tag = "1"
        Me.numopbutton13.Text = ">="
        Me.numopbutton13.UseVisualStyleBackColor = False
        '
        'regexpanel1
        '
        Me.regexpanel1.Controls.Add(Me.regexbutton10)
        Me.regexpanel1.Location = New System.Drawing.Point(188, 68)
        Me.regexpanel1.Name = "regexpanel1"
        Me.regexpanel1.Size = New System.Drawing.Size(368, 40)
        Me.regexpanel1.TabIndex = 21
        Me.regexpanel1.Tag = "1"
        Me.regexpanel1.Visible = False
        '
        'regexbutton10
        '
        Me.regexbutton10.AccessibleDescription = ""
        Me.regexbutton10.AllowDoubleClick = False
        Me.regexbutton10.AllowEllipsis = False
        Me.regexbutton10.AllowRightClick = False
        Me.regexbutton10.AllowRightRepeat = False
        Me.regexbutton10.CheckBoxStyle = telmevia.SkinStyle.none
        Me.regexbutton10.Checked = False
        Me.regexbutton10.CheckStatus = telmevia.CheckStatus.cs0
        Me.regexbutton10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.regexbutton10.DisabledImage = Nothing
        Me.regexbutton10.Enabled = False
        Me.regexbutton10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.regexbutton10.HoverImage = Nothing
        Me.regexbutton10.ImageOff = Nothing
        Me.regexbutton10.Index = 0
        Me.regexbutton10.Location = New System.Drawing.Point(8, 8)
        Me.regexbutton10.Name = "regexbutton10"
        Me.regexbutton10.PixelAlign = 0
        Me.regexbutton10.Size = New System.Drawing.Size(64, 24)
        Me.regexbutton10.TabIndex = 0
        Me.regexbutton10.Tag = "1"
        Me.regexbutton10.Text = "REGEX"
        Me.regexbutton10.UseVisualStyleBackColor = False
        '
        'buildpanel2
        '
        Me.buildpanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.buildpanel2.Controls.Add(Me.regexradio2)
        Me.buildpanel2.Controls.Add(Me.numericradio2)
        Me.buildpanel2.Controls.Add(Me.wildradio2)
        Me.buildpanel2.Controls.Add(Me.textradio2)
        Me.buildpanel2.Controls.Add(Me.columnlabel2)
        Me.buildpanel2.Controls.Add(Me.columncombo2)
        Me.buildpanel2.Controls.Add(Me.buildtextbox2)
        Me.buildpanel2.Controls.Add(Me.textpanel2)
        Me.buildpanel2.Controls.Add(Me.wildpanel2)
        Me.buildpanel2.Controls.Add(Me.numpanel2)
        Me.buildpanel2.Controls.Add(Me.regexpanel2)
        Me.buildpanel2.Location = New System.Drawing.Point(16, 272)
        Me.buildpanel2.Name = "buildpanel2"
        Me.buildpanel2.Size = New System.Drawing.Size(572, 116)
        Me.buildpanel2.TabIndex = 2
        Me.buildpanel2.Visible = False
        '
        'regexradio2
        '
        Me.regexradio2.AccessibleDescription = "text|7"
        Me.regexradio2.Location = New System.Drawing.Point(476, 12)
        Me.regexradio2.Name = "regexradio2"
        Me.regexradio2.Size = New System.Drawing.Size(88, 16)
        Me.regexradio2.TabIndex = 13
        Me.regexradio2.Tag = "2"
        Me.regexradio2.Text = "regex"
        Me.regexradio2.UseVisualStyleBackColor = True
        '
        'numericradio2
        '
        Me.numericradio2.AccessibleDescription = "text|6"
        Me.numericradio2.Location = New System.Drawing.Point(384, 12)
        Me.numericradio2.Name = "numericradio2"
        Me.numericradio2.Size = New System.Drawing.Size(88, 16)
        Me.numericradio2.TabIndex = 12
        Me.numericradio2.Tag = "2"
        Me.numericradio2.Text = "numeric"
        Me.numericradio2.UseVisualStyleBackColor = True
        '
        'wildradio2
        '
        Me.wildradio2.AccessibleDescription = "text|5"
        Me.wildradio2.Location = New System.Drawing.Point(292, 12)
        Me.wildradio2.Name = "wildradio2"
        Me.wildradio2.Size = New System.Drawing.Size(88, 16)
        Me.wildradio2.TabIndex = 11
        Me.wildradio2.Tag = "2"
        Me.wildradio2.Text = "wild"
        Me.wildradio2.UseVisualStyleBackColor = True
        '
        'textradio2
        '
        Me.textradio2.AccessibleDescription = "text|4"
        Me.textradio2.Checked = True
        Me.textradio2.Location = New System.Drawing.Point(200, 12)
        Me.textradio2.Name = "textradio2"
        Me.textradio2.Size = New System.Drawing.Size(88, 16)
        Me.textradio2.TabIndex = 10
        Me.textradio2.TabStop = True
        Me.textradio2.Tag = "2"
        Me.textradio2.Text = "text"
        Me.textradio2.UseVisualStyleBackColor = True
        '
        'columnlabel2
        '
        Me.columnlabel2.AccessibleDescription = "text|3"
        Me.columnlabel2.Location = New System.Drawing.Point(16, 12)
        Me.columnlabel2.Name = "columnlabel2"
        Me.columnlabel2.Size = New System.Drawing.Size(160, 16)
        Me.columnlabel2.TabIndex = 0
        Me.columnlabel2.Text = "columnlabel"
        '
        'columncombo2
        '
        Me.columncombo2.Location = New System.Drawing.Point(16, 40)
        Me.columncombo2.Name = "columncombo2"
        Me.columncombo2.Properties.AllowFocused = False
        Me.columncombo2.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.columncombo2.Properties.Appearance.Options.UseBackColor = True
        Me.columncombo2.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.columncombo2.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.columncombo2.Properties.AutoHeight = False
        Me.columncombo2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.columncombo2.Properties.MaxLength = 50
        Me.columncombo2.Properties.ShowPopupShadow = False
        Me.columncombo2.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.columncombo2.Separator = ""
        Me.columncombo2.Size = New System.Drawing.Size(164, 24)
        Me.columncombo2.TabIndex = 1
        '
        'buildtextbox2
        '
        Me.buildtextbox2.AllowReset = False
        Me.buildtextbox2.BlockPaste = False
        Me.buildtextbox2.InPlaceEditor = False
        Me.buildtextbox2.Location = New System.Drawing.Point(196, 40)
        Me.buildtextbox2.Name = "buildtextbox2"
        Me.buildtextbox2.Properties.AutoHeight = False
        Me.buildtextbox2.Properties.MaxLength = 100
        Me.buildtextbox2.Size = New System.Drawing.Size(360, 24)
        Me.buildtextbox2.Status = 0
        Me.buildtextbox2.TabIndex = 20
        Me.buildtextbox2.Tag = "2"
        '
        'textpanel2
        '
        Me.textpanel2.Controls.Add(Me.textbutton20)
        Me.textpanel2.Location = New System.Drawing.Point(188, 68)
        Me.textpanel2.Name = "textpanel2"
        Me.textpanel2.Size = New System.Drawing.Size(368, 40)
        Me.textpanel2.TabIndex = 21
        Me.textpanel2.Tag = "2"
        '
        'textbutton20
        '
        Me.textbutton20.AccessibleDescription = ""
        Me.textbutton20.AllowDoubleClick = False
        Me.textbutton20.AllowEllipsis = False
        Me.textbutton20.AllowRightClick = False
        Me.textbutton20.AllowRightRepeat = False
        Me.textbutton20.CheckBoxStyle = telmevia.SkinStyle.none
        Me.textbutton20.Checked = False
        Me.textbutton20.CheckStatus = telmevia.CheckStatus.cs0
        Me.textbutton20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.textbutton20.DisabledImage = Nothing
        Me.textbutton20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.textbutton20.HoverImage = Nothing
        Me.textbutton20.ImageOff = Nothing
        Me.textbutton20.Index = 0
        Me.textbutton20.Location = New System.Drawing.Point(8, 8)
        Me.textbutton20.Name = "textbutton20"
        Me.textbutton20.PixelAlign = 0
        Me.textbutton20.Size = New System.Drawing.Size(28, 24)
        Me.textbutton20.TabIndex = 0
        Me.textbutton20.Tag = "2"
        Me.textbutton20.Text = """ """
        Me.textbutton20.UseVisualStyleBackColor = False
        '
        'wildpanel2
        '
        Me.wildpanel2.Controls.Add(Me.wildbutton20)
        Me.wildpanel2.Controls.Add(Me.wildbutton21)
        Me.wildpanel2.Controls.Add(Me.wildbutton22)
        Me.wildpanel2.Location = New System.Drawing.Point(188, 68)
        Me.wildpanel2.Name = "wildpanel2"
        Me.wildpanel2.Size = New System.Drawing.Size(368, 40)
        Me.wildpanel2.TabIndex = 21
        Me.wildpanel2.Tag = "2"
        Me.wildpanel2.Visible = False
        '
        'wildbutton20
        '
        Me.wildbutton20.AccessibleDescription = ""
        Me.wildbutton20.AllowDoubleClick = False
        Me.wildbutton20.AllowEllipsis = False
        Me.wildbutton20.AllowRightClick = False
        Me.wildbutton20.AllowRightRepeat = False
        Me.wildbutton20.CheckBoxStyle = telmevia.SkinStyle.none
        Me.wildbutton20.Checked = False
        Me.wildbutton20.CheckStatus = telmevia.CheckStatus.cs0
        Me.wildbutton20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wildbutton20.DisabledImage = Nothing
        Me.wildbutton20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.wildbutton20.HoverImage = Nothing
        Me.wildbutton20.ImageOff = Nothing
        Me.wildbutton20.Index = 0
        Me.wildbutton20.Location = New System.Drawing.Point(8, 8)
        Me.wildbutton20.Name = "wildbutton20"
        Me.wildbutton20.PixelAlign = 0
        Me.wildbutton20.Size = New System.Drawing.Size(28, 24)
        Me.wildbutton20.TabIndex = 0
        Me.wildbutton20.Tag = "2"
        Me.wildbutton20.Text = "*"
        Me.wildbutton20.UseVisualStyleBackColor = False
        '
        'wildbutton21
        '
        Me.wildbutton21.AccessibleDescription = ""
        Me.wildbutton21.AllowDoubleClick = False
        Me.wildbutton21.AllowEllipsis = False
        Me.wildbutton21.AllowRightClick = False
        Me.wildbutton21.AllowRightRepeat = False
        Me.wildbutton21.CheckBoxStyle = telmevia.SkinStyle.none
        Me.wildbutton21.Checked = False
        Me.wildbutton21.CheckStatus = telmevia.CheckStatus.cs0
        Me.wildbutton21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wildbutton21.DisabledImage = Nothing
        Me.wildbutton21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.wildbutton21.HoverImage = Nothing
        Me.wildbutton21.ImageOff = Nothing
        Me.wildbutton21.Index = 0
        Me.wildbutton21.Location = New System.Drawing.Point(44, 8)
        Me.wildbutton21.Name = "wildbutton21"
        Me.wildbutton21.PixelAlign = 0
        Me.wildbutton21.Size = New System.Drawing.Size(28, 24)
        Me.wildbutton21.TabIndex = 1
        Me.wildbutton21.Tag = "2"
        Me.wildbutton21.Text = "?"
        Me.wildbutton21.UseVisualStyleBackColor = False
        '
        'wildbutton22
        '
        Me.wildbutton22.AccessibleDescription = ""
        Me.wildbutton22.AllowDoubleClick = False
        Me.wildbutton22.AllowEllipsis = False
        Me.wildbutton22.AllowRightClick = False
        Me.wildbutton22.AllowRightRepeat = False
        Me.wildbutton22.CheckBoxStyle = telmevia.SkinStyle.none
        Me.wildbutton22.Checked = False
        Me.wildbutton22.CheckStatus = telmevia.CheckStatus.cs0
        Me.wildbutton22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wildbutton22.DisabledImage = Nothing
        Me.wildbutton22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.wildbutton22.HoverImage = Nothing
        Me.wildbutton22.ImageOff = Nothing
        Me.wildbutton22.Index = 0
        Me.wildbutton22.Location = New System.Drawing.Point(80, 8)
        Me.wildbutton22.Name = "wildbutton22"
        Me.wildbutton22.PixelAlign = 0
        Me.wildbutton22.Size = New System.Drawing.Size(28, 24)
        Me.wildbutton22.TabIndex = 2
        Me.wildbutton22.Tag = "2"
        Me.wildbutton22.Text = "#"
        Me.wildbutton22.UseVisualStyleBackColor = False
        '
        'numpanel2
        '
        Me.numpanel2.Controls.Add(Me.numopbutton27)
        Me.numpanel2.Controls.Add(Me.numopbutton26)
        Me.numpanel2.Controls.Add(Me.numopbutton20)
        Me.numpanel2.Controls.Add(Me.numopbutton25)
        Me.numpanel2.Controls.Add(Me.numopbutton21)
        Me.numpanel2.Controls.Add(Me.numopbutton24)
        Me.numpanel2.Controls.Add(Me.numopbutton22)
        Me.numpanel2.Controls.Add(Me.numopbutton23)
        Me.numpanel2.Location = New System.Drawing.Point(188, 68)
        Me.numpanel2.Name = "numpanel2"
        Me.numpanel2.Size = New System.Drawing.Size(368, 40)
        Me.numpanel2.TabIndex = 21
        Me.numpanel2.Tag = "2"
        Me.numpanel2.Visible = False
        '
        'numopbutton27
        '
        Me.numopbutton27.AccessibleDescription = ""
        Me.numopbutton27.AllowDoubleClick = False
        Me.numopbutton27.AllowEllipsis = False
        Me.numopbutton27.AllowRightClick = False
        Me.numopbutton27.AllowRightRepeat = False
        Me.numopbutton27.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton27.Checked = False
        Me.numopbutton27.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton27.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton27.DisabledImage = Nothing
        Me.numopbutton27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton27.HoverImage = Nothing
        Me.numopbutton27.ImageOff = Nothing
        Me.numopbutton27.Index = 0
        Me.numopbutton27.Location = New System.Drawing.Point(260, 8)
        Me.numopbutton27.Name = "numopbutton27"
        Me.numopbutton27.PixelAlign = 0
        Me.numopbutton27.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton27.TabIndex = 7
        Me.numopbutton27.Tag = "2"
        Me.numopbutton27.Text = "IN"
        Me.numopbutton27.UseVisualStyleBackColor = False
        '
        'numopbutton26
        '
        Me.numopbutton26.AccessibleDescription = ""
        Me.numopbutton26.AllowDoubleClick = False
        Me.numopbutton26.AllowEllipsis = False
        Me.numopbutton26.AllowRightClick = False
        Me.numopbutton26.AllowRightRepeat = False
        Me.numopbutton26.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton26.Checked = False
        Me.numopbutton26.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton26.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton26.DisabledImage = Nothing
        Me.numopbutton26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton26.HoverImage = Nothing
        Me.numopbutton26.ImageOff = Nothing
        Me.numopbutton26.Index = 0
        Me.numopbutton26.Location = New System.Drawing.Point(224, 8)
        Me.numopbutton26.Name = "numopbutton26"
        Me.numopbutton26.PixelAlign = 0
        Me.numopbutton26.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton26.TabIndex = 6
        Me.numopbutton26.Tag = "2"
        Me.numopbutton26.Text = "<>"
        Me.numopbutton26.UseVisualStyleBackColor = False
        '
        'numopbutton20
        '
        Me.numopbutton20.AccessibleDescription = ""
        Me.numopbutton20.AllowDoubleClick = False
        Me.numopbutton20.AllowEllipsis = False
        Me.numopbutton20.AllowRightClick = False
        Me.numopbutton20.AllowRightRepeat = False
        Me.numopbutton20.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton20.Checked = False
        Me.numopbutton20.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton20.DisabledImage = Nothing
        Me.numopbutton20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton20.HoverImage = Nothing
        Me.numopbutton20.ImageOff = Nothing
        Me.numopbutton20.Index = 0
        Me.numopbutton20.Location = New System.Drawing.Point(8, 8)
        Me.numopbutton20.Name = "numopbutton20"
        Me.numopbutton20.PixelAlign = 0
        Me.numopbutton20.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton20.TabIndex = 0
        Me.numopbutton20.Tag = "2"
        Me.numopbutton20.Text = "="
        Me.numopbutton20.UseVisualStyleBackColor = False
        '
        'numopbutton25
        '
        Me.numopbutton25.AccessibleDescription = ""
        Me.numopbutton25.AllowDoubleClick = False
        Me.numopbutton25.AllowEllipsis = False
        Me.numopbutton25.AllowRightClick = False
        Me.numopbutton25.AllowRightRepeat = False
        Me.numopbutton25.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton25.Checked = False
        Me.numopbutton25.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton25.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton25.DisabledImage = Nothing
        Me.numopbutton25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton25.HoverImage = Nothing
        Me.numopbutton25.ImageOff = Nothing
        Me.numopbutton25.Index = 0
        Me.numopbutton25.Location = New System.Drawing.Point(188, 8)
        Me.numopbutton25.Name = "numopbutton25"
        Me.numopbutton25.PixelAlign = 0
        Me.numopbutton25.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton25.TabIndex = 5
        Me.numopbutton25.Tag = "2"
        Me.numopbutton25.Text = "!="
        Me.numopbutton25.UseVisualStyleBackColor = False
        '
        'numopbutton21
        '
        Me.numopbutton21.AccessibleDescription = ""
        Me.numopbutton21.AllowDoubleClick = False
        Me.numopbutton21.AllowEllipsis = False
        Me.numopbutton21.AllowRightClick = False
        Me.numopbutton21.AllowRightRepeat = False
        Me.numopbutton21.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton21.Checked = False
        Me.numopbutton21.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton21.DisabledImage = Nothing
        Me.numopbutton21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton21.HoverImage = Nothing
        Me.numopbutton21.ImageOff = Nothing
        Me.numopbutton21.Index = 0
        Me.numopbutton21.Location = New System.Drawing.Point(44, 8)
        Me.numopbutton21.Name = "numopbutton21"
        Me.numopbutton21.PixelAlign = 0
        Me.numopbutton21.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton21.TabIndex = 1
        Me.numopbutton21.Tag = "2"
        Me.numopbutton21.Text = ">"
        Me.numopbutton21.UseVisualStyleBackColor = False
        '
        'numopbutton24
        '
        Me.numopbutton24.AccessibleDescription = ""
        Me.numopbutton24.AllowDoubleClick = False
        Me.numopbutton24.AllowEllipsis = False
        Me.numopbutton24.AllowRightClick = False
        Me.numopbutton24.AllowRightRepeat = False
        Me.numopbutton24.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton24.Checked = False
        Me.numopbutton24.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton24.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton24.DisabledImage = Nothing
        Me.numopbutton24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton24.HoverImage = Nothing
        Me.numopbutton24.ImageOff = Nothing
        Me.numopbutton24.Index = 0
        Me.numopbutton24.Location = New System.Drawing.Point(152, 8)
        Me.numopbutton24.Name = "numopbutton24"
        Me.numopbutton24.PixelAlign = 0
        Me.numopbutton24.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton24.TabIndex = 4
        Me.numopbutton24.Tag = "2"
        Me.numopbutton24.Text = "<="
        Me.numopbutton24.UseVisualStyleBackColor = False
        '
        'numopbutton22
        '
        Me.numopbutton22.AccessibleDescription = ""
        Me.numopbutton22.AllowDoubleClick = False
        Me.numopbutton22.AllowEllipsis = False
        Me.numopbutton22.AllowRightClick = False
        Me.numopbutton22.AllowRightRepeat = False
        Me.numopbutton22.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton22.Checked = False
        Me.numopbutton22.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton22.DisabledImage = Nothing
        Me.numopbutton22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton22.HoverImage = Nothing
        Me.numopbutton22.ImageOff = Nothing
        Me.numopbutton22.Index = 0
        Me.numopbutton22.Location = New System.Drawing.Point(80, 8)
        Me.numopbutton22.Name = "numopbutton22"
        Me.numopbutton22.PixelAlign = 0
        Me.numopbutton22.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton22.TabIndex = 2
        Me.numopbutton22.Tag = "2"
        Me.numopbutton22.Text = "<"
        Me.numopbutton22.UseVisualStyleBackColor = False
        '
        'numopbutton23
        '
        Me.numopbutton23.AccessibleDescription = ""
        Me.numopbutton23.AllowDoubleClick = False
        Me.numopbutton23.AllowEllipsis = False
        Me.numopbutton23.AllowRightClick = False
        Me.numopbutton23.AllowRightRepeat = False
        Me.numopbutton23.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton23.Checked = False
        Me.numopbutton23.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton23.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton23.DisabledImage = Nothing
        Me.numopbutton23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton23.HoverImage = Nothing
        Me.numopbutton23.ImageOff = Nothing
        Me.numopbutton23.Index = 0
        Me.numopbutton23.Location = New System.Drawing.Point(116, 8)
        Me.numopbutton23.Name = "numopbutton23"
        Me.numopbutton23.PixelAlign = 0
        Me.numopbutton23.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton23.TabIndex = 3
        Me.numopbutton23.Tag = "2"
        Me.numopbutton23.Text = ">="
        Me.numopbutton23.UseVisualStyleBackColor = False
        '
        'regexpanel2
        '
        Me.regexpanel2.Controls.Add(Me.regexbutton20)
        Me.regexpanel2.Location = New System.Drawing.Point(188, 68)
        Me.regexpanel2.Name = "regexpanel2"
        Me.regexpanel2.Size = New System.Drawing.Size(368, 40)
        Me.regexpanel2.TabIndex = 21
        Me.regexpanel2.Tag = "2"
        Me.regexpanel2.Visible = False
        '
        'regexbutton20
        '
        Me.regexbutton20.AccessibleDescription = ""
        Me.regexbutton20.AllowDoubleClick = False
        Me.regexbutton20.AllowEllipsis = False
        Me.regexbutton20.AllowRightClick = False
        Me.regexbutton20.AllowRightRepeat = False
        Me.regexbutton20.CheckBoxStyle = telmevia.SkinStyle.none
        Me.regexbutton20.Checked = False
        Me.regexbutton20.CheckStatus = telmevia.CheckStatus.cs0
        Me.regexbutton20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.regexbutton20.DisabledImage = Nothing
        Me.regexbutton20.Enabled = False
        Me.regexbutton20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.regexbutton20.HoverImage = Nothing
        Me.regexbutton20.ImageOff = Nothing
        Me.regexbutton20.Index = 0
        Me.regexbutton20.Location = New System.Drawing.Point(8, 8)
        Me.regexbutton20.Name = "regexbutton20"
        Me.regexbutton20.PixelAlign = 0
        Me.regexbutton20.Size = New System.Drawing.Size(64, 24)
        Me.regexbutton20.TabIndex = 0
        Me.regexbutton20.Tag = "2"
        Me.regexbutton20.Text = "REGEX"
        Me.regexbutton20.UseVisualStyleBackColor = False
        '
        'buildpanel3
        '
        Me.buildpanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.buildpanel3.Controls.Add(Me.regexradio3)
        Me.buildpanel3.Controls.Add(Me.numericradio3)
        Me.buildpanel3.Controls.Add(Me.wildradio3)
        Me.buildpanel3.Controls.Add(Me.textradio3)
        Me.buildpanel3.Controls.Add(Me.columnlabel3)
        Me.buildpanel3.Controls.Add(Me.columncombo3)
        Me.buildpanel3.Controls.Add(Me.buildtextbox3)
        Me.buildpanel3.Controls.Add(Me.textpanel3)
        Me.buildpanel3.Controls.Add(Me.wildpanel3)
        Me.buildpanel3.Controls.Add(Me.numpanel3)
        Me.buildpanel3.Controls.Add(Me.regexpanel3)
        Me.buildpanel3.Location = New System.Drawing.Point(16, 404)
        Me.buildpanel3.Name = "buildpanel3"
        Me.buildpanel3.Size = New System.Drawing.Size(572, 116)
        Me.buildpanel3.TabIndex = 3
        Me.buildpanel3.Visible = False
        '
        'regexradio3
        '
        Me.regexradio3.AccessibleDescription = "text|7"
        Me.regexradio3.Location = New System.Drawing.Point(476, 12)
        Me.regexradio3.Name = "regexradio3"
        Me.regexradio3.Size = New System.Drawing.Size(88, 16)
        Me.regexradio3.TabIndex = 13
        Me.regexradio3.Tag = "3"
        Me.regexradio3.Text = "regex"
        Me.regexradio3.UseVisualStyleBackColor = True
        '
        'numericradio3
        '
        Me.numericradio3.AccessibleDescription = "text|6"
        Me.numericradio3.Location = New System.Drawing.Point(384, 12)
        Me.numericradio3.Name = "numericradio3"
        Me.numericradio3.Size = New System.Drawing.Size(88, 16)
        Me.numericradio3.TabIndex = 12
        Me.numericradio3.Tag = "3"
        Me.numericradio3.Text = "numeric"
        Me.numericradio3.UseVisualStyleBackColor = True
        '
        'wildradio3
        '
        Me.wildradio3.AccessibleDescription = "text|5"
        Me.wildradio3.Location = New System.Drawing.Point(292, 12)
        Me.wildradio3.Name = "wildradio3"
        Me.wildradio3.Size = New System.Drawing.Size(88, 16)
        Me.wildradio3.TabIndex = 11
        Me.wildradio3.Tag = "3"
        Me.wildradio3.Text = "wild"
        Me.wildradio3.UseVisualStyleBackColor = True
        '
        'textradio3
        '
        Me.textradio3.AccessibleDescription = "text|4"
        Me.textradio3.Checked = True
        Me.textradio3.Location = New System.Drawing.Point(200, 12)
        Me.textradio3.Name = "textradio3"
        Me.textradio3.Size = New System.Drawing.Size(88, 16)
        Me.textradio3.TabIndex = 10
        Me.textradio3.TabStop = True
        Me.textradio3.Tag = "3"
        Me.textradio3.Text = "text"
        Me.textradio3.UseVisualStyleBackColor = True
        '
        'columnlabel3
        '
        Me.columnlabel3.AccessibleDescription = "text|3"
        Me.columnlabel3.Location = New System.Drawing.Point(16, 12)
        Me.columnlabel3.Name = "columnlabel3"
        Me.columnlabel3.Size = New System.Drawing.Size(160, 16)
        Me.columnlabel3.TabIndex = 0
        Me.columnlabel3.Text = "columnlabel"
        '
        'columncombo3
        '
        Me.columncombo3.Location = New System.Drawing.Point(16, 40)
        Me.columncombo3.Name = "columncombo3"
        Me.columncombo3.Properties.AllowFocused = False
        Me.columncombo3.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.columncombo3.Properties.Appearance.Options.UseBackColor = True
        Me.columncombo3.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.columncombo3.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.columncombo3.Properties.AutoHeight = False
        Me.columncombo3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.columncombo3.Properties.MaxLength = 50
        Me.columncombo3.Properties.ShowPopupShadow = False
        Me.columncombo3.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.columncombo3.Separator = ""
        Me.columncombo3.Size = New System.Drawing.Size(164, 24)
        Me.columncombo3.TabIndex = 1
        '
        'buildtextbox3
        '
        Me.buildtextbox3.AllowReset = False
        Me.buildtextbox3.BlockPaste = False
        Me.buildtextbox3.InPlaceEditor = False
        Me.buildtextbox3.Location = New System.Drawing.Point(196, 40)
        Me.buildtextbox3.Name = "buildtextbox3"
        Me.buildtextbox3.Properties.AutoHeight = False
        Me.buildtextbox3.Properties.MaxLength = 100
        Me.buildtextbox3.Size = New System.Drawing.Size(360, 24)
        Me.buildtextbox3.Status = 0
        Me.buildtextbox3.TabIndex = 20
        Me.buildtextbox3.Tag = "3"
        '
        'textpanel3
        '
        Me.textpanel3.Controls.Add(Me.textbutton30)
        Me.textpanel3.Location = New System.Drawing.Point(188, 68)
        Me.textpanel3.Name = "textpanel3"
        Me.textpanel3.Size = New System.Drawing.Size(368, 40)
        Me.textpanel3.TabIndex = 21
        Me.textpanel3.Tag = "3"
        '
        'textbutton30
        '
        Me.textbutton30.AccessibleDescription = ""
        Me.textbutton30.AllowDoubleClick = False
        Me.textbutton30.AllowEllipsis = False
        Me.textbutton30.AllowRightClick = False
        Me.textbutton30.AllowRightRepeat = False
        Me.textbutton30.CheckBoxStyle = telmevia.SkinStyle.none
        Me.textbutton30.Checked = False
        Me.textbutton30.CheckStatus = telmevia.CheckStatus.cs0
        Me.textbutton30.Cursor = System.Windows.Forms.Cursors.Hand
        Me.textbutton30.DisabledImage = Nothing
        Me.textbutton30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.textbutton30.HoverImage = Nothing
        Me.textbutton30.ImageOff = Nothing
        Me.textbutton30.Index = 0
        Me.textbutton30.Location = New System.Drawing.Point(8, 8)
        Me.textbutton30.Name = "textbutton30"
        Me.textbutton30.PixelAlign = 0
        Me.textbutton30.Size = New System.Drawing.Size(28, 24)
        Me.textbutton30.TabIndex = 0
        Me.textbutton30.Tag = "3"
        Me.textbutton30.Text = """ """
        Me.textbutton30.UseVisualStyleBackColor = False
        '
        'wildpanel3
        '
        Me.wildpanel3.Controls.Add(Me.wildbutton30)
        Me.wildpanel3.Controls.Add(Me.wildbutton31)
        Me.wildpanel3.Controls.Add(Me.wildbutton32)
        Me.wildpanel3.Location = New System.Drawing.Point(188, 68)
        Me.wildpanel3.Name = "wildpanel3"
        Me.wildpanel3.Size = New System.Drawing.Size(368, 40)
        Me.wildpanel3.TabIndex = 21
        Me.wildpanel3.Tag = "3"
        Me.wildpanel3.Visible = False
        '
        'wildbutton30
        '
        Me.wildbutton30.AccessibleDescription = ""
        Me.wildbutton30.AllowDoubleClick = False
        Me.wildbutton30.AllowEllipsis = False
        Me.wildbutton30.AllowRightClick = False
        Me.wildbutton30.AllowRightRepeat = False
        Me.wildbutton30.CheckBoxStyle = telmevia.SkinStyle.none
        Me.wildbutton30.Checked = False
        Me.wildbutton30.CheckStatus = telmevia.CheckStatus.cs0
        Me.wildbutton30.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wildbutton30.DisabledImage = Nothing
        Me.wildbutton30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.wildbutton30.HoverImage = Nothing
        Me.wildbutton30.ImageOff = Nothing
        Me.wildbutton30.Index = 0
        Me.wildbutton30.Location = New System.Drawing.Point(8, 8)
        Me.wildbutton30.Name = "wildbutton30"
        Me.wildbutton30.PixelAlign = 0
        Me.wildbutton30.Size = New System.Drawing.Size(28, 24)
        Me.wildbutton30.TabIndex = 0
        Me.wildbutton30.Tag = "3"
        Me.wildbutton30.Text = "*"
        Me.wildbutton30.UseVisualStyleBackColor = False
        '
        'wildbutton31
        '
        Me.wildbutton31.AccessibleDescription = ""
        Me.wildbutton31.AllowDoubleClick = False
        Me.wildbutton31.AllowEllipsis = False
        Me.wildbutton31.AllowRightClick = False
        Me.wildbutton31.AllowRightRepeat = False
        Me.wildbutton31.CheckBoxStyle = telmevia.SkinStyle.none
        Me.wildbutton31.Checked = False
        Me.wildbutton31.CheckStatus = telmevia.CheckStatus.cs0
        Me.wildbutton31.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wildbutton31.DisabledImage = Nothing
        Me.wildbutton31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.wildbutton31.HoverImage = Nothing
        Me.wildbutton31.ImageOff = Nothing
        Me.wildbutton31.Index = 0
        Me.wildbutton31.Location = New System.Drawing.Point(44, 8)
        Me.wildbutton31.Name = "wildbutton31"
        Me.wildbutton31.PixelAlign = 0
        Me.wildbutton31.Size = New System.Drawing.Size(28, 24)
        Me.wildbutton31.TabIndex = 1
        Me.wildbutton31.Tag = "3"
        Me.wildbutton31.Text = "?"
        Me.wildbutton31.UseVisualStyleBackColor = False
        '
        'wildbutton32
        '
        Me.wildbutton32.AccessibleDescription = ""
        Me.wildbutton32.AllowDoubleClick = False
        Me.wildbutton32.AllowEllipsis = False
        Me.wildbutton32.AllowRightClick = False
        Me.wildbutton32.AllowRightRepeat = False
        Me.wildbutton32.CheckBoxStyle = telmevia.SkinStyle.none
        Me.wildbutton32.Checked = False
        Me.wildbutton32.CheckStatus = telmevia.CheckStatus.cs0
        Me.wildbutton32.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wildbutton32.DisabledImage = Nothing
        Me.wildbutton32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.wildbutton32.HoverImage = Nothing
        Me.wildbutton32.ImageOff = Nothing
        Me.wildbutton32.Index = 0
        Me.wildbutton32.Location = New System.Drawing.Point(80, 8)
        Me.wildbutton32.Name = "wildbutton32"
        Me.wildbutton32.PixelAlign = 0
        Me.wildbutton32.Size = New System.Drawing.Size(28, 24)
        Me.wildbutton32.TabIndex = 2
        Me.wildbutton32.Tag = "3"
        Me.wildbutton32.Text = "#"
        Me.wildbutton32.UseVisualStyleBackColor = False
        '
        'numpanel3
        '
        Me.numpanel3.Controls.Add(Me.numopbutton37)
        Me.numpanel3.Controls.Add(Me.numopbutton36)
        Me.numpanel3.Controls.Add(Me.numopbutton30)
        Me.numpanel3.Controls.Add(Me.numopbutton35)
        Me.numpanel3.Controls.Add(Me.numopbutton31)
        Me.numpanel3.Controls.Add(Me.numopbutton34)
        Me.numpanel3.Controls.Add(Me.numopbutton32)
        Me.numpanel3.Controls.Add(Me.numopbutton33)
        Me.numpanel3.Location = New System.Drawing.Point(188, 68)
        Me.numpanel3.Name = "numpanel3"
        Me.numpanel3.Size = New System.Drawing.Size(368, 40)
        Me.numpanel3.TabIndex = 21
        Me.numpanel3.Tag = "3"
        Me.numpanel3.Visible = False
        '
        'numopbutton37
        '
        Me.numopbutton37.AccessibleDescription = ""
        Me.numopbutton37.AllowDoubleClick = False
        Me.numopbutton37.AllowEllipsis = False
        Me.numopbutton37.AllowRightClick = False
        Me.numopbutton37.AllowRightRepeat = False
        Me.numopbutton37.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton37.Checked = False
        Me.numopbutton37.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton37.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton37.DisabledImage = Nothing
        Me.numopbutton37.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton37.HoverImage = Nothing
        Me.numopbutton37.ImageOff = Nothing
        Me.numopbutton37.Index = 0
        Me.numopbutton37.Location = New System.Drawing.Point(260, 8)
        Me.numopbutton37.Name = "numopbutton37"
        Me.numopbutton37.PixelAlign = 0
        Me.numopbutton37.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton37.TabIndex = 7
        Me.numopbutton37.Tag = "3"
        Me.numopbutton37.Text = "IN"
        Me.numopbutton37.UseVisualStyleBackColor = False
        '
        'numopbutton36
        '
        Me.numopbutton36.AccessibleDescription = ""
        Me.numopbutton36.AllowDoubleClick = False
        Me.numopbutton36.AllowEllipsis = False
        Me.numopbutton36.AllowRightClick = False
        Me.numopbutton36.AllowRightRepeat = False
        Me.numopbutton36.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton36.Checked = False
        Me.numopbutton36.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton36.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton36.DisabledImage = Nothing
        Me.numopbutton36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton36.HoverImage = Nothing
        Me.numopbutton36.ImageOff = Nothing
        Me.numopbutton36.Index = 0
        Me.numopbutton36.Location = New System.Drawing.Point(224, 8)
        Me.numopbutton36.Name = "numopbutton36"
        Me.numopbutton36.PixelAlign = 0
        Me.numopbutton36.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton36.TabIndex = 6
        Me.numopbutton36.Tag = "3"
        Me.numopbutton36.Text = "<>"
        Me.numopbutton36.UseVisualStyleBackColor = False
        '
        'numopbutton30
        '
        Me.numopbutton30.AccessibleDescription = ""
        Me.numopbutton30.AllowDoubleClick = False
        Me.numopbutton30.AllowEllipsis = False
        Me.numopbutton30.AllowRightClick = False
        Me.numopbutton30.AllowRightRepeat = False
        Me.numopbutton30.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton30.Checked = False
        Me.numopbutton30.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton30.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton30.DisabledImage = Nothing
        Me.numopbutton30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton30.HoverImage = Nothing
        Me.numopbutton30.ImageOff = Nothing
        Me.numopbutton30.Index = 0
        Me.numopbutton30.Location = New System.Drawing.Point(8, 8)
        Me.numopbutton30.Name = "numopbutton30"
        Me.numopbutton30.PixelAlign = 0
        Me.numopbutton30.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton30.TabIndex = 0
        Me.numopbutton30.Tag = "3"
        Me.numopbutton30.Text = "="
        Me.numopbutton30.UseVisualStyleBackColor = False
        '
        'numopbutton35
        '
        Me.numopbutton35.AccessibleDescription = ""
        Me.numopbutton35.AllowDoubleClick = False
        Me.numopbutton35.AllowEllipsis = False
        Me.numopbutton35.AllowRightClick = False
        Me.numopbutton35.AllowRightRepeat = False
        Me.numopbutton35.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton35.Checked = False
        Me.numopbutton35.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton35.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton35.DisabledImage = Nothing
        Me.numopbutton35.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton35.HoverImage = Nothing
        Me.numopbutton35.ImageOff = Nothing
        Me.numopbutton35.Index = 0
        Me.numopbutton35.Location = New System.Drawing.Point(188, 8)
        Me.numopbutton35.Name = "numopbutton35"
        Me.numopbutton35.PixelAlign = 0
        Me.numopbutton35.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton35.TabIndex = 5
        Me.numopbutton35.Tag = "3"
        Me.numopbutton35.Text = "!="
        Me.numopbutton35.UseVisualStyleBackColor = False
        '
        'numopbutton31
        '
        Me.numopbutton31.AccessibleDescription = ""
        Me.numopbutton31.AllowDoubleClick = False
        Me.numopbutton31.AllowEllipsis = False
        Me.numopbutton31.AllowRightClick = False
        Me.numopbutton31.AllowRightRepeat = False
        Me.numopbutton31.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton31.Checked = False
        Me.numopbutton31.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton31.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton31.DisabledImage = Nothing
        Me.numopbutton31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton31.HoverImage = Nothing
        Me.numopbutton31.ImageOff = Nothing
        Me.numopbutton31.Index = 0
        Me.numopbutton31.Location = New System.Drawing.Point(44, 8)
        Me.numopbutton31.Name = "numopbutton31"
        Me.numopbutton31.PixelAlign = 0
        Me.numopbutton31.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton31.TabIndex = 1
        Me.numopbutton31.Tag = "3"
        Me.numopbutton31.Text = ">"
        Me.numopbutton31.UseVisualStyleBackColor = False
        '
        'numopbutton34
        '
        Me.numopbutton34.AccessibleDescription = ""
        Me.numopbutton34.AllowDoubleClick = False
        Me.numopbutton34.AllowEllipsis = False
        Me.numopbutton34.AllowRightClick = False
        Me.numopbutton34.AllowRightRepeat = False
        Me.numopbutton34.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton34.Checked = False
        Me.numopbutton34.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton34.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton34.DisabledImage = Nothing
        Me.numopbutton34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton34.HoverImage = Nothing
        Me.numopbutton34.ImageOff = Nothing
        Me.numopbutton34.Index = 0
        Me.numopbutton34.Location = New System.Drawing.Point(152, 8)
        Me.numopbutton34.Name = "numopbutton34"
        Me.numopbutton34.PixelAlign = 0
        Me.numopbutton34.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton34.TabIndex = 4
        Me.numopbutton34.Tag = "3"
        Me.numopbutton34.Text = "<="
        Me.numopbutton34.UseVisualStyleBackColor = False
        '
        'numopbutton32
        '
        Me.numopbutton32.AccessibleDescription = ""
        Me.numopbutton32.AllowDoubleClick = False
        Me.numopbutton32.AllowEllipsis = False
        Me.numopbutton32.AllowRightClick = False
        Me.numopbutton32.AllowRightRepeat = False
        Me.numopbutton32.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton32.Checked = False
        Me.numopbutton32.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton32.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton32.DisabledImage = Nothing
        Me.numopbutton32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton32.HoverImage = Nothing
        Me.numopbutton32.ImageOff = Nothing
        Me.numopbutton32.Index = 0
        Me.numopbutton32.Location = New System.Drawing.Point(80, 8)
        Me.numopbutton32.Name = "numopbutton32"
        Me.numopbutton32.PixelAlign = 0
        Me.numopbutton32.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton32.TabIndex = 2
        Me.numopbutton32.Tag = "3"
        Me.numopbutton32.Text = "<"
        Me.numopbutton32.UseVisualStyleBackColor = False
        '
        'numopbutton33
        '
        Me.numopbutton33.AccessibleDescription = ""
        Me.numopbutton33.AllowDoubleClick = False
        Me.numopbutton33.AllowEllipsis = False
        Me.numopbutton33.AllowRightClick = False
        Me.numopbutton33.AllowRightRepeat = False
        Me.numopbutton33.CheckBoxStyle = telmevia.SkinStyle.none
        Me.numopbutton33.Checked = False
        Me.numopbutton33.CheckStatus = telmevia.CheckStatus.cs0
        Me.numopbutton33.Cursor = System.Windows.Forms.Cursors.Hand
        Me.numopbutton33.DisabledImage = Nothing
        Me.numopbutton33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.numopbutton33.HoverImage = Nothing
        Me.numopbutton33.ImageOff = Nothing
        Me.numopbutton33.Index = 0
        Me.numopbutton33.Location = New System.Drawing.Point(116, 8)
        Me.numopbutton33.Name = "numopbutton33"
        Me.numopbutton33.PixelAlign = 0
        Me.numopbutton33.Size = New System.Drawing.Size(28, 24)
        Me.numopbutton33.TabIndex = 3
        Me.numopbutton33.Tag = "3"
        Me.numopbutton33.Text = ">="
        Me.numopbutton33.UseVisualStyleBackColor = False
        '
        'regexpanel3
        '
        Me.regexpanel3.Controls.Add(Me.regexbutton30)
        Me.regexpanel3.Location = New System.Drawing.Point(188, 68)
        Me.regexpanel3.Name = "regexpanel3"
        Me.regexpanel3.Size = New System.Drawing.Size(368, 40)
        Me.regexpanel3.TabIndex = 21
        Me.regexpanel3.Tag = "3"
        Me.regexpanel3.Visible = False
        '
        'regexbutton30
        '
        Me.regexbutton30.AccessibleDescription = ""
        Me.regexbutton30.AllowDoubleClick = False
        Me.regexbutton30.AllowEllipsis = False
        Me.regexbutton30.AllowRightClick = False
        Me.regexbutton30.AllowRightRepeat = False
        Me.regexbutton30.CheckBoxStyle = telmevia.SkinStyle.none
        Me.regexbutton30.Checked = False
        Me.regexbutton30.CheckStatus = telmevia.CheckStatus.cs0
        Me.regexbutton30.Cursor = System.Windows.Forms.Cursors.Hand
        Me.regexbutton30.DisabledImage = Nothing
        Me.regexbutton30.Enabled = False
        Me.regexbutton30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.regexbutton30.HoverImage = Nothing
        Me.regexbutton30.ImageOff = Nothing
        Me.regexbutton30.Index = 0
        Me.regexbutton30.Location = New System.Drawing.Point(8, 8)
        Me.regexbutton30.Name = "regexbutton30"
        Me.regexbutton30.PixelAlign = 0
        Me.regexbutton30.Size = New System.Drawing.Size(64, 24)
        Me.regexbutton30.TabIndex = 0
        Me.regexbutton30.Tag = "3"
        Me.regexbutton30.Text = "REGEX"
        Me.regexbutton30.UseVisualStyleBackColor = False
        '
        'fBuilder
        '
        Me.AcceptButton = Me.confirmbutton
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.CancelButton = Me.leavebutton
        Me.ClientSize = New System.Drawing.Size(604, 580)
        Me.Controls.Add(Me.buildpanel3)
        Me.Controls.Add(Me.buildpanel2)
        Me.Controls.Add(Me.buildpanel1)
        Me.Controls.Add(Me.buildpanel0)
        Me.Controls.Add(Me.nextbutton)
        Me.Controls.Add(Me.confirmbutton)
        Me.Controls.Add(Me.leavebutton)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fBuilder"
        Me.ShowInTaskbar = False
        Me.SkinIcon = My.Resources.Resources.search_general
        Me.SkinText = "|2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fBuilder"
        CType(Me.buildtextbox0.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.buildpanel0.ResumeLayout(False)
        CType(Me.columncombo0.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.textpanel0.ResumeLayout(False)
        Me.wildpanel0.ResumeLayout(False)
        Me.numpanel0.ResumeLayout(False)
        Me.regexpanel0.ResumeLayout(False)
        Me.buildpanel1.ResumeLayout(False)
        CType(Me.columncombo1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.buildtextbox1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.textpanel1.ResumeLayout(False)
        Me.wildpanel1.ResumeLayout(False)
        Me.numpanel1.ResumeLayout(False)
        Me.regexpanel1.ResumeLayout(False)
        Me.buildpanel2.ResumeLayout(False)
        CType(Me.columncombo2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.buildtextbox2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.textpanel2.ResumeLayout(False)
        Me.wildpanel2.ResumeLayout(False)
        Me.numpanel2.ResumeLayout(False)
        Me.regexpanel2.ResumeLayout(False)
        Me.buildpanel3.ResumeLayout(False)
        CType(Me.columncombo3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.buildtextbox3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.textpanel3.ResumeLayout(False)
        Me.wildpanel3.ResumeLayout(False)
        Me.numpanel3.ResumeLayout(False)
        Me.regexpanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
