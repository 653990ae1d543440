Partial Class fReplay2
    Inherits telmevia.fSkin

    'HUOM: Seuraava proseduuri vaaditaan Windowsin Lomakesuunnittelijaa varten.
    'Sitä voi muokata Windowsin Lomakesuunnittelijalla.  
    'Älä muokkaa koodieditorin avulla.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.metasearchpanel = New telmevia.DPIPanel()
		Me.metaloadingimage = New System.Windows.Forms.PictureBox()
		Me.exportloadingimage = New System.Windows.Forms.PictureBox()
		Me.navigatepanel = New telmevia.DPIPanel()
		Me.metanextbutton = New telmevia.SkinButton()
		Me.metapreviousbutton = New telmevia.SkinButton()
		Me.metaslider = New telmevia.SkinSlider()
		Me.metasourceheadpanel = New lanradex.CoreFixPanel()
		Me.sourcelabel = New System.Windows.Forms.Label()
		Me.searchmainpanel = New lanradex.CoreFixPanel()
		Me.devicegridcontrol = New DevExpress.XtraGrid.GridControl()
		Me.devicegrid = New telmevia.SkinGridView()
		Me.devicecolumn0 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.devicecolumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.searchheadpanel = New lanradex.CoreFixPanel()
		Me.devicesearchbutton = New telmevia.SkinButton()
		Me.searchlabel = New System.Windows.Forms.Label()
		Me.chartbutton = New telmevia.SkinButton()
		Me.exportmetabutton = New telmevia.SkinButton()
		Me.metasearchcombo = New telmevia.SkinComboBox()
		Me.metasourcemainpanel = New lanradex.CoreFixPanel()
		Me.builderbutton = New telmevia.SkinButton()
		Me.totimeedit = New telmevia.SkinTimeEdit()
		Me.fromtimeedit = New telmevia.SkinTimeEdit()
		Me.todateedit = New telmevia.SkinDateEdit()
		Me.fromdateedit = New telmevia.SkinDateEdit()
		Me.metasearchbutton = New telmevia.SkinButton()
		Me.searchcontrol = New pritelio.MetaSearchControl()
		Me.metaelementlistbox = New telmevia.SkinListBox()
		Me.metarowspanel = New telmevia.DPIPanel()
		Me.listsearchbutton = New telmevia.SkinButton()
		Me.metagridcontrol = New DevExpress.XtraGrid.GridControl()
		Me.metagrid = New telmevia.SkinGridView()
		Me.metacolumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.metacolumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.metacolumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.metacolumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.metacolumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.metacolumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.metapreviewpanel = New telmevia.DPIPanel()
		Me.noresultlabel = New System.Windows.Forms.Label()
		Me.searchviewer13 = New pritelio.LiveViewer()
		Me.searchviewer16 = New pritelio.LiveViewer()
		Me.searchviewer15 = New pritelio.LiveViewer()
		Me.searchviewer14 = New pritelio.LiveViewer()
		Me.searchviewer12 = New pritelio.LiveViewer()
		Me.searchviewer11 = New pritelio.LiveViewer()
		Me.searchviewer10 = New pritelio.LiveViewer()
		Me.searchviewer9 = New pritelio.LiveViewer()
		Me.searchviewer8 = New pritelio.LiveViewer()
		Me.searchviewer7 = New pritelio.LiveViewer()
		Me.searchviewer6 = New pritelio.LiveViewer()
		Me.searchviewer5 = New pritelio.LiveViewer()
		Me.searchviewer4 = New pritelio.LiveViewer()
		Me.searchviewer3 = New pritelio.LiveViewer()
		Me.searchviewer2 = New pritelio.LiveViewer()
		Me.searchviewer1 = New pritelio.LiveViewer()
		Me.metasearchstylepanel = New System.Windows.Forms.Panel()
		Me.rowscombo = New telmevia.SkinComboBox()
		Me.previewcheck = New telmevia.SkinRadioButton()
		Me.rowscheck = New telmevia.SkinRadioButton()
		Me.servermediapanel = New telmevia.DPIPanel()
		Me.medialoadingimage = New System.Windows.Forms.PictureBox()
		Me.nodatamessage = New lanradex.MessageTextBox()
		Me.infodownloadbutton = New telmevia.SkinButton()
		Me.hourbutton = New telmevia.SkinButton()
		Me.daybutton = New telmevia.SkinButton()
		Me.mediadatelabel = New System.Windows.Forms.Label()
		Me.refreshbutton = New telmevia.SkinButton()
		Me.mediasearchcombo = New telmevia.SkinComboBox()
		Me.mediagridcontrol1 = New DevExpress.XtraGrid.GridControl()
		Me.mediagrid1 = New telmevia.SkinGridView()
		Me.mediagridcontrol2 = New DevExpress.XtraGrid.GridControl()
		Me.mediagrid2 = New telmevia.SkinGridView()
		Me.serverpreviewpanel = New telmevia.DPIPanel()
		Me.videosliderpanel = New telmevia.DPIPanel()
		Me.previewslider = New telmevia.SkinSlider()
		Me.mediacontentlistbox = New telmevia.SkinListBox()
		Me.loadingimage = New System.Windows.Forms.PictureBox()
		Me.infobutton2 = New telmevia.SkinButton()
		Me.resolutioncombo = New telmevia.SkinComboBox()
		Me.backmediabutton = New telmevia.SkinButton()
		Me.mediapreviewpanel = New System.Windows.Forms.Panel()
		Me.recordviewer12 = New pritelio.BaseViewer()
		Me.recordviewer1 = New pritelio.BaseViewer()
		Me.recordviewer11 = New pritelio.BaseViewer()
		Me.recordviewer2 = New pritelio.BaseViewer()
		Me.recordviewer10 = New pritelio.BaseViewer()
		Me.recordviewer3 = New pritelio.BaseViewer()
		Me.recordviewer9 = New pritelio.BaseViewer()
		Me.recordviewer4 = New pritelio.BaseViewer()
		Me.recordviewer8 = New pritelio.BaseViewer()
		Me.recordviewer5 = New pritelio.BaseViewer()
		Me.recordviewer7 = New pritelio.BaseViewer()
		Me.recordviewer6 = New pritelio.BaseViewer()
		Me.eventpanel = New telmevia.DPIPanel()
		Me.eventgridcontrol = New DevExpress.XtraGrid.GridControl()
		Me.eventgrid = New telmevia.SkinGridView()
		Me.eventgridcolumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.eventgridcolumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.eventgridcolumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.eventgridcolumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.bookmarkpanel = New telmevia.DPIPanel()
		Me.deletebookmarkbutton = New telmevia.SkinButton()
		Me.bookmarktextbox = New telmevia.SkinMemoBox()
		Me.bookmarkgridcontrol = New DevExpress.XtraGrid.GridControl()
		Me.bookmarkgrid = New telmevia.SkinGridView()
		Me.bookmarkcolumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.bookmarkcolumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.bookmarkcolumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.bookmarkcolumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.metasavedialog = New System.Windows.Forms.SaveFileDialog()
		Me.mainmenubar = New pritelio.VerticalMenuBar()
		Me.alarmpanel = New telmevia.DPIPanel()
		Me.nextbutton = New telmevia.SkinButton()
		Me.previousbutton = New telmevia.SkinButton()
		Me.commentloadingimage = New System.Windows.Forms.PictureBox()
		Me.alarmloadingimage = New System.Windows.Forms.PictureBox()
		Me.markbutton = New telmevia.SkinButton()
		Me.printbutton = New telmevia.SkinButton()
		Me.playbutton = New telmevia.SkinButton()
		Me.addcommentbutton = New telmevia.SkinButton()
		Me.commentmemobox = New telmevia.SkinMemoBox()
		Me.timenextbutton = New telmevia.SkinButton()
		Me.filterbutton = New telmevia.SkinButton()
		Me.datelabel = New System.Windows.Forms.Label()
		Me.timebackbutton = New telmevia.SkinButton()
		Me.filterpanel = New lanradex.CoreFixPanel()
		Me.commenttextbox = New telmevia.SkinTextBox()
		Me.datatextbox = New telmevia.SkinTextBox()
		Me.sourcetextbox = New telmevia.SkinTextBox()
		Me.calendarbutton = New telmevia.SkinButton()
		Me.devicetextbox = New telmevia.SkinTextBox()
		Me.todaybutton = New telmevia.SkinButton()
		Me.exportbutton = New telmevia.SkinButton()
		Me.alarmgridcontrol = New DevExpress.XtraGrid.GridControl()
		Me.alarmgrid = New telmevia.SkinGridView()
		Me.alarmcolumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.alarmcolumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.alarmcolumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.alarmcolumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.alarmcolumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.alarmcolumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
		Me.alarmsavedialog = New System.Windows.Forms.SaveFileDialog()
		Me.exporttimer = New System.Windows.Forms.Timer(Me.components)
		Me.filtertimer = New System.Windows.Forms.Timer(Me.components)
		Me.scenepanel = New telmevia.DPIPanel()
		Me.scenelabel = New System.Windows.Forms.Label()
		Me.scenebutton = New telmevia.SkinButton()
		Me.metasearchpanel.SuspendLayout()
		CType(Me.metaloadingimage, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.exportloadingimage, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.navigatepanel.SuspendLayout()
		Me.metasourceheadpanel.SuspendLayout()
		Me.searchmainpanel.SuspendLayout()
		CType(Me.devicegridcontrol, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.devicegrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.searchheadpanel.SuspendLayout()
		CType(Me.metasearchcombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.metasourcemainpanel.SuspendLayout()
		CType(Me.totimeedit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.fromtimeedit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.todateedit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.todateedit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.fromdateedit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.fromdateedit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.metaelementlistbox, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.metarowspanel.SuspendLayout()
		CType(Me.metagridcontrol, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.metagrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.metapreviewpanel.SuspendLayout()
		Me.metasearchstylepanel.SuspendLayout()
		CType(Me.rowscombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.servermediapanel.SuspendLayout()
		CType(Me.medialoadingimage, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mediasearchcombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mediagridcontrol1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mediagrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mediagridcontrol2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mediagrid2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.serverpreviewpanel.SuspendLayout()
		Me.videosliderpanel.SuspendLayout()
		CType(Me.mediacontentlistbox, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.loadingimage, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.resolutioncombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.mediapreviewpanel.SuspendLayout()
		Me.eventpanel.SuspendLayout()
		CType(Me.eventgridcontrol, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.eventgrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.bookmarkpanel.SuspendLayout()
		CType(Me.bookmarktextbox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.bookmarkgridcontrol, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.bookmarkgrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.alarmpanel.SuspendLayout()
		CType(Me.commentloadingimage, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.alarmloadingimage, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.commentmemobox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.filterpanel.SuspendLayout()
		CType(Me.commenttextbox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.datatextbox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sourcetextbox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.devicetextbox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.alarmgridcontrol, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.alarmgrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.scenepanel.SuspendLayout()
		Me.SuspendLayout()
		'
		'metasearchpanel
		'
		Me.metasearchpanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.metasearchpanel.Buffered = False
		Me.metasearchpanel.Controls.Add(Me.metaloadingimage)
		Me.metasearchpanel.Controls.Add(Me.exportloadingimage)
		Me.metasearchpanel.Controls.Add(Me.navigatepanel)
		Me.metasearchpanel.Controls.Add(Me.metasourceheadpanel)
		Me.metasearchpanel.Controls.Add(Me.searchmainpanel)
		Me.metasearchpanel.Controls.Add(Me.searchheadpanel)
		Me.metasearchpanel.Controls.Add(Me.chartbutton)
		Me.metasearchpanel.Controls.Add(Me.exportmetabutton)
		Me.metasearchpanel.Controls.Add(Me.metasearchcombo)
		Me.metasearchpanel.Controls.Add(Me.metasourcemainpanel)
		Me.metasearchpanel.Controls.Add(Me.metarowspanel)
		Me.metasearchpanel.Controls.Add(Me.metapreviewpanel)
		Me.metasearchpanel.Controls.Add(Me.metasearchstylepanel)
		Me.metasearchpanel.Location = New System.Drawing.Point(0, 44)
		Me.metasearchpanel.Name = "metasearchpanel"
		Me.metasearchpanel.Size = New System.Drawing.Size(1024, 636)
		Me.metasearchpanel.TabIndex = 1
		Me.metasearchpanel.Visible = False
		'
		'metaloadingimage
		'
		Me.metaloadingimage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.metaloadingimage.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
		Me.metaloadingimage.Image = Global.melvafen.My.Resources.Resources.ripple
		Me.metaloadingimage.Location = New System.Drawing.Point(964, 60)
		Me.metaloadingimage.Name = "metaloadingimage"
		Me.metaloadingimage.Size = New System.Drawing.Size(40, 40)
		Me.metaloadingimage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.metaloadingimage.TabIndex = 105
		Me.metaloadingimage.TabStop = False
		Me.metaloadingimage.Visible = False
		'
		'exportloadingimage
		'
		Me.exportloadingimage.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.exportloadingimage.Image = Global.melvafen.My.Resources.Resources.ripple_dark
		Me.exportloadingimage.Location = New System.Drawing.Point(824, 8)
		Me.exportloadingimage.Name = "exportloadingimage"
		Me.exportloadingimage.Size = New System.Drawing.Size(40, 40)
		Me.exportloadingimage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.exportloadingimage.TabIndex = 106
		Me.exportloadingimage.TabStop = False
		Me.exportloadingimage.Visible = False
		'
		'navigatepanel
		'
		Me.navigatepanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.navigatepanel.Buffered = False
		Me.navigatepanel.Controls.Add(Me.metanextbutton)
		Me.navigatepanel.Controls.Add(Me.metapreviousbutton)
		Me.navigatepanel.Controls.Add(Me.metaslider)
		Me.navigatepanel.Location = New System.Drawing.Point(376, 584)
		Me.navigatepanel.Name = "navigatepanel"
		Me.navigatepanel.Size = New System.Drawing.Size(632, 36)
		Me.navigatepanel.TabIndex = 6
		'
		'metanextbutton
		'
		Me.metanextbutton.AccessibleDescription = "text|99"
		Me.metanextbutton.AllowDoubleClick = False
		Me.metanextbutton.AllowEllipsis = False
		Me.metanextbutton.AllowRightClick = False
		Me.metanextbutton.AllowRightRepeat = False
		Me.metanextbutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.metanextbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.metanextbutton.Checked = False
		Me.metanextbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.metanextbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.metanextbutton.DisabledImage = Nothing
		Me.metanextbutton.Enabled = False
		Me.metanextbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.metanextbutton.HoverImage = Nothing
		Me.metanextbutton.ImageOff = Nothing
		Me.metanextbutton.Index = 0
		Me.metanextbutton.Location = New System.Drawing.Point(556, 8)
		Me.metanextbutton.Name = "metanextbutton"
		Me.metanextbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.metanextbutton.Size = New System.Drawing.Size(80, 28)
		Me.metanextbutton.TabIndex = 2
		Me.metanextbutton.Text = "next"
		Me.metanextbutton.UseVisualStyleBackColor = False
		'
		'metapreviousbutton
		'
		Me.metapreviousbutton.AccessibleDescription = "text|98"
		Me.metapreviousbutton.AllowDoubleClick = False
		Me.metapreviousbutton.AllowEllipsis = False
		Me.metapreviousbutton.AllowRightClick = False
		Me.metapreviousbutton.AllowRightRepeat = False
		Me.metapreviousbutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.metapreviousbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.metapreviousbutton.Checked = False
		Me.metapreviousbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.metapreviousbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.metapreviousbutton.DisabledImage = Nothing
		Me.metapreviousbutton.Enabled = False
		Me.metapreviousbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.metapreviousbutton.HoverImage = Nothing
		Me.metapreviousbutton.ImageOff = Nothing
		Me.metapreviousbutton.Index = 0
		Me.metapreviousbutton.Location = New System.Drawing.Point(0, 8)
		Me.metapreviousbutton.Name = "metapreviousbutton"
		Me.metapreviousbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.metapreviousbutton.Size = New System.Drawing.Size(80, 28)
		Me.metapreviousbutton.TabIndex = 0
		Me.metapreviousbutton.Text = "previous"
		Me.metapreviousbutton.UseVisualStyleBackColor = False
		'
		'metaslider
		'
		Me.metaslider.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.metaslider.Cursor = System.Windows.Forms.Cursors.Hand
		Me.metaslider.Enabled = False
		Me.metaslider.Location = New System.Drawing.Point(112, 12)
		Me.metaslider.Maximum = EXPORTPAGECOUNT
		Me.metaslider.MaximumSize = New System.Drawing.Size(10000, 20)
		Me.metaslider.Minimum = 0
		Me.metaslider.MinimumSize = New System.Drawing.Size(20, 20)
		Me.metaslider.Name = "metaslider"
		Me.metaslider.Size = New System.Drawing.Size(412, 20)
		Me.metaslider.Sticky = False
		Me.metaslider.TabIndex = 1
		Me.metaslider.Tag = "0"
		Me.metaslider.Value = CType(500, Short)
		'
		'metasourceheadpanel
		'
		Me.metasourceheadpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
		Me.metasourceheadpanel.Controls.Add(Me.sourcelabel)
		Me.metasourceheadpanel.DesignCollapsed = False
		Me.metasourceheadpanel.DesignColumn = 0
		Me.metasourceheadpanel.DesignColumnCount = 0
		Me.metasourceheadpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
		Me.metasourceheadpanel.DesignIndex = 0
		Me.metasourceheadpanel.DesignRow = 0
		Me.metasourceheadpanel.DesignRowCount = 0
		Me.metasourceheadpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
		Me.metasourceheadpanel.Location = New System.Drawing.Point(0, 348)
		Me.metasourceheadpanel.Name = "metasourceheadpanel"
		Me.metasourceheadpanel.RoundedCorners = 0
		Me.metasourceheadpanel.Size = New System.Drawing.Size(360, 36)
		Me.metasourceheadpanel.TabIndex = 12
		'
		'sourcelabel
		'
		Me.sourcelabel.AccessibleDescription = "text|104"
		Me.sourcelabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.sourcelabel.Location = New System.Drawing.Point(16, 10)
		Me.sourcelabel.Name = "sourcelabel"
		Me.sourcelabel.Size = New System.Drawing.Size(328, 16)
		Me.sourcelabel.TabIndex = 0
		Me.sourcelabel.Text = "sourcelabel"
		Me.sourcelabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'searchmainpanel
		'
		Me.searchmainpanel.Controls.Add(Me.devicegridcontrol)
		Me.searchmainpanel.DesignCollapsed = False
		Me.searchmainpanel.DesignColumn = 0
		Me.searchmainpanel.DesignColumnCount = 0
		Me.searchmainpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
		Me.searchmainpanel.DesignIndex = 0
		Me.searchmainpanel.DesignRow = 0
		Me.searchmainpanel.DesignRowCount = 0
		Me.searchmainpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
		Me.searchmainpanel.Location = New System.Drawing.Point(0, 36)
		Me.searchmainpanel.Name = "searchmainpanel"
		Me.searchmainpanel.RoundedCorners = 0
		Me.searchmainpanel.Size = New System.Drawing.Size(360, 312)
		Me.searchmainpanel.TabIndex = 11
		'
		'devicegridcontrol
		'
		Me.devicegridcontrol.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.devicegridcontrol.Location = New System.Drawing.Point(0, 0)
		Me.devicegridcontrol.MainView = Me.devicegrid
		Me.devicegridcontrol.Name = "devicegridcontrol"
		Me.devicegridcontrol.Size = New System.Drawing.Size(360, 312)
		Me.devicegridcontrol.TabIndex = 0
		Me.devicegridcontrol.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.devicegrid})
		'
		'devicegrid
		'
		Me.devicegrid.ColumnPanelRowHeight = 32
		Me.devicegrid.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.devicecolumn0, Me.devicecolumn1})
		Me.devicegrid.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
		Me.devicegrid.GridControl = Me.devicegridcontrol
		Me.devicegrid.Name = "devicegrid"
		Me.devicegrid.OptionsCustomization.AllowColumnMoving = False
		Me.devicegrid.OptionsCustomization.AllowFilter = False
		Me.devicegrid.OptionsCustomization.AllowGroup = False
		Me.devicegrid.OptionsCustomization.AllowSort = False
		Me.devicegrid.OptionsFind.ShowCloseButton = False
		Me.devicegrid.OptionsFind.ShowFindButton = False
		Me.devicegrid.OptionsSelection.EnableAppearanceFocusedCell = False
		Me.devicegrid.OptionsSelection.MultiSelect = True
		Me.devicegrid.OptionsView.ShowColumnHeaders = False
		Me.devicegrid.OptionsView.ShowGroupPanel = False
		Me.devicegrid.OptionsView.ShowIndicator = False
		Me.devicegrid.RowHeight = 24
		'
		'devicecolumn0
		'
		Me.devicecolumn0.Caption = "devicecolumn0"
		Me.devicecolumn0.MaxWidth = 16
		Me.devicecolumn0.MinWidth = 16
		Me.devicecolumn0.Name = "devicecolumn0"
		Me.devicecolumn0.Visible = True
		Me.devicecolumn0.VisibleIndex = 0
		Me.devicecolumn0.Width = 16
		'
		'devicecolumn1
		'
		Me.devicecolumn1.Caption = "devicecolumn1"
		Me.devicecolumn1.FieldName = "name"
		Me.devicecolumn1.Name = "devicecolumn1"
		Me.devicecolumn1.Visible = True
		Me.devicecolumn1.VisibleIndex = 1
		Me.devicecolumn1.Width = 342
		'
		'searchheadpanel
		'
		Me.searchheadpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
		Me.searchheadpanel.Controls.Add(Me.devicesearchbutton)
		Me.searchheadpanel.Controls.Add(Me.searchlabel)
		Me.searchheadpanel.DesignCollapsed = False
		Me.searchheadpanel.DesignColumn = 0
		Me.searchheadpanel.DesignColumnCount = 0
		Me.searchheadpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
		Me.searchheadpanel.DesignIndex = 0
		Me.searchheadpanel.DesignRow = 0
		Me.searchheadpanel.DesignRowCount = 0
		Me.searchheadpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
		Me.searchheadpanel.Location = New System.Drawing.Point(0, 0)
		Me.searchheadpanel.Name = "searchheadpanel"
		Me.searchheadpanel.RoundedCorners = 0
		Me.searchheadpanel.Size = New System.Drawing.Size(360, 36)
		Me.searchheadpanel.TabIndex = 10
		'
		'devicesearchbutton
		'
		Me.devicesearchbutton.AllowDoubleClick = False
		Me.devicesearchbutton.AllowEllipsis = False
		Me.devicesearchbutton.AllowRightClick = False
		Me.devicesearchbutton.AllowRightRepeat = False
		Me.devicesearchbutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.devicesearchbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.devicesearchbutton.Checked = False
		Me.devicesearchbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.devicesearchbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.devicesearchbutton.DisabledImage = Nothing
		Me.devicesearchbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
		Me.devicesearchbutton.HoverImage = Nothing
		Me.devicesearchbutton.Image = Global.melvafen.My.Resources.Resources.search_general
		Me.devicesearchbutton.ImageOff = Nothing
		Me.devicesearchbutton.Index = 0
		Me.devicesearchbutton.Location = New System.Drawing.Point(324, 6)
		Me.devicesearchbutton.Name = "devicesearchbutton"
		Me.devicesearchbutton.PixelAlign = telmevia.SkinButton.Alignment.Center
		Me.devicesearchbutton.Size = New System.Drawing.Size(28, 24)
		Me.devicesearchbutton.TabIndex = 1
		Me.devicesearchbutton.Tag = ""
		Me.devicesearchbutton.UseVisualStyleBackColor = False
		'
		'searchlabel
		'
		Me.searchlabel.AccessibleDescription = "text|62"
		Me.searchlabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.searchlabel.Location = New System.Drawing.Point(16, 10)
		Me.searchlabel.Name = "searchlabel"
		Me.searchlabel.Size = New System.Drawing.Size(300, 16)
		Me.searchlabel.TabIndex = 0
		Me.searchlabel.Text = "searchlabel"
		Me.searchlabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'chartbutton
		'
		Me.chartbutton.AccessibleDescription = "text|97"
		Me.chartbutton.AllowDoubleClick = False
		Me.chartbutton.AllowEllipsis = False
		Me.chartbutton.AllowRightClick = False
		Me.chartbutton.AllowRightRepeat = False
		Me.chartbutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.chartbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.chartbutton.Checked = False
		Me.chartbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.chartbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.chartbutton.DisabledImage = Nothing
		Me.chartbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.chartbutton.HoverImage = Nothing
		Me.chartbutton.ImageOff = Nothing
		Me.chartbutton.Index = 0
		Me.chartbutton.Location = New System.Drawing.Point(638, 16)
		Me.chartbutton.Name = "chartbutton"
		Me.chartbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.chartbutton.Size = New System.Drawing.Size(80, 28)
		Me.chartbutton.TabIndex = 2
		Me.chartbutton.Text = "chart"
		Me.chartbutton.UseVisualStyleBackColor = False
		'
		'exportmetabutton
		'
		Me.exportmetabutton.AccessibleDescription = "text|95"
		Me.exportmetabutton.AllowDoubleClick = False
		Me.exportmetabutton.AllowEllipsis = False
		Me.exportmetabutton.AllowRightClick = False
		Me.exportmetabutton.AllowRightRepeat = False
		Me.exportmetabutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.exportmetabutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.exportmetabutton.Checked = False
		Me.exportmetabutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.exportmetabutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.exportmetabutton.DisabledImage = Nothing
		Me.exportmetabutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.exportmetabutton.HoverImage = Nothing
		Me.exportmetabutton.ImageOff = Nothing
		Me.exportmetabutton.Index = 0
		Me.exportmetabutton.Location = New System.Drawing.Point(734, 16)
		Me.exportmetabutton.Name = "exportmetabutton"
		Me.exportmetabutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.exportmetabutton.Size = New System.Drawing.Size(80, 28)
		Me.exportmetabutton.TabIndex = 3
		Me.exportmetabutton.Text = "export"
		Me.exportmetabutton.UseVisualStyleBackColor = False
		'
		'metasearchcombo
		'
		Me.metasearchcombo.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.metasearchcombo.Location = New System.Drawing.Point(402, 18)
		Me.metasearchcombo.Name = "metasearchcombo"
		Me.metasearchcombo.Properties.AllowFocused = False
		Me.metasearchcombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
		Me.metasearchcombo.Properties.Appearance.Options.UseBackColor = True
		Me.metasearchcombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
		Me.metasearchcombo.Properties.AppearanceDropDown.Options.UseBackColor = True
		Me.metasearchcombo.Properties.AutoHeight = False
		Me.metasearchcombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.metasearchcombo.Separator = ""
		Me.metasearchcombo.Size = New System.Drawing.Size(220, 24)
		Me.metasearchcombo.TabIndex = 0
		'
		'metasourcemainpanel
		'
		Me.metasourcemainpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
		Me.metasourcemainpanel.Controls.Add(Me.builderbutton)
		Me.metasourcemainpanel.Controls.Add(Me.totimeedit)
		Me.metasourcemainpanel.Controls.Add(Me.fromtimeedit)
		Me.metasourcemainpanel.Controls.Add(Me.todateedit)
		Me.metasourcemainpanel.Controls.Add(Me.fromdateedit)
		Me.metasourcemainpanel.Controls.Add(Me.metasearchbutton)
		Me.metasourcemainpanel.Controls.Add(Me.searchcontrol)
		Me.metasourcemainpanel.Controls.Add(Me.metaelementlistbox)
		Me.metasourcemainpanel.DesignCollapsed = False
		Me.metasourcemainpanel.DesignColumn = 0
		Me.metasourcemainpanel.DesignColumnCount = 0
		Me.metasourcemainpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
		Me.metasourcemainpanel.DesignIndex = 0
		Me.metasourcemainpanel.DesignRow = 0
		Me.metasourcemainpanel.DesignRowCount = 0
		Me.metasourcemainpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
		Me.metasourcemainpanel.Location = New System.Drawing.Point(0, 384)
		Me.metasourcemainpanel.Name = "metasourcemainpanel"
		Me.metasourcemainpanel.RoundedCorners = 0
		Me.metasourcemainpanel.Size = New System.Drawing.Size(360, 312)
		Me.metasourcemainpanel.TabIndex = 13
		'
		'builderbutton
		'
		Me.builderbutton.AccessibleDescription = "text|110"
		Me.builderbutton.AllowDoubleClick = False
		Me.builderbutton.AllowEllipsis = False
		Me.builderbutton.AllowRightClick = False
		Me.builderbutton.AllowRightRepeat = False
		Me.builderbutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.builderbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.builderbutton.Checked = False
		Me.builderbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.builderbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.builderbutton.DisabledImage = Nothing
		Me.builderbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.builderbutton.HoverImage = Nothing
		Me.builderbutton.ImageOff = Nothing
		Me.builderbutton.Index = 0
		Me.builderbutton.Location = New System.Drawing.Point(264, 226)
		Me.builderbutton.Name = "builderbutton"
		Me.builderbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.builderbutton.Size = New System.Drawing.Size(80, 28)
		Me.builderbutton.TabIndex = 19
		Me.builderbutton.Text = "builder"
		Me.builderbutton.UseVisualStyleBackColor = False
		'
		'totimeedit
		'
		Me.totimeedit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.totimeedit.EditValue = New Date(2017, 9, 5, 0, 0, 0, 0)
		Me.totimeedit.Location = New System.Drawing.Point(140, 268)
		Me.totimeedit.Name = "totimeedit"
		Me.totimeedit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
		Me.totimeedit.Properties.Appearance.Options.UseBackColor = True
		Me.totimeedit.Properties.AutoHeight = False
		Me.totimeedit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.totimeedit.Size = New System.Drawing.Size(108, 24)
		Me.totimeedit.TabIndex = 13
		'
		'fromtimeedit
		'
		Me.fromtimeedit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.fromtimeedit.EditValue = New Date(2017, 9, 5, 0, 0, 0, 0)
		Me.fromtimeedit.Location = New System.Drawing.Point(16, 268)
		Me.fromtimeedit.Name = "fromtimeedit"
		Me.fromtimeedit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
		Me.fromtimeedit.Properties.Appearance.Options.UseBackColor = True
		Me.fromtimeedit.Properties.AutoHeight = False
		Me.fromtimeedit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.fromtimeedit.Size = New System.Drawing.Size(108, 24)
		Me.fromtimeedit.TabIndex = 11
		'
		'todateedit
		'
		Me.todateedit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.todateedit.EditValue = New Date(2017, 9, 6, 0, 0, 0, 0)
		Me.todateedit.Location = New System.Drawing.Point(140, 228)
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
		Me.todateedit.Properties.MinValue = New Date(2000, 1, 1, 0, 0, 0, 0)
		Me.todateedit.Properties.ShowPopupShadow = False
		Me.todateedit.Size = New System.Drawing.Size(108, 24)
		Me.todateedit.TabIndex = 12
		Me.todateedit.WatchedMultiSelect = False
		'
		'fromdateedit
		'
		Me.fromdateedit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.fromdateedit.EditValue = New Date(2017, 9, 5, 0, 0, 0, 0)
		Me.fromdateedit.Location = New System.Drawing.Point(16, 228)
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
		Me.fromdateedit.Properties.MinValue = New Date(2000, 1, 1, 0, 0, 0, 0)
		Me.fromdateedit.Properties.ShowPopupShadow = False
		Me.fromdateedit.Size = New System.Drawing.Size(108, 24)
		Me.fromdateedit.TabIndex = 10
		Me.fromdateedit.WatchedMultiSelect = False
		'
		'metasearchbutton
		'
		Me.metasearchbutton.AccessibleDescription = "text|57"
		Me.metasearchbutton.AllowDoubleClick = False
		Me.metasearchbutton.AllowEllipsis = False
		Me.metasearchbutton.AllowRightClick = False
		Me.metasearchbutton.AllowRightRepeat = False
		Me.metasearchbutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.metasearchbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.metasearchbutton.Checked = False
		Me.metasearchbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.metasearchbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.metasearchbutton.DisabledImage = Nothing
		Me.metasearchbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.metasearchbutton.HoverImage = Nothing
		Me.metasearchbutton.ImageOff = Nothing
		Me.metasearchbutton.Index = 0
		Me.metasearchbutton.Location = New System.Drawing.Point(264, 266)
		Me.metasearchbutton.Name = "metasearchbutton"
		Me.metasearchbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.metasearchbutton.Size = New System.Drawing.Size(80, 28)
		Me.metasearchbutton.TabIndex = 20
		Me.metasearchbutton.Text = "search"
		Me.metasearchbutton.UseVisualStyleBackColor = False
		'
		'searchcontrol
		'
		Me.searchcontrol.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.searchcontrol.Enabled = False
		Me.searchcontrol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchcontrol.Location = New System.Drawing.Point(0, 16)
		Me.searchcontrol.Name = "searchcontrol"
		Me.searchcontrol.Size = New System.Drawing.Size(360, 196)
		Me.searchcontrol.TabIndex = 0
		'
		'metaelementlistbox
		'
		Me.metaelementlistbox.AllowCustomRenderer = False
		Me.metaelementlistbox.AllowSelectAllByKey = False
		Me.metaelementlistbox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.metaelementlistbox.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
		Me.metaelementlistbox.Appearance.Options.UseBackColor = True
		Me.metaelementlistbox.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.metaelementlistbox.Cursor = System.Windows.Forms.Cursors.Default
		Me.metaelementlistbox.HotTrackItems = True
		Me.metaelementlistbox.HotTrackSelectMode = DevExpress.XtraEditors.HotTrackSelectMode.SelectItemOnHotTrackEx
		Me.metaelementlistbox.Index = 0
		Me.metaelementlistbox.ItemHeight = 24
		Me.metaelementlistbox.Location = New System.Drawing.Point(0, 0)
		Me.metaelementlistbox.Name = "metaelementlistbox"
		Me.metaelementlistbox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.metaelementlistbox.ShowFocusRect = False
		Me.metaelementlistbox.Size = New System.Drawing.Size(360, 212)
		Me.metaelementlistbox.TabIndex = 0
		Me.metaelementlistbox.TextIndent = 16
		Me.metaelementlistbox.Visible = False
		'
		'metarowspanel
		'
		Me.metarowspanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.metarowspanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
		Me.metarowspanel.Buffered = False
		Me.metarowspanel.Controls.Add(Me.listsearchbutton)
		Me.metarowspanel.Controls.Add(Me.metagridcontrol)
		Me.metarowspanel.Location = New System.Drawing.Point(376, 104)
		Me.metarowspanel.Name = "metarowspanel"
		Me.metarowspanel.Size = New System.Drawing.Size(632, 464)
		Me.metarowspanel.TabIndex = 5
		Me.metarowspanel.Visible = False
		'
		'listsearchbutton
		'
		Me.listsearchbutton.AllowDoubleClick = False
		Me.listsearchbutton.AllowEllipsis = False
		Me.listsearchbutton.AllowRightClick = False
		Me.listsearchbutton.AllowRightRepeat = False
		Me.listsearchbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.listsearchbutton.Checked = False
		Me.listsearchbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.listsearchbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.listsearchbutton.DisabledImage = Nothing
		Me.listsearchbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
		Me.listsearchbutton.HoverImage = Nothing
		Me.listsearchbutton.Image = Global.melvafen.My.Resources.Resources.search_general_darker
		Me.listsearchbutton.ImageOff = Nothing
		Me.listsearchbutton.Index = 0
		Me.listsearchbutton.Location = New System.Drawing.Point(584, 4)
		Me.listsearchbutton.Name = "listsearchbutton"
		Me.listsearchbutton.PixelAlign = telmevia.SkinButton.Alignment.Right
		Me.listsearchbutton.Size = New System.Drawing.Size(28, 24)
		Me.listsearchbutton.TabIndex = 100
		Me.listsearchbutton.Tag = ""
		Me.listsearchbutton.UseVisualStyleBackColor = False
		'
		'metagridcontrol
		'
		Me.metagridcontrol.AccessibleDescription = "listview|46"
		Me.metagridcontrol.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.metagridcontrol.Location = New System.Drawing.Point(16, 0)
		Me.metagridcontrol.MainView = Me.metagrid
		Me.metagridcontrol.Name = "metagridcontrol"
		Me.metagridcontrol.Size = New System.Drawing.Size(600, 464)
		Me.metagridcontrol.TabIndex = 0
		Me.metagridcontrol.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.metagrid})
		'
		'metagrid
		'
		Me.metagrid.ColumnPanelRowHeight = 32
		Me.metagrid.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.metacolumn1, Me.metacolumn2, Me.metacolumn3, Me.metacolumn4, Me.metacolumn5, Me.metacolumn6})
		Me.metagrid.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
		Me.metagrid.GridControl = Me.metagridcontrol
		Me.metagrid.Name = "metagrid"
		Me.metagrid.OptionsCustomization.AllowColumnMoving = False
		Me.metagrid.OptionsCustomization.AllowFilter = False
		Me.metagrid.OptionsCustomization.AllowGroup = False
		Me.metagrid.OptionsFind.ShowFindButton = False
		Me.metagrid.OptionsSelection.EnableAppearanceFocusedCell = False
		Me.metagrid.OptionsSelection.MultiSelect = True
		Me.metagrid.OptionsView.ShowGroupPanel = False
		Me.metagrid.OptionsView.ShowIndicator = False
		Me.metagrid.RowHeight = 24
		'
		'metacolumn1
		'
		Me.metacolumn1.Caption = "metacolumn1"
		Me.metacolumn1.DisplayFormat.FormatString = "d.M.yyyy HH:mm:ss.ff"
		Me.metacolumn1.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
		Me.metacolumn1.FieldName = "starttime"
		Me.metacolumn1.MaxWidth = 150
		Me.metacolumn1.Name = "metacolumn1"
		Me.metacolumn1.Visible = True
		Me.metacolumn1.VisibleIndex = 0
		Me.metacolumn1.Width = 100
		'
		'metacolumn2
		'
		Me.metacolumn2.Caption = "metacolumn2"
		Me.metacolumn2.DisplayFormat.FormatString = "d.M.yyyy HH:mm:ss.ff"
		Me.metacolumn2.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
		Me.metacolumn2.FieldName = "stoptime"
		Me.metacolumn2.MaxWidth = 150
		Me.metacolumn2.Name = "metacolumn2"
		Me.metacolumn2.Visible = True
		Me.metacolumn2.VisibleIndex = 1
		Me.metacolumn2.Width = 100
		'
		'metacolumn3
		'
		Me.metacolumn3.Caption = "metacolumn3"
		Me.metacolumn3.FieldName = "server"
		Me.metacolumn3.Name = "metacolumn3"
		Me.metacolumn3.Visible = True
		Me.metacolumn3.VisibleIndex = 2
		Me.metacolumn3.Width = 100
		'
		'metacolumn4
		'
		Me.metacolumn4.Caption = "metacolumn4"
		Me.metacolumn4.FieldName = "device"
		Me.metacolumn4.Name = "metacolumn4"
		Me.metacolumn4.Visible = True
		Me.metacolumn4.VisibleIndex = 3
		Me.metacolumn4.Width = 100
		'
		'metacolumn5
		'
		Me.metacolumn5.Caption = "metacolumn5"
		Me.metacolumn5.FieldName = "source"
		Me.metacolumn5.Name = "metacolumn5"
		Me.metacolumn5.Visible = True
		Me.metacolumn5.VisibleIndex = 4
		Me.metacolumn5.Width = 100
		'
		'metacolumn6
		'
		Me.metacolumn6.Caption = "metacolumn6"
		Me.metacolumn6.FieldName = "data"
		Me.metacolumn6.Name = "metacolumn6"
		Me.metacolumn6.Visible = True
		Me.metacolumn6.VisibleIndex = 5
		Me.metacolumn6.Width = 100
		'
		'metapreviewpanel
		'
		Me.metapreviewpanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.metapreviewpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
		Me.metapreviewpanel.Buffered = False
		Me.metapreviewpanel.Controls.Add(Me.noresultlabel)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer13)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer16)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer15)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer14)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer12)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer11)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer10)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer9)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer8)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer7)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer6)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer5)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer4)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer3)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer2)
		Me.metapreviewpanel.Controls.Add(Me.searchviewer1)
		Me.metapreviewpanel.Location = New System.Drawing.Point(376, 104)
		Me.metapreviewpanel.Name = "metapreviewpanel"
		Me.metapreviewpanel.Size = New System.Drawing.Size(632, 464)
		Me.metapreviewpanel.TabIndex = 5
		'
		'noresultlabel
		'
		Me.noresultlabel.AccessibleDescription = "text|109"
		Me.noresultlabel.Location = New System.Drawing.Point(32, 32)
		Me.noresultlabel.Name = "noresultlabel"
		Me.noresultlabel.Size = New System.Drawing.Size(160, 16)
		Me.noresultlabel.TabIndex = 0
		Me.noresultlabel.Text = "noresultlabel"
		Me.noresultlabel.Visible = False
		'
		'searchviewer13
		'
		Me.searchviewer13.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer13.CaptionVisible = True
		Me.searchviewer13.DrawCanEdit = False
		Me.searchviewer13.DrawRelativeRange = 0
		Me.searchviewer13.FooterVisible = False
		Me.searchviewer13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer13.Location = New System.Drawing.Point(16, 216)
		Me.searchviewer13.Name = "searchviewer13"
		Me.searchviewer13.ShouldAdoptVideoSize = False
		Me.searchviewer13.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer13.TabIndex = 12
		Me.searchviewer13.Tag = "12"
		Me.searchviewer13.Visible = False
		'
		'searchviewer16
		'
		Me.searchviewer16.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer16.CaptionVisible = True
		Me.searchviewer16.DrawCanEdit = False
		Me.searchviewer16.DrawRelativeRange = 0
		Me.searchviewer16.FooterVisible = False
		Me.searchviewer16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer16.Location = New System.Drawing.Point(316, 216)
		Me.searchviewer16.Name = "searchviewer16"
		Me.searchviewer16.ShouldAdoptVideoSize = False
		Me.searchviewer16.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer16.TabIndex = 15
		Me.searchviewer16.Tag = "15"
		Me.searchviewer16.Visible = False
		'
		'searchviewer15
		'
		Me.searchviewer15.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer15.CaptionVisible = True
		Me.searchviewer15.DrawCanEdit = False
		Me.searchviewer15.DrawRelativeRange = 0
		Me.searchviewer15.FooterVisible = False
		Me.searchviewer15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer15.Location = New System.Drawing.Point(216, 216)
		Me.searchviewer15.Name = "searchviewer15"
		Me.searchviewer15.ShouldAdoptVideoSize = False
		Me.searchviewer15.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer15.TabIndex = 14
		Me.searchviewer15.Tag = "14"
		Me.searchviewer15.Visible = False
		'
		'searchviewer14
		'
		Me.searchviewer14.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer14.CaptionVisible = True
		Me.searchviewer14.DrawCanEdit = False
		Me.searchviewer14.DrawRelativeRange = 0
		Me.searchviewer14.FooterVisible = False
		Me.searchviewer14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer14.Location = New System.Drawing.Point(116, 216)
		Me.searchviewer14.Name = "searchviewer14"
		Me.searchviewer14.ShouldAdoptVideoSize = False
		Me.searchviewer14.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer14.TabIndex = 13
		Me.searchviewer14.Tag = "13"
		Me.searchviewer14.Visible = False
		'
		'searchviewer12
		'
		Me.searchviewer12.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer12.CaptionVisible = True
		Me.searchviewer12.DrawCanEdit = False
		Me.searchviewer12.DrawRelativeRange = 0
		Me.searchviewer12.FooterVisible = False
		Me.searchviewer12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer12.Location = New System.Drawing.Point(516, 116)
		Me.searchviewer12.Name = "searchviewer12"
		Me.searchviewer12.ShouldAdoptVideoSize = False
		Me.searchviewer12.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer12.TabIndex = 11
		Me.searchviewer12.Tag = "11"
		Me.searchviewer12.Visible = False
		'
		'searchviewer11
		'
		Me.searchviewer11.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer11.CaptionVisible = True
		Me.searchviewer11.DrawCanEdit = False
		Me.searchviewer11.DrawRelativeRange = 0
		Me.searchviewer11.FooterVisible = False
		Me.searchviewer11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer11.Location = New System.Drawing.Point(416, 116)
		Me.searchviewer11.Name = "searchviewer11"
		Me.searchviewer11.ShouldAdoptVideoSize = False
		Me.searchviewer11.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer11.TabIndex = 10
		Me.searchviewer11.Tag = "10"
		Me.searchviewer11.Visible = False
		'
		'searchviewer10
		'
		Me.searchviewer10.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer10.CaptionVisible = True
		Me.searchviewer10.DrawCanEdit = False
		Me.searchviewer10.DrawRelativeRange = 0
		Me.searchviewer10.FooterVisible = False
		Me.searchviewer10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer10.Location = New System.Drawing.Point(316, 116)
		Me.searchviewer10.Name = "searchviewer10"
		Me.searchviewer10.ShouldAdoptVideoSize = False
		Me.searchviewer10.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer10.TabIndex = 9
		Me.searchviewer10.Tag = "9"
		Me.searchviewer10.Visible = False
		'
		'searchviewer9
		'
		Me.searchviewer9.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer9.CaptionVisible = True
		Me.searchviewer9.DrawCanEdit = False
		Me.searchviewer9.DrawRelativeRange = 0
		Me.searchviewer9.FooterVisible = False
		Me.searchviewer9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer9.Location = New System.Drawing.Point(216, 116)
		Me.searchviewer9.Name = "searchviewer9"
		Me.searchviewer9.ShouldAdoptVideoSize = False
		Me.searchviewer9.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer9.TabIndex = 8
		Me.searchviewer9.Tag = "8"
		Me.searchviewer9.Visible = False
		'
		'searchviewer8
		'
		Me.searchviewer8.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer8.CaptionVisible = True
		Me.searchviewer8.DrawCanEdit = False
		Me.searchviewer8.DrawRelativeRange = 0
		Me.searchviewer8.FooterVisible = False
		Me.searchviewer8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer8.Location = New System.Drawing.Point(116, 116)
		Me.searchviewer8.Name = "searchviewer8"
		Me.searchviewer8.ShouldAdoptVideoSize = False
		Me.searchviewer8.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer8.TabIndex = 7
		Me.searchviewer8.Tag = "7"
		Me.searchviewer8.Visible = False
		'
		'searchviewer7
		'
		Me.searchviewer7.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer7.CaptionVisible = True
		Me.searchviewer7.DrawCanEdit = False
		Me.searchviewer7.DrawRelativeRange = 0
		Me.searchviewer7.FooterVisible = False
		Me.searchviewer7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer7.Location = New System.Drawing.Point(16, 116)
		Me.searchviewer7.Name = "searchviewer7"
		Me.searchviewer7.ShouldAdoptVideoSize = False
		Me.searchviewer7.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer7.TabIndex = 6
		Me.searchviewer7.Tag = "6"
		Me.searchviewer7.Visible = False
		'
		'searchviewer6
		'
		Me.searchviewer6.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer6.CaptionVisible = True
		Me.searchviewer6.DrawCanEdit = False
		Me.searchviewer6.DrawRelativeRange = 0
		Me.searchviewer6.FooterVisible = False
		Me.searchviewer6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer6.Location = New System.Drawing.Point(516, 16)
		Me.searchviewer6.Name = "searchviewer6"
		Me.searchviewer6.ShouldAdoptVideoSize = False
		Me.searchviewer6.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer6.TabIndex = 5
		Me.searchviewer6.Tag = "5"
		Me.searchviewer6.Visible = False
		'
		'searchviewer5
		'
		Me.searchviewer5.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer5.CaptionVisible = True
		Me.searchviewer5.DrawCanEdit = False
		Me.searchviewer5.DrawRelativeRange = 0
		Me.searchviewer5.FooterVisible = False
		Me.searchviewer5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer5.Location = New System.Drawing.Point(416, 16)
		Me.searchviewer5.Name = "searchviewer5"
		Me.searchviewer5.ShouldAdoptVideoSize = False
		Me.searchviewer5.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer5.TabIndex = 4
		Me.searchviewer5.Tag = "4"
		Me.searchviewer5.Visible = False
		'
		'searchviewer4
		'
		Me.searchviewer4.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer4.CaptionVisible = True
		Me.searchviewer4.DrawCanEdit = False
		Me.searchviewer4.DrawRelativeRange = 0
		Me.searchviewer4.FooterVisible = False
		Me.searchviewer4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer4.Location = New System.Drawing.Point(316, 16)
		Me.searchviewer4.Name = "searchviewer4"
		Me.searchviewer4.ShouldAdoptVideoSize = False
		Me.searchviewer4.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer4.TabIndex = 3
		Me.searchviewer4.Tag = "3"
		Me.searchviewer4.Visible = False
		'
		'searchviewer3
		'
		Me.searchviewer3.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer3.CaptionVisible = True
		Me.searchviewer3.DrawCanEdit = False
		Me.searchviewer3.DrawRelativeRange = 0
		Me.searchviewer3.FooterVisible = False
		Me.searchviewer3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer3.Location = New System.Drawing.Point(216, 16)
		Me.searchviewer3.Name = "searchviewer3"
		Me.searchviewer3.ShouldAdoptVideoSize = False
		Me.searchviewer3.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer3.TabIndex = 2
		Me.searchviewer3.Tag = "2"
		Me.searchviewer3.Visible = False
		'
		'searchviewer2
		'
		Me.searchviewer2.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer2.CaptionVisible = True
		Me.searchviewer2.DrawCanEdit = False
		Me.searchviewer2.DrawRelativeRange = 0
		Me.searchviewer2.FooterVisible = False
		Me.searchviewer2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer2.Location = New System.Drawing.Point(116, 16)
		Me.searchviewer2.Name = "searchviewer2"
		Me.searchviewer2.ShouldAdoptVideoSize = False
		Me.searchviewer2.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer2.TabIndex = 1
		Me.searchviewer2.Tag = "1"
		Me.searchviewer2.Visible = False
		'
		'searchviewer1
		'
		Me.searchviewer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.searchviewer1.CaptionVisible = True
		Me.searchviewer1.DrawCanEdit = False
		Me.searchviewer1.DrawRelativeRange = 0
		Me.searchviewer1.FooterVisible = False
		Me.searchviewer1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.searchviewer1.Location = New System.Drawing.Point(16, 16)
		Me.searchviewer1.Name = "searchviewer1"
		Me.searchviewer1.ShouldAdoptVideoSize = False
		Me.searchviewer1.Size = New System.Drawing.Size(80, 80)
		Me.searchviewer1.TabIndex = 0
		Me.searchviewer1.Tag = "0"
		Me.searchviewer1.Visible = False
		'
		'metasearchstylepanel
		'
		Me.metasearchstylepanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.metasearchstylepanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
		Me.metasearchstylepanel.Controls.Add(Me.rowscombo)
		Me.metasearchstylepanel.Controls.Add(Me.previewcheck)
		Me.metasearchstylepanel.Controls.Add(Me.rowscheck)
		Me.metasearchstylepanel.Location = New System.Drawing.Point(376, 56)
		Me.metasearchstylepanel.Name = "metasearchstylepanel"
		Me.metasearchstylepanel.Size = New System.Drawing.Size(632, 48)
		Me.metasearchstylepanel.TabIndex = 4
		'
		'rowscombo
		'
		Me.rowscombo.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.rowscombo.EditValue = "50"
		Me.rowscombo.Enabled = False
		Me.rowscombo.Location = New System.Drawing.Point(484, 12)
		Me.rowscombo.Name = "rowscombo"
		Me.rowscombo.Properties.AllowFocused = False
		Me.rowscombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
		Me.rowscombo.Properties.Appearance.Options.UseBackColor = True
		Me.rowscombo.Properties.Appearance.Options.UseTextOptions = True
		Me.rowscombo.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.rowscombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
		Me.rowscombo.Properties.AppearanceDropDown.Options.UseBackColor = True
		Me.rowscombo.Properties.AutoHeight = False
		Me.rowscombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.rowscombo.Properties.Items.AddRange(New Object() {"16", "25", "50", "100", "500"})
		Me.rowscombo.Separator = ""
		Me.rowscombo.Size = New System.Drawing.Size(60, 24)
		Me.rowscombo.TabIndex = 2
		'
		'previewcheck
		'
		Me.previewcheck.AccessibleDescription = "text|107"
		Me.previewcheck.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.previewcheck.Checked = True
		Me.previewcheck.Location = New System.Drawing.Point(166, 16)
		Me.previewcheck.Name = "previewcheck"
		Me.previewcheck.Size = New System.Drawing.Size(140, 16)
		Me.previewcheck.TabIndex = 0
		Me.previewcheck.TabStop = True
		Me.previewcheck.Text = "previewcheck"
		Me.previewcheck.UseVisualStyleBackColor = True
		'
		'rowscheck
		'
		Me.rowscheck.AccessibleDescription = "text|108"
		Me.rowscheck.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.rowscheck.Location = New System.Drawing.Point(326, 16)
		Me.rowscheck.Name = "rowscheck"
		Me.rowscheck.Size = New System.Drawing.Size(140, 16)
		Me.rowscheck.TabIndex = 1
		Me.rowscheck.Text = "rowscheck"
		Me.rowscheck.UseVisualStyleBackColor = True
		'
		'servermediapanel
		'
		Me.servermediapanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.servermediapanel.Buffered = False
		Me.servermediapanel.Controls.Add(Me.medialoadingimage)
		Me.servermediapanel.Controls.Add(Me.nodatamessage)
		Me.servermediapanel.Controls.Add(Me.infodownloadbutton)
		Me.servermediapanel.Controls.Add(Me.hourbutton)
		Me.servermediapanel.Controls.Add(Me.daybutton)
		Me.servermediapanel.Controls.Add(Me.mediadatelabel)
		Me.servermediapanel.Controls.Add(Me.refreshbutton)
		Me.servermediapanel.Controls.Add(Me.mediasearchcombo)
		Me.servermediapanel.Controls.Add(Me.mediagridcontrol1)
		Me.servermediapanel.Controls.Add(Me.mediagridcontrol2)
		Me.servermediapanel.Location = New System.Drawing.Point(0, 44)
		Me.servermediapanel.Name = "servermediapanel"
		Me.servermediapanel.Size = New System.Drawing.Size(1024, 636)
		Me.servermediapanel.TabIndex = 1
		Me.servermediapanel.Visible = False
		'
		'medialoadingimage
		'
		Me.medialoadingimage.Image = Global.melvafen.My.Resources.Resources.loading
		Me.medialoadingimage.Location = New System.Drawing.Point(40, 8)
		Me.medialoadingimage.Name = "medialoadingimage"
		Me.medialoadingimage.Size = New System.Drawing.Size(60, 60)
		Me.medialoadingimage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.medialoadingimage.TabIndex = 106
		Me.medialoadingimage.TabStop = False
		Me.medialoadingimage.Visible = False
		'
		'nodatamessage
		'
		Me.nodatamessage.AccessibleDescription = "text|10"
		Me.nodatamessage.Location = New System.Drawing.Point(8, 8)
		Me.nodatamessage.Name = "nodatamessage"
		Me.nodatamessage.Size = New System.Drawing.Size(260, 24)
		Me.nodatamessage.Style = lanradex.MessageTextBox.Styles.Hint
		Me.nodatamessage.TabIndex = 50
		Me.nodatamessage.Visible = False
		'
		'infodownloadbutton
		'
		Me.infodownloadbutton.AllowDoubleClick = False
		Me.infodownloadbutton.AllowEllipsis = False
		Me.infodownloadbutton.AllowRightClick = False
		Me.infodownloadbutton.AllowRightRepeat = False
		Me.infodownloadbutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.infodownloadbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.infodownloadbutton.Checked = False
		Me.infodownloadbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.infodownloadbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.infodownloadbutton.DisabledImage = Nothing
		Me.infodownloadbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
		Me.infodownloadbutton.HoverImage = Nothing
		Me.infodownloadbutton.Image = Global.melvafen.My.Resources.Resources.message_info
		Me.infodownloadbutton.ImageOff = Nothing
		Me.infodownloadbutton.Index = 0
		Me.infodownloadbutton.Location = New System.Drawing.Point(980, 16)
		Me.infodownloadbutton.Name = "infodownloadbutton"
		Me.infodownloadbutton.PixelAlign = telmevia.SkinButton.Alignment.Middle
		Me.infodownloadbutton.Size = New System.Drawing.Size(28, 24)
		Me.infodownloadbutton.TabIndex = 50
		Me.infodownloadbutton.Tag = ""
		Me.infodownloadbutton.UseVisualStyleBackColor = False
		'
		'hourbutton
		'
		Me.hourbutton.AccessibleDescription = "text|8"
		Me.hourbutton.AllowDoubleClick = False
		Me.hourbutton.AllowEllipsis = False
		Me.hourbutton.AllowRightClick = False
		Me.hourbutton.AllowRightRepeat = False
		Me.hourbutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.hourbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.Radio
		Me.hourbutton.Checked = False
		Me.hourbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.hourbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.hourbutton.DisabledImage = Nothing
		Me.hourbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.hourbutton.HoverImage = Nothing
		Me.hourbutton.ImageOff = Nothing
		Me.hourbutton.Index = 0
		Me.hourbutton.Location = New System.Drawing.Point(830, 16)
		Me.hourbutton.Name = "hourbutton"
		Me.hourbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.hourbutton.Size = New System.Drawing.Size(80, 28)
		Me.hourbutton.TabIndex = 3
		Me.hourbutton.Text = "hours"
		Me.hourbutton.UseVisualStyleBackColor = True
		'
		'daybutton
		'
		Me.daybutton.AccessibleDescription = "text|7"
		Me.daybutton.AllowDoubleClick = False
		Me.daybutton.AllowEllipsis = False
		Me.daybutton.AllowRightClick = False
		Me.daybutton.AllowRightRepeat = False
		Me.daybutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.daybutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.Radio
		Me.daybutton.Checked = True
		Me.daybutton.CheckStatus = telmevia.SkinButton.CheckStates.Checked
		Me.daybutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.daybutton.DisabledImage = Nothing
		Me.daybutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.daybutton.HoverImage = Nothing
		Me.daybutton.ImageOff = Nothing
		Me.daybutton.Index = 0
		Me.daybutton.Location = New System.Drawing.Point(734, 16)
		Me.daybutton.Name = "daybutton"
		Me.daybutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.daybutton.Size = New System.Drawing.Size(80, 28)
		Me.daybutton.TabIndex = 2
		Me.daybutton.Text = "days"
		Me.daybutton.UseVisualStyleBackColor = True
		'
		'mediadatelabel
		'
		Me.mediadatelabel.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.mediadatelabel.Location = New System.Drawing.Point(188, 22)
		Me.mediadatelabel.Name = "mediadatelabel"
		Me.mediadatelabel.Size = New System.Drawing.Size(200, 16)
		Me.mediadatelabel.TabIndex = 4
		Me.mediadatelabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'refreshbutton
		'
		Me.refreshbutton.AccessibleDescription = "text|84"
		Me.refreshbutton.AllowDoubleClick = False
		Me.refreshbutton.AllowEllipsis = False
		Me.refreshbutton.AllowRightClick = False
		Me.refreshbutton.AllowRightRepeat = False
		Me.refreshbutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.refreshbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.refreshbutton.Checked = False
		Me.refreshbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.refreshbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.refreshbutton.DisabledImage = Nothing
		Me.refreshbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.refreshbutton.HoverImage = Nothing
		Me.refreshbutton.ImageOff = Nothing
		Me.refreshbutton.Index = 0
		Me.refreshbutton.Location = New System.Drawing.Point(638, 16)
		Me.refreshbutton.Name = "refreshbutton"
		Me.refreshbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.refreshbutton.Size = New System.Drawing.Size(80, 28)
		Me.refreshbutton.TabIndex = 1
		Me.refreshbutton.Text = "refresh"
		Me.refreshbutton.UseVisualStyleBackColor = False
		'
		'mediasearchcombo
		'
		Me.mediasearchcombo.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.mediasearchcombo.Location = New System.Drawing.Point(402, 18)
		Me.mediasearchcombo.Name = "mediasearchcombo"
		Me.mediasearchcombo.Properties.AllowFocused = False
		Me.mediasearchcombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
		Me.mediasearchcombo.Properties.Appearance.Options.UseBackColor = True
		Me.mediasearchcombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
		Me.mediasearchcombo.Properties.AppearanceDropDown.Options.UseBackColor = True
		Me.mediasearchcombo.Properties.AutoHeight = False
		Me.mediasearchcombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.mediasearchcombo.Separator = ""
		Me.mediasearchcombo.Size = New System.Drawing.Size(220, 24)
		Me.mediasearchcombo.TabIndex = 0
		'
		'mediagridcontrol1
		'
		Me.mediagridcontrol1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.mediagridcontrol1.Location = New System.Drawing.Point(16, 60)
		Me.mediagridcontrol1.MainView = Me.mediagrid1
		Me.mediagridcontrol1.Name = "mediagridcontrol1"
		Me.mediagridcontrol1.Size = New System.Drawing.Size(992, 560)
		Me.mediagridcontrol1.TabIndex = 10
		Me.mediagridcontrol1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.mediagrid1})
		Me.mediagridcontrol1.Visible = False
		'
		'mediagrid1
		'
		Me.mediagrid1.ColumnPanelRowHeight = 32
		Me.mediagrid1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
		Me.mediagrid1.GridControl = Me.mediagridcontrol1
		Me.mediagrid1.Name = "mediagrid1"
		Me.mediagrid1.OptionsBehavior.Editable = False
		Me.mediagrid1.OptionsCustomization.AllowColumnMoving = False
		Me.mediagrid1.OptionsCustomization.AllowFilter = False
		Me.mediagrid1.OptionsCustomization.AllowGroup = False
		Me.mediagrid1.OptionsCustomization.AllowSort = False
		Me.mediagrid1.OptionsFind.ShowFindButton = False
		Me.mediagrid1.OptionsSelection.EnableAppearanceFocusedCell = False
		Me.mediagrid1.OptionsSelection.EnableAppearanceFocusedRow = False
		Me.mediagrid1.OptionsView.ColumnAutoWidth = False
		Me.mediagrid1.OptionsView.ShowGroupPanel = False
		Me.mediagrid1.OptionsView.ShowIndicator = False
		Me.mediagrid1.RowHeight = 24
		'
		'mediagridcontrol2
		'
		Me.mediagridcontrol2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.mediagridcontrol2.Location = New System.Drawing.Point(16, 60)
		Me.mediagridcontrol2.MainView = Me.mediagrid2
		Me.mediagridcontrol2.Name = "mediagridcontrol2"
		Me.mediagridcontrol2.Size = New System.Drawing.Size(992, 560)
		Me.mediagridcontrol2.TabIndex = 10
		Me.mediagridcontrol2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.mediagrid2})
		Me.mediagridcontrol2.Visible = False
		'
		'mediagrid2
		'
		Me.mediagrid2.ColumnPanelRowHeight = 32
		Me.mediagrid2.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
		Me.mediagrid2.GridControl = Me.mediagridcontrol2
		Me.mediagrid2.Name = "mediagrid2"
		Me.mediagrid2.OptionsBehavior.Editable = False
		Me.mediagrid2.OptionsCustomization.AllowColumnMoving = False
		Me.mediagrid2.OptionsCustomization.AllowFilter = False
		Me.mediagrid2.OptionsCustomization.AllowGroup = False
		Me.mediagrid2.OptionsCustomization.AllowSort = False
		Me.mediagrid2.OptionsFind.ShowFindButton = False
		Me.mediagrid2.OptionsSelection.EnableAppearanceFocusedCell = False
		Me.mediagrid2.OptionsSelection.EnableAppearanceFocusedRow = False
		Me.mediagrid2.OptionsView.ColumnAutoWidth = False
		Me.mediagrid2.OptionsView.ShowGroupPanel = False
		Me.mediagrid2.OptionsView.ShowIndicator = False
		Me.mediagrid2.RowHeight = 24
		'
		'serverpreviewpanel
		'
		Me.serverpreviewpanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.serverpreviewpanel.Buffered = False
		Me.serverpreviewpanel.Controls.Add(Me.videosliderpanel)
		Me.serverpreviewpanel.Controls.Add(Me.mediacontentlistbox)
		Me.serverpreviewpanel.Controls.Add(Me.loadingimage)
		Me.serverpreviewpanel.Controls.Add(Me.infobutton2)
		Me.serverpreviewpanel.Controls.Add(Me.resolutioncombo)
		Me.serverpreviewpanel.Controls.Add(Me.backmediabutton)
		Me.serverpreviewpanel.Controls.Add(Me.mediapreviewpanel)
		Me.serverpreviewpanel.Controls.Add(Me.eventpanel)
		Me.serverpreviewpanel.Controls.Add(Me.bookmarkpanel)
		Me.serverpreviewpanel.Location = New System.Drawing.Point(0, 44)
		Me.serverpreviewpanel.Name = "serverpreviewpanel"
		Me.serverpreviewpanel.Size = New System.Drawing.Size(1024, 636)
		Me.serverpreviewpanel.TabIndex = 1
		Me.serverpreviewpanel.Visible = False
		'
		'videosliderpanel
		'
		Me.videosliderpanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.videosliderpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
		Me.videosliderpanel.Buffered = False
		Me.videosliderpanel.Controls.Add(Me.previewslider)
		Me.videosliderpanel.Location = New System.Drawing.Point(16, 324)
		Me.videosliderpanel.Name = "videosliderpanel"
		Me.videosliderpanel.Size = New System.Drawing.Size(992, 44)
		Me.videosliderpanel.TabIndex = 4
		'
		'previewslider
		'
		Me.previewslider.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.previewslider.Cursor = System.Windows.Forms.Cursors.Hand
		Me.previewslider.Enabled = False
		Me.previewslider.Location = New System.Drawing.Point(196, 12)
		Me.previewslider.Maximum = 9000
		Me.previewslider.MaximumSize = New System.Drawing.Size(10000, 20)
		Me.previewslider.Minimum = 0
		Me.previewslider.MinimumSize = New System.Drawing.Size(20, 20)
		Me.previewslider.Name = "previewslider"
		Me.previewslider.Size = New System.Drawing.Size(600, 20)
		Me.previewslider.Sticky = False
		Me.previewslider.TabIndex = 0
		Me.previewslider.Value = CType(0, Short)
		'
		'mediacontentlistbox
		'
		Me.mediacontentlistbox.AllowCustomRenderer = False
		Me.mediacontentlistbox.AllowSelectAllByKey = False
		Me.mediacontentlistbox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.mediacontentlistbox.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
		Me.mediacontentlistbox.Appearance.Options.UseBackColor = True
		Me.mediacontentlistbox.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.mediacontentlistbox.Cursor = System.Windows.Forms.Cursors.Default
		Me.mediacontentlistbox.HotTrackItems = True
		Me.mediacontentlistbox.HotTrackSelectMode = DevExpress.XtraEditors.HotTrackSelectMode.SelectItemOnHotTrackEx
		Me.mediacontentlistbox.Index = 0
		Me.mediacontentlistbox.ItemHeight = 36
		Me.mediacontentlistbox.Location = New System.Drawing.Point(0, 384)
		Me.mediacontentlistbox.Name = "mediacontentlistbox"
		Me.mediacontentlistbox.ShowFocusRect = False
		Me.mediacontentlistbox.Size = New System.Drawing.Size(180, 252)
		Me.mediacontentlistbox.TabIndex = 9
		Me.mediacontentlistbox.TextIndent = 8
		'
		'loadingimage
		'
		Me.loadingimage.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.loadingimage.Image = Global.melvafen.My.Resources.Resources.loading
		Me.loadingimage.Location = New System.Drawing.Point(332, 0)
		Me.loadingimage.Name = "loadingimage"
		Me.loadingimage.Size = New System.Drawing.Size(60, 60)
		Me.loadingimage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.loadingimage.TabIndex = 105
		Me.loadingimage.TabStop = False
		Me.loadingimage.Visible = False
		'
		'infobutton2
		'
		Me.infobutton2.AllowDoubleClick = False
		Me.infobutton2.AllowEllipsis = False
		Me.infobutton2.AllowRightClick = False
		Me.infobutton2.AllowRightRepeat = False
		Me.infobutton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.infobutton2.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.infobutton2.Checked = False
		Me.infobutton2.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.infobutton2.Cursor = System.Windows.Forms.Cursors.Hand
		Me.infobutton2.DisabledImage = Nothing
		Me.infobutton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
		Me.infobutton2.HoverImage = Nothing
		Me.infobutton2.Image = Global.melvafen.My.Resources.Resources.message_info
		Me.infobutton2.ImageOff = Nothing
		Me.infobutton2.Index = 0
		Me.infobutton2.Location = New System.Drawing.Point(980, 16)
		Me.infobutton2.Name = "infobutton2"
		Me.infobutton2.PixelAlign = telmevia.SkinButton.Alignment.Middle
		Me.infobutton2.Size = New System.Drawing.Size(28, 24)
		Me.infobutton2.TabIndex = 4
		Me.infobutton2.Tag = ""
		Me.infobutton2.UseVisualStyleBackColor = False
		'
		'resolutioncombo
		'
		Me.resolutioncombo.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.resolutioncombo.Location = New System.Drawing.Point(402, 18)
		Me.resolutioncombo.Name = "resolutioncombo"
		Me.resolutioncombo.Properties.AllowFocused = False
		Me.resolutioncombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
		Me.resolutioncombo.Properties.Appearance.Options.UseBackColor = True
		Me.resolutioncombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
		Me.resolutioncombo.Properties.AppearanceDropDown.Options.UseBackColor = True
		Me.resolutioncombo.Properties.AutoHeight = False
		Me.resolutioncombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.resolutioncombo.Separator = ""
		Me.resolutioncombo.Size = New System.Drawing.Size(220, 24)
		Me.resolutioncombo.TabIndex = 0
		'
		'backmediabutton
		'
		Me.backmediabutton.AccessibleDescription = "text|13"
		Me.backmediabutton.AllowDoubleClick = False
		Me.backmediabutton.AllowEllipsis = False
		Me.backmediabutton.AllowRightClick = False
		Me.backmediabutton.AllowRightRepeat = False
		Me.backmediabutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.backmediabutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.backmediabutton.Checked = False
		Me.backmediabutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.backmediabutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.backmediabutton.DisabledImage = Nothing
		Me.backmediabutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.backmediabutton.HoverImage = Nothing
		Me.backmediabutton.ImageOff = Nothing
		Me.backmediabutton.Index = 0
		Me.backmediabutton.Location = New System.Drawing.Point(638, 16)
		Me.backmediabutton.Name = "backmediabutton"
		Me.backmediabutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.backmediabutton.Size = New System.Drawing.Size(80, 28)
		Me.backmediabutton.TabIndex = 1
		Me.backmediabutton.Text = "back"
		Me.backmediabutton.UseVisualStyleBackColor = False
		'
		'mediapreviewpanel
		'
		Me.mediapreviewpanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.mediapreviewpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
		Me.mediapreviewpanel.Controls.Add(Me.recordviewer12)
		Me.mediapreviewpanel.Controls.Add(Me.recordviewer1)
		Me.mediapreviewpanel.Controls.Add(Me.recordviewer11)
		Me.mediapreviewpanel.Controls.Add(Me.recordviewer2)
		Me.mediapreviewpanel.Controls.Add(Me.recordviewer10)
		Me.mediapreviewpanel.Controls.Add(Me.recordviewer3)
		Me.mediapreviewpanel.Controls.Add(Me.recordviewer9)
		Me.mediapreviewpanel.Controls.Add(Me.recordviewer4)
		Me.mediapreviewpanel.Controls.Add(Me.recordviewer8)
		Me.mediapreviewpanel.Controls.Add(Me.recordviewer5)
		Me.mediapreviewpanel.Controls.Add(Me.recordviewer7)
		Me.mediapreviewpanel.Controls.Add(Me.recordviewer6)
		Me.mediapreviewpanel.Location = New System.Drawing.Point(16, 60)
		Me.mediapreviewpanel.Name = "mediapreviewpanel"
		Me.mediapreviewpanel.Size = New System.Drawing.Size(992, 264)
		Me.mediapreviewpanel.TabIndex = 3
		'
		'recordviewer12
		'
		Me.recordviewer12.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.recordviewer12.CaptionVisible = True
		Me.recordviewer12.DrawCanEdit = False
		Me.recordviewer12.DrawRelativeRange = 0
		Me.recordviewer12.FooterVisible = False
		Me.recordviewer12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.recordviewer12.Location = New System.Drawing.Point(500, 16)
		Me.recordviewer12.Name = "recordviewer12"
		Me.recordviewer12.ShouldAdoptVideoSize = False
		Me.recordviewer12.Size = New System.Drawing.Size(40, 40)
		Me.recordviewer12.TabIndex = 11
		Me.recordviewer12.Tag = "11"
		Me.recordviewer12.Visible = False
		'
		'recordviewer1
		'
		Me.recordviewer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.recordviewer1.CaptionVisible = True
		Me.recordviewer1.DrawCanEdit = False
		Me.recordviewer1.DrawRelativeRange = 0
		Me.recordviewer1.FooterVisible = False
		Me.recordviewer1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.recordviewer1.Location = New System.Drawing.Point(16, 16)
		Me.recordviewer1.Name = "recordviewer1"
		Me.recordviewer1.ShouldAdoptVideoSize = False
		Me.recordviewer1.Size = New System.Drawing.Size(40, 40)
		Me.recordviewer1.TabIndex = 0
		Me.recordviewer1.Tag = "0"
		Me.recordviewer1.Visible = False
		'
		'recordviewer11
		'
		Me.recordviewer11.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.recordviewer11.CaptionVisible = True
		Me.recordviewer11.DrawCanEdit = False
		Me.recordviewer11.DrawRelativeRange = 0
		Me.recordviewer11.FooterVisible = False
		Me.recordviewer11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.recordviewer11.Location = New System.Drawing.Point(456, 16)
		Me.recordviewer11.Name = "recordviewer11"
		Me.recordviewer11.ShouldAdoptVideoSize = False
		Me.recordviewer11.Size = New System.Drawing.Size(40, 40)
		Me.recordviewer11.TabIndex = 10
		Me.recordviewer11.Tag = "10"
		Me.recordviewer11.Visible = False
		'
		'recordviewer2
		'
		Me.recordviewer2.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.recordviewer2.CaptionVisible = True
		Me.recordviewer2.DrawCanEdit = False
		Me.recordviewer2.DrawRelativeRange = 0
		Me.recordviewer2.FooterVisible = False
		Me.recordviewer2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.recordviewer2.Location = New System.Drawing.Point(60, 16)
		Me.recordviewer2.Name = "recordviewer2"
		Me.recordviewer2.ShouldAdoptVideoSize = False
		Me.recordviewer2.Size = New System.Drawing.Size(40, 40)
		Me.recordviewer2.TabIndex = 1
		Me.recordviewer2.Tag = "1"
		Me.recordviewer2.Visible = False
		'
		'recordviewer10
		'
		Me.recordviewer10.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.recordviewer10.CaptionVisible = True
		Me.recordviewer10.DrawCanEdit = False
		Me.recordviewer10.DrawRelativeRange = 0
		Me.recordviewer10.FooterVisible = False
		Me.recordviewer10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.recordviewer10.Location = New System.Drawing.Point(412, 16)
		Me.recordviewer10.Name = "recordviewer10"
		Me.recordviewer10.ShouldAdoptVideoSize = False
		Me.recordviewer10.Size = New System.Drawing.Size(40, 40)
		Me.recordviewer10.TabIndex = 9
		Me.recordviewer10.Tag = "9"
		Me.recordviewer10.Visible = False
		'
		'recordviewer3
		'
		Me.recordviewer3.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.recordviewer3.CaptionVisible = True
		Me.recordviewer3.DrawCanEdit = False
		Me.recordviewer3.DrawRelativeRange = 0
		Me.recordviewer3.FooterVisible = False
		Me.recordviewer3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.recordviewer3.Location = New System.Drawing.Point(104, 16)
		Me.recordviewer3.Name = "recordviewer3"
		Me.recordviewer3.ShouldAdoptVideoSize = False
		Me.recordviewer3.Size = New System.Drawing.Size(40, 40)
		Me.recordviewer3.TabIndex = 2
		Me.recordviewer3.Tag = "2"
		Me.recordviewer3.Visible = False
		'
		'recordviewer9
		'
		Me.recordviewer9.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.recordviewer9.CaptionVisible = True
		Me.recordviewer9.DrawCanEdit = False
		Me.recordviewer9.DrawRelativeRange = 0
		Me.recordviewer9.FooterVisible = False
		Me.recordviewer9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.recordviewer9.Location = New System.Drawing.Point(368, 16)
		Me.recordviewer9.Name = "recordviewer9"
		Me.recordviewer9.ShouldAdoptVideoSize = False
		Me.recordviewer9.Size = New System.Drawing.Size(40, 40)
		Me.recordviewer9.TabIndex = 8
		Me.recordviewer9.Tag = "8"
		Me.recordviewer9.Visible = False
		'
		'recordviewer4
		'
		Me.recordviewer4.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.recordviewer4.CaptionVisible = True
		Me.recordviewer4.DrawCanEdit = False
		Me.recordviewer4.DrawRelativeRange = 0
		Me.recordviewer4.FooterVisible = False
		Me.recordviewer4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.recordviewer4.Location = New System.Drawing.Point(148, 16)
		Me.recordviewer4.Name = "recordviewer4"
		Me.recordviewer4.ShouldAdoptVideoSize = False
		Me.recordviewer4.Size = New System.Drawing.Size(40, 40)
		Me.recordviewer4.TabIndex = 3
		Me.recordviewer4.Tag = "3"
		Me.recordviewer4.Visible = False
		'
		'recordviewer8
		'
		Me.recordviewer8.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.recordviewer8.CaptionVisible = True
		Me.recordviewer8.DrawCanEdit = False
		Me.recordviewer8.DrawRelativeRange = 0
		Me.recordviewer8.FooterVisible = False
		Me.recordviewer8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.recordviewer8.Location = New System.Drawing.Point(324, 16)
		Me.recordviewer8.Name = "recordviewer8"
		Me.recordviewer8.ShouldAdoptVideoSize = False
		Me.recordviewer8.Size = New System.Drawing.Size(40, 40)
		Me.recordviewer8.TabIndex = 7
		Me.recordviewer8.Tag = "7"
		Me.recordviewer8.Visible = False
		'
		'recordviewer5
		'
		Me.recordviewer5.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.recordviewer5.CaptionVisible = True
		Me.recordviewer5.DrawCanEdit = False
		Me.recordviewer5.DrawRelativeRange = 0
		Me.recordviewer5.FooterVisible = False
		Me.recordviewer5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.recordviewer5.Location = New System.Drawing.Point(192, 16)
		Me.recordviewer5.Name = "recordviewer5"
		Me.recordviewer5.ShouldAdoptVideoSize = False
		Me.recordviewer5.Size = New System.Drawing.Size(40, 40)
		Me.recordviewer5.TabIndex = 4
		Me.recordviewer5.Tag = "4"
		Me.recordviewer5.Visible = False
		'
		'recordviewer7
		'
		Me.recordviewer7.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.recordviewer7.CaptionVisible = True
		Me.recordviewer7.DrawCanEdit = False
		Me.recordviewer7.DrawRelativeRange = 0
		Me.recordviewer7.FooterVisible = False
		Me.recordviewer7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.recordviewer7.Location = New System.Drawing.Point(280, 16)
		Me.recordviewer7.Name = "recordviewer7"
		Me.recordviewer7.ShouldAdoptVideoSize = False
		Me.recordviewer7.Size = New System.Drawing.Size(40, 40)
		Me.recordviewer7.TabIndex = 6
		Me.recordviewer7.Tag = "6"
		Me.recordviewer7.Visible = False
		'
		'recordviewer6
		'
		Me.recordviewer6.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.recordviewer6.CaptionVisible = True
		Me.recordviewer6.DrawCanEdit = False
		Me.recordviewer6.DrawRelativeRange = 0
		Me.recordviewer6.FooterVisible = False
		Me.recordviewer6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.recordviewer6.Location = New System.Drawing.Point(236, 16)
		Me.recordviewer6.Name = "recordviewer6"
		Me.recordviewer6.ShouldAdoptVideoSize = False
		Me.recordviewer6.Size = New System.Drawing.Size(40, 40)
		Me.recordviewer6.TabIndex = 5
		Me.recordviewer6.Tag = "5"
		Me.recordviewer6.Visible = False
		'
		'eventpanel
		'
		Me.eventpanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.eventpanel.Buffered = False
		Me.eventpanel.Controls.Add(Me.eventgridcontrol)
		Me.eventpanel.Location = New System.Drawing.Point(196, 384)
		Me.eventpanel.Name = "eventpanel"
		Me.eventpanel.Size = New System.Drawing.Size(812, 252)
		Me.eventpanel.TabIndex = 10
		'
		'eventgridcontrol
		'
		Me.eventgridcontrol.AccessibleDescription = "listview|45"
		Me.eventgridcontrol.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.eventgridcontrol.Location = New System.Drawing.Point(0, 0)
		Me.eventgridcontrol.MainView = Me.eventgrid
		Me.eventgridcontrol.Name = "eventgridcontrol"
		Me.eventgridcontrol.Size = New System.Drawing.Size(812, 236)
		Me.eventgridcontrol.TabIndex = 0
		Me.eventgridcontrol.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.eventgrid})
		'
		'eventgrid
		'
		Me.eventgrid.ColumnPanelRowHeight = 32
		Me.eventgrid.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.eventgridcolumn2, Me.eventgridcolumn3, Me.eventgridcolumn4, Me.eventgridcolumn5})
		Me.eventgrid.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
		Me.eventgrid.GridControl = Me.eventgridcontrol
		Me.eventgrid.Name = "eventgrid"
		Me.eventgrid.OptionsCustomization.AllowColumnMoving = False
		Me.eventgrid.OptionsCustomization.AllowFilter = False
		Me.eventgrid.OptionsCustomization.AllowGroup = False
		Me.eventgrid.OptionsFind.ShowFindButton = False
		Me.eventgrid.OptionsSelection.EnableAppearanceFocusedCell = False
		Me.eventgrid.OptionsSelection.MultiSelect = True
		Me.eventgrid.OptionsView.ShowGroupPanel = False
		Me.eventgrid.OptionsView.ShowIndicator = False
		Me.eventgrid.RowHeight = 24
		'
		'eventgridcolumn2
		'
		Me.eventgridcolumn2.Caption = "eventgridcolumn2"
		Me.eventgridcolumn2.DisplayFormat.FormatString = "d.M.yyyy HH:mm:ss"
		Me.eventgridcolumn2.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
		Me.eventgridcolumn2.FieldName = "time"
		Me.eventgridcolumn2.Name = "eventgridcolumn2"
		Me.eventgridcolumn2.Visible = True
		Me.eventgridcolumn2.VisibleIndex = 0
		Me.eventgridcolumn2.Width = 100
		'
		'eventgridcolumn3
		'
		Me.eventgridcolumn3.Caption = "eventgridcolumn3"
		Me.eventgridcolumn3.FieldName = "device"
		Me.eventgridcolumn3.Name = "eventgridcolumn3"
		Me.eventgridcolumn3.Visible = True
		Me.eventgridcolumn3.VisibleIndex = 1
		Me.eventgridcolumn3.Width = 200
		'
		'eventgridcolumn4
		'
		Me.eventgridcolumn4.Caption = "eventgridcolumn4"
		Me.eventgridcolumn4.FieldName = "source"
		Me.eventgridcolumn4.Name = "eventgridcolumn4"
		Me.eventgridcolumn4.Visible = True
		Me.eventgridcolumn4.VisibleIndex = 2
		Me.eventgridcolumn4.Width = 100
		'
		'eventgridcolumn5
		'
		Me.eventgridcolumn5.Caption = "eventgridcolumn5"
		Me.eventgridcolumn5.FieldName = "data"
		Me.eventgridcolumn5.Name = "eventgridcolumn5"
		Me.eventgridcolumn5.Visible = True
		Me.eventgridcolumn5.VisibleIndex = 3
		Me.eventgridcolumn5.Width = 200
		'
		'bookmarkpanel
		'
		Me.bookmarkpanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.bookmarkpanel.Buffered = False
		Me.bookmarkpanel.Controls.Add(Me.deletebookmarkbutton)
		Me.bookmarkpanel.Controls.Add(Me.bookmarktextbox)
		Me.bookmarkpanel.Controls.Add(Me.bookmarkgridcontrol)
		Me.bookmarkpanel.Location = New System.Drawing.Point(196, 384)
		Me.bookmarkpanel.Name = "bookmarkpanel"
		Me.bookmarkpanel.Size = New System.Drawing.Size(812, 252)
		Me.bookmarkpanel.TabIndex = 10
		Me.bookmarkpanel.Visible = False
		'
		'deletebookmarkbutton
		'
		Me.deletebookmarkbutton.AccessibleDescription = "text|71"
		Me.deletebookmarkbutton.AllowDoubleClick = False
		Me.deletebookmarkbutton.AllowEllipsis = False
		Me.deletebookmarkbutton.AllowRightClick = False
		Me.deletebookmarkbutton.AllowRightRepeat = False
		Me.deletebookmarkbutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.deletebookmarkbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.deletebookmarkbutton.Checked = False
		Me.deletebookmarkbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.deletebookmarkbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.deletebookmarkbutton.DisabledImage = Nothing
		Me.deletebookmarkbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.deletebookmarkbutton.HoverImage = Nothing
		Me.deletebookmarkbutton.ImageOff = Nothing
		Me.deletebookmarkbutton.Index = 0
		Me.deletebookmarkbutton.Location = New System.Drawing.Point(656, 208)
		Me.deletebookmarkbutton.Name = "deletebookmarkbutton"
		Me.deletebookmarkbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.deletebookmarkbutton.Size = New System.Drawing.Size(80, 28)
		Me.deletebookmarkbutton.TabIndex = 2
		Me.deletebookmarkbutton.Text = "delete"
		Me.deletebookmarkbutton.UseVisualStyleBackColor = False
		'
		'bookmarktextbox
		'
		Me.bookmarktextbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.bookmarktextbox.AutoVerticalScroll = False
		Me.bookmarktextbox.CustomWrap = False
		Me.bookmarktextbox.Location = New System.Drawing.Point(604, 0)
		Me.bookmarktextbox.Name = "bookmarktextbox"
		Me.bookmarktextbox.Properties.MaxLength = EXPORTPAGECOUNT
		Me.bookmarktextbox.Properties.ReadOnly = True
		Me.bookmarktextbox.Properties.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.bookmarktextbox.Size = New System.Drawing.Size(208, 192)
		Me.bookmarktextbox.TabIndex = 1
		'
		'bookmarkgridcontrol
		'
		Me.bookmarkgridcontrol.AccessibleDescription = "listview|70"
		Me.bookmarkgridcontrol.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.bookmarkgridcontrol.Location = New System.Drawing.Point(0, 0)
		Me.bookmarkgridcontrol.MainView = Me.bookmarkgrid
		Me.bookmarkgridcontrol.Name = "bookmarkgridcontrol"
		Me.bookmarkgridcontrol.Size = New System.Drawing.Size(588, 236)
		Me.bookmarkgridcontrol.TabIndex = 0
		Me.bookmarkgridcontrol.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.bookmarkgrid})
		'
		'bookmarkgrid
		'
		Me.bookmarkgrid.ColumnPanelRowHeight = 32
		Me.bookmarkgrid.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.bookmarkcolumn2, Me.bookmarkcolumn3, Me.bookmarkcolumn4, Me.bookmarkcolumn5})
		Me.bookmarkgrid.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
		Me.bookmarkgrid.GridControl = Me.bookmarkgridcontrol
		Me.bookmarkgrid.Name = "bookmarkgrid"
		Me.bookmarkgrid.OptionsCustomization.AllowColumnMoving = False
		Me.bookmarkgrid.OptionsCustomization.AllowFilter = False
		Me.bookmarkgrid.OptionsCustomization.AllowGroup = False
		Me.bookmarkgrid.OptionsFind.ShowFindButton = False
		Me.bookmarkgrid.OptionsSelection.EnableAppearanceFocusedCell = False
		Me.bookmarkgrid.OptionsSelection.MultiSelect = True
		Me.bookmarkgrid.OptionsView.ShowGroupPanel = False
		Me.bookmarkgrid.OptionsView.ShowIndicator = False
		Me.bookmarkgrid.RowHeight = 24
		'
		'bookmarkcolumn2
		'
		Me.bookmarkcolumn2.Caption = "bookmarkcolumn2"
		Me.bookmarkcolumn2.DisplayFormat.FormatString = "d.M.yyyy HH:mm:ss"
		Me.bookmarkcolumn2.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
		Me.bookmarkcolumn2.FieldName = "time"
		Me.bookmarkcolumn2.Name = "bookmarkcolumn2"
		Me.bookmarkcolumn2.Visible = True
		Me.bookmarkcolumn2.VisibleIndex = 0
		Me.bookmarkcolumn2.Width = 100
		'
		'bookmarkcolumn3
		'
		Me.bookmarkcolumn3.Caption = "bookmarkcolumn3"
		Me.bookmarkcolumn3.FieldName = "user"
		Me.bookmarkcolumn3.Name = "bookmarkcolumn3"
		Me.bookmarkcolumn3.Visible = True
		Me.bookmarkcolumn3.VisibleIndex = 1
		Me.bookmarkcolumn3.Width = 100
		'
		'bookmarkcolumn4
		'
		Me.bookmarkcolumn4.Caption = "bookmarkcolumn4"
		Me.bookmarkcolumn4.DisplayFormat.FormatString = "d.M.yyyy HH:mm:ss"
		Me.bookmarkcolumn4.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
		Me.bookmarkcolumn4.FieldName = "created"
		Me.bookmarkcolumn4.Name = "bookmarkcolumn4"
		Me.bookmarkcolumn4.Visible = True
		Me.bookmarkcolumn4.VisibleIndex = 2
		Me.bookmarkcolumn4.Width = 100
		'
		'bookmarkcolumn5
		'
		Me.bookmarkcolumn5.Caption = "bookmarkcolumn5"
		Me.bookmarkcolumn5.FieldName = "name"
		Me.bookmarkcolumn5.Name = "bookmarkcolumn5"
		Me.bookmarkcolumn5.Visible = True
		Me.bookmarkcolumn5.VisibleIndex = 3
		Me.bookmarkcolumn5.Width = 100
		'
		'metasavedialog
		'
		Me.metasavedialog.DefaultExt = "txt"
		Me.metasavedialog.Filter = "Text files (*.txt)|*.txt"
		Me.metasavedialog.OverwritePrompt = False
		Me.metasavedialog.Title = "CSV text export"
		'
		'mainmenubar
		'
		Me.mainmenubar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.mainmenubar.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
		Me.mainmenubar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.mainmenubar.ItemWidth = 288
		Me.mainmenubar.Location = New System.Drawing.Point(0, 8)
		Me.mainmenubar.Name = "mainmenubar"
		Me.mainmenubar.Size = New System.Drawing.Size(1024, 36)
		Me.mainmenubar.TabIndex = 0
		'
		'alarmpanel
		'
		Me.alarmpanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.alarmpanel.Buffered = False
		Me.alarmpanel.Controls.Add(Me.nextbutton)
		Me.alarmpanel.Controls.Add(Me.previousbutton)
		Me.alarmpanel.Controls.Add(Me.commentloadingimage)
		Me.alarmpanel.Controls.Add(Me.alarmloadingimage)
		Me.alarmpanel.Controls.Add(Me.markbutton)
		Me.alarmpanel.Controls.Add(Me.printbutton)
		Me.alarmpanel.Controls.Add(Me.playbutton)
		Me.alarmpanel.Controls.Add(Me.addcommentbutton)
		Me.alarmpanel.Controls.Add(Me.commentmemobox)
		Me.alarmpanel.Controls.Add(Me.timenextbutton)
		Me.alarmpanel.Controls.Add(Me.filterbutton)
		Me.alarmpanel.Controls.Add(Me.datelabel)
		Me.alarmpanel.Controls.Add(Me.timebackbutton)
		Me.alarmpanel.Controls.Add(Me.filterpanel)
		Me.alarmpanel.Controls.Add(Me.todaybutton)
		Me.alarmpanel.Controls.Add(Me.exportbutton)
		Me.alarmpanel.Controls.Add(Me.alarmgridcontrol)
		Me.alarmpanel.Location = New System.Drawing.Point(0, 44)
		Me.alarmpanel.Name = "alarmpanel"
		Me.alarmpanel.Size = New System.Drawing.Size(1024, 636)
		Me.alarmpanel.TabIndex = 1
		Me.alarmpanel.Visible = False
		'
		'nextbutton
		'
		Me.nextbutton.AccessibleDescription = "text|99"
		Me.nextbutton.AllowDoubleClick = False
		Me.nextbutton.AllowEllipsis = False
		Me.nextbutton.AllowRightClick = False
		Me.nextbutton.AllowRightRepeat = False
		Me.nextbutton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.nextbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.nextbutton.Checked = False
		Me.nextbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.nextbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.nextbutton.DisabledImage = Nothing
		Me.nextbutton.Enabled = False
		Me.nextbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.nextbutton.HoverImage = Nothing
		Me.nextbutton.ImageOff = Nothing
		Me.nextbutton.Index = 0
		Me.nextbutton.Location = New System.Drawing.Point(392, 592)
		Me.nextbutton.Name = "nextbutton"
		Me.nextbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.nextbutton.Size = New System.Drawing.Size(80, 28)
		Me.nextbutton.TabIndex = 41
		Me.nextbutton.Text = "next"
		Me.nextbutton.UseVisualStyleBackColor = True
		'
		'previousbutton
		'
		Me.previousbutton.AccessibleDescription = "text|98"
		Me.previousbutton.AllowDoubleClick = False
		Me.previousbutton.AllowEllipsis = False
		Me.previousbutton.AllowRightClick = False
		Me.previousbutton.AllowRightRepeat = False
		Me.previousbutton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.previousbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.previousbutton.Checked = False
		Me.previousbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.previousbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.previousbutton.DisabledImage = Nothing
		Me.previousbutton.Enabled = False
		Me.previousbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.previousbutton.HoverImage = Nothing
		Me.previousbutton.ImageOff = Nothing
		Me.previousbutton.Index = 0
		Me.previousbutton.Location = New System.Drawing.Point(296, 592)
		Me.previousbutton.Name = "previousbutton"
		Me.previousbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.previousbutton.Size = New System.Drawing.Size(80, 28)
		Me.previousbutton.TabIndex = 40
		Me.previousbutton.Text = "previous"
		Me.previousbutton.UseVisualStyleBackColor = True
		'
		'commentloadingimage
		'
		Me.commentloadingimage.Image = Global.melvafen.My.Resources.Resources.loading
		Me.commentloadingimage.Location = New System.Drawing.Point(776, 568)
		Me.commentloadingimage.Name = "commentloadingimage"
		Me.commentloadingimage.Size = New System.Drawing.Size(60, 60)
		Me.commentloadingimage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.commentloadingimage.TabIndex = 103
		Me.commentloadingimage.TabStop = False
		Me.commentloadingimage.Visible = False
		'
		'alarmloadingimage
		'
		Me.alarmloadingimage.Image = Global.melvafen.My.Resources.Resources.loading
		Me.alarmloadingimage.Location = New System.Drawing.Point(24, 568)
		Me.alarmloadingimage.Name = "alarmloadingimage"
		Me.alarmloadingimage.Size = New System.Drawing.Size(60, 60)
		Me.alarmloadingimage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.alarmloadingimage.TabIndex = 102
		Me.alarmloadingimage.TabStop = False
		Me.alarmloadingimage.Visible = False
		'
		'markbutton
		'
		Me.markbutton.AccessibleDescription = "text|94"
		Me.markbutton.AllowDoubleClick = False
		Me.markbutton.AllowEllipsis = False
		Me.markbutton.AllowRightClick = False
		Me.markbutton.AllowRightRepeat = False
		Me.markbutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.markbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.markbutton.Checked = False
		Me.markbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.markbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.markbutton.DisabledImage = Nothing
		Me.markbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.markbutton.HoverImage = Nothing
		Me.markbutton.ImageOff = Nothing
		Me.markbutton.Index = 0
		Me.markbutton.Location = New System.Drawing.Point(828, 16)
		Me.markbutton.Name = "markbutton"
		Me.markbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.markbutton.Size = New System.Drawing.Size(80, 28)
		Me.markbutton.TabIndex = 14
		Me.markbutton.Text = "mark"
		Me.markbutton.UseVisualStyleBackColor = True
		'
		'printbutton
		'
		Me.printbutton.AccessibleDescription = "text|91"
		Me.printbutton.AllowDoubleClick = False
		Me.printbutton.AllowEllipsis = False
		Me.printbutton.AllowRightClick = False
		Me.printbutton.AllowRightRepeat = False
		Me.printbutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.printbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.printbutton.Checked = False
		Me.printbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.printbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.printbutton.DisabledImage = Nothing
		Me.printbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.printbutton.HoverImage = Nothing
		Me.printbutton.ImageOff = Nothing
		Me.printbutton.Index = 0
		Me.printbutton.Location = New System.Drawing.Point(732, 16)
		Me.printbutton.Name = "printbutton"
		Me.printbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.printbutton.Size = New System.Drawing.Size(80, 28)
		Me.printbutton.TabIndex = 13
		Me.printbutton.Text = "print"
		Me.printbutton.UseVisualStyleBackColor = True
		'
		'playbutton
		'
		Me.playbutton.AccessibleDescription = "text|90"
		Me.playbutton.AllowDoubleClick = False
		Me.playbutton.AllowEllipsis = False
		Me.playbutton.AllowRightClick = False
		Me.playbutton.AllowRightRepeat = False
		Me.playbutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.playbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.playbutton.Checked = False
		Me.playbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.playbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.playbutton.DisabledImage = Nothing
		Me.playbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.playbutton.HoverImage = Nothing
		Me.playbutton.ImageOff = Nothing
		Me.playbutton.Index = 0
		Me.playbutton.Location = New System.Drawing.Point(636, 16)
		Me.playbutton.Name = "playbutton"
		Me.playbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.playbutton.Size = New System.Drawing.Size(80, 28)
		Me.playbutton.TabIndex = 12
		Me.playbutton.Text = "play"
		Me.playbutton.UseVisualStyleBackColor = True
		'
		'addcommentbutton
		'
		Me.addcommentbutton.AccessibleDescription = "text|92"
		Me.addcommentbutton.AllowDoubleClick = False
		Me.addcommentbutton.AllowEllipsis = False
		Me.addcommentbutton.AllowRightClick = False
		Me.addcommentbutton.AllowRightRepeat = False
		Me.addcommentbutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.addcommentbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.addcommentbutton.Checked = False
		Me.addcommentbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.addcommentbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.addcommentbutton.DisabledImage = Nothing
		Me.addcommentbutton.Enabled = False
		Me.addcommentbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.addcommentbutton.HoverImage = Nothing
		Me.addcommentbutton.ImageOff = Nothing
		Me.addcommentbutton.Index = 0
		Me.addcommentbutton.Location = New System.Drawing.Point(848, 592)
		Me.addcommentbutton.Name = "addcommentbutton"
		Me.addcommentbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.addcommentbutton.Size = New System.Drawing.Size(80, 28)
		Me.addcommentbutton.TabIndex = 50
		Me.addcommentbutton.Text = "addcomment"
		Me.addcommentbutton.UseVisualStyleBackColor = True
		'
		'commentmemobox
		'
		Me.commentmemobox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.commentmemobox.AutoVerticalScroll = False
		Me.commentmemobox.CustomWrap = False
		Me.commentmemobox.Location = New System.Drawing.Point(768, 60)
		Me.commentmemobox.Name = "commentmemobox"
		Me.commentmemobox.Properties.ReadOnly = True
		Me.commentmemobox.Properties.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.commentmemobox.Size = New System.Drawing.Size(240, 516)
		Me.commentmemobox.TabIndex = 30
		'
		'timenextbutton
		'
		Me.timenextbutton.AccessibleDescription = "tip|82"
		Me.timenextbutton.AllowDoubleClick = False
		Me.timenextbutton.AllowEllipsis = False
		Me.timenextbutton.AllowRightClick = False
		Me.timenextbutton.AllowRightRepeat = False
		Me.timenextbutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.timenextbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.timenextbutton.Checked = False
		Me.timenextbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.timenextbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.timenextbutton.DisabledImage = Nothing
		Me.timenextbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
		Me.timenextbutton.HoverImage = Nothing
		Me.timenextbutton.Image = Global.melvafen.My.Resources.Resources.mon_arrowright
		Me.timenextbutton.ImageOff = Nothing
		Me.timenextbutton.Index = 0
		Me.timenextbutton.Location = New System.Drawing.Point(492, 18)
		Me.timenextbutton.Name = "timenextbutton"
		Me.timenextbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.timenextbutton.Size = New System.Drawing.Size(28, 24)
		Me.timenextbutton.TabIndex = 2
		Me.timenextbutton.UseVisualStyleBackColor = True
		'
		'filterbutton
		'
		Me.filterbutton.AccessibleDescription = "text|80"
		Me.filterbutton.AllowDoubleClick = False
		Me.filterbutton.AllowEllipsis = False
		Me.filterbutton.AllowRightClick = False
		Me.filterbutton.AllowRightRepeat = False
		Me.filterbutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.filterbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.Toggle
		Me.filterbutton.Checked = False
		Me.filterbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.filterbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.filterbutton.DisabledImage = Nothing
		Me.filterbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.filterbutton.HoverImage = Nothing
		Me.filterbutton.ImageOff = Nothing
		Me.filterbutton.Index = 0
		Me.filterbutton.Location = New System.Drawing.Point(540, 16)
		Me.filterbutton.Name = "filterbutton"
		Me.filterbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.filterbutton.Size = New System.Drawing.Size(80, 28)
		Me.filterbutton.TabIndex = 11
		Me.filterbutton.Text = "filter"
		Me.filterbutton.UseVisualStyleBackColor = True
		'
		'datelabel
		'
		Me.datelabel.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.datelabel.Location = New System.Drawing.Point(284, 22)
		Me.datelabel.Name = "datelabel"
		Me.datelabel.Size = New System.Drawing.Size(200, 16)
		Me.datelabel.TabIndex = 0
		Me.datelabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'timebackbutton
		'
		Me.timebackbutton.AccessibleDescription = "tip|81"
		Me.timebackbutton.AllowDoubleClick = False
		Me.timebackbutton.AllowEllipsis = False
		Me.timebackbutton.AllowRightClick = False
		Me.timebackbutton.AllowRightRepeat = False
		Me.timebackbutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.timebackbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.timebackbutton.Checked = False
		Me.timebackbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.timebackbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.timebackbutton.DisabledImage = Nothing
		Me.timebackbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
		Me.timebackbutton.HoverImage = Nothing
		Me.timebackbutton.Image = Global.melvafen.My.Resources.Resources.mon_arrowleft
		Me.timebackbutton.ImageOff = Nothing
		Me.timebackbutton.Index = 0
		Me.timebackbutton.Location = New System.Drawing.Point(248, 18)
		Me.timebackbutton.Name = "timebackbutton"
		Me.timebackbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.timebackbutton.Size = New System.Drawing.Size(28, 24)
		Me.timebackbutton.TabIndex = 1
		Me.timebackbutton.UseVisualStyleBackColor = True
		'
		'filterpanel
		'
		Me.filterpanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.filterpanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
		Me.filterpanel.Controls.Add(Me.commenttextbox)
		Me.filterpanel.Controls.Add(Me.datatextbox)
		Me.filterpanel.Controls.Add(Me.sourcetextbox)
		Me.filterpanel.Controls.Add(Me.calendarbutton)
		Me.filterpanel.Controls.Add(Me.devicetextbox)
		Me.filterpanel.DesignCollapsed = False
		Me.filterpanel.DesignColumn = 0
		Me.filterpanel.DesignColumnCount = 0
		Me.filterpanel.DesignEndOffset = New System.Drawing.Size(0, 0)
		Me.filterpanel.DesignIndex = 0
		Me.filterpanel.DesignRow = 0
		Me.filterpanel.DesignRowCount = 0
		Me.filterpanel.DesignStartOffset = New System.Drawing.Size(0, 0)
		Me.filterpanel.Location = New System.Drawing.Point(16, 60)
		Me.filterpanel.Name = "filterpanel"
		Me.filterpanel.RoundedCorners = 3
		Me.filterpanel.Size = New System.Drawing.Size(736, 60)
		Me.filterpanel.TabIndex = 20
		Me.filterpanel.Tag = "0"
		Me.filterpanel.Visible = False
		'
		'commenttextbox
		'
		Me.commenttextbox.AllowReset = False
		Me.commenttextbox.BlockPaste = False
		Me.commenttextbox.InPlaceEditor = False
		Me.commenttextbox.Location = New System.Drawing.Point(460, 18)
		Me.commenttextbox.Name = "commenttextbox"
		Me.commenttextbox.Properties.AutoHeight = False
		Me.commenttextbox.Properties.MaxLength = 100
		Me.commenttextbox.Size = New System.Drawing.Size(100, 24)
		Me.commenttextbox.Status = telmevia.SkinTextBox.Statuses.None
		Me.commenttextbox.TabIndex = 4
		'
		'datatextbox
		'
		Me.datatextbox.AllowReset = False
		Me.datatextbox.BlockPaste = False
		Me.datatextbox.InPlaceEditor = False
		Me.datatextbox.Location = New System.Drawing.Point(344, 18)
		Me.datatextbox.Name = "datatextbox"
		Me.datatextbox.Properties.AutoHeight = False
		Me.datatextbox.Properties.MaxLength = 100
		Me.datatextbox.Size = New System.Drawing.Size(100, 24)
		Me.datatextbox.Status = telmevia.SkinTextBox.Statuses.None
		Me.datatextbox.TabIndex = 3
		'
		'sourcetextbox
		'
		Me.sourcetextbox.AllowReset = False
		Me.sourcetextbox.BlockPaste = False
		Me.sourcetextbox.InPlaceEditor = False
		Me.sourcetextbox.Location = New System.Drawing.Point(228, 18)
		Me.sourcetextbox.Name = "sourcetextbox"
		Me.sourcetextbox.Properties.AutoHeight = False
		Me.sourcetextbox.Properties.MaxLength = 100
		Me.sourcetextbox.Size = New System.Drawing.Size(100, 24)
		Me.sourcetextbox.Status = telmevia.SkinTextBox.Statuses.None
		Me.sourcetextbox.TabIndex = 2
		Me.sourcetextbox.Visible = False
		'
		'calendarbutton
		'
		Me.calendarbutton.AccessibleDescription = "text|100"
		Me.calendarbutton.AllowDoubleClick = False
		Me.calendarbutton.AllowEllipsis = False
		Me.calendarbutton.AllowRightClick = False
		Me.calendarbutton.AllowRightRepeat = False
		Me.calendarbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.calendarbutton.Checked = False
		Me.calendarbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.calendarbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.calendarbutton.DisabledImage = Nothing
		Me.calendarbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.calendarbutton.HoverImage = Nothing
		Me.calendarbutton.ImageOff = Nothing
		Me.calendarbutton.Index = 0
		Me.calendarbutton.Location = New System.Drawing.Point(16, 16)
		Me.calendarbutton.Name = "calendarbutton"
		Me.calendarbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.calendarbutton.Size = New System.Drawing.Size(80, 28)
		Me.calendarbutton.TabIndex = 0
		Me.calendarbutton.Text = "calendar"
		Me.calendarbutton.UseVisualStyleBackColor = True
		'
		'devicetextbox
		'
		Me.devicetextbox.AllowReset = False
		Me.devicetextbox.BlockPaste = False
		Me.devicetextbox.InPlaceEditor = False
		Me.devicetextbox.Location = New System.Drawing.Point(112, 18)
		Me.devicetextbox.Name = "devicetextbox"
		Me.devicetextbox.Properties.AutoHeight = False
		Me.devicetextbox.Properties.MaxLength = 100
		Me.devicetextbox.Size = New System.Drawing.Size(100, 24)
		Me.devicetextbox.Status = telmevia.SkinTextBox.Statuses.None
		Me.devicetextbox.TabIndex = 1
		'
		'todaybutton
		'
		Me.todaybutton.AccessibleDescription = "text|79"
		Me.todaybutton.AllowDoubleClick = False
		Me.todaybutton.AllowEllipsis = False
		Me.todaybutton.AllowRightClick = False
		Me.todaybutton.AllowRightRepeat = False
		Me.todaybutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.todaybutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.todaybutton.Checked = False
		Me.todaybutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.todaybutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.todaybutton.DisabledImage = Nothing
		Me.todaybutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.todaybutton.HoverImage = Nothing
		Me.todaybutton.ImageOff = Nothing
		Me.todaybutton.Index = 0
		Me.todaybutton.Location = New System.Drawing.Point(148, 16)
		Me.todaybutton.Name = "todaybutton"
		Me.todaybutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.todaybutton.Size = New System.Drawing.Size(80, 28)
		Me.todaybutton.TabIndex = 10
		Me.todaybutton.Text = "today"
		Me.todaybutton.UseVisualStyleBackColor = True
		'
		'exportbutton
		'
		Me.exportbutton.AccessibleDescription = "text|95"
		Me.exportbutton.AllowDoubleClick = False
		Me.exportbutton.AllowEllipsis = False
		Me.exportbutton.AllowRightClick = False
		Me.exportbutton.AllowRightRepeat = False
		Me.exportbutton.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.exportbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.exportbutton.Checked = False
		Me.exportbutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.exportbutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.exportbutton.DisabledImage = Nothing
		Me.exportbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.exportbutton.HoverImage = Nothing
		Me.exportbutton.ImageOff = Nothing
		Me.exportbutton.Index = 0
		Me.exportbutton.Location = New System.Drawing.Point(924, 16)
		Me.exportbutton.Name = "exportbutton"
		Me.exportbutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.exportbutton.Size = New System.Drawing.Size(80, 28)
		Me.exportbutton.TabIndex = 15
		Me.exportbutton.Text = "export"
		Me.exportbutton.UseVisualStyleBackColor = False
		'
		'alarmgridcontrol
		'
		Me.alarmgridcontrol.AccessibleDescription = "listview|87"
		Me.alarmgridcontrol.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.alarmgridcontrol.Location = New System.Drawing.Point(16, 60)
		Me.alarmgridcontrol.MainView = Me.alarmgrid
		Me.alarmgridcontrol.Name = "alarmgridcontrol"
		Me.alarmgridcontrol.Size = New System.Drawing.Size(736, 516)
		Me.alarmgridcontrol.TabIndex = 21
		Me.alarmgridcontrol.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.alarmgrid})
		'
		'alarmgrid
		'
		Me.alarmgrid.ColumnPanelRowHeight = 32
		Me.alarmgrid.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.alarmcolumn1, Me.alarmcolumn2, Me.alarmcolumn3, Me.alarmcolumn4, Me.alarmcolumn5, Me.alarmcolumn6})
		Me.alarmgrid.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
		Me.alarmgrid.GridControl = Me.alarmgridcontrol
		Me.alarmgrid.Name = "alarmgrid"
		Me.alarmgrid.OptionsCustomization.AllowColumnMoving = False
		Me.alarmgrid.OptionsCustomization.AllowFilter = False
		Me.alarmgrid.OptionsCustomization.AllowGroup = False
		Me.alarmgrid.OptionsFind.ShowFindButton = False
		Me.alarmgrid.OptionsSelection.EnableAppearanceFocusedCell = False
		Me.alarmgrid.OptionsSelection.MultiSelect = True
		Me.alarmgrid.OptionsView.ShowGroupPanel = False
		Me.alarmgrid.OptionsView.ShowIndicator = False
		Me.alarmgrid.RowHeight = 24
		'
		'alarmcolumn1
		'
		Me.alarmcolumn1.Caption = "alarmcolumn1"
		Me.alarmcolumn1.FieldName = "status"
		Me.alarmcolumn1.MaxWidth = 24
		Me.alarmcolumn1.MinWidth = 24
		Me.alarmcolumn1.Name = "alarmcolumn1"
		Me.alarmcolumn1.Visible = True
		Me.alarmcolumn1.VisibleIndex = 0
		Me.alarmcolumn1.Width = 24
		'
		'alarmcolumn2
		'
		Me.alarmcolumn2.Caption = "alarmcolumn2"
		Me.alarmcolumn2.DisplayFormat.FormatString = "d.M.yyyy HH:mm:ss"
		Me.alarmcolumn2.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
		Me.alarmcolumn2.FieldName = "timevalue"
		Me.alarmcolumn2.MaxWidth = 150
		Me.alarmcolumn2.Name = "alarmcolumn2"
		Me.alarmcolumn2.Visible = True
		Me.alarmcolumn2.VisibleIndex = 1
		Me.alarmcolumn2.Width = 150
		'
		'alarmcolumn3
		'
		Me.alarmcolumn3.Caption = "alarmcolumn3"
		Me.alarmcolumn3.FieldName = "device"
		Me.alarmcolumn3.Name = "alarmcolumn3"
		Me.alarmcolumn3.Visible = True
		Me.alarmcolumn3.VisibleIndex = 2
		Me.alarmcolumn3.Width = 250
		'
		'alarmcolumn4
		'
		Me.alarmcolumn4.Caption = "alarmcolumn4"
		Me.alarmcolumn4.FieldName = "source"
		Me.alarmcolumn4.Name = "alarmcolumn4"
		Me.alarmcolumn4.Visible = True
		Me.alarmcolumn4.VisibleIndex = 3
		Me.alarmcolumn4.Width = 150
		'
		'alarmcolumn5
		'
		Me.alarmcolumn5.Caption = "alarmcolumn5"
		Me.alarmcolumn5.FieldName = "data"
		Me.alarmcolumn5.Name = "alarmcolumn5"
		Me.alarmcolumn5.Visible = True
		Me.alarmcolumn5.VisibleIndex = 4
		Me.alarmcolumn5.Width = 100
		'
		'alarmcolumn6
		'
		Me.alarmcolumn6.Caption = "alarmcolumn6"
		Me.alarmcolumn6.FieldName = "solutionshort"
		Me.alarmcolumn6.Name = "alarmcolumn6"
		Me.alarmcolumn6.Visible = True
		Me.alarmcolumn6.VisibleIndex = 5
		Me.alarmcolumn6.Width = 150
		'
		'alarmsavedialog
		'
		Me.alarmsavedialog.DefaultExt = "xml"
		Me.alarmsavedialog.Filter = "XML files (*.xml)|*.xml"
		Me.alarmsavedialog.Title = "XML export"
		'
		'exporttimer
		'
		Me.exporttimer.Interval = 40000
		'
		'filtertimer
		'
		Me.filtertimer.Interval = 1600
		'
		'scenepanel
		'
		Me.scenepanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.scenepanel.Buffered = False
		Me.scenepanel.Controls.Add(Me.scenelabel)
		Me.scenepanel.Controls.Add(Me.scenebutton)
		Me.scenepanel.Location = New System.Drawing.Point(0, 44)
		Me.scenepanel.Name = "scenepanel"
		Me.scenepanel.Size = New System.Drawing.Size(1024, 636)
		Me.scenepanel.TabIndex = 1
		Me.scenepanel.Visible = False
		'
		'scenelabel
		'
		Me.scenelabel.AccessibleDescription = "text|4"
		Me.scenelabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.scenelabel.Location = New System.Drawing.Point(16, 24)
		Me.scenelabel.Name = "scenelabel"
		Me.scenelabel.Size = New System.Drawing.Size(908, 16)
		Me.scenelabel.TabIndex = 0
		Me.scenelabel.Text = "scenelabel"
		'
		'scenebutton
		'
		Me.scenebutton.AccessibleDescription = "text|5"
		Me.scenebutton.AllowDoubleClick = False
		Me.scenebutton.AllowEllipsis = False
		Me.scenebutton.AllowRightClick = False
		Me.scenebutton.AllowRightRepeat = False
		Me.scenebutton.CheckBoxStyle = telmevia.SkinButton.CheckStyles.None
		Me.scenebutton.Checked = False
		Me.scenebutton.CheckStatus = telmevia.SkinButton.CheckStates.Unchecked
		Me.scenebutton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.scenebutton.DisabledImage = Nothing
		Me.scenebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
		Me.scenebutton.HoverImage = Nothing
		Me.scenebutton.ImageOff = Nothing
		Me.scenebutton.Index = 0
		Me.scenebutton.Location = New System.Drawing.Point(16, 64)
		Me.scenebutton.Name = "scenebutton"
		Me.scenebutton.PixelAlign = telmevia.SkinButton.Alignment.Left
		Me.scenebutton.Size = New System.Drawing.Size(80, 28)
		Me.scenebutton.TabIndex = 1
		Me.scenebutton.Text = "scene"
		Me.scenebutton.UseVisualStyleBackColor = False
		'
		'fReplay2
		'
		Me.AccessibleDescription = "text|1"
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(1024, 680)
		Me.Controls.Add(Me.mainmenubar)
		Me.Controls.Add(Me.metasearchpanel)
		Me.Controls.Add(Me.servermediapanel)
		Me.Controls.Add(Me.serverpreviewpanel)
		Me.Controls.Add(Me.scenepanel)
		Me.Controls.Add(Me.alarmpanel)
		Me.FormBorderStyle2 = telmevia.fSkin.FormStyle.Full
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(1040, 719)
		Me.Name = "fReplay2"
		Me.SkinIcon = Global.melvafen.My.Resources.Resources.replay_general
		Me.SkinText = "|1"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "fReplay2"
		Me.metasearchpanel.ResumeLayout(False)
		CType(Me.metaloadingimage, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.exportloadingimage, System.ComponentModel.ISupportInitialize).EndInit()
		Me.navigatepanel.ResumeLayout(False)
		Me.metasourceheadpanel.ResumeLayout(False)
		Me.searchmainpanel.ResumeLayout(False)
		CType(Me.devicegridcontrol, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.devicegrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.searchheadpanel.ResumeLayout(False)
		CType(Me.metasearchcombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		Me.metasourcemainpanel.ResumeLayout(False)
		CType(Me.totimeedit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.fromtimeedit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.todateedit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.todateedit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.fromdateedit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.fromdateedit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.metaelementlistbox, System.ComponentModel.ISupportInitialize).EndInit()
		Me.metarowspanel.ResumeLayout(False)
		CType(Me.metagridcontrol, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.metagrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.metapreviewpanel.ResumeLayout(False)
		Me.metasearchstylepanel.ResumeLayout(False)
		CType(Me.rowscombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		Me.servermediapanel.ResumeLayout(False)
		CType(Me.medialoadingimage, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mediasearchcombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mediagridcontrol1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mediagrid1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mediagridcontrol2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mediagrid2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.serverpreviewpanel.ResumeLayout(False)
		Me.videosliderpanel.ResumeLayout(False)
		CType(Me.mediacontentlistbox, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.loadingimage, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.resolutioncombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		Me.mediapreviewpanel.ResumeLayout(False)
		Me.eventpanel.ResumeLayout(False)
		CType(Me.eventgridcontrol, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.eventgrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.bookmarkpanel.ResumeLayout(False)
		CType(Me.bookmarktextbox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.bookmarkgridcontrol, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.bookmarkgrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.alarmpanel.ResumeLayout(False)
		CType(Me.commentloadingimage, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.alarmloadingimage, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.commentmemobox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		Me.filterpanel.ResumeLayout(False)
		CType(Me.commenttextbox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.datatextbox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sourcetextbox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.devicetextbox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.alarmgridcontrol, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.alarmgrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.scenepanel.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
