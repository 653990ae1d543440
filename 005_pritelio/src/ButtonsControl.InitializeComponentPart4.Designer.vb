Partial Public Class ButtonsControl
    Inherits telmevia.SkinUserControl


    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        '
        'button67
        '
        Me.button67.HoverImage = Nothing
        Me.button67.ImageOff = Nothing
        Me.button67.Index = 0
        Me.button67.Location = New System.Drawing.Point(248, 136)
        Me.button67.Name = "button67"
        Me.button67.PixelAlign = 0
        Me.button67.Size = New System.Drawing.Size(32, 24)
        Me.button67.TabIndex = 66
        Me.button67.Text = "1"
        Me.button67.UseVisualStyleBackColor = False
        Me.button67.Visible = False
        '
        'button146
        '
        Me.button146.AllowDoubleClick = False
        Me.button146.AllowEllipsis = False
        Me.button146.AllowRightClick = False
        Me.button146.AllowRightRepeat = False
        Me.button146.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button146.Checked = False
        Me.button146.CheckStatus = 0
        Me.button146.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button146.DisabledImage = Nothing
        Me.button146.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button146.HoverImage = Nothing
        Me.button146.ImageOff = Nothing
        Me.button146.Index = 0
        Me.button146.Location = New System.Drawing.Point(408, 296)
        Me.button146.Name = "button146"
        Me.button146.PixelAlign = 0
        Me.button146.Size = New System.Drawing.Size(32, 24)
        Me.button146.TabIndex = 145
        Me.button146.Text = "1"
        Me.button146.UseVisualStyleBackColor = False
        Me.button146.Visible = False
        '
        'button68
        '
        Me.button68.AllowDoubleClick = False
        Me.button68.AllowEllipsis = False
        Me.button68.AllowRightClick = False
        Me.button68.AllowRightRepeat = False
        Me.button68.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button68.Checked = False
        Me.button68.CheckStatus = 0
        Me.button68.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button68.DisabledImage = Nothing
        Me.button68.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button68.HoverImage = Nothing
        Me.button68.ImageOff = Nothing
        Me.button68.Index = 0
        Me.button68.Location = New System.Drawing.Point(288, 136)
        Me.button68.Name = "button68"
        Me.button68.PixelAlign = 0
        Me.button68.Size = New System.Drawing.Size(32, 24)
        Me.button68.TabIndex = 67
        Me.button68.Text = "1"
        Me.button68.UseVisualStyleBackColor = False
        Me.button68.Visible = False
        '
        'button145
        '
        Me.button145.AllowDoubleClick = False
        Me.button145.AllowEllipsis = False
        Me.button145.AllowRightClick = False
        Me.button145.AllowRightRepeat = False
        Me.button145.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button145.Checked = False
        Me.button145.CheckStatus = 0
        Me.button145.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button145.DisabledImage = Nothing
        Me.button145.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button145.HoverImage = Nothing
        Me.button145.ImageOff = Nothing
        Me.button145.Index = 0
        Me.button145.Location = New System.Drawing.Point(368, 296)
        Me.button145.Name = "button145"
        Me.button145.PixelAlign = 0
        Me.button145.Size = New System.Drawing.Size(32, 24)
        Me.button145.TabIndex = 144
        Me.button145.Text = "1"
        Me.button145.UseVisualStyleBackColor = False
        Me.button145.Visible = False
        '
        'button69
        '
        Me.button69.AllowDoubleClick = False
        Me.button69.AllowEllipsis = False
        Me.button69.AllowRightClick = False
        Me.button69.AllowRightRepeat = False
        Me.button69.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button69.Checked = False
        Me.button69.CheckStatus = 0
        Me.button69.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button69.DisabledImage = Nothing
        Me.button69.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button69.HoverImage = Nothing
        Me.button69.ImageOff = Nothing
        Me.button69.Index = 0
        Me.button69.Location = New System.Drawing.Point(328, 136)
        Me.button69.Name = "button69"
        Me.button69.PixelAlign = 0
        Me.button69.Size = New System.Drawing.Size(32, 24)
        Me.button69.TabIndex = 68
        Me.button69.Text = "1"
        Me.button69.UseVisualStyleBackColor = False
        Me.button69.Visible = False
        '
        'button144
        '
        Me.button144.AllowDoubleClick = False
        Me.button144.AllowEllipsis = False
        Me.button144.AllowRightClick = False
        Me.button144.AllowRightRepeat = False
        Me.button144.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button144.Checked = False
        Me.button144.CheckStatus = 0
        Me.button144.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button144.DisabledImage = Nothing
        Me.button144.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button144.HoverImage = Nothing
        Me.button144.ImageOff = Nothing
        Me.button144.Index = 0
        Me.button144.Location = New System.Drawing.Point(328, 296)
        Me.button144.Name = "button144"
        Me.button144.PixelAlign = 0
        Me.button144.Size = New System.Drawing.Size(32, 24)
        Me.button144.TabIndex = 143
        Me.button144.Text = "1"
        Me.button144.UseVisualStyleBackColor = False
        Me.button144.Visible = False
        '
        'button70
        '
        Me.button70.AllowDoubleClick = False
        Me.button70.AllowEllipsis = False
        Me.button70.AllowRightClick = False
        Me.button70.AllowRightRepeat = False
        Me.button70.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button70.Checked = False
        Me.button70.CheckStatus = 0
        Me.button70.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button70.DisabledImage = Nothing
        Me.button70.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button70.HoverImage = Nothing
        Me.button70.ImageOff = Nothing
        Me.button70.Index = 0
        Me.button70.Location = New System.Drawing.Point(368, 136)
        Me.button70.Name = "button70"
        Me.button70.PixelAlign = 0
        Me.button70.Size = New System.Drawing.Size(32, 24)
        Me.button70.TabIndex = 69
        Me.button70.Text = "1"
        Me.button70.UseVisualStyleBackColor = False
        Me.button70.Visible = False
        '
        'button143
        '
        Me.button143.AllowDoubleClick = False
        Me.button143.AllowEllipsis = False
        Me.button143.AllowRightClick = False
        Me.button143.AllowRightRepeat = False
        Me.button143.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button143.Checked = False
        Me.button143.CheckStatus = 0
        Me.button143.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button143.DisabledImage = Nothing
        Me.button143.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button143.HoverImage = Nothing
        Me.button143.ImageOff = Nothing
        Me.button143.Index = 0
        Me.button143.Location = New System.Drawing.Point(288, 296)
        Me.button143.Name = "button143"
        Me.button143.PixelAlign = 0
        Me.button143.Size = New System.Drawing.Size(32, 24)
        Me.button143.TabIndex = 142
        Me.button143.Text = "1"
        Me.button143.UseVisualStyleBackColor = False
        Me.button143.Visible = False
        '
        'button71
        '
        Me.button71.AllowDoubleClick = False
        Me.button71.AllowEllipsis = False
        Me.button71.AllowRightClick = False
        Me.button71.AllowRightRepeat = False
        Me.button71.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button71.Checked = False
        Me.button71.CheckStatus = 0
        Me.button71.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button71.DisabledImage = Nothing
        Me.button71.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button71.HoverImage = Nothing
        Me.button71.ImageOff = Nothing
        Me.button71.Index = 0
        Me.button71.Location = New System.Drawing.Point(408, 136)
        Me.button71.Name = "button71"
        Me.button71.PixelAlign = 0
        Me.button71.Size = New System.Drawing.Size(32, 24)
        Me.button71.TabIndex = 70
        Me.button71.Text = "1"
        Me.button71.UseVisualStyleBackColor = False
        Me.button71.Visible = False
        '
        'button142
        '
        Me.button142.AllowDoubleClick = False
        Me.button142.AllowEllipsis = False
        Me.button142.AllowRightClick = False
        Me.button142.AllowRightRepeat = False
        Me.button142.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button142.Checked = False
        Me.button142.CheckStatus = 0
        Me.button142.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button142.DisabledImage = Nothing
        Me.button142.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button142.HoverImage = Nothing
        Me.button142.ImageOff = Nothing
        Me.button142.Index = 0
        Me.button142.Location = New System.Drawing.Point(248, 296)
        Me.button142.Name = "button142"
        Me.button142.PixelAlign = 0
        Me.button142.Size = New System.Drawing.Size(32, 24)
        Me.button142.TabIndex = 141
        Me.button142.Text = "1"
        Me.button142.UseVisualStyleBackColor = False
        Me.button142.Visible = False
        '
        'button72
        '
        Me.button72.AllowDoubleClick = False
        Me.button72.AllowEllipsis = False
        Me.button72.AllowRightClick = False
        Me.button72.AllowRightRepeat = False
        Me.button72.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button72.Checked = False
        Me.button72.CheckStatus = 0
        Me.button72.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button72.DisabledImage = Nothing
        Me.button72.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button72.HoverImage = Nothing
        Me.button72.ImageOff = Nothing
        Me.button72.Index = 0
        Me.button72.Location = New System.Drawing.Point(448, 136)
        Me.button72.Name = "button72"
        Me.button72.PixelAlign = 0
        Me.button72.Size = New System.Drawing.Size(32, 24)
        Me.button72.TabIndex = 71
        Me.button72.Text = "1"
        Me.button72.UseVisualStyleBackColor = False
        Me.button72.Visible = False
        '
        'button141
        '
        Me.button141.AllowDoubleClick = False
        Me.button141.AllowEllipsis = False
        Me.button141.AllowRightClick = False
        Me.button141.AllowRightRepeat = False
        Me.button141.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button141.Checked = False
        Me.button141.CheckStatus = 0
        Me.button141.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button141.DisabledImage = Nothing
        Me.button141.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button141.HoverImage = Nothing
        Me.button141.ImageOff = Nothing
        Me.button141.Index = 0
        Me.button141.Location = New System.Drawing.Point(208, 296)
        Me.button141.Name = "button141"
        Me.button141.PixelAlign = 0
        Me.button141.Size = New System.Drawing.Size(32, 24)
        Me.button141.TabIndex = 140
        Me.button141.Text = "1"
        Me.button141.UseVisualStyleBackColor = False
        Me.button141.Visible = False
        '
        'button73
        '
        Me.button73.AllowDoubleClick = False
        Me.button73.AllowEllipsis = False
        Me.button73.AllowRightClick = False
        Me.button73.AllowRightRepeat = False
        Me.button73.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button73.Checked = False
        Me.button73.CheckStatus = 0
        Me.button73.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button73.DisabledImage = Nothing
        Me.button73.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button73.HoverImage = Nothing
        Me.button73.ImageOff = Nothing
        Me.button73.Index = 0
        Me.button73.Location = New System.Drawing.Point(488, 136)
        Me.button73.Name = "button73"
        Me.button73.PixelAlign = 0
        Me.button73.Size = New System.Drawing.Size(32, 24)
        Me.button73.TabIndex = 72
        Me.button73.Text = "1"
        Me.button73.UseVisualStyleBackColor = False
        Me.button73.Visible = False
        '
        'button140
        '
        Me.button140.AllowDoubleClick = False
        Me.button140.AllowEllipsis = False
        Me.button140.AllowRightClick = False
        Me.button140.AllowRightRepeat = False
        Me.button140.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button140.Checked = False
        Me.button140.CheckStatus = 0
        Me.button140.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button140.DisabledImage = Nothing
        Me.button140.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button140.HoverImage = Nothing
        Me.button140.ImageOff = Nothing
        Me.button140.Index = 0
        Me.button140.Location = New System.Drawing.Point(168, 296)
        Me.button140.Name = "button140"
        Me.button140.PixelAlign = 0
        Me.button140.Size = New System.Drawing.Size(32, 24)
        Me.button140.TabIndex = 139
        Me.button140.Text = "1"
        Me.button140.UseVisualStyleBackColor = False
        Me.button140.Visible = False
        '
        'button74
        '
        Me.button74.AllowDoubleClick = False
        Me.button74.AllowEllipsis = False
        Me.button74.AllowRightClick = False
        Me.button74.AllowRightRepeat = False
        Me.button74.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button74.Checked = False
        Me.button74.CheckStatus = 0
        Me.button74.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button74.DisabledImage = Nothing
        Me.button74.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button74.HoverImage = Nothing
        Me.button74.ImageOff = Nothing
        Me.button74.Index = 0
        Me.button74.Location = New System.Drawing.Point(528, 136)
        Me.button74.Name = "button74"
        Me.button74.PixelAlign = 0
        Me.button74.Size = New System.Drawing.Size(32, 24)
        Me.button74.TabIndex = 73
        Me.button74.Text = "1"
        Me.button74.UseVisualStyleBackColor = False
        Me.button74.Visible = False
        '
        'button139
        '
        Me.button139.AllowDoubleClick = False
        Me.button139.AllowEllipsis = False
        Me.button139.AllowRightClick = False
        Me.button139.AllowRightRepeat = False
        Me.button139.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button139.Checked = False
        Me.button139.CheckStatus = 0
        Me.button139.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button139.DisabledImage = Nothing
        Me.button139.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button139.HoverImage = Nothing
        Me.button139.ImageOff = Nothing
        Me.button139.Index = 0
        Me.button139.Location = New System.Drawing.Point(128, 296)
        Me.button139.Name = "button139"
        Me.button139.PixelAlign = 0
        Me.button139.Size = New System.Drawing.Size(32, 24)
        Me.button139.TabIndex = 138
        Me.button139.Text = "1"
        Me.button139.UseVisualStyleBackColor = False
        Me.button139.Visible = False
        '
        'button75
        '
        Me.button75.AllowDoubleClick = False
        Me.button75.AllowEllipsis = False
        Me.button75.AllowRightClick = False
        Me.button75.AllowRightRepeat = False
        Me.button75.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button75.Checked = False
        Me.button75.CheckStatus = 0
        Me.button75.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button75.DisabledImage = Nothing
        Me.button75.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button75.HoverImage = Nothing
        Me.button75.ImageOff = Nothing
        Me.button75.Index = 0
        Me.button75.Location = New System.Drawing.Point(568, 136)
        Me.button75.Name = "button75"
        Me.button75.PixelAlign = 0
        Me.button75.Size = New System.Drawing.Size(32, 24)
        Me.button75.TabIndex = 74
        Me.button75.Text = "1"
        Me.button75.UseVisualStyleBackColor = False
        Me.button75.Visible = False
        '
        'button138
        '
        Me.button138.AllowDoubleClick = False
        Me.button138.AllowEllipsis = False
        Me.button138.AllowRightClick = False
        Me.button138.AllowRightRepeat = False
        Me.button138.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button138.Checked = False
        Me.button138.CheckStatus = 0
        Me.button138.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button138.DisabledImage = Nothing
        Me.button138.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button138.HoverImage = Nothing
        Me.button138.ImageOff = Nothing
        Me.button138.Index = 0
        Me.button138.Location = New System.Drawing.Point(88, 296)
        Me.button138.Name = "button138"
        Me.button138.PixelAlign = 0
        Me.button138.Size = New System.Drawing.Size(32, 24)
        Me.button138.TabIndex = 137
        Me.button138.Text = "1"
        Me.button138.UseVisualStyleBackColor = False
        Me.button138.Visible = False
        '
        'button76
        '
        Me.button76.AllowDoubleClick = False
        Me.button76.AllowEllipsis = False
        Me.button76.AllowRightClick = False
        Me.button76.AllowRightRepeat = False
        Me.button76.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button76.Checked = False
        Me.button76.CheckStatus = 0
        Me.button76.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button76.DisabledImage = Nothing
        Me.button76.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button76.HoverImage = Nothing
        Me.button76.ImageOff = Nothing
        Me.button76.Index = 0
        Me.button76.Location = New System.Drawing.Point(8, 168)
        Me.button76.Name = "button76"
        Me.button76.PixelAlign = 0
        Me.button76.Size = New System.Drawing.Size(32, 24)
        Me.button76.TabIndex = 75
        Me.button76.Text = "1"
        Me.button76.UseVisualStyleBackColor = False
        Me.button76.Visible = False
        '
        'button137
        '
        Me.button137.AllowDoubleClick = False
        Me.button137.AllowEllipsis = False
        Me.button137.AllowRightClick = False
        Me.button137.AllowRightRepeat = False
        Me.button137.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button137.Checked = False
        Me.button137.CheckStatus = 0
        Me.button137.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button137.DisabledImage = Nothing
        Me.button137.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button137.HoverImage = Nothing
        Me.button137.ImageOff = Nothing
        Me.button137.Index = 0
        Me.button137.Location = New System.Drawing.Point(48, 296)
        Me.button137.Name = "button137"
        Me.button137.PixelAlign = 0
        Me.button137.Size = New System.Drawing.Size(32, 24)
        Me.button137.TabIndex = 136
        Me.button137.Text = "1"
        Me.button137.UseVisualStyleBackColor = False
        Me.button137.Visible = False
        '
        'button77
        '
        Me.button77.AllowDoubleClick = False
        Me.button77.AllowEllipsis = False
        Me.button77.AllowRightClick = False
        Me.button77.AllowRightRepeat = False
        Me.button77.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button77.Checked = False
        Me.button77.CheckStatus = 0
        Me.button77.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button77.DisabledImage = Nothing
        Me.button77.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button77.HoverImage = Nothing
        Me.button77.ImageOff = Nothing
        Me.button77.Index = 0
        Me.button77.Location = New System.Drawing.Point(48, 168)
        Me.button77.Name = "button77"
        Me.button77.PixelAlign = 0
        Me.button77.Size = New System.Drawing.Size(32, 24)
        Me.button77.TabIndex = 76
        Me.button77.Text = "1"
        Me.button77.UseVisualStyleBackColor = False
        Me.button77.Visible = False
        '
        'button136
        '
        Me.button136.AllowDoubleClick = False
        Me.button136.AllowEllipsis = False
        Me.button136.AllowRightClick = False
        Me.button136.AllowRightRepeat = False
        Me.button136.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button136.Checked = False
        Me.button136.CheckStatus = 0
        Me.button136.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button136.DisabledImage = Nothing
        Me.button136.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button136.HoverImage = Nothing
        Me.button136.ImageOff = Nothing
        Me.button136.Index = 0
        Me.button136.Location = New System.Drawing.Point(8, 296)
        Me.button136.Name = "button136"
        Me.button136.PixelAlign = 0
        Me.button136.Size = New System.Drawing.Size(32, 24)
        Me.button136.TabIndex = 135
        Me.button136.Text = "1"
        Me.button136.UseVisualStyleBackColor = False
        Me.button136.Visible = False
        '
        'button78
        '
        Me.button78.AllowDoubleClick = False
        Me.button78.AllowEllipsis = False
        Me.button78.AllowRightClick = False
        Me.button78.AllowRightRepeat = False
        Me.button78.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button78.Checked = False
        Me.button78.CheckStatus = 0
        Me.button78.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button78.DisabledImage = Nothing
        Me.button78.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button78.HoverImage = Nothing
        Me.button78.ImageOff = Nothing
        Me.button78.Index = 0
        Me.button78.Location = New System.Drawing.Point(88, 168)
        Me.button78.Name = "button78"
        Me.button78.PixelAlign = 0
        Me.button78.Size = New System.Drawing.Size(32, 24)
        Me.button78.TabIndex = 77
        Me.button78.Text = "1"
        Me.button78.UseVisualStyleBackColor = False
        Me.button78.Visible = False
        '
        'button135
        '
        Me.button135.AllowDoubleClick = False
        Me.button135.AllowEllipsis = False
        Me.button135.AllowRightClick = False
        Me.button135.AllowRightRepeat = False
        Me.button135.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button135.Checked = False
        Me.button135.CheckStatus = 0
        Me.button135.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button135.DisabledImage = Nothing
        Me.button135.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button135.HoverImage = Nothing
        Me.button135.ImageOff = Nothing
        Me.button135.Index = 0
        Me.button135.Location = New System.Drawing.Point(568, 264)
        Me.button135.Name = "button135"
        Me.button135.PixelAlign = 0
        Me.button135.Size = New System.Drawing.Size(32, 24)
        Me.button135.TabIndex = 134
        Me.button135.Text = "1"
        Me.button135.UseVisualStyleBackColor = False
        Me.button135.Visible = False
        '
        'button79
        '
        Me.button79.AllowDoubleClick = False
        Me.button79.AllowEllipsis = False
        Me.button79.AllowRightClick = False
        Me.button79.AllowRightRepeat = False
        Me.button79.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button79.Checked = False
        Me.button79.CheckStatus = 0
        Me.button79.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button79.DisabledImage = Nothing
        Me.button79.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button79.HoverImage = Nothing
        Me.button79.ImageOff = Nothing
        Me.button79.Index = 0
        Me.button79.Location = New System.Drawing.Point(128, 168)
        Me.button79.Name = "button79"
        Me.button79.PixelAlign = 0
        Me.button79.Size = New System.Drawing.Size(32, 24)
        Me.button79.TabIndex = 78
        Me.button79.Text = "1"
        Me.button79.UseVisualStyleBackColor = False
        Me.button79.Visible = False
        '
        'button134
        '
        Me.button134.AllowDoubleClick = False
        Me.button134.AllowEllipsis = False
        Me.button134.AllowRightClick = False
        Me.button134.AllowRightRepeat = False
        Me.button134.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button134.Checked = False
        Me.button134.CheckStatus = 0
        Me.button134.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button134.DisabledImage = Nothing
        Me.button134.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button134.HoverImage = Nothing
        Me.button134.ImageOff = Nothing
        Me.button134.Index = 0
        Me.button134.Location = New System.Drawing.Point(528, 264)
        Me.button134.Name = "button134"
        Me.button134.PixelAlign = 0
        Me.button134.Size = New System.Drawing.Size(32, 24)
        Me.button134.TabIndex = 133
        Me.button134.Text = "1"
        Me.button134.UseVisualStyleBackColor = False
        Me.button134.Visible = False
        '
        'button80
        '
        Me.button80.AllowDoubleClick = False
        Me.button80.AllowEllipsis = False
        Me.button80.AllowRightClick = False
        Me.button80.AllowRightRepeat = False
        Me.button80.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button80.Checked = False
        Me.button80.CheckStatus = 0
        Me.button80.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button80.DisabledImage = Nothing
        Me.button80.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button80.HoverImage = Nothing
        Me.button80.ImageOff = Nothing
        Me.button80.Index = 0
        Me.button80.Location = New System.Drawing.Point(168, 168)
        Me.button80.Name = "button80"
        Me.button80.PixelAlign = 0
        Me.button80.Size = New System.Drawing.Size(32, 24)
        Me.button80.TabIndex = 79
        Me.button80.Text = "1"
        Me.button80.UseVisualStyleBackColor = False
        Me.button80.Visible = False
        '
        'button133
        '
        Me.button133.AllowDoubleClick = False
        Me.button133.AllowEllipsis = False
        Me.button133.AllowRightClick = False
        Me.button133.AllowRightRepeat = False
        Me.button133.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button133.Checked = False
        Me.button133.CheckStatus = 0
        Me.button133.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button133.DisabledImage = Nothing
        Me.button133.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button133.HoverImage = Nothing
        Me.button133.ImageOff = Nothing
        Me.button133.Index = 0
        Me.button133.Location = New System.Drawing.Point(488, 264)
        Me.button133.Name = "button133"
        Me.button133.PixelAlign = 0
        Me.button133.Size = New System.Drawing.Size(32, 24)
        Me.button133.TabIndex = 132
        Me.button133.Text = "1"
        Me.button133.UseVisualStyleBackColor = False
        Me.button133.Visible = False
        '
        'button81
        '
        Me.button81.AllowDoubleClick = False
        Me.button81.AllowEllipsis = False
        Me.button81.AllowRightClick = False
        Me.button81.AllowRightRepeat = False
        Me.button81.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button81.Checked = False
        Me.button81.CheckStatus = 0
        Me.button81.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button81.DisabledImage = Nothing
        Me.button81.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button81.HoverImage = Nothing
        Me.button81.ImageOff = Nothing
        Me.button81.Index = 0
        Me.button81.Location = New System.Drawing.Point(208, 168)
        Me.button81.Name = "button81"
        Me.button81.PixelAlign = 0
        Me.button81.Size = New System.Drawing.Size(32, 24)
        Me.button81.TabIndex = 80
        Me.button81.Text = "1"
        Me.button81.UseVisualStyleBackColor = False
        Me.button81.Visible = False
        '
        'button132
        '
        Me.button132.AllowDoubleClick = False
        Me.button132.AllowEllipsis = False
        Me.button132.AllowRightClick = False
        Me.button132.AllowRightRepeat = False
        Me.button132.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button132.Checked = False
        Me.button132.CheckStatus = 0
        Me.button132.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button132.DisabledImage = Nothing
        Me.button132.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button132.HoverImage = Nothing
        Me.button132.ImageOff = Nothing
        Me.button132.Index = 0
        Me.button132.Location = New System.Drawing.Point(448, 264)
        Me.button132.Name = "button132"
        Me.button132.PixelAlign = 0
        Me.button132.Size = New System.Drawing.Size(32, 24)
        Me.button132.TabIndex = 131
        Me.button132.Text = "1"
        Me.button132.UseVisualStyleBackColor = False
        Me.button132.Visible = False
        '
        'button82
        '
        Me.button82.AllowDoubleClick = False
        Me.button82.AllowEllipsis = False
        Me.button82.AllowRightClick = False
        Me.button82.AllowRightRepeat = False
        Me.button82.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button82.Checked = False
        Me.button82.CheckStatus = 0
        Me.button82.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button82.DisabledImage = Nothing
        Me.button82.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button82.HoverImage = Nothing
        Me.button82.ImageOff = Nothing
        Me.button82.Index = 0
        Me.button82.Location = New System.Drawing.Point(248, 168)
        Me.button82.Name = "button82"
        Me.button82.PixelAlign = 0
        Me.button82.Size = New System.Drawing.Size(32, 24)
        Me.button82.TabIndex = 81
        Me.button82.Text = "1"
        Me.button82.UseVisualStyleBackColor = False
        Me.button82.Visible = False
        '
        'button131
        '
        Me.button131.AllowDoubleClick = False
        Me.button131.AllowEllipsis = False
        Me.button131.AllowRightClick = False
        Me.button131.AllowRightRepeat = False
        Me.button131.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button131.Checked = False
        Me.button131.CheckStatus = 0
        Me.button131.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button131.DisabledImage = Nothing
        Me.button131.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button131.HoverImage = Nothing
        Me.button131.ImageOff = Nothing
        Me.button131.Index = 0
        Me.button131.Location = New System.Drawing.Point(408, 264)
        Me.button131.Name = "button131"
        Me.button131.PixelAlign = 0
        Me.button131.Size = New System.Drawing.Size(32, 24)
        Me.button131.TabIndex = 130
        Me.button131.Text = "1"
        Me.button131.UseVisualStyleBackColor = False
        Me.button131.Visible = False
        '
        'button83
        '
        Me.button83.AllowDoubleClick = False
        Me.button83.AllowEllipsis = False
        Me.button83.AllowRightClick = False
        Me.button83.AllowRightRepeat = False
        Me.button83.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button83.Checked = False
        Me.button83.CheckStatus = 0
        Me.button83.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button83.DisabledImage = Nothing
        Me.button83.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button83.HoverImage = Nothing
        Me.button83.ImageOff = Nothing
        Me.button83.Index = 0
        Me.button83.Location = New System.Drawing.Point(288, 168)
        Me.button83.Name = "button83"
        Me.button83.PixelAlign = 0
        Me.button83.Size = New System.Drawing.Size(32, 24)
        Me.button83.TabIndex = 82
        Me.button83.Text = "1"
        Me.button83.UseVisualStyleBackColor = False
        Me.button83.Visible = False
        '
        'button130
        '
        Me.button130.AllowDoubleClick = False
        Me.button130.AllowEllipsis = False
        Me.button130.AllowRightClick = False
        Me.button130.AllowRightRepeat = False
        Me.button130.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button130.Checked = False
        Me.button130.CheckStatus = 0
        Me.button130.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button130.DisabledImage = Nothing
        Me.button130.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button130.HoverImage = Nothing
        Me.button130.ImageOff = Nothing
        Me.button130.Index = 0
        Me.button130.Location = New System.Drawing.Point(368, 264)
        Me.button130.Name = "button130"
        Me.button130.PixelAlign = 0
        Me.button130.Size = New System.Drawing.Size(32, 24)
        Me.button130.TabIndex = 129
        Me.button130.Text = "1"
        Me.button130.UseVisualStyleBackColor = False
        Me.button130.Visible = False
        '
        'button84
        '
        Me.button84.AllowDoubleClick = False
        Me.button84.AllowEllipsis = False
        Me.button84.AllowRightClick = False
        Me.button84.AllowRightRepeat = False
        Me.button84.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button84.Checked = False
        Me.button84.CheckStatus = 0
        Me.button84.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button84.DisabledImage = Nothing
        Me.button84.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button84.HoverImage = Nothing
        Me.button84.ImageOff = Nothing
        Me.button84.Index = 0
        Me.button84.Location = New System.Drawing.Point(328, 168)
        Me.button84.Name = "button84"
        Me.button84.PixelAlign = 0
        Me.button84.Size = New System.Drawing.Size(32, 24)
        Me.button84.TabIndex = 83
        Me.button84.Text = "1"
        Me.button84.UseVisualStyleBackColor = False
        Me.button84.Visible = False
        '
        'button129
        '
        Me.button129.AllowDoubleClick = False
        Me.button129.AllowEllipsis = False
        Me.button129.AllowRightClick = False
        Me.button129.AllowRightRepeat = False
        Me.button129.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button129.Checked = False
        Me.button129.CheckStatus = 0
        Me.button129.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button129.DisabledImage = Nothing
        Me.button129.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button129.HoverImage = Nothing
        Me.button129.ImageOff = Nothing
        Me.button129.Index = 0
        Me.button129.Location = New System.Drawing.Point(328, 264)
        Me.button129.Name = "button129"
        Me.button129.PixelAlign = 0
        Me.button129.Size = New System.Drawing.Size(32, 24)
        Me.button129.TabIndex = 128
        Me.button129.Text = "1"
        Me.button129.UseVisualStyleBackColor = False
        Me.button129.Visible = False
        '
        'button85
        '
        Me.button85.AllowDoubleClick = False
        Me.button85.AllowEllipsis = False
        Me.button85.AllowRightClick = False
        Me.button85.AllowRightRepeat = False
        Me.button85.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button85.Checked = False
        Me.button85.CheckStatus = 0
        Me.button85.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button85.DisabledImage = Nothing
        Me.button85.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button85.HoverImage = Nothing
        Me.button85.ImageOff = Nothing
        Me.button85.Index = 0
        Me.button85.Location = New System.Drawing.Point(368, 168)
        Me.button85.Name = "button85"
        Me.button85.PixelAlign = 0
        Me.button85.Size = New System.Drawing.Size(32, 24)
        Me.button85.TabIndex = 84
        Me.button85.Text = "1"
        Me.button85.UseVisualStyleBackColor = False
        Me.button85.Visible = False
        '
        'button128
        '
        Me.button128.AllowDoubleClick = False
        Me.button128.AllowEllipsis = False
        Me.button128.AllowRightClick = False
        Me.button128.AllowRightRepeat = False
        Me.button128.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button128.Checked = False
        Me.button128.CheckStatus = 0
        Me.button128.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button128.DisabledImage = Nothing
        Me.button128.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button128.HoverImage = Nothing
        Me.button128.ImageOff = Nothing
        Me.button128.Index = 0
        Me.button128.Location = New System.Drawing.Point(288, 264)
        Me.button128.Name = "button128"
        Me.button128.PixelAlign = 0
        Me.button128.Size = New System.Drawing.Size(32, 24)
        Me.button128.TabIndex = 127
        Me.button128.Text = "1"
        Me.button128.UseVisualStyleBackColor = False
        Me.button128.Visible = False
        '
        'button86
        '
        Me.button86.AllowDoubleClick = False
        Me.button86.AllowEllipsis = False
        Me.button86.AllowRightClick = False
        Me.button86.AllowRightRepeat = False
        Me.button86.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button86.Checked = False
        Me.button86.CheckStatus = 0
        Me.button86.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button86.DisabledImage = Nothing
        Me.button86.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button86.HoverImage = Nothing
        Me.button86.ImageOff = Nothing
        Me.button86.Index = 0
        Me.button86.Location = New System.Drawing.Point(408, 168)
        Me.button86.Name = "button86"
        Me.button86.PixelAlign = 0
        Me.button86.Size = New System.Drawing.Size(32, 24)
        Me.button86.TabIndex = 85
        Me.button86.Text = "1"
        Me.button86.UseVisualStyleBackColor = False
        Me.button86.Visible = False
        '
        'button127
        '
        Me.button127.AllowDoubleClick = False
        Me.button127.AllowEllipsis = False
        Me.button127.AllowRightClick = False
        Me.button127.AllowRightRepeat = False
        Me.button127.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button127.Checked = False
        Me.button127.CheckStatus = 0
        Me.button127.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button127.DisabledImage = Nothing
        Me.button127.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button127.HoverImage = Nothing
        Me.button127.ImageOff = Nothing
        Me.button127.Index = 0
        Me.button127.Location = New System.Drawing.Point(248, 264)
        Me.button127.Name = "button127"
        Me.button127.PixelAlign = 0
        Me.button127.Size = New System.Drawing.Size(32, 24)
        Me.button127.TabIndex = 126
        Me.button127.Text = "1"
        Me.button127.UseVisualStyleBackColor = False
        Me.button127.Visible = False
        '
        'button87
        '
        Me.button87.AllowDoubleClick = False
        Me.button87.AllowEllipsis = False
        Me.button87.AllowRightClick = False
        Me.button87.AllowRightRepeat = False
        Me.button87.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button87.Checked = False
        Me.button87.CheckStatus = 0
        Me.button87.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button87.DisabledImage = Nothing
        Me.button87.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button87.HoverImage = Nothing
        Me.button87.ImageOff = Nothing
        Me.button87.Index = 0
        Me.button87.Location = New System.Drawing.Point(448, 168)
        Me.button87.Name = "button87"
        Me.button87.PixelAlign = 0
        Me.button87.Size = New System.Drawing.Size(32, 24)
        Me.button87.TabIndex = 86
        Me.button87.Text = "1"
        Me.button87.UseVisualStyleBackColor = False
        Me.button87.Visible = False
        '
        'button126
        '
        Me.button126.AllowDoubleClick = False
        Me.button126.AllowEllipsis = False
        Me.button126.AllowRightClick = False
        Me.button126.AllowRightRepeat = False
        Me.button126.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button126.Checked = False
        Me.button126.CheckStatus = 0
        Me.button126.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button126.DisabledImage = Nothing
        Me.button126.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button126.HoverImage = Nothing
        Me.button126.ImageOff = Nothing
        Me.button126.Index = 0
        Me.button126.Location = New System.Drawing.Point(208, 264)
        Me.button126.Name = "button126"
        Me.button126.PixelAlign = 0
        Me.button126.Size = New System.Drawing.Size(32, 24)
        Me.button126.TabIndex = 125
        Me.button126.Text = "1"
        Me.button126.UseVisualStyleBackColor = False
        Me.button126.Visible = False
        '
        'button88
        '
        Me.button88.AllowDoubleClick = False
        Me.button88.AllowEllipsis = False
        Me.button88.AllowRightClick = False
        Me.button88.AllowRightRepeat = False
        Me.button88.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button88.Checked = False
        Me.button88.CheckStatus = 0
        Me.button88.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button88.DisabledImage = Nothing
        Me.button88.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button88.HoverImage = Nothing
        Me.button88.ImageOff = Nothing
        Me.button88.Index = 0
        Me.button88.Location = New System.Drawing.Point(488, 168)
        Me.button88.Name = "button88"
        Me.button88.PixelAlign = 0
        Me.button88.Size = New System.Drawing.Size(32, 24)
        Me.button88.TabIndex = 87
        Me.button88.Text = "1"
        Me.button88.UseVisualStyleBackColor = False
        Me.button88.Visible = False
        '
        'button125
        '
        Me.button125.AllowDoubleClick = False
        Me.button125.AllowEllipsis = False
        Me.button125.AllowRightClick = False
        Me.button125.AllowRightRepeat = False
        Me.button125.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button125.Checked = False
        Me.button125.CheckStatus = 0
        Me.button125.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button125.DisabledImage = Nothing
        Me.button125.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button125.HoverImage = Nothing
        Me.button125.ImageOff = Nothing
        Me.button125.Index = 0
        Me.button125.Location = New System.Drawing.Point(168, 264)
        Me.button125.Name = "button125"
        Me.button125.PixelAlign = 0
        Me.button125.Size = New System.Drawing.Size(32, 24)
        Me.button125.TabIndex = 124
        Me.button125.Text = "1"
        Me.button125.UseVisualStyleBackColor = False
        Me.button125.Visible = False
        '
        'button89
        '
        Me.button89.AllowDoubleClick = False
        Me.button89.AllowEllipsis = False
        Me.button89.AllowRightClick = False
        Me.button89.AllowRightRepeat = False
        Me.button89.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button89.Checked = False
        Me.button89.CheckStatus = 0
        Me.button89.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button89.DisabledImage = Nothing
        Me.button89.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button89.HoverImage = Nothing
        Me.button89.ImageOff = Nothing
        Me.button89.Index = 0
        Me.button89.Location = New System.Drawing.Point(528, 168)
        Me.button89.Name = "button89"
        Me.button89.PixelAlign = 0
        Me.button89.Size = New System.Drawing.Size(32, 24)
        Me.button89.TabIndex = 88
        Me.button89.Text = "1"
        Me.button89.UseVisualStyleBackColor = False
        Me.button89.Visible = False
        '
        'button124
        '
        Me.button124.AllowDoubleClick = False
        Me.button124.AllowEllipsis = False
        Me.button124.AllowRightClick = False
        Me.button124.AllowRightRepeat = False
        Me.button124.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button124.Checked = False
        Me.button124.CheckStatus = 0
        Me.button124.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button124.DisabledImage = Nothing
        Me.button124.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button124.HoverImage = Nothing
        Me.button124.ImageOff = Nothing
        Me.button124.Index = 0
        Me.button124.Location = New System.Drawing.Point(128, 264)
        Me.button124.Name = "button124"
        Me.button124.PixelAlign = 0
        Me.button124.Size = New System.Drawing.Size(32, 24)
        Me.button124.TabIndex = 123
        Me.button124.Text = "1"
        Me.button124.UseVisualStyleBackColor = False
        Me.button124.Visible = False
        '
        'button90
        '
        Me.button90.AllowDoubleClick = False
        Me.button90.AllowEllipsis = False
        Me.button90.AllowRightClick = False
        Me.button90.AllowRightRepeat = False
        Me.button90.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button90.Checked = False
        Me.button90.CheckStatus = 0
        Me.button90.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button90.DisabledImage = Nothing
        Me.button90.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button90.HoverImage = Nothing
        Me.button90.ImageOff = Nothing
        Me.button90.Index = 0
        Me.button90.Location = New System.Drawing.Point(568, 168)
        Me.button90.Name = "button90"
        Me.button90.PixelAlign = 0
        Me.button90.Size = New System.Drawing.Size(32, 24)
        Me.button90.TabIndex = 89
        Me.button90.Text = "1"
        Me.button90.UseVisualStyleBackColor = False
        Me.button90.Visible = False
        '
        'button123
        '
        Me.button123.AllowDoubleClick = False
        Me.button123.AllowEllipsis = False
        Me.button123.AllowRightClick = False
        Me.button123.AllowRightRepeat = False
        Me.button123.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button123.Checked = False
        Me.button123.CheckStatus = 0
        Me.button123.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button123.DisabledImage = Nothing
        Me.button123.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button123.HoverImage = Nothing
        Me.button123.ImageOff = Nothing
        Me.button123.Index = 0
        Me.button123.Location = New System.Drawing.Point(88, 264)
        Me.button123.Name = "button123"
        Me.button123.PixelAlign = 0
        Me.button123.Size = New System.Drawing.Size(32, 24)
        Me.button123.TabIndex = 122
        Me.button123.Text = "1"
        Me.button123.UseVisualStyleBackColor = False
        Me.button123.Visible = False
        '
        'button91
        '
        Me.button91.AllowDoubleClick = False
        Me.button91.AllowEllipsis = False
        Me.button91.AllowRightClick = False
        Me.button91.AllowRightRepeat = False
        Me.button91.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button91.Checked = False
        Me.button91.CheckStatus = 0
        Me.button91.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button91.DisabledImage = Nothing
        Me.button91.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button91.HoverImage = Nothing
        Me.button91.ImageOff = Nothing
        Me.button91.Index = 0
        Me.button91.Location = New System.Drawing.Point(8, 200)
        Me.button91.Name = "button91"
        Me.button91.PixelAlign = 0
        Me.button91.Size = New System.Drawing.Size(32, 24)
        Me.button91.TabIndex = 90
        Me.button91.Text = "1"
        Me.button91.UseVisualStyleBackColor = False
        Me.button91.Visible = False
        '
        'button122
        '
        Me.button122.AllowDoubleClick = False
        Me.button122.AllowEllipsis = False
        Me.button122.AllowRightClick = False
        Me.button122.AllowRightRepeat = False
        Me.button122.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button122.Checked = False
        Me.button122.CheckStatus = 0
        Me.button122.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button122.DisabledImage = Nothing
        Me.button122.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button122.HoverImage = Nothing
        Me.button122.ImageOff = Nothing
        Me.button122.Index = 0
        Me.button122.Location = New System.Drawing.Point(48, 264)
        Me.button122.Name = "button122"
        Me.button122.PixelAlign = 0
        Me.button122.Size = New System.Drawing.Size(32, 24)
        Me.button122.TabIndex = 121
        Me.button122.Text = "1"
        Me.button122.UseVisualStyleBackColor = False
        Me.button122.Visible = False
        '
        'button92
        '
        Me.button92.AllowDoubleClick = False
        Me.button92.AllowEllipsis = False
        Me.button92.AllowRightClick = False
        Me.button92.AllowRightRepeat = False
        Me.button92.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button92.Checked = False
        Me.button92.CheckStatus = 0
        Me.button92.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button92.DisabledImage = Nothing
        Me.button92.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button92.HoverImage = Nothing
        Me.button92.ImageOff = Nothing
        Me.button92.Index = 0
        Me.button92.Location = New System.Drawing.Point(48, 200)
        Me.button92.Name = "button92"
        Me.button92.PixelAlign = 0
        Me.button92.Size = New System.Drawing.Size(32, 24)
        Me.button92.TabIndex = 91
        Me.button92.Text = "1"
        Me.button92.UseVisualStyleBackColor = False
        Me.button92.Visible = False
        '
        'button121
        '
        Me.button121.AllowDoubleClick = False
        Me.button121.AllowEllipsis = False
        Me.button121.AllowRightClick = False
        Me.button121.AllowRightRepeat = False
        Me.button121.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button121.Checked = False
        Me.button121.CheckStatus = 0
        Me.button121.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button121.DisabledImage = Nothing
        Me.button121.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button121.HoverImage = Nothing
        Me.button121.ImageOff = Nothing
        Me.button121.Index = 0
        Me.button121.Location = New System.Drawing.Point(8, 264)
        Me.button121.Name = "button121"
        Me.button121.PixelAlign = 0
        Me.button121.Size = New System.Drawing.Size(32, 24)
        Me.button121.TabIndex = 120
        Me.button121.Text = "1"
        Me.button121.UseVisualStyleBackColor = False
        Me.button121.Visible = False
        '
        'button93
        '
        Me.button93.AllowDoubleClick = False
        Me.button93.AllowEllipsis = False
        Me.button93.AllowRightClick = False
        Me.button93.AllowRightRepeat = False
        Me.button93.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyleEnum.None
        Me.button93.Checked = False
        Me.button93.CheckStatus = 0
        Me.button93.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button93.DisabledImage = Nothing
        Me.button93.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button93.HoverImage = Nothing
        Me.button93.ImageOff = Nothing
        Me.button93.Index = 0
        Me.button93.Location = New System.Drawing.Point(88, 200)
        Me.button93.Name = "button93"
        Me.button93.PixelAlign = 0
        Me.button93.Size = New System.Drawing.Size(32, 24)
        Me.button93.TabIndex = 92
        Me.button93.Text = "1"
    End Sub
End Class
