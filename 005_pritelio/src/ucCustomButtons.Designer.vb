Partial Class ucCustomButtons
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SButton1 = New telmevia.sButton
        Me.SButton2 = New telmevia.sButton
        Me.SButton3 = New telmevia.sButton
        Me.SButton4 = New telmevia.sButton
        Me.SButton5 = New telmevia.sButton
        Me.SButton6 = New telmevia.sButton
        Me.SButton7 = New telmevia.sButton
        Me.SButton8 = New telmevia.sButton
        Me.SButton9 = New telmevia.sButton
        Me.SButton10 = New telmevia.sButton
        Me.SButton11 = New telmevia.sButton
        Me.SButton12 = New telmevia.sButton
        Me.SButton13 = New telmevia.sButton
        Me.SButton14 = New telmevia.sButton
        Me.SButton15 = New telmevia.sButton
        Me.SButton16 = New telmevia.sButton
        Me.SButton17 = New telmevia.sButton
        Me.SButton18 = New telmevia.sButton
        Me.SButton19 = New telmevia.sButton
        Me.SButton20 = New telmevia.sButton
        Me.SButton21 = New telmevia.sButton
        Me.SButton22 = New telmevia.sButton
        Me.SButton23 = New telmevia.sButton
        Me.SButton24 = New telmevia.sButton
        Me.SButton25 = New telmevia.sButton
        Me.SButton26 = New telmevia.sButton
        Me.SButton27 = New telmevia.sButton
        Me.SButton28 = New telmevia.sButton
        Me.SButton29 = New telmevia.sButton
        Me.SButton30 = New telmevia.sButton
        Me.SButton31 = New telmevia.sButton
        Me.SButton32 = New telmevia.sButton
        Me.SButton33 = New telmevia.sButton
        Me.SButton34 = New telmevia.sButton
        Me.SButton35 = New telmevia.sButton
        Me.SButton36 = New telmevia.sButton
        Me.SButton37 = New telmevia.sButton
        Me.SButton38 = New telmevia.sButton
        Me.SButton39 = New telmevia.sButton
        Me.SButton40 = New telmevia.sButton
        Me.SButton41 = New telmevia.sButton
        Me.SButton42 = New telmevia.sButton
        Me.SButton43 = New telmevia.sButton
        Me.SButton44 = New telmevia.sButton
        Me.SButton45 = New telmevia.sButton
        Me.SButton46 = New telmevia.sButton
        Me.SButton47 = New telmevia.sButton
        Me.SButton48 = New telmevia.sButton
        Me.SButton49 = New telmevia.sButton
        Me.SButton50 = New telmevia.sButton
        Me.SButton51 = New telmevia.sButton
        Me.SButton52 = New telmevia.sButton
        Me.SButton53 = New telmevia.sButton
        Me.SButton54 = New telmevia.sButton
        Me.SButton55 = New telmevia.sButton
        Me.SButton56 = New telmevia.sButton
        Me.SButton57 = New telmevia.sButton
        Me.SButton58 = New telmevia.sButton
        Me.SButton59 = New telmevia.sButton
        Me.SButton60 = New telmevia.sButton
        Me.SButton61 = New telmevia.sButton
        Me.SButton62 = New telmevia.sButton
        Me.SButton63 = New telmevia.sButton
        Me.SButton64 = New telmevia.sButton
        Me.SButton65 = New telmevia.sButton
        Me.SButton66 = New telmevia.sButton
        Me.SButton67 = New telmevia.sButton
        Me.SButton68 = New telmevia.sButton
        Me.SButton69 = New telmevia.sButton
        Me.SButton70 = New telmevia.sButton
        Me.SButton71 = New telmevia.sButton
        Me.SButton72 = New telmevia.sButton
        Me.SButton73 = New telmevia.sButton
        Me.SButton74 = New telmevia.sButton
        Me.SButton75 = New telmevia.sButton
        Me.SButton76 = New telmevia.sButton
        Me.SButton77 = New telmevia.sButton
        Me.SButton78 = New telmevia.sButton
        Me.SButton79 = New telmevia.sButton
        Me.SButton80 = New telmevia.sButton
        Me.SButton81 = New telmevia.sButton
        Me.SButton82 = New telmevia.sButton
        Me.SButton83 = New telmevia.sButton
        Me.SButton84 = New telmevia.sButton
        Me.SButton85 = New telmevia.sButton
        Me.SButton86 = New telmevia.sButton
        Me.SButton87 = New telmevia.sButton
        Me.SButton88 = New telmevia.sButton
        Me.SButton89 = New telmevia.sButton
        Me.SButton90 = New telmevia.sButton
        Me.SButton91 = New telmevia.sButton
        Me.SButton92 = New telmevia.sButton
        Me.SButton93 = New telmevia.sButton
        Me.SButton94 = New telmevia.sButton
        Me.SButton95 = New telmevia.sButton
        Me.SButton96 = New telmevia.sButton
        Me.SButton97 = New telmevia.sButton
        Me.SButton98 = New telmevia.sButton
        Me.SButton99 = New telmevia.sButton
        Me.SButton100 = New telmevia.sButton
        Me.SButton101 = New telmevia.sButton
        Me.SButton102 = New telmevia.sButton
        Me.SButton103 = New telmevia.sButton
        Me.SButton104 = New telmevia.sButton
        Me.SButton105 = New telmevia.sButton
        Me.SButton106 = New telmevia.sButton
        Me.SButton107 = New telmevia.sButton
        Me.SButton108 = New telmevia.sButton
        Me.SButton109 = New telmevia.sButton
        Me.SButton110 = New telmevia.sButton
        Me.SButton111 = New telmevia.sButton
        Me.SButton112 = New telmevia.sButton
        Me.SButton113 = New telmevia.sButton
        Me.SButton114 = New telmevia.sButton
        Me.SButton115 = New telmevia.sButton
        Me.SButton116 = New telmevia.sButton
        Me.SButton117 = New telmevia.sButton
        Me.SButton118 = New telmevia.sButton
        Me.SButton119 = New telmevia.sButton
        Me.SButton120 = New telmevia.sButton
        Me.SButton121 = New telmevia.sButton
        Me.SButton122 = New telmevia.sButton
        Me.SButton123 = New telmevia.sButton
        Me.SButton124 = New telmevia.sButton
        Me.SButton125 = New telmevia.sButton
        Me.SButton126 = New telmevia.sButton
        Me.SButton127 = New telmevia.sButton
        Me.SButton128 = New telmevia.sButton
        Me.SButton129 = New telmevia.sButton
        Me.SButton130 = New telmevia.sButton
        Me.SButton131 = New telmevia.sButton
        Me.SButton132 = New telmevia.sButton
        Me.SButton133 = New telmevia.sButton
        Me.SButton134 = New telmevia.sButton
        Me.SButton135 = New telmevia.sButton
        Me.SButton136 = New telmevia.sButton
        Me.SButton137 = New telmevia.sButton
        Me.SButton138 = New telmevia.sButton
        Me.SButton139 = New telmevia.sButton
        Me.SButton140 = New telmevia.sButton
        Me.SButton141 = New telmevia.sButton
        Me.SButton142 = New telmevia.sButton
        Me.SButton143 = New telmevia.sButton
        Me.SButton144 = New telmevia.sButton
        Me.SButton145 = New telmevia.sButton
        Me.SButton146 = New telmevia.sButton
        Me.SButton147 = New telmevia.sButton
        Me.SButton148 = New telmevia.sButton
        Me.SButton149 = New telmevia.sButton
        Me.SButton150 = New telmevia.sButton
        Me.SButton151 = New telmevia.sButton
        Me.SButton152 = New telmevia.sButton
        Me.SButton153 = New telmevia.sButton
        Me.SButton154 = New telmevia.sButton
        Me.SButton155 = New telmevia.sButton
        Me.SButton156 = New telmevia.sButton
        Me.SButton157 = New telmevia.sButton
        Me.SButton158 = New telmevia.sButton
        Me.SButton159 = New telmevia.sButton
        Me.SButton160 = New telmevia.sButton
        Me.SButton161 = New telmevia.sButton
        Me.SButton162 = New telmevia.sButton
        Me.SButton163 = New telmevia.sButton
        Me.SButton164 = New telmevia.sButton
        Me.SButton165 = New telmevia.sButton
        Me.SButton166 = New telmevia.sButton
        Me.SButton167 = New telmevia.sButton
        Me.SButton168 = New telmevia.sButton
        Me.SButton169 = New telmevia.sButton
        Me.SButton170 = New telmevia.sButton
        Me.SButton171 = New telmevia.sButton
        Me.SButton172 = New telmevia.sButton
        Me.SButton173 = New telmevia.sButton
        Me.SButton174 = New telmevia.sButton
        Me.SButton175 = New telmevia.sButton
        Me.SButton176 = New telmevia.sButton
        Me.SButton177 = New telmevia.sButton
        Me.SButton178 = New telmevia.sButton
        Me.SButton179 = New telmevia.sButton
        Me.SButton180 = New telmevia.sButton
        Me.SButton181 = New telmevia.sButton
        Me.SButton182 = New telmevia.sButton
        Me.SButton183 = New telmevia.sButton
        Me.SButton184 = New telmevia.sButton
        Me.SButton185 = New telmevia.sButton
        Me.SButton186 = New telmevia.sButton
        Me.SButton187 = New telmevia.sButton
        Me.SButton188 = New telmevia.sButton
        Me.SButton189 = New telmevia.sButton
        Me.SButton190 = New telmevia.sButton
        Me.SButton191 = New telmevia.sButton
        Me.SButton192 = New telmevia.sButton
        Me.SButton193 = New telmevia.sButton
        Me.SButton194 = New telmevia.sButton
        Me.SButton195 = New telmevia.sButton
        Me.SButton196 = New telmevia.sButton
        Me.SButton197 = New telmevia.sButton
        Me.SButton198 = New telmevia.sButton
        Me.SButton199 = New telmevia.sButton
        Me.SButton200 = New telmevia.sButton
        Me.SButton201 = New telmevia.sButton
        Me.SButton202 = New telmevia.sButton
        Me.SButton203 = New telmevia.sButton
        Me.SButton204 = New telmevia.sButton
        Me.SButton205 = New telmevia.sButton
        Me.SButton206 = New telmevia.sButton
        Me.SButton207 = New telmevia.sButton
        Me.SButton208 = New telmevia.sButton
        Me.SButton209 = New telmevia.sButton
        Me.SButton210 = New telmevia.sButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'SButton1
        '
        Me.SButton1.BackColor = System.Drawing.Color.DimGray
        Me.SButton1.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton1.Checked = False
        Me.SButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton1.Frozen = False
        Me.SButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton1.Location = New System.Drawing.Point(4, 4)
        Me.SButton1.Name = "SButton1"
        Me.SButton1.Size = New System.Drawing.Size(32, 24)
        Me.SButton1.TabIndex = 0
        Me.SButton1.Text = "1"
        Me.SButton1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton1.UseVisualStyleBackColor = True
        Me.SButton1.Visible = False
        '
        'SButton2
        '
        Me.SButton2.BackColor = System.Drawing.Color.DimGray
        Me.SButton2.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton2.Checked = False
        Me.SButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton2.Frozen = False
        Me.SButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton2.Location = New System.Drawing.Point(40, 4)
        Me.SButton2.Name = "SButton2"
        Me.SButton2.Size = New System.Drawing.Size(32, 24)
        Me.SButton2.TabIndex = 1
        Me.SButton2.Text = "1"
        Me.SButton2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton2.UseVisualStyleBackColor = True
        Me.SButton2.Visible = False
        '
        'SButton3
        '
        Me.SButton3.BackColor = System.Drawing.Color.DimGray
        Me.SButton3.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton3.Checked = False
        Me.SButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton3.Frozen = False
        Me.SButton3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton3.Location = New System.Drawing.Point(76, 4)
        Me.SButton3.Name = "SButton3"
        Me.SButton3.Size = New System.Drawing.Size(32, 24)
        Me.SButton3.TabIndex = 2
        Me.SButton3.Text = "1"
        Me.SButton3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton3.UseVisualStyleBackColor = True
        Me.SButton3.Visible = False
        '
        'SButton4
        '
        Me.SButton4.BackColor = System.Drawing.Color.DimGray
        Me.SButton4.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton4.Checked = False
        Me.SButton4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton4.Frozen = False
        Me.SButton4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton4.Location = New System.Drawing.Point(112, 4)
        Me.SButton4.Name = "SButton4"
        Me.SButton4.Size = New System.Drawing.Size(32, 24)
        Me.SButton4.TabIndex = 3
        Me.SButton4.Text = "1"
        Me.SButton4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton4.UseVisualStyleBackColor = True
        Me.SButton4.Visible = False
        '
        'SButton5
        '
        Me.SButton5.BackColor = System.Drawing.Color.DimGray
        Me.SButton5.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton5.Checked = False
        Me.SButton5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton5.Frozen = False
        Me.SButton5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton5.Location = New System.Drawing.Point(148, 4)
        Me.SButton5.Name = "SButton5"
        Me.SButton5.Size = New System.Drawing.Size(32, 24)
        Me.SButton5.TabIndex = 4
        Me.SButton5.Text = "1"
        Me.SButton5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton5.UseVisualStyleBackColor = True
        Me.SButton5.Visible = False
        '
        'SButton6
        '
        Me.SButton6.BackColor = System.Drawing.Color.DimGray
        Me.SButton6.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton6.Checked = False
        Me.SButton6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton6.Frozen = False
        Me.SButton6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton6.Location = New System.Drawing.Point(184, 4)
        Me.SButton6.Name = "SButton6"
        Me.SButton6.Size = New System.Drawing.Size(32, 24)
        Me.SButton6.TabIndex = 5
        Me.SButton6.Text = "1"
        Me.SButton6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton6.UseVisualStyleBackColor = True
        Me.SButton6.Visible = False
        '
        'SButton7
        '
        Me.SButton7.BackColor = System.Drawing.Color.DimGray
        Me.SButton7.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton7.Checked = False
        Me.SButton7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton7.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton7.Frozen = False
        Me.SButton7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton7.Location = New System.Drawing.Point(220, 4)
        Me.SButton7.Name = "SButton7"
        Me.SButton7.Size = New System.Drawing.Size(32, 24)
        Me.SButton7.TabIndex = 6
        Me.SButton7.Text = "1"
        Me.SButton7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton7.UseVisualStyleBackColor = True
        Me.SButton7.Visible = False
        '
        'SButton8
        '
        Me.SButton8.BackColor = System.Drawing.Color.DimGray
        Me.SButton8.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton8.Checked = False
        Me.SButton8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton8.Frozen = False
        Me.SButton8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton8.Location = New System.Drawing.Point(256, 4)
        Me.SButton8.Name = "SButton8"
        Me.SButton8.Size = New System.Drawing.Size(32, 24)
        Me.SButton8.TabIndex = 7
        Me.SButton8.Text = "1"
        Me.SButton8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton8.UseVisualStyleBackColor = True
        Me.SButton8.Visible = False
        '
        'SButton9
        '
        Me.SButton9.BackColor = System.Drawing.Color.DimGray
        Me.SButton9.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton9.Checked = False
        Me.SButton9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton9.Frozen = False
        Me.SButton9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton9.Location = New System.Drawing.Point(292, 4)
        Me.SButton9.Name = "SButton9"
        Me.SButton9.Size = New System.Drawing.Size(32, 24)
        Me.SButton9.TabIndex = 8
        Me.SButton9.Text = "1"
        Me.SButton9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton9.UseVisualStyleBackColor = True
        Me.SButton9.Visible = False
        '
        'SButton10
        '
        Me.SButton10.BackColor = System.Drawing.Color.DimGray
        Me.SButton10.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton10.Checked = False
        Me.SButton10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton10.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton10.Frozen = False
        Me.SButton10.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton10.Location = New System.Drawing.Point(328, 4)
        Me.SButton10.Name = "SButton10"
        Me.SButton10.Size = New System.Drawing.Size(32, 24)
        Me.SButton10.TabIndex = 9
        Me.SButton10.Text = "1"
        Me.SButton10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton10.UseVisualStyleBackColor = True
        Me.SButton10.Visible = False
        '
        'SButton11
        '
        Me.SButton11.BackColor = System.Drawing.Color.DimGray
        Me.SButton11.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton11.Checked = False
        Me.SButton11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton11.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton11.Frozen = False
        Me.SButton11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton11.Location = New System.Drawing.Point(364, 4)
        Me.SButton11.Name = "SButton11"
        Me.SButton11.Size = New System.Drawing.Size(32, 24)
        Me.SButton11.TabIndex = 10
        Me.SButton11.Text = "1"
        Me.SButton11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton11.UseVisualStyleBackColor = True
        Me.SButton11.Visible = False
        '
        'SButton12
        '
        Me.SButton12.BackColor = System.Drawing.Color.DimGray
        Me.SButton12.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton12.Checked = False
        Me.SButton12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton12.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton12.Frozen = False
        Me.SButton12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton12.Location = New System.Drawing.Point(400, 4)
        Me.SButton12.Name = "SButton12"
        Me.SButton12.Size = New System.Drawing.Size(32, 24)
        Me.SButton12.TabIndex = 11
        Me.SButton12.Text = "1"
        Me.SButton12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton12.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton12.UseVisualStyleBackColor = True
        Me.SButton12.Visible = False
        '
        'SButton13
        '
        Me.SButton13.BackColor = System.Drawing.Color.DimGray
        Me.SButton13.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton13.Checked = False
        Me.SButton13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton13.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton13.Frozen = False
        Me.SButton13.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton13.Location = New System.Drawing.Point(436, 4)
        Me.SButton13.Name = "SButton13"
        Me.SButton13.Size = New System.Drawing.Size(32, 24)
        Me.SButton13.TabIndex = 12
        Me.SButton13.Text = "1"
        Me.SButton13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton13.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton13.UseVisualStyleBackColor = True
        Me.SButton13.Visible = False
        '
        'SButton14
        '
        Me.SButton14.BackColor = System.Drawing.Color.DimGray
        Me.SButton14.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton14.Checked = False
        Me.SButton14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton14.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton14.Frozen = False
        Me.SButton14.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton14.Location = New System.Drawing.Point(472, 4)
        Me.SButton14.Name = "SButton14"
        Me.SButton14.Size = New System.Drawing.Size(32, 24)
        Me.SButton14.TabIndex = 13
        Me.SButton14.Text = "1"
        Me.SButton14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton14.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton14.UseVisualStyleBackColor = True
        Me.SButton14.Visible = False
        '
        'SButton15
        '
        Me.SButton15.BackColor = System.Drawing.Color.DimGray
        Me.SButton15.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton15.Checked = False
        Me.SButton15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton15.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton15.Frozen = False
        Me.SButton15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton15.Location = New System.Drawing.Point(508, 4)
        Me.SButton15.Name = "SButton15"
        Me.SButton15.Size = New System.Drawing.Size(32, 24)
        Me.SButton15.TabIndex = MAXROWS
        Me.SButton15.Text = "1"
        Me.SButton15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton15.UseVisualStyleBackColor = True
        Me.SButton15.Visible = False
        '
        'SButton16
        '
        Me.SButton16.BackColor = System.Drawing.Color.DimGray
        Me.SButton16.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton16.Checked = False
        Me.SButton16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton16.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton16.Frozen = False
        Me.SButton16.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton16.Location = New System.Drawing.Point(508, 32)
        Me.SButton16.Name = "SButton16"
        Me.SButton16.Size = New System.Drawing.Size(32, 24)
        Me.SButton16.TabIndex = 29
        Me.SButton16.Text = "1"
        Me.SButton16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton16.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton16.UseVisualStyleBackColor = True
        Me.SButton16.Visible = False
        '
        'SButton17
        '
        Me.SButton17.BackColor = System.Drawing.Color.DimGray
        Me.SButton17.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton17.Checked = False
        Me.SButton17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton17.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton17.Frozen = False
        Me.SButton17.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton17.Location = New System.Drawing.Point(472, 32)
        Me.SButton17.Name = "SButton17"
        Me.SButton17.Size = New System.Drawing.Size(32, 24)
        Me.SButton17.TabIndex = 28
        Me.SButton17.Text = "1"
        Me.SButton17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton17.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton17.UseVisualStyleBackColor = True
        Me.SButton17.Visible = False
        '
        'SButton18
        '
        Me.SButton18.BackColor = System.Drawing.Color.DimGray
        Me.SButton18.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton18.Checked = False
        Me.SButton18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton18.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton18.Frozen = False
        Me.SButton18.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton18.Location = New System.Drawing.Point(436, 32)
        Me.SButton18.Name = "SButton18"
        Me.SButton18.Size = New System.Drawing.Size(32, 24)
        Me.SButton18.TabIndex = 27
        Me.SButton18.Text = "1"
        Me.SButton18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton18.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton18.UseVisualStyleBackColor = True
        Me.SButton18.Visible = False
        '
        'SButton19
        '
        Me.SButton19.BackColor = System.Drawing.Color.DimGray
        Me.SButton19.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton19.Checked = False
        Me.SButton19.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton19.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton19.Frozen = False
        Me.SButton19.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton19.Location = New System.Drawing.Point(400, 32)
        Me.SButton19.Name = "SButton19"
        Me.SButton19.Size = New System.Drawing.Size(32, 24)
        Me.SButton19.TabIndex = 26
        Me.SButton19.Text = "1"
        Me.SButton19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton19.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton19.UseVisualStyleBackColor = True
        Me.SButton19.Visible = False
        '
        'SButton20
        '
        Me.SButton20.BackColor = System.Drawing.Color.DimGray
        Me.SButton20.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton20.Checked = False
        Me.SButton20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton20.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton20.Frozen = False
        Me.SButton20.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton20.Location = New System.Drawing.Point(364, 32)
        Me.SButton20.Name = "SButton20"
        Me.SButton20.Size = New System.Drawing.Size(32, 24)
        Me.SButton20.TabIndex = 25
        Me.SButton20.Text = "1"
        Me.SButton20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton20.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton20.UseVisualStyleBackColor = True
        Me.SButton20.Visible = False
        '
        'SButton21
        '
        Me.SButton21.BackColor = System.Drawing.Color.DimGray
        Me.SButton21.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton21.Checked = False
        Me.SButton21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton21.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton21.Frozen = False
        Me.SButton21.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton21.Location = New System.Drawing.Point(328, 32)
        Me.SButton21.Name = "SButton21"
        Me.SButton21.Size = New System.Drawing.Size(32, 24)
        Me.SButton21.TabIndex = 24
        Me.SButton21.Text = "1"
        Me.SButton21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton21.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton21.UseVisualStyleBackColor = True
        Me.SButton21.Visible = False
        '
        'SButton22
        '
        Me.SButton22.BackColor = System.Drawing.Color.DimGray
        Me.SButton22.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton22.Checked = False
        Me.SButton22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton22.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton22.Frozen = False
        Me.SButton22.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton22.Location = New System.Drawing.Point(292, 32)
        Me.SButton22.Name = "SButton22"
        Me.SButton22.Size = New System.Drawing.Size(32, 24)
        Me.SButton22.TabIndex = 23
        Me.SButton22.Text = "1"
        Me.SButton22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton22.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton22.UseVisualStyleBackColor = True
        Me.SButton22.Visible = False
        '
        'SButton23
        '
        Me.SButton23.BackColor = System.Drawing.Color.DimGray
        Me.SButton23.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton23.Checked = False
        Me.SButton23.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton23.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton23.Frozen = False
        Me.SButton23.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton23.Location = New System.Drawing.Point(256, 32)
        Me.SButton23.Name = "SButton23"
        Me.SButton23.Size = New System.Drawing.Size(32, 24)
        Me.SButton23.TabIndex = 22
        Me.SButton23.Text = "1"
        Me.SButton23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton23.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton23.UseVisualStyleBackColor = True
        Me.SButton23.Visible = False
        '
        'SButton24
        '
        Me.SButton24.BackColor = System.Drawing.Color.DimGray
        Me.SButton24.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton24.Checked = False
        Me.SButton24.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton24.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton24.Frozen = False
        Me.SButton24.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton24.Location = New System.Drawing.Point(220, 32)
        Me.SButton24.Name = "SButton24"
        Me.SButton24.Size = New System.Drawing.Size(32, 24)
        Me.SButton24.TabIndex = 21
        Me.SButton24.Text = "1"
        Me.SButton24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton24.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton24.UseVisualStyleBackColor = True
        Me.SButton24.Visible = False
        '
        'SButton25
        '
        Me.SButton25.BackColor = System.Drawing.Color.DimGray
        Me.SButton25.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton25.Checked = False
        Me.SButton25.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton25.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton25.Frozen = False
        Me.SButton25.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton25.Location = New System.Drawing.Point(184, 32)
        Me.SButton25.Name = "SButton25"
        Me.SButton25.Size = New System.Drawing.Size(32, 24)
        Me.SButton25.TabIndex = 20
        Me.SButton25.Text = "1"
        Me.SButton25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton25.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton25.UseVisualStyleBackColor = True
        Me.SButton25.Visible = False
        '
        'SButton26
        '
        Me.SButton26.BackColor = System.Drawing.Color.DimGray
        Me.SButton26.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton26.Checked = False
        Me.SButton26.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton26.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton26.Frozen = False
        Me.SButton26.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton26.Location = New System.Drawing.Point(148, 32)
        Me.SButton26.Name = "SButton26"
        Me.SButton26.Size = New System.Drawing.Size(32, 24)
        Me.SButton26.TabIndex = 19
        Me.SButton26.Text = "1"
        Me.SButton26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton26.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton26.UseVisualStyleBackColor = True
        Me.SButton26.Visible = False
        '
        'SButton27
        '
        Me.SButton27.BackColor = System.Drawing.Color.DimGray
        Me.SButton27.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton27.Checked = False
        Me.SButton27.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton27.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton27.Frozen = False
        Me.SButton27.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton27.Location = New System.Drawing.Point(112, 32)
        Me.SButton27.Name = "SButton27"
        Me.SButton27.Size = New System.Drawing.Size(32, 24)
        Me.SButton27.TabIndex = 18
        Me.SButton27.Text = "1"
        Me.SButton27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton27.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton27.UseVisualStyleBackColor = True
        Me.SButton27.Visible = False
        '
        'SButton28
        '
        Me.SButton28.BackColor = System.Drawing.Color.DimGray
        Me.SButton28.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton28.Checked = False
        Me.SButton28.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton28.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton28.Frozen = False
        Me.SButton28.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton28.Location = New System.Drawing.Point(76, 32)
        Me.SButton28.Name = "SButton28"
        Me.SButton28.Size = New System.Drawing.Size(32, 24)
        Me.SButton28.TabIndex = 17
        Me.SButton28.Text = "1"
        Me.SButton28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton28.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton28.UseVisualStyleBackColor = True
        Me.SButton28.Visible = False
        '
        'SButton29
        '
        Me.SButton29.BackColor = System.Drawing.Color.DimGray
        Me.SButton29.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton29.Checked = False
        Me.SButton29.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton29.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton29.Frozen = False
        Me.SButton29.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton29.Location = New System.Drawing.Point(40, 32)
        Me.SButton29.Name = "SButton29"
        Me.SButton29.Size = New System.Drawing.Size(32, 24)
        Me.SButton29.TabIndex = 16
        Me.SButton29.Text = "1"
        Me.SButton29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton29.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton29.UseVisualStyleBackColor = True
        Me.SButton29.Visible = False
        '
        'SButton30
        '
        Me.SButton30.BackColor = System.Drawing.Color.DimGray
        Me.SButton30.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton30.Checked = False
        Me.SButton30.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton30.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton30.Frozen = False
        Me.SButton30.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton30.Location = New System.Drawing.Point(4, 32)
        Me.SButton30.Name = "SButton30"
        Me.SButton30.Size = New System.Drawing.Size(32, 24)
        Me.SButton30.TabIndex = MAXCOLUMNS
        Me.SButton30.Text = "1"
        Me.SButton30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton30.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton30.UseVisualStyleBackColor = True
        Me.SButton30.Visible = False
        '
        'SButton31
        '
        Me.SButton31.BackColor = System.Drawing.Color.DimGray
        Me.SButton31.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton31.Checked = False
        Me.SButton31.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton31.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton31.Frozen = False
        Me.SButton31.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton31.Location = New System.Drawing.Point(508, 60)
        Me.SButton31.Name = "SButton31"
        Me.SButton31.Size = New System.Drawing.Size(32, 24)
        Me.SButton31.TabIndex = 44
        Me.SButton31.Text = "1"
        Me.SButton31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton31.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton31.UseVisualStyleBackColor = True
        Me.SButton31.Visible = False
        '
        'SButton32
        '
        Me.SButton32.BackColor = System.Drawing.Color.DimGray
        Me.SButton32.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton32.Checked = False
        Me.SButton32.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton32.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton32.Frozen = False
        Me.SButton32.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton32.Location = New System.Drawing.Point(472, 60)
        Me.SButton32.Name = "SButton32"
        Me.SButton32.Size = New System.Drawing.Size(32, 24)
        Me.SButton32.TabIndex = 43
        Me.SButton32.Text = "1"
        Me.SButton32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton32.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton32.UseVisualStyleBackColor = True
        Me.SButton32.Visible = False
        '
        'SButton33
        '
        Me.SButton33.BackColor = System.Drawing.Color.DimGray
        Me.SButton33.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton33.Checked = False
        Me.SButton33.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton33.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton33.Frozen = False
        Me.SButton33.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton33.Location = New System.Drawing.Point(436, 60)
        Me.SButton33.Name = "SButton33"
        Me.SButton33.Size = New System.Drawing.Size(32, 24)
        Me.SButton33.TabIndex = 42
        Me.SButton33.Text = "1"
        Me.SButton33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton33.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton33.UseVisualStyleBackColor = True
        Me.SButton33.Visible = False
        '
        'SButton34
        '
        Me.SButton34.BackColor = System.Drawing.Color.DimGray
        Me.SButton34.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton34.Checked = False
        Me.SButton34.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton34.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton34.Frozen = False
        Me.SButton34.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton34.Location = New System.Drawing.Point(400, 60)
        Me.SButton34.Name = "SButton34"
        Me.SButton34.Size = New System.Drawing.Size(32, 24)
        Me.SButton34.TabIndex = 41
        Me.SButton34.Text = "1"
        Me.SButton34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton34.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton34.UseVisualStyleBackColor = True
        Me.SButton34.Visible = False
        '
        'SButton35
        '
        Me.SButton35.BackColor = System.Drawing.Color.DimGray
        Me.SButton35.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton35.Checked = False
        Me.SButton35.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton35.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton35.Frozen = False
        Me.SButton35.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton35.Location = New System.Drawing.Point(364, 60)
        Me.SButton35.Name = "SButton35"
        Me.SButton35.Size = New System.Drawing.Size(32, 24)
        Me.SButton35.TabIndex = 40
        Me.SButton35.Text = "1"
        Me.SButton35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton35.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton35.UseVisualStyleBackColor = True
        Me.SButton35.Visible = False
        '
        'SButton36
        '
        Me.SButton36.BackColor = System.Drawing.Color.DimGray
        Me.SButton36.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton36.Checked = False
        Me.SButton36.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton36.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton36.Frozen = False
        Me.SButton36.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton36.Location = New System.Drawing.Point(328, 60)
        Me.SButton36.Name = "SButton36"
        Me.SButton36.Size = New System.Drawing.Size(32, 24)
        Me.SButton36.TabIndex = 39
        Me.SButton36.Text = "1"
        Me.SButton36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton36.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton36.UseVisualStyleBackColor = True
        Me.SButton36.Visible = False
        '
        'SButton37
        '
        Me.SButton37.BackColor = System.Drawing.Color.DimGray
        Me.SButton37.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton37.Checked = False
        Me.SButton37.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton37.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton37.Frozen = False
        Me.SButton37.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton37.Location = New System.Drawing.Point(292, 60)
        Me.SButton37.Name = "SButton37"
        Me.SButton37.Size = New System.Drawing.Size(32, 24)
        Me.SButton37.TabIndex = 38
        Me.SButton37.Text = "1"
        Me.SButton37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton37.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton37.UseVisualStyleBackColor = True
        Me.SButton37.Visible = False
        '
        'SButton38
        '
        Me.SButton38.BackColor = System.Drawing.Color.DimGray
        Me.SButton38.CheckBoxStyle = telmevia.sButton.CHECKBOXSTYLES.CHECKBOX_HIDE
        Me.SButton38.Checked = False
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub

End Class
