Partial Class fChart
    Inherits telmevia.fSkin

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.fromdateedit = New telmevia.SkinDateEdit()
        Me.fromlabel = New System.Windows.Forms.Label()
        Me.dividecombo = New telmevia.SkinComboBox()
        Me.dividelabel = New System.Windows.Forms.Label()
        Me.typelabel = New System.Windows.Forms.Label()
        Me.typecombo = New telmevia.SkinComboBox()
        Me.relativecheckbox = New telmevia.SkinCheckBox()
        Me.printbutton = New telmevia.SkinButton()
        Me.pointscheckbox = New telmevia.SkinCheckBox()
        Me.loadingimage = New System.Windows.Forms.PictureBox()
        Me.colorlabel = New System.Windows.Forms.Label()
        Me.schemecombo = New telmevia.SkinComboBox()
        Me.mainchartcontrol = New DevExpress.XtraCharts.ChartControl()
        Me.separatecheckbox = New telmevia.SkinCheckBox()
        Me.indexcombo = New telmevia.SkinComboBox()
        Me.checkbox3D = New telmevia.SkinCheckBox()
        Me.axislabel = New System.Windows.Forms.Label()
        Me.axiscombo = New telmevia.SkinComboBox()
        Me.tolabel = New System.Windows.Forms.Label()
        Me.todateedit = New telmevia.SkinDateEdit()
        Me.exportbutton = New telmevia.SkinButton()
        Me.serieslabel = New System.Windows.Forms.Label()
        Me.namebutton = New telmevia.SkinButton()
        Me.chartlabel = New System.Windows.Forms.Label()
        Me.resettimer = New System.Windows.Forms.Timer(Me.components)
        Me.chartsavedialog = New System.Windows.Forms.SaveFileDialog()
        Me.totalcheckbox = New telmevia.SkinCheckBox()
        Me.fromtimeedit = New telmevia.SkinTimeEdit()
        Me.totimeedit = New telmevia.SkinTimeEdit()
        Me.searchbutton = New telmevia.SkinButton()
        Me.datacheckbox = New telmevia.SkinCheckBox()
        Me.databutton = New telmevia.SkinButton()
        Me.nodatatext = New lanradex.MessageTextBox()
        Me.savebutton = New telmevia.SkinButton()
        Me.managebutton = New telmevia.SkinButton()
        Me.profilecombo = New telmevia.SkinComboBox()
        Me.timeheadpanel = New lanradex.CoreFixPanel()
        Me.timemainpanel = New lanradex.CoreFixPanel()
        Me.dataheadpanel = New lanradex.CoreFixPanel()
        Me.datalabel = New System.Windows.Forms.Label()
        Me.datamainpanel = New lanradex.CoreFixPanel()
        Me.colorheadpanel = New lanradex.CoreFixPanel()
        Me.colormainpanel = New lanradex.CoreFixPanel()
        Me.optionsmainpanel = New lanradex.CoreFixPanel()
        Me.optionsheadpanel = New lanradex.CoreFixPanel()
        Me.optionslabel = New System.Windows.Forms.Label()
        CType(Me.fromdateedit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fromdateedit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dividecombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.typecombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.loadingimage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.schemecombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mainchartcontrol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.indexcombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.axiscombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.todateedit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.todateedit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fromtimeedit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.totimeedit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.profilecombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.timeheadpanel.SuspendLayout()
        Me.timemainpanel.SuspendLayout()
        Me.dataheadpanel.SuspendLayout()
        Me.datamainpanel.SuspendLayout()
        Me.colorheadpanel.SuspendLayout()
        Me.colormainpanel.SuspendLayout()
        Me.optionsmainpanel.SuspendLayout()
        Me.optionsheadpanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'fromdateedit
        '
        Me.fromdateedit.EditValue = New Date(2017, 9, 5, 0, 0, 0, 0)
        Me.fromdateedit.Location = New System.Drawing.Point(16, 16)
        Me.fromdateedit.Name = "fromdateedit"
        Me.fromdateedit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.fromdateedit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.fromdateedit.Properties.Appearance.Options.UseBackColor = True
        Me.fromdateedit.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.fromdateedit.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.fromdateedit.Properties.AutoHeight = False
        Me.fromdateedit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.fromdateedit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.fromdateedit.Properties.MaxValue = New Date(4000, 12, 31, 0, 0, 0, 0)
        Me.fromdateedit.Properties.MinValue = New Date(CHARTPRESSWIDTH, 1, 1, 0, 0, 0, 0)
        Me.fromdateedit.Properties.ShowPopupShadow = False
        Me.fromdateedit.Size = New System.Drawing.Size(100, 24)
        Me.fromdateedit.TabIndex = 0
        Me.fromdateedit.WatchedMultiSelect = False
        '
        'fromlabel
        '
        Me.fromlabel.AccessibleDescription = "text|3"
        Me.fromlabel.Location = New System.Drawing.Point(16, 10)
        Me.fromlabel.Name = "fromlabel"
        Me.fromlabel.Size = New System.Drawing.Size(100, 16)
        Me.fromlabel.TabIndex = 0
        Me.fromlabel.Text = "fromlabel"
        Me.fromlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dividecombo
        '
        Me.dividecombo.Location = New System.Drawing.Point(88, 16)
        Me.dividecombo.Name = "dividecombo"
        Me.dividecombo.Properties.AccessibleDescription = "combo|10"
        Me.dividecombo.Properties.AllowFocused = False
        Me.dividecombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.dividecombo.Properties.Appearance.Options.UseBackColor = True
        Me.dividecombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.dividecombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.dividecombo.Properties.AutoHeight = False
        Me.dividecombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dividecombo.Separator = ""
        Me.dividecombo.Size = New System.Drawing.Size(140, 24)
        Me.dividecombo.TabIndex = 1
        '
        'dividelabel
        '
        Me.dividelabel.AccessibleDescription = "text|5"
        Me.dividelabel.Location = New System.Drawing.Point(16, 20)
        Me.dividelabel.Name = "dividelabel"
        Me.dividelabel.Size = New System.Drawing.Size(72, 16)
        Me.dividelabel.TabIndex = 0
        Me.dividelabel.Text = "divide"
        '
        'typelabel
        '
        Me.typelabel.AccessibleDescription = "text|6"
        Me.typelabel.Location = New System.Drawing.Point(16, 60)
        Me.typelabel.Name = "typelabel"
        Me.typelabel.Size = New System.Drawing.Size(72, 16)
        Me.typelabel.TabIndex = 2
        Me.typelabel.Text = "type"
        '
        'typecombo
        '
        Me.typecombo.Location = New System.Drawing.Point(88, 56)
        Me.typecombo.Name = "typecombo"
        Me.typecombo.Properties.AccessibleDescription = "combo|11"
        Me.typecombo.Properties.AllowFocused = False
        Me.typecombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.typecombo.Properties.Appearance.Options.UseBackColor = True
        Me.typecombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.typecombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.typecombo.Properties.AutoHeight = False
        Me.typecombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.typecombo.Separator = ""
        Me.typecombo.Size = New System.Drawing.Size(140, 24)
        Me.typecombo.TabIndex = 3
        '
        'relativecheckbox
        '
        Me.relativecheckbox.AccessibleDescription = "text|20"
        Me.relativecheckbox.Location = New System.Drawing.Point(16, 16)
        Me.relativecheckbox.Name = "relativecheckbox"
        Me.relativecheckbox.Size = New System.Drawing.Size(140, 16)
        Me.relativecheckbox.TabIndex = 0
        Me.relativecheckbox.Text = "relativecheckbox"
        Me.relativecheckbox.UseVisualStyleBackColor = True
        '
        'printbutton
        '
        Me.printbutton.AccessibleDescription = "text|30"
        Me.printbutton.AllowDoubleClick = False
        Me.printbutton.AllowEllipsis = False
        Me.printbutton.AllowRightClick = False
        Me.printbutton.AllowRightRepeat = False
        Me.printbutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.printbutton.CheckBoxStyle = telmevia.CheckBoxStyle.Regular
        Me.printbutton.Checked = False
        Me.printbutton.CheckStatus = telmevia.CheckStatus.Unchecked
        Me.printbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.printbutton.DisabledImage = Nothing
        Me.printbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.printbutton.HoverImage = Nothing
        Me.printbutton.ImageOff = Nothing
        Me.printbutton.Index = 0
        Me.printbutton.Location = New System.Drawing.Point(1068, 88)
        Me.printbutton.Name = "printbutton"
        Me.printbutton.PixelAlign = telmevia.PixelAlignmentStyle.Bottom
        Me.printbutton.Size = New System.Drawing.Size(80, 28)
        Me.printbutton.TabIndex = 14
        Me.printbutton.Text = "print"
        Me.printbutton.UseVisualStyleBackColor = False
        '
        'pointscheckbox
        '
        Me.pointscheckbox.AccessibleDescription = "text|21"
        Me.pointscheckbox.Location = New System.Drawing.Point(16, 44)
        Me.pointscheckbox.Name = "pointscheckbox"
        Me.pointscheckbox.Size = New System.Drawing.Size(188, 16)
        Me.pointscheckbox.TabIndex = 1
        Me.pointscheckbox.Text = "pointscheckbox"
        Me.pointscheckbox.UseVisualStyleBackColor = True
        '
        'loadingimage
        '
        Me.loadingimage.Image = My.Resources.Resources.loading
        Me.loadingimage.Location = New System.Drawing.Point(20, 648)
        Me.loadingimage.Name = "loadingimage"
        Me.loadingimage.Size = New System.Drawing.Size(60, 60)
        Me.loadingimage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.loadingimage.TabIndex = 28
        Me.loadingimage.TabStop = False
        Me.loadingimage.Visible = False
        '
        'colorlabel
        '
        Me.colorlabel.AccessibleDescription = "text|8"
        Me.colorlabel.Location = New System.Drawing.Point(16, 10)
        Me.colorlabel.Name = "colorlabel"
        Me.colorlabel.Size = New System.Drawing.Size(140, 16)
        Me.colorlabel.TabIndex = 0
        Me.colorlabel.Text = "colorlabel"
        Me.colorlabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'schemecombo
        '
        Me.schemecombo.Location = New System.Drawing.Point(16, 16)
        Me.schemecombo.Name = "schemecombo"
        Me.schemecombo.Properties.AccessibleDescription = "combo|14"
        Me.schemecombo.Properties.AllowFocused = False
        Me.schemecombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.schemecombo.Properties.Appearance.Options.UseBackColor = True
        Me.schemecombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.schemecombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.schemecombo.Properties.AutoHeight = False
        Me.schemecombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.schemecombo.Separator = ""
        Me.schemecombo.Size = New System.Drawing.Size(140, 24)
        Me.schemecombo.TabIndex = 0
        '
        'mainchartcontrol
        '
        Me.mainchartcontrol.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mainchartcontrol.BorderOptions.Visibility = DevExpress.Utils.DefaultBoolean.[False]
        Me.mainchartcontrol.DataBindings = Nothing
        Me.mainchartcontrol.Legend.Name = "Default Legend"
        Me.mainchartcontrol.Location = New System.Drawing.Point(4, 184)
        Me.mainchartcontrol.Name = "mainchartcontrol"
        Me.mainchartcontrol.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.mainchartcontrol.Size = New System.Drawing.Size(1180, 540)
        Me.mainchartcontrol.TabIndex = 100
        Me.mainchartcontrol.Visible = False
        '
        'separatecheckbox
        '
        Me.separatecheckbox.AccessibleDescription = "text|22"
        Me.separatecheckbox.Location = New System.Drawing.Point(16, 72)
        Me.separatecheckbox.Name = "separatecheckbox"
        Me.separatecheckbox.Size = New System.Drawing.Size(188, 16)
        Me.separatecheckbox.TabIndex = 2
        Me.separatecheckbox.Text = "separatecheckbox"
        Me.separatecheckbox.UseVisualStyleBackColor = True
        '
        'indexcombo
        '
        Me.indexcombo.Location = New System.Drawing.Point(76, 52)
        Me.indexcombo.Name = "indexcombo"
        Me.indexcombo.Properties.AllowFocused = False
        Me.indexcombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.indexcombo.Properties.Appearance.Options.UseBackColor = True
        Me.indexcombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.indexcombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.indexcombo.Properties.AutoHeight = False
        Me.indexcombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.indexcombo.Separator = ""
        Me.indexcombo.Size = New System.Drawing.Size(80, 24)
        Me.indexcombo.TabIndex = 1
        '
        'checkbox3D
        '
        Me.checkbox3D.Location = New System.Drawing.Point(168, 16)
        Me.checkbox3D.Name = "checkbox3D"
        Me.checkbox3D.Size = New System.Drawing.Size(48, 16)
        Me.checkbox3D.TabIndex = 4
        Me.checkbox3D.Text = "3D"
        Me.checkbox3D.UseVisualStyleBackColor = True
        '
        'axislabel
        '
        Me.axislabel.AccessibleDescription = "text|7"
        Me.axislabel.Location = New System.Drawing.Point(16, 100)
        Me.axislabel.Name = "axislabel"
        Me.axislabel.Size = New System.Drawing.Size(72, 16)
        Me.axislabel.TabIndex = 4
        Me.axislabel.Text = "axis"
        '
        'axiscombo
        '
        Me.axiscombo.Location = New System.Drawing.Point(88, 96)
        Me.axiscombo.Name = "axiscombo"
        Me.axiscombo.Properties.AccessibleDescription = "combo|12"
        Me.axiscombo.Properties.AllowFocused = False
        Me.axiscombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.axiscombo.Properties.Appearance.Options.UseBackColor = True
        Me.axiscombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.axiscombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.axiscombo.Properties.AutoHeight = False
        Me.axiscombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.axiscombo.Separator = ""
        Me.axiscombo.Size = New System.Drawing.Size(140, 24)
        Me.axiscombo.TabIndex = 5
        '
        'tolabel
        '
        Me.tolabel.AccessibleDescription = "text|4"
        Me.tolabel.Location = New System.Drawing.Point(132, 10)
        Me.tolabel.Name = "tolabel"
        Me.tolabel.Size = New System.Drawing.Size(100, 16)
        Me.tolabel.TabIndex = 1
        Me.tolabel.Text = "tolabel"
        Me.tolabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'todateedit
        '
        Me.todateedit.EditValue = New Date(2017, 9, 6, 0, 0, 0, 0)
        Me.todateedit.Location = New System.Drawing.Point(132, 16)
        Me.todateedit.Name = "todateedit"
        Me.todateedit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.todateedit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.todateedit.Properties.Appearance.Options.UseBackColor = True
        Me.todateedit.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.todateedit.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.todateedit.Properties.AutoHeight = False
        Me.todateedit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.todateedit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.todateedit.Properties.MaxValue = New Date(4000, 12, 31, 0, 0, 0, 0)
        Me.todateedit.Properties.MinValue = New Date(CHARTPRESSWIDTH, 1, 1, 0, 0, 0, 0)
        Me.todateedit.Properties.ShowPopupShadow = False
        Me.todateedit.Size = New System.Drawing.Size(100, 24)
        Me.todateedit.TabIndex = 2
        Me.todateedit.WatchedMultiSelect = False
        '
        'exportbutton
        '
        Me.exportbutton.AccessibleDescription = "text|31"
        Me.exportbutton.AllowDoubleClick = False
        Me.exportbutton.AllowEllipsis = False
        Me.exportbutton.AllowRightClick = False
        Me.exportbutton.AllowRightRepeat = False
        Me.exportbutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.exportbutton.CheckBoxStyle = telmevia.CheckBoxStyle.Regular
        Me.exportbutton.Checked = False
        Me.exportbutton.CheckStatus = telmevia.CheckStatus.Unchecked
        Me.exportbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.exportbutton.DisabledImage = Nothing
        Me.exportbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.exportbutton.HoverImage = Nothing
        Me.exportbutton.ImageOff = Nothing
        Me.exportbutton.Index = 0
        Me.exportbutton.Location = New System.Drawing.Point(976, 88)
        Me.exportbutton.Name = "exportbutton"
        Me.exportbutton.PixelAlign = telmevia.PixelAlignmentStyle.Bottom
        Me.exportbutton.Size = New System.Drawing.Size(80, 28)
        Me.exportbutton.TabIndex = 13
        Me.exportbutton.Text = "export"
        Me.exportbutton.UseVisualStyleBackColor = False
        '
        'serieslabel
        '
        Me.serieslabel.AutoSize = True
        Me.serieslabel.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.serieslabel.Location = New System.Drawing.Point(992, 160)
        Me.serieslabel.Name = "serieslabel"
        Me.serieslabel.Size = New System.Drawing.Size(36, MAXSOURCESCHART)
        Me.serieslabel.TabIndex = 101
        Me.serieslabel.Text = "series"
        Me.serieslabel.Visible = False
        '
        'namebutton
        '
        Me.namebutton.AccessibleDescription = "text|32"
        Me.namebutton.AllowDoubleClick = False
        Me.namebutton.AllowEllipsis = False
        Me.namebutton.AllowRightClick = False
        Me.namebutton.AllowRightRepeat = False
        Me.namebutton.CheckBoxStyle = telmevia.CheckBoxStyle.Regular
        Me.namebutton.Checked = False
        Me.namebutton.CheckStatus = telmevia.CheckStatus.Unchecked
        Me.namebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.namebutton.DisabledImage = Nothing
        Me.namebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.namebutton.HoverImage = Nothing
        Me.namebutton.ImageOff = Nothing
        Me.namebutton.Index = 0
        Me.namebutton.Location = New System.Drawing.Point(76, 92)
        Me.namebutton.Name = "namebutton"
        Me.namebutton.PixelAlign = telmevia.PixelAlignmentStyle.Bottom
        Me.namebutton.Size = New System.Drawing.Size(80, 28)
        Me.namebutton.TabIndex = 2
        Me.namebutton.Text = "name"
        Me.namebutton.UseVisualStyleBackColor = False
        '
        'chartlabel
        '
        Me.chartlabel.AutoSize = True
        Me.chartlabel.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        Me.chartlabel.Location = New System.Drawing.Point(944, 160)
        Me.chartlabel.Name = "chartlabel"
        Me.chartlabel.Size = New System.Drawing.Size(42, 20)
        Me.chartlabel.TabIndex = 102
        Me.chartlabel.Text = "chart"
        Me.chartlabel.Visible = False
        '
        'resettimer
        '
        Me.resettimer.Interval = 10
        '
        'totalcheckbox
        '
        Me.totalcheckbox.AccessibleDescription = "text|23"
        Me.totalcheckbox.Location = New System.Drawing.Point(16, 100)
        Me.totalcheckbox.Name = "totalcheckbox"
        Me.totalcheckbox.Size = New System.Drawing.Size(188, 16)
        Me.totalcheckbox.TabIndex = 3
        Me.totalcheckbox.Text = "totalcheckbox"
        Me.totalcheckbox.UseVisualStyleBackColor = True
        '
        'fromtimeedit
        '
        Me.fromtimeedit.EditValue = New Date(2017, 9, 5, 0, 0, 0, 0)
        Me.fromtimeedit.Location = New System.Drawing.Point(16, 56)
        Me.fromtimeedit.Name = "fromtimeedit"
        Me.fromtimeedit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.fromtimeedit.Properties.Appearance.Options.UseBackColor = True
        Me.fromtimeedit.Properties.AutoHeight = False
        Me.fromtimeedit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.fromtimeedit.Size = New System.Drawing.Size(100, 24)
        Me.fromtimeedit.TabIndex = 1
        '
        'totimeedit
        '
        Me.totimeedit.EditValue = New Date(2017, 9, 5, 0, 0, 0, 0)
        Me.totimeedit.Location = New System.Drawing.Point(132, 56)
        Me.totimeedit.Name = "totimeedit"
        Me.totimeedit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.totimeedit.Properties.Appearance.Options.UseBackColor = True
        Me.totimeedit.Properties.AutoHeight = False
        Me.totimeedit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.totimeedit.Size = New System.Drawing.Size(100, 24)
        Me.totimeedit.TabIndex = 3
        '
        'searchbutton
        '
        Me.searchbutton.AccessibleDescription = "text|33"
        Me.searchbutton.AllowDoubleClick = False
        Me.searchbutton.AllowEllipsis = False
        Me.searchbutton.AllowRightClick = False
        Me.searchbutton.AllowRightRepeat = False
        Me.searchbutton.CheckBoxStyle = telmevia.CheckBoxStyle.Regular
        Me.searchbutton.Checked = False
        Me.searchbutton.CheckStatus = telmevia.CheckStatus.Unchecked
        Me.searchbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.searchbutton.DisabledImage = Nothing
        Me.searchbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.searchbutton.HoverImage = Nothing
        Me.searchbutton.ImageOff = Nothing
        Me.searchbutton.Index = 0
        Me.searchbutton.Location = New System.Drawing.Point(84, 96)
        Me.searchbutton.Name = "searchbutton"
        Me.searchbutton.PixelAlign = telmevia.PixelAlignmentStyle.Bottom
        Me.searchbutton.Size = New System.Drawing.Size(80, 28)
        Me.searchbutton.TabIndex = 10
        Me.searchbutton.Text = "search"
        Me.searchbutton.UseVisualStyleBackColor = False
        '
        'datacheckbox
        '
        Me.datacheckbox.AccessibleDescription = "text|25"
        Me.datacheckbox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.datacheckbox.Location = New System.Drawing.Point(976, 132)
        Me.datacheckbox.Name = "datacheckbox"
        Me.datacheckbox.Size = New System.Drawing.Size(140, 16)
        Me.datacheckbox.TabIndex = MAXSOURCESCHART
        Me.datacheckbox.Text = "datacheckbox"
        Me.datacheckbox.UseVisualStyleBackColor = True
        '
        'databutton
        '
        Me.databutton.AllowDoubleClick = False
        Me.databutton.AllowEllipsis = False
        Me.databutton.AllowRightClick = False
        Me.databutton.AllowRightRepeat = False
        Me.databutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.databutton.CheckBoxStyle = telmevia.CheckBoxStyle.Regular
        Me.databutton.Checked = False
        Me.databutton.CheckStatus = telmevia.CheckStatus.Unchecked
        Me.databutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.databutton.DisabledImage = Nothing
        Me.databutton.Enabled = False
        Me.databutton.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.databutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.databutton.HoverImage = Nothing
        Me.databutton.ImageOff = Nothing
        Me.databutton.Index = 0
        Me.databutton.Location = New System.Drawing.Point(1120, 128)
        Me.databutton.Name = "databutton"
        Me.databutton.PixelAlign = telmevia.PixelAlignmentStyle.Bottom
        Me.databutton.Size = New System.Drawing.Size(28, 24)
        Me.databutton.TabIndex = 16
        Me.databutton.Text = "..."
        Me.databutton.UseVisualStyleBackColor = False
        '
        'nodatatext
        '
        Me.nodatatext.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.nodatatext.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.nodatatext.Location = New System.Drawing.Point(8, 188)
        Me.nodatatext.Name = "nodatatext"
        Me.nodatatext.Size = New System.Drawing.Size(104, 24)
        Me.nodatatext.Style = lanradex.MessageType.Title
        Me.nodatatext.TabIndex = 0
        Me.nodatatext.Visible = False
        '
        'savebutton
        '
        Me.savebutton.AccessibleDescription = "text|34"
        Me.savebutton.AllowDoubleClick = False
        Me.savebutton.AllowEllipsis = False
        Me.savebutton.AllowRightClick = False
        Me.savebutton.AllowRightRepeat = False
        Me.savebutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.savebutton.CheckBoxStyle = telmevia.CheckBoxStyle.Regular
        Me.savebutton.Checked = False
        Me.savebutton.CheckStatus = telmevia.CheckStatus.Unchecked
        Me.savebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.savebutton.DisabledImage = Nothing
        Me.savebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.savebutton.HoverImage = Nothing
        Me.savebutton.ImageOff = Nothing
        Me.savebutton.Index = 0
        Me.savebutton.Location = New System.Drawing.Point(1068, 48)
        Me.savebutton.Name = "savebutton"
        Me.savebutton.PixelAlign = telmevia.PixelAlignmentStyle.Bottom
        Me.savebutton.Size = New System.Drawing.Size(80, 28)
        Me.savebutton.TabIndex = 12
        Me.savebutton.Text = "save"
        Me.savebutton.UseVisualStyleBackColor = False
        '
        'managebutton
        '
        Me.managebutton.AccessibleDescription = "text|35"
        Me.managebutton.AllowDoubleClick = False
        Me.managebutton.AllowEllipsis = False
        Me.managebutton.AllowRightClick = False
        Me.managebutton.AllowRightRepeat = False
        Me.managebutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.managebutton.CheckBoxStyle = telmevia.CheckBoxStyle.Regular
        Me.managebutton.Checked = False
        Me.managebutton.CheckStatus = telmevia.CheckStatus.Unchecked
        Me.managebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.managebutton.DisabledImage = Nothing
        Me.managebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.managebutton.HoverImage = Nothing
        Me.managebutton.ImageOff = Nothing
        Me.managebutton.Index = 0
        Me.managebutton.Location = New System.Drawing.Point(976, 48)
        Me.managebutton.Name = "managebutton"
        Me.managebutton.PixelAlign = telmevia.PixelAlignmentStyle.Bottom
        Me.managebutton.Size = New System.Drawing.Size(80, 28)
        Me.managebutton.TabIndex = 11
        Me.managebutton.Text = "manage"
        Me.managebutton.UseVisualStyleBackColor = False
        '
        'profilecombo
        '
        Me.profilecombo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.profilecombo.Location = New System.Drawing.Point(952, 8)
        Me.profilecombo.Name = "profilecombo"
        Me.profilecombo.Properties.AllowFocused = False
        Me.profilecombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.profilecombo.Properties.Appearance.Options.UseBackColor = True
        Me.profilecombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.profilecombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.profilecombo.Properties.AutoHeight = False
        Me.profilecombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.profilecombo.Separator = ""
        Me.profilecombo.Size = New System.Drawing.Size(220, 24)
        Me.profilecombo.TabIndex = 10
        '
        'timeheadpanel
        '
        Me.timeheadpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.timeheadpanel.Controls.Add(Me.fromlabel)
        Me.timeheadpanel.Controls.Add(Me.tolabel)
        Me.timeheadpanel.DesignCollapsed = False
        Me.timeheadpanel.DesignColumn = 0
        Me.timeheadpanel.DesignColumnCount = 0
        Me.timeheadpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.timeheadpanel.DesignIndex = 0
        Me.timeheadpanel.DesignRow = 0
        Me.timeheadpanel.DesignRowCount = 0
        Me.timeheadpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.timeheadpanel.Location = New System.Drawing.Point(16, 4)
        Me.timeheadpanel.Name = "timeheadpanel"
        Me.timeheadpanel.RoundedCorners = telmevia.PanelStyle.TopLeft
        Me.timeheadpanel.Size = New System.Drawing.Size(248, 36)
        Me.timeheadpanel.TabIndex = 0
        '
        'timemainpanel
        '
        Me.timemainpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.timemainpanel.Controls.Add(Me.fromdateedit)
        Me.timemainpanel.Controls.Add(Me.searchbutton)
        Me.timemainpanel.Controls.Add(Me.totimeedit)
        Me.timemainpanel.Controls.Add(Me.fromtimeedit)
        Me.timemainpanel.Controls.Add(Me.todateedit)
        Me.timemainpanel.DesignCollapsed = False
        Me.timemainpanel.DesignColumn = 0
        Me.timemainpanel.DesignColumnCount = 0
        Me.timemainpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.timemainpanel.DesignIndex = 0
        Me.timemainpanel.DesignRow = 0
        Me.timemainpanel.DesignRowCount = 0
        Me.timemainpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.timemainpanel.Location = New System.Drawing.Point(16, 40)
        Me.timemainpanel.Name = "timemainpanel"
        Me.timemainpanel.RoundedCorners = telmevia.PanelStyle.BottomLeft
        Me.timemainpanel.Size = New System.Drawing.Size(248, 136)
        Me.timemainpanel.TabIndex = 1
        '
        'dataheadpanel
        '
        Me.dataheadpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.dataheadpanel.Controls.Add(Me.datalabel)
        Me.dataheadpanel.DesignCollapsed = False
        Me.dataheadpanel.DesignColumn = 0
        Me.dataheadpanel.DesignColumnCount = 0
        Me.dataheadpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.dataheadpanel.DesignIndex = 0
        Me.dataheadpanel.DesignRow = 0
        Me.dataheadpanel.DesignRowCount = 0
        Me.dataheadpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.dataheadpanel.Location = New System.Drawing.Point(276, 4)
        Me.dataheadpanel.Name = "dataheadpanel"
        Me.dataheadpanel.RoundedCorners = telmevia.PanelStyle.TopLeft
        Me.dataheadpanel.Size = New System.Drawing.Size(244, 36)
        Me.dataheadpanel.TabIndex = 2
        '
        'datalabel
        '
        Me.datalabel.AccessibleDescription = "text|36"
        Me.datalabel.Location = New System.Drawing.Point(16, 10)
        Me.datalabel.Name = "datalabel"
        Me.datalabel.Size = New System.Drawing.Size(212, 16)
        Me.datalabel.TabIndex = 0
        Me.datalabel.Text = "datalabel"
        Me.datalabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'datamainpanel
        '
        Me.datamainpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.datamainpanel.Controls.Add(Me.typelabel)
        Me.datamainpanel.Controls.Add(Me.dividecombo)
        Me.datamainpanel.Controls.Add(Me.axislabel)
        Me.datamainpanel.Controls.Add(Me.dividelabel)
        Me.datamainpanel.Controls.Add(Me.typecombo)
        Me.datamainpanel.Controls.Add(Me.axiscombo)
        Me.datamainpanel.DesignCollapsed = False
        Me.datamainpanel.DesignColumn = 0
        Me.datamainpanel.DesignColumnCount = 0
        Me.datamainpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.datamainpanel.DesignIndex = 0
        Me.datamainpanel.DesignRow = 0
        Me.datamainpanel.DesignRowCount = 0
        Me.datamainpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.datamainpanel.Location = New System.Drawing.Point(276, 40)
        Me.datamainpanel.Name = "datamainpanel"
        Me.datamainpanel.RoundedCorners = telmevia.PanelStyle.BottomLeft
        Me.datamainpanel.Size = New System.Drawing.Size(244, 136)
        Me.datamainpanel.TabIndex = 3
        '
        'colorheadpanel
        '
        Me.colorheadpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.colorheadpanel.Controls.Add(Me.colorlabel)
        Me.colorheadpanel.DesignCollapsed = False
        Me.colorheadpanel.DesignColumn = 0
        Me.colorheadpanel.DesignColumnCount = 0
        Me.colorheadpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.colorheadpanel.DesignIndex = 0
        Me.colorheadpanel.DesignRow = 0
        Me.colorheadpanel.DesignRowCount = 0
        Me.colorheadpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.colorheadpanel.Location = New System.Drawing.Point(532, 4)
        Me.colorheadpanel.Name = "colorheadpanel"
        Me.colorheadpanel.RoundedCorners = telmevia.PanelStyle.TopLeft
        Me.colorheadpanel.Size = New System.Drawing.Size(172, 36)
        Me.colorheadpanel.TabIndex = 4
        '
        'colormainpanel
        '
        Me.colormainpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.colormainpanel.Controls.Add(Me.schemecombo)
        Me.colormainpanel.Controls.Add(Me.indexcombo)
        Me.colormainpanel.Controls.Add(Me.namebutton)
        Me.colormainpanel.DesignCollapsed = False
        Me.colormainpanel.DesignColumn = 0
        Me.colormainpanel.DesignColumnCount = 0
        Me.colormainpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.colormainpanel.DesignIndex = 0
        Me.colormainpanel.DesignRow = 0
        Me.colormainpanel.DesignRowCount = 0
        Me.colormainpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.colormainpanel.Location = New System.Drawing.Point(532, 40)
        Me.colormainpanel.Name = "colormainpanel"
        Me.colormainpanel.RoundedCorners = telmevia.PanelStyle.BottomLeft
        Me.colormainpanel.Size = New System.Drawing.Size(172, 136)
        Me.colormainpanel.TabIndex = 5
        '
        'optionsmainpanel
        '
        Me.optionsmainpanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optionsmainpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.optionsmainpanel.Controls.Add(Me.relativecheckbox)
        Me.optionsmainpanel.Controls.Add(Me.totalcheckbox)
        Me.optionsmainpanel.Controls.Add(Me.pointscheckbox)
        Me.optionsmainpanel.Controls.Add(Me.checkbox3D)
        Me.optionsmainpanel.Controls.Add(Me.separatecheckbox)
        Me.optionsmainpanel.DesignCollapsed = False
        Me.optionsmainpanel.DesignColumn = 0
        Me.optionsmainpanel.DesignColumnCount = 0
        Me.optionsmainpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.optionsmainpanel.DesignIndex = 0
        Me.optionsmainpanel.DesignRow = 0
        Me.optionsmainpanel.DesignRowCount = 0
        Me.optionsmainpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.optionsmainpanel.Location = New System.Drawing.Point(716, 40)
        Me.optionsmainpanel.Name = "optionsmainpanel"
        Me.optionsmainpanel.RoundedCorners = telmevia.PanelStyle.BottomLeft
        Me.optionsmainpanel.Size = New System.Drawing.Size(220, 136)
        Me.optionsmainpanel.TabIndex = 7
        '
        'optionsheadpanel
        '
        Me.optionsheadpanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optionsheadpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.optionsheadpanel.Controls.Add(Me.optionslabel)
        Me.optionsheadpanel.DesignCollapsed = False
        Me.optionsheadpanel.DesignColumn = 0
        Me.optionsheadpanel.DesignColumnCount = 0
        Me.optionsheadpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.optionsheadpanel.DesignIndex = 0
        Me.optionsheadpanel.DesignRow = 0
        Me.optionsheadpanel.DesignRowCount = 0
        Me.optionsheadpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.optionsheadpanel.Location = New System.Drawing.Point(716, 4)
        Me.optionsheadpanel.Name = "optionsheadpanel"
        Me.optionsheadpanel.RoundedCorners = telmevia.PanelStyle.TopLeft
        Me.optionsheadpanel.Size = New System.Drawing.Size(220, 36)
        Me.optionsheadpanel.TabIndex = 6
        '
        'optionslabel
        '
        Me.optionslabel.AccessibleDescription = "text|37"
        Me.optionslabel.Location = New System.Drawing.Point(16, 10)
        Me.optionslabel.Name = "optionslabel"
        Me.optionslabel.Size = New System.Drawing.Size(188, 16)
        Me.optionslabel.TabIndex = 0
        Me.optionslabel.Text = "optionslabel"
        Me.optionslabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fChart
        '
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1188, 728)
        Me.Controls.Add(Me.optionsheadpanel)
        Me.Controls.Add(Me.optionsmainpanel)
        Me.Controls.Add(Me.databutton)
        Me.Controls.Add(Me.colormainpanel)
        Me.Controls.Add(Me.datacheckbox)
        Me.Controls.Add(Me.colorheadpanel)
        Me.Controls.Add(Me.datamainpanel)
        Me.Controls.Add(Me.dataheadpanel)
        Me.Controls.Add(Me.timemainpanel)
        Me.Controls.Add(Me.timeheadpanel)
        Me.Controls.Add(Me.profilecombo)
        Me.Controls.Add(Me.managebutton)
        Me.Controls.Add(Me.savebutton)
        Me.Controls.Add(Me.nodatatext)
        Me.Controls.Add(Me.chartlabel)
        Me.Controls.Add(Me.serieslabel)
        Me.Controls.Add(Me.exportbutton)
        Me.Controls.Add(Me.loadingimage)
        Me.Controls.Add(Me.printbutton)
        Me.Controls.Add(Me.mainchartcontrol)
        Me.FormBorderStyle2 = telmevia.fSkin.FormStyle.ActiveInvisible
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1204, 767)
        Me.Name = "fChart"
        Me.SkinIcon = My.Resources.Resources.mon_chart
        Me.SkinText = "|2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "fChart"
        CType(Me.fromdateedit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fromdateedit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dividecombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.typecombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.loadingimage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.schemecombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mainchartcontrol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.indexcombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.axiscombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.todateedit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.todateedit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fromtimeedit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.totimeedit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.profilecombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.timeheadpanel.ResumeLayout(False)
        Me.timemainpanel.ResumeLayout(False)
        Me.dataheadpanel.ResumeLayout(False)
        Me.datamainpanel.ResumeLayout(False)
        Me.colorheadpanel.ResumeLayout(False)
        Me.colormainpanel.ResumeLayout(False)
        Me.optionsmainpanel.ResumeLayout(False)
        Me.optionsheadpanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
