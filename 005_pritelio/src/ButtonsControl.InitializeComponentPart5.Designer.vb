Partial Class ButtonsControl
    Inherits telmevia.SkinUserControl

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Me.button93.UseVisualStyleBackColor = False
        Me.button93.Visible = False
        '
        'button120
        '
        Me.button120.AllowDoubleClick = False
        Me.button120.AllowEllipsis = False
        Me.button120.AllowRightClick = False
        Me.button120.AllowRightRepeat = False
        Me.button120.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button120.Checked = False
        Me.button120.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button120.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button120.DisabledImage = Nothing
        Me.button120.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button120.HoverImage = Nothing
        Me.button120.ImageOff = Nothing
        Me.button120.Index = 0
        Me.button120.Location = New System.Drawing.Point(568, 232)
        Me.button120.Name = "button120"
        Me.button120.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button120.Size = New System.Drawing.Size(32, 24)
        Me.button120.TabIndex = 119
        Me.button120.Text = "1"
        Me.button120.UseVisualStyleBackColor = False
        Me.button120.Visible = False
        '
        'button94
        '
        Me.button94.AllowDoubleClick = False
        Me.button94.AllowEllipsis = False
        Me.button94.AllowRightClick = False
        Me.button94.AllowRightRepeat = False
        Me.button94.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button94.Checked = False
        Me.button94.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button94.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button94.DisabledImage = Nothing
        Me.button94.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button94.HoverImage = Nothing
        Me.button94.ImageOff = Nothing
        Me.button94.Index = 0
        Me.button94.Location = New System.Drawing.Point(128, 200)
        Me.button94.Name = "button94"
        Me.button94.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button94.Size = New System.Drawing.Size(32, 24)
        Me.button94.TabIndex = 93
        Me.button94.Text = "1"
        Me.button94.UseVisualStyleBackColor = False
        Me.button94.Visible = False
        '
        'button119
        '
        Me.button119.AllowDoubleClick = False
        Me.button119.AllowEllipsis = False
        Me.button119.AllowRightClick = False
        Me.button119.AllowRightRepeat = False
        Me.button119.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button119.Checked = False
        Me.button119.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button119.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button119.DisabledImage = Nothing
        Me.button119.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button119.HoverImage = Nothing
        Me.button119.ImageOff = Nothing
        Me.button119.Index = 0
        Me.button119.Location = New System.Drawing.Point(528, 232)
        Me.button119.Name = "button119"
        Me.button119.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button119.Size = New System.Drawing.Size(32, 24)
        Me.button119.TabIndex = 118
        Me.button119.Text = "1"
        Me.button119.UseVisualStyleBackColor = False
        Me.button119.Visible = False
        '
        'button95
        '
        Me.button95.AllowDoubleClick = False
        Me.button95.AllowEllipsis = False
        Me.button95.AllowRightClick = False
        Me.button95.AllowRightRepeat = False
        Me.button95.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button95.Checked = False
        Me.button95.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button95.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button95.DisabledImage = Nothing
        Me.button95.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button95.HoverImage = Nothing
        Me.button95.ImageOff = Nothing
        Me.button95.Index = 0
        Me.button95.Location = New System.Drawing.Point(168, 200)
        Me.button95.Name = "button95"
        Me.button95.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button95.Size = New System.Drawing.Size(32, 24)
        Me.button95.TabIndex = 94
        Me.button95.Text = "1"
        Me.button95.UseVisualStyleBackColor = False
        Me.button95.Visible = False
        '
        'button118
        '
        Me.button118.AllowDoubleClick = False
        Me.button118.AllowEllipsis = False
        Me.button118.AllowRightClick = False
        Me.button118.AllowRightRepeat = False
        Me.button118.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button118.Checked = False
        Me.button118.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button118.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button118.DisabledImage = Nothing
        Me.button118.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button118.HoverImage = Nothing
        Me.button118.ImageOff = Nothing
        Me.button118.Index = 0
        Me.button118.Location = New System.Drawing.Point(488, 232)
        Me.button118.Name = "button118"
        Me.button118.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button118.Size = New System.Drawing.Size(32, 24)
        Me.button118.TabIndex = 117
        Me.button118.Text = "1"
        Me.button118.UseVisualStyleBackColor = False
        Me.button118.Visible = False
        '
        'button96
        '
        Me.button96.AllowDoubleClick = False
        Me.button96.AllowEllipsis = False
        Me.button96.AllowRightClick = False
        Me.button96.AllowRightRepeat = False
        Me.button96.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button96.Checked = False
        Me.button96.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button96.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button96.DisabledImage = Nothing
        Me.button96.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button96.HoverImage = Nothing
        Me.button96.ImageOff = Nothing
        Me.button96.Index = 0
        Me.button96.Location = New System.Drawing.Point(208, 200)
        Me.button96.Name = "button96"
        Me.button96.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button96.Size = New System.Drawing.Size(32, 24)
        Me.button96.TabIndex = 95
        Me.button96.Text = "1"
        Me.button96.UseVisualStyleBackColor = False
        Me.button96.Visible = False
        '
        'button117
        '
        Me.button117.AllowDoubleClick = False
        Me.button117.AllowEllipsis = False
        Me.button117.AllowRightClick = False
        Me.button117.AllowRightRepeat = False
        Me.button117.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button117.Checked = False
        Me.button117.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button117.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button117.DisabledImage = Nothing
        Me.button117.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button117.HoverImage = Nothing
        Me.button117.ImageOff = Nothing
        Me.button117.Index = 0
        Me.button117.Location = New System.Drawing.Point(448, 232)
        Me.button117.Name = "button117"
        Me.button117.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button117.Size = New System.Drawing.Size(32, 24)
        Me.button117.TabIndex = 116
        Me.button117.Text = "1"
        Me.button117.UseVisualStyleBackColor = False
        Me.button117.Visible = False
        '
        'button97
        '
        Me.button97.AllowDoubleClick = False
        Me.button97.AllowEllipsis = False
        Me.button97.AllowRightClick = False
        Me.button97.AllowRightRepeat = False
        Me.button97.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button97.Checked = False
        Me.button97.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button97.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button97.DisabledImage = Nothing
        Me.button97.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button97.HoverImage = Nothing
        Me.button97.ImageOff = Nothing
        Me.button97.Index = 0
        Me.button97.Location = New System.Drawing.Point(248, 200)
        Me.button97.Name = "button97"
        Me.button97.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button97.Size = New System.Drawing.Size(32, 24)
        Me.button97.TabIndex = 96
        Me.button97.Text = "1"
        Me.button97.UseVisualStyleBackColor = False
        Me.button97.Visible = False
        '
        'button116
        '
        Me.button116.AllowDoubleClick = False
        Me.button116.AllowEllipsis = False
        Me.button116.AllowRightClick = False
        Me.button116.AllowRightRepeat = False
        Me.button116.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button116.Checked = False
        Me.button116.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button116.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button116.DisabledImage = Nothing
        Me.button116.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button116.HoverImage = Nothing
        Me.button116.ImageOff = Nothing
        Me.button116.Index = 0
        Me.button116.Location = New System.Drawing.Point(408, 232)
        Me.button116.Name = "button116"
        Me.button116.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button116.Size = New System.Drawing.Size(32, 24)
        Me.button116.TabIndex = 115
        Me.button116.Text = "1"
        Me.button116.UseVisualStyleBackColor = False
        Me.button116.Visible = False
        '
        'button98
        '
        Me.button98.AllowDoubleClick = False
        Me.button98.AllowEllipsis = False
        Me.button98.AllowRightClick = False
        Me.button98.AllowRightRepeat = False
        Me.button98.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button98.Checked = False
        Me.button98.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button98.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button98.DisabledImage = Nothing
        Me.button98.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button98.HoverImage = Nothing
        Me.button98.ImageOff = Nothing
        Me.button98.Index = 0
        Me.button98.Location = New System.Drawing.Point(288, 200)
        Me.button98.Name = "button98"
        Me.button98.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button98.Size = New System.Drawing.Size(32, 24)
        Me.button98.TabIndex = 97
        Me.button98.Text = "1"
        Me.button98.UseVisualStyleBackColor = False
        Me.button98.Visible = False
        '
        'button115
        '
        Me.button115.AllowDoubleClick = False
        Me.button115.AllowEllipsis = False
        Me.button115.AllowRightClick = False
        Me.button115.AllowRightRepeat = False
        Me.button115.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button115.Checked = False
        Me.button115.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button115.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button115.DisabledImage = Nothing
        Me.button115.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button115.HoverImage = Nothing
        Me.button115.ImageOff = Nothing
        Me.button115.Index = 0
        Me.button115.Location = New System.Drawing.Point(368, 232)
        Me.button115.Name = "button115"
        Me.button115.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button115.Size = New System.Drawing.Size(32, 24)
        Me.button115.TabIndex = 114
        Me.button115.Text = "1"
        Me.button115.UseVisualStyleBackColor = False
        Me.button115.Visible = False
        '
        'button99
        '
        Me.button99.AllowDoubleClick = False
        Me.button99.AllowEllipsis = False
        Me.button99.AllowRightClick = False
        Me.button99.AllowRightRepeat = False
        Me.button99.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button99.Checked = False
        Me.button99.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button99.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button99.DisabledImage = Nothing
        Me.button99.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button99.HoverImage = Nothing
        Me.button99.ImageOff = Nothing
        Me.button99.Index = 0
        Me.button99.Location = New System.Drawing.Point(328, 200)
        Me.button99.Name = "button99"
        Me.button99.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button99.Size = New System.Drawing.Size(32, 24)
        Me.button99.TabIndex = 98
        Me.button99.Text = "1"
        Me.button99.UseVisualStyleBackColor = False
        Me.button99.Visible = False
        '
        'button114
        '
        Me.button114.AllowDoubleClick = False
        Me.button114.AllowEllipsis = False
        Me.button114.AllowRightClick = False
        Me.button114.AllowRightRepeat = False
        Me.button114.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button114.Checked = False
        Me.button114.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button114.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button114.DisabledImage = Nothing
        Me.button114.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button114.HoverImage = Nothing
        Me.button114.ImageOff = Nothing
        Me.button114.Index = 0
        Me.button114.Location = New System.Drawing.Point(328, 232)
        Me.button114.Name = "button114"
        Me.button114.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button114.Size = New System.Drawing.Size(32, 24)
        Me.button114.TabIndex = 113
        Me.button114.Text = "1"
        Me.button114.UseVisualStyleBackColor = False
        Me.button114.Visible = False
        '
        'button100
        '
        Me.button100.AllowDoubleClick = False
        Me.button100.AllowEllipsis = False
        Me.button100.AllowRightClick = False
        Me.button100.AllowRightRepeat = False
        Me.button100.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button100.Checked = False
        Me.button100.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button100.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button100.DisabledImage = Nothing
        Me.button100.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button100.HoverImage = Nothing
        Me.button100.ImageOff = Nothing
        Me.button100.Index = 0
        Me.button100.Location = New System.Drawing.Point(368, 200)
        Me.button100.Name = "button100"
        Me.button100.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button100.Size = New System.Drawing.Size(32, 24)
        Me.button100.TabIndex = 99
        Me.button100.Text = "1"
        Me.button100.UseVisualStyleBackColor = False
        Me.button100.Visible = False
        '
        'button113
        '
        Me.button113.AllowDoubleClick = False
        Me.button113.AllowEllipsis = False
        Me.button113.AllowRightClick = False
        Me.button113.AllowRightRepeat = False
        Me.button113.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button113.Checked = False
        Me.button113.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button113.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button113.DisabledImage = Nothing
        Me.button113.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button113.HoverImage = Nothing
        Me.button113.ImageOff = Nothing
        Me.button113.Index = 0
        Me.button113.Location = New System.Drawing.Point(288, 232)
        Me.button113.Name = "button113"
        Me.button113.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button113.Size = New System.Drawing.Size(32, 24)
        Me.button113.TabIndex = 112
        Me.button113.Text = "1"
        Me.button113.UseVisualStyleBackColor = False
        Me.button113.Visible = False
        '
        'button101
        '
        Me.button101.AllowDoubleClick = False
        Me.button101.AllowEllipsis = False
        Me.button101.AllowRightClick = False
        Me.button101.AllowRightRepeat = False
        Me.button101.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button101.Checked = False
        Me.button101.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button101.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button101.DisabledImage = Nothing
        Me.button101.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button101.HoverImage = Nothing
        Me.button101.ImageOff = Nothing
        Me.button101.Index = 0
        Me.button101.Location = New System.Drawing.Point(408, 200)
        Me.button101.Name = "button101"
        Me.button101.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button101.Size = New System.Drawing.Size(32, 24)
        Me.button101.TabIndex = 100
        Me.button101.Text = "1"
        Me.button101.UseVisualStyleBackColor = False
        Me.button101.Visible = False
        '
        'button112
        '
        Me.button112.AllowDoubleClick = False
        Me.button112.AllowEllipsis = False
        Me.button112.AllowRightClick = False
        Me.button112.AllowRightRepeat = False
        Me.button112.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button112.Checked = False
        Me.button112.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button112.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button112.DisabledImage = Nothing
        Me.button112.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button112.HoverImage = Nothing
        Me.button112.ImageOff = Nothing
        Me.button112.Index = 0
        Me.button112.Location = New System.Drawing.Point(248, 232)
        Me.button112.Name = "button112"
        Me.button112.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button112.Size = New System.Drawing.Size(32, 24)
        Me.button112.TabIndex = 111
        Me.button112.Text = "1"
        Me.button112.UseVisualStyleBackColor = False
        Me.button112.Visible = False
        '
        'button102
        '
        Me.button102.AllowDoubleClick = False
        Me.button102.AllowEllipsis = False
        Me.button102.AllowRightClick = False
        Me.button102.AllowRightRepeat = False
        Me.button102.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button102.Checked = False
        Me.button102.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button102.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button102.DisabledImage = Nothing
        Me.button102.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button102.HoverImage = Nothing
        Me.button102.ImageOff = Nothing
        Me.button102.Index = 0
        Me.button102.Location = New System.Drawing.Point(448, 200)
        Me.button102.Name = "button102"
        Me.button102.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button102.Size = New System.Drawing.Size(32, 24)
        Me.button102.TabIndex = 101
        Me.button102.Text = "1"
        Me.button102.UseVisualStyleBackColor = False
        Me.button102.Visible = False
        '
        'button111
        '
        Me.button111.AllowDoubleClick = False
        Me.button111.AllowEllipsis = False
        Me.button111.AllowRightClick = False
        Me.button111.AllowRightRepeat = False
        Me.button111.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button111.Checked = False
        Me.button111.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button111.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button111.DisabledImage = Nothing
        Me.button111.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button111.HoverImage = Nothing
        Me.button111.ImageOff = Nothing
        Me.button111.Index = 0
        Me.button111.Location = New System.Drawing.Point(208, 232)
        Me.button111.Name = "button111"
        Me.button111.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button111.Size = New System.Drawing.Size(32, 24)
        Me.button111.TabIndex = 110
        Me.button111.Text = "1"
        Me.button111.UseVisualStyleBackColor = False
        Me.button111.Visible = False
        '
        'button103
        '
        Me.button103.AllowDoubleClick = False
        Me.button103.AllowEllipsis = False
        Me.button103.AllowRightClick = False
        Me.button103.AllowRightRepeat = False
        Me.button103.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button103.Checked = False
        Me.button103.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button103.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button103.DisabledImage = Nothing
        Me.button103.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button103.HoverImage = Nothing
        Me.button103.ImageOff = Nothing
        Me.button103.Index = 0
        Me.button103.Location = New System.Drawing.Point(488, 200)
        Me.button103.Name = "button103"
        Me.button103.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button103.Size = New System.Drawing.Size(32, 24)
        Me.button103.TabIndex = 102
        Me.button103.Text = "1"
        Me.button103.UseVisualStyleBackColor = False
        Me.button103.Visible = False
        '
        'button110
        '
        Me.button110.AllowDoubleClick = False
        Me.button110.AllowEllipsis = False
        Me.button110.AllowRightClick = False
        Me.button110.AllowRightRepeat = False
        Me.button110.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button110.Checked = False
        Me.button110.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button110.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button110.DisabledImage = Nothing
        Me.button110.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button110.HoverImage = Nothing
        Me.button110.ImageOff = Nothing
        Me.button110.Index = 0
        Me.button110.Location = New System.Drawing.Point(168, 232)
        Me.button110.Name = "button110"
        Me.button110.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button110.Size = New System.Drawing.Size(32, 24)
        Me.button110.TabIndex = 109
        Me.button110.Text = "1"
        Me.button110.UseVisualStyleBackColor = False
        Me.button110.Visible = False
        '
        'button104
        '
        Me.button104.AllowDoubleClick = False
        Me.button104.AllowEllipsis = False
        Me.button104.AllowRightClick = False
        Me.button104.AllowRightRepeat = False
        Me.button104.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button104.Checked = False
        Me.button104.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button104.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button104.DisabledImage = Nothing
        Me.button104.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button104.HoverImage = Nothing
        Me.button104.ImageOff = Nothing
        Me.button104.Index = 0
        Me.button104.Location = New System.Drawing.Point(528, 200)
        Me.button104.Name = "button104"
        Me.button104.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button104.Size = New System.Drawing.Size(32, 24)
        Me.button104.TabIndex = 103
        Me.button104.Text = "1"
        Me.button104.UseVisualStyleBackColor = False
        Me.button104.Visible = False
        '
        'button109
        '
        Me.button109.AllowDoubleClick = False
        Me.button109.AllowEllipsis = False
        Me.button109.AllowRightClick = False
        Me.button109.AllowRightRepeat = False
        Me.button109.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button109.Checked = False
        Me.button109.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button109.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button109.DisabledImage = Nothing
        Me.button109.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button109.HoverImage = Nothing
        Me.button109.ImageOff = Nothing
        Me.button109.Index = 0
        Me.button109.Location = New System.Drawing.Point(128, 232)
        Me.button109.Name = "button109"
        Me.button109.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button109.Size = New System.Drawing.Size(32, 24)
        Me.button109.TabIndex = 108
        Me.button109.Text = "1"
        Me.button109.UseVisualStyleBackColor = False
        Me.button109.Visible = False
        '
        'button105
        '
        Me.button105.AllowDoubleClick = False
        Me.button105.AllowEllipsis = False
        Me.button105.AllowRightClick = False
        Me.button105.AllowRightRepeat = False
        Me.button105.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button105.Checked = False
        Me.button105.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button105.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button105.DisabledImage = Nothing
        Me.button105.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button105.HoverImage = Nothing
        Me.button105.ImageOff = Nothing
        Me.button105.Index = 0
        Me.button105.Location = New System.Drawing.Point(568, 200)
        Me.button105.Name = "button105"
        Me.button105.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button105.Size = New System.Drawing.Size(32, 24)
        Me.button105.TabIndex = 104
        Me.button105.Text = "1"
        Me.button105.UseVisualStyleBackColor = False
        Me.button105.Visible = False
        '
        'button108
        '
        Me.button108.AllowDoubleClick = False
        Me.button108.AllowEllipsis = False
        Me.button108.AllowRightClick = False
        Me.button108.AllowRightRepeat = False
        Me.button108.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button108.Checked = False
        Me.button108.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button108.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button108.DisabledImage = Nothing
        Me.button108.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button108.HoverImage = Nothing
        Me.button108.ImageOff = Nothing
        Me.button108.Index = 0
        Me.button108.Location = New System.Drawing.Point(88, 232)
        Me.button108.Name = "button108"
        Me.button108.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button108.Size = New System.Drawing.Size(32, 24)
        Me.button108.TabIndex = 107
        Me.button108.Text = "1"
        Me.button108.UseVisualStyleBackColor = False
        Me.button108.Visible = False
        '
        'button106
        '
        Me.button106.AllowDoubleClick = False
        Me.button106.AllowEllipsis = False
        Me.button106.AllowRightClick = False
        Me.button106.AllowRightRepeat = False
        Me.button106.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button106.Checked = False
        Me.button106.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button106.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button106.DisabledImage = Nothing
        Me.button106.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button106.HoverImage = Nothing
        Me.button106.ImageOff = Nothing
        Me.button106.Index = 0
        Me.button106.Location = New System.Drawing.Point(8, 232)
        Me.button106.Name = "button106"
        Me.button106.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button106.Size = New System.Drawing.Size(32, 24)
        Me.button106.TabIndex = 105
        Me.button106.Text = "1"
        Me.button106.UseVisualStyleBackColor = False
        Me.button106.Visible = False
        '
        'button107
        '
        Me.button107.AllowDoubleClick = False
        Me.button107.AllowEllipsis = False
        Me.button107.AllowRightClick = False
        Me.button107.AllowRightRepeat = False
        Me.button107.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button107.Checked = False
        Me.button107.CheckStatus = telmevia.CheckBoxStatus.Enabled_Unchecked
        Me.button107.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button107.DisabledImage = Nothing
        Me.button107.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button107.HoverImage = Nothing
        Me.button107.ImageOff = Nothing
        Me.button107.Index = 0
        Me.button107.Location = New System.Drawing.Point(48, 232)
        Me.button107.Name = "button107"
        Me.button107.PixelAlign = telmevia.PixelAlignStyles.None
        Me.button107.Size = New System.Drawing.Size(32, 24)
        Me.button107.TabIndex = 106
        Me.button107.Text = "1"
        Me.button107.UseVisualStyleBackColor = False
        Me.button107.Visible = False
        '
        'ButtonsControl
        '
        Me.Controls.Add(Me.buttonflowpanel)
        Me.Controls.Add(Me.buttonlabel)
        Me.Controls.Add(Me.emptytextbox)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Name = "ButtonsControl"
        Me.Size = New System.Drawing.Size(628, 480)
        Me.buttonflowpanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
