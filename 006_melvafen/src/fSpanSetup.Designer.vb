<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSpanSetup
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

    Friend WithEvents spanlabel As System.Windows.Forms.Label
    Friend WithEvents spancombo As telmevia.SkinComboBox
    Friend WithEvents SButton1 As telmevia.SkinButton
    Friend WithEvents SButton2 As telmevia.SkinButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.spanlabel = New System.Windows.Forms.Label()
        Me.spancombo = New telmevia.SkinComboBox()
        Me.SButton1 = New telmevia.SkinButton()
        Me.SButton2 = New telmevia.SkinButton()
        CType(Me.spancombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spanlabel
        '
        Me.spanlabel.AccessibleDescription = "text|2"
        Me.spanlabel.Location = New System.Drawing.Point(16, 20)
        Me.spanlabel.Name = "spanlabel"
        Me.spanlabel.Size = New System.Drawing.Size(100, 16)
        Me.spanlabel.TabIndex = 0
        Me.spanlabel.Text = "spanlabel"
        '
        'spancombo
        '
        Me.spancombo.Location = New System.Drawing.Point(120, 16)
        Me.spancombo.Name = "spancombo"
        Me.spancombo.Properties.AccessibleDescription = "combo|3"
        Me.spancombo.Properties.AllowFocused = False
        Me.spancombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.spancombo.Properties.Appearance.Options.UseBackColor = True
        Me.spancombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.spancombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.spancombo.Properties.AutoHeight = False
        Me.spancombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.spancombo.Size = New System.Drawing.Size(140, 24)
        Me.spancombo.TabIndex = 1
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
        Me.SButton1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.SButton1.DisabledImage = Nothing
        Me.SButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton1.HoverImage = Nothing
        Me.SButton1.PixelAlign = telmevia.align.middlecenter
        Me.SButton1.ImageOff = Nothing
        Me.SButton1.Index = 0
        Me.SButton1.Location = New System.Drawing.Point(84, 60)
        Me.SButton1.Name = "SButton1"
        Me.SButton1.Size = New System.Drawing.Size(80, 28)
        Me.SButton1.TabIndex = 2
        Me.SButton1.Text = "SButton1"
        Me.SButton1.UseVisualStyleBackColor = False
        '
        'SButton2
        '
        Me.SButton2.AccessibleDescription = "text|5"
        Me.SButton2.AllowDoubleClick = False
        Me.SButton2.AllowEllipsis = False
        Me.SButton2.AllowRightClick = False
        Me.SButton2.AllowRightRepeat = False
        Me.SButton2.CheckBoxStyle = telmevia.SkinButton.BoxStyles.None
        Me.SButton2.Checked = False
        Me.SButton2.CheckStatus = telmevia.SkinButton.CheckStyles.Normal
        Me.SButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SButton2.DisabledImage = Nothing
        Me.SButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton2.HoverImage = Nothing
        Me.SButton2.PixelAlign = telmevia.align.middlecenter
        Me.SButton2.ImageOff = Nothing
        Me.SButton2.Index = 0
        Me.SButton2.Location = New System.Drawing.Point(180, 60)
        Me.SButton2.Name = "SButton2"
        Me.SButton2.Size = New System.Drawing.Size(80, 28)
        Me.SButton2.TabIndex = 3
        Me.SButton2.Text = "SButton2"
        Me.SButton2.UseVisualStyleBackColor = False
        '
        'fSpanSetup
        '
        Me.AcceptButton = Me.SButton1
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.CancelButton = Me.SButton2
        Me.ClientSize = New System.Drawing.Size(276, 104)
        Me.Controls.Add(Me.spanlabel)
        Me.Controls.Add(Me.spancombo)
        Me.Controls.Add(Me.SButton1)
        Me.Controls.Add(Me.SButton2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fSpanSetup"
        Me.ShowInTaskbar = False
        Me.SkinIcon = My.Resources.Resources.replay_general
        Me.SkinText = "|1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fSpanSetup"
        CType(Me.spancombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
