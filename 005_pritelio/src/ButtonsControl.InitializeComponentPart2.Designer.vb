Partial Class ButtonsControl
  Inherits telmevia.SkinUserControl

  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponentPart2()
    '
    'button199
    '
    Me.button199.ImageOff = Nothing
    Me.button199.Index = 0
    Me.button199.Location = New System.Drawing.Point(128, 424)
    Me.button199.Name = "button199"
    Me.button199.PixelAlign = 0
    Me.button199.Size = New System.Drawing.Size(32, 24)
    Me.button199.TabIndex = 198
    Me.button199.Text = "1"
    Me.button199.UseVisualStyleBackColor = False
    Me.button199.Visible = False
    '
    'button15
    '
    Me.button15.AllowDoubleClick = False
    Me.button15.AllowEllipsis = False
    Me.button15.AllowRightClick = False
    Me.button15.AllowRightRepeat = False
    Me.button15.CheckBoxStyle = 0
    Me.button15.Checked = False
    Me.button15.CheckStatus = 0
    Me.button15.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button15.DisabledImage = Nothing
    Me.button15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button15.HoverImage = Nothing
    Me.button15.ImageOff = Nothing
    Me.button15.Index = 0
    Me.button15.Location = New System.Drawing.Point(568, 8)
    Me.button15.Name = "button15"
    Me.button15.PixelAlign = 0
    Me.button15.Size = New System.Drawing.Size(32, 24)
    Me.button15.TabIndex = MAXROWS
    Me.button15.Text = "1"
    Me.button15.UseVisualStyleBackColor = False
    Me.button15.Visible = False
    '
    'button198
    '
    Me.button198.AllowDoubleClick = False
    Me.button198.AllowEllipsis = False
    Me.button198.AllowRightClick = False
    Me.button198.AllowRightRepeat = False
    Me.button198.CheckBoxStyle = 0
    Me.button198.Checked = False
    Me.button198.CheckStatus = 0
    Me.button198.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button198.DisabledImage = Nothing
    Me.button198.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button198.HoverImage = Nothing
    Me.button198.ImageOff = Nothing
    Me.button198.Index = 0
    Me.button198.Location = New System.Drawing.Point(88, 424)
    Me.button198.Name = "button198"
    Me.button198.PixelAlign = 0
    Me.button198.Size = New System.Drawing.Size(32, 24)
    Me.button198.TabIndex = 197
    Me.button198.Text = "1"
    Me.button198.UseVisualStyleBackColor = False
    Me.button198.Visible = False
    '
    'button16
    '
    Me.button16.AllowDoubleClick = False
    Me.button16.AllowEllipsis = False
    Me.button16.AllowRightClick = False
    Me.button16.AllowRightRepeat = False
    Me.button16.CheckBoxStyle = 0
    Me.button16.Checked = False
    Me.button16.CheckStatus = 0
    Me.button16.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button16.DisabledImage = Nothing
    Me.button16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button16.HoverImage = Nothing
    Me.button16.ImageOff = Nothing
    Me.button16.Index = 0
    Me.button16.Location = New System.Drawing.Point(8, 40)
    Me.button16.Name = "button16"
    Me.button16.PixelAlign = 0
    Me.button16.Size = New System.Drawing.Size(32, 24)
    Me.button16.TabIndex = MAXCOLUMNS
    Me.button16.Text = "1"
    Me.button16.UseVisualStyleBackColor = False
    Me.button16.Visible = False
    '
    'button197
    '
    Me.button197.AllowDoubleClick = False
    Me.button197.AllowEllipsis = False
    Me.button197.AllowRightClick = False
    Me.button197.AllowRightRepeat = False
    Me.button197.CheckBoxStyle = 0
    Me.button197.Checked = False
    Me.button197.CheckStatus = 0
    Me.button197.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button197.DisabledImage = Nothing
    Me.button197.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button197.HoverImage = Nothing
    Me.button197.ImageOff = Nothing
    Me.button197.Index = 0
    Me.button197.Location = New System.Drawing.Point(48, 424)
    Me.button197.Name = "button197"
    Me.button197.PixelAlign = 0
    Me.button197.Size = New System.Drawing.Size(32, 24)
    Me.button197.TabIndex = 196
    Me.button197.Text = "1"
    Me.button197.UseVisualStyleBackColor = False
    Me.button197.Visible = False
    '
    'button17
    '
    Me.button17.AllowDoubleClick = False
    Me.button17.AllowEllipsis = False
    Me.button17.AllowRightClick = False
    Me.button17.AllowRightRepeat = False
    Me.button17.CheckBoxStyle = 0
    Me.button17.Checked = False
    Me.button17.CheckStatus = 0
    Me.button17.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button17.DisabledImage = Nothing
    Me.button17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button17.HoverImage = Nothing
    Me.button17.ImageOff = Nothing
    Me.button17.Index = 0
    Me.button17.Location = New System.Drawing.Point(48, 40)
    Me.button17.Name = "button17"
    Me.button17.PixelAlign = 0
    Me.button17.Size = New System.Drawing.Size(32, 24)
    Me.button17.TabIndex = 16
    Me.button17.Text = "1"
    Me.button17.UseVisualStyleBackColor = False
    Me.button17.Visible = False
    '
    'button196
    '
    Me.button196.AllowDoubleClick = False
    Me.button196.AllowEllipsis = False
    Me.button196.AllowRightClick = False
    Me.button196.AllowRightRepeat = False
    Me.button196.CheckBoxStyle = 0
    Me.button196.Checked = False
    Me.button196.CheckStatus = 0
    Me.button196.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button196.DisabledImage = Nothing
    Me.button196.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button196.HoverImage = Nothing
    Me.button196.ImageOff = Nothing
    Me.button196.Index = 0
    Me.button196.Location = New System.Drawing.Point(8, 424)
    Me.button196.Name = "button196"
    Me.button196.PixelAlign = 0
    Me.button196.Size = New System.Drawing.Size(32, 24)
    Me.button196.TabIndex = 195
    Me.button196.Text = "1"
    Me.button196.UseVisualStyleBackColor = False
    Me.button196.Visible = False
    '
    'button18
    '
    Me.button18.AllowDoubleClick = False
    Me.button18.AllowEllipsis = False
    Me.button18.AllowRightClick = False
    Me.button18.AllowRightRepeat = False
    Me.button18.CheckBoxStyle = 0
    Me.button18.Checked = False
    Me.button18.CheckStatus = 0
    Me.button18.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button18.DisabledImage = Nothing
    Me.button18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button18.HoverImage = Nothing
    Me.button18.ImageOff = Nothing
    Me.button18.Index = 0
    Me.button18.Location = New System.Drawing.Point(88, 40)
    Me.button18.Name = "button18"
    Me.button18.PixelAlign = 0
    Me.button18.Size = New System.Drawing.Size(32, 24)
    Me.button18.TabIndex = 17
    Me.button18.Text = "1"
    Me.button18.UseVisualStyleBackColor = False
    Me.button18.Visible = False
    '
    'button195
    '
    Me.button195.AllowDoubleClick = False
    Me.button195.AllowEllipsis = False
    Me.button195.AllowRightClick = False
    Me.button195.AllowRightRepeat = False
    Me.button195.CheckBoxStyle = 0
    Me.button195.Checked = False
    Me.button195.CheckStatus = 0
    Me.button195.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button195.DisabledImage = Nothing
    Me.button195.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button195.HoverImage = Nothing
    Me.button195.ImageOff = Nothing
    Me.button195.Index = 0
    Me.button195.Location = New System.Drawing.Point(568, 392)
    Me.button195.Name = "button195"
    Me.button195.PixelAlign = 0
    Me.button195.Size = New System.Drawing.Size(32, 24)
    Me.button195.TabIndex = 194
    Me.button195.Text = "1"
    Me.button195.UseVisualStyleBackColor = False
    Me.button195.Visible = False
    '
    'button19
    '
    Me.button19.AllowDoubleClick = False
    Me.button19.AllowEllipsis = False
    Me.button19.AllowRightClick = False
    Me.button19.AllowRightRepeat = False
    Me.button19.CheckBoxStyle = 0
    Me.button19.Checked = False
    Me.button19.CheckStatus = 0
    Me.button19.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button19.DisabledImage = Nothing
    Me.button19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button19.HoverImage = Nothing
    Me.button19.ImageOff = Nothing
    Me.button19.Index = 0
    Me.button19.Location = New System.Drawing.Point(128, 40)
    Me.button19.Name = "button19"
    Me.button19.PixelAlign = 0
    Me.button19.Size = New System.Drawing.Size(32, 24)
    Me.button19.TabIndex = 18
    Me.button19.Text = "1"
    Me.button19.UseVisualStyleBackColor = False
    Me.button19.Visible = False
    '
    'button194
    '
    Me.button194.AllowDoubleClick = False
    Me.button194.AllowEllipsis = False
    Me.button194.AllowRightClick = False
    Me.button194.AllowRightRepeat = False
    Me.button194.CheckBoxStyle = 0
    Me.button194.Checked = False
    Me.button194.CheckStatus = 0
    Me.button194.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button194.DisabledImage = Nothing
    Me.button194.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button194.HoverImage = Nothing
    Me.button194.ImageOff = Nothing
    Me.button194.Index = 0
    Me.button194.Location = New System.Drawing.Point(528, 392)
    Me.button194.Name = "button194"
    Me.button194.PixelAlign = 0
    Me.button194.Size = New System.Drawing.Size(32, 24)
    Me.button194.TabIndex = 193
    Me.button194.Text = "1"
    Me.button194.UseVisualStyleBackColor = False
    Me.button194.Visible = False
    '
    'button20
    '
    Me.button20.AllowDoubleClick = False
    Me.button20.AllowEllipsis = False
    Me.button20.AllowRightClick = False
    Me.button20.AllowRightRepeat = False
    Me.button20.CheckBoxStyle = 0
    Me.button20.Checked = False
    Me.button20.CheckStatus = 0
    Me.button20.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button20.DisabledImage = Nothing
    Me.button20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button20.HoverImage = Nothing
    Me.button20.ImageOff = Nothing
    Me.button20.Index = 0
    Me.button20.Location = New System.Drawing.Point(168, 40)
    Me.button20.Name = "button20"
    Me.button20.PixelAlign = 0
    Me.button20.Size = New System.Drawing.Size(32, 24)
    Me.button20.TabIndex = 19
    Me.button20.Text = "1"
    Me.button20.UseVisualStyleBackColor = False
    Me.button20.Visible = False
    '
    'button193
    '
    Me.button193.AllowDoubleClick = False
    Me.button193.AllowEllipsis = False
    Me.button193.AllowRightClick = False
    Me.button193.AllowRightRepeat = False
    Me.button193.CheckBoxStyle = 0
    Me.button193.Checked = False
    Me.button193.CheckStatus = 0
    Me.button193.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button193.DisabledImage = Nothing
    Me.button193.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button193.HoverImage = Nothing
    Me.button193.ImageOff = Nothing
    Me.button193.Index = 0
    Me.button193.Location = New System.Drawing.Point(488, 392)
    Me.button193.Name = "button193"
    Me.button193.PixelAlign = 0
    Me.button193.Size = New System.Drawing.Size(32, 24)
    Me.button193.TabIndex = 192
    Me.button193.Text = "1"
    Me.button193.UseVisualStyleBackColor = False
    Me.button193.Visible = False
    '
    'button21
    '
    Me.button21.AllowDoubleClick = False
    Me.button21.AllowEllipsis = False
    Me.button21.AllowRightClick = False
    Me.button21.AllowRightRepeat = False
    Me.button21.CheckBoxStyle = 0
    Me.button21.Checked = False
    Me.button21.CheckStatus = 0
    Me.button21.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button21.DisabledImage = Nothing
    Me.button21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button21.HoverImage = Nothing
    Me.button21.ImageOff = Nothing
    Me.button21.Index = 0
    Me.button21.Location = New System.Drawing.Point(208, 40)
    Me.button21.Name = "button21"
    Me.button21.PixelAlign = 0
    Me.button21.Size = New System.Drawing.Size(32, 24)
    Me.button21.TabIndex = 20
    Me.button21.Text = "1"
    Me.button21.UseVisualStyleBackColor = False
    Me.button21.Visible = False
    '
    'button192
    '
    Me.button192.AllowDoubleClick = False
    Me.button192.AllowEllipsis = False
    Me.button192.AllowRightClick = False
    Me.button192.AllowRightRepeat = False
    Me.button192.CheckBoxStyle = 0
    Me.button192.Checked = False
    Me.button192.CheckStatus = 0
    Me.button192.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button192.DisabledImage = Nothing
    Me.button192.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button192.HoverImage = Nothing
    Me.button192.ImageOff = Nothing
    Me.button192.Index = 0
    Me.button192.Location = New System.Drawing.Point(448, 392)
    Me.button192.Name = "button192"
    Me.button192.PixelAlign = 0
    Me.button192.Size = New System.Drawing.Size(32, 24)
    Me.button192.TabIndex = 191
    Me.button192.Text = "1"
    Me.button192.UseVisualStyleBackColor = False
    Me.button192.Visible = False
    '
    'button22
    '
    Me.button22.AllowDoubleClick = False
    Me.button22.AllowEllipsis = False
    Me.button22.AllowRightClick = False
    Me.button22.AllowRightRepeat = False
    Me.button22.CheckBoxStyle = 0
    Me.button22.Checked = False
    Me.button22.CheckStatus = 0
    Me.button22.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button22.DisabledImage = Nothing
    Me.button22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button22.HoverImage = Nothing
    Me.button22.ImageOff = Nothing
    Me.button22.Index = 0
    Me.button22.Location = New System.Drawing.Point(248, 40)
    Me.button22.Name = "button22"
    Me.button22.PixelAlign = 0
    Me.button22.Size = New System.Drawing.Size(32, 24)
    Me.button22.TabIndex = 21
    Me.button22.Text = "1"
    Me.button22.UseVisualStyleBackColor = False
    Me.button22.Visible = False
    '
    'button191
    '
    Me.button191.AllowDoubleClick = False
    Me.button191.AllowEllipsis = False
    Me.button191.AllowRightClick = False
    Me.button191.AllowRightRepeat = False
    Me.button191.CheckBoxStyle = 0
    Me.button191.Checked = False
    Me.button191.CheckStatus = 0
    Me.button191.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button191.DisabledImage = Nothing
    Me.button191.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button191.HoverImage = Nothing
    Me.button191.ImageOff = Nothing
    Me.button191.Index = 0
    Me.button191.Location = New System.Drawing.Point(408, 392)
    Me.button191.Name = "button191"
    Me.button191.PixelAlign = 0
    Me.button191.Size = New System.Drawing.Size(32, 24)
    Me.button191.TabIndex = 190
    Me.button191.Text = "1"
    Me.button191.UseVisualStyleBackColor = False
    Me.button191.Visible = False
    '
    'button23
    '
    Me.button23.AllowDoubleClick = False
    Me.button23.AllowEllipsis = False
    Me.button23.AllowRightClick = False
    Me.button23.AllowRightRepeat = False
    Me.button23.CheckBoxStyle = 0
    Me.button23.Checked = False
    Me.button23.CheckStatus = 0
    Me.button23.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button23.DisabledImage = Nothing
    Me.button23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button23.HoverImage = Nothing
    Me.button23.ImageOff = Nothing
    Me.button23.Index = 0
    Me.button23.Location = New System.Drawing.Point(288, 40)
    Me.button23.Name = "button23"
    Me.button23.PixelAlign = 0
    Me.button23.Size = New System.Drawing.Size(32, 24)
    Me.button23.TabIndex = 22
    Me.button23.Text = "1"
    Me.button23.UseVisualStyleBackColor = False
    Me.button23.Visible = False
    '
    'button190
    '
    Me.button190.AllowDoubleClick = False
    Me.button190.AllowEllipsis = False
    Me.button190.AllowRightClick = False
    Me.button190.AllowRightRepeat = False
    Me.button190.CheckBoxStyle = 0
    Me.button190.Checked = False
    Me.button190.CheckStatus = 0
    Me.button190.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button190.DisabledImage = Nothing
    Me.button190.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button190.HoverImage = Nothing
    Me.button190.ImageOff = Nothing
    Me.button190.Index = 0
    Me.button190.Location = New System.Drawing.Point(368, 392)
    Me.button190.Name = "button190"
    Me.button190.PixelAlign = 0
    Me.button190.Size = New System.Drawing.Size(32, 24)
    Me.button190.TabIndex = 189
    Me.button190.Text = "1"
    Me.button190.UseVisualStyleBackColor = False
    Me.button190.Visible = False
    '
    'button24
    '
    Me.button24.AllowDoubleClick = False
    Me.button24.AllowEllipsis = False
    Me.button24.AllowRightClick = False
    Me.button24.AllowRightRepeat = False
    Me.button24.CheckBoxStyle = 0
    Me.button24.Checked = False
    Me.button24.CheckStatus = 0
    Me.button24.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button24.DisabledImage = Nothing
    Me.button24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button24.HoverImage = Nothing
    Me.button24.ImageOff = Nothing
    Me.button24.Index = 0
    Me.button24.Location = New System.Drawing.Point(328, 40)
    Me.button24.Name = "button24"
    Me.button24.PixelAlign = 0
    Me.button24.Size = New System.Drawing.Size(32, 24)
    Me.button24.TabIndex = 23
    Me.button24.Text = "1"
    Me.button24.UseVisualStyleBackColor = False
    Me.button24.Visible = False
    '
    'button189
    '
    Me.button189.AllowDoubleClick = False
    Me.button189.AllowEllipsis = False
    Me.button189.AllowRightClick = False
    Me.button189.AllowRightRepeat = False
    Me.button189.CheckBoxStyle = 0
    Me.button189.Checked = False
    Me.button189.CheckStatus = 0
    Me.button189.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button189.DisabledImage = Nothing
    Me.button189.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button189.HoverImage = Nothing
    Me.button189.ImageOff = Nothing
    Me.button189.Index = 0
    Me.button189.Location = New System.Drawing.Point(328, 392)
    Me.button189.Name = "button189"
    Me.button189.PixelAlign = 0
    Me.button189.Size = New System.Drawing.Size(32, 24)
    Me.button189.TabIndex = 188
    Me.button189.Text = "1"
    Me.button189.UseVisualStyleBackColor = False
    Me.button189.Visible = False
    '
    'button25
    '
    Me.button25.AllowDoubleClick = False
    Me.button25.AllowEllipsis = False
    Me.button25.AllowRightClick = False
    Me.button25.AllowRightRepeat = False
    Me.button25.CheckBoxStyle = 0
    Me.button25.Checked = False
    Me.button25.CheckStatus = 0
    Me.button25.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button25.DisabledImage = Nothing
    Me.button25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button25.HoverImage = Nothing
    Me.button25.ImageOff = Nothing
    Me.button25.Index = 0
    Me.button25.Location = New System.Drawing.Point(368, 40)
    Me.button25.Name = "button25"
    Me.button25.PixelAlign = 0
    Me.button25.Size = New System.Drawing.Size(32, 24)
    Me.button25.TabIndex = 24
    Me.button25.Text = "1"
    Me.button25.UseVisualStyleBackColor = False
    Me.button25.Visible = False
    '
    'button188
    '
    Me.button188.AllowDoubleClick = False
    Me.button188.AllowEllipsis = False
    Me.button188.AllowRightClick = False
    Me.button188.AllowRightRepeat = False
    Me.button188.CheckBoxStyle = 0
    Me.button188.Checked = False
    Me.button188.CheckStatus = 0
    Me.button188.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button188.DisabledImage = Nothing
    Me.button188.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button188.HoverImage = Nothing
    Me.button188.ImageOff = Nothing
    Me.button188.Index = 0
    Me.button188.Location = New System.Drawing.Point(288, 392)
    Me.button188.Name = "button188"
    Me.button188.PixelAlign = 0
    Me.button188.Size = New System.Drawing.Size(32, 24)
    Me.button188.TabIndex = 187
    Me.button188.Text = "1"
    Me.button188.UseVisualStyleBackColor = False
    Me.button188.Visible = False
    '
    'button26
    '
    Me.button26.AllowDoubleClick = False
    Me.button26.AllowEllipsis = False
    Me.button26.AllowRightClick = False
    Me.button26.AllowRightRepeat = False
    Me.button26.CheckBoxStyle = 0
    Me.button26.Checked = False
    Me.button26.CheckStatus = 0
    Me.button26.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button26.DisabledImage = Nothing
    Me.button26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button26.HoverImage = Nothing
    Me.button26.ImageOff = Nothing
    Me.button26.Index = 0
    Me.button26.Location = New System.Drawing.Point(408, 40)
    Me.button26.Name = "button26"
    Me.button26.PixelAlign = 0
    Me.button26.Size = New System.Drawing.Size(32, 24)
    Me.button26.TabIndex = 25
    Me.button26.Text = "1"
    Me.button26.UseVisualStyleBackColor = False
    Me.button26.Visible = False
    '
    'button187
    '
    Me.button187.AllowDoubleClick = False
    Me.button187.AllowEllipsis = False
    Me.button187.AllowRightClick = False
    Me.button187.AllowRightRepeat = False
    Me.button187.CheckBoxStyle = 0
    Me.button187.Checked = False
    Me.button187.CheckStatus = 0
    Me.button187.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button187.DisabledImage = Nothing
    Me.button187.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button187.HoverImage = Nothing
    Me.button187.ImageOff = Nothing
    Me.button187.Index = 0
    Me.button187.Location = New System.Drawing.Point(248, 392)
    Me.button187.Name = "button187"
    Me.button187.PixelAlign = 0
    Me.button187.Size = New System.Drawing.Size(32, 24)
    Me.button187.TabIndex = 186
    Me.button187.Text = "1"
    Me.button187.UseVisualStyleBackColor = False
    Me.button187.Visible = False
    '
    'button27
    '
    Me.button27.AllowDoubleClick = False
    Me.button27.AllowEllipsis = False
    Me.button27.AllowRightClick = False
    Me.button27.AllowRightRepeat = False
    Me.button27.CheckBoxStyle = 0
    Me.button27.Checked = False
    Me.button27.CheckStatus = 0
    Me.button27.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button27.DisabledImage = Nothing
    Me.button27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button27.HoverImage = Nothing
    Me.button27.ImageOff = Nothing
    Me.button27.Index = 0
    Me.button27.Location = New System.Drawing.Point(448, 40)
    Me.button27.Name = "button27"
    Me.button27.PixelAlign = 0
    Me.button27.Size = New System.Drawing.Size(32, 24)
    Me.button27.TabIndex = 26
    Me.button27.Text = "1"
    Me.button27.UseVisualStyleBackColor = False
    Me.button27.Visible = False
    '
    'button186
    '
    Me.button186.AllowDoubleClick = False
    Me.button186.AllowEllipsis = False
    Me.button186.AllowRightClick = False
    Me.button186.AllowRightRepeat = False
    Me.button186.CheckBoxStyle = 0
    Me.button186.Checked = False
    Me.button186.CheckStatus = 0
    Me.button186.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button186.DisabledImage = Nothing
    Me.button186.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button186.HoverImage = Nothing
    Me.button186.ImageOff = Nothing
    Me.button186.Index = 0
    Me.button186.Location = New System.Drawing.Point(208, 392)
    Me.button186.Name = "button186"
    Me.button186.PixelAlign = 0
    Me.button186.Size = New System.Drawing.Size(32, 24)
    Me.button186.TabIndex = 185
    Me.button186.Text = "1"
    Me.button186.UseVisualStyleBackColor = False
    Me.button186.Visible = False
    '
    'button28
    '
    Me.button28.AllowDoubleClick = False
    Me.button28.AllowEllipsis = False
    Me.button28.AllowRightClick = False
    Me.button28.AllowRightRepeat = False
    Me.button28.CheckBoxStyle = 0
    Me.button28.Checked = False
    Me.button28.CheckStatus = 0
    Me.button28.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button28.DisabledImage = Nothing
    Me.button28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button28.HoverImage = Nothing
    Me.button28.ImageOff = Nothing
    Me.button28.Index = 0
    Me.button28.Location = New System.Drawing.Point(488, 40)
    Me.button28.Name = "button28"
    Me.button28.PixelAlign = 0
    Me.button28.Size = New System.Drawing.Size(32, 24)
    Me.button28.TabIndex = 27
    Me.button28.Text = "1"
    Me.button28.UseVisualStyleBackColor = False
    Me.button28.Visible = False
    '
    'button185
    '
    Me.button185.AllowDoubleClick = False
    Me.button185.AllowEllipsis = False
    Me.button185.AllowRightClick = False
    Me.button185.AllowRightRepeat = False
    Me.button185.CheckBoxStyle = 0
    Me.button185.Checked = False
    Me.button185.CheckStatus = 0
    Me.button185.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button185.DisabledImage = Nothing
    Me.button185.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button185.HoverImage = Nothing
    Me.button185.ImageOff = Nothing
    Me.button185.Index = 0
    Me.button185.Location = New System.Drawing.Point(168, 392)
    Me.button185.Name = "button185"
    Me.button185.PixelAlign = 0
    Me.button185.Size = New System.Drawing.Size(32, 24)
    Me.button185.TabIndex = 184
    Me.button185.Text = "1"
    Me.button185.UseVisualStyleBackColor = False
    Me.button185.Visible = False
    '
    'button29
    '
    Me.button29.AllowDoubleClick = False
    Me.button29.AllowEllipsis = False
    Me.button29.AllowRightClick = False
    Me.button29.AllowRightRepeat = False
    Me.button29.CheckBoxStyle = 0
    Me.button29.Checked = False
    Me.button29.CheckStatus = 0
    Me.button29.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button29.DisabledImage = Nothing
    Me.button29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button29.HoverImage = Nothing
    Me.button29.ImageOff = Nothing
    Me.button29.Index = 0
    Me.button29.Location = New System.Drawing.Point(528, 40)
    Me.button29.Name = "button29"
    Me.button29.PixelAlign = 0
    Me.button29.Size = New System.Drawing.Size(32, 24)
    Me.button29.TabIndex = 28
    Me.button29.Text = "1"
    Me.button29.UseVisualStyleBackColor = False
    Me.button29.Visible = False
    '
    'button184
    '
    Me.button184.AllowDoubleClick = False
    Me.button184.AllowEllipsis = False
    Me.button184.AllowRightClick = False
    Me.button184.AllowRightRepeat = False
    Me.button184.CheckBoxStyle = 0
    Me.button184.Checked = False
    Me.button184.CheckStatus = 0
    Me.button184.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button184.DisabledImage = Nothing
    Me.button184.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button184.HoverImage = Nothing
    Me.button184.ImageOff = Nothing
    Me.button184.Index = 0
    Me.button184.Location = New System.Drawing.Point(128, 392)
    Me.button184.Name = "button184"
    Me.button184.PixelAlign = 0
    Me.button184.Size = New System.Drawing.Size(32, 24)
    Me.button184.TabIndex = 183
    Me.button184.Text = "1"
    Me.button184.UseVisualStyleBackColor = False
    Me.button184.Visible = False
    '
    'button30
    '
    Me.button30.AllowDoubleClick = False
    Me.button30.AllowEllipsis = False
    Me.button30.AllowRightClick = False
    Me.button30.AllowRightRepeat = False
    Me.button30.CheckBoxStyle = 0
    Me.button30.Checked = False
    Me.button30.CheckStatus = 0
    Me.button30.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button30.DisabledImage = Nothing
    Me.button30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button30.HoverImage = Nothing
    Me.button30.ImageOff = Nothing
    Me.button30.Index = 0
    Me.button30.Location = New System.Drawing.Point(568, 40)
    Me.button30.Name = "button30"
    Me.button30.PixelAlign = 0
    Me.button30.Size = New System.Drawing.Size(32, 24)
    Me.button30.TabIndex = 29
    Me.button30.Text = "1"
    Me.button30.UseVisualStyleBackColor = False
    Me.button30.Visible = False
    '
    'button183
    '
    Me.button183.AllowDoubleClick = False
    Me.button183.AllowEllipsis = False
    Me.button183.AllowRightClick = False
    Me.button183.AllowRightRepeat = False
    Me.button183.CheckBoxStyle = 0
    Me.button183.Checked = False
    Me.button183.CheckStatus = 0
    Me.button183.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button183.DisabledImage = Nothing
    Me.button183.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button183.HoverImage = Nothing
    Me.button183.ImageOff = Nothing
    Me.button183.Index = 0
    Me.button183.Location = New System.Drawing.Point(88, 392)
    Me.button183.Name = "button183"
    Me.button183.PixelAlign = 0
    Me.button183.Size = New System.Drawing.Size(32, 24)
    Me.button183.TabIndex = 182
    Me.button183.Text = "1"
    Me.button183.UseVisualStyleBackColor = False
    Me.button183.Visible = False
    '
    'button31
    '
    Me.button31.AllowDoubleClick = False
    Me.button31.AllowEllipsis = False
    Me.button31.AllowRightClick = False
    Me.button31.AllowRightRepeat = False
    Me.button31.CheckBoxStyle = 0
    Me.button31.Checked = False
    Me.button31.CheckStatus = 0
    Me.button31.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button31.DisabledImage = Nothing
    Me.button31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button31.HoverImage = Nothing
    Me.button31.ImageOff = Nothing
    Me.button31.Index = 0
    Me.button31.Location = New System.Drawing.Point(8, 72)
    Me.button31.Name = "button31"
    Me.button31.PixelAlign = 0
    Me.button31.Size = New System.Drawing.Size(32, 24)
    Me.button31.TabIndex = 30
    Me.button31.Text = "1"
    Me.button31.UseVisualStyleBackColor = False
    Me.button31.Visible = False
    '
    'button182
    '
    Me.button182.AllowDoubleClick = False
    Me.button182.AllowEllipsis = False
    Me.button182.AllowRightClick = False
    Me.button182.AllowRightRepeat = False
    Me.button182.CheckBoxStyle = 0
    Me.button182.Checked = False
    Me.button182.CheckStatus = 0
    Me.button182.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button182.DisabledImage = Nothing
    Me.button182.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button182.HoverImage = Nothing
    Me.button182.ImageOff = Nothing
    Me.button182.Index = 0
    Me.button182.Location = New System.Drawing.Point(48, 392)
    Me.button182.Name = "button182"
    Me.button182.PixelAlign = 0
    Me.button182.Size = New System.Drawing.Size(32, 24)
    Me.button182.TabIndex = 181
    Me.button182.Text = "1"
    Me.button182.UseVisualStyleBackColor = False
    Me.button182.Visible = False
    '
    'button32
    '
    Me.button32.AllowDoubleClick = False
    Me.button32.AllowEllipsis = False
    Me.button32.AllowRightClick = False
    Me.button32.AllowRightRepeat = False
    Me.button32.CheckBoxStyle = 0
    Me.button32.Checked = False
    Me.button32.CheckStatus = 0
    Me.button32.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button32.DisabledImage = Nothing
    Me.button32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button32.HoverImage = Nothing
    Me.button32.ImageOff = Nothing
    Me.button32.Index = 0
    Me.button32.Location = New System.Drawing.Point(48, 72)
    Me.button32.Name = "button32"
    Me.button32.PixelAlign = 0
    Me.button32.Size = New System.Drawing.Size(32, 24)
    Me.button32.TabIndex = 31
    Me.button32.Text = "1"
    Me.button32.UseVisualStyleBackColor = False
    Me.button32.Visible = False
    '
    'button181
    '
    Me.button181.AllowDoubleClick = False
    Me.button181.AllowEllipsis = False
    Me.button181.AllowRightClick = False
    Me.button181.AllowRightRepeat = False
    Me.button181.CheckBoxStyle = 0
    Me.button181.Checked = False
    Me.button181.CheckStatus = 0
    Me.button181.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button181.DisabledImage = Nothing
    Me.button181.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button181.HoverImage = Nothing
    Me.button181.ImageOff = Nothing
    Me.button181.Index = 0
    Me.button181.Location = New System.Drawing.Point(8, 392)
    Me.button181.Name = "button181"
    Me.button181.PixelAlign = 0
    Me.button181.Size = New System.Drawing.Size(32, 24)
    Me.button181.TabIndex = 180
    Me.button181.Text = "1"
    Me.button181.UseVisualStyleBackColor = False
    Me.button181.Visible = False
    '
    'button33
    '
    Me.button33.AllowDoubleClick = False
    Me.button33.AllowEllipsis = False
    Me.button33.AllowRightClick = False
    Me.button33.AllowRightRepeat = False
    Me.button33.CheckBoxStyle = 0
    Me.button33.Checked = False
    Me.button33.CheckStatus = 0
    Me.button33.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button33.DisabledImage = Nothing
    Me.button33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button33.HoverImage = Nothing
    Me.button33.ImageOff = Nothing
    Me.button33.Index = 0
    Me.button33.Location = New System.Drawing.Point(88, 72)
    Me.button33.Name = "button33"
    Me.button33.PixelAlign = 0
    Me.button33.Size = New System.Drawing.Size(32, 24)
    Me.button33.TabIndex = 32
    Me.button33.Text = "1"
    Me.button33.UseVisualStyleBackColor = False
    Me.button33.Visible = False
    '
    'button180
    '
    Me.button180.AllowDoubleClick = False
    Me.button180.AllowEllipsis = False
    Me.button180.AllowRightClick = False
    Me.button180.AllowRightRepeat = False
    Me.button180.CheckBoxStyle = 0
    Me.button180.Checked = False
    Me.button180.CheckStatus = 0
    Me.button180.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button180.DisabledImage = Nothing
    Me.button180.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button180.HoverImage = Nothing
    Me.button180.ImageOff = Nothing
    Me.button180.Index = 0
    Me.button180.Location = New System.Drawing.Point(568, 360)
    Me.button180.Name = "button180"
    Me.button180.PixelAlign = 0
    Me.button180.Size = New System.Drawing.Size(32, 24)
    Me.button180.TabIndex = 179
    Me.button180.Text = "1"
    Me.button180.UseVisualStyleBackColor = False
    Me.button180.Visible = False
    '
    'button34
    '
    Me.button34.AllowDoubleClick = False
    Me.button34.AllowEllipsis = False
    Me.button34.AllowRightClick = False
    Me.button34.AllowRightRepeat = False
    Me.button34.CheckBoxStyle = 0
    Me.button34.Checked = False
    Me.button34.CheckStatus = 0
    Me.button34.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button34.DisabledImage = Nothing
    Me.button34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button34.HoverImage = Nothing
    Me.button34.ImageOff = Nothing
    Me.button34.Index = 0
    Me.button34.Location = New System.Drawing.Point(128, 72)
    Me.button34.Name = "button34"
    Me.button34.PixelAlign = 0
    Me.button34.Size = New System.Drawing.Size(32, 24)
    Me.button34.TabIndex = 33
    Me.button34.Text = "1"
    Me.button34.UseVisualStyleBackColor = False
    Me.button34.Visible = False
    '
    'button179
    '
    Me.button179.AllowDoubleClick = False
    Me.button179.AllowEllipsis = False
    Me.button179.AllowRightClick = False
    Me.button179.AllowRightRepeat = False
    Me.button179.CheckBoxStyle = 0
    Me.button179.Checked = False
    Me.button179.CheckStatus = 0
    Me.button179.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button179.DisabledImage = Nothing
    Me.button179.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button179.HoverImage = Nothing
    Me.button179.ImageOff = Nothing
    Me.button179.Index = 0
    Me.button179.Location = New System.Drawing.Point(528, 360)
    Me.button179.Name = "button179"
    Me.button179.PixelAlign = 0
    Me.button179.Size = New System.Drawing.Size(32, 24)
    Me.button179.TabIndex = 178
    Me.button179.Text = "1"
    Me.button179.UseVisualStyleBackColor = False
    Me.button179.Visible = False
    '
    'button35
    '
    Me.button35.AllowDoubleClick = False
    Me.button35.AllowEllipsis = False
    Me.button35.AllowRightClick = False
    Me.button35.AllowRightRepeat = False
    Me.button35.CheckBoxStyle = 0
    Me.button35.Checked = False
    Me.button35.CheckStatus = 0
    Me.button35.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button35.DisabledImage = Nothing
    Me.button35.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button35.HoverImage = Nothing
    Me.button35.ImageOff = Nothing
    Me.button35.Index = 0
    Me.button35.Location = New System.Drawing.Point(168, 72)
    Me.button35.Name = "button35"
    Me.button35.PixelAlign = 0
    Me.button35.Size = New System.Drawing.Size(32, 24)
    Me.button35.TabIndex = 34
    Me.button35.Text = "1"
    Me.button35.UseVisualStyleBackColor = False
    Me.button35.Visible = False
    '
    'button178
    '
    Me.button178.AllowDoubleClick = False
    Me.button178.AllowEllipsis = False
    Me.button178.AllowRightClick = False
    Me.button178.AllowRightRepeat = False
    Me.button178.CheckBoxStyle = 0
    Me.button178.Checked = False
    Me.button178.CheckStatus = 0
    Me.button178.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button178.DisabledImage = Nothing
    Me.button178.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button178.HoverImage = Nothing
    Me.button178.ImageOff = Nothing
    Me.button178.Index = 0
    Me.button178.Location = New System.Drawing.Point(488, 360)
    Me.button178.Name = "button178"
    Me.button178.PixelAlign = 0
    Me.button178.Size = New System.Drawing.Size(32, 24)
    Me.button178.TabIndex = 177
    Me.button178.Text = "1"
    Me.button178.UseVisualStyleBackColor = False
    Me.button178.Visible = False
    '
    'button36
    '
    Me.button36.AllowDoubleClick = False
    Me.button36.AllowEllipsis = False
    Me.button36.AllowRightClick = False
    Me.button36.AllowRightRepeat = False
    Me.button36.CheckBoxStyle = 0
    Me.button36.Checked = False
    Me.button36.CheckStatus = 0
    Me.button36.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button36.DisabledImage = Nothing
    Me.button36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button36.HoverImage = Nothing
    Me.button36.ImageOff = Nothing
    Me.button36.Index = 0
    Me.button36.Location = New System.Drawing.Point(208, 72)
    Me.button36.Name = "button36"
    Me.button36.PixelAlign = 0
    Me.button36.Size = New System.Drawing.Size(32, 24)
    Me.button36.TabIndex = 35
    Me.button36.Text = "1"
    Me.button36.UseVisualStyleBackColor = False
    Me.button36.Visible = False
    '
    'button177
    '
    Me.button177.AllowDoubleClick = False
    Me.button177.AllowEllipsis = False
    Me.button177.AllowRightClick = False
    Me.button177.AllowRightRepeat = False
    Me.button177.CheckBoxStyle = 0
    Me.button177.Checked = False
    Me.button177.CheckStatus = 0
    Me.button177.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button177.DisabledImage = Nothing
    Me.button177.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button177.HoverImage = Nothing
    Me.button177.ImageOff = Nothing
    Me.button177.Index = 0
    Me.button177.Location = New System.Drawing.Point(448, 360)
    Me.button177.Name = "button177"
    Me.button177.PixelAlign = 0
    Me.button177.Size = New System.Drawing.Size(32, 24)
    Me.button177.TabIndex = 176
    Me.button177.Text = "1"
    Me.button177.UseVisualStyleBackColor = False
    Me.button177.Visible = False
    '
    'button37
    '
    Me.button37.AllowDoubleClick = False
    Me.button37.AllowEllipsis = False
    Me.button37.AllowRightClick = False
    Me.button37.AllowRightRepeat = False
    Me.button37.CheckBoxStyle = 0
    Me.button37.Checked = False
    Me.button37.CheckStatus = 0
    Me.button37.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button37.DisabledImage = Nothing
    Me.button37.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button37.HoverImage = Nothing
    Me.button37.ImageOff = Nothing
    Me.button37.Index = 0
    Me.button37.Location = New System.Drawing.Point(248, 72)
    Me.button37.Name = "button37"
    Me.button37.PixelAlign = 0
    Me.button37.Size = New System.Drawing.Size(32, 24)
    Me.button37.TabIndex = 36
    Me.button37.Text = "1"
    Me.button37.UseVisualStyleBackColor = False
    Me.button37.Visible = False
    '
    'button176
    '
    Me.button176.AllowDoubleClick = False
    Me.button176.AllowEllipsis = False
    Me.button176.AllowRightClick = False
    Me.button176.AllowRightRepeat = False
    Me.button176.CheckBoxStyle = 0
    Me.button176.Checked = False
    Me.button176.CheckStatus = 0
    Me.button176.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button176.DisabledImage = Nothing
    Me.button176.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button176.HoverImage = Nothing
    Me.button176.ImageOff = Nothing
    Me.button176.Index = 0
    Me.button176.Location = New System.Drawing.Point(408, 360)
    Me.button176.Name = "button176"
    Me.button176.PixelAlign = 0
    Me.button176.Size = New System.Drawing.Size(32, 24)
    Me.button176.TabIndex = 175
    Me.button176.Text = "1"
    Me.button176.UseVisualStyleBackColor = False
    Me.button176.Visible = False
    '
    'button38
    '
    Me.button38.AllowDoubleClick = False
    Me.button38.AllowEllipsis = False
    Me.button38.AllowRightClick = False
    Me.button38.AllowRightRepeat = False
    Me.button38.CheckBoxStyle = 0
    Me.button38.Checked = False
    Me.button38.CheckStatus = 0
    Me.button38.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button38.DisabledImage = Nothing
    Me.button38.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button38.HoverImage = Nothing
    Me.button38.ImageOff = Nothing
    Me.button38.Index = 0
    Me.button38.Location = New System.Drawing.Point(288, 72)
    Me.button38.Name = "button38"
    Me.button38.PixelAlign = 0
    Me.button38.Size = New System.Drawing.Size(32, 24)
    Me.button38.TabIndex = 37
    Me.button38.Text = "1"
    Me.button38.UseVisualStyleBackColor = False
    Me.button38.Visible = False
    '
    'button175
    '
    Me.button175.AllowDoubleClick = False
    Me.button175.AllowEllipsis = False
    Me.button175.AllowRightClick = False
    Me.button175.AllowRightRepeat = False
    Me.button175.CheckBoxStyle = 0
    Me.button175.Checked = False
    Me.button175.CheckStatus = 0
    Me.button175.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button175.DisabledImage = Nothing
    Me.button175.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button175.HoverImage = Nothing
    Me.button175.ImageOff = Nothing
    Me.button175.Index = 0
    Me.button175.Location = New System.Drawing.Point(368, 360)
    Me.button175.Name = "button175"
    Me.button175.PixelAlign = 0
    Me.button175.Size = New System.Drawing.Size(32, 24)
    Me.button175.TabIndex = 174
    Me.button175.Text = "1"
    Me.button175.UseVisualStyleBackColor = False
    Me.button175.Visible = False
    '
    'button39
    '
    Me.button39.AllowDoubleClick = False
    Me.button39.AllowEllipsis = False
    Me.button39.AllowRightClick = False
    Me.button39.AllowRightRepeat = False
    Me.button39.CheckBoxStyle = 0
    Me.button39.Checked = False
    Me.button39.CheckStatus = 0
    Me.button39.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button39.DisabledImage = Nothing
    Me.button39.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button39.HoverImage = Nothing
    Me.button39.ImageOff = Nothing
    Me.button39.Index = 0
    Me.button39.Location = New System.Drawing.Point(328, 72)
    Me.button39.Name = "button39"
    Me.button39.PixelAlign = 0
    Me.button39.Size = New System.Drawing.Size(32, 24)
    Me.button39.TabIndex = 38
    Me.button39.Text = "1"
    Me.button39.UseVisualStyleBackColor = False
    Me.button39.Visible = False
    '
    'button174
    '
    Me.button174.AllowDoubleClick = False
    Me.button174.AllowEllipsis = False
    Me.button174.AllowRightClick = False
    Me.button174.AllowRightRepeat = False
    Me.button174.CheckBoxStyle = 0
    Me.button174.Checked = False
    Me.button174.CheckStatus = 0
    Me.button174.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button174.DisabledImage = Nothing
    Me.button174.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button174.HoverImage = Nothing
    Me.button174.ImageOff = Nothing
    Me.button174.Index = 0
    Me.button174.Location = New System.Drawing.Point(328, 360)
    Me.button174.Name = "button174"
    Me.button174.PixelAlign = 0
    Me.button174.Size = New System.Drawing.Size(32, 24)
    Me.button174.TabIndex = 173
    Me.button174.Text = "1"
    Me.button174.UseVisualStyleBackColor = False
    Me.button174.Visible = False
    '
    'button40
    '
    Me.button40.AllowDoubleClick = False
    Me.button40.AllowEllipsis = False
    Me.button40.AllowRightClick = False
    Me.button40.AllowRightRepeat = False
    Me.button40.CheckBoxStyle = 0
    Me.button40.Checked = False
    Me.button40.CheckStatus = 0
    Me.button40.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button40.DisabledImage = Nothing
    Me.button40.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button40.HoverImage = Nothing
    Me.button40.ImageOff = Nothing
    Me.button40.Index = 0
    Me.button40.Location = New System.Drawing.Point(368, 72)
    Me.button40.Name = "button40"
    Me.button40.PixelAlign = 0
    Me.button40.Size = New System.Drawing.Size(32, 24)
    Me.button40.TabIndex = 39
    Me.button40.Text = "1"
    Me.button40.UseVisualStyleBackColor = False
    Me.button40.Visible = False
    '
    'button173
    '
    Me.button173.AllowDoubleClick = False
    Me.button173.AllowEllipsis = False
    Me.button173.AllowRightClick = False
    Me.button173.AllowRightRepeat = False
    Me.button173.CheckBoxStyle = 0
    Me.button173.Checked = False
    Me.button173.CheckStatus = 0
    Me.button173.Cursor = System.Windows.Forms.Cursors.Hand
    Me.button173.DisabledImage = Nothing
    Me.button173.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    Me.button173.HoverImage = Nothing
    Me.button173.ImageOff = Nothing
    Me.button173.Index = 0
    Me.button173.Location = New System.Drawing.Point(288, 360)
    Me.button173.Name = "button173"
    Me.button173.PixelAlign = 0
    Me.button173.Size = New System.Drawing.Size(32, 24)
    Me.button173.TabIndex = 172
    Me.button173.Text = "1"
    Me.button173.UseVisualStyleBackColor = False
  End Sub

End Class
