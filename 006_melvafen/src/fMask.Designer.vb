<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMask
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
    Friend WithEvents SButton1 As telmevia.SkinButton
    Friend WithEvents Panel1 As telmevia.DPIPanel
    Friend WithEvents maskbutton1 As telmevia.SkinButton
    Friend WithEvents maskbutton2 As telmevia.SkinButton
    Friend WithEvents maskbutton3 As telmevia.SkinButton
    Friend WithEvents maskbutton4 As telmevia.SkinButton
    Friend WithEvents UcBaseViewer1 As pritelio.BaseViewer
    Friend WithEvents maskbutton5 As telmevia.SkinButton
    Friend WithEvents maskbutton6 As telmevia.SkinButton
    Friend WithEvents maskbutton7 As telmevia.SkinButton
    Friend WithEvents maskbutton8 As telmevia.SkinButton
    Friend WithEvents effectcombo As telmevia.SkinComboBox
    Friend WithEvents SProgressBar1 As telmevia.SkinProgressBar
    Friend WithEvents levelcombo As telmevia.SkinComboBox
    Friend WithEvents levellabel As System.Windows.Forms.Label
    Friend WithEvents invertcheck As telmevia.SkinCheckBox
    Friend WithEvents mainreplaycontroller As pritelio.ReplayController

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SButton1 = New telmevia.SkinButton()
        Me.Panel1 = New telmevia.DPIPanel()
        Me.UcBaseViewer1 = New pritelio.BaseViewer()
        Me.maskbutton1 = New telmevia.SkinButton()
        Me.maskbutton2 = New telmevia.SkinButton()
        Me.maskbutton3 = New telmevia.SkinButton()
        Me.maskbutton4 = New telmevia.SkinButton()
        Me.maskbutton5 = New telmevia.SkinButton()
        Me.maskbutton6 = New telmevia.SkinButton()
        Me.maskbutton7 = New telmevia.SkinButton()
        Me.maskbutton8 = New telmevia.SkinButton()
        Me.effectcombo = New telmevia.SkinComboBox()
        Me.mainreplaycontroller = New pritelio.ReplayController()
        Me.SProgressBar1 = New telmevia.SkinProgressBar()
        Me.levelcombo = New telmevia.SkinComboBox()
        Me.levellabel = New System.Windows.Forms.Label()
        Me.invertcheck = New telmevia.SkinCheckBox()
        Me.Panel1.SuspendLayout()
        CType(Me.effectcombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.levelcombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SButton1
        '
        Me.SButton1.AccessibleDescription = "text|2"
        Me.SButton1.AllowDoubleClick = False
        Me.SButton1.AllowEllipsis = False
        Me.SButton1.AllowRightClick = False
        Me.SButton1.AllowRightRepeat = False
        Me.SButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SButton1.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyles.NoCheckBox
        Me.SButton1.Checked = False
        Me.SButton1.CheckStatus = telmevia.SkinButton.CheckStatuses.Unchecked
        Me.SButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.SButton1.DisabledImage = Nothing
        Me.SButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton1.HoverImage = Nothing
        Me.SButton1.PixelAlign = telmevia.SkinControl.PixelAlignTypes.None
        Me.SButton1.ImageOff = Nothing
        Me.SButton1.Index = 0
        Me.SButton1.Location = New System.Drawing.Point(724, 484)
        Me.SButton1.Name = "SButton1"
        Me.SButton1.Size = New System.Drawing.Size(80, 28)
        Me.SButton1.TabIndex = 40
        Me.SButton1.Text = "SButton1"
        Me.SButton1.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.UcBaseViewer1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(820, 412)
        Me.Panel1.TabIndex = 0
        '
        'UcBaseViewer1
        '
        Me.UcBaseViewer1.ShouldAdoptVideoSize = False
        Me.UcBaseViewer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcBaseViewer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.UcBaseViewer1.CaptionVisible = False
        Me.UcBaseViewer1.DrawCanEdit = True
        Me.UcBaseViewer1.DrawRelativeRange = 100000
        Me.UcBaseViewer1.FooterVisible = False
        Me.UcBaseViewer1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.UcBaseViewer1.Location = New System.Drawing.Point(0, 0)
        Me.UcBaseViewer1.Name = "UcBaseViewer1"
        Me.UcBaseViewer1.Size = New System.Drawing.Size(820, 412)
        Me.UcBaseViewer1.TabIndex = 0
        '
        'maskbutton1
        '
        Me.maskbutton1.AllowDoubleClick = False
        Me.maskbutton1.AllowEllipsis = False
        Me.maskbutton1.AllowRightClick = False
        Me.maskbutton1.AllowRightRepeat = False
        Me.maskbutton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.maskbutton1.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyles.CheckBox
        Me.maskbutton1.Checked = False
        Me.maskbutton1.CheckStatus = telmevia.SkinButton.CheckStatuses.Unchecked
        Me.maskbutton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.maskbutton1.DisabledImage = Nothing
        Me.maskbutton1.HoverImage = Nothing
        Me.maskbutton1.PixelAlign = telmevia.SkinControl.PixelAlignTypes.None
        Me.maskbutton1.ImageOff = Nothing
        Me.maskbutton1.Index = 0
        Me.maskbutton1.Location = New System.Drawing.Point(16, 428)
        Me.maskbutton1.Name = "maskbutton1"
        Me.maskbutton1.Size = New System.Drawing.Size(28, 24)
        Me.maskbutton1.TabIndex = 11
        Me.maskbutton1.Tag = "0"
        Me.maskbutton1.Text = "1"
        Me.maskbutton1.UseVisualStyleBackColor = False
        '
        'maskbutton2
        '
        Me.maskbutton2.AllowDoubleClick = False
        Me.maskbutton2.AllowEllipsis = False
        Me.maskbutton2.AllowRightClick = False
        Me.maskbutton2.AllowRightRepeat = False
        Me.maskbutton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.maskbutton2.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyles.CheckBox
        Me.maskbutton2.Checked = False
        Me.maskbutton2.CheckStatus = telmevia.SkinButton.CheckStatuses.Unchecked
        Me.maskbutton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.maskbutton2.DisabledImage = Nothing
        Me.maskbutton2.HoverImage = Nothing
        Me.maskbutton2.PixelAlign = telmevia.SkinControl.PixelAlignTypes.None
        Me.maskbutton2.ImageOff = Nothing
        Me.maskbutton2.Index = 0
        Me.maskbutton2.Location = New System.Drawing.Point(56, 428)
        Me.maskbutton2.Name = "maskbutton2"
        Me.maskbutton2.Size = New System.Drawing.Size(28, 24)
        Me.maskbutton2.TabIndex = 12
        Me.maskbutton2.Tag = "1"
        Me.maskbutton2.Text = "2"
        Me.maskbutton2.UseVisualStyleBackColor = False
        '
        'maskbutton3
        '
        Me.maskbutton3.AllowDoubleClick = False
        Me.maskbutton3.AllowEllipsis = False
        Me.maskbutton3.AllowRightClick = False
        Me.maskbutton3.AllowRightRepeat = False
        Me.maskbutton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.maskbutton3.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyles.CheckBox
        Me.maskbutton3.Checked = False
        Me.maskbutton3.CheckStatus = telmevia.SkinButton.CheckStatuses.Unchecked
        Me.maskbutton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.maskbutton3.DisabledImage = Nothing
        Me.maskbutton3.HoverImage = Nothing
        Me.maskbutton3.PixelAlign = telmevia.SkinControl.PixelAlignTypes.None
        Me.maskbutton3.ImageOff = Nothing
        Me.maskbutton3.Index = 0
        Me.maskbutton3.Location = New System.Drawing.Point(96, 428)
        Me.maskbutton3.Name = "maskbutton3"
        Me.maskbutton3.Size = New System.Drawing.Size(28, 24)
        Me.maskbutton3.TabIndex = 13
        Me.maskbutton3.Tag = "2"
        Me.maskbutton3.Text = "3"
        Me.maskbutton3.UseVisualStyleBackColor = False
        '
        'maskbutton4
        '
        Me.maskbutton4.AllowDoubleClick = False
        Me.maskbutton4.AllowEllipsis = False
        Me.maskbutton4.AllowRightClick = False
        Me.maskbutton4.AllowRightRepeat = False
        Me.maskbutton4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.maskbutton4.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyles.CheckBox
        Me.maskbutton4.Checked = False
        Me.maskbutton4.CheckStatus = telmevia.SkinButton.CheckStatuses.Unchecked
        Me.maskbutton4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.maskbutton4.DisabledImage = Nothing
        Me.maskbutton4.HoverImage = Nothing
        Me.maskbutton4.PixelAlign = telmevia.SkinControl.PixelAlignTypes.None
        Me.maskbutton4.ImageOff = Nothing
        Me.maskbutton4.Index = 0
        Me.maskbutton4.Location = New System.Drawing.Point(136, 428)
        Me.maskbutton4.Name = "maskbutton4"
        Me.maskbutton4.Size = New System.Drawing.Size(28, 24)
        Me.maskbutton4.TabIndex = 14
        Me.maskbutton4.Tag = "3"
        Me.maskbutton4.Text = "4"
        Me.maskbutton4.UseVisualStyleBackColor = False
        '
        'maskbutton5
        '
        Me.maskbutton5.AllowDoubleClick = False
        Me.maskbutton5.AllowEllipsis = False
        Me.maskbutton5.AllowRightClick = False
        Me.maskbutton5.AllowRightRepeat = False
        Me.maskbutton5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.maskbutton5.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyles.CheckBox
        Me.maskbutton5.Checked = False
        Me.maskbutton5.CheckStatus = telmevia.SkinButton.CheckStatuses.Unchecked
        Me.maskbutton5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.maskbutton5.DisabledImage = Nothing
        Me.maskbutton5.HoverImage = Nothing
        Me.maskbutton5.PixelAlign = telmevia.SkinControl.PixelAlignTypes.None
        Me.maskbutton5.ImageOff = Nothing
        Me.maskbutton5.Index = 0
        Me.maskbutton5.Location = New System.Drawing.Point(176, 428)
        Me.maskbutton5.Name = "maskbutton5"
        Me.maskbutton5.Size = New System.Drawing.Size(28, 24)
        Me.maskbutton5.TabIndex = 15
        Me.maskbutton5.Tag = "4"
        Me.maskbutton5.Text = "5"
        Me.maskbutton5.UseVisualStyleBackColor = False
        '
        'maskbutton6
        '
        Me.maskbutton6.AllowDoubleClick = False
        Me.maskbutton6.AllowEllipsis = False
        Me.maskbutton6.AllowRightClick = False
        Me.maskbutton6.AllowRightRepeat = False
        Me.maskbutton6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.maskbutton6.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyles.CheckBox
        Me.maskbutton6.Checked = False
        Me.maskbutton6.CheckStatus = telmevia.SkinButton.CheckStatuses.Unchecked
        Me.maskbutton6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.maskbutton6.DisabledImage = Nothing
        Me.maskbutton6.HoverImage = Nothing
        Me.maskbutton6.PixelAlign = telmevia.SkinControl.PixelAlignTypes.None
        Me.maskbutton6.ImageOff = Nothing
        Me.maskbutton6.Index = 0
        Me.maskbutton6.Location = New System.Drawing.Point(216, 428)
        Me.maskbutton6.Name = "maskbutton6"
        Me.maskbutton6.Size = New System.Drawing.Size(28, 24)
        Me.maskbutton6.TabIndex = 16
        Me.maskbutton6.Tag = "5"
        Me.maskbutton6.Text = "6"
        Me.maskbutton6.UseVisualStyleBackColor = False
        '
        'maskbutton7
        '
        Me.maskbutton7.AllowDoubleClick = False
        Me.maskbutton7.AllowEllipsis = False
        Me.maskbutton7.AllowRightClick = False
        Me.maskbutton7.AllowRightRepeat = False
        Me.maskbutton7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.maskbutton7.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyles.CheckBox
        Me.maskbutton7.Checked = False
        Me.maskbutton7.CheckStatus = telmevia.SkinButton.CheckStatuses.Unchecked
        Me.maskbutton7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.maskbutton7.DisabledImage = Nothing
        Me.maskbutton7.HoverImage = Nothing
        Me.maskbutton7.PixelAlign = telmevia.SkinControl.PixelAlignTypes.None
        Me.maskbutton7.ImageOff = Nothing
        Me.maskbutton7.Index = 0
        Me.maskbutton7.Location = New System.Drawing.Point(256, 428)
        Me.maskbutton7.Name = "maskbutton7"
        Me.maskbutton7.Size = New System.Drawing.Size(28, 24)
        Me.maskbutton7.TabIndex = 17
        Me.maskbutton7.Tag = "6"
        Me.maskbutton7.Text = "7"
        Me.maskbutton7.UseVisualStyleBackColor = False
        '
        'maskbutton8
        '
        Me.maskbutton8.AllowDoubleClick = False
        Me.maskbutton8.AllowEllipsis = False
        Me.maskbutton8.AllowRightClick = False
        Me.maskbutton8.AllowRightRepeat = False
        Me.maskbutton8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.maskbutton8.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyles.CheckBox
        Me.maskbutton8.Checked = False
        Me.maskbutton8.CheckStatus = telmevia.SkinButton.CheckStatuses.Unchecked
        Me.maskbutton8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.maskbutton8.DisabledImage = Nothing
        Me.maskbutton8.HoverImage = Nothing
        Me.maskbutton8.PixelAlign = telmevia.SkinControl.PixelAlignTypes.None
        Me.maskbutton8.ImageOff = Nothing
        Me.maskbutton8.Index = 0
        Me.maskbutton8.Location = New System.Drawing.Point(296, 428)
        Me.maskbutton8.Name = "maskbutton8"
        Me.maskbutton8.Size = New System.Drawing.Size(28, 24)
        Me.maskbutton8.TabIndex = 18
        Me.maskbutton8.Tag = "7"
        Me.maskbutton8.Text = "8"
        Me.maskbutton8.UseVisualStyleBackColor = False
        '
        'effectcombo
        '
        Me.effectcombo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.effectcombo.Location = New System.Drawing.Point(468, 428)
        Me.effectcombo.Name = "effectcombo"
        Me.effectcombo.Properties.AccessibleDescription = "combo|11"
        Me.effectcombo.Properties.AllowFocused = False
        Me.effectcombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.effectcombo.Properties.Appearance.Options.UseBackColor = True
        Me.effectcombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.effectcombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.effectcombo.Properties.AutoHeight = False
        Me.effectcombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.effectcombo.Size = New System.Drawing.Size(184, 24)
        Me.effectcombo.TabIndex = 26
        '
        'mainreplaycontroller
        '
        Me.mainreplaycontroller.AllowBackward = False
        Me.mainreplaycontroller.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.mainreplaycontroller.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.mainreplaycontroller.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.mainreplaycontroller.Location = New System.Drawing.Point(178, 486)
        Me.mainreplaycontroller.Name = "mainreplaycontroller"
        Me.mainreplaycontroller.Size = New System.Drawing.Size(464, 24)
        Me.mainreplaycontroller.TabIndex = 31
        '
        'SProgressBar1
        '
        Me.SProgressBar1.Active = True
        Me.SProgressBar1.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.SProgressBar1.ActiveForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.SProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SProgressBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.SProgressBar1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SProgressBar1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.SProgressBar1.Location = New System.Drawing.Point(16, 464)
        Me.SProgressBar1.Maximum = 1000
        Me.SProgressBar1.MaximumSize = New System.Drawing.Size(10000, 8)
        Me.SProgressBar1.Minimum = 0
        Me.SProgressBar1.MinimumSize = New System.Drawing.Size(8, 8)
        Me.SProgressBar1.Name = "SProgressBar1"
        Me.SProgressBar1.Size = New System.Drawing.Size(788, 8)
        Me.SProgressBar1.TabIndex = 30
        Me.SProgressBar1.Value = 0
        '
        'levelcombo
        '
        Me.levelcombo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.levelcombo.Location = New System.Drawing.Point(744, 428)
        Me.levelcombo.Name = "levelcombo"
        Me.levelcombo.Properties.AllowFocused = False
        Me.levelcombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.levelcombo.Properties.Appearance.Options.UseBackColor = True
        Me.levelcombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.levelcombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.levelcombo.Properties.AutoHeight = False
        Me.levelcombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.levelcombo.Properties.Items.AddRange(New Object() {"1", "2", "3"})
        Me.levelcombo.Size = New System.Drawing.Size(60, 24)
        Me.levelcombo.TabIndex = 28
        '
        'levellabel
        '
        Me.levellabel.AccessibleDescription = "text|12"
        Me.levellabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.levellabel.Location = New System.Drawing.Point(656, 432)
        Me.levellabel.Name = "levellabel"
        Me.levellabel.Size = New System.Drawing.Size(72, 16)
        Me.levellabel.TabIndex = 27
        Me.levellabel.Text = "level"
        Me.levellabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'invertcheck
        '
        Me.invertcheck.AccessibleDescription = "text|3"
        Me.invertcheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.invertcheck.Location = New System.Drawing.Point(340, 432)
        Me.invertcheck.Name = "invertcheck"
        Me.invertcheck.Size = New System.Drawing.Size(124, 16)
        Me.invertcheck.TabIndex = 19
        Me.invertcheck.Text = "invertcheck"
        Me.invertcheck.UseVisualStyleBackColor = False
        '
        'fMask
        '
        Me.AcceptButton = Me.SButton1
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.CancelButton = Me.SButton1
        Me.ClientSize = New System.Drawing.Size(820, 528)
        Me.Controls.Add(Me.invertcheck)
        Me.Controls.Add(Me.levellabel)
        Me.Controls.Add(Me.levelcombo)
        Me.Controls.Add(Me.SProgressBar1)
        Me.Controls.Add(Me.mainreplaycontroller)
        Me.Controls.Add(Me.effectcombo)
        Me.Controls.Add(Me.maskbutton8)
        Me.Controls.Add(Me.maskbutton7)
        Me.Controls.Add(Me.maskbutton6)
        Me.Controls.Add(Me.maskbutton5)
        Me.Controls.Add(Me.maskbutton4)
        Me.Controls.Add(Me.maskbutton3)
        Me.Controls.Add(Me.maskbutton2)
        Me.Controls.Add(Me.maskbutton1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SButton1)
        Me.FormBorderStyle2 = telmevia.fSkin.FormStyle.Sizable
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(836, 567)
        Me.Name = "fMask"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fMask"
        Me.Panel1.ResumeLayout(False)
        CType(Me.effectcombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.levelcombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
