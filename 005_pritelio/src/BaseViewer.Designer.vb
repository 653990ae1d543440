<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseViewer
    Inherits telmevia.SkinUserControl

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.statuslabel = New System.Windows.Forms.Label()
        Me.footerpanel = New telmevia.DPIPanel()
        Me.digitaltimer = New System.Windows.Forms.Timer(Me.components)
        Me.videotexttimer = New System.Windows.Forms.Timer(Me.components)
        Me.novideotext = New lanradex.DrawTextControl()
        Me.cameratext = New lanradex.DrawTextControl()
        Me.maincaption = New lanradex.CaptionLabel()
        Me.transactionlist = New telmevia.SkinListBox()
        Me.resizesuspendtimer = New System.Windows.Forms.Timer(Me.components)
        Me.counterlabel = New telmevia.AutoLabel()
        Me.logoimagebox = New atsobservercommon.SkinImageBox()
        Me.dibsurface = New pritelio.VideoDIBSurface()
        Me.dshowsurface = New pritelio.VideoDSHOWSurface()
        Me.refreshtimer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.transactionlist, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'statuslabel
        '
        Me.statuslabel.AutoEllipsis = True
        Me.statuslabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.statuslabel.Location = New System.Drawing.Point(16, 32)
        Me.statuslabel.Name = "statuslabel"
        Me.statuslabel.Size = New System.Drawing.Size(172, 16)
        Me.statuslabel.TabIndex = 1
        Me.statuslabel.Tag = "0"
        Me.statuslabel.Text = "status"
        Me.statuslabel.Visible = False
        '
        'footerpanel
        '
        Me.footerpanel.Buffered = False
        Me.footerpanel.Location = New System.Drawing.Point(0, 193)
        Me.footerpanel.Name = "footerpanel"
        Me.footerpanel.Size = New System.Drawing.Size(192, 16)
        Me.footerpanel.TabIndex = 5
        Me.footerpanel.Visible = False
        '
        'novideotext
        '
        Me.novideotext.ConformWidth = False
        Me.novideotext.Enabled = False
        Me.novideotext.ForeColor = System.Drawing.Color.Red
        Me.novideotext.Location = New System.Drawing.Point(32, 32)
        Me.novideotext.Name = "novideotext"
        Me.novideotext.Size = New System.Drawing.Size(16, 16)
        Me.novideotext.TabIndex = 6
        Me.novideotext.Text = Nothing
        Me.novideotext.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.novideotext.Visible = False
        '
        'cameratext
        '
        Me.cameratext.ConformWidth = True
        Me.cameratext.Location = New System.Drawing.Point(8, 16)
        Me.cameratext.Name = "cameratext"
        Me.cameratext.Size = New System.Drawing.Size(10, 16)
        Me.cameratext.TabIndex = 6
        Me.cameratext.Text = Nothing
        Me.cameratext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cameratext.Visible = False
        '
        'maincaption
        '
        Me.maincaption.BackColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(71, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.maincaption.CaptionSymbol = 0
        Me.maincaption.CaptionText = ""
        Me.maincaption.CaptionTextCenter = ""
        Me.maincaption.CaptionTextRight = ""
        Me.maincaption.Location = New System.Drawing.Point(0, 0)
        Me.maincaption.Name = "maincaption"
        Me.maincaption.Size = New System.Drawing.Size(192, 16)
        Me.maincaption.TabIndex = 0
        Me.maincaption.Visible = False
        '
        'transactionlist
        '
        Me.transactionlist.AllowCustomRenderer = True
        Me.transactionlist.AllowSelectAllByKey = False
        Me.transactionlist.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.transactionlist.Appearance.Font = New System.Drawing.Font("Tahoma", 3.0!)
        Me.transactionlist.Appearance.Options.UseBackColor = True
        Me.transactionlist.Appearance.Options.UseFont = True
        Me.transactionlist.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.transactionlist.Cursor = System.Windows.Forms.Cursors.Default
        Me.transactionlist.HotTrackItems = True
        Me.transactionlist.HotTrackSelectMode = DevExpress.XtraEditors.HotTrackSelectMode.SelectItemOnHotTrackEx
        Me.transactionlist.Index = 0
        Me.transactionlist.ItemHeight = 6
        Me.transactionlist.Location = New System.Drawing.Point(4, 52)
        Me.transactionlist.Name = "transactionlist"
        Me.transactionlist.ShowFocusRect = False
        Me.transactionlist.Size = New System.Drawing.Size(60, 60)
        Me.transactionlist.TabIndex = 7
        Me.transactionlist.TextIndent = 8
        Me.transactionlist.Visible = False
        '
        'resizesuspendtimer
        '
        Me.resizesuspendtimer.Interval = 500
        '
        'counterlabel
        '
        Me.counterlabel.Location = New System.Drawing.Point(0, 0)
        Me.counterlabel.Name = "counterlabel"
        Me.counterlabel.Size = New System.Drawing.Size(192, 209)
        Me.counterlabel.TabIndex = 2
        Me.counterlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.counterlabel.Visible = False
        '
        'logoimagebox
        '
        Me.logoimagebox.Buffered = True
        Me.logoimagebox.ImageMode = atsobservercommon.SkinImageBox.SkinImageMode.Normal
        Me.logoimagebox.ImageRatio = 1.0!
        Me.logoimagebox.Location = New System.Drawing.Point(0, 0)
        Me.logoimagebox.Name = "logoimagebox"
        Me.logoimagebox.Size = New System.Drawing.Size(192, 209)
        Me.logoimagebox.SkinImage = Nothing
        Me.logoimagebox.TabIndex = 0
        Me.logoimagebox.TabStop = False
        '
        'dibsurface
        '
        Me.dibsurface.Location = New System.Drawing.Point(0, 0)
        Me.dibsurface.Name = "dibsurface"
        Me.dibsurface.Size = New System.Drawing.Size(192, 209)
        Me.dibsurface.TabIndex = 2
        Me.dibsurface.Visible = False
        '
        'dshowsurface
        '
        Me.dshowsurface.Location = New System.Drawing.Point(0, 0)
        Me.dshowsurface.Name = "dshowsurface"
        Me.dshowsurface.Size = New System.Drawing.Size(192, 209)
        Me.dshowsurface.TabIndex = 2
        Me.dshowsurface.Visible = False
        '
        'refreshtimer
        '
        Me.refreshtimer.Interval = 250
        '
        'BaseViewer
        '
        Me.Controls.Add(Me.novideotext)
        Me.Controls.Add(Me.cameratext)
        Me.Controls.Add(Me.transactionlist)
        Me.Controls.Add(Me.footerpanel)
        Me.Controls.Add(Me.statuslabel)
        Me.Controls.Add(Me.maincaption)
        Me.Controls.Add(Me.logoimagebox)
        Me.Controls.Add(Me.dibsurface)
        Me.Controls.Add(Me.dshowsurface)
        Me.Controls.Add(Me.counterlabel)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Name = "BaseViewer"
        Me.Size = New System.Drawing.Size(192, 209)
        CType(Me.transactionlist, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents statuslabel As System.Windows.Forms.Label
    Friend WithEvents footerpanel As telmevia.DPIPanel
    Friend WithEvents maincaption As lanradex.CaptionLabel
    Friend WithEvents dibsurface As VideoDIBSurface
    Friend WithEvents digitaltimer As System.Windows.Forms.Timer
    Friend WithEvents videotexttimer As System.Windows.Forms.Timer
    Friend WithEvents cameratext As lanradex.DrawTextControl
    Friend WithEvents novideotext As lanradex.DrawTextControl
    Friend WithEvents transactionlist As telmevia.SkinListBox
    Friend WithEvents resizesuspendtimer As System.Windows.Forms.Timer
    Friend WithEvents counterlabel As telmevia.AutoLabel
    Friend WithEvents logoimagebox As atsobservercommon.SkinImageBox
    Friend WithEvents refreshtimer As System.Windows.Forms.Timer
    Friend WithEvents dshowsurface As VideoDSHOWSurface
End Class
