Partial Class ucCustomButtons
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer. 
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()

        Me.SButton125.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton125.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton125.UseVisualStyleBackColor = True
        Me.SButton125.Visible = False
        '
        'SButton126
        '
        Me.SButton126.BackColor = System.Drawing.Color.DimGray
        Me.SButton126.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton126.Checked = False
        Me.SButton126.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton126.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton126.Frozen = False
        Me.SButton126.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton126.Location = New System.Drawing.Point(328, 228)
        Me.SButton126.Name = "SButton126"
        Me.SButton126.Size = New System.Drawing.Size(32, 24)
        Me.SButton126.TabIndex = 129
        Me.SButton126.Text = "1"
        Me.SButton126.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton126.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton126.UseVisualStyleBackColor = True
        Me.SButton126.Visible = False
        '
        'SButton127
        '
        Me.SButton127.BackColor = System.Drawing.Color.DimGray
        Me.SButton127.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton127.Checked = False
        Me.SButton127.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton127.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton127.Frozen = False
        Me.SButton127.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton127.Location = New System.Drawing.Point(292, 228)
        Me.SButton127.Name = "SButton127"
        Me.SButton127.Size = New System.Drawing.Size(32, 24)
        Me.SButton127.TabIndex = 128
        Me.SButton127.Text = "1"
        Me.SButton127.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton127.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton127.UseVisualStyleBackColor = True
        Me.SButton127.Visible = False
        '
        'SButton128
        '
        Me.SButton128.BackColor = System.Drawing.Color.DimGray
        Me.SButton128.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton128.Checked = False
        Me.SButton128.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton128.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton128.Frozen = False
        Me.SButton128.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton128.Location = New System.Drawing.Point(256, 228)
        Me.SButton128.Name = "SButton128"
        Me.SButton128.Size = New System.Drawing.Size(32, 24)
        Me.SButton128.TabIndex = 127
        Me.SButton128.Text = "1"
        Me.SButton128.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton128.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton128.UseVisualStyleBackColor = True
        Me.SButton128.Visible = False
        '
        'SButton129
        '
        Me.SButton129.BackColor = System.Drawing.Color.DimGray
        Me.SButton129.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton129.Checked = False
        Me.SButton129.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton129.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton129.Frozen = False
        Me.SButton129.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton129.Location = New System.Drawing.Point(220, 228)
        Me.SButton129.Name = "SButton129"
        Me.SButton129.Size = New System.Drawing.Size(32, 24)
        Me.SButton129.TabIndex = 126
        Me.SButton129.Text = "1"
        Me.SButton129.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton129.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton129.UseVisualStyleBackColor = True
        Me.SButton129.Visible = False
        '
        'SButton130
        '
        Me.SButton130.BackColor = System.Drawing.Color.DimGray
        Me.SButton130.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton130.Checked = False
        Me.SButton130.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton130.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton130.Frozen = False
        Me.SButton130.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton130.Location = New System.Drawing.Point(184, 228)
        Me.SButton130.Name = "SButton130"
        Me.SButton130.Size = New System.Drawing.Size(32, 24)
        Me.SButton130.TabIndex = 125
        Me.SButton130.Text = "1"
        Me.SButton130.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton130.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton130.UseVisualStyleBackColor = True
        Me.SButton130.Visible = False
        '
        'SButton131
        '
        Me.SButton131.BackColor = System.Drawing.Color.DimGray
        Me.SButton131.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton131.Checked = False
        Me.SButton131.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton131.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton131.Frozen = False
        Me.SButton131.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton131.Location = New System.Drawing.Point(148, 228)
        Me.SButton131.Name = "SButton131"
        Me.SButton131.Size = New System.Drawing.Size(32, 24)
        Me.SButton131.TabIndex = 124
        Me.SButton131.Text = "1"
        Me.SButton131.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton131.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton131.UseVisualStyleBackColor = True
        Me.SButton131.Visible = False
        '
        'SButton132
        '
        Me.SButton132.BackColor = System.Drawing.Color.DimGray
        Me.SButton132.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton132.Checked = False
        Me.SButton132.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton132.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton132.Frozen = False
        Me.SButton132.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton132.Location = New System.Drawing.Point(112, 228)
        Me.SButton132.Name = "SButton132"
        Me.SButton132.Size = New System.Drawing.Size(32, 24)
        Me.SButton132.TabIndex = 123
        Me.SButton132.Text = "1"
        Me.SButton132.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton132.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton132.UseVisualStyleBackColor = True
        Me.SButton132.Visible = False
        '
        'SButton133
        '
        Me.SButton133.BackColor = System.Drawing.Color.DimGray
        Me.SButton133.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton133.Checked = False
        Me.SButton133.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton133.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton133.Frozen = False
        Me.SButton133.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton133.Location = New System.Drawing.Point(76, 228)
        Me.SButton133.Name = "SButton133"
        Me.SButton133.Size = New System.Drawing.Size(32, 24)
        Me.SButton133.TabIndex = 122
        Me.SButton133.Text = "1"
        Me.SButton133.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton133.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton133.UseVisualStyleBackColor = True
        Me.SButton133.Visible = False
        '
        'SButton134
        '
        Me.SButton134.BackColor = System.Drawing.Color.DimGray
        Me.SButton134.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton134.Checked = False
        Me.SButton134.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton134.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton134.Frozen = False
        Me.SButton134.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton134.Location = New System.Drawing.Point(40, 228)
        Me.SButton134.Name = "SButton134"
        Me.SButton134.Size = New System.Drawing.Size(32, 24)
        Me.SButton134.TabIndex = 121
        Me.SButton134.Text = "1"
        Me.SButton134.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton134.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton134.UseVisualStyleBackColor = True
        Me.SButton134.Visible = False
        '
        'SButton135
        '
        Me.SButton135.BackColor = System.Drawing.Color.DimGray
        Me.SButton135.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton135.Checked = False
        Me.SButton135.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton135.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton135.Frozen = False
        Me.SButton135.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton135.Location = New System.Drawing.Point(4, 228)
        Me.SButton135.Name = "SButton135"
        Me.SButton135.Size = New System.Drawing.Size(32, 24)
        Me.SButton135.TabIndex = 120
        Me.SButton135.Text = "1"
        Me.SButton135.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton135.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton135.UseVisualStyleBackColor = True
        Me.SButton135.Visible = False
        '
        'SButton136
        '
        Me.SButton136.BackColor = System.Drawing.Color.DimGray
        Me.SButton136.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton136.Checked = False
        Me.SButton136.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton136.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton136.Frozen = False
        Me.SButton136.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton136.Location = New System.Drawing.Point(508, 256)
        Me.SButton136.Name = "SButton136"
        Me.SButton136.Size = New System.Drawing.Size(32, 24)
        Me.SButton136.TabIndex = 149
        Me.SButton136.Text = "1"
        Me.SButton136.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton136.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton136.UseVisualStyleBackColor = True
        Me.SButton136.Visible = False
        '
        'SButton137
        '
        Me.SButton137.BackColor = System.Drawing.Color.DimGray
        Me.SButton137.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton137.Checked = False
        Me.SButton137.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton137.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton137.Frozen = False
        Me.SButton137.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton137.Location = New System.Drawing.Point(472, 256)
        Me.SButton137.Name = "SButton137"
        Me.SButton137.Size = New System.Drawing.Size(32, 24)
        Me.SButton137.TabIndex = 148
        Me.SButton137.Text = "1"
        Me.SButton137.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton137.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton137.UseVisualStyleBackColor = True
        Me.SButton137.Visible = False
        '
        'SButton138
        '
        Me.SButton138.BackColor = System.Drawing.Color.DimGray
        Me.SButton138.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton138.Checked = False
        Me.SButton138.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton138.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton138.Frozen = False
        Me.SButton138.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton138.Location = New System.Drawing.Point(436, 256)
        Me.SButton138.Name = "SButton138"
        Me.SButton138.Size = New System.Drawing.Size(32, 24)
        Me.SButton138.TabIndex = 147
        Me.SButton138.Text = "1"
        Me.SButton138.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton138.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton138.UseVisualStyleBackColor = True
        Me.SButton138.Visible = False
        '
        'SButton139
        '
        Me.SButton139.BackColor = System.Drawing.Color.DimGray
        Me.SButton139.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton139.Checked = False
        Me.SButton139.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton139.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton139.Frozen = False
        Me.SButton139.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton139.Location = New System.Drawing.Point(400, 256)
        Me.SButton139.Name = "SButton139"
        Me.SButton139.Size = New System.Drawing.Size(32, 24)
        Me.SButton139.TabIndex = 146
        Me.SButton139.Text = "1"
        Me.SButton139.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton139.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton139.UseVisualStyleBackColor = True
        Me.SButton139.Visible = False
        '
        'SButton140
        '
        Me.SButton140.BackColor = System.Drawing.Color.DimGray
        Me.SButton140.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton140.Checked = False
        Me.SButton140.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton140.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton140.Frozen = False
        Me.SButton140.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton140.Location = New System.Drawing.Point(364, 256)
        Me.SButton140.Name = "SButton140"
        Me.SButton140.Size = New System.Drawing.Size(32, 24)
        Me.SButton140.TabIndex = 145
        Me.SButton140.Text = "1"
        Me.SButton140.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton140.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton140.UseVisualStyleBackColor = True
        Me.SButton140.Visible = False
        '
        'SButton141
        '
        Me.SButton141.BackColor = System.Drawing.Color.DimGray
        Me.SButton141.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton141.Checked = False
        Me.SButton141.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton141.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton141.Frozen = False
        Me.SButton141.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton141.Location = New System.Drawing.Point(328, 256)
        Me.SButton141.Name = "SButton141"
        Me.SButton141.Size = New System.Drawing.Size(32, 24)
        Me.SButton141.TabIndex = 144
        Me.SButton141.Text = "1"
        Me.SButton141.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton141.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton141.UseVisualStyleBackColor = True
        Me.SButton141.Visible = False
        '
        'SButton142
        '
        Me.SButton142.BackColor = System.Drawing.Color.DimGray
        Me.SButton142.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton142.Checked = False
        Me.SButton142.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton142.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton142.Frozen = False
        Me.SButton142.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton142.Location = New System.Drawing.Point(292, 256)
        Me.SButton142.Name = "SButton142"
        Me.SButton142.Size = New System.Drawing.Size(32, 24)
        Me.SButton142.TabIndex = 143
        Me.SButton142.Text = "1"
        Me.SButton142.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton142.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton142.UseVisualStyleBackColor = True
        Me.SButton142.Visible = False
        '
        'SButton143
        '
        Me.SButton143.BackColor = System.Drawing.Color.DimGray
        Me.SButton143.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton143.Checked = False
        Me.SButton143.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton143.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton143.Frozen = False
        Me.SButton143.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton143.Location = New System.Drawing.Point(256, 256)
        Me.SButton143.Name = "SButton143"
        Me.SButton143.Size = New System.Drawing.Size(32, 24)
        Me.SButton143.TabIndex = 142
        Me.SButton143.Text = "1"
        Me.SButton143.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton143.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton143.UseVisualStyleBackColor = True
        Me.SButton143.Visible = False
        '
        'SButton144
        '
        Me.SButton144.BackColor = System.Drawing.Color.DimGray
        Me.SButton144.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton144.Checked = False
        Me.SButton144.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton144.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton144.Frozen = False
        Me.SButton144.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton144.Location = New System.Drawing.Point(220, 256)
        Me.SButton144.Name = "SButton144"
        Me.SButton144.Size = New System.Drawing.Size(32, 24)
        Me.SButton144.TabIndex = 141
        Me.SButton144.Text = "1"
        Me.SButton144.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton144.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton144.UseVisualStyleBackColor = True
        Me.SButton144.Visible = False
        '
        'SButton145
        '
        Me.SButton145.BackColor = System.Drawing.Color.DimGray
        Me.SButton145.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton145.Checked = False
        Me.SButton145.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton145.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton145.Frozen = False
        Me.SButton145.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton145.Location = New System.Drawing.Point(184, 256)
        Me.SButton145.Name = "SButton145"
        Me.SButton145.Size = New System.Drawing.Size(32, 24)
        Me.SButton145.TabIndex = 140
        Me.SButton145.Text = "1"
        Me.SButton145.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton145.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton145.UseVisualStyleBackColor = True
        Me.SButton145.Visible = False
        '
        'SButton146
        '
        Me.SButton146.BackColor = System.Drawing.Color.DimGray
        Me.SButton146.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton146.Checked = False
        Me.SButton146.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton146.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton146.Frozen = False
        Me.SButton146.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton146.Location = New System.Drawing.Point(148, 256)
        Me.SButton146.Name = "SButton146"
        Me.SButton146.Size = New System.Drawing.Size(32, 24)
        Me.SButton146.TabIndex = 139
        Me.SButton146.Text = "1"
        Me.SButton146.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton146.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton146.UseVisualStyleBackColor = True
        Me.SButton146.Visible = False
        '
        'SButton147
        '
        Me.SButton147.BackColor = System.Drawing.Color.DimGray
        Me.SButton147.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton147.Checked = False
        Me.SButton147.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton147.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton147.Frozen = False
        Me.SButton147.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton147.Location = New System.Drawing.Point(112, 256)
        Me.SButton147.Name = "SButton147"
        Me.SButton147.Size = New System.Drawing.Size(32, 24)
        Me.SButton147.TabIndex = 138
        Me.SButton147.Text = "1"
        Me.SButton147.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton147.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton147.UseVisualStyleBackColor = True
        Me.SButton147.Visible = False
        '
        'SButton148
        '
        Me.SButton148.BackColor = System.Drawing.Color.DimGray
        Me.SButton148.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton148.Checked = False
        Me.SButton148.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton148.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton148.Frozen = False
        Me.SButton148.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton148.Location = New System.Drawing.Point(76, 256)
        Me.SButton148.Name = "SButton148"
        Me.SButton148.Size = New System.Drawing.Size(32, 24)
        Me.SButton148.TabIndex = 137
        Me.SButton148.Text = "1"
        Me.SButton148.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton148.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton148.UseVisualStyleBackColor = True
        Me.SButton148.Visible = False
        '
        'SButton149
        '
        Me.SButton149.BackColor = System.Drawing.Color.DimGray
        Me.SButton149.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton149.Checked = False
        Me.SButton149.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton149.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton149.Frozen = False
        Me.SButton149.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton149.Location = New System.Drawing.Point(40, 256)
        Me.SButton149.Name = "SButton149"
        Me.SButton149.Size = New System.Drawing.Size(32, 24)
        Me.SButton149.TabIndex = 136
        Me.SButton149.Text = "1"
        Me.SButton149.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton149.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton149.UseVisualStyleBackColor = True
        Me.SButton149.Visible = False
        '
        'SButton150
        '
        Me.SButton150.BackColor = System.Drawing.Color.DimGray
        Me.SButton150.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton150.Checked = False
        Me.SButton150.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton150.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton150.Frozen = False
        Me.SButton150.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton150.Location = New System.Drawing.Point(4, 256)
        Me.SButton150.Name = "SButton150"
        Me.SButton150.Size = New System.Drawing.Size(32, 24)
        Me.SButton150.TabIndex = 135
        Me.SButton150.Text = "1"
        Me.SButton150.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton150.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton150.UseVisualStyleBackColor = True
        Me.SButton150.Visible = False
        '
        'SButton151
        '
        Me.SButton151.BackColor = System.Drawing.Color.DimGray
        Me.SButton151.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton151.Checked = False
        Me.SButton151.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton151.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton151.Frozen = False
        Me.SButton151.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton151.Location = New System.Drawing.Point(508, 284)
        Me.SButton151.Name = "SButton151"
        Me.SButton151.Size = New System.Drawing.Size(32, 24)
        Me.SButton151.TabIndex = 164
        Me.SButton151.Text = "1"
        Me.SButton151.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton151.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton151.UseVisualStyleBackColor = True
        Me.SButton151.Visible = False
        '
        'SButton152
        '
        Me.SButton152.BackColor = System.Drawing.Color.DimGray
        Me.SButton152.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton152.Checked = False
        Me.SButton152.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton152.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton152.Frozen = False
        Me.SButton152.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton152.Location = New System.Drawing.Point(472, 284)
        Me.SButton152.Name = "SButton152"
        Me.SButton152.Size = New System.Drawing.Size(32, 24)
        Me.SButton152.TabIndex = 163
        Me.SButton152.Text = "1"
        Me.SButton152.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton152.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton152.UseVisualStyleBackColor = True
        Me.SButton152.Visible = False
        '
        'SButton153
        '
        Me.SButton153.BackColor = System.Drawing.Color.DimGray
        Me.SButton153.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton153.Checked = False
        Me.SButton153.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton153.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton153.Frozen = False
        Me.SButton153.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton153.Location = New System.Drawing.Point(436, 284)
        Me.SButton153.Name = "SButton153"
        Me.SButton153.Size = New System.Drawing.Size(32, 24)
        Me.SButton153.TabIndex = 162
        Me.SButton153.Text = "1"
        Me.SButton153.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton153.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton153.UseVisualStyleBackColor = True
        Me.SButton153.Visible = False
        '
        'SButton154
        '
        Me.SButton154.BackColor = System.Drawing.Color.DimGray
        Me.SButton154.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton154.Checked = False
        Me.SButton154.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton154.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton154.Frozen = False
        Me.SButton154.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton154.Location = New System.Drawing.Point(400, 284)
        Me.SButton154.Name = "SButton154"
        Me.SButton154.Size = New System.Drawing.Size(32, 24)
        Me.SButton154.TabIndex = 161
        Me.SButton154.Text = "1"
        Me.SButton154.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton154.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton154.UseVisualStyleBackColor = True
        Me.SButton154.Visible = False
        '
        'SButton155
        '
        Me.SButton155.BackColor = System.Drawing.Color.DimGray
        Me.SButton155.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton155.Checked = False
        Me.SButton155.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton155.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton155.Frozen = False
        Me.SButton155.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton155.Location = New System.Drawing.Point(364, 284)
        Me.SButton155.Name = "SButton155"
        Me.SButton155.Size = New System.Drawing.Size(32, 24)
        Me.SButton155.TabIndex = 160
        Me.SButton155.Text = "1"
        Me.SButton155.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton155.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton155.UseVisualStyleBackColor = True
        Me.SButton155.Visible = False
        '
        'SButton156
        '
        Me.SButton156.BackColor = System.Drawing.Color.DimGray
        Me.SButton156.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton156.Checked = False
        Me.SButton156.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton156.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton156.Frozen = False
        Me.SButton156.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton156.Location = New System.Drawing.Point(328, 284)
        Me.SButton156.Name = "SButton156"
        Me.SButton156.Size = New System.Drawing.Size(32, 24)
        Me.SButton156.TabIndex = 159
        Me.SButton156.Text = "1"
        Me.SButton156.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton156.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton156.UseVisualStyleBackColor = True
        Me.SButton156.Visible = False
        '
        'SButton157
        '
        Me.SButton157.BackColor = System.Drawing.Color.DimGray
        Me.SButton157.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton157.Checked = False
        Me.SButton157.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton157.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton157.Frozen = False
        Me.SButton157.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton157.Location = New System.Drawing.Point(292, 284)
        Me.SButton157.Name = "SButton157"
        Me.SButton157.Size = New System.Drawing.Size(32, 24)
        Me.SButton157.TabIndex = 158
        Me.SButton157.Text = "1"
        Me.SButton157.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton157.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton157.UseVisualStyleBackColor = True
        Me.SButton157.Visible = False
        '
        'SButton158
        '
        Me.SButton158.BackColor = System.Drawing.Color.DimGray
        Me.SButton158.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton158.Checked = False
        Me.SButton158.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton158.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton158.Frozen = False
        Me.SButton158.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton158.Location = New System.Drawing.Point(256, 284)
        Me.SButton158.Name = "SButton158"
        Me.SButton158.Size = New System.Drawing.Size(32, 24)
        Me.SButton158.TabIndex = 157
        Me.SButton158.Text = "1"
        Me.SButton158.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton158.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton158.UseVisualStyleBackColor = True
        Me.SButton158.Visible = False
        '
        'SButton159
        '
        Me.SButton159.BackColor = System.Drawing.Color.DimGray
        Me.SButton159.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton159.Checked = False
        Me.SButton159.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton159.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton159.Frozen = False
        Me.SButton159.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton159.Location = New System.Drawing.Point(220, 284)
        Me.SButton159.Name = "SButton159"
        Me.SButton159.Size = New System.Drawing.Size(32, 24)
        Me.SButton159.TabIndex = 156
        Me.SButton159.Text = "1"
        Me.SButton159.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton159.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton159.UseVisualStyleBackColor = True
        Me.SButton159.Visible = False
        '
        'SButton160
        '
        Me.SButton160.BackColor = System.Drawing.Color.DimGray
        Me.SButton160.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton160.Checked = False
        Me.SButton160.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton160.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton160.Frozen = False
        Me.SButton160.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton160.Location = New System.Drawing.Point(184, 284)
        Me.SButton160.Name = "SButton160"
        Me.SButton160.Size = New System.Drawing.Size(32, 24)
        Me.SButton160.TabIndex = 155
        Me.SButton160.Text = "1"
        Me.SButton160.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton160.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton160.UseVisualStyleBackColor = True
        Me.SButton160.Visible = False
        '
        'SButton161
        '
        Me.SButton161.BackColor = System.Drawing.Color.DimGray
        Me.SButton161.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton161.Checked = False
        Me.SButton161.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton161.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton161.Frozen = False
        Me.SButton161.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton161.Location = New System.Drawing.Point(148, 284)
        Me.SButton161.Name = "SButton161"
        Me.SButton161.Size = New System.Drawing.Size(32, 24)
        Me.SButton161.TabIndex = 154
        Me.SButton161.Text = "1"
        Me.SButton161.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton161.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton161.UseVisualStyleBackColor = True
        Me.SButton161.Visible = False
        '
        'SButton162
        '
        Me.SButton162.BackColor = System.Drawing.Color.DimGray
        Me.SButton162.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton162.Checked = False
        Me.SButton162.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton162.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton162.Frozen = False
        Me.SButton162.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton162.Location = New System.Drawing.Point(112, 284)
        Me.SButton162.Name = "SButton162"
        Me.SButton162.Size = New System.Drawing.Size(32, 24)
        Me.SButton162.TabIndex = 153
        Me.SButton162.Text = "1"
        Me.SButton162.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton162.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton162.UseVisualStyleBackColor = True
        Me.SButton162.Visible = False
        '
        'SButton163
        '
        Me.SButton163.BackColor = System.Drawing.Color.DimGray
        Me.SButton163.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton163.Checked = False
        Me.SButton163.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton163.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton163.Frozen = False
        Me.SButton163.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton163.Location = New System.Drawing.Point(76, 284)
        Me.SButton163.Name = "SButton163"
        Me.SButton163.Size = New System.Drawing.Size(32, 24)
        Me.SButton163.TabIndex = 152
        Me.SButton163.Text = "1"
        Me.SButton163.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton163.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton163.UseVisualStyleBackColor = True
        Me.SButton163.Visible = False
        '
        'SButton164
        '
        Me.SButton164.BackColor = System.Drawing.Color.DimGray
        Me.SButton164.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton164.Checked = False
        Me.SButton164.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton164.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton164.Frozen = False
        Me.SButton164.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton164.Location = New System.Drawing.Point(40, 284)
        Me.SButton164.Name = "SButton164"
        Me.SButton164.Size = New System.Drawing.Size(32, 24)
        Me.SButton164.TabIndex = 151
        Me.SButton164.Text = "1"
        Me.SButton164.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton164.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton164.UseVisualStyleBackColor = True
        Me.SButton164.Visible = False
        '
        'SButton165
        '
        Me.SButton165.BackColor = System.Drawing.Color.DimGray
        Me.SButton165.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton165.Checked = False
        Me.SButton165.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton165.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton165.Frozen = False
        Me.SButton165.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton165.Location = New System.Drawing.Point(4, 284)
        Me.SButton165.Name = "SButton165"
        Me.SButton165.Size = New System.Drawing.Size(32, 24)
        Me.SButton165.TabIndex = 150
        Me.SButton165.Text = "1"
        Me.SButton165.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton165.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton165.UseVisualStyleBackColor = True
        Me.SButton165.Visible = False
        '
        'SButton166
        '
        Me.SButton166.BackColor = System.Drawing.Color.DimGray
        Me.SButton166.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton166.Checked = False
        Me.SButton166.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton166.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton166.Frozen = False
        Me.SButton166.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton166.Location = New System.Drawing.Point(508, 312)
        Me.SButton166.Name = "SButton166"
        Me.SButton166.Size = New System.Drawing.Size(32, 24)
        Me.SButton166.TabIndex = 179
        Me.SButton166.Text = "1"
        Me.SButton166.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton166.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton166.UseVisualStyleBackColor = True
        Me.SButton166.Visible = False
        '
        'SButton167
        '
        Me.SButton167.BackColor = System.Drawing.Color.DimGray
        Me.SButton167.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton167.Checked = False
        Me.SButton167.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton167.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton167.Frozen = False
        Me.SButton167.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton167.Location = New System.Drawing.Point(472, 312)
        Me.SButton167.Name = "SButton167"
        Me.SButton167.Size = New System.Drawing.Size(32, 24)
        Me.SButton167.TabIndex = 178
        Me.SButton167.Text = "1"
        Me.SButton167.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton167.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton167.UseVisualStyleBackColor = True
        Me.SButton167.Visible = False
        '
        'SButton168
        '
        Me.SButton168.BackColor = System.Drawing.Color.DimGray
        Me.SButton168.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton168.Checked = False
        Me.SButton168.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton168.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton168.Frozen = False
        Me.SButton168.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton168.Location = New System.Drawing.Point(436, 312)
        Me.SButton168.Name = "SButton168"
        Me.SButton168.Size = New System.Drawing.Size(32, 24)
        Me.SButton168.TabIndex = 177
        Me.SButton168.Text = "1"
        Me.SButton168.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton168.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton168.UseVisualStyleBackColor = True
        Me.SButton168.Visible = False
        '
        'SButton169
        '
        Me.SButton169.BackColor = System.Drawing.Color.DimGray
        Me.SButton169.CheckBoxStyle = telmevia.sButton.enumCheckBoxStyle.Normal
        Me.SButton169.Checked = False

    End Sub

End Class
