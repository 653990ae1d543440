Partial Class fATSPlayer
    Inherits telmevia.fSkin

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.videomenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.hidesidebutton = New telmevia.SkinButton()
        Me.contexttimer = New System.Windows.Forms.Timer(Me.components)
        Me.autobutton = New telmevia.SkinButton()
        Me.playtreelist = New telmevia.SkinTreeList()
        Me.treecolumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.SProgressBar1 = New telmevia.SkinProgressBar()
        Me.videocorepanel = New lanradex.CoreFixPanel()
        Me.loadingimage = New System.Windows.Forms.PictureBox()
        Me.UcBaseViewer16 = New pritelio.BaseViewer()
        Me.UcBaseViewer1 = New pritelio.BaseViewer()
        Me.UcBaseViewer15 = New pritelio.BaseViewer()
        Me.UcBaseViewer2 = New pritelio.BaseViewer()
        Me.UcBaseViewer14 = New pritelio.BaseViewer()
        Me.UcBaseViewer3 = New pritelio.BaseViewer()
        Me.UcBaseViewer13 = New pritelio.BaseViewer()
        Me.UcBaseViewer4 = New pritelio.BaseViewer()
        Me.UcBaseViewer12 = New pritelio.BaseViewer()
        Me.UcBaseViewer5 = New pritelio.BaseViewer()
        Me.UcBaseViewer11 = New pritelio.BaseViewer()
        Me.UcBaseViewer6 = New pritelio.BaseViewer()
        Me.UcBaseViewer10 = New pritelio.BaseViewer()
        Me.UcBaseViewer7 = New pritelio.BaseViewer()
        Me.UcBaseViewer9 = New pritelio.BaseViewer()
        Me.UcBaseViewer8 = New pritelio.BaseViewer()
        Me.volumepanel = New telmevia.DPIPanel()
        Me.SSlider1 = New telmevia.SkinSlider()
        Me.dewarppanel = New telmevia.DPIPanel()
        Me.dewarppanoramabutton = New telmevia.SkinButton()
        Me.dewarpquadbutton = New telmevia.SkinButton()
        Me.dewarpsinglebutton = New telmevia.SkinButton()
        Me.dewarpnobutton = New telmevia.SkinButton()
        Me.mainreplaycontroller = New pritelio.ReplayController()
        Me.signbutton = New telmevia.SkinButton()
        Me.volumebutton = New telmevia.SkinButton()
        Me.fishbutton = New telmevia.SkinButton()
        Me.exportbutton = New telmevia.SkinButton()
        Me.shotbutton = New telmevia.SkinButton()
        Me.timelabel = New telmevia.SkinGDILabel()
        Me.activepanel = New telmevia.DPIPanel()
        Me.notebutton = New telmevia.SkinButton()
        Me.dropbox = New atsobservercommon.SkinImageBox()
        Me.configpanel = New lanradex.CoreFixPanel()
        Me.deletebutton = New telmevia.SkinButton()
        Me.propertiesbutton = New telmevia.SkinButton()
        Me.controlpanel = New lanradex.CoreFixPanel()
        Me.durationlabel = New telmevia.SkinGDILabel()
        Me.showsidebutton = New telmevia.SkinButton()
        Me.rightbackpanel = New lanradex.CoreFixPanel()
        Me.indexpanel = New System.Windows.Forms.Panel()
        Me.indexbutton = New telmevia.SkinButton()
        Me.indexlabel = New System.Windows.Forms.Label()
        Me.treebutton = New telmevia.SkinButton()
        Me.imagelistbutton = New telmevia.SkinButton()
        Me.listbutton = New telmevia.SkinButton()
        Me.refreshbutton = New telmevia.SkinButton()
        Me.searchbutton = New telmevia.SkinButton()
        Me.playgridcontrol = New DevExpress.XtraGrid.GridControl()
        Me.playgrid = New telmevia.SkinGridView()
        Me.playcolumn0 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.playcolumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.playcolumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.playcolumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.playcolumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.playcolumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.playcolumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.playcolumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.openmenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.previewer = New pritelio.BaseViewer()
        Me.indexsynctimer = New System.Windows.Forms.Timer(Me.components)
        Me.previewbox = New System.Windows.Forms.PictureBox()
        Me.previewpanel = New System.Windows.Forms.Panel()
        CType(Me.playtreelist, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.videocorepanel.SuspendLayout()
        CType(Me.loadingimage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.volumepanel.SuspendLayout()
        Me.dewarppanel.SuspendLayout()
        Me.activepanel.SuspendLayout()
        Me.configpanel.SuspendLayout()
        Me.controlpanel.SuspendLayout()
        Me.rightbackpanel.SuspendLayout()
        Me.indexpanel.SuspendLayout()
        CType(Me.playgridcontrol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.playgrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.previewbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.previewpanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'videomenu
        '
        Me.videomenu.DropShadowEnabled = False
        Me.videomenu.Name = "ContextMenu1"
        Me.videomenu.Size = New System.Drawing.Size(61, 4)
        '
        'hidesidebutton
        '
        Me.hidesidebutton.AccessibleDescription = "tip|14"
        Me.hidesidebutton.AllowDoubleClick = False
        Me.hidesidebutton.AllowEllipsis = False
        Me.hidesidebutton.AllowRightClick = False
        Me.hidesidebutton.AllowRightRepeat = False
        Me.hidesidebutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hidesidebutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.hidesidebutton.Checked = False
        Me.hidesidebutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.hidesidebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hidesidebutton.DisabledImage = Nothing
        Me.hidesidebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.hidesidebutton.HoverImage = Nothing
        Me.hidesidebutton.Image = Global.melvafen.My.Resources.Resources.mon_menu
        Me.hidesidebutton.ImageOff = Nothing
        Me.hidesidebutton.Index = 0
        Me.hidesidebutton.Location = New System.Drawing.Point(300, 20)
        Me.hidesidebutton.Name = "hidesidebutton"
        Me.hidesidebutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NONE
        Me.hidesidebutton.Size = New System.Drawing.Size(32, 28)
        Me.hidesidebutton.TabIndex = 10
        Me.hidesidebutton.UseVisualStyleBackColor = False
        '
        'contexttimer
        '
        Me.contexttimer.Interval = 3000
        '
        'autobutton
        '
        Me.autobutton.AccessibleDescription = "tip|11"
        Me.autobutton.AllowDoubleClick = False
        Me.autobutton.AllowEllipsis = False
        Me.autobutton.AllowRightClick = False
        Me.autobutton.AllowRightRepeat = False
        Me.autobutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.STICKY
        Me.autobutton.Checked = False
        Me.autobutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.autobutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.autobutton.DisabledImage = Nothing
        Me.autobutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.autobutton.HoverImage = Nothing
        Me.autobutton.Image = Global.melvafen.My.Resources.Resources.mon_autoplay
        Me.autobutton.ImageOff = Nothing
        Me.autobutton.Index = 0
        Me.autobutton.Location = New System.Drawing.Point(12, 20)
        Me.autobutton.Name = "autobutton"
        Me.autobutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NONE
        Me.autobutton.Size = New System.Drawing.Size(32, 28)
        Me.autobutton.TabIndex = 0
        Me.autobutton.UseVisualStyleBackColor = False
        '
        'playtreelist
        '
        Me.playtreelist.AllowDrop = True
        Me.playtreelist.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.playtreelist.Appearance.Empty.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.playtreelist.Appearance.Empty.Options.UseBackColor = True
        Me.playtreelist.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.playtreelist.Appearance.FocusedCell.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.playtreelist.Appearance.FocusedCell.Options.UseBackColor = True
        Me.playtreelist.Appearance.FocusedCell.Options.UseForeColor = True
        Me.playtreelist.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.playtreelist.Appearance.Row.Options.UseBackColor = True
        Me.playtreelist.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.playtreelist.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.treecolumn1})
        Me.playtreelist.ItemPadding = 8
        Me.playtreelist.KeyFieldName = ""
        Me.playtreelist.Location = New System.Drawing.Point(8, 44)
        Me.playtreelist.Name = "playtreelist"
        Me.playtreelist.OptionsCustomization.AllowSort = False
        Me.playtreelist.OptionsFilter.ExpandNodesOnFiltering = True
        Me.playtreelist.OptionsFind.AllowFindPanel = False
        Me.playtreelist.OptionsFind.ShowClearButton = False
        Me.playtreelist.OptionsFind.ShowCloseButton = False
        Me.playtreelist.OptionsFind.ShowFindButton = False
        Me.playtreelist.OptionsSelection.MultiSelect = True
        Me.playtreelist.OptionsView.FocusRectStyle = DevExpress.XtraTreeList.DrawFocusRectStyle.None
        Me.playtreelist.OptionsView.ShowColumns = False
        Me.playtreelist.OptionsView.ShowHorzLines = False
        Me.playtreelist.OptionsView.ShowIndicator = False
        Me.playtreelist.OptionsView.ShowVertLines = False
        Me.playtreelist.ParentFieldName = ""
        Me.playtreelist.RowHeight = 24
        Me.playtreelist.Separator = "[."
        Me.playtreelist.ShowCheckBoxes = telmevia.SkinTreeList.SHOWCHECKBOX.NONE
        Me.playtreelist.Size = New System.Drawing.Size(332, 428)
        Me.playtreelist.TabIndex = 0
        Me.playtreelist.TextPadding = 8
        Me.playtreelist.TreeLevelWidth = 12
        '
        'treecolumn1
        '
        Me.treecolumn1.Caption = "treecolumn1"
        Me.treecolumn1.FieldName = "treecolumn1"
        Me.treecolumn1.Name = "treecolumn1"
        Me.treecolumn1.Visible = True
        Me.treecolumn1.VisibleIndex = 0
        '
        'SProgressBar1
        '
        Me.SProgressBar1.Active = True
        Me.SProgressBar1.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.SProgressBar1.ActiveForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.SProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SProgressBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.SProgressBar1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SProgressBar1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.SProgressBar1.Location = New System.Drawing.Point(0, 0)
        Me.SProgressBar1.Maximum = 1000
        Me.SProgressBar1.MaximumSize = New System.Drawing.Size(10000, 18)
        Me.SProgressBar1.Minimum = 0
        Me.SProgressBar1.MinimumSize = New System.Drawing.Size(8, 18)
        Me.SProgressBar1.Name = "SProgressBar1"
        Me.SProgressBar1.Size = New System.Drawing.Size(640, 18)
        Me.SProgressBar1.TabIndex = 0
        Me.SProgressBar1.Value = 0
        '
        'videocorepanel
        '
        Me.videocorepanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.videocorepanel.Controls.Add(Me.loadingimage)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer16)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer1)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer15)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer2)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer14)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer3)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer13)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer4)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer12)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer5)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer11)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer6)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer10)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer7)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer9)
        Me.videocorepanel.Controls.Add(Me.UcBaseViewer8)
        Me.videocorepanel.DesignCollapsed = False
        Me.videocorepanel.DesignColumn = 0
        Me.videocorepanel.DesignColumnCount = 0
        Me.videocorepanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.videocorepanel.DesignIndex = 0
        Me.videocorepanel.DesignRow = 0
        Me.videocorepanel.DesignRowCount = 0
        Me.videocorepanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.videocorepanel.Location = New System.Drawing.Point(16, 8)
        Me.videocorepanel.Name = "videocorepanel"
        Me.videocorepanel.RoundedCorners = lanradex.CoreFixPanel.ROUNDMODE.TOP
        Me.videocorepanel.Size = New System.Drawing.Size(640, 592)
        Me.videocorepanel.TabIndex = 0
        '
        'loadingimage
        '
        Me.loadingimage.Image = Global.melvafen.My.Resources.Resources.ripple
        Me.loadingimage.Location = New System.Drawing.Point(608, 8)
        Me.loadingimage.Name = "loadingimage"
        Me.loadingimage.Size = New System.Drawing.Size(40, 40)
        Me.loadingimage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.loadingimage.TabIndex = 26
        Me.loadingimage.TabStop = False
        Me.loadingimage.Visible = False
        '
        'UcBaseViewer16
        '
        Me.UcBaseViewer16.CaptionVisible = False
        Me.UcBaseViewer16.DrawCanEdit = False
        Me.UcBaseViewer16.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer16.FooterVisible = False
        Me.UcBaseViewer16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer16.Location = New System.Drawing.Point(VIDEOVIEWPADDING, 336)
        Me.UcBaseViewer16.Name = "UcBaseViewer16"
        Me.UcBaseViewer16.ShouldAdoptVideoSize = False
        Me.UcBaseViewer16.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer16.TabIndex = 15
        Me.UcBaseViewer16.Tag = ""
        Me.UcBaseViewer16.Visible = False
        '
        'UcBaseViewer1
        '
        Me.UcBaseViewer1.CaptionVisible = False
        Me.UcBaseViewer1.DrawCanEdit = False
        Me.UcBaseViewer1.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer1.FooterVisible = False
        Me.UcBaseViewer1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer1.Location = New System.Drawing.Point(VIDEOVIEWPADDING, VIDEOVIEWPADDING)
        Me.UcBaseViewer1.Name = "UcBaseViewer1"
        Me.UcBaseViewer1.ShouldAdoptVideoSize = False
        Me.UcBaseViewer1.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer1.TabIndex = 0
        Me.UcBaseViewer1.Tag = ""
        Me.UcBaseViewer1.Visible = False
        '
        'UcBaseViewer15
        '
        Me.UcBaseViewer15.CaptionVisible = False
        Me.UcBaseViewer15.DrawCanEdit = False
        Me.UcBaseViewer15.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer15.FooterVisible = False
        Me.UcBaseViewer15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer15.Location = New System.Drawing.Point(444, 228)
        Me.UcBaseViewer15.Name = "UcBaseViewer15"
        Me.UcBaseViewer15.ShouldAdoptVideoSize = False
        Me.UcBaseViewer15.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer15.TabIndex = 14
        Me.UcBaseViewer15.Tag = ""
        Me.UcBaseViewer15.Visible = False
        '
        'UcBaseViewer2
        '
        Me.UcBaseViewer2.CaptionVisible = False
        Me.UcBaseViewer2.DrawCanEdit = False
        Me.UcBaseViewer2.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer2.FooterVisible = False
        Me.UcBaseViewer2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer2.Location = New System.Drawing.Point(120, VIDEOVIEWPADDING)
        Me.UcBaseViewer2.Name = "UcBaseViewer2"
        Me.UcBaseViewer2.ShouldAdoptVideoSize = False
        Me.UcBaseViewer2.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer2.TabIndex = 1
        Me.UcBaseViewer2.Tag = ""
        Me.UcBaseViewer2.Visible = False
        '
        'UcBaseViewer14
        '
        Me.UcBaseViewer14.CaptionVisible = False
        Me.UcBaseViewer14.DrawCanEdit = False
        Me.UcBaseViewer14.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer14.FooterVisible = False
        Me.UcBaseViewer14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer14.Location = New System.Drawing.Point(336, 228)
        Me.UcBaseViewer14.Name = "UcBaseViewer14"
        Me.UcBaseViewer14.ShouldAdoptVideoSize = False
        Me.UcBaseViewer14.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer14.TabIndex = 13
        Me.UcBaseViewer14.Tag = ""
        Me.UcBaseViewer14.Visible = False
        '
        'UcBaseViewer3
        '
        Me.UcBaseViewer3.CaptionVisible = False
        Me.UcBaseViewer3.DrawCanEdit = False
        Me.UcBaseViewer3.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer3.FooterVisible = False
        Me.UcBaseViewer3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer3.Location = New System.Drawing.Point(228, VIDEOVIEWPADDING)
        Me.UcBaseViewer3.Name = "UcBaseViewer3"
        Me.UcBaseViewer3.ShouldAdoptVideoSize = False
        Me.UcBaseViewer3.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer3.TabIndex = 2
        Me.UcBaseViewer3.Tag = ""
        Me.UcBaseViewer3.Visible = False
        '
        'UcBaseViewer13
        '
        Me.UcBaseViewer13.CaptionVisible = False
        Me.UcBaseViewer13.DrawCanEdit = False
        Me.UcBaseViewer13.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer13.FooterVisible = False
        Me.UcBaseViewer13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer13.Location = New System.Drawing.Point(228, 228)
        Me.UcBaseViewer13.Name = "UcBaseViewer13"
        Me.UcBaseViewer13.ShouldAdoptVideoSize = False
        Me.UcBaseViewer13.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer13.TabIndex = 12
        Me.UcBaseViewer13.Tag = ""
        Me.UcBaseViewer13.Visible = False
        '
        'UcBaseViewer4
        '
        Me.UcBaseViewer4.CaptionVisible = False
        Me.UcBaseViewer4.DrawCanEdit = False
        Me.UcBaseViewer4.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer4.FooterVisible = False
        Me.UcBaseViewer4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer4.Location = New System.Drawing.Point(336, VIDEOVIEWPADDING)
        Me.UcBaseViewer4.Name = "UcBaseViewer4"
        Me.UcBaseViewer4.ShouldAdoptVideoSize = False
        Me.UcBaseViewer4.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer4.TabIndex = 3
        Me.UcBaseViewer4.Tag = ""
        Me.UcBaseViewer4.Visible = False
        '
        'UcBaseViewer12
        '
        Me.UcBaseViewer12.CaptionVisible = False
        Me.UcBaseViewer12.DrawCanEdit = False
        Me.UcBaseViewer12.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer12.FooterVisible = False
        Me.UcBaseViewer12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer12.Location = New System.Drawing.Point(120, 228)
        Me.UcBaseViewer12.Name = "UcBaseViewer12"
        Me.UcBaseViewer12.ShouldAdoptVideoSize = False
        Me.UcBaseViewer12.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer12.TabIndex = 11
        Me.UcBaseViewer12.Tag = ""
        Me.UcBaseViewer12.Visible = False
        '
        'UcBaseViewer5
        '
        Me.UcBaseViewer5.CaptionVisible = False
        Me.UcBaseViewer5.DrawCanEdit = False
        Me.UcBaseViewer5.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer5.FooterVisible = False
        Me.UcBaseViewer5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer5.Location = New System.Drawing.Point(444, VIDEOVIEWPADDING)
        Me.UcBaseViewer5.Name = "UcBaseViewer5"
        Me.UcBaseViewer5.ShouldAdoptVideoSize = False
        Me.UcBaseViewer5.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer5.TabIndex = 4
        Me.UcBaseViewer5.Tag = ""
        Me.UcBaseViewer5.Visible = False
        '
        'UcBaseViewer11
        '
        Me.UcBaseViewer11.CaptionVisible = False
        Me.UcBaseViewer11.DrawCanEdit = False
        Me.UcBaseViewer11.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer11.FooterVisible = False
        Me.UcBaseViewer11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer11.Location = New System.Drawing.Point(VIDEOVIEWPADDING, 228)
        Me.UcBaseViewer11.Name = "UcBaseViewer11"
        Me.UcBaseViewer11.ShouldAdoptVideoSize = False
        Me.UcBaseViewer11.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer11.TabIndex = 10
        Me.UcBaseViewer11.Tag = ""
        Me.UcBaseViewer11.Visible = False
        '
        'UcBaseViewer6
        '
        Me.UcBaseViewer6.CaptionVisible = False
        Me.UcBaseViewer6.DrawCanEdit = False
        Me.UcBaseViewer6.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer6.FooterVisible = False
        Me.UcBaseViewer6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer6.Location = New System.Drawing.Point(VIDEOVIEWPADDING, 120)
        Me.UcBaseViewer6.Name = "UcBaseViewer6"
        Me.UcBaseViewer6.ShouldAdoptVideoSize = False
        Me.UcBaseViewer6.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer6.TabIndex = 5
        Me.UcBaseViewer6.Tag = ""
        Me.UcBaseViewer6.Visible = False
        '
        'UcBaseViewer10
        '
        Me.UcBaseViewer10.CaptionVisible = False
        Me.UcBaseViewer10.DrawCanEdit = False
        Me.UcBaseViewer10.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer10.FooterVisible = False
        Me.UcBaseViewer10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer10.Location = New System.Drawing.Point(444, 120)
        Me.UcBaseViewer10.Name = "UcBaseViewer10"
        Me.UcBaseViewer10.ShouldAdoptVideoSize = False
        Me.UcBaseViewer10.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer10.TabIndex = 9
        Me.UcBaseViewer10.Tag = ""
        Me.UcBaseViewer10.Visible = False
        '
        'UcBaseViewer7
        '
        Me.UcBaseViewer7.CaptionVisible = False
        Me.UcBaseViewer7.DrawCanEdit = False
        Me.UcBaseViewer7.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer7.FooterVisible = False
        Me.UcBaseViewer7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer7.Location = New System.Drawing.Point(120, 120)
        Me.UcBaseViewer7.Name = "UcBaseViewer7"
        Me.UcBaseViewer7.ShouldAdoptVideoSize = False
        Me.UcBaseViewer7.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer7.TabIndex = 6
        Me.UcBaseViewer7.Tag = ""
        Me.UcBaseViewer7.Visible = False
        '
        'UcBaseViewer9
        '
        Me.UcBaseViewer9.CaptionVisible = False
        Me.UcBaseViewer9.DrawCanEdit = False
        Me.UcBaseViewer9.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer9.FooterVisible = False
        Me.UcBaseViewer9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer9.Location = New System.Drawing.Point(336, 120)
        Me.UcBaseViewer9.Name = "UcBaseViewer9"
        Me.UcBaseViewer9.ShouldAdoptVideoSize = False
        Me.UcBaseViewer9.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer9.TabIndex = 8
        Me.UcBaseViewer9.Tag = ""
        Me.UcBaseViewer9.Visible = False
        '
        'UcBaseViewer8
        '
        Me.UcBaseViewer8.CaptionVisible = False
        Me.UcBaseViewer8.DrawCanEdit = False
        Me.UcBaseViewer8.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.UcBaseViewer8.FooterVisible = False
        Me.UcBaseViewer8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer8.Location = New System.Drawing.Point(228, 120)
        Me.UcBaseViewer8.Name = "UcBaseViewer8"
        Me.UcBaseViewer8.ShouldAdoptVideoSize = False
        Me.UcBaseViewer8.Size = New System.Drawing.Size(100, 100)
        Me.UcBaseViewer8.TabIndex = 7
        Me.UcBaseViewer8.Tag = ""
        Me.UcBaseViewer8.Visible = False
        '
        'volumepanel
        '
        Me.volumepanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.volumepanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.volumepanel.Buffered = False
        Me.volumepanel.Controls.Add(Me.SSlider1)
        Me.volumepanel.Location = New System.Drawing.Point(664, 328)
        Me.volumepanel.Name = "volumepanel"
        Me.volumepanel.Size = New System.Drawing.Size(160, 36)
        Me.volumepanel.TabIndex = 20
        Me.volumepanel.Visible = False
        '
        'SSlider1
        '
        Me.SSlider1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSlider1.Location = New System.Drawing.Point(12, 8)
        Me.SSlider1.Maximum = MAXAUDIOVOLUMELEVEL
        Me.SSlider1.MaximumSize = New System.Drawing.Size(1000, 20)
        Me.SSlider1.Minimum = 0
        Me.SSlider1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.SSlider1.Name = "SSlider1"
        Me.SSlider1.Size = New System.Drawing.Size(136, 20)
        Me.SSlider1.Sticky = False
        Me.SSlider1.TabIndex = 0
        Me.SSlider1.Value = 0
        '
        'dewarppanel
        '
        Me.dewarppanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dewarppanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.dewarppanel.Buffered = False
        Me.dewarppanel.Controls.Add(Me.dewarppanoramabutton)
        Me.dewarppanel.Controls.Add(Me.dewarpquadbutton)
        Me.dewarppanel.Controls.Add(Me.dewarpsinglebutton)
        Me.dewarppanel.Controls.Add(Me.dewarpnobutton)
        Me.dewarppanel.Location = New System.Drawing.Point(664, 380)
        Me.dewarppanel.Name = "dewarppanel"
        Me.dewarppanel.Size = New System.Drawing.Size(160, 36)
        Me.dewarppanel.TabIndex = 20
        Me.dewarppanel.Visible = False
        '
        'dewarppanoramabutton
        '
        Me.dewarppanoramabutton.AccessibleDescription = "tip|8"
        Me.dewarppanoramabutton.AllowDoubleClick = False
        Me.dewarppanoramabutton.AllowEllipsis = False
        Me.dewarppanoramabutton.AllowRightClick = False
        Me.dewarppanoramabutton.AllowRightRepeat = False
        Me.dewarppanoramabutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.dewarppanoramabutton.Checked = False
        Me.dewarppanoramabutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.dewarppanoramabutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dewarppanoramabutton.DisabledImage = Nothing
        Me.dewarppanoramabutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.dewarppanoramabutton.HoverImage = Nothing
        Me.dewarppanoramabutton.Image = Global.melvafen.My.Resources.Resources.mon_dewarppanorama
        Me.dewarppanoramabutton.ImageOff = Nothing
        Me.dewarppanoramabutton.Index = 0
        Me.dewarppanoramabutton.Location = New System.Drawing.Point(120, 6)
        Me.dewarppanoramabutton.Name = "dewarppanoramabutton"
        Me.dewarppanoramabutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NOTSET
        Me.dewarppanoramabutton.Size = New System.Drawing.Size(28, 24)
        Me.dewarppanoramabutton.TabIndex = 3
        Me.dewarppanoramabutton.UseVisualStyleBackColor = False
        '
        'dewarpquadbutton
        '
        Me.dewarpquadbutton.AccessibleDescription = "tip|7"
        Me.dewarpquadbutton.AllowDoubleClick = False
        Me.dewarpquadbutton.AllowEllipsis = False
        Me.dewarpquadbutton.AllowRightClick = False
        Me.dewarpquadbutton.AllowRightRepeat = False
        Me.dewarpquadbutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.dewarpquadbutton.Checked = False
        Me.dewarpquadbutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.dewarpquadbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dewarpquadbutton.DisabledImage = Nothing
        Me.dewarpquadbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.dewarpquadbutton.HoverImage = Nothing
        Me.dewarpquadbutton.Image = Global.melvafen.My.Resources.Resources.mon_dewarpquad
        Me.dewarpquadbutton.ImageOff = Nothing
        Me.dewarpquadbutton.Index = 0
        Me.dewarpquadbutton.Location = New System.Drawing.Point(84, 6)
        Me.dewarpquadbutton.Name = "dewarpquadbutton"
        Me.dewarpquadbutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NOTSET
        Me.dewarpquadbutton.Size = New System.Drawing.Size(28, 24)
        Me.dewarpquadbutton.TabIndex = 2
        Me.dewarpquadbutton.UseVisualStyleBackColor = False
        '
        'dewarpsinglebutton
        '
        Me.dewarpsinglebutton.AccessibleDescription = "tip|6"
        Me.dewarpsinglebutton.AllowDoubleClick = False
        Me.dewarpsinglebutton.AllowEllipsis = False
        Me.dewarpsinglebutton.AllowRightClick = False
        Me.dewarpsinglebutton.AllowRightRepeat = False
        Me.dewarpsinglebutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.dewarpsinglebutton.Checked = False
        Me.dewarpsinglebutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.dewarpsinglebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dewarpsinglebutton.DisabledImage = Nothing
        Me.dewarpsinglebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.dewarpsinglebutton.HoverImage = Nothing
        Me.dewarpsinglebutton.Image = Global.melvafen.My.Resources.Resources.mon_dewarpsingle
        Me.dewarpsinglebutton.ImageOff = Nothing
        Me.dewarpsinglebutton.Index = 0
        Me.dewarpsinglebutton.Location = New System.Drawing.Point(48, 6)
        Me.dewarpsinglebutton.Name = "dewarpsinglebutton"
        Me.dewarpsinglebutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NOTSET
        Me.dewarpsinglebutton.Size = New System.Drawing.Size(28, 24)
        Me.dewarpsinglebutton.TabIndex = 1
        Me.dewarpsinglebutton.UseVisualStyleBackColor = False
        '
        'dewarpnobutton
        '
        Me.dewarpnobutton.AccessibleDescription = "tip|5"
        Me.dewarpnobutton.AllowDoubleClick = False
        Me.dewarpnobutton.AllowEllipsis = False
        Me.dewarpnobutton.AllowRightClick = False
        Me.dewarpnobutton.AllowRightRepeat = False
        Me.dewarpnobutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.dewarpnobutton.Checked = False
        Me.dewarpnobutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.dewarpnobutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dewarpnobutton.DisabledImage = Nothing
        Me.dewarpnobutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.dewarpnobutton.HoverImage = Nothing
        Me.dewarpnobutton.Image = Global.melvafen.My.Resources.Resources.mon_dewarpno
        Me.dewarpnobutton.ImageOff = Nothing
        Me.dewarpnobutton.Index = 0
        Me.dewarpnobutton.Location = New System.Drawing.Point(12, 6)
        Me.dewarpnobutton.Name = "dewarpnobutton"
        Me.dewarpnobutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NOTSET
        Me.dewarpnobutton.Size = New System.Drawing.Size(28, 24)
        Me.dewarpnobutton.TabIndex = 0
        Me.dewarpnobutton.UseVisualStyleBackColor = False
        '
        'mainreplaycontroller
        '
        Me.mainreplaycontroller.AllowBackward = True
        Me.mainreplaycontroller.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.mainreplaycontroller.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.mainreplaycontroller.Location = New System.Drawing.Point(124, 20)
        Me.mainreplaycontroller.Name = "mainreplaycontroller"
        Me.mainreplaycontroller.Size = New System.Drawing.Size(464, 24)
        Me.mainreplaycontroller.TabIndex = 2
        '
        'signbutton
        '
        Me.signbutton.AccessibleDescription = "tip|9"
        Me.signbutton.AllowDoubleClick = False
        Me.signbutton.AllowEllipsis = False
        Me.signbutton.AllowRightClick = True
        Me.signbutton.AllowRightRepeat = False
        Me.signbutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.signbutton.Checked = False
        Me.signbutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.signbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.signbutton.DisabledImage = Nothing
        Me.signbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.signbutton.HoverImage = Nothing
        Me.signbutton.Image = Global.melvafen.My.Resources.Resources.mon_signbase
        Me.signbutton.ImageOff = Nothing
        Me.signbutton.Index = 0
        Me.signbutton.Location = New System.Drawing.Point(156, 20)
        Me.signbutton.Name = "signbutton"
        Me.signbutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NONE
        Me.signbutton.Size = New System.Drawing.Size(32, 28)
        Me.signbutton.TabIndex = 4
        Me.signbutton.UseVisualStyleBackColor = False
        '
        'volumebutton
        '
        Me.volumebutton.AccessibleDescription = "tip|1"
        Me.volumebutton.AllowDoubleClick = False
        Me.volumebutton.AllowEllipsis = False
        Me.volumebutton.AllowRightClick = True
        Me.volumebutton.AllowRightRepeat = False
        Me.volumebutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.volumebutton.Checked = False
        Me.volumebutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.volumebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.volumebutton.DisabledImage = Nothing
        Me.volumebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.volumebutton.HoverImage = Nothing
        Me.volumebutton.Image = Global.melvafen.My.Resources.Resources.mon_volume
        Me.volumebutton.ImageOff = Nothing
        Me.volumebutton.Index = 0
        Me.volumebutton.Location = New System.Drawing.Point(48, 20)
        Me.volumebutton.Name = "volumebutton"
        Me.volumebutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NONE
        Me.volumebutton.Size = New System.Drawing.Size(32, 28)
        Me.volumebutton.TabIndex = 1
        Me.volumebutton.UseVisualStyleBackColor = False
        '
        'fishbutton
        '
        Me.fishbutton.AccessibleDescription = "tip|4"
        Me.fishbutton.AllowDoubleClick = False
        Me.fishbutton.AllowEllipsis = False
        Me.fishbutton.AllowRightClick = False
        Me.fishbutton.AllowRightRepeat = False
        Me.fishbutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.fishbutton.Checked = False
        Me.fishbutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.fishbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.fishbutton.DisabledImage = Nothing
        Me.fishbutton.Enabled = False
        Me.fishbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.fishbutton.HoverImage = Nothing
        Me.fishbutton.Image = Global.melvafen.My.Resources.Resources.mon_dewarp
        Me.fishbutton.ImageOff = Nothing
        Me.fishbutton.Index = 0
        Me.fishbutton.Location = New System.Drawing.Point(228, 20)
        Me.fishbutton.Name = "fishbutton"
        Me.fishbutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NONE
        Me.fishbutton.Size = New System.Drawing.Size(32, 28)
        Me.fishbutton.TabIndex = 6
        Me.fishbutton.UseVisualStyleBackColor = False
        '
        'exportbutton
        '
        Me.exportbutton.AccessibleDescription = "tip|3"
        Me.exportbutton.AllowDoubleClick = False
        Me.exportbutton.AllowEllipsis = False
        Me.exportbutton.AllowRightClick = False
        Me.exportbutton.AllowRightRepeat = False
        Me.exportbutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.exportbutton.Checked = False
        Me.exportbutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.exportbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.exportbutton.DisabledImage = Nothing
        Me.exportbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.exportbutton.HoverImage = Nothing
        Me.exportbutton.Image = Global.melvafen.My.Resources.Resources.mon_arrowright
        Me.exportbutton.ImageOff = Nothing
        Me.exportbutton.Index = 0
        Me.exportbutton.Location = New System.Drawing.Point(120, 20)
        Me.exportbutton.Name = "exportbutton"
        Me.exportbutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NONE
        Me.exportbutton.Size = New System.Drawing.Size(32, 28)
        Me.exportbutton.TabIndex = 3
        Me.exportbutton.UseVisualStyleBackColor = False
        '
        'shotbutton
        '
        Me.shotbutton.AccessibleDescription = "tip|2"
        Me.shotbutton.AllowDoubleClick = False
        Me.shotbutton.AllowEllipsis = False
        Me.shotbutton.AllowRightClick = False
        Me.shotbutton.AllowRightRepeat = False
        Me.shotbutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.shotbutton.Checked = False
        Me.shotbutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.shotbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.shotbutton.DisabledImage = Nothing
        Me.shotbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.shotbutton.HoverImage = Nothing
        Me.shotbutton.Image = Global.melvafen.My.Resources.Resources.mon_shot
        Me.shotbutton.ImageOff = Nothing
        Me.shotbutton.Index = 0
        Me.shotbutton.Location = New System.Drawing.Point(84, 20)
        Me.shotbutton.Name = "shotbutton"
        Me.shotbutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NONE
        Me.shotbutton.Size = New System.Drawing.Size(32, 28)
        Me.shotbutton.TabIndex = 2
        Me.shotbutton.UseVisualStyleBackColor = False
        '
        'timelabel
        '
        Me.timelabel.AccessibleDescription = "text|100"
        Me.timelabel.Location = New System.Drawing.Point(16, 22)
        Me.timelabel.Name = "timelabel"
        Me.timelabel.Size = New System.Drawing.Size(180, 20)
        Me.timelabel.TabIndex = 1
        Me.timelabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'activepanel
        '
        Me.activepanel.AllowDrop = True
        Me.activepanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.activepanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.activepanel.Buffered = True
        Me.activepanel.Controls.Add(Me.notebutton)
        Me.activepanel.Controls.Add(Me.dropbox)
        Me.activepanel.Location = New System.Drawing.Point(16, 472)
        Me.activepanel.Name = "activepanel"
        Me.activepanel.Size = New System.Drawing.Size(308, 120)
        Me.activepanel.TabIndex = 1
        '
        'notebutton
        '
        Me.notebutton.AccessibleDescription = "text|31"
        Me.notebutton.AllowDoubleClick = False
        Me.notebutton.AllowEllipsis = False
        Me.notebutton.AllowRightClick = False
        Me.notebutton.AllowRightRepeat = False
        Me.notebutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.notebutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.notebutton.Checked = False
        Me.notebutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.notebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.notebutton.DisabledImage = Nothing
        Me.notebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.notebutton.HoverImage = Nothing
        Me.notebutton.ImageOff = Nothing
        Me.notebutton.Index = 0
        Me.notebutton.Location = New System.Drawing.Point(212, 16)
        Me.notebutton.Name = "notebutton"
        Me.notebutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NOTSET
        Me.notebutton.Size = New System.Drawing.Size(80, 28)
        Me.notebutton.TabIndex = 1
        Me.notebutton.Text = "note"
        Me.notebutton.UseVisualStyleBackColor = False
        Me.notebutton.Visible = False
        '
        'dropbox
        '
        Me.dropbox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dropbox.Buffered = True
        Me.dropbox.Enabled = False
        Me.dropbox.ImageMode = atsobservercommon.SkinImageBox.SkinImageMode.Normal
        Me.dropbox.ImageRatio = 1.0!
        Me.dropbox.Location = New System.Drawing.Point(130, 16)
        Me.dropbox.Name = "dropbox"
        Me.dropbox.Size = New System.Drawing.Size(32, 32)
        Me.dropbox.SkinImage = Global.melvafen.My.Resources.Resources.player_drop_basic
        Me.dropbox.TabIndex = 0
        Me.dropbox.TabStop = False
        '
        'configpanel
        '
        Me.configpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.configpanel.Controls.Add(Me.deletebutton)
        Me.configpanel.Controls.Add(Me.propertiesbutton)
        Me.configpanel.Controls.Add(Me.autobutton)
        Me.configpanel.Controls.Add(Me.signbutton)
        Me.configpanel.Controls.Add(Me.shotbutton)
        Me.configpanel.Controls.Add(Me.hidesidebutton)
        Me.configpanel.Controls.Add(Me.exportbutton)
        Me.configpanel.Controls.Add(Me.volumebutton)
        Me.configpanel.Controls.Add(Me.fishbutton)
        Me.configpanel.DesignCollapsed = False
        Me.configpanel.DesignColumn = 0
        Me.configpanel.DesignColumnCount = 0
        Me.configpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.configpanel.DesignIndex = 0
        Me.configpanel.DesignRow = 0
        Me.configpanel.DesignRowCount = 0
        Me.configpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.configpanel.Location = New System.Drawing.Point(672, 600)
        Me.configpanel.Name = "configpanel"
        Me.configpanel.RoundedCorners = lanradex.CoreFixPanel.ROUNDMODE.BOTTOM
        Me.configpanel.Size = New System.Drawing.Size(SIDEMINIMUMWIDTH, 64)
        Me.configpanel.TabIndex = 3
        '
        'deletebutton
        '
        Me.deletebutton.AccessibleDescription = "tip|23"
        Me.deletebutton.AllowDoubleClick = False
        Me.deletebutton.AllowEllipsis = False
        Me.deletebutton.AllowRightClick = False
        Me.deletebutton.AllowRightRepeat = False
        Me.deletebutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.deletebutton.Checked = False
        Me.deletebutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.deletebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.deletebutton.DisabledImage = Nothing
        Me.deletebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.deletebutton.HoverImage = Nothing
        Me.deletebutton.Image = Global.melvafen.My.Resources.Resources.mon_delete
        Me.deletebutton.ImageOff = Nothing
        Me.deletebutton.Index = 0
        Me.deletebutton.Location = New System.Drawing.Point(264, 20)
        Me.deletebutton.Name = "deletebutton"
        Me.deletebutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NONE
        Me.deletebutton.Size = New System.Drawing.Size(32, 28)
        Me.deletebutton.TabIndex = 7
        Me.deletebutton.UseVisualStyleBackColor = False
        '
        'propertiesbutton
        '
        Me.propertiesbutton.AccessibleDescription = "tip|15"
        Me.propertiesbutton.AllowDoubleClick = False
        Me.propertiesbutton.AllowEllipsis = False
        Me.propertiesbutton.AllowRightClick = True
        Me.propertiesbutton.AllowRightRepeat = False
        Me.propertiesbutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.propertiesbutton.Checked = False
        Me.propertiesbutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.propertiesbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.propertiesbutton.DisabledImage = Nothing
        Me.propertiesbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.propertiesbutton.HoverImage = Nothing
        Me.propertiesbutton.Image = Global.melvafen.My.Resources.Resources.mon_describe
        Me.propertiesbutton.ImageOff = Nothing
        Me.propertiesbutton.Index = 0
        Me.propertiesbutton.Location = New System.Drawing.Point(192, 20)
        Me.propertiesbutton.Name = "propertiesbutton"
        Me.propertiesbutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NONE
        Me.propertiesbutton.Size = New System.Drawing.Size(32, 28)
        Me.propertiesbutton.TabIndex = 5
        Me.propertiesbutton.UseVisualStyleBackColor = False
        '
        'controlpanel
        '
        Me.controlpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.controlpanel.Controls.Add(Me.durationlabel)
        Me.controlpanel.Controls.Add(Me.timelabel)
        Me.controlpanel.Controls.Add(Me.showsidebutton)
        Me.controlpanel.Controls.Add(Me.mainreplaycontroller)
        Me.controlpanel.Controls.Add(Me.SProgressBar1)
        Me.controlpanel.DesignCollapsed = False
        Me.controlpanel.DesignColumn = 0
        Me.controlpanel.DesignColumnCount = 0
        Me.controlpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.controlpanel.DesignIndex = 0
        Me.controlpanel.DesignRow = 0
        Me.controlpanel.DesignRowCount = 0
        Me.controlpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.controlpanel.Location = New System.Drawing.Point(16, 600)
        Me.controlpanel.Name = "controlpanel"
        Me.controlpanel.RoundedCorners = lanradex.CoreFixPanel.ROUNDMODE.BOTTOM
        Me.controlpanel.Size = New System.Drawing.Size(640, 64)
        Me.controlpanel.TabIndex = 1
        '
        'durationlabel
        '
        Me.durationlabel.AccessibleDescription = "text|100"
        Me.durationlabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.durationlabel.Location = New System.Drawing.Point(524, 22)
        Me.durationlabel.Name = "durationlabel"
        Me.durationlabel.Size = New System.Drawing.Size(60, 20)
        Me.durationlabel.TabIndex = 4
        Me.durationlabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'showsidebutton
        '
        Me.showsidebutton.AccessibleDescription = "tip|10"
        Me.showsidebutton.AllowDoubleClick = False
        Me.showsidebutton.AllowEllipsis = False
        Me.showsidebutton.AllowRightClick = False
        Me.showsidebutton.AllowRightRepeat = False
        Me.showsidebutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.showsidebutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.showsidebutton.Checked = False
        Me.showsidebutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.showsidebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.showsidebutton.DisabledImage = Nothing
        Me.showsidebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.showsidebutton.HoverImage = Nothing
        Me.showsidebutton.Image = Global.melvafen.My.Resources.Resources.mon_menu
        Me.showsidebutton.ImageOff = Nothing
        Me.showsidebutton.Index = 0
        Me.showsidebutton.Location = New System.Drawing.Point(600, 20)
        Me.showsidebutton.Name = "showsidebutton"
        Me.showsidebutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NONE
        Me.showsidebutton.Size = New System.Drawing.Size(32, 28)
        Me.showsidebutton.TabIndex = 3
        Me.showsidebutton.UseVisualStyleBackColor = False
        Me.showsidebutton.Visible = False
        '
        'rightbackpanel
        '
        Me.rightbackpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.rightbackpanel.Controls.Add(Me.indexpanel)
        Me.rightbackpanel.Controls.Add(Me.treebutton)
        Me.rightbackpanel.Controls.Add(Me.imagelistbutton)
        Me.rightbackpanel.Controls.Add(Me.listbutton)
        Me.rightbackpanel.Controls.Add(Me.refreshbutton)
        Me.rightbackpanel.Controls.Add(Me.searchbutton)
        Me.rightbackpanel.Controls.Add(Me.activepanel)
        Me.rightbackpanel.Controls.Add(Me.playgridcontrol)
        Me.rightbackpanel.Controls.Add(Me.playtreelist)
        Me.rightbackpanel.DesignCollapsed = False
        Me.rightbackpanel.DesignColumn = 0
        Me.rightbackpanel.DesignColumnCount = 0
        Me.rightbackpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.rightbackpanel.DesignIndex = 0
        Me.rightbackpanel.DesignRow = 0
        Me.rightbackpanel.DesignRowCount = 0
        Me.rightbackpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.rightbackpanel.Location = New System.Drawing.Point(672, 8)
        Me.rightbackpanel.Name = "rightbackpanel"
        Me.rightbackpanel.RoundedCorners = lanradex.CoreFixPanel.ROUNDMODE.TOP
        Me.rightbackpanel.Size = New System.Drawing.Size(SIDEMINIMUMWIDTH, 592)
        Me.rightbackpanel.TabIndex = 2
        '
        'indexpanel
        '
        Me.indexpanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.indexpanel.Controls.Add(Me.indexbutton)
        Me.indexpanel.Controls.Add(Me.indexlabel)
        Me.indexpanel.Location = New System.Drawing.Point(16, 240)
        Me.indexpanel.Name = "indexpanel"
        Me.indexpanel.Size = New System.Drawing.Size(308, 112)
        Me.indexpanel.TabIndex = 10
        Me.indexpanel.Visible = False
        '
        'indexbutton
        '
        Me.indexbutton.AccessibleDescription = "text|29"
        Me.indexbutton.AllowDoubleClick = False
        Me.indexbutton.AllowEllipsis = False
        Me.indexbutton.AllowRightClick = False
        Me.indexbutton.AllowRightRepeat = False
        Me.indexbutton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.indexbutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.indexbutton.Checked = False
        Me.indexbutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.indexbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.indexbutton.DisabledImage = Nothing
        Me.indexbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.indexbutton.HoverImage = Nothing
        Me.indexbutton.ImageOff = Nothing
        Me.indexbutton.Index = 0
        Me.indexbutton.Location = New System.Drawing.Point(114, 68)
        Me.indexbutton.Name = "indexbutton"
        Me.indexbutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NOTSET
        Me.indexbutton.Size = New System.Drawing.Size(80, 28)
        Me.indexbutton.TabIndex = 1
        Me.indexbutton.Text = "index"
        Me.indexbutton.UseVisualStyleBackColor = False
        '
        'indexlabel
        '
        Me.indexlabel.AccessibleDescription = "text|28"
        Me.indexlabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.indexlabel.Location = New System.Drawing.Point(16, 16)
        Me.indexlabel.Name = "indexlabel"
        Me.indexlabel.Size = New System.Drawing.Size(276, 40)
        Me.indexlabel.TabIndex = 0
        Me.indexlabel.Text = "indexlabel"
        Me.indexlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'treebutton
        '
        Me.treebutton.AccessibleDescription = "tip|25"
        Me.treebutton.AllowDoubleClick = False
        Me.treebutton.AllowEllipsis = False
        Me.treebutton.AllowRightClick = False
        Me.treebutton.AllowRightRepeat = False
        Me.treebutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.GROUP
        Me.treebutton.Checked = True
        Me.treebutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.CHECKED
        Me.treebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.treebutton.DisabledImage = Nothing
        Me.treebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.treebutton.HoverImage = Nothing
        Me.treebutton.Image = Global.melvafen.My.Resources.Resources.mon_view_tree
        Me.treebutton.ImageOff = Nothing
        Me.treebutton.Index = 0
        Me.treebutton.Location = New System.Drawing.Point(16, 8)
        Me.treebutton.Name = "treebutton"
        Me.treebutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NONE
        Me.treebutton.Size = New System.Drawing.Size(32, 28)
        Me.treebutton.TabIndex = 5
        Me.treebutton.Tag = "0"
        Me.treebutton.UseVisualStyleBackColor = False
        '
        'imagelistbutton
        '
        Me.imagelistbutton.AccessibleDescription = "tip|27"
        Me.imagelistbutton.AllowDoubleClick = False
        Me.imagelistbutton.AllowEllipsis = False
        Me.imagelistbutton.AllowRightClick = False
        Me.imagelistbutton.AllowRightRepeat = False
        Me.imagelistbutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.GROUP
        Me.imagelistbutton.Checked = False
        Me.imagelistbutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.imagelistbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imagelistbutton.DisabledImage = Nothing
        Me.imagelistbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.imagelistbutton.HoverImage = Nothing
        Me.imagelistbutton.Image = Global.melvafen.My.Resources.Resources.mon_view_list_end
        Me.imagelistbutton.ImageOff = Nothing
        Me.imagelistbutton.Index = 0
        Me.imagelistbutton.Location = New System.Drawing.Point(88, 8)
        Me.imagelistbutton.Name = "imagelistbutton"
        Me.imagelistbutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NONE
        Me.imagelistbutton.Size = New System.Drawing.Size(32, 28)
        Me.imagelistbutton.TabIndex = 7
        Me.imagelistbutton.Tag = "2"
        Me.imagelistbutton.UseVisualStyleBackColor = False
        '
        'listbutton
        '
        Me.listbutton.AccessibleDescription = "tip|26"
        Me.listbutton.AllowDoubleClick = False
        Me.listbutton.AllowEllipsis = False
        Me.listbutton.AllowRightClick = False
        Me.listbutton.AllowRightRepeat = False
        Me.listbutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.GROUP
        Me.listbutton.Checked = False
        Me.listbutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.listbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.listbutton.DisabledImage = Nothing
        Me.listbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.listbutton.HoverImage = Nothing
        Me.listbutton.Image = Global.melvafen.My.Resources.Resources.mon_view_list
        Me.listbutton.ImageOff = Nothing
        Me.listbutton.Index = 0
        Me.listbutton.Location = New System.Drawing.Point(52, 8)
        Me.listbutton.Name = "listbutton"
        Me.listbutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NONE
        Me.listbutton.Size = New System.Drawing.Size(32, 28)
        Me.listbutton.TabIndex = 6
        Me.listbutton.Tag = "1"
        Me.listbutton.UseVisualStyleBackColor = False
        '
        'refreshbutton
        '
        Me.refreshbutton.AccessibleDescription = "tip|17"
        Me.refreshbutton.AllowDoubleClick = False
        Me.refreshbutton.AllowEllipsis = False
        Me.refreshbutton.AllowRightClick = False
        Me.refreshbutton.AllowRightRepeat = False
        Me.refreshbutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.refreshbutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.refreshbutton.Checked = False
        Me.refreshbutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.refreshbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.refreshbutton.DisabledImage = Nothing
        Me.refreshbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.refreshbutton.HoverImage = Nothing
        Me.refreshbutton.Image = Global.melvafen.My.Resources.Resources.mon_refresh
        Me.refreshbutton.ImageOff = Nothing
        Me.refreshbutton.Index = 0
        Me.refreshbutton.Location = New System.Drawing.Point(288, 8)
        Me.refreshbutton.Name = "refreshbutton"
        Me.refreshbutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NONE
        Me.refreshbutton.Size = New System.Drawing.Size(32, 28)
        Me.refreshbutton.TabIndex = 11
        Me.refreshbutton.UseVisualStyleBackColor = False
        '
        'searchbutton
        '
        Me.searchbutton.AccessibleDescription = "tip|16"
        Me.searchbutton.AllowDoubleClick = False
        Me.searchbutton.AllowEllipsis = False
        Me.searchbutton.AllowRightClick = False
        Me.searchbutton.AllowRightRepeat = False
        Me.searchbutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.searchbutton.CheckBoxStyle = telmevia.SkinButton.CHECKBOXSTYLES.NONE
        Me.searchbutton.Checked = False
        Me.searchbutton.CheckStatus = telmevia.SkinButton.CHECKSTATUSES.NORMAL
        Me.searchbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.searchbutton.DisabledImage = Nothing
        Me.searchbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.searchbutton.HoverImage = Nothing
        Me.searchbutton.Image = Global.melvafen.My.Resources.Resources.search_general
        Me.searchbutton.ImageOff = Nothing
        Me.searchbutton.Index = 0
        Me.searchbutton.Location = New System.Drawing.Point(252, 8)
        Me.searchbutton.Name = "searchbutton"
        Me.searchbutton.PixelAlign = telmevia.SkinButton.PIXELALIGNSCALE.NONE
        Me.searchbutton.Size = New System.Drawing.Size(32, 28)
        Me.searchbutton.TabIndex = 10
        Me.searchbutton.UseVisualStyleBackColor = False
        '
        'playgridcontrol
        '
        Me.playgridcontrol.AccessibleDescription = "listview|30"
        Me.playgridcontrol.AllowDrop = True
        Me.playgridcontrol.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.playgridcontrol.Location = New System.Drawing.Point(16, 44)
        Me.playgridcontrol.MainView = Me.playgrid
        Me.playgridcontrol.Name = "playgridcontrol"
        Me.playgridcontrol.Size = New System.Drawing.Size(308, 428)
        Me.playgridcontrol.TabIndex = 0
        Me.playgridcontrol.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.playgrid})
        Me.playgridcontrol.Visible = False
        '
        'playgrid
        '
        Me.playgrid.ColumnPanelRowHeight = 32
        Me.playgrid.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.playcolumn0, Me.playcolumn1, Me.playcolumn2, Me.playcolumn3, Me.playcolumn4, Me.playcolumn5, Me.playcolumn6, Me.playcolumn7})
        Me.playgrid.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.playgrid.GridControl = Me.playgridcontrol
        Me.playgrid.Name = "playgrid"
        Me.playgrid.OptionsCustomization.AllowColumnMoving = False
        Me.playgrid.OptionsCustomization.AllowFilter = False
        Me.playgrid.OptionsCustomization.AllowGroup = False
        Me.playgrid.OptionsFind.FindMode = DevExpress.XtraEditors.FindMode.Always
        Me.playgrid.OptionsFind.ShowFindButton = False
        Me.playgrid.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.playgrid.OptionsSelection.MultiSelect = True
        Me.playgrid.OptionsView.ShowGroupPanel = False
        Me.playgrid.OptionsView.ShowIndicator = False
        Me.playgrid.RowHeight = 24
        '
        'playcolumn0
        '
        Me.playcolumn0.Caption = "playcolumn0"
        Me.playcolumn0.DisplayFormat.FormatString = "G"
        Me.playcolumn0.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.playcolumn0.FieldName = "saved"
        Me.playcolumn0.MaxWidth = 150
        Me.playcolumn0.MinWidth = 120
        Me.playcolumn0.Name = "playcolumn0"
        Me.playcolumn0.Visible = True
        Me.playcolumn0.VisibleIndex = 0
        Me.playcolumn0.Width = 120
        '
        'playcolumn1
        '
        Me.playcolumn1.AppearanceCell.Options.UseTextOptions = True
        Me.playcolumn1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.playcolumn1.Caption = "playcolumn1"
        Me.playcolumn1.FieldName = "time"
        Me.playcolumn1.MaxWidth = 150
        Me.playcolumn1.MinWidth = 120
        Me.playcolumn1.Name = "playcolumn1"
        Me.playcolumn1.Visible = True
        Me.playcolumn1.VisibleIndex = 1
        Me.playcolumn1.Width = 120
        '
        'playcolumn2
        '
        Me.playcolumn2.Caption = "playcolumn2"
        Me.playcolumn2.FieldName = "file"
        Me.playcolumn2.MaxWidth = 200
        Me.playcolumn2.MinWidth = 80
        Me.playcolumn2.Name = "playcolumn2"
        Me.playcolumn2.Visible = True
        Me.playcolumn2.VisibleIndex = 2
        Me.playcolumn2.Width = 80
        '
        'playcolumn3
        '
        Me.playcolumn3.Caption = "playcolumn3"
        Me.playcolumn3.FieldName = "name"
        Me.playcolumn3.MaxWidth = 200
        Me.playcolumn3.MinWidth = 80
        Me.playcolumn3.Name = "playcolumn3"
        Me.playcolumn3.Visible = True
        Me.playcolumn3.VisibleIndex = 3
        Me.playcolumn3.Width = 80
        '
        'playcolumn4
        '
        Me.playcolumn4.Caption = "playcolumn4"
        Me.playcolumn4.FieldName = "server"
        Me.playcolumn4.MaxWidth = 200
        Me.playcolumn4.MinWidth = 80
        Me.playcolumn4.Name = "playcolumn4"
        Me.playcolumn4.Visible = True
        Me.playcolumn4.VisibleIndex = 4
        Me.playcolumn4.Width = 80
        '
        'playcolumn5
        '
        Me.playcolumn5.Caption = "playcolumn5"
        Me.playcolumn5.FieldName = "camera"
        Me.playcolumn5.MaxWidth = 200
        Me.playcolumn5.MinWidth = 80
        Me.playcolumn5.Name = "playcolumn5"
        Me.playcolumn5.Visible = True
        Me.playcolumn5.VisibleIndex = 5
        Me.playcolumn5.Width = 80
        '
        'playcolumn6
        '
        Me.playcolumn6.Caption = "playcolumn6"
        Me.playcolumn6.DisplayFormat.FormatString = "#,##0.00"
        Me.playcolumn6.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.playcolumn6.FieldName = "size"
        Me.playcolumn6.MaxWidth = 80
        Me.playcolumn6.MinWidth = 60
        Me.playcolumn6.Name = "playcolumn6"
        Me.playcolumn6.Visible = True
        Me.playcolumn6.VisibleIndex = 6
        Me.playcolumn6.Width = 60
        '
        'playcolumn7
        '
        Me.playcolumn7.Caption = "playcolumn7"
        Me.playcolumn7.FieldName = "note"
        Me.playcolumn7.MinWidth = 80
        Me.playcolumn7.Name = "playcolumn7"
        Me.playcolumn7.Visible = True
        Me.playcolumn7.VisibleIndex = 7
        Me.playcolumn7.Width = 80
        '
        'openmenu
        '
        Me.openmenu.DropShadowEnabled = False
        Me.openmenu.Name = "ContextMenu1"
        Me.openmenu.Size = New System.Drawing.Size(61, 4)
        '
        'previewer
        '
        Me.previewer.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.previewer.CaptionVisible = False
        Me.previewer.DrawCanEdit = False
        Me.previewer.DrawRelativeRange = pritelio.BaseViewer.EDITMODE.TOGGLE
        Me.previewer.FooterVisible = False
        Me.previewer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.previewer.Location = New System.Drawing.Point(592, 476)
        Me.previewer.Name = "previewer"
        Me.previewer.ShouldAdoptVideoSize = True
        Me.previewer.Size = New System.Drawing.Size(144, 81)
        Me.previewer.TabIndex = 100
        Me.previewer.Tag = ""
        Me.previewer.Visible = False
        '
        'indexsynctimer
        '
        Me.indexsynctimer.Interval = 2000
        '
        'previewbox
        '
        Me.previewbox.ErrorImage = Nothing
        Me.previewbox.InitialImage = Nothing
        Me.previewbox.Location = New System.Drawing.Point(0, 0)
        Me.previewbox.Name = "previewbox"
        Me.previewbox.Size = New System.Drawing.Size(240, 135)
        Me.previewbox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.previewbox.TabIndex = 101
        Me.previewbox.TabStop = False
        '
        'previewpanel
        '
        Me.previewpanel.Controls.Add(Me.previewbox)
        Me.previewpanel.Enabled = False
        Me.previewpanel.Location = New System.Drawing.Point(664, 128)
        Me.previewpanel.Name = "previewpanel"
        Me.previewpanel.Size = New System.Drawing.Size(240, 135)
        Me.previewpanel.TabIndex = 500
        Me.previewpanel.Visible = False
        '
        'fATSPlayer
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1028, 680)
        Me.Controls.Add(Me.previewpanel)
        Me.Controls.Add(Me.previewer)
        Me.Controls.Add(Me.dewarppanel)
        Me.Controls.Add(Me.volumepanel)
        Me.Controls.Add(Me.configpanel)
        Me.Controls.Add(Me.rightbackpanel)
        Me.Controls.Add(Me.controlpanel)
        Me.Controls.Add(Me.videocorepanel)
        Me.FormBorderStyle2 = telmevia.fSkin.FormStyle.Sizable
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1044, 719)
        Me.Name = "fATSPlayer"
        Me.SkinIcon = Global.melvafen.My.Resources.Resources.replay_player
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "NORTEVIO Player"
        CType(Me.playtreelist, System.ComponentModel.ISupportInitialize).EndInit()
        Me.videocorepanel.ResumeLayout(False)
        CType(Me.loadingimage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.volumepanel.ResumeLayout(False)
        Me.dewarppanel.ResumeLayout(False)
        Me.activepanel.ResumeLayout(False)
        Me.configpanel.ResumeLayout(False)
        Me.controlpanel.ResumeLayout(False)
        Me.rightbackpanel.ResumeLayout(False)
        Me.indexpanel.ResumeLayout(False)
        CType(Me.playgridcontrol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.playgrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.previewbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.previewpanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
