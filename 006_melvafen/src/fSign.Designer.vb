<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSign
    Inherits telmevia.fSkin

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SButton3 As telmevia.SkinButton
    Friend WithEvents SComboBox1 As telmevia.SkinComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents SButton1 As telmevia.SkinButton
    Friend WithEvents infolabel As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SComboBox2 As telmevia.SkinComboBox
    Friend WithEvents SButton2 As telmevia.SkinButton
    Friend WithEvents infobutton As telmevia.SkinButton

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SButton3 = New telmevia.SkinButton()
        Me.SComboBox1 = New telmevia.SkinComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SButton1 = New telmevia.SkinButton()
        Me.infolabel = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SComboBox2 = New telmevia.SkinComboBox()
        Me.SButton2 = New telmevia.SkinButton()
        Me.infobutton = New telmevia.SkinButton()
        CType(Me.SComboBox1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SComboBox2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SButton3
        '
        Me.SButton3.AccessibleDescription = "text|10"
        Me.SButton3.AllowDoubleClick = False
        Me.SButton3.AllowEllipsis = False
        Me.SButton3.AllowRightClick = False
        Me.SButton3.AllowRightRepeat = False
        Me.SButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SButton3.CheckBoxStyle = telmevia.SkinButton.BoxStyles.None
        Me.SButton3.Checked = False
        Me.SButton3.CheckStatus = telmevia.SkinButton.CheckStyles.Normal
        Me.SButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SButton3.DisabledImage = Nothing
        Me.SButton3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton3.HoverImage = Nothing
        Me.SButton3.PixelAlign = telmevia.align.middlecenter
        Me.SButton3.ImageOff = Nothing
        Me.SButton3.Index = 0
        Me.SButton3.Location = New System.Drawing.Point(372, 140)
        Me.SButton3.Name = "SButton3"
        Me.SButton3.Size = New System.Drawing.Size(80, 28)
        Me.SButton3.TabIndex = 21
        Me.SButton3.Text = "SButton3"
        Me.SButton3.UseVisualStyleBackColor = False
        '
        'SComboBox1
        '
        Me.SComboBox1.Location = New System.Drawing.Point(140, 16)
        Me.SComboBox1.Name = "SComboBox1"
        Me.SComboBox1.Properties.AllowFocused = False
        Me.SComboBox1.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.SComboBox1.Properties.Appearance.Options.UseBackColor = True
        Me.SComboBox1.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.SComboBox1.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.SComboBox1.Properties.AutoHeight = False
        Me.SComboBox1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SComboBox1.Size = New System.Drawing.Size(312, 24)
        Me.SComboBox1.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = "text|3"
        Me.Label7.Location = New System.Drawing.Point(16, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Label7"
        '
        'SButton1
        '
        Me.SButton1.AccessibleDescription = "text|4"
        Me.SButton1.AllowDoubleClick = False
        Me.SButton1.AllowEllipsis = False
        Me.SButton1.AllowRightClick = False
        Me.SButton1.AllowRightRepeat = False
        Me.SButton1.CheckBoxStyle = telmevia.SkinButton.BoxStyles.None
        Me.SButton1.Checked = False
        Me.SButton1.CheckStatus = telmevia.SkinButton.CheckStyles.Normal
        Me.SButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton1.DisabledImage = Nothing
        Me.SButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton1.HoverImage = Nothing
        Me.SButton1.PixelAlign = telmevia.align.middlecenter
        Me.SButton1.ImageOff = Nothing
        Me.SButton1.Index = 0
        Me.SButton1.Location = New System.Drawing.Point(372, 96)
        Me.SButton1.Name = "SButton1"
        Me.SButton1.Size = New System.Drawing.Size(80, 28)
        Me.SButton1.TabIndex = 5
        Me.SButton1.Text = "SButton1"
        Me.SButton1.UseVisualStyleBackColor = False
        '
        'infolabel
        '
        Me.infolabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.infolabel.Location = New System.Drawing.Point(16, 148)
        Me.infolabel.Name = "infolabel"
        Me.infolabel.Size = New System.Drawing.Size(256, 16)
        Me.infolabel.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = "text|6"
        Me.Label4.Location = New System.Drawing.Point(16, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Label4"
        '
        'SComboBox2
        '
        Me.SComboBox2.Location = New System.Drawing.Point(140, 56)
        Me.SComboBox2.Name = "SComboBox2"
        Me.SComboBox2.Properties.AccessibleDescription = "combo|7"
        Me.SComboBox2.Properties.AllowFocused = False
        Me.SComboBox2.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.SComboBox2.Properties.Appearance.Options.UseBackColor = True
        Me.SComboBox2.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.SComboBox2.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.SComboBox2.Properties.AutoHeight = False
        Me.SComboBox2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SComboBox2.Size = New System.Drawing.Size(312, 24)
        Me.SComboBox2.TabIndex = 3
        '
        'SButton2
        '
        Me.SButton2.AccessibleDescription = "text|9"
        Me.SButton2.AllowDoubleClick = False
        Me.SButton2.AllowEllipsis = False
        Me.SButton2.AllowRightClick = False
        Me.SButton2.AllowRightRepeat = False
        Me.SButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SButton2.CheckBoxStyle = telmevia.SkinButton.BoxStyles.None
        Me.SButton2.Checked = False
        Me.SButton2.CheckStatus = telmevia.SkinButton.CheckStyles.Normal
        Me.SButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton2.DisabledImage = Nothing
        Me.SButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton2.HoverImage = Nothing
        Me.SButton2.PixelAlign = telmevia.align.middlecenter
        Me.SButton2.ImageOff = Nothing
        Me.SButton2.Index = 0
        Me.SButton2.Location = New System.Drawing.Point(276, 140)
        Me.SButton2.Name = "SButton2"
        Me.SButton2.Size = New System.Drawing.Size(80, 28)
        Me.SButton2.TabIndex = 20
        Me.SButton2.Text = "SButton2"
        Me.SButton2.UseVisualStyleBackColor = False
        '
        'infobutton
        '
        Me.infobutton.AllowDoubleClick = False
        Me.infobutton.AllowEllipsis = False
        Me.infobutton.AllowRightClick = False
        Me.infobutton.AllowRightRepeat = False
        Me.infobutton.CheckBoxStyle = telmevia.SkinButton.BoxStyles.None
        Me.infobutton.Checked = False
        Me.infobutton.CheckStatus = telmevia.SkinButton.CheckStyles.Normal
        Me.infobutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.infobutton.DisabledImage = Nothing
        Me.infobutton.HoverImage = Nothing
        Me.infobutton.Image = My.Resources.Resources.message_info
        Me.infobutton.PixelAlign = telmevia.align.none
        Me.infobutton.ImageOff = Nothing
        Me.infobutton.Index = 0
        Me.infobutton.Location = New System.Drawing.Point(336, 98)
        Me.infobutton.Name = "infobutton"
        Me.infobutton.Size = New System.Drawing.Size(28, 24)
        Me.infobutton.TabIndex = 4
        Me.infobutton.Tag = ""
        Me.infobutton.UseVisualStyleBackColor = False
        '
        'fSign
        '
        Me.AcceptButton = Me.SButton2
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.CancelButton = Me.SButton3
        Me.ClientSize = New System.Drawing.Size(468, 184)
        Me.Controls.Add(Me.infobutton)
        Me.Controls.Add(Me.SButton2)
        Me.Controls.Add(Me.SComboBox2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.SButton1)
        Me.Controls.Add(Me.SComboBox1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.SButton3)
        Me.Controls.Add(Me.infolabel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fSign"
        Me.ShowInTaskbar = False
        Me.SkinIcon = My.Resources.Resources.mon_signbase
        Me.SkinText = "|1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fSign"
        CType(Me.SComboBox1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SComboBox2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
