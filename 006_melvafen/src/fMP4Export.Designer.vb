<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMP4Export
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
    Friend WithEvents audiocheck As telmevia.SkinCheckBox
    Friend WithEvents SProgressBar1 As telmevia.SkinProgressBar
    Friend WithEvents infolabel As System.Windows.Forms.Label
    Friend WithEvents exportbutton As telmevia.SkinButton
    Friend WithEvents closebutton As telmevia.SkinButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.optionpanel = New System.Windows.Forms.Panel()
        Me.fromlabel = New System.Windows.Forms.Label()
        Me.frombar = New telmevia.SkinProgressBar()
        Me.fromtimelabel = New System.Windows.Forms.Label()
        Me.audiocheck = New telmevia.SkinCheckBox()
        Me.SProgressBar1 = New telmevia.SkinProgressBar()
        Me.infolabel = New System.Windows.Forms.Label()
        Me.exportbutton = New telmevia.SkinButton()
        Me.closebutton = New telmevia.SkinButton()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.optionpanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'optionpanel
        '
        Me.optionpanel.Controls.Add(Me.fromlabel)
        Me.optionpanel.Controls.Add(Me.frombar)
        Me.optionpanel.Controls.Add(Me.fromtimelabel)
        Me.optionpanel.Controls.Add(Me.audiocheck)
        Me.optionpanel.Location = New System.Drawing.Point(0, 0)
        Me.optionpanel.Name = "optionpanel"
        Me.optionpanel.Size = New System.Drawing.Size(468, 76)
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
        'audiocheck
        '
        Me.audiocheck.AccessibleDescription = "text|3"
        Me.audiocheck.Location = New System.Drawing.Point(120, 52)
        Me.audiocheck.Name = "audiocheck"
        Me.audiocheck.Size = New System.Drawing.Size(180, 16)
        Me.audiocheck.TabIndex = 3
        Me.audiocheck.Text = "audiocheck"
        Me.audiocheck.UseVisualStyleBackColor = False
        '
        'SProgressBar1
        '
        Me.SProgressBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.SProgressBar1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.SProgressBar1.Location = New System.Drawing.Point(16, 88)
        Me.SProgressBar1.Maximum = 1000
        Me.SProgressBar1.Minimum = 0
        Me.SProgressBar1.Name = "SProgressBar1"
        Me.SProgressBar1.Size = New System.Drawing.Size(436, 8)
        Me.SProgressBar1.TabIndex = 1
        Me.SProgressBar1.Value = 0
        '
        'infolabel
        '
        Me.infolabel.Location = New System.Drawing.Point(16, 116)
        Me.infolabel.Name = "infolabel"
        Me.infolabel.Size = New System.Drawing.Size(240, 16)
        Me.infolabel.TabIndex = 2
        '
        'exportbutton
        '
        Me.exportbutton.AccessibleDescription = "text|4"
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
        Me.exportbutton.Location = New System.Drawing.Point(276, 108)
        Me.exportbutton.Name = "exportbutton"
        Me.exportbutton.Size = New System.Drawing.Size(80, 28)
        Me.exportbutton.TabIndex = 3
        Me.exportbutton.Text = "exportbutton"
        Me.exportbutton.UseVisualStyleBackColor = False
        '
        'closebutton
        '
        Me.closebutton.AccessibleDescription = "text|5"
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
        Me.closebutton.Location = New System.Drawing.Point(372, 108)
        Me.closebutton.Name = "closebutton"
        Me.closebutton.Size = New System.Drawing.Size(80, 28)
        Me.closebutton.TabIndex = 4
        Me.closebutton.Text = "closebutton"
        Me.closebutton.UseVisualStyleBackColor = False
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "mp4"
        Me.SaveFileDialog1.Filter = "MP4|*.mp4"
        '
        'fMP4Export
        '
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.CancelButton = Me.closebutton
        Me.ClientSize = New System.Drawing.Size(468, 152)
        Me.Controls.Add(Me.optionpanel)
        Me.Controls.Add(Me.SProgressBar1)
        Me.Controls.Add(Me.infolabel)
        Me.Controls.Add(Me.exportbutton)
        Me.Controls.Add(Me.closebutton)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fMP4Export"
        Me.ShowInTaskbar = False
        Me.SkinIcon = My.Resources.Resources.mon_arrowright
        Me.SkinText = "|1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fMP4Export"
        Me.optionpanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
