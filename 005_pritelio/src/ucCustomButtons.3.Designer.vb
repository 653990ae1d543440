Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports telmevia
Imports System.Drawing

Partial Public Class ucCustomButtons
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()> _
         Private Sub InitializeComponentPart3()
        '
        'SButton82
        '
        SButton82.Checked = False
        SButton82.Cursor = System.Windows.Forms.Cursors.Hand
        SButton82.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton82.Frozen = False
        SButton82.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton82.Location = New System.Drawing.Point(292, 144)
        SButton82.Name = "SButton82"
        SButton82.Size = New System.Drawing.Size(32, 24)
        SButton82.TabIndex = 83
        SButton82.Text = "1"
        SButton82.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton82.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton82.UseVisualStyleBackColor = True
        SButton82.Visible = False
        '
        'SButton83
        '
        SButton83.BackColor = System.Drawing.Color.DimGray
        SButton83.CheckBoxStyle = 0
        SButton83.Checked = False
        SButton83.Cursor = System.Windows.Forms.Cursors.Hand
        SButton83.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton83.Frozen = False
        SButton83.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton83.Location = New System.Drawing.Point(256, 144)
        SButton83.Name = "SButton83"
        SButton83.Size = New System.Drawing.Size(32, 24)
        SButton83.TabIndex = 82
        SButton83.Text = "1"
        SButton83.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton83.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton83.UseVisualStyleBackColor = True
        SButton83.Visible = False
        '
        'SButton84
        '
        SButton84.BackColor = System.Drawing.Color.DimGray
        SButton84.CheckBoxStyle = 0
        SButton84.Checked = False
        SButton84.Cursor = System.Windows.Forms.Cursors.Hand
        SButton84.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton84.Frozen = False
        SButton84.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton84.Location = New System.Drawing.Point(220, 144)
        SButton84.Name = "SButton84"
        SButton84.Size = New System.Drawing.Size(32, 24)
        SButton84.TabIndex = 81
        SButton84.Text = "1"
        SButton84.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton84.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton84.UseVisualStyleBackColor = True
        SButton84.Visible = False
        '
        'SButton85
        '
        SButton85.BackColor = System.Drawing.Color.DimGray
        SButton85.CheckBoxStyle = 0
        SButton85.Checked = False
        SButton85.Cursor = System.Windows.Forms.Cursors.Hand
        SButton85.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton85.Frozen = False
        SButton85.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton85.Location = New System.Drawing.Point(184, 144)
        SButton85.Name = "SButton85"
        SButton85.Size = New System.Drawing.Size(32, 24)
        SButton85.TabIndex = 80
        SButton85.Text = "1"
        SButton85.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton85.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton85.UseVisualStyleBackColor = True
        SButton85.Visible = False
        '
        'SButton86
        '
        SButton86.BackColor = System.Drawing.Color.DimGray
        SButton86.CheckBoxStyle = 0
        SButton86.Checked = False
        SButton86.Cursor = System.Windows.Forms.Cursors.Hand
        SButton86.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton86.Frozen = False
        SButton86.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton86.Location = New System.Drawing.Point(148, 144)
        SButton86.Name = "SButton86"
        SButton86.Size = New System.Drawing.Size(32, 24)
        SButton86.TabIndex = 79
        SButton86.Text = "1"
        SButton86.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton86.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton86.UseVisualStyleBackColor = True
        SButton86.Visible = False
        '
        'SButton87
        '
        SButton87.BackColor = System.Drawing.Color.DimGray
        SButton87.CheckBoxStyle = 0
        SButton87.Checked = False
        SButton87.Cursor = System.Windows.Forms.Cursors.Hand
        SButton87.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton87.Frozen = False
        SButton87.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton87.Location = New System.Drawing.Point(112, 144)
        SButton87.Name = "SButton87"
        SButton87.Size = New System.Drawing.Size(32, 24)
        SButton87.TabIndex = 78
        SButton87.Text = "1"
        SButton87.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton87.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton87.UseVisualStyleBackColor = True
        SButton87.Visible = False
        '
        'SButton88
        '
        SButton88.BackColor = System.Drawing.Color.DimGray
        SButton88.CheckBoxStyle = 0
        SButton88.Checked = False
        SButton88.Cursor = System.Windows.Forms.Cursors.Hand
        SButton88.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton88.Frozen = False
        SButton88.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton88.Location = New System.Drawing.Point(76, 144)
        SButton88.Name = "SButton88"
        SButton88.Size = New System.Drawing.Size(32, 24)
        SButton88.TabIndex = 77
        SButton88.Text = "1"
        SButton88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton88.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton88.UseVisualStyleBackColor = True
        SButton88.Visible = False
        '
        'SButton89
        '
        SButton89.BackColor = System.Drawing.Color.DimGray
        SButton89.CheckBoxStyle = 0
        SButton89.Checked = False
        SButton89.Cursor = System.Windows.Forms.Cursors.Hand
        SButton89.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton89.Frozen = False
        SButton89.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton89.Location = New System.Drawing.Point(40, 144)
        SButton89.Name = "SButton89"
        SButton89.Size = New System.Drawing.Size(32, 24)
        SButton89.TabIndex = 76
        SButton89.Text = "1"
        SButton89.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton89.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton89.UseVisualStyleBackColor = True
        SButton89.Visible = False
        '
        'SButton90
        '
        SButton90.BackColor = System.Drawing.Color.DimGray
        SButton90.CheckBoxStyle = 0
        SButton90.Checked = False
        SButton90.Cursor = System.Windows.Forms.Cursors.Hand
        SButton90.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton90.Frozen = False
        SButton90.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton90.Location = New System.Drawing.Point(4, 144)
        SButton90.Name = "SButton90"
        SButton90.Size = New System.Drawing.Size(32, 24)
        SButton90.TabIndex = 75
        SButton90.Text = "1"
        SButton90.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton90.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton90.UseVisualStyleBackColor = True
        SButton90.Visible = False
        '
        'SButton91
        '
        SButton91.BackColor = System.Drawing.Color.DimGray
        SButton91.CheckBoxStyle = 0
        SButton91.Checked = False
        SButton91.Cursor = System.Windows.Forms.Cursors.Hand
        SButton91.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton91.Frozen = False
        SButton91.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton91.Location = New System.Drawing.Point(508, 172)
        SButton91.Name = "SButton91"
        SButton91.Size = New System.Drawing.Size(32, 24)
        SButton91.TabIndex = 104
        SButton91.Text = "1"
        SButton91.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton91.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton91.UseVisualStyleBackColor = True
        SButton91.Visible = False
        '
        'SButton92
        '
        SButton92.BackColor = System.Drawing.Color.DimGray
        SButton92.CheckBoxStyle = 0
        SButton92.Checked = False
        SButton92.Cursor = System.Windows.Forms.Cursors.Hand
        SButton92.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton92.Frozen = False
        SButton92.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton92.Location = New System.Drawing.Point(472, 172)
        SButton92.Name = "SButton92"
        SButton92.Size = New System.Drawing.Size(32, 24)
        SButton92.TabIndex = 103
        SButton92.Text = "1"
        SButton92.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton92.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton92.UseVisualStyleBackColor = True
        SButton92.Visible = False
        '
        'SButton93
        '
        SButton93.BackColor = System.Drawing.Color.DimGray
        SButton93.CheckBoxStyle = 0
        SButton93.Checked = False
        SButton93.Cursor = System.Windows.Forms.Cursors.Hand
        SButton93.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton93.Frozen = False
        SButton93.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton93.Location = New System.Drawing.Point(436, 172)
        SButton93.Name = "SButton93"
        SButton93.Size = New System.Drawing.Size(32, 24)
        SButton93.TabIndex = 102
        SButton93.Text = "1"
        SButton93.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton93.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton93.UseVisualStyleBackColor = True
        SButton93.Visible = False
        '
        'SButton94
        '
        SButton94.BackColor = System.Drawing.Color.DimGray
        SButton94.CheckBoxStyle = 0
        SButton94.Checked = False
        SButton94.Cursor = System.Windows.Forms.Cursors.Hand
        SButton94.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton94.Frozen = False
        SButton94.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton94.Location = New System.Drawing.Point(400, 172)
        SButton94.Name = "SButton94"
        SButton94.Size = New System.Drawing.Size(32, 24)
        SButton94.TabIndex = 101
        SButton94.Text = "1"
        SButton94.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton94.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton94.UseVisualStyleBackColor = True
        SButton94.Visible = False
        '
        'SButton95
        '
        SButton95.BackColor = System.Drawing.Color.DimGray
        SButton95.CheckBoxStyle = 0
        SButton95.Checked = False
        SButton95.Cursor = System.Windows.Forms.Cursors.Hand
        SButton95.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton95.Frozen = False
        SButton95.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton95.Location = New System.Drawing.Point(364, 172)
        SButton95.Name = "SButton95"
        SButton95.Size = New System.Drawing.Size(32, 24)
        SButton95.TabIndex = 100
        SButton95.Text = "1"
        SButton95.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton95.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton95.UseVisualStyleBackColor = True
        SButton95.Visible = False
        '
        'SButton96
        '
        SButton96.BackColor = System.Drawing.Color.DimGray
        SButton96.CheckBoxStyle = 0
        SButton96.Checked = False
        SButton96.Cursor = System.Windows.Forms.Cursors.Hand
        SButton96.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton96.Frozen = False
        SButton96.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton96.Location = New System.Drawing.Point(328, 172)
        SButton96.Name = "SButton96"
        SButton96.Size = New System.Drawing.Size(32, 24)
        SButton96.TabIndex = 99
        SButton96.Text = "1"
        SButton96.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton96.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton96.UseVisualStyleBackColor = True
        SButton96.Visible = False
        '
        'SButton97
        '
        SButton97.BackColor = System.Drawing.Color.DimGray
        SButton97.CheckBoxStyle = 0
        SButton97.Checked = False
        SButton97.Cursor = System.Windows.Forms.Cursors.Hand
        SButton97.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton97.Frozen = False
        SButton97.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton97.Location = New System.Drawing.Point(292, 172)
        SButton97.Name = "SButton97"
        SButton97.Size = New System.Drawing.Size(32, 24)
        SButton97.TabIndex = 98
        SButton97.Text = "1"
        SButton97.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton97.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton97.UseVisualStyleBackColor = True
        SButton97.Visible = False
        '
        'SButton98
        '
        SButton98.BackColor = System.Drawing.Color.DimGray
        SButton98.CheckBoxStyle = 0
        SButton98.Checked = False
        SButton98.Cursor = System.Windows.Forms.Cursors.Hand
        SButton98.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton98.Frozen = False
        SButton98.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton98.Location = New System.Drawing.Point(256, 172)
        SButton98.Name = "SButton98"
        SButton98.Size = New System.Drawing.Size(32, 24)
        SButton98.TabIndex = 97
        SButton98.Text = "1"
        SButton98.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton98.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton98.UseVisualStyleBackColor = True
        SButton98.Visible = False
        '
        'SButton99
        '
        SButton99.BackColor = System.Drawing.Color.DimGray
        SButton99.CheckBoxStyle = 0
        SButton99.Checked = False
        SButton99.Cursor = System.Windows.Forms.Cursors.Hand
        SButton99.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton99.Frozen = False
        SButton99.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton99.Location = New System.Drawing.Point(220, 172)
        SButton99.Name = "SButton99"
        SButton99.Size = New System.Drawing.Size(32, 24)
        SButton99.TabIndex = 96
        SButton99.Text = "1"
        SButton99.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton99.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton99.UseVisualStyleBackColor = True
        SButton99.Visible = False
        '
        'SButton100
        '
        SButton100.BackColor = System.Drawing.Color.DimGray
        SButton100.CheckBoxStyle = 0
        SButton100.Checked = False
        SButton100.Cursor = System.Windows.Forms.Cursors.Hand
        SButton100.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton100.Frozen = False
        SButton100.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton100.Location = New System.Drawing.Point(184, 172)
        SButton100.Name = "SButton100"
        SButton100.Size = New System.Drawing.Size(32, 24)
        SButton100.TabIndex = 95
        SButton100.Text = "1"
        SButton100.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton100.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton100.UseVisualStyleBackColor = True
        SButton100.Visible = False
        '
        'SButton101
        '
        SButton101.BackColor = System.Drawing.Color.DimGray
        SButton101.CheckBoxStyle = 0
        SButton101.Checked = False
        SButton101.Cursor = System.Windows.Forms.Cursors.Hand
        SButton101.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton101.Frozen = False
        SButton101.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton101.Location = New System.Drawing.Point(148, 172)
        SButton101.Name = "SButton101"
        SButton101.Size = New System.Drawing.Size(32, 24)
        SButton101.TabIndex = 94
        SButton101.Text = "1"
        SButton101.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton101.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton101.UseVisualStyleBackColor = True
        SButton101.Visible = False
        '
        'SButton102
        '
        SButton102.BackColor = System.Drawing.Color.DimGray
        SButton102.CheckBoxStyle = 0
        SButton102.Checked = False
        SButton102.Cursor = System.Windows.Forms.Cursors.Hand
        SButton102.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton102.Frozen = False
        SButton102.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton102.Location = New System.Drawing.Point(112, 172)
        SButton102.Name = "SButton102"
        SButton102.Size = New System.Drawing.Size(32, 24)
        SButton102.TabIndex = 93
        SButton102.Text = "1"
        SButton102.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton102.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton102.UseVisualStyleBackColor = True
        SButton102.Visible = False
        '
        'SButton103
        '
        SButton103.BackColor = System.Drawing.Color.DimGray
        SButton103.CheckBoxStyle = 0
        SButton103.Checked = False
        SButton103.Cursor = System.Windows.Forms.Cursors.Hand
        SButton103.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton103.Frozen = False
        SButton103.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton103.Location = New System.Drawing.Point(76, 172)
        SButton103.Name = "SButton103"
        SButton103.Size = New System.Drawing.Size(32, 24)
        SButton103.TabIndex = 92
        SButton103.Text = "1"
        SButton103.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton103.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton103.UseVisualStyleBackColor = True
        SButton103.Visible = False
        '
        'SButton104
        '
        SButton104.BackColor = System.Drawing.Color.DimGray
        SButton104.CheckBoxStyle = 0
        SButton104.Checked = False
        SButton104.Cursor = System.Windows.Forms.Cursors.Hand
        SButton104.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton104.Frozen = False
        SButton104.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton104.Location = New System.Drawing.Point(40, 172)
        SButton104.Name = "SButton104"
        SButton104.Size = New System.Drawing.Size(32, 24)
        SButton104.TabIndex = 91
        SButton104.Text = "1"
        SButton104.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton104.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton104.UseVisualStyleBackColor = True
        SButton104.Visible = False
        '
        'SButton105
        '
        SButton105.BackColor = System.Drawing.Color.DimGray
        SButton105.CheckBoxStyle = 0
        SButton105.Checked = False
        SButton105.Cursor = System.Windows.Forms.Cursors.Hand
        SButton105.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton105.Frozen = False
        SButton105.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton105.Location = New System.Drawing.Point(4, 172)
        SButton105.Name = "SButton105"
        SButton105.Size = New System.Drawing.Size(32, 24)
        SButton105.TabIndex = 90
        SButton105.Text = "1"
        SButton105.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton105.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton105.UseVisualStyleBackColor = True
        SButton105.Visible = False
        '
        'SButton106
        '
        SButton106.BackColor = System.Drawing.Color.DimGray
        SButton106.CheckBoxStyle = 0
        SButton106.Checked = False
        SButton106.Cursor = System.Windows.Forms.Cursors.Hand
        SButton106.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton106.Frozen = False
        SButton106.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton106.Location = New System.Drawing.Point(508, 200)
        SButton106.Name = "SButton106"
        SButton106.Size = New System.Drawing.Size(32, 24)
        SButton106.TabIndex = 119
        SButton106.Text = "1"
        SButton106.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton106.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton106.UseVisualStyleBackColor = True
        SButton106.Visible = False
        '
        'SButton107
        '
        SButton107.BackColor = System.Drawing.Color.DimGray
        SButton107.CheckBoxStyle = 0
        SButton107.Checked = False
        SButton107.Cursor = System.Windows.Forms.Cursors.Hand
        SButton107.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton107.Frozen = False
        SButton107.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton107.Location = New System.Drawing.Point(472, 200)
        SButton107.Name = "SButton107"
        SButton107.Size = New System.Drawing.Size(32, 24)
        SButton107.TabIndex = 118
        SButton107.Text = "1"
        SButton107.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton107.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton107.UseVisualStyleBackColor = True
        SButton107.Visible = False
        '
        'SButton108
        '
        SButton108.BackColor = System.Drawing.Color.DimGray
        SButton108.CheckBoxStyle = 0
        SButton108.Checked = False
        SButton108.Cursor = System.Windows.Forms.Cursors.Hand
        SButton108.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton108.Frozen = False
        SButton108.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton108.Location = New System.Drawing.Point(436, 200)
        SButton108.Name = "SButton108"
        SButton108.Size = New System.Drawing.Size(32, 24)
        SButton108.TabIndex = 117
        SButton108.Text = "1"
        SButton108.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton108.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton108.UseVisualStyleBackColor = True
        SButton108.Visible = False
        '
        'SButton109
        '
        SButton109.BackColor = System.Drawing.Color.DimGray
        SButton109.CheckBoxStyle = 0
        SButton109.Checked = False
        SButton109.Cursor = System.Windows.Forms.Cursors.Hand
        SButton109.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton109.Frozen = False
        SButton109.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton109.Location = New System.Drawing.Point(400, 200)
        SButton109.Name = "SButton109"
        SButton109.Size = New System.Drawing.Size(32, 24)
        SButton109.TabIndex = 116
        SButton109.Text = "1"
        SButton109.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton109.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton109.UseVisualStyleBackColor = True
        SButton109.Visible = False
        '
        'SButton110
        '
        SButton110.BackColor = System.Drawing.Color.DimGray
        SButton110.CheckBoxStyle = 0
        SButton110.Checked = False
        SButton110.Cursor = System.Windows.Forms.Cursors.Hand
        SButton110.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton110.Frozen = False
        SButton110.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton110.Location = New System.Drawing.Point(364, 200)
        SButton110.Name = "SButton110"
        SButton110.Size = New System.Drawing.Size(32, 24)
        SButton110.TabIndex = 115
        SButton110.Text = "1"
        SButton110.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton110.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton110.UseVisualStyleBackColor = True
        SButton110.Visible = False
        '
        'SButton111
        '
        SButton111.BackColor = System.Drawing.Color.DimGray
        SButton111.CheckBoxStyle = 0
        SButton111.Checked = False
        SButton111.Cursor = System.Windows.Forms.Cursors.Hand
        SButton111.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton111.Frozen = False
        SButton111.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton111.Location = New System.Drawing.Point(328, 200)
        SButton111.Name = "SButton111"
        SButton111.Size = New System.Drawing.Size(32, 24)
        SButton111.TabIndex = 114
        SButton111.Text = "1"
        SButton111.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton111.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton111.UseVisualStyleBackColor = True
        SButton111.Visible = False
        '
        'SButton112
        '
        SButton112.BackColor = System.Drawing.Color.DimGray
        SButton112.CheckBoxStyle = 0
        SButton112.Checked = False
        SButton112.Cursor = System.Windows.Forms.Cursors.Hand
        SButton112.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton112.Frozen = False
        SButton112.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton112.Location = New System.Drawing.Point(292, 200)
        SButton112.Name = "SButton112"
        SButton112.Size = New System.Drawing.Size(32, 24)
        SButton112.TabIndex = 113
        SButton112.Text = "1"
        SButton112.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton112.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton112.UseVisualStyleBackColor = True
        SButton112.Visible = False
        '
        'SButton113
        '
        SButton113.BackColor = System.Drawing.Color.DimGray
        SButton113.CheckBoxStyle = 0
        SButton113.Checked = False
        SButton113.Cursor = System.Windows.Forms.Cursors.Hand
        SButton113.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton113.Frozen = False
        SButton113.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton113.Location = New System.Drawing.Point(256, 200)
        SButton113.Name = "SButton113"
        SButton113.Size = New System.Drawing.Size(32, 24)
        SButton113.TabIndex = 112
        SButton113.Text = "1"
        SButton113.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton113.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton113.UseVisualStyleBackColor = True
        SButton113.Visible = False
        '
        'SButton114
        '
        SButton114.BackColor = System.Drawing.Color.DimGray
        SButton114.CheckBoxStyle = 0
        SButton114.Checked = False
        SButton114.Cursor = System.Windows.Forms.Cursors.Hand
        SButton114.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton114.Frozen = False
        SButton114.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton114.Location = New System.Drawing.Point(220, 200)
        SButton114.Name = "SButton114"
        SButton114.Size = New System.Drawing.Size(32, 24)
        SButton114.TabIndex = 111
        SButton114.Text = "1"
        SButton114.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton114.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton114.UseVisualStyleBackColor = True
        SButton114.Visible = False
        '
        'SButton115
        '
        SButton115.BackColor = System.Drawing.Color.DimGray
        SButton115.CheckBoxStyle = 0
        SButton115.Checked = False
        SButton115.Cursor = System.Windows.Forms.Cursors.Hand
        SButton115.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton115.Frozen = False
        SButton115.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton115.Location = New System.Drawing.Point(184, 200)
        SButton115.Name = "SButton115"
        SButton115.Size = New System.Drawing.Size(32, 24)
        SButton115.TabIndex = 110
        SButton115.Text = "1"
        SButton115.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton115.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton115.UseVisualStyleBackColor = True
        SButton115.Visible = False
        '
        'SButton116
        '
        SButton116.BackColor = System.Drawing.Color.DimGray
        SButton116.CheckBoxStyle = 0
        SButton116.Checked = False
        SButton116.Cursor = System.Windows.Forms.Cursors.Hand
        SButton116.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton116.Frozen = False
        SButton116.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton116.Location = New System.Drawing.Point(148, 200)
        SButton116.Name = "SButton116"
        SButton116.Size = New System.Drawing.Size(32, 24)
        SButton116.TabIndex = 109
        SButton116.Text = "1"
        SButton116.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton116.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton116.UseVisualStyleBackColor = True
        SButton116.Visible = False
        '
        'SButton117
        '
        SButton117.BackColor = System.Drawing.Color.DimGray
        SButton117.CheckBoxStyle = 0
        SButton117.Checked = False
        SButton117.Cursor = System.Windows.Forms.Cursors.Hand
        SButton117.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton117.Frozen = False
        SButton117.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton117.Location = New System.Drawing.Point(112, 200)
        SButton117.Name = "SButton117"
        SButton117.Size = New System.Drawing.Size(32, 24)
        SButton117.TabIndex = 108
        SButton117.Text = "1"
        SButton117.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton117.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton117.UseVisualStyleBackColor = True
        SButton117.Visible = False
        '
        'SButton118
        '
        SButton118.BackColor = System.Drawing.Color.DimGray
        SButton118.CheckBoxStyle = 0
        SButton118.Checked = False
        SButton118.Cursor = System.Windows.Forms.Cursors.Hand
        SButton118.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton118.Frozen = False
        SButton118.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton118.Location = New System.Drawing.Point(76, 200)
        SButton118.Name = "SButton118"
        SButton118.Size = New System.Drawing.Size(32, 24)
        SButton118.TabIndex = 107
        SButton118.Text = "1"
        SButton118.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton118.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton118.UseVisualStyleBackColor = True
        SButton118.Visible = False
        '
        'SButton119
        '
        SButton119.BackColor = System.Drawing.Color.DimGray
        SButton119.CheckBoxStyle = 0
        SButton119.Checked = False
        SButton119.Cursor = System.Windows.Forms.Cursors.Hand
        SButton119.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton119.Frozen = False
        SButton119.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton119.Location = New System.Drawing.Point(40, 200)
        SButton119.Name = "SButton119"
        SButton119.Size = New System.Drawing.Size(32, 24)
        SButton119.TabIndex = 106
        SButton119.Text = "1"
        SButton119.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton119.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton119.UseVisualStyleBackColor = True
        SButton119.Visible = False
        '
        'SButton120
        '
        SButton120.BackColor = System.Drawing.Color.DimGray
        SButton120.CheckBoxStyle = 0
        SButton120.Checked = False
        SButton120.Cursor = System.Windows.Forms.Cursors.Hand
        SButton120.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton120.Frozen = False
        SButton120.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton120.Location = New System.Drawing.Point(4, 200)
        SButton120.Name = "SButton120"
        SButton120.Size = New System.Drawing.Size(32, 24)
        SButton120.TabIndex = 105
        SButton120.Text = "1"
        SButton120.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton120.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton120.UseVisualStyleBackColor = True
        SButton120.Visible = False
        '
        'SButton121
        '
        SButton121.BackColor = System.Drawing.Color.DimGray
        SButton121.CheckBoxStyle = 0
        SButton121.Checked = False
        SButton121.Cursor = System.Windows.Forms.Cursors.Hand
        SButton121.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton121.Frozen = False
        SButton121.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton121.Location = New System.Drawing.Point(508, 228)
        SButton121.Name = "SButton121"
        SButton121.Size = New System.Drawing.Size(32, 24)
        SButton121.TabIndex = 134
        SButton121.Text = "1"
        SButton121.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton121.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton121.UseVisualStyleBackColor = True
        SButton121.Visible = False
        '
        'SButton122
        '
        SButton122.BackColor = System.Drawing.Color.DimGray
        SButton122.CheckBoxStyle = 0
        SButton122.Checked = False
        SButton122.Cursor = System.Windows.Forms.Cursors.Hand
        SButton122.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton122.Frozen = False
        SButton122.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton122.Location = New System.Drawing.Point(472, 228)
        SButton122.Name = "SButton122"
        SButton122.Size = New System.Drawing.Size(32, 24)
        SButton122.TabIndex = 133
        SButton122.Text = "1"
        SButton122.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton122.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton122.UseVisualStyleBackColor = True
        SButton122.Visible = False
        '
        'SButton123
        '
        SButton123.BackColor = System.Drawing.Color.DimGray
        SButton123.CheckBoxStyle = 0
        SButton123.Checked = False
        SButton123.Cursor = System.Windows.Forms.Cursors.Hand
        SButton123.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton123.Frozen = False
        SButton123.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton123.Location = New System.Drawing.Point(436, 228)
        SButton123.Name = "SButton123"
        SButton123.Size = New System.Drawing.Size(32, 24)
        SButton123.TabIndex = 132
        SButton123.Text = "1"
        SButton123.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton123.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton123.UseVisualStyleBackColor = True
        SButton123.Visible = False
        '
        'SButton124
        '
        SButton124.BackColor = System.Drawing.Color.DimGray
        SButton124.CheckBoxStyle = 0
        SButton124.Checked = False
        SButton124.Cursor = System.Windows.Forms.Cursors.Hand
        SButton124.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton124.Frozen = False
        SButton124.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton124.Location = New System.Drawing.Point(400, 228)
        SButton124.Name = "SButton124"
        SButton124.Size = New System.Drawing.Size(32, 24)
        SButton124.TabIndex = 131
        SButton124.Text = "1"
        SButton124.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton124.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        SButton124.UseVisualStyleBackColor = True
        SButton124.Visible = False
        '
        'SButton125
        '
        SButton125.BackColor = System.Drawing.Color.DimGray
        SButton125.CheckBoxStyle = 0
        SButton125.Checked = False
        SButton125.Cursor = System.Windows.Forms.Cursors.Hand
        SButton125.ForeColor = System.Drawing.Color.WhiteSmoke
        SButton125.Frozen = False
        SButton125.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SButton125.Location = New System.Drawing.Point(364, 228)
        SButton125.Name = "SButton125"
        SButton125.Size = New System.Drawing.Size(32, 24)
        SButton125.TabIndex = 130
        SButton125.Text = "1"
    End Sub

End Class
