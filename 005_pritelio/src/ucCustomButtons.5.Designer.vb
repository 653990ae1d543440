Partial Class ucCustomButtons
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Forms Designer
    'It can be modified using the Windows Forms Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'SButton169
        '
        Me.SButton169.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton169.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton169.Frozen = False
        Me.SButton169.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton169.Location = New System.Drawing.Point(400, 312)
        Me.SButton169.Name = "SButton169"
        Me.SButton169.Size = New System.Drawing.Size(32, 24)
        Me.SButton169.TabIndex = 176
        Me.SButton169.Text = "1"
        Me.SButton169.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton169.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton169.UseVisualStyleBackColor = True
        Me.SButton169.Visible = False
        '
        'SButton170
        '
        Me.SButton170.BackColor = System.Drawing.Color.DimGray
        Me.SButton170.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton170.Checked = False
        Me.SButton170.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton170.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton170.Frozen = False
        Me.SButton170.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton170.Location = New System.Drawing.Point(364, 312)
        Me.SButton170.Name = "SButton170"
        Me.SButton170.Size = New System.Drawing.Size(32, 24)
        Me.SButton170.TabIndex = 175
        Me.SButton170.Text = "1"
        Me.SButton170.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton170.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton170.UseVisualStyleBackColor = True
        Me.SButton170.Visible = False
        '
        'SButton171
        '
        Me.SButton171.BackColor = System.Drawing.Color.DimGray
        Me.SButton171.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton171.Checked = False
        Me.SButton171.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton171.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton171.Frozen = False
        Me.SButton171.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton171.Location = New System.Drawing.Point(328, 312)
        Me.SButton171.Name = "SButton171"
        Me.SButton171.Size = New System.Drawing.Size(32, 24)
        Me.SButton171.TabIndex = 174
        Me.SButton171.Text = "1"
        Me.SButton171.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton171.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton171.UseVisualStyleBackColor = True
        Me.SButton171.Visible = False
        '
        'SButton172
        '
        Me.SButton172.BackColor = System.Drawing.Color.DimGray
        Me.SButton172.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton172.Checked = False
        Me.SButton172.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton172.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton172.Frozen = False
        Me.SButton172.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton172.Location = New System.Drawing.Point(292, 312)
        Me.SButton172.Name = "SButton172"
        Me.SButton172.Size = New System.Drawing.Size(32, 24)
        Me.SButton172.TabIndex = 173
        Me.SButton172.Text = "1"
        Me.SButton172.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton172.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton172.UseVisualStyleBackColor = True
        Me.SButton172.Visible = False
        '
        'SButton173
        '
        Me.SButton173.BackColor = System.Drawing.Color.DimGray
        Me.SButton173.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton173.Checked = False
        Me.SButton173.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton173.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton173.Frozen = False
        Me.SButton173.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton173.Location = New System.Drawing.Point(256, 312)
        Me.SButton173.Name = "SButton173"
        Me.SButton173.Size = New System.Drawing.Size(32, 24)
        Me.SButton173.TabIndex = 172
        Me.SButton173.Text = "1"
        Me.SButton173.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton173.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton173.UseVisualStyleBackColor = True
        Me.SButton173.Visible = False
        '
        'SButton174
        '
        Me.SButton174.BackColor = System.Drawing.Color.DimGray
        Me.SButton174.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton174.Checked = False
        Me.SButton174.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton174.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton174.Frozen = False
        Me.SButton174.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton174.Location = New System.Drawing.Point(220, 312)
        Me.SButton174.Name = "SButton174"
        Me.SButton174.Size = New System.Drawing.Size(32, 24)
        Me.SButton174.TabIndex = 171
        Me.SButton174.Text = "1"
        Me.SButton174.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton174.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton174.UseVisualStyleBackColor = True
        Me.SButton174.Visible = False
        '
        'SButton175
        '
        Me.SButton175.BackColor = System.Drawing.Color.DimGray
        Me.SButton175.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton175.Checked = False
        Me.SButton175.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton175.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton175.Frozen = False
        Me.SButton175.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton175.Location = New System.Drawing.Point(184, 312)
        Me.SButton175.Name = "SButton175"
        Me.SButton175.Size = New System.Drawing.Size(32, 24)
        Me.SButton175.TabIndex = 170
        Me.SButton175.Text = "1"
        Me.SButton175.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton175.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton175.UseVisualStyleBackColor = True
        Me.SButton175.Visible = False
        '
        'SButton176
        '
        Me.SButton176.BackColor = System.Drawing.Color.DimGray
        Me.SButton176.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton176.Checked = False
        Me.SButton176.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton176.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton176.Frozen = False
        Me.SButton176.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton176.Location = New System.Drawing.Point(148, 312)
        Me.SButton176.Name = "SButton176"
        Me.SButton176.Size = New System.Drawing.Size(32, 24)
        Me.SButton176.TabIndex = 169
        Me.SButton176.Text = "1"
        Me.SButton176.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton176.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton176.UseVisualStyleBackColor = True
        Me.SButton176.Visible = False
        '
        'SButton177
        '
        Me.SButton177.BackColor = System.Drawing.Color.DimGray
        Me.SButton177.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton177.Checked = False
        Me.SButton177.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton177.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton177.Frozen = False
        Me.SButton177.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton177.Location = New System.Drawing.Point(112, 312)
        Me.SButton177.Name = "SButton177"
        Me.SButton177.Size = New System.Drawing.Size(32, 24)
        Me.SButton177.TabIndex = 168
        Me.SButton177.Text = "1"
        Me.SButton177.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton177.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton177.UseVisualStyleBackColor = True
        Me.SButton177.Visible = False
        '
        'SButton178
        '
        Me.SButton178.BackColor = System.Drawing.Color.DimGray
        Me.SButton178.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton178.Checked = False
        Me.SButton178.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton178.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton178.Frozen = False
        Me.SButton178.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton178.Location = New System.Drawing.Point(76, 312)
        Me.SButton178.Name = "SButton178"
        Me.SButton178.Size = New System.Drawing.Size(32, 24)
        Me.SButton178.TabIndex = 167
        Me.SButton178.Text = "1"
        Me.SButton178.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton178.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton178.UseVisualStyleBackColor = True
        Me.SButton178.Visible = False
        '
        'SButton179
        '
        Me.SButton179.BackColor = System.Drawing.Color.DimGray
        Me.SButton179.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton179.Checked = False
        Me.SButton179.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton179.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton179.Frozen = False
        Me.SButton179.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton179.Location = New System.Drawing.Point(40, 312)
        Me.SButton179.Name = "SButton179"
        Me.SButton179.Size = New System.Drawing.Size(32, 24)
        Me.SButton179.TabIndex = 166
        Me.SButton179.Text = "1"
        Me.SButton179.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton179.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton179.UseVisualStyleBackColor = True
        Me.SButton179.Visible = False
        '
        'SButton180
        '
        Me.SButton180.BackColor = System.Drawing.Color.DimGray
        Me.SButton180.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton180.Checked = False
        Me.SButton180.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton180.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton180.Frozen = False
        Me.SButton180.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton180.Location = New System.Drawing.Point(4, 312)
        Me.SButton180.Name = "SButton180"
        Me.SButton180.Size = New System.Drawing.Size(32, 24)
        Me.SButton180.TabIndex = 165
        Me.SButton180.Text = "1"
        Me.SButton180.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton180.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton180.UseVisualStyleBackColor = True
        Me.SButton180.Visible = False
        '
        'SButton181
        '
        Me.SButton181.BackColor = System.Drawing.Color.DimGray
        Me.SButton181.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton181.Checked = False
        Me.SButton181.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton181.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton181.Frozen = False
        Me.SButton181.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton181.Location = New System.Drawing.Point(508, 340)
        Me.SButton181.Name = "SButton181"
        Me.SButton181.Size = New System.Drawing.Size(32, 24)
        Me.SButton181.TabIndex = 194
        Me.SButton181.Text = "1"
        Me.SButton181.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton181.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton181.UseVisualStyleBackColor = True
        Me.SButton181.Visible = False
        '
        'SButton182
        '
        Me.SButton182.BackColor = System.Drawing.Color.DimGray
        Me.SButton182.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton182.Checked = False
        Me.SButton182.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton182.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton182.Frozen = False
        Me.SButton182.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton182.Location = New System.Drawing.Point(472, 340)
        Me.SButton182.Name = "SButton182"
        Me.SButton182.Size = New System.Drawing.Size(32, 24)
        Me.SButton182.TabIndex = 193
        Me.SButton182.Text = "1"
        Me.SButton182.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton182.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton182.UseVisualStyleBackColor = True
        Me.SButton182.Visible = False
        '
        'SButton183
        '
        Me.SButton183.BackColor = System.Drawing.Color.DimGray
        Me.SButton183.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton183.Checked = False
        Me.SButton183.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton183.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton183.Frozen = False
        Me.SButton183.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton183.Location = New System.Drawing.Point(436, 340)
        Me.SButton183.Name = "SButton183"
        Me.SButton183.Size = New System.Drawing.Size(32, 24)
        Me.SButton183.TabIndex = 192
        Me.SButton183.Text = "1"
        Me.SButton183.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton183.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton183.UseVisualStyleBackColor = True
        Me.SButton183.Visible = False
        '
        'SButton184
        '
        Me.SButton184.BackColor = System.Drawing.Color.DimGray
        Me.SButton184.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton184.Checked = False
        Me.SButton184.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton184.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton184.Frozen = False
        Me.SButton184.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton184.Location = New System.Drawing.Point(400, 340)
        Me.SButton184.Name = "SButton184"
        Me.SButton184.Size = New System.Drawing.Size(32, 24)
        Me.SButton184.TabIndex = 191
        Me.SButton184.Text = "1"
        Me.SButton184.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton184.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton184.UseVisualStyleBackColor = True
        Me.SButton184.Visible = False
        '
        'SButton185
        '
        Me.SButton185.BackColor = System.Drawing.Color.DimGray
        Me.SButton185.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton185.Checked = False
        Me.SButton185.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton185.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton185.Frozen = False
        Me.SButton185.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton185.Location = New System.Drawing.Point(364, 340)
        Me.SButton185.Name = "SButton185"
        Me.SButton185.Size = New System.Drawing.Size(32, 24)
        Me.SButton185.TabIndex = 190
        Me.SButton185.Text = "1"
        Me.SButton185.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton185.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton185.UseVisualStyleBackColor = True
        Me.SButton185.Visible = False
        '
        'SButton186
        '
        Me.SButton186.BackColor = System.Drawing.Color.DimGray
        Me.SButton186.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton186.Checked = False
        Me.SButton186.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton186.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton186.Frozen = False
        Me.SButton186.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton186.Location = New System.Drawing.Point(328, 340)
        Me.SButton186.Name = "SButton186"
        Me.SButton186.Size = New System.Drawing.Size(32, 24)
        Me.SButton186.TabIndex = 189
        Me.SButton186.Text = "1"
        Me.SButton186.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton186.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton186.UseVisualStyleBackColor = True
        Me.SButton186.Visible = False
        '
        'SButton187
        '
        Me.SButton187.BackColor = System.Drawing.Color.DimGray
        Me.SButton187.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton187.Checked = False
        Me.SButton187.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton187.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton187.Frozen = False
        Me.SButton187.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton187.Location = New System.Drawing.Point(292, 340)
        Me.SButton187.Name = "SButton187"
        Me.SButton187.Size = New System.Drawing.Size(32, 24)
        Me.SButton187.TabIndex = 188
        Me.SButton187.Text = "1"
        Me.SButton187.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton187.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton187.UseVisualStyleBackColor = True
        Me.SButton187.Visible = False
        '
        'SButton188
        '
        Me.SButton188.BackColor = System.Drawing.Color.DimGray
        Me.SButton188.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton188.Checked = False
        Me.SButton188.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton188.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton188.Frozen = False
        Me.SButton188.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton188.Location = New System.Drawing.Point(256, 340)
        Me.SButton188.Name = "SButton188"
        Me.SButton188.Size = New System.Drawing.Size(32, 24)
        Me.SButton188.TabIndex = 187
        Me.SButton188.Text = "1"
        Me.SButton188.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton188.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton188.UseVisualStyleBackColor = True
        Me.SButton188.Visible = False
        '
        'SButton189
        '
        Me.SButton189.BackColor = System.Drawing.Color.DimGray
        Me.SButton189.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton189.Checked = False
        Me.SButton189.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton189.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton189.Frozen = False
        Me.SButton189.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton189.Location = New System.Drawing.Point(220, 340)
        Me.SButton189.Name = "SButton189"
        Me.SButton189.Size = New System.Drawing.Size(32, 24)
        Me.SButton189.TabIndex = 186
        Me.SButton189.Text = "1"
        Me.SButton189.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton189.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton189.UseVisualStyleBackColor = True
        Me.SButton189.Visible = False
        '
        'SButton190
        '
        Me.SButton190.BackColor = System.Drawing.Color.DimGray
        Me.SButton190.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton190.Checked = False
        Me.SButton190.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton190.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton190.Frozen = False
        Me.SButton190.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton190.Location = New System.Drawing.Point(184, 340)
        Me.SButton190.Name = "SButton190"
        Me.SButton190.Size = New System.Drawing.Size(32, 24)
        Me.SButton190.TabIndex = 185
        Me.SButton190.Text = "1"
        Me.SButton190.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton190.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton190.UseVisualStyleBackColor = True
        Me.SButton190.Visible = False
        '
        'SButton191
        '
        Me.SButton191.BackColor = System.Drawing.Color.DimGray
        Me.SButton191.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton191.Checked = False
        Me.SButton191.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton191.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton191.Frozen = False
        Me.SButton191.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton191.Location = New System.Drawing.Point(148, 340)
        Me.SButton191.Name = "SButton191"
        Me.SButton191.Size = New System.Drawing.Size(32, 24)
        Me.SButton191.TabIndex = 184
        Me.SButton191.Text = "1"
        Me.SButton191.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton191.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton191.UseVisualStyleBackColor = True
        Me.SButton191.Visible = False
        '
        'SButton192
        '
        Me.SButton192.BackColor = System.Drawing.Color.DimGray
        Me.SButton192.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton192.Checked = False
        Me.SButton192.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton192.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton192.Frozen = False
        Me.SButton192.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton192.Location = New System.Drawing.Point(112, 340)
        Me.SButton192.Name = "SButton192"
        Me.SButton192.Size = New System.Drawing.Size(32, 24)
        Me.SButton192.TabIndex = 183
        Me.SButton192.Text = "1"
        Me.SButton192.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton192.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton192.UseVisualStyleBackColor = True
        Me.SButton192.Visible = False
        '
        'SButton193
        '
        Me.SButton193.BackColor = System.Drawing.Color.DimGray
        Me.SButton193.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton193.Checked = False
        Me.SButton193.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton193.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton193.Frozen = False
        Me.SButton193.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton193.Location = New System.Drawing.Point(76, 340)
        Me.SButton193.Name = "SButton193"
        Me.SButton193.Size = New System.Drawing.Size(32, 24)
        Me.SButton193.TabIndex = 182
        Me.SButton193.Text = "1"
        Me.SButton193.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton193.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton193.UseVisualStyleBackColor = True
        Me.SButton193.Visible = False
        '
        'SButton194
        '
        Me.SButton194.BackColor = System.Drawing.Color.DimGray
        Me.SButton194.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton194.Checked = False
        Me.SButton194.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton194.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton194.Frozen = False
        Me.SButton194.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton194.Location = New System.Drawing.Point(40, 340)
        Me.SButton194.Name = "SButton194"
        Me.SButton194.Size = New System.Drawing.Size(32, 24)
        Me.SButton194.TabIndex = 181
        Me.SButton194.Text = "1"
        Me.SButton194.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton194.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton194.UseVisualStyleBackColor = True
        Me.SButton194.Visible = False
        '
        'SButton195
        '
        Me.SButton195.BackColor = System.Drawing.Color.DimGray
        Me.SButton195.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton195.Checked = False
        Me.SButton195.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton195.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton195.Frozen = False
        Me.SButton195.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton195.Location = New System.Drawing.Point(4, 340)
        Me.SButton195.Name = "SButton195"
        Me.SButton195.Size = New System.Drawing.Size(32, 24)
        Me.SButton195.TabIndex = 180
        Me.SButton195.Text = "1"
        Me.SButton195.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton195.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton195.UseVisualStyleBackColor = True
        Me.SButton195.Visible = False
        '
        'SButton196
        '
        Me.SButton196.BackColor = System.Drawing.Color.DimGray
        Me.SButton196.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton196.Checked = False
        Me.SButton196.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton196.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton196.Frozen = False
        Me.SButton196.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton196.Location = New System.Drawing.Point(508, 368)
        Me.SButton196.Name = "SButton196"
        Me.SButton196.Size = New System.Drawing.Size(32, 24)
        Me.SButton196.TabIndex = 209
        Me.SButton196.Text = "1"
        Me.SButton196.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton196.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton196.UseVisualStyleBackColor = True
        Me.SButton196.Visible = False
        '
        'SButton197
        '
        Me.SButton197.BackColor = System.Drawing.Color.DimGray
        Me.SButton197.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton197.Checked = False
        Me.SButton197.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton197.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton197.Frozen = False
        Me.SButton197.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton197.Location = New System.Drawing.Point(472, 368)
        Me.SButton197.Name = "SButton197"
        Me.SButton197.Size = New System.Drawing.Size(32, 24)
        Me.SButton197.TabIndex = 208
        Me.SButton197.Text = "1"
        Me.SButton197.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton197.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton197.UseVisualStyleBackColor = True
        Me.SButton197.Visible = False
        '
        'SButton198
        '
        Me.SButton198.BackColor = System.Drawing.Color.DimGray
        Me.SButton198.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton198.Checked = False
        Me.SButton198.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton198.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton198.Frozen = False
        Me.SButton198.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton198.Location = New System.Drawing.Point(436, 368)
        Me.SButton198.Name = "SButton198"
        Me.SButton198.Size = New System.Drawing.Size(32, 24)
        Me.SButton198.TabIndex = 207
        Me.SButton198.Text = "1"
        Me.SButton198.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton198.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton198.UseVisualStyleBackColor = True
        Me.SButton198.Visible = False
        '
        'SButton199
        '
        Me.SButton199.BackColor = System.Drawing.Color.DimGray
        Me.SButton199.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton199.Checked = False
        Me.SButton199.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton199.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton199.Frozen = False
        Me.SButton199.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton199.Location = New System.Drawing.Point(400, 368)
        Me.SButton199.Name = "SButton199"
        Me.SButton199.Size = New System.Drawing.Size(32, 24)
        Me.SButton199.TabIndex = 206
        Me.SButton199.Text = "1"
        Me.SButton199.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton199.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton199.UseVisualStyleBackColor = True
        Me.SButton199.Visible = False
        '
        'SButton200
        '
        Me.SButton200.BackColor = System.Drawing.Color.DimGray
        Me.SButton200.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton200.Checked = False
        Me.SButton200.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton200.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton200.Frozen = False
        Me.SButton200.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton200.Location = New System.Drawing.Point(364, 368)
        Me.SButton200.Name = "SButton200"
        Me.SButton200.Size = New System.Drawing.Size(32, 24)
        Me.SButton200.TabIndex = 205
        Me.SButton200.Text = "1"
        Me.SButton200.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton200.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton200.UseVisualStyleBackColor = True
        Me.SButton200.Visible = False
        '
        'SButton201
        '
        Me.SButton201.BackColor = System.Drawing.Color.DimGray
        Me.SButton201.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton201.Checked = False
        Me.SButton201.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton201.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton201.Frozen = False
        Me.SButton201.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton201.Location = New System.Drawing.Point(328, 368)
        Me.SButton201.Name = "SButton201"
        Me.SButton201.Size = New System.Drawing.Size(32, 24)
        Me.SButton201.TabIndex = 204
        Me.SButton201.Text = "1"
        Me.SButton201.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton201.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton201.UseVisualStyleBackColor = True
        Me.SButton201.Visible = False
        '
        'SButton202
        '
        Me.SButton202.BackColor = System.Drawing.Color.DimGray
        Me.SButton202.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton202.Checked = False
        Me.SButton202.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton202.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton202.Frozen = False
        Me.SButton202.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton202.Location = New System.Drawing.Point(292, 368)
        Me.SButton202.Name = "SButton202"
        Me.SButton202.Size = New System.Drawing.Size(32, 24)
        Me.SButton202.TabIndex = 203
        Me.SButton202.Text = "1"
        Me.SButton202.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton202.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton202.UseVisualStyleBackColor = True
        Me.SButton202.Visible = False
        '
        'SButton203
        '
        Me.SButton203.BackColor = System.Drawing.Color.DimGray
        Me.SButton203.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton203.Checked = False
        Me.SButton203.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton203.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton203.Frozen = False
        Me.SButton203.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton203.Location = New System.Drawing.Point(256, 368)
        Me.SButton203.Name = "SButton203"
        Me.SButton203.Size = New System.Drawing.Size(32, 24)
        Me.SButton203.TabIndex = 202
        Me.SButton203.Text = "1"
        Me.SButton203.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton203.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton203.UseVisualStyleBackColor = True
        Me.SButton203.Visible = False
        '
        'SButton204
        '
        Me.SButton204.BackColor = System.Drawing.Color.DimGray
        Me.SButton204.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton204.Checked = False
        Me.SButton204.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton204.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton204.Frozen = False
        Me.SButton204.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton204.Location = New System.Drawing.Point(220, 368)
        Me.SButton204.Name = "SButton204"
        Me.SButton204.Size = New System.Drawing.Size(32, 24)
        Me.SButton204.TabIndex = 201
        Me.SButton204.Text = "1"
        Me.SButton204.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton204.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton204.UseVisualStyleBackColor = True
        Me.SButton204.Visible = False
        '
        'SButton205
        '
        Me.SButton205.BackColor = System.Drawing.Color.DimGray
        Me.SButton205.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton205.Checked = False
        Me.SButton205.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton205.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton205.Frozen = False
        Me.SButton205.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton205.Location = New System.Drawing.Point(184, 368)
        Me.SButton205.Name = "SButton205"
        Me.SButton205.Size = New System.Drawing.Size(32, 24)
        Me.SButton205.TabIndex = 200
        Me.SButton205.Text = "1"
        Me.SButton205.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton205.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton205.UseVisualStyleBackColor = True
        Me.SButton205.Visible = False
        '
        'SButton206
        '
        Me.SButton206.BackColor = System.Drawing.Color.DimGray
        Me.SButton206.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton206.Checked = False
        Me.SButton206.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton206.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton206.Frozen = False
        Me.SButton206.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton206.Location = New System.Drawing.Point(148, 368)
        Me.SButton206.Name = "SButton206"
        Me.SButton206.Size = New System.Drawing.Size(32, 24)
        Me.SButton206.TabIndex = 199
        Me.SButton206.Text = "1"
        Me.SButton206.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton206.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton206.UseVisualStyleBackColor = True
        Me.SButton206.Visible = False
        '
        'SButton207
        '
        Me.SButton207.BackColor = System.Drawing.Color.DimGray
        Me.SButton207.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton207.Checked = False
        Me.SButton207.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton207.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton207.Frozen = False
        Me.SButton207.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton207.Location = New System.Drawing.Point(112, 368)
        Me.SButton207.Name = "SButton207"
        Me.SButton207.Size = New System.Drawing.Size(32, 24)
        Me.SButton207.TabIndex = 198
        Me.SButton207.Text = "1"
        Me.SButton207.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton207.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton207.UseVisualStyleBackColor = True
        Me.SButton207.Visible = False
        '
        'SButton208
        '
        Me.SButton208.BackColor = System.Drawing.Color.DimGray
        Me.SButton208.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton208.Checked = False
        Me.SButton208.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton208.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton208.Frozen = False
        Me.SButton208.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton208.Location = New System.Drawing.Point(76, 368)
        Me.SButton208.Name = "SButton208"
        Me.SButton208.Size = New System.Drawing.Size(32, 24)
        Me.SButton208.TabIndex = 197
        Me.SButton208.Text = "1"
        Me.SButton208.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton208.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton208.UseVisualStyleBackColor = True
        Me.SButton208.Visible = False
        '
        'SButton209
        '
        Me.SButton209.BackColor = System.Drawing.Color.DimGray
        Me.SButton209.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton209.Checked = False
        Me.SButton209.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton209.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton209.Frozen = False
        Me.SButton209.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton209.Location = New System.Drawing.Point(40, 368)
        Me.SButton209.Name = "SButton209"
        Me.SButton209.Size = New System.Drawing.Size(32, 24)
        Me.SButton209.TabIndex = 196
        Me.SButton209.Text = "1"
        Me.SButton209.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton209.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton209.UseVisualStyleBackColor = True
        Me.SButton209.Visible = False
        '
        'SButton210
        '
        Me.SButton210.BackColor = System.Drawing.Color.DimGray
        Me.SButton210.CheckBoxStyle = telmevia.sButton.cbStyle.None
        Me.SButton210.Checked = False
        Me.SButton210.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton210.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton210.Frozen = False
        Me.SButton210.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton210.Location = New System.Drawing.Point(4, 368)
        Me.SButton210.Name = "SButton210"
        Me.SButton210.Size = New System.Drawing.Size(32, 24)
        Me.SButton210.TabIndex = 195
        Me.SButton210.Text = "1"
        Me.SButton210.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton210.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton210.UseVisualStyleBackColor = True
        Me.SButton210.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(4, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 300
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoEllipsis = True
    End Sub
End Class
