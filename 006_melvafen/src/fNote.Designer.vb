<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fNote
    Inherits telmevia.fSkin

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    Friend WithEvents CoreFixPanel1 As lanradex.CoreFixPanel
    Friend WithEvents notelabel As Label
    Friend WithEvents CoreFixPanel2 As lanradex.CoreFixPanel
    Friend WithEvents notebox As telmevia.SkinMemoBox
    Friend WithEvents SkinButton1 As telmevia.SkinButton
    Friend WithEvents SButton1 As telmevia.SkinButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
      Me.SButton1 = New telmevia.SkinButton()
      Me.CoreFixPanel1 = New lanradex.CoreFixPanel()
      Me.notelabel = New System.Windows.Forms.Label()
      Me.CoreFixPanel2 = New lanradex.CoreFixPanel()
      Me.notebox = New telmevia.SkinMemoBox()
      Me.SkinButton1 = New telmevia.SkinButton()
      Me.CoreFixPanel1.SuspendLayout()
      Me.CoreFixPanel2.SuspendLayout()
      CType(Me.notebox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'SButton1
      '
      Me.SButton1.AccessibleDescription = "text|10"
      Me.SButton1.AllowDoubleClick = False
      Me.SButton1.AllowEllipsis = False
      Me.SButton1.AllowRightClick = False
      Me.SButton1.AllowRightRepeat = False
      Me.SButton1.AllowSkin = True
      Me.SButton1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
      Me.SButton1.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyles.Standard
      Me.SButton1.Checked = False
      Me.SButton1.CheckStatus = telmevia.SkinButton.CheckStatuses.None
      Me.SButton1.Cursor = System.Windows.Forms.Cursors.Hand
      Me.SButton1.CustomDesign = False
      Me.SButton1.DefaultBackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(192, Byte), Integer))
      Me.SButton1.DialogResult = System.Windows.Forms.DialogResult.OK
      Me.SButton1.DisabledImage = Nothing
      Me.SButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
      Me.SButton1.Frozen = False
      Me.SButton1.HoverImage = Nothing
      Me.SButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.SButton1.ImageDeflate = 0
      Me.SButton1.ImageOff = Nothing
      Me.SButton1.Index = 0
      Me.SButton1.Location = New System.Drawing.Point(150, 208)
      Me.SButton1.Name = "SButton1"
      Me.SButton1.Size = New System.Drawing.Size(80, 28)
      Me.SButton1.TabIndex = 10
      Me.SButton1.Text = "SButton1"
      Me.SButton1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.SButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
      Me.SButton1.UseVisualStyleBackColor = False
      '
      'CoreFixPanel1
      '
      Me.CoreFixPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
      Me.CoreFixPanel1.Controls.Add(Me.notelabel)
      Me.CoreFixPanel1.DesignColumn = 0
      Me.CoreFixPanel1.DesignColumnCount = 0
      Me.CoreFixPanel1.DesignEndOffset = New System.Drawing.Size(0, 0)
      Me.CoreFixPanel1.DesignRow = 0
      Me.CoreFixPanel1.DesignRowCount = 0
      Me.CoreFixPanel1.DesignStartOffset = New System.Drawing.Size(0, 0)
      Me.CoreFixPanel1.Location = New System.Drawing.Point(16, 16)
      Me.CoreFixPanel1.Name = "CoreFixPanel1"
      Me.CoreFixPanel1.RoundedCorners = telmevia.SkinPanel.PanelRoundedCorners.NorthWest
      Me.CoreFixPanel1.Size = New System.Drawing.Size(444, 36)
      Me.CoreFixPanel1.TabIndex = 0
      '
      'notelabel
      '
      Me.notelabel.AccessibleDescription = "text|2"
      Me.notelabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.notelabel.Location = New System.Drawing.Point(16, 10)
      Me.notelabel.Name = "notelabel"
      Me.notelabel.Size = New System.Drawing.Size(412, 16)
      Me.notelabel.TabIndex = 0
      Me.notelabel.Text = "notelabel"
      Me.notelabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'CoreFixPanel2
      '
      Me.CoreFixPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
      Me.CoreFixPanel2.Controls.Add(Me.notebox)
      Me.CoreFixPanel2.DesignColumn = 0
      Me.CoreFixPanel2.DesignColumnCount = 0
      Me.CoreFixPanel2.DesignEndOffset = New System.Drawing.Size(0, 0)
      Me.CoreFixPanel2.DesignRow = 0
      Me.CoreFixPanel2.DesignRowCount = 0
      Me.CoreFixPanel2.DesignStartOffset = New System.Drawing.Size(0, 0)
      Me.CoreFixPanel2.Location = New System.Drawing.Point(16, 52)
      Me.CoreFixPanel2.Name = "CoreFixPanel2"
      Me.CoreFixPanel2.RoundedCorners = telmevia.SkinPanel.PanelRoundedCorners.SouthEast
      Me.CoreFixPanel2.Size = New System.Drawing.Size(444, 140)
      Me.CoreFixPanel2.TabIndex = 1
      '
      'notebox
      '
      Me.notebox.CustomWrap = True
      Me.notebox.Location = New System.Drawing.Point(16, 16)
      Me.notebox.Name = "notebox"
      Me.notebox.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
      Me.notebox.Properties.Appearance.Options.UseBackColor = True
      Me.notebox.Properties.MaxLength = 1000
      Me.notebox.Properties.ScrollBars = System.Windows.Forms.ScrollBars.None
      Me.notebox.Size = New System.Drawing.Size(412, 108)
      Me.notebox.TabIndex = 0
      '
      'SkinButton1
      '
      Me.SkinButton1.AccessibleDescription = "text|11"
      Me.SkinButton1.AllowDoubleClick = False
      Me.SkinButton1.AllowEllipsis = False
      Me.SkinButton1.AllowRightClick = False
      Me.SkinButton1.AllowRightRepeat = False
      Me.SkinButton1.AllowSkin = True
      Me.SkinButton1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
      Me.SkinButton1.CheckBoxStyle = telmevia.SkinButton.CheckBoxStyles.Standard
      Me.SkinButton1.Checked = False
      Me.SkinButton1.CheckStatus = telmevia.SkinButton.CheckStatuses.None
      Me.SkinButton1.Cursor = System.Windows.Forms.Cursors.Hand
      Me.SkinButton1.CustomDesign = False
      Me.SkinButton1.DefaultBackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(192, Byte), Integer))
      Me.SkinButton1.DialogResult = System.Windows.Forms.DialogResult.OK
      Me.SkinButton1.DisabledImage = Nothing
      Me.SkinButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
      Me.SkinButton1.Frozen = False
      Me.SkinButton1.HoverImage = Nothing
      Me.SkinButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.SkinButton1.ImageDeflate = 0
      Me.SkinButton1.ImageOff = Nothing
      Me.SkinButton1.Index = 0
      Me.SkinButton1.Location = New System.Drawing.Point(246, 208)
      Me.SkinButton1.Name = "SkinButton1"
      Me.SkinButton1.Size = New System.Drawing.Size(80, 28)
      Me.SkinButton1.TabIndex = 11
      Me.SkinButton1.Text = "SkinButton1"
      Me.SkinButton1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.SkinButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
      Me.SkinButton1.UseVisualStyleBackColor = False
      '
      'fNote
      '
      Me.AccessibleDescription = "text|1"
      Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
      Me.CancelButton = Me.SkinButton1
      Me.ClientSize = New System.Drawing.Size(476, 252)
      Me.Controls.Add(Me.SkinButton1)
      Me.Controls.Add(Me.CoreFixPanel2)
      Me.Controls.Add(Me.CoreFixPanel1)
      Me.Controls.Add(Me.SButton1)
      Me.IsDPIAware = True
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "fNote"
      Me.ShowInTaskbar = False
      Me.SkinIcon = My.Resources.Resources.replay_general
      Me.SkinText = "|1"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = "fNote"
      Me.CoreFixPanel1.ResumeLayout(False)
      Me.CoreFixPanel2.ResumeLayout(False)
      CType(Me.notebox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

    End Sub
End Class
