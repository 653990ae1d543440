<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fAVIExport
    Inherits telmevia.fSkin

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

    Friend WithEvents optionpanel As System.Windows.Forms.Panel
    Friend WithEvents fromlabel As System.Windows.Forms.Label
    Friend WithEvents frombar As telmevia.SkinProgressBar
    Friend WithEvents fromtimelabel As System.Windows.Forms.Label
    Friend WithEvents tolabel As System.Windows.Forms.Label
    Friend WithEvents tobar As telmevia.SkinProgressBar
    Friend WithEvents totimelabel As System.Windows.Forms.Label
    Friend WithEvents codeclabel As System.Windows.Forms.Label
    Friend WithEvents codeccombo As telmevia.SkinComboBox
    Friend WithEvents qualitylabel As System.Windows.Forms.Label
    Friend WithEvents qualitycombo As telmevia.SkinComboBox
    Friend WithEvents ratelabel As System.Windows.Forms.Label
    Friend WithEvents ratecombo As telmevia.SkinComboBox
    Friend WithEvents audiolabel As System.Windows.Forms.Label
    Friend WithEvents audiocombo As telmevia.SkinComboBox
    Friend WithEvents datelabel As System.Windows.Forms.Label
    Friend WithEvents datecombo As telmevia.SkinComboBox
    Friend WithEvents sizecombo As telmevia.SkinComboBox
    Friend WithEvents colorpanel As System.Windows.Forms.Panel
    Friend WithEvents maskbutton As telmevia.SkinButton
    Friend WithEvents SProgressBar1 As telmevia.SkinProgressBar
    Friend WithEvents infolabel As System.Windows.Forms.Label
    Friend WithEvents exportbutton As telmevia.SkinButton
    Friend WithEvents closebutton As telmevia.SkinButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.optionpanel = New System.Windows.Forms.Panel()
        Me.fromlabel = New System.Windows.Forms.Label()
        Me.frombar = New telmevia.SkinProgressBar()
        Me.fromtimelabel = New System.Windows.Forms.Label()
        Me.tolabel = New System.Windows.Forms.Label()
        Me.tobar = New telmevia.SkinProgressBar()
        Me.totimelabel = New System.Windows.Forms.Label()
        Me.codeclabel = New System.Windows.Forms.Label()
        Me.codeccombo = New telmevia.SkinComboBox()
        Me.qualitylabel = New System.Windows.Forms.Label()
        Me.qualitycombo = New telmevia.SkinComboBox()
        Me.ratelabel = New System.Windows.Forms.Label()
        Me.ratecombo = New telmevia.SkinComboBox()
        Me.audiolabel = New System.Windows.Forms.Label()
        Me.audiocombo = New telmevia.SkinComboBox()
        Me.datelabel = New System.Windows.Forms.Label()
        Me.datecombo = New telmevia.SkinComboBox()
        Me.sizecombo = New telmevia.SkinComboBox()
        Me.colorpanel = New System.Windows.Forms.Panel()
        Me.maskbutton = New telmevia.SkinButton()
        Me.SProgressBar1 = New telmevia.SkinProgressBar()
        Me.infolabel = New System.Windows.Forms.Label()
        Me.exportbutton = New telmevia.SkinButton()
        Me.closebutton = New telmevia.SkinButton()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.optionpanel.SuspendLayout()
        CType(Me.codeccombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.qualitycombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ratecombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.audiocombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.datecombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sizecombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'optionpanel
        '
        Me.optionpanel.Controls.Add(Me.fromlabel)
        Me.optionpanel.Controls.Add(Me.frombar)
        Me.optionpanel.Controls.Add(Me.fromtimelabel)
        Me.optionpanel.Controls.Add(Me.tolabel)
        Me.optionpanel.Controls.Add(Me.tobar)
        Me.optionpanel.Controls.Add(Me.totimelabel)
        Me.optionpanel.Controls.Add(Me.codeclabel)
        Me.optionpanel.Controls.Add(Me.codeccombo)
        Me.optionpanel.Controls.Add(Me.qualitylabel)
        Me.optionpanel.Controls.Add(Me.qualitycombo)
        Me.optionpanel.Controls.Add(Me.ratelabel)
        Me.optionpanel.Controls.Add(Me.ratecombo)
        Me.optionpanel.Controls.Add(Me.audiolabel)
        Me.optionpanel.Controls.Add(Me.audiocombo)
        Me.optionpanel.Controls.Add(Me.datelabel)
        Me.optionpanel.Controls.Add(Me.datecombo)
        Me.optionpanel.Controls.Add(Me.sizecombo)
        Me.optionpanel.Controls.Add(Me.colorpanel)
        Me.optionpanel.Controls.Add(Me.maskbutton)
        Me.optionpanel.Location = New System.Drawing.Point(0, 0)
        Me.optionpanel.Name = "optionpanel"
        Me.optionpanel.Size = New System.Drawing.Size(468, 268)
        Me.optionpanel.TabIndex = 0
        '
        'fromlabel
        '
        Me.fromlabel.AccessibleDescription = "text|2"
        Me.fromlabel.Location = New System.Drawing.Point(16, 20)
        Me.fromlabel.Name = "fromlabel"
        Me.fromlabel.Size = New System.Drawing.Size(100, 16)
        Me.fromlabel.TabIndex = 0
        Me.fromlabel.Text = "fromlabel"
        '
        'frombar
        '
        Me.frombar.Active = True
        Me.frombar.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.frombar.ActiveForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.frombar.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.frombar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.frombar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.frombar.Location = New System.Drawing.Point(120, 24)
        Me.frombar.Maximum = 1000
        Me.frombar.Minimum = 0
        Me.frombar.Name = "frombar"
        Me.frombar.Size = New System.Drawing.Size(180, 8)
        Me.frombar.TabIndex = 1
        Me.frombar.Value = 0
        '
        'fromtimelabel
        '
        Me.fromtimelabel.Location = New System.Drawing.Point(312, 20)
        Me.fromtimelabel.Name = "fromtimelabel"
        Me.fromtimelabel.Size = New System.Drawing.Size(140, 16)
        Me.fromtimelabel.TabIndex = 2
        '
        'tolabel
        '
        Me.tolabel.AccessibleDescription = "text|3"
        Me.tolabel.Location = New System.Drawing.Point(16, 44)
        Me.tolabel.Name = "tolabel"
        Me.tolabel.Size = New System.Drawing.Size(100, 16)
        Me.tolabel.TabIndex = 3
        Me.tolabel.Text = "tolabel"
        '
        'tobar
        '
        Me.tobar.Active = True
        Me.tobar.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.tobar.ActiveForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.tobar.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.tobar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tobar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.tobar.Location = New System.Drawing.Point(120, 48)
        Me.tobar.Maximum = 1000
        Me.tobar.Minimum = 0
        Me.tobar.Name = "tobar"
        Me.tobar.Size = New System.Drawing.Size(180, 8)
        Me.tobar.TabIndex = 4
        Me.tobar.Value = 0
        '
        'totimelabel
        '
        Me.totimelabel.Location = New System.Drawing.Point(312, 44)
        Me.totimelabel.Name = "totimelabel"
        Me.totimelabel.Size = New System.Drawing.Size(140, 16)
        Me.totimelabel.TabIndex = 5
        '
        'codeclabel
        '
        Me.codeclabel.AccessibleDescription = "text|4"
        Me.codeclabel.Location = New System.Drawing.Point(16, 76)
        Me.codeclabel.Name = "codeclabel"
        Me.codeclabel.Size = New System.Drawing.Size(100, 16)
        Me.codeclabel.TabIndex = 6
        Me.codeclabel.Text = "codeclabel"
        '
        'codeccombo
        '
        Me.codeccombo.Location = New System.Drawing.Point(120, 72)
        Me.codeccombo.Name = "codeccombo"
        Me.codeccombo.Properties.AccessibleDescription = "combo|5"
        Me.codeccombo.Properties.AllowFocused = False
        Me.codeccombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.codeccombo.Properties.Appearance.Options.UseBackColor = True
        Me.codeccombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.codeccombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.codeccombo.Properties.AutoHeight = False
        Me.codeccombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.codeccombo.Size = New System.Drawing.Size(180, 24)
        Me.codeccombo.TabIndex = 7
        '
        'qualitylabel
        '
        Me.qualitylabel.AccessibleDescription = "text|6"
        Me.qualitylabel.Location = New System.Drawing.Point(16, 108)
        Me.qualitylabel.Name = "qualitylabel"
        Me.qualitylabel.Size = New System.Drawing.Size(100, 16)
        Me.qualitylabel.TabIndex = 8
        Me.qualitylabel.Text = "qualitylabel"
        '
        'qualitycombo
        '
        Me.qualitycombo.Location = New System.Drawing.Point(120, 104)
        Me.qualitycombo.Name = "qualitycombo"
        Me.qualitycombo.Properties.AccessibleDescription = "combo|7"
        Me.qualitycombo.Properties.AllowFocused = False
        Me.qualitycombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.qualitycombo.Properties.Appearance.Options.UseBackColor = True
        Me.qualitycombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.qualitycombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.qualitycombo.Properties.AutoHeight = False
        Me.qualitycombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.qualitycombo.Size = New System.Drawing.Size(180, 24)
        Me.qualitycombo.TabIndex = 9
        '
        'ratelabel
        '
        Me.ratelabel.AccessibleDescription = "text|8"
        Me.ratelabel.Location = New System.Drawing.Point(16, 140)
        Me.ratelabel.Name = "ratelabel"
        Me.ratelabel.Size = New System.Drawing.Size(100, 16)
        Me.ratelabel.TabIndex = 10
        Me.ratelabel.Text = "ratelabel"
        '
        'ratecombo
        '
        Me.ratecombo.Location = New System.Drawing.Point(120, 136)
        Me.ratecombo.Name = "ratecombo"
        Me.ratecombo.Properties.AllowFocused = False
        Me.ratecombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.ratecombo.Properties.Appearance.Options.UseBackColor = True
        Me.ratecombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.ratecombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.ratecombo.Properties.AutoHeight = False
        Me.ratecombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ratecombo.Properties.Items.AddRange(New Object() {"5", "10", "15", "25", "30"})
        Me.ratecombo.Size = New System.Drawing.Size(180, 24)
        Me.ratecombo.TabIndex = 11
        '
        'audiolabel
        '
        Me.audiolabel.AccessibleDescription = "text|9"
        Me.audiolabel.Location = New System.Drawing.Point(16, 172)
        Me.audiolabel.Name = "audiolabel"
        Me.audiolabel.Size = New System.Drawing.Size(100, 16)
        Me.audiolabel.TabIndex = 12
        Me.audiolabel.Text = "audiolabel"
        '
        'audiocombo
        '
        Me.audiocombo.Location = New System.Drawing.Point(120, 168)
        Me.audiocombo.Name = "audiocombo"
        Me.audiocombo.Properties.AccessibleDescription = "combo|10"
        Me.audiocombo.Properties.AllowFocused = False
        Me.audiocombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.audiocombo.Properties.Appearance.Options.UseBackColor = True
        Me.audiocombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.audiocombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.audiocombo.Properties.AutoHeight = False
        Me.audiocombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.audiocombo.Size = New System.Drawing.Size(180, 24)
        Me.audiocombo.TabIndex = 13
        '
        'datelabel
        '
        Me.datelabel.AccessibleDescription = "text|11"
        Me.datelabel.Location = New System.Drawing.Point(16, 204)
        Me.datelabel.Name = "datelabel"
        Me.datelabel.Size = New System.Drawing.Size(100, 16)
        Me.datelabel.TabIndex = 14
        Me.datelabel.Text = "datelabel"
        '
        'datecombo
        '
        Me.datecombo.Location = New System.Drawing.Point(120, 200)
        Me.datecombo.Name = "datecombo"
        Me.datecombo.Properties.AccessibleDescription = "combo|12"
        Me.datecombo.Properties.AllowFocused = False
        Me.datecombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.datecombo.Properties.Appearance.Options.UseBackColor = True
        Me.datecombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.datecombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.datecombo.Properties.AutoHeight = False
        Me.datecombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.datecombo.Size = New System.Drawing.Size(180, 24)
        Me.datecombo.TabIndex = 15
        '
        'sizecombo
        '
        Me.sizecombo.Location = New System.Drawing.Point(312, 200)
        Me.sizecombo.Name = "sizecombo"
        Me.sizecombo.Properties.AllowFocused = False
        Me.sizecombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.sizecombo.Properties.Appearance.Options.UseBackColor = True
        Me.sizecombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.sizecombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.sizecombo.Properties.AutoHeight = False
        Me.sizecombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sizecombo.Properties.Items.AddRange(New Object() {"10", "12", "16", "20", "24"})
        Me.sizecombo.Size = New System.Drawing.Size(60, 24)
        Me.sizecombo.TabIndex = 16
        '
        'colorpanel
        '
        Me.colorpanel.BackColor = System.Drawing.Color.White
        Me.colorpanel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.colorpanel.Location = New System.Drawing.Point(384, 200)
        Me.colorpanel.Name = "colorpanel"
        Me.colorpanel.Size = New System.Drawing.Size(68, 24)
        Me.colorpanel.TabIndex = 17
        '
        'maskbutton
        '
        Me.maskbutton.AccessibleDescription = "text|13"
        Me.maskbutton.AllowDoubleClick = False
        Me.maskbutton.AllowEllipsis = False
        Me.maskbutton.AllowRightClick = False
        Me.maskbutton.AllowRightRepeat = False
        Me.maskbutton.CheckBoxStyle = telmevia.SkinButton.BoxStyles.None
        Me.maskbutton.Checked = False
        Me.maskbutton.CheckStatus = telmevia.SkinButton.CheckStyles.Normal
        Me.maskbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.maskbutton.DisabledImage = Nothing
        Me.maskbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.maskbutton.HoverImage = Nothing
        Me.maskbutton.PixelAlign = telmevia.align.middlecenter
        Me.maskbutton.ImageOff = Nothing
        Me.maskbutton.Index = 0
        Me.maskbutton.Location = New System.Drawing.Point(120, 232)
        Me.maskbutton.Name = "maskbutton"
        Me.maskbutton.Size = New System.Drawing.Size(180, 28)
        Me.maskbutton.TabIndex = 18
        Me.maskbutton.Text = "maskbutton"
        Me.maskbutton.UseVisualStyleBackColor = False
        '
        'SProgressBar1
        '
        Me.SProgressBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.SProgressBar1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.SProgressBar1.Location = New System.Drawing.Point(16, 280)
        Me.SProgressBar1.Maximum = 1000
        Me.SProgressBar1.Minimum = 0
        Me.SProgressBar1.Name = "SProgressBar1"
        Me.SProgressBar1.Size = New System.Drawing.Size(436, 8)
        Me.SProgressBar1.TabIndex = 1
        Me.SProgressBar1.Value = 0
        '
        'infolabel
        '
        Me.infolabel.Location = New System.Drawing.Point(16, 308)
        Me.infolabel.Name = "infolabel"
        Me.infolabel.Size = New System.Drawing.Size(240, 16)
        Me.infolabel.TabIndex = 2
        '
        'exportbutton
        '
        Me.exportbutton.AccessibleDescription = "text|15"
        Me.exportbutton.AllowDoubleClick = False
        Me.exportbutton.AllowEllipsis = False
        Me.exportbutton.AllowRightClick = False
        Me.exportbutton.AllowRightRepeat = False
        Me.exportbutton.CheckBoxStyle = telmevia.SkinButton.BoxStyles.None
        Me.exportbutton.Checked = False
        Me.exportbutton.CheckStatus = telmevia.SkinButton.CheckStyles.Normal
        Me.exportbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.exportbutton.DisabledImage = Nothing
        Me.exportbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.exportbutton.HoverImage = Nothing
        Me.exportbutton.PixelAlign = telmevia.align.middlecenter
        Me.exportbutton.ImageOff = Nothing
        Me.exportbutton.Index = 0
        Me.exportbutton.Location = New System.Drawing.Point(276, 300)
        Me.exportbutton.Name = "exportbutton"
        Me.exportbutton.Size = New System.Drawing.Size(80, 28)
        Me.exportbutton.TabIndex = 3
        Me.exportbutton.Text = "exportbutton"
        Me.exportbutton.UseVisualStyleBackColor = False
        '
        'closebutton
        '
        Me.closebutton.AccessibleDescription = "text|16"
        Me.closebutton.AllowDoubleClick = False
        Me.closebutton.AllowEllipsis = False
        Me.closebutton.AllowRightClick = False
        Me.closebutton.AllowRightRepeat = False
        Me.closebutton.CheckBoxStyle = telmevia.SkinButton.BoxStyles.None
        Me.closebutton.Checked = False
        Me.closebutton.CheckStatus = telmevia.SkinButton.CheckStyles.Normal
        Me.closebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.closebutton.DisabledImage = Nothing
        Me.closebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.closebutton.HoverImage = Nothing
        Me.closebutton.PixelAlign = telmevia.align.middlecenter
        Me.closebutton.ImageOff = Nothing
        Me.closebutton.Index = 0
        Me.closebutton.Location = New System.Drawing.Point(372, 300)
        Me.closebutton.Name = "closebutton"
        Me.closebutton.Size = New System.Drawing.Size(80, 28)
        Me.closebutton.TabIndex = 4
        Me.closebutton.Text = "closebutton"
        Me.closebutton.UseVisualStyleBackColor = False
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "avi"
        Me.SaveFileDialog1.Filter = "AVI|*.avi"
        '
        'fAVIExport
        '
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.CancelButton = Me.closebutton
        Me.ClientSize = New System.Drawing.Size(468, 344)
        Me.Controls.Add(Me.optionpanel)
        Me.Controls.Add(Me.SProgressBar1)
        Me.Controls.Add(Me.infolabel)
        Me.Controls.Add(Me.exportbutton)
        Me.Controls.Add(Me.closebutton)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fExport"
        Me.ShowInTaskbar = False
        Me.SkinIcon = My.Resources.Resources.mon_arrowright
        Me.SkinText = "|1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fExport"
        Me.optionpanel.ResumeLayout(False)
        CType(Me.codeccombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.qualitycombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ratecombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.audiocombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.datecombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sizecombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
