Partial Class ButtonsControl
    Inherits telmevia.SkinUserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.button173.Visible = False
        '
        'button41
        '
        Me.button41.AllowDoubleClick = False
        Me.button41.AllowEllipsis = False
        Me.button41.AllowRightClick = False
        Me.button41.AllowRightRepeat = False
        Me.button41.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button41.Checked = False
        Me.button41.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button41.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button41.DisabledImage = Nothing
        Me.button41.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button41.HoverImage = Nothing
        Me.button41.ImageOff = Nothing
        Me.button41.Index = 0
        Me.button41.Location = New System.Drawing.Point(408, 72)
        Me.button41.Name = "button41"
        Me.button41.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button41.Size = New System.Drawing.Size(32, 24)
        Me.button41.TabIndex = 40
        Me.button41.Text = "1"
        Me.button41.UseVisualStyleBackColor = False
        Me.button41.Visible = False
        '
        'button172
        '
        Me.button172.AllowDoubleClick = False
        Me.button172.AllowEllipsis = False
        Me.button172.AllowRightClick = False
        Me.button172.AllowRightRepeat = False
        Me.button172.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button172.Checked = False
        Me.button172.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button172.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button172.DisabledImage = Nothing
        Me.button172.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button172.HoverImage = Nothing
        Me.button172.ImageOff = Nothing
        Me.button172.Index = 0
        Me.button172.Location = New System.Drawing.Point(248, 360)
        Me.button172.Name = "button172"
        Me.button172.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button172.Size = New System.Drawing.Size(32, 24)
        Me.button172.TabIndex = 171
        Me.button172.Text = "1"
        Me.button172.UseVisualStyleBackColor = False
        Me.button172.Visible = False
        '
        'button42
        '
        Me.button42.AllowDoubleClick = False
        Me.button42.AllowEllipsis = False
        Me.button42.AllowRightClick = False
        Me.button42.AllowRightRepeat = False
        Me.button42.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button42.Checked = False
        Me.button42.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button42.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button42.DisabledImage = Nothing
        Me.button42.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button42.HoverImage = Nothing
        Me.button42.ImageOff = Nothing
        Me.button42.Index = 0
        Me.button42.Location = New System.Drawing.Point(448, 72)
        Me.button42.Name = "button42"
        Me.button42.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button42.Size = New System.Drawing.Size(32, 24)
        Me.button42.TabIndex = 41
        Me.button42.Text = "1"
        Me.button42.UseVisualStyleBackColor = False
        Me.button42.Visible = False
        '
        'button171
        '
        Me.button171.AllowDoubleClick = False
        Me.button171.AllowEllipsis = False
        Me.button171.AllowRightClick = False
        Me.button171.AllowRightRepeat = False
        Me.button171.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button171.Checked = False
        Me.button171.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button171.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button171.DisabledImage = Nothing
        Me.button171.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button171.HoverImage = Nothing
        Me.button171.ImageOff = Nothing
        Me.button171.Index = 0
        Me.button171.Location = New System.Drawing.Point(208, 360)
        Me.button171.Name = "button171"
        Me.button171.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button171.Size = New System.Drawing.Size(32, 24)
        Me.button171.TabIndex = 170
        Me.button171.Text = "1"
        Me.button171.UseVisualStyleBackColor = False
        Me.button171.Visible = False
        '
        'button43
        '
        Me.button43.AllowDoubleClick = False
        Me.button43.AllowEllipsis = False
        Me.button43.AllowRightClick = False
        Me.button43.AllowRightRepeat = False
        Me.button43.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button43.Checked = False
        Me.button43.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button43.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button43.DisabledImage = Nothing
        Me.button43.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button43.HoverImage = Nothing
        Me.button43.ImageOff = Nothing
        Me.button43.Index = 0
        Me.button43.Location = New System.Drawing.Point(488, 72)
        Me.button43.Name = "button43"
        Me.button43.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button43.Size = New System.Drawing.Size(32, 24)
        Me.button43.TabIndex = 42
        Me.button43.Text = "1"
        Me.button43.UseVisualStyleBackColor = False
        Me.button43.Visible = False
        '
        'button170
        '
        Me.button170.AllowDoubleClick = False
        Me.button170.AllowEllipsis = False
        Me.button170.AllowRightClick = False
        Me.button170.AllowRightRepeat = False
        Me.button170.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button170.Checked = False
        Me.button170.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button170.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button170.DisabledImage = Nothing
        Me.button170.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button170.HoverImage = Nothing
        Me.button170.ImageOff = Nothing
        Me.button170.Index = 0
        Me.button170.Location = New System.Drawing.Point(168, 360)
        Me.button170.Name = "button170"
        Me.button170.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button170.Size = New System.Drawing.Size(32, 24)
        Me.button170.TabIndex = 169
        Me.button170.Text = "1"
        Me.button170.UseVisualStyleBackColor = False
        Me.button170.Visible = False
        '
        'button44
        '
        Me.button44.AllowDoubleClick = False
        Me.button44.AllowEllipsis = False
        Me.button44.AllowRightClick = False
        Me.button44.AllowRightRepeat = False
        Me.button44.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button44.Checked = False
        Me.button44.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button44.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button44.DisabledImage = Nothing
        Me.button44.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button44.HoverImage = Nothing
        Me.button44.ImageOff = Nothing
        Me.button44.Index = 0
        Me.button44.Location = New System.Drawing.Point(528, 72)
        Me.button44.Name = "button44"
        Me.button44.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button44.Size = New System.Drawing.Size(32, 24)
        Me.button44.TabIndex = 43
        Me.button44.Text = "1"
        Me.button44.UseVisualStyleBackColor = False
        Me.button44.Visible = False
        '
        'button169
        '
        Me.button169.AllowDoubleClick = False
        Me.button169.AllowEllipsis = False
        Me.button169.AllowRightClick = False
        Me.button169.AllowRightRepeat = False
        Me.button169.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button169.Checked = False
        Me.button169.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button169.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button169.DisabledImage = Nothing
        Me.button169.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button169.HoverImage = Nothing
        Me.button169.ImageOff = Nothing
        Me.button169.Index = 0
        Me.button169.Location = New System.Drawing.Point(128, 360)
        Me.button169.Name = "button169"
        Me.button169.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button169.Size = New System.Drawing.Size(32, 24)
        Me.button169.TabIndex = 168
        Me.button169.Text = "1"
        Me.button169.UseVisualStyleBackColor = False
        Me.button169.Visible = False
        '
        'button45
        '
        Me.button45.AllowDoubleClick = False
        Me.button45.AllowEllipsis = False
        Me.button45.AllowRightClick = False
        Me.button45.AllowRightRepeat = False
        Me.button45.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button45.Checked = False
        Me.button45.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button45.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button45.DisabledImage = Nothing
        Me.button45.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button45.HoverImage = Nothing
        Me.button45.ImageOff = Nothing
        Me.button45.Index = 0
        Me.button45.Location = New System.Drawing.Point(568, 72)
        Me.button45.Name = "button45"
        Me.button45.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button45.Size = New System.Drawing.Size(32, 24)
        Me.button45.TabIndex = 44
        Me.button45.Text = "1"
        Me.button45.UseVisualStyleBackColor = False
        Me.button45.Visible = False
        '
        'button168
        '
        Me.button168.AllowDoubleClick = False
        Me.button168.AllowEllipsis = False
        Me.button168.AllowRightClick = False
        Me.button168.AllowRightRepeat = False
        Me.button168.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button168.Checked = False
        Me.button168.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button168.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button168.DisabledImage = Nothing
        Me.button168.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button168.HoverImage = Nothing
        Me.button168.ImageOff = Nothing
        Me.button168.Index = 0
        Me.button168.Location = New System.Drawing.Point(88, 360)
        Me.button168.Name = "button168"
        Me.button168.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button168.Size = New System.Drawing.Size(32, 24)
        Me.button168.TabIndex = 167
        Me.button168.Text = "1"
        Me.button168.UseVisualStyleBackColor = False
        Me.button168.Visible = False
        '
        'button46
        '
        Me.button46.AllowDoubleClick = False
        Me.button46.AllowEllipsis = False
        Me.button46.AllowRightClick = False
        Me.button46.AllowRightRepeat = False
        Me.button46.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button46.Checked = False
        Me.button46.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button46.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button46.DisabledImage = Nothing
        Me.button46.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button46.HoverImage = Nothing
        Me.button46.ImageOff = Nothing
        Me.button46.Index = 0
        Me.button46.Location = New System.Drawing.Point(8, 104)
        Me.button46.Name = "button46"
        Me.button46.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button46.Size = New System.Drawing.Size(32, 24)
        Me.button46.TabIndex = 45
        Me.button46.Text = "1"
        Me.button46.UseVisualStyleBackColor = False
        Me.button46.Visible = False
        '
        'button167
        '
        Me.button167.AllowDoubleClick = False
        Me.button167.AllowEllipsis = False
        Me.button167.AllowRightClick = False
        Me.button167.AllowRightRepeat = False
        Me.button167.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button167.Checked = False
        Me.button167.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button167.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button167.DisabledImage = Nothing
        Me.button167.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button167.HoverImage = Nothing
        Me.button167.ImageOff = Nothing
        Me.button167.Index = 0
        Me.button167.Location = New System.Drawing.Point(48, 360)
        Me.button167.Name = "button167"
        Me.button167.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button167.Size = New System.Drawing.Size(32, 24)
        Me.button167.TabIndex = 166
        Me.button167.Text = "1"
        Me.button167.UseVisualStyleBackColor = False
        Me.button167.Visible = False
        '
        'button47
        '
        Me.button47.AllowDoubleClick = False
        Me.button47.AllowEllipsis = False
        Me.button47.AllowRightClick = False
        Me.button47.AllowRightRepeat = False
        Me.button47.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button47.Checked = False
        Me.button47.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button47.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button47.DisabledImage = Nothing
        Me.button47.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button47.HoverImage = Nothing
        Me.button47.ImageOff = Nothing
        Me.button47.Index = 0
        Me.button47.Location = New System.Drawing.Point(48, 104)
        Me.button47.Name = "button47"
        Me.button47.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button47.Size = New System.Drawing.Size(32, 24)
        Me.button47.TabIndex = 46
        Me.button47.Text = "1"
        Me.button47.UseVisualStyleBackColor = False
        Me.button47.Visible = False
        '
        'button166
        '
        Me.button166.AllowDoubleClick = False
        Me.button166.AllowEllipsis = False
        Me.button166.AllowRightClick = False
        Me.button166.AllowRightRepeat = False
        Me.button166.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button166.Checked = False
        Me.button166.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button166.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button166.DisabledImage = Nothing
        Me.button166.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button166.HoverImage = Nothing
        Me.button166.ImageOff = Nothing
        Me.button166.Index = 0
        Me.button166.Location = New System.Drawing.Point(8, 360)
        Me.button166.Name = "button166"
        Me.button166.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button166.Size = New System.Drawing.Size(32, 24)
        Me.button166.TabIndex = 165
        Me.button166.Text = "1"
        Me.button166.UseVisualStyleBackColor = False
        Me.button166.Visible = False
        '
        'button48
        '
        Me.button48.AllowDoubleClick = False
        Me.button48.AllowEllipsis = False
        Me.button48.AllowRightClick = False
        Me.button48.AllowRightRepeat = False
        Me.button48.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button48.Checked = False
        Me.button48.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button48.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button48.DisabledImage = Nothing
        Me.button48.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button48.HoverImage = Nothing
        Me.button48.ImageOff = Nothing
        Me.button48.Index = 0
        Me.button48.Location = New System.Drawing.Point(88, 104)
        Me.button48.Name = "button48"
        Me.button48.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button48.Size = New System.Drawing.Size(32, 24)
        Me.button48.TabIndex = 47
        Me.button48.Text = "1"
        Me.button48.UseVisualStyleBackColor = False
        Me.button48.Visible = False
        '
        'button165
        '
        Me.button165.AllowDoubleClick = False
        Me.button165.AllowEllipsis = False
        Me.button165.AllowRightClick = False
        Me.button165.AllowRightRepeat = False
        Me.button165.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button165.Checked = False
        Me.button165.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button165.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button165.DisabledImage = Nothing
        Me.button165.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button165.HoverImage = Nothing
        Me.button165.ImageOff = Nothing
        Me.button165.Index = 0
        Me.button165.Location = New System.Drawing.Point(568, 328)
        Me.button165.Name = "button165"
        Me.button165.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button165.Size = New System.Drawing.Size(32, 24)
        Me.button165.TabIndex = 164
        Me.button165.Text = "1"
        Me.button165.UseVisualStyleBackColor = False
        Me.button165.Visible = False
        '
        'button49
        '
        Me.button49.AllowDoubleClick = False
        Me.button49.AllowEllipsis = False
        Me.button49.AllowRightClick = False
        Me.button49.AllowRightRepeat = False
        Me.button49.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button49.Checked = False
        Me.button49.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button49.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button49.DisabledImage = Nothing
        Me.button49.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button49.HoverImage = Nothing
        Me.button49.ImageOff = Nothing
        Me.button49.Index = 0
        Me.button49.Location = New System.Drawing.Point(128, 104)
        Me.button49.Name = "button49"
        Me.button49.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button49.Size = New System.Drawing.Size(32, 24)
        Me.button49.TabIndex = 48
        Me.button49.Text = "1"
        Me.button49.UseVisualStyleBackColor = False
        Me.button49.Visible = False
        '
        'button164
        '
        Me.button164.AllowDoubleClick = False
        Me.button164.AllowEllipsis = False
        Me.button164.AllowRightClick = False
        Me.button164.AllowRightRepeat = False
        Me.button164.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button164.Checked = False
        Me.button164.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button164.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button164.DisabledImage = Nothing
        Me.button164.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button164.HoverImage = Nothing
        Me.button164.ImageOff = Nothing
        Me.button164.Index = 0
        Me.button164.Location = New System.Drawing.Point(528, 328)
        Me.button164.Name = "button164"
        Me.button164.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button164.Size = New System.Drawing.Size(32, 24)
        Me.button164.TabIndex = 163
        Me.button164.Text = "1"
        Me.button164.UseVisualStyleBackColor = False
        Me.button164.Visible = False
        '
        'button50
        '
        Me.button50.AllowDoubleClick = False
        Me.button50.AllowEllipsis = False
        Me.button50.AllowRightClick = False
        Me.button50.AllowRightRepeat = False
        Me.button50.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button50.Checked = False
        Me.button50.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button50.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button50.DisabledImage = Nothing
        Me.button50.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button50.HoverImage = Nothing
        Me.button50.ImageOff = Nothing
        Me.button50.Index = 0
        Me.button50.Location = New System.Drawing.Point(168, 104)
        Me.button50.Name = "button50"
        Me.button50.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button50.Size = New System.Drawing.Size(32, 24)
        Me.button50.TabIndex = 49
        Me.button50.Text = "1"
        Me.button50.UseVisualStyleBackColor = False
        Me.button50.Visible = False
        '
        'button163
        '
        Me.button163.AllowDoubleClick = False
        Me.button163.AllowEllipsis = False
        Me.button163.AllowRightClick = False
        Me.button163.AllowRightRepeat = False
        Me.button163.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button163.Checked = False
        Me.button163.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button163.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button163.DisabledImage = Nothing
        Me.button163.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button163.HoverImage = Nothing
        Me.button163.ImageOff = Nothing
        Me.button163.Index = 0
        Me.button163.Location = New System.Drawing.Point(488, 328)
        Me.button163.Name = "button163"
        Me.button163.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button163.Size = New System.Drawing.Size(32, 24)
        Me.button163.TabIndex = 162
        Me.button163.Text = "1"
        Me.button163.UseVisualStyleBackColor = False
        Me.button163.Visible = False
        '
        'button51
        '
        Me.button51.AllowDoubleClick = False
        Me.button51.AllowEllipsis = False
        Me.button51.AllowRightClick = False
        Me.button51.AllowRightRepeat = False
        Me.button51.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button51.Checked = False
        Me.button51.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button51.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button51.DisabledImage = Nothing
        Me.button51.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button51.HoverImage = Nothing
        Me.button51.ImageOff = Nothing
        Me.button51.Index = 0
        Me.button51.Location = New System.Drawing.Point(208, 104)
        Me.button51.Name = "button51"
        Me.button51.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button51.Size = New System.Drawing.Size(32, 24)
        Me.button51.TabIndex = 50
        Me.button51.Text = "1"
        Me.button51.UseVisualStyleBackColor = False
        Me.button51.Visible = False
        '
        'button162
        '
        Me.button162.AllowDoubleClick = False
        Me.button162.AllowEllipsis = False
        Me.button162.AllowRightClick = False
        Me.button162.AllowRightRepeat = False
        Me.button162.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button162.Checked = False
        Me.button162.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button162.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button162.DisabledImage = Nothing
        Me.button162.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button162.HoverImage = Nothing
        Me.button162.ImageOff = Nothing
        Me.button162.Index = 0
        Me.button162.Location = New System.Drawing.Point(448, 328)
        Me.button162.Name = "button162"
        Me.button162.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button162.Size = New System.Drawing.Size(32, 24)
        Me.button162.TabIndex = 161
        Me.button162.Text = "1"
        Me.button162.UseVisualStyleBackColor = False
        Me.button162.Visible = False
        '
        'button52
        '
        Me.button52.AllowDoubleClick = False
        Me.button52.AllowEllipsis = False
        Me.button52.AllowRightClick = False
        Me.button52.AllowRightRepeat = False
        Me.button52.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button52.Checked = False
        Me.button52.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button52.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button52.DisabledImage = Nothing
        Me.button52.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button52.HoverImage = Nothing
        Me.button52.ImageOff = Nothing
        Me.button52.Index = 0
        Me.button52.Location = New System.Drawing.Point(248, 104)
        Me.button52.Name = "button52"
        Me.button52.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button52.Size = New System.Drawing.Size(32, 24)
        Me.button52.TabIndex = 51
        Me.button52.Text = "1"
        Me.button52.UseVisualStyleBackColor = False
        Me.button52.Visible = False
        '
        'button161
        '
        Me.button161.AllowDoubleClick = False
        Me.button161.AllowEllipsis = False
        Me.button161.AllowRightClick = False
        Me.button161.AllowRightRepeat = False
        Me.button161.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button161.Checked = False
        Me.button161.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button161.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button161.DisabledImage = Nothing
        Me.button161.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button161.HoverImage = Nothing
        Me.button161.ImageOff = Nothing
        Me.button161.Index = 0
        Me.button161.Location = New System.Drawing.Point(408, 328)
        Me.button161.Name = "button161"
        Me.button161.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button161.Size = New System.Drawing.Size(32, 24)
        Me.button161.TabIndex = 160
        Me.button161.Text = "1"
        Me.button161.UseVisualStyleBackColor = False
        Me.button161.Visible = False
        '
        'button53
        '
        Me.button53.AllowDoubleClick = False
        Me.button53.AllowEllipsis = False
        Me.button53.AllowRightClick = False
        Me.button53.AllowRightRepeat = False
        Me.button53.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button53.Checked = False
        Me.button53.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button53.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button53.DisabledImage = Nothing
        Me.button53.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button53.HoverImage = Nothing
        Me.button53.ImageOff = Nothing
        Me.button53.Index = 0
        Me.button53.Location = New System.Drawing.Point(288, 104)
        Me.button53.Name = "button53"
        Me.button53.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button53.Size = New System.Drawing.Size(32, 24)
        Me.button53.TabIndex = 52
        Me.button53.Text = "1"
        Me.button53.UseVisualStyleBackColor = False
        Me.button53.Visible = False
        '
        'button160
        '
        Me.button160.AllowDoubleClick = False
        Me.button160.AllowEllipsis = False
        Me.button160.AllowRightClick = False
        Me.button160.AllowRightRepeat = False
        Me.button160.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button160.Checked = False
        Me.button160.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button160.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button160.DisabledImage = Nothing
        Me.button160.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button160.HoverImage = Nothing
        Me.button160.ImageOff = Nothing
        Me.button160.Index = 0
        Me.button160.Location = New System.Drawing.Point(368, 328)
        Me.button160.Name = "button160"
        Me.button160.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button160.Size = New System.Drawing.Size(32, 24)
        Me.button160.TabIndex = 159
        Me.button160.Text = "1"
        Me.button160.UseVisualStyleBackColor = False
        Me.button160.Visible = False
        '
        'button54
        '
        Me.button54.AllowDoubleClick = False
        Me.button54.AllowEllipsis = False
        Me.button54.AllowRightClick = False
        Me.button54.AllowRightRepeat = False
        Me.button54.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button54.Checked = False
        Me.button54.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button54.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button54.DisabledImage = Nothing
        Me.button54.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button54.HoverImage = Nothing
        Me.button54.ImageOff = Nothing
        Me.button54.Index = 0
        Me.button54.Location = New System.Drawing.Point(328, 104)
        Me.button54.Name = "button54"
        Me.button54.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button54.Size = New System.Drawing.Size(32, 24)
        Me.button54.TabIndex = 53
        Me.button54.Text = "1"
        Me.button54.UseVisualStyleBackColor = False
        Me.button54.Visible = False
        '
        'button159
        '
        Me.button159.AllowDoubleClick = False
        Me.button159.AllowEllipsis = False
        Me.button159.AllowRightClick = False
        Me.button159.AllowRightRepeat = False
        Me.button159.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button159.Checked = False
        Me.button159.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button159.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button159.DisabledImage = Nothing
        Me.button159.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button159.HoverImage = Nothing
        Me.button159.ImageOff = Nothing
        Me.button159.Index = 0
        Me.button159.Location = New System.Drawing.Point(328, 328)
        Me.button159.Name = "button159"
        Me.button159.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button159.Size = New System.Drawing.Size(32, 24)
        Me.button159.TabIndex = 158
        Me.button159.Text = "1"
        Me.button159.UseVisualStyleBackColor = False
        Me.button159.Visible = False
        '
        'button55
        '
        Me.button55.AllowDoubleClick = False
        Me.button55.AllowEllipsis = False
        Me.button55.AllowRightClick = False
        Me.button55.AllowRightRepeat = False
        Me.button55.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button55.Checked = False
        Me.button55.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button55.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button55.DisabledImage = Nothing
        Me.button55.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button55.HoverImage = Nothing
        Me.button55.ImageOff = Nothing
        Me.button55.Index = 0
        Me.button55.Location = New System.Drawing.Point(368, 104)
        Me.button55.Name = "button55"
        Me.button55.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button55.Size = New System.Drawing.Size(32, 24)
        Me.button55.TabIndex = 54
        Me.button55.Text = "1"
        Me.button55.UseVisualStyleBackColor = False
        Me.button55.Visible = False
        '
        'button158
        '
        Me.button158.AllowDoubleClick = False
        Me.button158.AllowEllipsis = False
        Me.button158.AllowRightClick = False
        Me.button158.AllowRightRepeat = False
        Me.button158.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button158.Checked = False
        Me.button158.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button158.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button158.DisabledImage = Nothing
        Me.button158.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button158.HoverImage = Nothing
        Me.button158.ImageOff = Nothing
        Me.button158.Index = 0
        Me.button158.Location = New System.Drawing.Point(288, 328)
        Me.button158.Name = "button158"
        Me.button158.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button158.Size = New System.Drawing.Size(32, 24)
        Me.button158.TabIndex = 157
        Me.button158.Text = "1"
        Me.button158.UseVisualStyleBackColor = False
        Me.button158.Visible = False
        '
        'button56
        '
        Me.button56.AllowDoubleClick = False
        Me.button56.AllowEllipsis = False
        Me.button56.AllowRightClick = False
        Me.button56.AllowRightRepeat = False
        Me.button56.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button56.Checked = False
        Me.button56.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button56.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button56.DisabledImage = Nothing
        Me.button56.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button56.HoverImage = Nothing
        Me.button56.ImageOff = Nothing
        Me.button56.Index = 0
        Me.button56.Location = New System.Drawing.Point(408, 104)
        Me.button56.Name = "button56"
        Me.button56.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button56.Size = New System.Drawing.Size(32, 24)
        Me.button56.TabIndex = 55
        Me.button56.Text = "1"
        Me.button56.UseVisualStyleBackColor = False
        Me.button56.Visible = False
        '
        'button157
        '
        Me.button157.AllowDoubleClick = False
        Me.button157.AllowEllipsis = False
        Me.button157.AllowRightClick = False
        Me.button157.AllowRightRepeat = False
        Me.button157.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button157.Checked = False
        Me.button157.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button157.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button157.DisabledImage = Nothing
        Me.button157.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button157.HoverImage = Nothing
        Me.button157.ImageOff = Nothing
        Me.button157.Index = 0
        Me.button157.Location = New System.Drawing.Point(248, 328)
        Me.button157.Name = "button157"
        Me.button157.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button157.Size = New System.Drawing.Size(32, 24)
        Me.button157.TabIndex = 156
        Me.button157.Text = "1"
        Me.button157.UseVisualStyleBackColor = False
        Me.button157.Visible = False
        '
        'button57
        '
        Me.button57.AllowDoubleClick = False
        Me.button57.AllowEllipsis = False
        Me.button57.AllowRightClick = False
        Me.button57.AllowRightRepeat = False
        Me.button57.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button57.Checked = False
        Me.button57.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button57.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button57.DisabledImage = Nothing
        Me.button57.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button57.HoverImage = Nothing
        Me.button57.ImageOff = Nothing
        Me.button57.Index = 0
        Me.button57.Location = New System.Drawing.Point(448, 104)
        Me.button57.Name = "button57"
        Me.button57.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button57.Size = New System.Drawing.Size(32, 24)
        Me.button57.TabIndex = 56
        Me.button57.Text = "1"
        Me.button57.UseVisualStyleBackColor = False
        Me.button57.Visible = False
        '
        'button156
        '
        Me.button156.AllowDoubleClick = False
        Me.button156.AllowEllipsis = False
        Me.button156.AllowRightClick = False
        Me.button156.AllowRightRepeat = False
        Me.button156.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button156.Checked = False
        Me.button156.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button156.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button156.DisabledImage = Nothing
        Me.button156.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button156.HoverImage = Nothing
        Me.button156.ImageOff = Nothing
        Me.button156.Index = 0
        Me.button156.Location = New System.Drawing.Point(208, 328)
        Me.button156.Name = "button156"
        Me.button156.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button156.Size = New System.Drawing.Size(32, 24)
        Me.button156.TabIndex = 155
        Me.button156.Text = "1"
        Me.button156.UseVisualStyleBackColor = False
        Me.button156.Visible = False
        '
        'button58
        '
        Me.button58.AllowDoubleClick = False
        Me.button58.AllowEllipsis = False
        Me.button58.AllowRightClick = False
        Me.button58.AllowRightRepeat = False
        Me.button58.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button58.Checked = False
        Me.button58.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button58.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button58.DisabledImage = Nothing
        Me.button58.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button58.HoverImage = Nothing
        Me.button58.ImageOff = Nothing
        Me.button58.Index = 0
        Me.button58.Location = New System.Drawing.Point(488, 104)
        Me.button58.Name = "button58"
        Me.button58.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button58.Size = New System.Drawing.Size(32, 24)
        Me.button58.TabIndex = 57
        Me.button58.Text = "1"
        Me.button58.UseVisualStyleBackColor = False
        Me.button58.Visible = False
        '
        'button155
        '
        Me.button155.AllowDoubleClick = False
        Me.button155.AllowEllipsis = False
        Me.button155.AllowRightClick = False
        Me.button155.AllowRightRepeat = False
        Me.button155.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button155.Checked = False
        Me.button155.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button155.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button155.DisabledImage = Nothing
        Me.button155.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button155.HoverImage = Nothing
        Me.button155.ImageOff = Nothing
        Me.button155.Index = 0
        Me.button155.Location = New System.Drawing.Point(168, 328)
        Me.button155.Name = "button155"
        Me.button155.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button155.Size = New System.Drawing.Size(32, 24)
        Me.button155.TabIndex = 154
        Me.button155.Text = "1"
        Me.button155.UseVisualStyleBackColor = False
        Me.button155.Visible = False
        '
        'button59
        '
        Me.button59.AllowDoubleClick = False
        Me.button59.AllowEllipsis = False
        Me.button59.AllowRightClick = False
        Me.button59.AllowRightRepeat = False
        Me.button59.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button59.Checked = False
        Me.button59.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button59.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button59.DisabledImage = Nothing
        Me.button59.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button59.HoverImage = Nothing
        Me.button59.ImageOff = Nothing
        Me.button59.Index = 0
        Me.button59.Location = New System.Drawing.Point(528, 104)
        Me.button59.Name = "button59"
        Me.button59.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button59.Size = New System.Drawing.Size(32, 24)
        Me.button59.TabIndex = 58
        Me.button59.Text = "1"
        Me.button59.UseVisualStyleBackColor = False
        Me.button59.Visible = False
        '
        'button154
        '
        Me.button154.AllowDoubleClick = False
        Me.button154.AllowEllipsis = False
        Me.button154.AllowRightClick = False
        Me.button154.AllowRightRepeat = False
        Me.button154.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button154.Checked = False
        Me.button154.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button154.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button154.DisabledImage = Nothing
        Me.button154.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button154.HoverImage = Nothing
        Me.button154.ImageOff = Nothing
        Me.button154.Index = 0
        Me.button154.Location = New System.Drawing.Point(128, 328)
        Me.button154.Name = "button154"
        Me.button154.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button154.Size = New System.Drawing.Size(32, 24)
        Me.button154.TabIndex = 153
        Me.button154.Text = "1"
        Me.button154.UseVisualStyleBackColor = False
        Me.button154.Visible = False
        '
        'button60
        '
        Me.button60.AllowDoubleClick = False
        Me.button60.AllowEllipsis = False
        Me.button60.AllowRightClick = False
        Me.button60.AllowRightRepeat = False
        Me.button60.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button60.Checked = False
        Me.button60.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button60.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button60.DisabledImage = Nothing
        Me.button60.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button60.HoverImage = Nothing
        Me.button60.ImageOff = Nothing
        Me.button60.Index = 0
        Me.button60.Location = New System.Drawing.Point(568, 104)
        Me.button60.Name = "button60"
        Me.button60.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button60.Size = New System.Drawing.Size(32, 24)
        Me.button60.TabIndex = 59
        Me.button60.Text = "1"
        Me.button60.UseVisualStyleBackColor = False
        Me.button60.Visible = False
        '
        'button153
        '
        Me.button153.AllowDoubleClick = False
        Me.button153.AllowEllipsis = False
        Me.button153.AllowRightClick = False
        Me.button153.AllowRightRepeat = False
        Me.button153.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button153.Checked = False
        Me.button153.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button153.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button153.DisabledImage = Nothing
        Me.button153.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button153.HoverImage = Nothing
        Me.button153.ImageOff = Nothing
        Me.button153.Index = 0
        Me.button153.Location = New System.Drawing.Point(88, 328)
        Me.button153.Name = "button153"
        Me.button153.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button153.Size = New System.Drawing.Size(32, 24)
        Me.button153.TabIndex = 152
        Me.button153.Text = "1"
        Me.button153.UseVisualStyleBackColor = False
        Me.button153.Visible = False
        '
        'button61
        '
        Me.button61.AllowDoubleClick = False
        Me.button61.AllowEllipsis = False
        Me.button61.AllowRightClick = False
        Me.button61.AllowRightRepeat = False
        Me.button61.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button61.Checked = False
        Me.button61.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button61.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button61.DisabledImage = Nothing
        Me.button61.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button61.HoverImage = Nothing
        Me.button61.ImageOff = Nothing
        Me.button61.Index = 0
        Me.button61.Location = New System.Drawing.Point(8, 136)
        Me.button61.Name = "button61"
        Me.button61.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button61.Size = New System.Drawing.Size(32, 24)
        Me.button61.TabIndex = 60
        Me.button61.Text = "1"
        Me.button61.UseVisualStyleBackColor = False
        Me.button61.Visible = False
        '
        'button152
        '
        Me.button152.AllowDoubleClick = False
        Me.button152.AllowEllipsis = False
        Me.button152.AllowRightClick = False
        Me.button152.AllowRightRepeat = False
        Me.button152.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button152.Checked = False
        Me.button152.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button152.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button152.DisabledImage = Nothing
        Me.button152.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button152.HoverImage = Nothing
        Me.button152.ImageOff = Nothing
        Me.button152.Index = 0
        Me.button152.Location = New System.Drawing.Point(48, 328)
        Me.button152.Name = "button152"
        Me.button152.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button152.Size = New System.Drawing.Size(32, 24)
        Me.button152.TabIndex = 151
        Me.button152.Text = "1"
        Me.button152.UseVisualStyleBackColor = False
        Me.button152.Visible = False
        '
        'button62
        '
        Me.button62.AllowDoubleClick = False
        Me.button62.AllowEllipsis = False
        Me.button62.AllowRightClick = False
        Me.button62.AllowRightRepeat = False
        Me.button62.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button62.Checked = False
        Me.button62.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button62.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button62.DisabledImage = Nothing
        Me.button62.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button62.HoverImage = Nothing
        Me.button62.ImageOff = Nothing
        Me.button62.Index = 0
        Me.button62.Location = New System.Drawing.Point(48, 136)
        Me.button62.Name = "button62"
        Me.button62.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button62.Size = New System.Drawing.Size(32, 24)
        Me.button62.TabIndex = 61
        Me.button62.Text = "1"
        Me.button62.UseVisualStyleBackColor = False
        Me.button62.Visible = False
        '
        'button151
        '
        Me.button151.AllowDoubleClick = False
        Me.button151.AllowEllipsis = False
        Me.button151.AllowRightClick = False
        Me.button151.AllowRightRepeat = False
        Me.button151.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button151.Checked = False
        Me.button151.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button151.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button151.DisabledImage = Nothing
        Me.button151.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button151.HoverImage = Nothing
        Me.button151.ImageOff = Nothing
        Me.button151.Index = 0
        Me.button151.Location = New System.Drawing.Point(8, 328)
        Me.button151.Name = "button151"
        Me.button151.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button151.Size = New System.Drawing.Size(32, 24)
        Me.button151.TabIndex = 150
        Me.button151.Text = "1"
        Me.button151.UseVisualStyleBackColor = False
        Me.button151.Visible = False
        '
        'button63
        '
        Me.button63.AllowDoubleClick = False
        Me.button63.AllowEllipsis = False
        Me.button63.AllowRightClick = False
        Me.button63.AllowRightRepeat = False
        Me.button63.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button63.Checked = False
        Me.button63.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button63.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button63.DisabledImage = Nothing
        Me.button63.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button63.HoverImage = Nothing
        Me.button63.ImageOff = Nothing
        Me.button63.Index = 0
        Me.button63.Location = New System.Drawing.Point(88, 136)
        Me.button63.Name = "button63"
        Me.button63.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button63.Size = New System.Drawing.Size(32, 24)
        Me.button63.TabIndex = 62
        Me.button63.Text = "1"
        Me.button63.UseVisualStyleBackColor = False
        Me.button63.Visible = False
        '
        'button150
        '
        Me.button150.AllowDoubleClick = False
        Me.button150.AllowEllipsis = False
        Me.button150.AllowRightClick = False
        Me.button150.AllowRightRepeat = False
        Me.button150.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button150.Checked = False
        Me.button150.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button150.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button150.DisabledImage = Nothing
        Me.button150.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button150.HoverImage = Nothing
        Me.button150.ImageOff = Nothing
        Me.button150.Index = 0
        Me.button150.Location = New System.Drawing.Point(568, 296)
        Me.button150.Name = "button150"
        Me.button150.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button150.Size = New System.Drawing.Size(32, 24)
        Me.button150.TabIndex = 149
        Me.button150.Text = "1"
        Me.button150.UseVisualStyleBackColor = False
        Me.button150.Visible = False
        '
        'button64
        '
        Me.button64.AllowDoubleClick = False
        Me.button64.AllowEllipsis = False
        Me.button64.AllowRightClick = False
        Me.button64.AllowRightRepeat = False
        Me.button64.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button64.Checked = False
        Me.button64.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button64.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button64.DisabledImage = Nothing
        Me.button64.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button64.HoverImage = Nothing
        Me.button64.ImageOff = Nothing
        Me.button64.Index = 0
        Me.button64.Location = New System.Drawing.Point(128, 136)
        Me.button64.Name = "button64"
        Me.button64.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button64.Size = New System.Drawing.Size(32, 24)
        Me.button64.TabIndex = 63
        Me.button64.Text = "1"
        Me.button64.UseVisualStyleBackColor = False
        Me.button64.Visible = False
        '
        'button149
        '
        Me.button149.AllowDoubleClick = False
        Me.button149.AllowEllipsis = False
        Me.button149.AllowRightClick = False
        Me.button149.AllowRightRepeat = False
        Me.button149.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button149.Checked = False
        Me.button149.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button149.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button149.DisabledImage = Nothing
        Me.button149.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button149.HoverImage = Nothing
        Me.button149.ImageOff = Nothing
        Me.button149.Index = 0
        Me.button149.Location = New System.Drawing.Point(528, 296)
        Me.button149.Name = "button149"
        Me.button149.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button149.Size = New System.Drawing.Size(32, 24)
        Me.button149.TabIndex = 148
        Me.button149.Text = "1"
        Me.button149.UseVisualStyleBackColor = False
        Me.button149.Visible = False
        '
        'button65
        '
        Me.button65.AllowDoubleClick = False
        Me.button65.AllowEllipsis = False
        Me.button65.AllowRightClick = False
        Me.button65.AllowRightRepeat = False
        Me.button65.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button65.Checked = False
        Me.button65.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button65.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button65.DisabledImage = Nothing
        Me.button65.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button65.HoverImage = Nothing
        Me.button65.ImageOff = Nothing
        Me.button65.Index = 0
        Me.button65.Location = New System.Drawing.Point(168, 136)
        Me.button65.Name = "button65"
        Me.button65.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button65.Size = New System.Drawing.Size(32, 24)
        Me.button65.TabIndex = 64
        Me.button65.Text = "1"
        Me.button65.UseVisualStyleBackColor = False
        Me.button65.Visible = False
        '
        'button148
        '
        Me.button148.AllowDoubleClick = False
        Me.button148.AllowEllipsis = False
        Me.button148.AllowRightClick = False
        Me.button148.AllowRightRepeat = False
        Me.button148.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button148.Checked = False
        Me.button148.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button148.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button148.DisabledImage = Nothing
        Me.button148.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button148.HoverImage = Nothing
        Me.button148.ImageOff = Nothing
        Me.button148.Index = 0
        Me.button148.Location = New System.Drawing.Point(488, 296)
        Me.button148.Name = "button148"
        Me.button148.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button148.Size = New System.Drawing.Size(32, 24)
        Me.button148.TabIndex = 147
        Me.button148.Text = "1"
        Me.button148.UseVisualStyleBackColor = False
        Me.button148.Visible = False
        '
        'button66
        '
        Me.button66.AllowDoubleClick = False
        Me.button66.AllowEllipsis = False
        Me.button66.AllowRightClick = False
        Me.button66.AllowRightRepeat = False
        Me.button66.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button66.Checked = False
        Me.button66.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button66.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button66.DisabledImage = Nothing
        Me.button66.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button66.HoverImage = Nothing
        Me.button66.ImageOff = Nothing
        Me.button66.Index = 0
        Me.button66.Location = New System.Drawing.Point(208, 136)
        Me.button66.Name = "button66"
        Me.button66.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button66.Size = New System.Drawing.Size(32, 24)
        Me.button66.TabIndex = 65
        Me.button66.Text = "1"
        Me.button66.UseVisualStyleBackColor = False
        Me.button66.Visible = False
        '
        'button147
        '
        Me.button147.AllowDoubleClick = False
        Me.button147.AllowEllipsis = False
        Me.button147.AllowRightClick = False
        Me.button147.AllowRightRepeat = False
        Me.button147.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button147.Checked = False
        Me.button147.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button147.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button147.DisabledImage = Nothing
        Me.button147.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button147.HoverImage = Nothing
        Me.button147.ImageOff = Nothing
        Me.button147.Index = 0
        Me.button147.Location = New System.Drawing.Point(448, 296)
        Me.button147.Name = "button147"
        Me.button147.PixelAlign = telmevia.PixelAlignmentType.None
        Me.button147.Size = New System.Drawing.Size(32, 24)
        Me.button147.TabIndex = 146
        Me.button147.Text = "1"
        Me.button147.UseVisualStyleBackColor = False
        Me.button147.Visible = False
        '
        'button67
        '
        Me.button67.AllowDoubleClick = False
        Me.button67.AllowEllipsis = False
        Me.button67.AllowRightClick = False
        Me.button67.AllowRightRepeat = False
        Me.button67.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.button67.Checked = False
        Me.button67.CheckStatus = telmevia.CheckBoxStatuses.None
        Me.button67.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button67.DisabledImage = Nothing
        Me.button67.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
    End Sub

End Class
