<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EventManager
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
        Me.summarylabel = New System.Windows.Forms.Label()
        Me.respondpanel = New telmevia.DPIPanel()
        Me.resetbutton = New telmevia.SkinButton()
        Me.scriptbutton = New telmevia.SkinButton()
        Me.viewbutton = New telmevia.SkinButton()
        Me.recordbutton = New telmevia.SkinButton()
        Me.ptzbutton = New telmevia.SkinButton()
        Me.outputbutton = New telmevia.SkinButton()
        Me.mailbutton = New telmevia.SkinButton()
        Me.addcheckbox = New telmevia.SkinCheckBox()
        Me.eventdeviceviewer = New lanradex.DeviceViewer()
        Me.listpanel = New lanradex.CoreScrollPanel()
        Me.placelabel = New System.Windows.Forms.Label()
        Me.cameralabel1 = New System.Windows.Forms.Label()
        Me.serverlabel1 = New System.Windows.Forms.Label()
        Me.idlabel1 = New System.Windows.Forms.Label()
        Me.respondpanel.SuspendLayout()
        Me.listpanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'summarylabel
        '
        Me.summarylabel.AccessibleDescription = "text|55"
        Me.summarylabel.AccessibleName = "fSetupAll"
        Me.summarylabel.Location = New System.Drawing.Point(0, 264)
        Me.summarylabel.Name = "summarylabel"
        Me.summarylabel.Size = New System.Drawing.Size(456, 16)
        Me.summarylabel.TabIndex = 3
        Me.summarylabel.Text = "summarylabel"
        Me.summarylabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'respondpanel
        '
        Me.respondpanel.Buffered = False
        Me.respondpanel.Controls.Add(Me.resetbutton)
        Me.respondpanel.Controls.Add(Me.scriptbutton)
        Me.respondpanel.Controls.Add(Me.viewbutton)
        Me.respondpanel.Controls.Add(Me.recordbutton)
        Me.respondpanel.Controls.Add(Me.ptzbutton)
        Me.respondpanel.Controls.Add(Me.outputbutton)
        Me.respondpanel.Controls.Add(Me.mailbutton)
        Me.respondpanel.Location = New System.Drawing.Point(180, 220)
        Me.respondpanel.Name = "respondpanel"
        Me.respondpanel.Size = New System.Drawing.Size(276, 36)
        Me.respondpanel.TabIndex = 2
        Me.respondpanel.Visible = False
        '
        'resetbutton
        '
        Me.resetbutton.AccessibleDescription = "tip|199"
        Me.resetbutton.AccessibleName = "fSetupAll"
        Me.resetbutton.AllowDoubleClick = False
        Me.resetbutton.AllowEllipsis = False
        Me.resetbutton.AllowRightClick = False
        Me.resetbutton.AllowRightRepeat = False
        Me.resetbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyle.Disabled
        Me.resetbutton.Checked = False
        Me.resetbutton.CheckStatus = 0
        Me.resetbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.resetbutton.DisabledImage = Nothing
        Me.resetbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.resetbutton.HoverImage = Nothing
        Me.resetbutton.Image = My.Resources.Resources.event_counter
        Me.resetbutton.ImageOff = Nothing
        Me.resetbutton.Index = 0
        Me.resetbutton.Location = New System.Drawing.Point(240, 4)
        Me.resetbutton.Name = "resetbutton"
        Me.resetbutton.PixelAlign = telmevia.SkinButton.PixelAligns.Icon
        Me.resetbutton.Size = New System.Drawing.Size(28, 28)
        Me.resetbutton.TabIndex = 6
        Me.resetbutton.Tag = ""
        Me.resetbutton.UseVisualStyleBackColor = False
        '
        'scriptbutton
        '
        Me.scriptbutton.AccessibleDescription = "tip|131"
        Me.scriptbutton.AccessibleName = "fSetupAll"
        Me.scriptbutton.AllowDoubleClick = False
        Me.scriptbutton.AllowEllipsis = False
        Me.scriptbutton.AllowRightClick = False
        Me.scriptbutton.AllowRightRepeat = False
        Me.scriptbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyle.Disabled
        Me.scriptbutton.Checked = False
        Me.scriptbutton.CheckStatus = 0
        Me.scriptbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.scriptbutton.DisabledImage = Nothing
        Me.scriptbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.scriptbutton.HoverImage = Nothing
        Me.scriptbutton.Image = My.Resources.Resources.event_script
        Me.scriptbutton.ImageOff = Nothing
        Me.scriptbutton.Index = 0
        Me.scriptbutton.Location = New System.Drawing.Point(200, 4)
        Me.scriptbutton.Name = "scriptbutton"
        Me.scriptbutton.PixelAlign = telmevia.SkinButton.PixelAligns.Icon
        Me.scriptbutton.Size = New System.Drawing.Size(28, 28)
        Me.scriptbutton.TabIndex = 5
        Me.scriptbutton.Tag = ""
        Me.scriptbutton.UseVisualStyleBackColor = False
        '
        'viewbutton
        '
        Me.viewbutton.AccessibleDescription = "tip|51"
        Me.viewbutton.AccessibleName = "fSetupAll"
        Me.viewbutton.AllowDoubleClick = False
        Me.viewbutton.AllowEllipsis = False
        Me.viewbutton.AllowRightClick = True
        Me.viewbutton.AllowRightRepeat = True
        Me.viewbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyle.Triple
        Me.viewbutton.Checked = False
        Me.viewbutton.CheckStatus = 0
        Me.viewbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.viewbutton.DisabledImage = Nothing
        Me.viewbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.viewbutton.HoverImage = Nothing
        Me.viewbutton.Image = My.Resources.Resources.event_view
        Me.viewbutton.ImageOff = My.Resources.Resources.event_view_off
        Me.viewbutton.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.viewbutton.Index = 0
        Me.viewbutton.Location = New System.Drawing.Point(0, 4)
        Me.viewbutton.Name = "viewbutton"
        Me.viewbutton.PixelAlign = telmevia.SkinButton.PixelAligns.Icon
        Me.viewbutton.Size = New System.Drawing.Size(28, 28)
        Me.viewbutton.TabIndex = 0
        Me.viewbutton.Tag = ""
        Me.viewbutton.UseVisualStyleBackColor = False
        '
        'recordbutton
        '
        Me.recordbutton.AccessibleDescription = "tip|50"
        Me.recordbutton.AccessibleName = "fSetupAll"
        Me.recordbutton.AllowDoubleClick = False
        Me.recordbutton.AllowEllipsis = False
        Me.recordbutton.AllowRightClick = True
        Me.recordbutton.AllowRightRepeat = True
        Me.recordbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyle.Triple
        Me.recordbutton.Checked = False
        Me.recordbutton.CheckStatus = 0
        Me.recordbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.recordbutton.DisabledImage = Nothing
        Me.recordbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.recordbutton.HoverImage = Nothing
        Me.recordbutton.Image = My.Resources.Resources.event_record
        Me.recordbutton.ImageOff = My.Resources.Resources.event_record_off
        Me.recordbutton.Index = 0
        Me.recordbutton.Location = New System.Drawing.Point(40, 4)
        Me.recordbutton.Name = "recordbutton"
        Me.recordbutton.PixelAlign = telmevia.SkinButton.PixelAligns.Icon
        Me.recordbutton.Size = New System.Drawing.Size(28, 28)
        Me.recordbutton.TabIndex = 1
        Me.recordbutton.Tag = ""
        Me.recordbutton.UseVisualStyleBackColor = False
        '
        'ptzbutton
        '
        Me.ptzbutton.AccessibleDescription = "tip|48"
        Me.ptzbutton.AccessibleName = "fSetupAll"
        Me.ptzbutton.AllowDoubleClick = False
        Me.ptzbutton.AllowEllipsis = False
        Me.ptzbutton.AllowRightClick = False
        Me.ptzbutton.AllowRightRepeat = False
        Me.ptzbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyle.Disabled
        Me.ptzbutton.Checked = False
        Me.ptzbutton.CheckStatus = 0
        Me.ptzbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ptzbutton.DisabledImage = Nothing
        Me.ptzbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ptzbutton.HoverImage = Nothing
        Me.ptzbutton.Image = My.Resources.Resources.event_ptz
        Me.ptzbutton.ImageOff = Nothing
        Me.ptzbutton.Index = 0
        Me.ptzbutton.Location = New System.Drawing.Point(80, 4)
        Me.ptzbutton.Name = "ptzbutton"
        Me.ptzbutton.PixelAlign = telmevia.SkinButton.PixelAligns.Icon
        Me.ptzbutton.Size = New System.Drawing.Size(28, 28)
        Me.ptzbutton.TabIndex = 2
        Me.ptzbutton.Tag = ""
        Me.ptzbutton.UseVisualStyleBackColor = False
        '
        'outputbutton
        '
        Me.outputbutton.AccessibleDescription = "tip|49"
        Me.outputbutton.AccessibleName = "fSetupAll"
        Me.outputbutton.AllowDoubleClick = False
        Me.outputbutton.AllowEllipsis = False
        Me.outputbutton.AllowRightClick = False
        Me.outputbutton.AllowRightRepeat = False
        Me.outputbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyle.Disabled
        Me.outputbutton.Checked = False
        Me.outputbutton.CheckStatus = 0
        Me.outputbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.outputbutton.DisabledImage = Nothing
        Me.outputbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.outputbutton.HoverImage = Nothing
        Me.outputbutton.Image = My.Resources.Resources.event_output
        Me.outputbutton.ImageOff = Nothing
        Me.outputbutton.Index = 0
        Me.outputbutton.Location = New System.Drawing.Point(120, 4)
        Me.outputbutton.Name = "outputbutton"
        Me.outputbutton.PixelAlign = telmevia.SkinButton.PixelAligns.Icon
        Me.outputbutton.Size = New System.Drawing.Size(28, 28)
        Me.outputbutton.TabIndex = 3
        Me.outputbutton.Tag = ""
        Me.outputbutton.UseVisualStyleBackColor = False
        '
        'mailbutton
        '
        Me.mailbutton.AccessibleDescription = "tip|62"
        Me.mailbutton.AccessibleName = "fSetupAll"
        Me.mailbutton.AllowDoubleClick = False
        Me.mailbutton.AllowEllipsis = False
        Me.mailbutton.AllowRightClick = False
        Me.mailbutton.AllowRightRepeat = False
        Me.mailbutton.CheckBoxStyle = telmevia.SkinButton.CheckStyle.Disabled
        Me.mailbutton.Checked = False
        Me.mailbutton.CheckStatus = 0
        Me.mailbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mailbutton.DisabledImage = Nothing
        Me.mailbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.mailbutton.HoverImage = Nothing
        Me.mailbutton.Image = My.Resources.Resources.event_mail
        Me.mailbutton.ImageOff = Nothing
        Me.mailbutton.Index = 0
        Me.mailbutton.Location = New System.Drawing.Point(160, 4)
        Me.mailbutton.Name = "mailbutton"
        Me.mailbutton.PixelAlign = telmevia.SkinButton.PixelAligns.Icon
        Me.mailbutton.Size = New System.Drawing.Size(28, 28)
        Me.mailbutton.TabIndex = 4
        Me.mailbutton.Tag = ""
        Me.mailbutton.UseVisualStyleBackColor = False
        '
        'addcheckbox
        '
        Me.addcheckbox.AccessibleDescription = "text|54"
        Me.addcheckbox.AccessibleName = "fSetupAll"
        Me.addcheckbox.Location = New System.Drawing.Point(0, 230)
        Me.addcheckbox.Name = "addcheckbox"
        Me.addcheckbox.Size = New System.Drawing.Size(176, 16)
        Me.addcheckbox.TabIndex = 1
        Me.addcheckbox.Tag = "0"
        Me.addcheckbox.Text = "addcheckbox"
        Me.addcheckbox.UseVisualStyleBackColor = False
        Me.addcheckbox.Visible = False
        '
        'eventdeviceviewer
        '
        Me.eventdeviceviewer.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.eventdeviceviewer.EnableAutoFill = False
        Me.eventdeviceviewer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.eventdeviceviewer.Location = New System.Drawing.Point(0, 0)
        Me.eventdeviceviewer.Name = "eventdeviceviewer"
        Me.eventdeviceviewer.SecondStreamEnabled = False
        Me.eventdeviceviewer.SelectionMode = lanradex.DeviceViewer.SelectMode.Off
        Me.eventdeviceviewer.ShowStrict = False
        Me.eventdeviceviewer.Size = New System.Drawing.Size(456, 212)
        Me.eventdeviceviewer.TabIndex = 0
        Me.eventdeviceviewer.ToolTipIndex = 0
        '
        'listpanel
        '
        Me.listpanel.Controls.Add(Me.placelabel)
        Me.listpanel.Controls.Add(Me.cameralabel1)
        Me.listpanel.Controls.Add(Me.serverlabel1)
        Me.listpanel.Controls.Add(Me.idlabel1)
        Me.listpanel.Location = New System.Drawing.Point(0, 296)
        Me.listpanel.Name = "listpanel"
        Me.listpanel.Size = New System.Drawing.Size(456, 148)
        Me.listpanel.TabIndex = 4
        '
        'placelabel
        '
        Me.placelabel.Location = New System.Drawing.Point(300, 8)
        Me.placelabel.Name = "placelabel"
        Me.placelabel.Size = New System.Drawing.Size(16, 16)
        Me.placelabel.TabIndex = 500
        Me.placelabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cameralabel1
        '
        Me.cameralabel1.Location = New System.Drawing.Point(28, 5)
        Me.cameralabel1.Name = "cameralabel1"
        Me.cameralabel1.Size = New System.Drawing.Size(92, 16)
        Me.cameralabel1.TabIndex = 1
        Me.cameralabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cameralabel1.Visible = False
        '
        'serverlabel1
        '
        Me.serverlabel1.Location = New System.Drawing.Point(120, 5)
        Me.serverlabel1.Name = "serverlabel1"
        Me.serverlabel1.Size = New System.Drawing.Size(60, 16)
        Me.serverlabel1.TabIndex = 2
        Me.serverlabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.serverlabel1.Visible = False
        '
        'idlabel1
        '
        Me.idlabel1.Location = New System.Drawing.Point(0, 5)
        Me.idlabel1.Name = "idlabel1"
        Me.idlabel1.Size = New System.Drawing.Size(28, 16)
        Me.idlabel1.TabIndex = 0
        Me.idlabel1.Text = "1."
        Me.idlabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.idlabel1.Visible = False
        '
        'EventManager
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.Controls.Add(Me.eventdeviceviewer)
        Me.Controls.Add(Me.respondpanel)
        Me.Controls.Add(Me.addcheckbox)
        Me.Controls.Add(Me.summarylabel)
        Me.Controls.Add(Me.listpanel)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Name = "EventManager"
        Me.Size = New System.Drawing.Size(456, 444)
        Me.respondpanel.ResumeLayout(False)
        Me.listpanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents listpanel As lanradex.CoreScrollPanel
    Friend WithEvents recordbutton As telmevia.SkinButton
    Friend WithEvents viewbutton As telmevia.SkinButton
    Friend WithEvents mailbutton As telmevia.SkinButton
    Friend WithEvents outputbutton As telmevia.SkinButton
    Friend WithEvents ptzbutton As telmevia.SkinButton
    Friend WithEvents eventdeviceviewer As lanradex.DeviceViewer
    Friend WithEvents serverlabel1 As System.Windows.Forms.Label
    Friend WithEvents idlabel1 As System.Windows.Forms.Label
    Friend WithEvents cameralabel1 As System.Windows.Forms.Label
    Friend WithEvents addcheckbox As telmevia.SkinCheckBox
    Friend WithEvents summarylabel As System.Windows.Forms.Label
    Friend WithEvents respondpanel As telmevia.DPIPanel
    Friend WithEvents scriptbutton As telmevia.SkinButton
    Friend WithEvents resetbutton As telmevia.SkinButton
    Friend WithEvents placelabel As System.Windows.Forms.Label

End Class
