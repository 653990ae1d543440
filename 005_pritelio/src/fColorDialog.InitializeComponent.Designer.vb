Partial Class fColorDialog
    Inherits telmevia.fSkin

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.confirmbutton = New telmevia.SkinButton()
        Me.leavebutton = New telmevia.SkinButton()
        Me.rspinedit = New telmevia.SkinSpinEdit()
        Me.rgbheadpanel = New lanradex.CoreFixPanel()
        Me.rgblabel = New System.Windows.Forms.Label()
        Me.rgbmainpanel = New lanradex.CoreFixPanel()
        Me.lbox = New atsobservercommon.SkinImageBox()
        Me.hsbox = New atsobservercommon.SkinImageBox()
        Me.sampleheadpanel = New lanradex.CoreFixPanel()
        Me.samplelabel = New System.Windows.Forms.Label()
        Me.samplemainpanel = New lanradex.CoreFixPanel()
        Me.savebutton = New telmevia.SkinButton()
        Me.blabel = New System.Windows.Forms.Label()
        Me.glabel = New System.Windows.Forms.Label()
        Me.rlabel = New System.Windows.Forms.Label()
        Me.bspinedit = New telmevia.SkinSpinEdit()
        Me.gspinedit = New telmevia.SkinSpinEdit()
        Me.samplebox = New System.Windows.Forms.Label()
        Me.basicheadpanel = New lanradex.CoreFixPanel()
        Me.basiclabel = New System.Windows.Forms.Label()
        Me.basicmainpanel = New lanradex.CoreFixPanel()
        Me.basiclabel117 = New System.Windows.Forms.Label()
        Me.basiclabel116 = New System.Windows.Forms.Label()
        Me.basiclabel115 = New System.Windows.Forms.Label()
        Me.basiclabel114 = New System.Windows.Forms.Label()
        Me.basiclabel113 = New System.Windows.Forms.Label()
        Me.basiclabel112 = New System.Windows.Forms.Label()
        Me.basiclabel111 = New System.Windows.Forms.Label()
        Me.basiclabel110 = New System.Windows.Forms.Label()
        Me.basiclabel109 = New System.Windows.Forms.Label()
        Me.basiclabel108 = New System.Windows.Forms.Label()
        Me.basiclabel107 = New System.Windows.Forms.Label()
        Me.basiclabel106 = New System.Windows.Forms.Label()
        Me.basiclabel105 = New System.Windows.Forms.Label()
        Me.basiclabel104 = New System.Windows.Forms.Label()
        Me.basiclabel103 = New System.Windows.Forms.Label()
        Me.basiclabel102 = New System.Windows.Forms.Label()
        Me.basiclabel101 = New System.Windows.Forms.Label()
        Me.basiclabel100 = New System.Windows.Forms.Label()
        Me.basiclabel99 = New System.Windows.Forms.Label()
        Me.basiclabel98 = New System.Windows.Forms.Label()
        Me.basiclabel97 = New System.Windows.Forms.Label()
        Me.basiclabel96 = New System.Windows.Forms.Label()
        Me.basiclabel95 = New System.Windows.Forms.Label()
        Me.basiclabel94 = New System.Windows.Forms.Label()
        Me.basiclabel93 = New System.Windows.Forms.Label()
        Me.basiclabel92 = New System.Windows.Forms.Label()
        Me.basiclabel91 = New System.Windows.Forms.Label()
        Me.basiclabel90 = New System.Windows.Forms.Label()
        Me.basiclabel89 = New System.Windows.Forms.Label()
        Me.basiclabel88 = New System.Windows.Forms.Label()
        Me.basiclabel87 = New System.Windows.Forms.Label()
        Me.basiclabel86 = New System.Windows.Forms.Label()
        Me.basiclabel85 = New System.Windows.Forms.Label()
        Me.basiclabel84 = New System.Windows.Forms.Label()
        Me.basiclabel83 = New System.Windows.Forms.Label()
        Me.basiclabel82 = New System.Windows.Forms.Label()
        Me.basiclabel81 = New System.Windows.Forms.Label()
        Me.basiclabel80 = New System.Windows.Forms.Label()
        Me.basiclabel79 = New System.Windows.Forms.Label()
        Me.basiclabel78 = New System.Windows.Forms.Label()
        Me.basiclabel77 = New System.Windows.Forms.Label()
        Me.basiclabel76 = New System.Windows.Forms.Label()
        Me.basiclabel75 = New System.Windows.Forms.Label()
        Me.basiclabel74 = New System.Windows.Forms.Label()
        Me.basiclabel73 = New System.Windows.Forms.Label()
        Me.basiclabel72 = New System.Windows.Forms.Label()
        Me.basiclabel71 = New System.Windows.Forms.Label()
        Me.basiclabel70 = New System.Windows.Forms.Label()
        Me.basiclabel69 = New System.Windows.Forms.Label()
        Me.basiclabel68 = New System.Windows.Forms.Label()
        Me.basiclabel67 = New System.Windows.Forms.Label()
        Me.basiclabel66 = New System.Windows.Forms.Label()
        Me.basiclabel65 = New System.Windows.Forms.Label()
        Me.basiclabel64 = New System.Windows.Forms.Label()
        Me.basiclabel63 = New System.Windows.Forms.Label()
        Me.basiclabel62 = New System.Windows.Forms.Label()
        Me.basiclabel61 = New System.Windows.Forms.Label()
        Me.basiclabel60 = New System.Windows.Forms.Label()
        Me.basiclabel59 = New System.Windows.Forms.Label()
        Me.basiclabel58 = New System.Windows.Forms.Label()
        Me.basiclabel57 = New System.Windows.Forms.Label()
        Me.basiclabel56 = New System.Windows.Forms.Label()
        Me.basiclabel55 = New System.Windows.Forms.Label()
        Me.basiclabel54 = New System.Windows.Forms.Label()
        Me.basiclabel53 = New System.Windows.Forms.Label()
        Me.basiclabel52 = New System.Windows.Forms.Label()
        Me.basiclabel51 = New System.Windows.Forms.Label()
        Me.basiclabel50 = New System.Windows.Forms.Label()
        Me.basiclabel49 = New System.Windows.Forms.Label()
        Me.basiclabel48 = New System.Windows.Forms.Label()
        Me.basiclabel47 = New System.Windows.Forms.Label()
        Me.basiclabel46 = New System.Windows.Forms.Label()
        Me.basiclabel45 = New System.Windows.Forms.Label()
        Me.basiclabel44 = New System.Windows.Forms.Label()
        Me.basiclabel43 = New System.Windows.Forms.Label()
        Me.basiclabel42 = New System.Windows.Forms.Label()
        Me.basiclabel41 = New System.Windows.Forms.Label()
        Me.basiclabel40 = New System.Windows.Forms.Label()
        Me.basiclabel39 = New System.Windows.Forms.Label()
        Me.basiclabel38 = New System.Windows.Forms.Label()
        Me.basiclabel37 = New System.Windows.Forms.Label()
        Me.basiclabel36 = New System.Windows.Forms.Label()
        Me.basiclabel35 = New System.Windows.Forms.Label()
        Me.basiclabel34 = New System.Windows.Forms.Label()
        Me.basiclabel33 = New System.Windows.Forms.Label()
        Me.basiclabel32 = New System.Windows.Forms.Label()
        Me.basiclabel31 = New System.Windows.Forms.Label()
        Me.basiclabel30 = New System.Windows.Forms.Label()
        Me.basiclabel29 = New System.Windows.Forms.Label()
        Me.basiclabel28 = New System.Windows.Forms.Label()
        Me.basiclabel27 = New System.Windows.Forms.Label()
        Me.basiclabel26 = New System.Windows.Forms.Label()
        Me.basiclabel25 = New System.Windows.Forms.Label()
        Me.basiclabel24 = New System.Windows.Forms.Label()
        Me.basiclabel23 = New System.Windows.Forms.Label()
        Me.basiclabel22 = New System.Windows.Forms.Label()
        Me.basiclabel21 = New System.Windows.Forms.Label()
        Me.basiclabel20 = New System.Windows.Forms.Label()
        Me.basiclabel19 = New System.Windows.Forms.Label()
        Me.basiclabel18 = New System.Windows.Forms.Label()
        Me.basiclabel17 = New System.Windows.Forms.Label()
        Me.basiclabel16 = New System.Windows.Forms.Label()
        Me.basiclabel15 = New System.Windows.Forms.Label()
        Me.basiclabel14 = New System.Windows.Forms.Label()
        Me.basiclabel13 = New System.Windows.Forms.Label()
        Me.basiclabel12 = New System.Windows.Forms.Label()
        Me.basiclabel11 = New System.Windows.Forms.Label()
        Me.basiclabel10 = New System.Windows.Forms.Label()
        Me.basiclabel9 = New System.Windows.Forms.Label()
        Me.basiclabel8 = New System.Windows.Forms.Label()
        Me.basiclabel7 = New System.Windows.Forms.Label()
        Me.basiclabel6 = New System.Windows.Forms.Label()
        Me.basiclabel5 = New System.Windows.Forms.Label()
        Me.basiclabel4 = New System.Windows.Forms.Label()
        Me.basiclabel3 = New System.Windows.Forms.Label()
        Me.basiclabel2 = New System.Windows.Forms.Label()
        Me.basiclabel1 = New System.Windows.Forms.Label()
        Me.customheadpanel = New lanradex.CoreFixPanel()
        Me.customlabel = New System.Windows.Forms.Label()
        Me.custommainpanel = New lanradex.CoreFixPanel()
        Me.clearbutton = New telmevia.SkinButton()
        Me.customlabel13 = New System.Windows.Forms.Label()
        Me.customlabel12 = New System.Windows.Forms.Label()
        Me.customlabel11 = New System.Windows.Forms.Label()
        Me.customlabel10 = New System.Windows.Forms.Label()
        Me.customlabel9 = New System.Windows.Forms.Label()
        Me.customlabel8 = New System.Windows.Forms.Label()
        Me.customlabel7 = New System.Windows.Forms.Label()
        Me.customlabel6 = New System.Windows.Forms.Label()
        Me.customlabel5 = New System.Windows.Forms.Label()
        Me.customlabel4 = New System.Windows.Forms.Label()
        Me.customlabel3 = New System.Windows.Forms.Label()
        Me.customlabel2 = New System.Windows.Forms.Label()
        Me.customlabel1 = New System.Windows.Forms.Label()
        Me.customlabel26 = New System.Windows.Forms.Label()
        Me.customlabel25 = New System.Windows.Forms.Label()
        Me.customlabel24 = New System.Windows.Forms.Label()
        Me.customlabel23 = New System.Windows.Forms.Label()
        Me.customlabel22 = New System.Windows.Forms.Label()
        Me.customlabel21 = New System.Windows.Forms.Label()
        Me.customlabel20 = New System.Windows.Forms.Label()
        Me.customlabel19 = New System.Windows.Forms.Label()
        Me.customlabel18 = New System.Windows.Forms.Label()
        Me.customlabel17 = New System.Windows.Forms.Label()
        Me.customlabel16 = New System.Windows.Forms.Label()
        Me.customlabel15 = New System.Windows.Forms.Label()
        Me.customlabel14 = New System.Windows.Forms.Label()
        CType(Me.rspinedit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.rgbheadpanel.SuspendLayout()
        Me.rgbmainpanel.SuspendLayout()
        Me.sampleheadpanel.SuspendLayout()
        Me.samplemainpanel.SuspendLayout()
        CType(Me.bspinedit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gspinedit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.basicheadpanel.SuspendLayout()
        Me.basicmainpanel.SuspendLayout()
        Me.customheadpanel.SuspendLayout()
        Me.custommainpanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'confirmbutton
        '
        Me.confirmbutton.AccessibleDescription = "text|10"
        Me.confirmbutton.AllowDoubleClick = False
        Me.confirmbutton.AllowEllipsis = False
        Me.confirmbutton.AllowRightClick = False
        Me.confirmbutton.AllowRightRepeat = False
        Me.confirmbutton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.confirmbutton.CheckBoxStyle = telmevia.SkinButton.SkinCheckBoxStyle.None
        Me.confirmbutton.Checked = False
        Me.confirmbutton.CheckStatus = telmevia.SkinButton.SkinCheckStatus.None
        Me.confirmbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.confirmbutton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.confirmbutton.DisabledImage = Nothing
        Me.confirmbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.confirmbutton.HoverImage = Nothing
        Me.confirmbutton.ImageOff = Nothing
        Me.confirmbutton.Index = 0
        Me.confirmbutton.Location = New System.Drawing.Point(284, 520)
        Me.confirmbutton.Name = "confirmbutton"
        Me.confirmbutton.PixelAlign = telmevia.SkinButton.SkinPixelAlign.None
        Me.confirmbutton.Size = New System.Drawing.Size(80, 28)
        Me.confirmbutton.TabIndex = 1
        Me.confirmbutton.Text = "confirm"
        Me.confirmbutton.UseVisualStyleBackColor = False
        '
        'leavebutton
        '
        Me.leavebutton.AccessibleDescription = "text|11"
        Me.leavebutton.AllowDoubleClick = False
        Me.leavebutton.AllowEllipsis = False
        Me.leavebutton.AllowRightClick = False
        Me.leavebutton.AllowRightRepeat = False
        Me.leavebutton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.leavebutton.CheckBoxStyle = telmevia.SkinButton.SkinCheckBoxStyle.None
        Me.leavebutton.Checked = False
        Me.leavebutton.CheckStatus = telmevia.SkinButton.SkinCheckStatus.None
        Me.leavebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.leavebutton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.leavebutton.DisabledImage = Nothing
        Me.leavebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.leavebutton.HoverImage = Nothing
        Me.leavebutton.ImageOff = Nothing
        Me.leavebutton.Index = 0
        Me.leavebutton.Location = New System.Drawing.Point(380, 520)
        Me.leavebutton.Name = "leavebutton"
        Me.leavebutton.PixelAlign = telmevia.SkinButton.SkinPixelAlign.None
        Me.leavebutton.Size = New System.Drawing.Size(80, 28)
        Me.leavebutton.TabIndex = 21
        Me.leavebutton.Text = "leave"
        Me.leavebutton.UseVisualStyleBackColor = False
        '
        'rspinedit
        '
        Me.rspinedit.EditValue = New Decimal(New Integer() {198, 0, 0, 0})
        Me.rspinedit.Location = New System.Drawing.Point(136, 16)
        Me.rspinedit.Name = "rspinedit"
        Me.rspinedit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.rspinedit.Properties.Appearance.Options.UseBackColor = True
        Me.rspinedit.Properties.Appearance.Options.UseTextOptions = True
        Me.rspinedit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.rspinedit.Properties.AutoHeight = False
        Me.rspinedit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rspinedit.Properties.IsFloatValue = False
        Me.rspinedit.Properties.Mask.EditMask = "N00"
        Me.rspinedit.Properties.MaxValue = New Decimal(New Integer() {255, 0, 0, 0})
        Me.rspinedit.Size = New System.Drawing.Size(60, 24)
        Me.rspinedit.TabIndex = 10
        '
        'rgbheadpanel
        '
        Me.rgbheadpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.rgbheadpanel.Controls.Add(Me.rgblabel)
        Me.rgbheadpanel.DesignCollapsed = False
        Me.rgbheadpanel.DesignColumn = 0
        Me.rgbheadpanel.DesignColumnCount = 0
        Me.rgbheadpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.rgbheadpanel.DesignIndex = 0
        Me.rgbheadpanel.DesignRow = 0
        Me.rgbheadpanel.DesignRowCount = 0
        Me.rgbheadpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.rgbheadpanel.Location = New System.Drawing.Point(380, 16)
        Me.rgbheadpanel.Name = "rgbheadpanel"
        Me.rgbheadpanel.RoundedCorners = 1
        Me.rgbheadpanel.Size = New System.Drawing.Size(348, 36)
        Me.rgbheadpanel.TabIndex = 10
        '
        'rgblabel
        '
        Me.rgblabel.AccessibleDescription = "text|4"
        Me.rgblabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rgblabel.Location = New System.Drawing.Point(16, 10)
        Me.rgblabel.Name = "rgblabel"
        Me.rgblabel.Size = New System.Drawing.Size(316, 16)
        Me.rgblabel.TabIndex = 0
        Me.rgblabel.Text = "rgblabel"
        Me.rgblabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rgbmainpanel
        '
        Me.rgbmainpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.rgbmainpanel.Controls.Add(Me.lbox)
        Me.rgbmainpanel.Controls.Add(Me.hsbox)
        Me.rgbmainpanel.DesignCollapsed = False
        Me.rgbmainpanel.DesignColumn = 0
        Me.rgbmainpanel.DesignColumnCount = 0
        Me.rgbmainpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.rgbmainpanel.DesignIndex = 0
        Me.rgbmainpanel.DesignRow = 0
        Me.rgbmainpanel.DesignRowCount = 0
        Me.rgbmainpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.rgbmainpanel.Location = New System.Drawing.Point(380, 52)
        Me.rgbmainpanel.Name = "rgbmainpanel"
        Me.rgbmainpanel.RoundedCorners = 0
        Me.rgbmainpanel.Size = New System.Drawing.Size(348, 288)
        Me.rgbmainpanel.TabIndex = 11
        '
        'lbox
        '
        Me.lbox.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.lbox.Buffered = True
        Me.lbox.Cursor = System.Windows.Forms.Cursors.Cross
        Me.lbox.ImageMode = atsobservercommon.SkinImageBox.SkinImageMode.Scale
        Me.lbox.ImageRatio = 1.0!
        Me.lbox.Location = New System.Drawing.Point(284, 16)
        Me.lbox.Name = "lbox"
        Me.lbox.Size = New System.Drawing.Size(48, 253)
        Me.lbox.SkinImage = Nothing
        Me.lbox.TabIndex = 1
        Me.lbox.TabStop = False
        '
        'hsbox
        '
        Me.hsbox.Buffered = True
        Me.hsbox.Cursor = System.Windows.Forms.Cursors.Cross
        Me.hsbox.ImageMode = atsobservercommon.SkinImageBox.SkinImageMode.Stretch
        Me.hsbox.ImageRatio = 1.0!
        Me.hsbox.Location = New System.Drawing.Point(16, 16)
        Me.hsbox.Name = "hsbox"
        Me.hsbox.Size = New System.Drawing.Size(253, 253)
        Me.hsbox.SkinImage = My.Resources.Resources.rgb
        Me.hsbox.TabIndex = 0
        Me.hsbox.TabStop = False
        '
        'sampleheadpanel
        '
        Me.sampleheadpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.sampleheadpanel.Controls.Add(Me.samplelabel)
        Me.sampleheadpanel.DesignCollapsed = False
        Me.sampleheadpanel.DesignColumn = 0
        Me.sampleheadpanel.DesignColumnCount = 0
        Me.sampleheadpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.sampleheadpanel.DesignIndex = 0
        Me.sampleheadpanel.DesignRow = 0
        Me.sampleheadpanel.DesignRowCount = 0
        Me.sampleheadpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.sampleheadpanel.Location = New System.Drawing.Point(380, 340)
        Me.sampleheadpanel.Name = "sampleheadpanel"
        Me.sampleheadpanel.RoundedCorners = 0
        Me.sampleheadpanel.Size = New System.Drawing.Size(348, 36)
        Me.sampleheadpanel.TabIndex = 12
        '
        'samplelabel
        '
        Me.samplelabel.AccessibleDescription = "text|5"
        Me.samplelabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.samplelabel.Location = New System.Drawing.Point(16, 10)
        Me.samplelabel.Name = "samplelabel"
        Me.samplelabel.Size = New System.Drawing.Size(316, 16)
        Me.samplelabel.TabIndex = 0
        Me.samplelabel.Text = "samplelabel"
        Me.samplelabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'samplemainpanel
        '
        Me.samplemainpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.samplemainpanel.Controls.Add(Me.savebutton)
        Me.samplemainpanel.Controls.Add(Me.blabel)
        Me.samplemainpanel.Controls.Add(Me.glabel)
        Me.samplemainpanel.Controls.Add(Me.rlabel)
        Me.samplemainpanel.Controls.Add(Me.bspinedit)
        Me.samplemainpanel.Controls.Add(Me.gspinedit)
        Me.samplemainpanel.Controls.Add(Me.samplebox)
        Me.samplemainpanel.Controls.Add(Me.rspinedit)
        Me.samplemainpanel.DesignCollapsed = False
        Me.samplemainpanel.DesignColumn = 0
        Me.samplemainpanel.DesignColumnCount = 0
        Me.samplemainpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.samplemainpanel.DesignIndex = 0
        Me.samplemainpanel.DesignRow = 0
        Me.samplemainpanel.DesignRowCount = 0
        Me.samplemainpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.samplemainpanel.Location = New System.Drawing.Point(380, 376)
        Me.samplemainpanel.Name = "samplemainpanel"
        Me.samplemainpanel.RoundedCorners = 2
        Me.samplemainpanel.Size = New System.Drawing.Size(348, 128)
        Me.samplemainpanel.TabIndex = 13
        '
        'savebutton
        '
        Me.savebutton.AccessibleDescription = "text|6"
        Me.savebutton.AllowDoubleClick = False
        Me.savebutton.AllowEllipsis = False
        Me.savebutton.AllowRightClick = False
        Me.savebutton.AllowRightRepeat = False
        Me.savebutton.CheckBoxStyle = telmevia.SkinButton.SkinCheckBoxStyle.None
        Me.savebutton.Checked = False
        Me.savebutton.CheckStatus = telmevia.SkinButton.SkinCheckStatus.None
        Me.savebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.savebutton.DisabledImage = Nothing
        Me.savebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.savebutton.HoverImage = Nothing
        Me.savebutton.ImageOff = Nothing
        Me.savebutton.Index = 0
        Me.savebutton.Location = New System.Drawing.Point(252, 84)
        Me.savebutton.Name = "savebutton"
        Me.savebutton.PixelAlign = telmevia.SkinButton.SkinPixelAlign.None
        Me.savebutton.Size = New System.Drawing.Size(80, 28)
        Me.savebutton.TabIndex = 20
        Me.savebutton.Text = "save"
        Me.savebutton.UseVisualStyleBackColor = False
        '
        'blabel
        '
        Me.blabel.Location = New System.Drawing.Point(108, 92)
        Me.blabel.Name = "blabel"
        Me.blabel.Size = New System.Drawing.Size(28, 16)
        Me.blabel.TabIndex = 3
        Me.blabel.Text = "B"
        Me.blabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'glabel
        '
        Me.glabel.Location = New System.Drawing.Point(108, 56)
        Me.glabel.Name = "glabel"
        Me.glabel.Size = New System.Drawing.Size(28, 16)
        Me.glabel.TabIndex = 2
        Me.glabel.Text = "G"
        Me.glabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'rlabel
        '
        Me.rlabel.Location = New System.Drawing.Point(108, 20)
        Me.rlabel.Name = "rlabel"
        Me.rlabel.Size = New System.Drawing.Size(28, 16)
        Me.rlabel.TabIndex = 1
        Me.rlabel.Text = "R"
        Me.rlabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'bspinedit
        '
        Me.bspinedit.EditValue = New Decimal(New Integer() {198, 0, 0, 0})
        Me.bspinedit.Location = New System.Drawing.Point(136, 88)
        Me.bspinedit.Name = "bspinedit"
        Me.bspinedit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.bspinedit.Properties.Appearance.Options.UseBackColor = True
        Me.bspinedit.Properties.Appearance.Options.UseTextOptions = True
        Me.bspinedit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bspinedit.Properties.AutoHeight = False
        Me.bspinedit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.bspinedit.Properties.IsFloatValue = False
        Me.bspinedit.Properties.Mask.EditMask = "N00"
        Me.bspinedit.Properties.MaxValue = New Decimal(New Integer() {255, 0, 0, 0})
        Me.bspinedit.Size = New System.Drawing.Size(60, 24)
        Me.bspinedit.TabIndex = 12
        '
        'gspinedit
        '
        Me.gspinedit.EditValue = New Decimal(New Integer() {198, 0, 0, 0})
        Me.gspinedit.Location = New System.Drawing.Point(136, 52)
        Me.gspinedit.Name = "gspinedit"
        Me.gspinedit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.gspinedit.Properties.Appearance.Options.UseBackColor = True
        Me.gspinedit.Properties.Appearance.Options.UseTextOptions = True
        Me.gspinedit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gspinedit.Properties.AutoHeight = False
        Me.gspinedit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.gspinedit.Properties.IsFloatValue = False
        Me.gspinedit.Properties.Mask.EditMask = "N00"
        Me.gspinedit.Properties.MaxValue = New Decimal(New Integer() {255, 0, 0, 0})
        Me.gspinedit.Size = New System.Drawing.Size(60, 24)
        Me.gspinedit.TabIndex = 11
        '
        'samplebox
        '
        Me.samplebox.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.samplebox.Location = New System.Drawing.Point(16, 16)
        Me.samplebox.Name = "samplebox"
        Me.samplebox.Size = New System.Drawing.Size(80, 96)
        Me.samplebox.TabIndex = 0
        '
        'basicheadpanel
        '
        Me.basicheadpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.basicheadpanel.Controls.Add(Me.basiclabel)
        Me.basicheadpanel.DesignCollapsed = False
        Me.basicheadpanel.DesignColumn = 0
        Me.basicheadpanel.DesignColumnCount = 0
        Me.basicheadpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.basicheadpanel.DesignIndex = 0
        Me.basicheadpanel.DesignRow = 0
        Me.basicheadpanel.DesignRowCount = 0
        Me.basicheadpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.basicheadpanel.Location = New System.Drawing.Point(16, 16)
        Me.basicheadpanel.Name = "basicheadpanel"
        Me.basicheadpanel.RoundedCorners = 1
        Me.basicheadpanel.Size = New System.Drawing.Size(348, 36)
        Me.basicheadpanel.TabIndex = 0
        '
        'basiclabel
        '
        Me.basiclabel.AccessibleDescription = "text|2"
        Me.basiclabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.basiclabel.Location = New System.Drawing.Point(16, 10)
        Me.basiclabel.Name = "basiclabel"
        Me.basiclabel.Size = New System.Drawing.Size(316, 16)
        Me.basiclabel.TabIndex = 0
        Me.basiclabel.Text = "basiclabel"
        Me.basiclabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'basicmainpanel
        '
        Me.basicmainpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.basicmainpanel.Controls.Add(Me.basiclabel117)
        Me.basicmainpanel.Controls.Add(Me.basiclabel116)
        Me.basicmainpanel.Controls.Add(Me.basiclabel115)
        Me.basicmainpanel.Controls.Add(Me.basiclabel114)
        Me.basicmainpanel.Controls.Add(Me.basiclabel113)
        Me.basicmainpanel.Controls.Add(Me.basiclabel112)
        Me.basicmainpanel.Controls.Add(Me.basiclabel111)
        Me.basicmainpanel.Controls.Add(Me.basiclabel110)
        Me.basicmainpanel.Controls.Add(Me.basiclabel109)
        Me.basicmainpanel.Controls.Add(Me.basiclabel108)
        Me.basicmainpanel.Controls.Add(Me.basiclabel107)
        Me.basicmainpanel.Controls.Add(Me.basiclabel106)
        Me.basicmainpanel.Controls.Add(Me.basiclabel105)
        Me.basicmainpanel.Controls.Add(Me.basiclabel104)
        Me.basicmainpanel.Controls.Add(Me.basiclabel103)
        Me.basicmainpanel.Controls.Add(Me.basiclabel102)
        Me.basicmainpanel.Controls.Add(Me.basiclabel101)
        Me.basicmainpanel.Controls.Add(Me.basiclabel100)
        Me.basicmainpanel.Controls.Add(Me.basiclabel99)
        Me.basicmainpanel.Controls.Add(Me.basiclabel98)
        Me.basicmainpanel.Controls.Add(Me.basiclabel97)
        Me.basicmainpanel.Controls.Add(Me.basiclabel96)
        Me.basicmainpanel.Controls.Add(Me.basiclabel95)
        Me.basicmainpanel.Controls.Add(Me.basiclabel94)
        Me.basicmainpanel.Controls.Add(Me.basiclabel93)
        Me.basicmainpanel.Controls.Add(Me.basiclabel92)
        Me.basicmainpanel.Controls.Add(Me.basiclabel91)
        Me.basicmainpanel.Controls.Add(Me.basiclabel90)
        Me.basicmainpanel.Controls.Add(Me.basiclabel89)
        Me.basicmainpanel.Controls.Add(Me.basiclabel88)
        Me.basicmainpanel.Controls.Add(Me.basiclabel87)
        Me.basicmainpanel.Controls.Add(Me.basiclabel86)
        Me.basicmainpanel.Controls.Add(Me.basiclabel85)
        Me.basicmainpanel.Controls.Add(Me.basiclabel84)
        Me.basicmainpanel.Controls.Add(Me.basiclabel83)
        Me.basicmainpanel.Controls.Add(Me.basiclabel82)
        Me.basicmainpanel.Controls.Add(Me.basiclabel81)
        Me.basicmainpanel.Controls.Add(Me.basiclabel80)
        Me.basicmainpanel.Controls.Add(Me.basiclabel79)
        Me.basicmainpanel.Controls.Add(Me.basiclabel78)
        Me.basicmainpanel.Controls.Add(Me.basiclabel77)
        Me.basicmainpanel.Controls.Add(Me.basiclabel76)
        Me.basicmainpanel.Controls.Add(Me.basiclabel75)
        Me.basicmainpanel.Controls.Add(Me.basiclabel74)
        Me.basicmainpanel.Controls.Add(Me.basiclabel73)
        Me.basicmainpanel.Controls.Add(Me.basiclabel72)
        Me.basicmainpanel.Controls.Add(Me.basiclabel71)
        Me.basicmainpanel.Controls.Add(Me.basiclabel70)
        Me.basicmainpanel.Controls.Add(Me.basiclabel69)
        Me.basicmainpanel.Controls.Add(Me.basiclabel68)
        Me.basicmainpanel.Controls.Add(Me.basiclabel67)
        Me.basicmainpanel.Controls.Add(Me.basiclabel66)
        Me.basicmainpanel.Controls.Add(Me.basiclabel65)
        Me.basicmainpanel.Controls.Add(Me.basiclabel64)
        Me.basicmainpanel.Controls.Add(Me.basiclabel63)
        Me.basicmainpanel.Controls.Add(Me.basiclabel62)
        Me.basicmainpanel.Controls.Add(Me.basiclabel61)
        Me.basicmainpanel.Controls.Add(Me.basiclabel60)
        Me.basicmainpanel.Controls.Add(Me.basiclabel59)
        Me.basicmainpanel.Controls.Add(Me.basiclabel58)
        Me.basicmainpanel.Controls.Add(Me.basiclabel57)
        Me.basicmainpanel.Controls.Add(Me.basiclabel56)
        Me.basicmainpanel.Controls.Add(Me.basiclabel55)
        Me.basicmainpanel.Controls.Add(Me.basiclabel54)
        Me.basicmainpanel.Controls.Add(Me.basiclabel53)
        Me.basicmainpanel.Controls.Add(Me.basiclabel52)
        Me.basicmainpanel.Controls.Add(Me.basiclabel51)
        Me.basicmainpanel.Controls.Add(Me.basiclabel50)
        Me.basicmainpanel.Controls.Add(Me.basiclabel49)
        Me.basicmainpanel.Controls.Add(Me.basiclabel48)
        Me.basicmainpanel.Controls.Add(Me.basiclabel47)
        Me.basicmainpanel.Controls.Add(Me.basiclabel46)
        Me.basicmainpanel.Controls.Add(Me.basiclabel45)
        Me.basicmainpanel.Controls.Add(Me.basiclabel44)
        Me.basicmainpanel.Controls.Add(Me.basiclabel43)
        Me.basicmainpanel.Controls.Add(Me.basiclabel42)
        Me.basicmainpanel.Controls.Add(Me.basiclabel41)
        Me.basicmainpanel.Controls.Add(Me.basiclabel40)
        Me.basicmainpanel.Controls.Add(Me.basiclabel39)
        Me.basicmainpanel.Controls.Add(Me.basiclabel38)
        Me.basicmainpanel.Controls.Add(Me.basiclabel37)
        Me.basicmainpanel.Controls.Add(Me.basiclabel36)
        Me.basicmainpanel.Controls.Add(Me.basiclabel35)
        Me.basicmainpanel.Controls.Add(Me.basiclabel34)
        Me.basicmainpanel.Controls.Add(Me.basiclabel33)
        Me.basicmainpanel.Controls.Add(Me.basiclabel32)
        Me.basicmainpanel.Controls.Add(Me.basiclabel31)
        Me.basicmainpanel.Controls.Add(Me.basiclabel30)
        Me.basicmainpanel.Controls.Add(Me.basiclabel29)
        Me.basicmainpanel.Controls.Add(Me.basiclabel28)
        Me.basicmainpanel.Controls.Add(Me.basiclabel27)
        Me.basicmainpanel.Controls.Add(Me.basiclabel26)
        Me.basicmainpanel.Controls.Add(Me.basiclabel25)
        Me.basicmainpanel.Controls.Add(Me.basiclabel24)
        Me.basicmainpanel.Controls.Add(Me.basiclabel23)
        Me.basicmainpanel.Controls.Add(Me.basiclabel22)
        Me.basicmainpanel.Controls.Add(Me.basiclabel21)
        Me.basicmainpanel.Controls.Add(Me.basiclabel20)
        Me.basicmainpanel.Controls.Add(Me.basiclabel19)
        Me.basicmainpanel.Controls.Add(Me.basiclabel18)
        Me.basicmainpanel.Controls.Add(Me.basiclabel17)
        Me.basicmainpanel.Controls.Add(Me.basiclabel16)
        Me.basicmainpanel.Controls.Add(Me.basiclabel15)
        Me.basicmainpanel.Controls.Add(Me.basiclabel14)
        Me.basicmainpanel.Controls.Add(Me.basiclabel13)
        Me.basicmainpanel.Controls.Add(Me.basiclabel12)
        Me.basicmainpanel.Controls.Add(Me.basiclabel11)
        Me.basicmainpanel.Controls.Add(Me.basiclabel10)
        Me.basicmainpanel.Controls.Add(Me.basiclabel9)
        Me.basicmainpanel.Controls.Add(Me.basiclabel8)
        Me.basicmainpanel.Controls.Add(Me.basiclabel7)
        Me.basicmainpanel.Controls.Add(Me.basiclabel6)
        Me.basicmainpanel.Controls.Add(Me.basiclabel5)
        Me.basicmainpanel.Controls.Add(Me.basiclabel4)
        Me.basicmainpanel.Controls.Add(Me.basiclabel3)
        Me.basicmainpanel.Controls.Add(Me.basiclabel2)
        Me.basicmainpanel.Controls.Add(Me.basiclabel1)
        Me.basicmainpanel.DesignCollapsed = False
        Me.basicmainpanel.DesignColumn = 0
        Me.basicmainpanel.DesignColumnCount = 0
        Me.basicmainpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.basicmainpanel.DesignIndex = 0
        Me.basicmainpanel.DesignRow = 0
        Me.basicmainpanel.DesignRowCount = 0
        Me.basicmainpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.basicmainpanel.Location = New System.Drawing.Point(16, 52)
        Me.basicmainpanel.Name = "basicmainpanel"
        Me.basicmainpanel.RoundedCorners = 0
        Me.basicmainpanel.Size = New System.Drawing.Size(348, 288)
        Me.basicmainpanel.TabIndex = 1
        '
        'basiclabel117
        '
        Me.basiclabel117.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel117.Location = New System.Drawing.Point(312, 216)
        Me.basiclabel117.Name = "basiclabel117"
        Me.basiclabel117.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel117.TabIndex = 0
        '
        'basiclabel116
        '
        Me.basiclabel116.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel116.Location = New System.Drawing.Point(288, 216)
        Me.basiclabel116.Name = "basiclabel116"
        Me.basiclabel116.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel116.TabIndex = 0
        '
        'basiclabel115
        '
        Me.basiclabel115.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel115.Location = New System.Drawing.Point(264, 216)
        Me.basiclabel115.Name = "basiclabel115"
        Me.basiclabel115.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel115.TabIndex = 0
        '
        'basiclabel114
        '
        Me.basiclabel114.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel114.Location = New System.Drawing.Point(240, 216)
        Me.basiclabel114.Name = "basiclabel114"
        Me.basiclabel114.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel114.TabIndex = 0
        '
        'basiclabel113
        '
        Me.basiclabel113.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel113.Location = New System.Drawing.Point(216, 216)
        Me.basiclabel113.Name = "basiclabel113"
        Me.basiclabel113.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel113.TabIndex = 0
        '
        'basiclabel112
        '
        Me.basiclabel112.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel112.Location = New System.Drawing.Point(192, 216)
        Me.basiclabel112.Name = "basiclabel112"
        Me.basiclabel112.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel112.TabIndex = 0
        '
        'basiclabel111
        '
        Me.basiclabel111.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel111.Location = New System.Drawing.Point(168, 216)
        Me.basiclabel111.Name = "basiclabel111"
        Me.basiclabel111.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel111.TabIndex = 0
        '
        'basiclabel110
        '
        Me.basiclabel110.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel110.Location = New System.Drawing.Point(144, 216)
        Me.basiclabel110.Name = "basiclabel110"
        Me.basiclabel110.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel110.TabIndex = 0
        '
        'basiclabel109
        '
        Me.basiclabel109.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel109.Location = New System.Drawing.Point(120, 216)
        Me.basiclabel109.Name = "basiclabel109"
        Me.basiclabel109.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel109.TabIndex = 0
        '
        'basiclabel108
        '
        Me.basiclabel108.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel108.Location = New System.Drawing.Point(96, 216)
        Me.basiclabel108.Name = "basiclabel108"
        Me.basiclabel108.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel108.TabIndex = 0
        '
        'basiclabel107
        '
        Me.basiclabel107.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel107.Location = New System.Drawing.Point(72, 216)
        Me.basiclabel107.Name = "basiclabel107"
        Me.basiclabel107.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel107.TabIndex = 0
        '
        'basiclabel106
        '
        Me.basiclabel106.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel106.Location = New System.Drawing.Point(48, 216)
        Me.basiclabel106.Name = "basiclabel106"
        Me.basiclabel106.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel106.TabIndex = 0
        '
        'basiclabel105
        '
        Me.basiclabel105.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel105.Location = New System.Drawing.Point(24, 216)
        Me.basiclabel105.Name = "basiclabel105"
        Me.basiclabel105.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel105.TabIndex = 0
        '
        'basiclabel104
        '
        Me.basiclabel104.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel104.Location = New System.Drawing.Point(312, 192)
        Me.basiclabel104.Name = "basiclabel104"
        Me.basiclabel104.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel104.TabIndex = 0
        '
        'basiclabel103
        '
        Me.basiclabel103.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel103.Location = New System.Drawing.Point(288, 192)
        Me.basiclabel103.Name = "basiclabel103"
        Me.basiclabel103.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel103.TabIndex = 0
        '
        'basiclabel102
        '
        Me.basiclabel102.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel102.Location = New System.Drawing.Point(264, 192)
        Me.basiclabel102.Name = "basiclabel102"
        Me.basiclabel102.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel102.TabIndex = 0
        '
        'basiclabel101
        '
        Me.basiclabel101.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel101.Location = New System.Drawing.Point(240, 192)
        Me.basiclabel101.Name = "basiclabel101"
        Me.basiclabel101.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel101.TabIndex = 0
        '
        'basiclabel100
        '
        Me.basiclabel100.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel100.Location = New System.Drawing.Point(216, 192)
        Me.basiclabel100.Name = "basiclabel100"
        Me.basiclabel100.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel100.TabIndex = 0
        '
        'basiclabel99
        '
        Me.basiclabel99.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel99.Location = New System.Drawing.Point(192, 192)
        Me.basiclabel99.Name = "basiclabel99"
        Me.basiclabel99.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel99.TabIndex = 0
        '
        'basiclabel98
        '
        Me.basiclabel98.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel98.Location = New System.Drawing.Point(168, 192)
        Me.basiclabel98.Name = "basiclabel98"
        Me.basiclabel98.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel98.TabIndex = 0
        '
        'basiclabel97
        '
        Me.basiclabel97.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel97.Location = New System.Drawing.Point(144, 192)
        Me.basiclabel97.Name = "basiclabel97"
        Me.basiclabel97.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel97.TabIndex = 0
        '
        'basiclabel96
        '
        Me.basiclabel96.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel96.Location = New System.Drawing.Point(120, 192)
        Me.basiclabel96.Name = "basiclabel96"
        Me.basiclabel96.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel96.TabIndex = 0
        '
        'basiclabel95
        '
        Me.basiclabel95.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel95.Location = New System.Drawing.Point(96, 192)
        Me.basiclabel95.Name = "basiclabel95"
        Me.basiclabel95.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel95.TabIndex = 0
        '
        'basiclabel94
        '
        Me.basiclabel94.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel94.Location = New System.Drawing.Point(72, 192)
        Me.basiclabel94.Name = "basiclabel94"
        Me.basiclabel94.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel94.TabIndex = 0
        '
        'basiclabel93
        '
        Me.basiclabel93.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel93.Location = New System.Drawing.Point(48, 192)
        Me.basiclabel93.Name = "basiclabel93"
        Me.basiclabel93.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel93.TabIndex = 0
        '
        'basiclabel92
        '
        Me.basiclabel92.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel92.Location = New System.Drawing.Point(24, 192)
        Me.basiclabel92.Name = "basiclabel92"
        Me.basiclabel92.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel92.TabIndex = 0
        '
        'basiclabel91
        '
        Me.basiclabel91.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel91.Location = New System.Drawing.Point(312, 168)
        Me.basiclabel91.Name = "basiclabel91"
        Me.basiclabel91.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel91.TabIndex = 0
        '
        'basiclabel90
        '
        Me.basiclabel90.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel90.Location = New System.Drawing.Point(288, 168)
        Me.basiclabel90.Name = "basiclabel90"
        Me.basiclabel90.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel90.TabIndex = 0
        '
        'basiclabel89
        '
        Me.basiclabel89.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel89.Location = New System.Drawing.Point(264, 168)
        Me.basiclabel89.Name = "basiclabel89"
        Me.basiclabel89.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel89.TabIndex = 0
        '
        'basiclabel88
        '
        Me.basiclabel88.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel88.Location = New System.Drawing.Point(240, 168)
        Me.basiclabel88.Name = "basiclabel88"
        Me.basiclabel88.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel88.TabIndex = 0
        '
        'basiclabel87
        '
        Me.basiclabel87.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel87.Location = New System.Drawing.Point(216, 168)
        Me.basiclabel87.Name = "basiclabel87"
        Me.basiclabel87.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel87.TabIndex = 0
        '
        'basiclabel86
        '
        Me.basiclabel86.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel86.Location = New System.Drawing.Point(192, 168)
        Me.basiclabel86.Name = "basiclabel86"
        Me.basiclabel86.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel86.TabIndex = 0
        '
        'basiclabel85
        '
        Me.basiclabel85.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel85.Location = New System.Drawing.Point(168, 168)
        Me.basiclabel85.Name = "basiclabel85"
        Me.basiclabel85.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel85.TabIndex = 0
        '
        'basiclabel84
        '
        Me.basiclabel84.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel84.Location = New System.Drawing.Point(144, 168)
        Me.basiclabel84.Name = "basiclabel84"
        Me.basiclabel84.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel84.TabIndex = 0
        '
        'basiclabel83
        '
        Me.basiclabel83.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel83.Location = New System.Drawing.Point(120, 168)
        Me.basiclabel83.Name = "basiclabel83"
        Me.basiclabel83.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel83.TabIndex = 0
        '
        'basiclabel82
        '
        Me.basiclabel82.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel82.Location = New System.Drawing.Point(96, 168)
        Me.basiclabel82.Name = "basiclabel82"
        Me.basiclabel82.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel82.TabIndex = 0
        '
        'basiclabel81
        '
        Me.basiclabel81.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel81.Location = New System.Drawing.Point(72, 168)
        Me.basiclabel81.Name = "basiclabel81"
        Me.basiclabel81.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel81.TabIndex = 0
        '
        'basiclabel80
        '
        Me.basiclabel80.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel80.Location = New System.Drawing.Point(48, 168)
        Me.basiclabel80.Name = "basiclabel80"
        Me.basiclabel80.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel80.TabIndex = 0
        '
        'basiclabel79
        '
        Me.basiclabel79.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel79.Location = New System.Drawing.Point(24, 168)
        Me.basiclabel79.Name = "basiclabel79"
        Me.basiclabel79.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel79.TabIndex = 0
        '
        'basiclabel78
        '
        Me.basiclabel78.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel78.Location = New System.Drawing.Point(312, 144)
        Me.basiclabel78.Name = "basiclabel78"
        Me.basiclabel78.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel78.TabIndex = 0
        '
        'basiclabel77
        '
        Me.basiclabel77.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel77.Location = New System.Drawing.Point(288, 144)
        Me.basiclabel77.Name = "basiclabel77"
        Me.basiclabel77.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel77.TabIndex = 0
        '
        'basiclabel76
        '
        Me.basiclabel76.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel76.Location = New System.Drawing.Point(264, 144)
        Me.basiclabel76.Name = "basiclabel76"
        Me.basiclabel76.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel76.TabIndex = 0
        '
        'basiclabel75
        '
        Me.basiclabel75.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel75.Location = New System.Drawing.Point(240, 144)
        Me.basiclabel75.Name = "basiclabel75"
        Me.basiclabel75.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel75.TabIndex = 0
        '
        'basiclabel74
        '
        Me.basiclabel74.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel74.Location = New System.Drawing.Point(216, 144)
        Me.basiclabel74.Name = "basiclabel74"
        Me.basiclabel74.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel74.TabIndex = 0
        '
        'basiclabel73
        '
        Me.basiclabel73.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel73.Location = New System.Drawing.Point(192, 144)
        Me.basiclabel73.Name = "basiclabel73"
        Me.basiclabel73.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel73.TabIndex = 0
        '
        'basiclabel72
        '
        Me.basiclabel72.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel72.Location = New System.Drawing.Point(168, 144)
        Me.basiclabel72.Name = "basiclabel72"
        Me.basiclabel72.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel72.TabIndex = 0
        '
        'basiclabel71
        '
        Me.basiclabel71.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel71.Location = New System.Drawing.Point(144, 144)
        Me.basiclabel71.Name = "basiclabel71"
        Me.basiclabel71.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel71.TabIndex = 0
        '
        'basiclabel70
        '
        Me.basiclabel70.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel70.Location = New System.Drawing.Point(120, 144)
        Me.basiclabel70.Name = "basiclabel70"
        Me.basiclabel70.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel70.TabIndex = 0
        '
        'basiclabel69
        '
        Me.basiclabel69.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel69.Location = New System.Drawing.Point(96, 144)
        Me.basiclabel69.Name = "basiclabel69"
        Me.basiclabel69.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel69.TabIndex = 0
        '
        'basiclabel68
        '
        Me.basiclabel68.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel68.Location = New System.Drawing.Point(72, 144)
        Me.basiclabel68.Name = "basiclabel68"
        Me.basiclabel68.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel68.TabIndex = 0
        '
        'basiclabel67
        '
        Me.basiclabel67.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel67.Location = New System.Drawing.Point(48, 144)
        Me.basiclabel67.Name = "basiclabel67"
        Me.basiclabel67.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel67.TabIndex = 0
        '
        'basiclabel66
        '
        Me.basiclabel66.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel66.Location = New System.Drawing.Point(24, 144)
        Me.basiclabel66.Name = "basiclabel66"
        Me.basiclabel66.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel66.TabIndex = 0
        '
        'basiclabel65
        '
        Me.basiclabel65.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel65.Location = New System.Drawing.Point(312, 120)
        Me.basiclabel65.Name = "basiclabel65"
        Me.basiclabel65.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel65.TabIndex = 0
        '
        'basiclabel64
        '
        Me.basiclabel64.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel64.Location = New System.Drawing.Point(288, 120)
        Me.basiclabel64.Name = "basiclabel64"
        Me.basiclabel64.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel64.TabIndex = 0
        '
        'basiclabel63
        '
        Me.basiclabel63.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel63.Location = New System.Drawing.Point(264, 120)
        Me.basiclabel63.Name = "basiclabel63"
        Me.basiclabel63.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel63.TabIndex = 0
        '
        'basiclabel62
        '
        Me.basiclabel62.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel62.Location = New System.Drawing.Point(240, 120)
        Me.basiclabel62.Name = "basiclabel62"
        Me.basiclabel62.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel62.TabIndex = 0
        '
        'basiclabel61
        '
        Me.basiclabel61.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel61.Location = New System.Drawing.Point(216, 120)
        Me.basiclabel61.Name = "basiclabel61"
        Me.basiclabel61.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel61.TabIndex = 0
        '
        'basiclabel60
        '
        Me.basiclabel60.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel60.Location = New System.Drawing.Point(192, 120)
        Me.basiclabel60.Name = "basiclabel60"
        Me.basiclabel60.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel60.TabIndex = 0
        '
        'basiclabel59
        '
        Me.basiclabel59.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel59.Location = New System.Drawing.Point(168, 120)
        Me.basiclabel59.Name = "basiclabel59"
        Me.basiclabel59.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel59.TabIndex = 0
        '
        'basiclabel58
        '
        Me.basiclabel58.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel58.Location = New System.Drawing.Point(144, 120)
        Me.basiclabel58.Name = "basiclabel58"
        Me.basiclabel58.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel58.TabIndex = 0
        '
        'basiclabel57
        '
        Me.basiclabel57.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel57.Location = New System.Drawing.Point(120, 120)
        Me.basiclabel57.Name = "basiclabel57"
        Me.basiclabel57.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel57.TabIndex = 0
        '
        'basiclabel56
        '
        Me.basiclabel56.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel56.Location = New System.Drawing.Point(96, 120)
        Me.basiclabel56.Name = "basiclabel56"
        Me.basiclabel56.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel56.TabIndex = 0
        '
        'basiclabel55
        '
        Me.basiclabel55.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel55.Location = New System.Drawing.Point(72, 120)
        Me.basiclabel55.Name = "basiclabel55"
        Me.basiclabel55.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel55.TabIndex = 0
        '
        'basiclabel54
        '
        Me.basiclabel54.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel54.Location = New System.Drawing.Point(48, 120)
        Me.basiclabel54.Name = "basiclabel54"
        Me.basiclabel54.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel54.TabIndex = 0
        '
        'basiclabel53
        '
        Me.basiclabel53.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel53.Location = New System.Drawing.Point(24, 120)
        Me.basiclabel53.Name = "basiclabel53"
        Me.basiclabel53.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel53.TabIndex = 0
        '
        'basiclabel52
        '
        Me.basiclabel52.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel52.Location = New System.Drawing.Point(312, 96)
        Me.basiclabel52.Name = "basiclabel52"
        Me.basiclabel52.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel52.TabIndex = 0
        '
        'basiclabel51
        '
        Me.basiclabel51.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel51.Location = New System.Drawing.Point(288, 96)
        Me.basiclabel51.Name = "basiclabel51"
        Me.basiclabel51.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel51.TabIndex = 0
        '
        'basiclabel50
        '
        Me.basiclabel50.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel50.Location = New System.Drawing.Point(264, 96)
        Me.basiclabel50.Name = "basiclabel50"
        Me.basiclabel50.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel50.TabIndex = 0
        '
        'basiclabel49
        '
        Me.basiclabel49.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel49.Location = New System.Drawing.Point(240, 96)
        Me.basiclabel49.Name = "basiclabel49"
        Me.basiclabel49.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel49.TabIndex = 0
        '
        'basiclabel48
        '
        Me.basiclabel48.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel48.Location = New System.Drawing.Point(216, 96)
        Me.basiclabel48.Name = "basiclabel48"
        Me.basiclabel48.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel48.TabIndex = 0
        '
        'basiclabel47
        '
        Me.basiclabel47.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel47.Location = New System.Drawing.Point(192, 96)
        Me.basiclabel47.Name = "basiclabel47"
        Me.basiclabel47.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel47.TabIndex = 0
        '
        'basiclabel46
        '
        Me.basiclabel46.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel46.Location = New System.Drawing.Point(168, 96)
        Me.basiclabel46.Name = "basiclabel46"
        Me.basiclabel46.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel46.TabIndex = 0
        '
        'basiclabel45
        '
        Me.basiclabel45.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel45.Location = New System.Drawing.Point(144, 96)
        Me.basiclabel45.Name = "basiclabel45"
        Me.basiclabel45.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel45.TabIndex = 0
        '
        'basiclabel44
        '
        Me.basiclabel44.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel44.Location = New System.Drawing.Point(120, 96)
        Me.basiclabel44.Name = "basiclabel44"
        Me.basiclabel44.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel44.TabIndex = 0
        '
        'basiclabel43
        '
        Me.basiclabel43.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel43.Location = New System.Drawing.Point(96, 96)
        Me.basiclabel43.Name = "basiclabel43"
        Me.basiclabel43.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel43.TabIndex = 0
        '
        'basiclabel42
        '
        Me.basiclabel42.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel42.Location = New System.Drawing.Point(72, 96)
        Me.basiclabel42.Name = "basiclabel42"
        Me.basiclabel42.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel42.TabIndex = 0
        '
        'basiclabel41
        '
        Me.basiclabel41.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel41.Location = New System.Drawing.Point(48, 96)
        Me.basiclabel41.Name = "basiclabel41"
        Me.basiclabel41.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel41.TabIndex = 0
        '
        'basiclabel40
        '
        Me.basiclabel40.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel40.Location = New System.Drawing.Point(24, 96)
        Me.basiclabel40.Name = "basiclabel40"
        Me.basiclabel40.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel40.TabIndex = 0
        '
        'basiclabel39
        '
        Me.basiclabel39.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel39.Location = New System.Drawing.Point(312, 72)
        Me.basiclabel39.Name = "basiclabel39"
        Me.basiclabel39.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel39.TabIndex = 0
        '
        'basiclabel38
        '
        Me.basiclabel38.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel38.Location = New System.Drawing.Point(288, 72)
        Me.basiclabel38.Name = "basiclabel38"
        Me.basiclabel38.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel38.TabIndex = 0
        '
        'basiclabel37
        '
        Me.basiclabel37.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel37.Location = New System.Drawing.Point(264, 72)
        Me.basiclabel37.Name = "basiclabel37"
        Me.basiclabel37.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel37.TabIndex = 0
        '
        'basiclabel36
        '
        Me.basiclabel36.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel36.Location = New System.Drawing.Point(240, 72)
        Me.basiclabel36.Name = "basiclabel36"
        Me.basiclabel36.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel36.TabIndex = 0
        '
        'basiclabel35
        '
        Me.basiclabel35.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel35.Location = New System.Drawing.Point(216, 72)
        Me.basiclabel35.Name = "basiclabel35"
        Me.basiclabel35.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel35.TabIndex = 0
        '
        'basiclabel34
        '
        Me.basiclabel34.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel34.Location = New System.Drawing.Point(192, 72)
        Me.basiclabel34.Name = "basiclabel34"
        Me.basiclabel34.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel34.TabIndex = 0
        '
        'basiclabel33
        '
        Me.basiclabel33.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel33.Location = New System.Drawing.Point(168, 72)
        Me.basiclabel33.Name = "basiclabel33"
        Me.basiclabel33.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel33.TabIndex = 0
        '
        'basiclabel32
        '
        Me.basiclabel32.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel32.Location = New System.Drawing.Point(144, 72)
        Me.basiclabel32.Name = "basiclabel32"
        Me.basiclabel32.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel32.TabIndex = 0
        '
        'basiclabel31
        '
        Me.basiclabel31.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel31.Location = New System.Drawing.Point(120, 72)
        Me.basiclabel31.Name = "basiclabel31"
        Me.basiclabel31.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel31.TabIndex = 0
        '
        'basiclabel30
        '
        Me.basiclabel30.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel30.Location = New System.Drawing.Point(96, 72)
        Me.basiclabel30.Name = "basiclabel30"
        Me.basiclabel30.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel30.TabIndex = 0
        '
        'basiclabel29
        '
        Me.basiclabel29.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel29.Location = New System.Drawing.Point(72, 72)
        Me.basiclabel29.Name = "basiclabel29"
        Me.basiclabel29.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel29.TabIndex = 0
        '
        'basiclabel28
        '
        Me.basiclabel28.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel28.Location = New System.Drawing.Point(48, 72)
        Me.basiclabel28.Name = "basiclabel28"
        Me.basiclabel28.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel28.TabIndex = 0
        '
        'basiclabel27
        '
        Me.basiclabel27.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel27.Location = New System.Drawing.Point(24, 72)
        Me.basiclabel27.Name = "basiclabel27"
        Me.basiclabel27.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel27.TabIndex = 0
        '
        'basiclabel26
        '
        Me.basiclabel26.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel26.Location = New System.Drawing.Point(312, 48)
        Me.basiclabel26.Name = "basiclabel26"
        Me.basiclabel26.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel26.TabIndex = 0
        '
        'basiclabel25
        '
        Me.basiclabel25.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel25.Location = New System.Drawing.Point(288, 48)
        Me.basiclabel25.Name = "basiclabel25"
        Me.basiclabel25.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel25.TabIndex = 0
        '
        'basiclabel24
        '
        Me.basiclabel24.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel24.Location = New System.Drawing.Point(264, 48)
        Me.basiclabel24.Name = "basiclabel24"
        Me.basiclabel24.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel24.TabIndex = 0
        '
        'basiclabel23
        '
        Me.basiclabel23.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel23.Location = New System.Drawing.Point(240, 48)
        Me.basiclabel23.Name = "basiclabel23"
        Me.basiclabel23.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel23.TabIndex = 0
        '
        'basiclabel22
        '
        Me.basiclabel22.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel22.Location = New System.Drawing.Point(216, 48)
        Me.basiclabel22.Name = "basiclabel22"
        Me.basiclabel22.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel22.TabIndex = 0
        '
        'basiclabel21
        '
        Me.basiclabel21.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel21.Location = New System.Drawing.Point(192, 48)
        Me.basiclabel21.Name = "basiclabel21"
        Me.basiclabel21.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel21.TabIndex = 0
        '
        'basiclabel20
        '
        Me.basiclabel20.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel20.Location = New System.Drawing.Point(168, 48)
        Me.basiclabel20.Name = "basiclabel20"
        Me.basiclabel20.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel20.TabIndex = 0
        '
        'basiclabel19
        '
        Me.basiclabel19.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel19.Location = New System.Drawing.Point(144, 48)
        Me.basiclabel19.Name = "basiclabel19"
        Me.basiclabel19.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel19.TabIndex = 0
        '
        'basiclabel18
        '
        Me.basiclabel18.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel18.Location = New System.Drawing.Point(120, 48)
        Me.basiclabel18.Name = "basiclabel18"
        Me.basiclabel18.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel18.TabIndex = 0
        '
        'basiclabel17
        '
        Me.basiclabel17.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel17.Location = New System.Drawing.Point(96, 48)
        Me.basiclabel17.Name = "basiclabel17"
        Me.basiclabel17.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel17.TabIndex = 0
        '
        'basiclabel16
        '
        Me.basiclabel16.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel16.Location = New System.Drawing.Point(72, 48)
        Me.basiclabel16.Name = "basiclabel16"
        Me.basiclabel16.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel16.TabIndex = 0
        '
        'basiclabel15
        '
        Me.basiclabel15.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel15.Location = New System.Drawing.Point(48, 48)
        Me.basiclabel15.Name = "basiclabel15"
        Me.basiclabel15.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel15.TabIndex = 0
        '
        'basiclabel14
        '
        Me.basiclabel14.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel14.Location = New System.Drawing.Point(24, 48)
        Me.basiclabel14.Name = "basiclabel14"
        Me.basiclabel14.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel14.TabIndex = 0
        '
        'basiclabel13
        '
        Me.basiclabel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel13.Location = New System.Drawing.Point(312, 24)
        Me.basiclabel13.Name = "basiclabel13"
        Me.basiclabel13.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel13.TabIndex = 0
        '
        'basiclabel12
        '
        Me.basiclabel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel12.Location = New System.Drawing.Point(288, 24)
        Me.basiclabel12.Name = "basiclabel12"
        Me.basiclabel12.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel12.TabIndex = 0
        '
        'basiclabel11
        '
        Me.basiclabel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel11.Location = New System.Drawing.Point(264, 24)
        Me.basiclabel11.Name = "basiclabel11"
        Me.basiclabel11.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel11.TabIndex = 0
        '
        'basiclabel10
        '
        Me.basiclabel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel10.Location = New System.Drawing.Point(240, 24)
        Me.basiclabel10.Name = "basiclabel10"
        Me.basiclabel10.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel10.TabIndex = 0
        '
        'basiclabel9
        '
        Me.basiclabel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel9.Location = New System.Drawing.Point(216, 24)
        Me.basiclabel9.Name = "basiclabel9"
        Me.basiclabel9.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel9.TabIndex = 0
        '
        'basiclabel8
        '
        Me.basiclabel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel8.Location = New System.Drawing.Point(192, 24)
        Me.basiclabel8.Name = "basiclabel8"
        Me.basiclabel8.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel8.TabIndex = 0
        '
        'basiclabel7
        '
        Me.basiclabel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel7.Location = New System.Drawing.Point(168, 24)
        Me.basiclabel7.Name = "basiclabel7"
        Me.basiclabel7.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel7.TabIndex = 0
        '
        'basiclabel6
        '
        Me.basiclabel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel6.Location = New System.Drawing.Point(144, 24)
        Me.basiclabel6.Name = "basiclabel6"
        Me.basiclabel6.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel6.TabIndex = 0
        '
        'basiclabel5
        '
        Me.basiclabel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel5.Location = New System.Drawing.Point(120, 24)
        Me.basiclabel5.Name = "basiclabel5"
        Me.basiclabel5.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel5.TabIndex = 0
        '
        'basiclabel4
        '
        Me.basiclabel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel4.Location = New System.Drawing.Point(96, 24)
        Me.basiclabel4.Name = "basiclabel4"
        Me.basiclabel4.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel4.TabIndex = 0
        '
        'basiclabel3
        '
        Me.basiclabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel3.Location = New System.Drawing.Point(72, 24)
        Me.basiclabel3.Name = "basiclabel3"
        Me.basiclabel3.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel3.TabIndex = 0
        '
        'basiclabel2
        '
        Me.basiclabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel2.Location = New System.Drawing.Point(48, 24)
        Me.basiclabel2.Name = "basiclabel2"
        Me.basiclabel2.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel2.TabIndex = 0
        '
        'basiclabel1
        '
        Me.basiclabel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.basiclabel1.Location = New System.Drawing.Point(24, 24)
        Me.basiclabel1.Name = "basiclabel1"
        Me.basiclabel1.Size = New System.Drawing.Size(16, 16)
        Me.basiclabel1.TabIndex = 0
        '
        'customheadpanel
        '
        Me.customheadpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.customheadpanel.Controls.Add(Me.customlabel)
        Me.customheadpanel.DesignCollapsed = False
        Me.customheadpanel.DesignColumn = 0
        Me.customheadpanel.DesignColumnCount = 0
        Me.customheadpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.customheadpanel.DesignIndex = 0
        Me.customheadpanel.DesignRow = 0
        Me.customheadpanel.DesignRowCount = 0
        Me.customheadpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.customheadpanel.Location = New System.Drawing.Point(16, 340)
        Me.customheadpanel.Name = "customheadpanel"
        Me.customheadpanel.RoundedCorners = 0
        Me.customheadpanel.Size = New System.Drawing.Size(348, 36)
        Me.customheadpanel.TabIndex = 2
        '
        'customlabel
        '
        Me.customlabel.AccessibleDescription = "text|3"
        Me.customlabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.customlabel.Location = New System.Drawing.Point(16, 10)
        Me.customlabel.Name = "customlabel"
        Me.customlabel.Size = New System.Drawing.Size(316, 16)
        Me.customlabel.TabIndex = 0
        Me.customlabel.Text = "customlabel"
        Me.customlabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'custommainpanel
        '
        Me.custommainpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.custommainpanel.Controls.Add(Me.clearbutton)
        Me.custommainpanel.Controls.Add(Me.customlabel13)
        Me.custommainpanel.Controls.Add(Me.customlabel12)
        Me.custommainpanel.Controls.Add(Me.customlabel11)
        Me.custommainpanel.Controls.Add(Me.customlabel10)
        Me.custommainpanel.Controls.Add(Me.customlabel9)
        Me.custommainpanel.Controls.Add(Me.customlabel8)
        Me.custommainpanel.Controls.Add(Me.customlabel7)
        Me.custommainpanel.Controls.Add(Me.customlabel6)
        Me.custommainpanel.Controls.Add(Me.customlabel5)
        Me.custommainpanel.Controls.Add(Me.customlabel4)
        Me.custommainpanel.Controls.Add(Me.customlabel3)
        Me.custommainpanel.Controls.Add(Me.customlabel2)
        Me.custommainpanel.Controls.Add(Me.customlabel1)
        Me.custommainpanel.Controls.Add(Me.customlabel26)
        Me.custommainpanel.Controls.Add(Me.customlabel25)
        Me.custommainpanel.Controls.Add(Me.customlabel24)
        Me.custommainpanel.Controls.Add(Me.customlabel23)
        Me.custommainpanel.Controls.Add(Me.customlabel22)
        Me.custommainpanel.Controls.Add(Me.customlabel21)
        Me.custommainpanel.Controls.Add(Me.customlabel20)
        Me.custommainpanel.Controls.Add(Me.customlabel19)
        Me.custommainpanel.Controls.Add(Me.customlabel18)
        Me.custommainpanel.Controls.Add(Me.customlabel17)
        Me.custommainpanel.Controls.Add(Me.customlabel16)
        Me.custommainpanel.Controls.Add(Me.customlabel15)
        Me.custommainpanel.Controls.Add(Me.customlabel14)
        Me.custommainpanel.DesignCollapsed = False
        Me.custommainpanel.DesignColumn = 0
        Me.custommainpanel.DesignColumnCount = 0
        Me.custommainpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.custommainpanel.DesignIndex = 0
        Me.custommainpanel.DesignRow = 0
        Me.custommainpanel.DesignRowCount = 0
        Me.custommainpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.custommainpanel.Location = New System.Drawing.Point(16, 376)
        Me.custommainpanel.Name = "custommainpanel"
        Me.custommainpanel.RoundedCorners = 2
        Me.custommainpanel.Size = New System.Drawing.Size(348, 128)
        Me.custommainpanel.TabIndex = 3
        '
        'clearbutton
        '
        Me.clearbutton.AccessibleDescription = "text|7"
        Me.clearbutton.AllowDoubleClick = False
        Me.clearbutton.AllowEllipsis = False
        Me.clearbutton.AllowRightClick = False
        Me.clearbutton.AllowRightRepeat = False
        Me.clearbutton.CheckBoxStyle = telmevia.SkinButton.SkinCheckBoxStyle.None
        Me.clearbutton.Checked = False
        Me.clearbutton.CheckStatus = telmevia.SkinButton.SkinCheckStatus.None
        Me.clearbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.clearbutton.DisabledImage = Nothing
        Me.clearbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.clearbutton.HoverImage = Nothing
        Me.clearbutton.ImageOff = Nothing
        Me.clearbutton.Index = 0
        Me.clearbutton.Location = New System.Drawing.Point(134, 84)
        Me.clearbutton.Name = "clearbutton"
        Me.clearbutton.PixelAlign = telmevia.SkinButton.SkinPixelAlign.None
        Me.clearbutton.Size = New System.Drawing.Size(80, 28)
        Me.clearbutton.TabIndex = 1
        Me.clearbutton.Text = "clear"
        Me.clearbutton.UseVisualStyleBackColor = False
        '
        'customlabel13
        '
        Me.customlabel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel13.Location = New System.Drawing.Point(312, 24)
        Me.customlabel13.Name = "customlabel13"
        Me.customlabel13.Size = New System.Drawing.Size(16, 16)
        Me.customlabel13.TabIndex = 0
        '
        'customlabel12
        '
        Me.customlabel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel12.Location = New System.Drawing.Point(288, 24)
        Me.customlabel12.Name = "customlabel12"
        Me.customlabel12.Size = New System.Drawing.Size(16, 16)
        Me.customlabel12.TabIndex = 0
        '
        'customlabel11
        '
        Me.customlabel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel11.Location = New System.Drawing.Point(264, 24)
        Me.customlabel11.Name = "customlabel11"
        Me.customlabel11.Size = New System.Drawing.Size(16, 16)
        Me.customlabel11.TabIndex = 0
        '
        'customlabel10
        '
        Me.customlabel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel10.Location = New System.Drawing.Point(240, 24)
        Me.customlabel10.Name = "customlabel10"
        Me.customlabel10.Size = New System.Drawing.Size(16, 16)
        Me.customlabel10.TabIndex = 0
        '
        'customlabel9
        '
        Me.customlabel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel9.Location = New System.Drawing.Point(216, 24)
        Me.customlabel9.Name = "customlabel9"
        Me.customlabel9.Size = New System.Drawing.Size(16, 16)
        Me.customlabel9.TabIndex = 0
        '
        'customlabel8
        '
        Me.customlabel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel8.Location = New System.Drawing.Point(192, 24)
        Me.customlabel8.Name = "customlabel8"
        Me.customlabel8.Size = New System.Drawing.Size(16, 16)
        Me.customlabel8.TabIndex = 0
        '
        'customlabel7
        '
        Me.customlabel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel7.Location = New System.Drawing.Point(168, 24)
        Me.customlabel7.Name = "customlabel7"
        Me.customlabel7.Size = New System.Drawing.Size(16, 16)
        Me.customlabel7.TabIndex = 0
        '
        'customlabel6
        '
        Me.customlabel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel6.Location = New System.Drawing.Point(144, 24)
        Me.customlabel6.Name = "customlabel6"
        Me.customlabel6.Size = New System.Drawing.Size(16, 16)
        Me.customlabel6.TabIndex = 0
        '
        'customlabel5
        '
        Me.customlabel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel5.Location = New System.Drawing.Point(120, 24)
        Me.customlabel5.Name = "customlabel5"
        Me.customlabel5.Size = New System.Drawing.Size(16, 16)
        Me.customlabel5.TabIndex = 0
        '
        'customlabel4
        '
        Me.customlabel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel4.Location = New System.Drawing.Point(96, 24)
        Me.customlabel4.Name = "customlabel4"
        Me.customlabel4.Size = New System.Drawing.Size(16, 16)
        Me.customlabel4.TabIndex = 0
        '
        'customlabel3
        '
        Me.customlabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel3.Location = New System.Drawing.Point(72, 24)
        Me.customlabel3.Name = "customlabel3"
        Me.customlabel3.Size = New System.Drawing.Size(16, 16)
        Me.customlabel3.TabIndex = 0
        '
        'customlabel2
        '
        Me.customlabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel2.Location = New System.Drawing.Point(48, 24)
        Me.customlabel2.Name = "customlabel2"
        Me.customlabel2.Size = New System.Drawing.Size(16, 16)
        Me.customlabel2.TabIndex = 0
        '
        'customlabel1
        '
        Me.customlabel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel1.Location = New System.Drawing.Point(24, 24)
        Me.customlabel1.Name = "customlabel1"
        Me.customlabel1.Size = New System.Drawing.Size(16, 16)
        Me.customlabel1.TabIndex = 0
        '
        'customlabel26
        '
        Me.customlabel26.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel26.Location = New System.Drawing.Point(312, 48)
        Me.customlabel26.Name = "customlabel26"
        Me.customlabel26.Size = New System.Drawing.Size(16, 16)
        Me.customlabel26.TabIndex = 0
        '
        'customlabel25
        '
        Me.customlabel25.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel25.Location = New System.Drawing.Point(288, 48)
        Me.customlabel25.Name = "customlabel25"
        Me.customlabel25.Size = New System.Drawing.Size(16, 16)
        Me.customlabel25.TabIndex = 0
        '
        'customlabel24
        '
        Me.customlabel24.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel24.Location = New System.Drawing.Point(264, 48)
        Me.customlabel24.Name = "customlabel24"
        Me.customlabel24.Size = New System.Drawing.Size(16, 16)
        Me.customlabel24.TabIndex = 0
        '
        'customlabel23
        '
        Me.customlabel23.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel23.Location = New System.Drawing.Point(240, 48)
        Me.customlabel23.Name = "customlabel23"
        Me.customlabel23.Size = New System.Drawing.Size(16, 16)
        Me.customlabel23.TabIndex = 0
        '
        'customlabel22
        '
        Me.customlabel22.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel22.Location = New System.Drawing.Point(216, 48)
        Me.customlabel22.Name = "customlabel22"
        Me.customlabel22.Size = New System.Drawing.Size(16, 16)
        Me.customlabel22.TabIndex = 0
        '
        'customlabel21
        '
        Me.customlabel21.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel21.Location = New System.Drawing.Point(192, 48)
        Me.customlabel21.Name = "customlabel21"
        Me.customlabel21.Size = New System.Drawing.Size(16, 16)
        Me.customlabel21.TabIndex = 0
        '
        'customlabel20
        '
        Me.customlabel20.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel20.Location = New System.Drawing.Point(168, 48)
        Me.customlabel20.Name = "customlabel20"
        Me.customlabel20.Size = New System.Drawing.Size(16, 16)
        Me.customlabel20.TabIndex = 0
        '
        'customlabel19
        '
        Me.customlabel19.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel19.Location = New System.Drawing.Point(144, 48)
        Me.customlabel19.Name = "customlabel19"
        Me.customlabel19.Size = New System.Drawing.Size(16, 16)
        Me.customlabel19.TabIndex = 0
        '
        'customlabel18
        '
        Me.customlabel18.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel18.Location = New System.Drawing.Point(120, 48)
        Me.customlabel18.Name = "customlabel18"
        Me.customlabel18.Size = New System.Drawing.Size(16, 16)
        Me.customlabel18.TabIndex = 0
        '
        'customlabel17
        '
        Me.customlabel17.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel17.Location = New System.Drawing.Point(96, 48)
        Me.customlabel17.Name = "customlabel17"
        Me.customlabel17.Size = New System.Drawing.Size(16, 16)
        Me.customlabel17.TabIndex = 0
        '
        'customlabel16
        '
        Me.customlabel16.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel16.Location = New System.Drawing.Point(72, 48)
        Me.customlabel16.Name = "customlabel16"
        Me.customlabel16.Size = New System.Drawing.Size(16, 16)
        Me.customlabel16.TabIndex = 0
        '
        'customlabel15
        '
        Me.customlabel15.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel15.Location = New System.Drawing.Point(48, 48)
        Me.customlabel15.Name = "customlabel15"
        Me.customlabel15.Size = New System.Drawing.Size(16, 16)
        Me.customlabel15.TabIndex = 0
        '
        'customlabel14
        '
        Me.customlabel14.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.customlabel14.Location = New System.Drawing.Point(24, 48)
        Me.customlabel14.Name = "customlabel14"
        Me.customlabel14.Size = New System.Drawing.Size(16, 16)
        Me.customlabel14.TabIndex = 0
        '
        'fColorDialog
        '
        Me.AcceptButton = Me.confirmbutton
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.CancelButton = Me.leavebutton
        Me.ClientSize = New System.Drawing.Size(744, 564)
        Me.Controls.Add(Me.custommainpanel)
        Me.Controls.Add(Me.customheadpanel)
        Me.Controls.Add(Me.basicmainpanel)
        Me.Controls.Add(Me.basicheadpanel)
        Me.Controls.Add(Me.samplemainpanel)
        Me.Controls.Add(Me.sampleheadpanel)
        Me.Controls.Add(Me.rgbmainpanel)
        Me.Controls.Add(Me.rgbheadpanel)
        Me.Controls.Add(Me.confirmbutton)
        Me.Controls.Add(Me.leavebutton)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fColorDialog"
        Me.ShowInTaskbar = False
        Me.SkinText = "|1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fColorDialog"
        CType(Me.rspinedit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.rgbheadpanel.ResumeLayout(False)
        Me.rgbmainpanel.ResumeLayout(False)
        Me.sampleheadpanel.ResumeLayout(False)
        Me.samplemainpanel.ResumeLayout(False)
        CType(Me.bspinedit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gspinedit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.basicheadpanel.ResumeLayout(False)
        Me.basicmainpanel.ResumeLayout(False)
        Me.customheadpanel.ResumeLayout(False)
        Me.custommainpanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
