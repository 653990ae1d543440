<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fProperties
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
    Friend WithEvents CoreFixPanel1 As lanradex.CoreFixPanel
    Friend WithEvents securitylabel As System.Windows.Forms.Label
    Friend WithEvents CoreFixPanel2 As lanradex.CoreFixPanel
    Friend WithEvents SkinTextBox2 As telmevia.SkinTextBox
    Friend WithEvents SkinTextBox1 As telmevia.SkinTextBox
    Friend WithEvents certbutton As telmevia.SkinButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents passwordbutton As telmevia.SkinButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents okbutton As telmevia.SkinButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.okbutton = New telmevia.SkinButton()
        Me.CoreFixPanel1 = New lanradex.CoreFixPanel()
        Me.securitylabel = New System.Windows.Forms.Label()
        Me.CoreFixPanel2 = New lanradex.CoreFixPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.passwordbutton = New telmevia.SkinButton()
        Me.SkinTextBox2 = New telmevia.SkinTextBox()
        Me.SkinTextBox1 = New telmevia.SkinTextBox()
        Me.certbutton = New telmevia.SkinButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CoreFixPanel1.SuspendLayout()
        Me.CoreFixPanel2.SuspendLayout()
        CType(Me.SkinTextBox2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SkinTextBox1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'okbutton
        '
        Me.okbutton.AccessibleDescription = "text|20"
        Me.okbutton.AllowDoubleClick = False
        Me.okbutton.AllowEllipsis = False
        Me.okbutton.AllowRightClick = False
        Me.okbutton.AllowRightRepeat = False
        Me.okbutton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.okbutton.CheckBoxStyle = telmevia.SkinButton.SkinCheckBoxStyle.CheckBox
        Me.okbutton.Checked = False
        Me.okbutton.CheckStatus = telmevia.SkinButton.SkinCheckStatus.Unchecked
        Me.okbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.okbutton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.okbutton.DisabledImage = Nothing
        Me.okbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.okbutton.HoverImage = Nothing
        Me.okbutton.ImageOff = Nothing
        Me.okbutton.Index = 0
        Me.okbutton.Location = New System.Drawing.Point(210, 208)
        Me.okbutton.Name = "okbutton"
        Me.okbutton.PixelAlign = telmevia.SkinButton.SkinPixelAlign.NonAligned
        Me.okbutton.Size = New System.Drawing.Size(80, 28)
        Me.okbutton.TabIndex = 10
        Me.okbutton.Text = "ok"
        Me.okbutton.UseVisualStyleBackColor = False
        '
        'CoreFixPanel1
        '
        Me.CoreFixPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.CoreFixPanel1.Controls.Add(Me.securitylabel)
        Me.CoreFixPanel1.DesignCollapsed = False
        Me.CoreFixPanel1.DesignColumn = 0
        Me.CoreFixPanel1.DesignColumnCount = 0
        Me.CoreFixPanel1.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.CoreFixPanel1.DesignIndex = 0
        Me.CoreFixPanel1.DesignRow = 0
        Me.CoreFixPanel1.DesignRowCount = 0
        Me.CoreFixPanel1.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.CoreFixPanel1.Location = New System.Drawing.Point(16, 16)
        Me.CoreFixPanel1.Name = "CoreFixPanel1"
        Me.CoreFixPanel1.RoundedCorners = lanradex.CoreFixPanel.coreFixRoundedCorners.TopLeft
        Me.CoreFixPanel1.Size = New System.Drawing.Size(468, 36)
        Me.CoreFixPanel1.TabIndex = 0
        '
        'securitylabel
        '
        Me.securitylabel.AccessibleDescription = "text|2"
        Me.securitylabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.securitylabel.Location = New System.Drawing.Point(16, 10)
        Me.securitylabel.Name = "securitylabel"
        Me.securitylabel.Size = New System.Drawing.Size(436, 16)
        Me.securitylabel.TabIndex = 0
        Me.securitylabel.Text = "securitylabel"
        Me.securitylabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CoreFixPanel2
        '
        Me.CoreFixPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.CoreFixPanel2.Controls.Add(Me.Label4)
        Me.CoreFixPanel2.Controls.Add(Me.passwordbutton)
        Me.CoreFixPanel2.Controls.Add(Me.SkinTextBox2)
        Me.CoreFixPanel2.Controls.Add(Me.SkinTextBox1)
        Me.CoreFixPanel2.Controls.Add(Me.certbutton)
        Me.CoreFixPanel2.Controls.Add(Me.Label2)
        Me.CoreFixPanel2.Controls.Add(Me.Label1)
        Me.CoreFixPanel2.DesignCollapsed = False
        Me.CoreFixPanel2.DesignColumn = 0
        Me.CoreFixPanel2.DesignColumnCount = 0
        Me.CoreFixPanel2.DesignEndOffset = New System.Drawing.Size(0, 0)
        Me.CoreFixPanel2.DesignIndex = 0
        Me.CoreFixPanel2.DesignRow = 0
        Me.CoreFixPanel2.DesignRowCount = 0
        Me.CoreFixPanel2.DesignStartOffset = New System.Drawing.Size(0, 0)
        Me.CoreFixPanel2.Location = New System.Drawing.Point(16, 52)
        Me.CoreFixPanel2.Name = "CoreFixPanel2"
        Me.CoreFixPanel2.RoundedCorners = lanradex.CoreFixPanel.coreFixRoundedCorners.TopRight
        Me.CoreFixPanel2.Size = New System.Drawing.Size(468, 140)
        Me.CoreFixPanel2.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = "text|12"
        Me.Label4.Location = New System.Drawing.Point(16, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(252, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        '
        'passwordbutton
        '
        Me.passwordbutton.AccessibleDescription = "text|9"
        Me.passwordbutton.AllowDoubleClick = False
        Me.passwordbutton.AllowEllipsis = False
        Me.passwordbutton.AllowRightClick = False
        Me.passwordbutton.AllowRightRepeat = False
        Me.passwordbutton.CheckBoxStyle = telmevia.SkinButton.SkinCheckBoxStyle.CheckBox
        Me.passwordbutton.Checked = False
        Me.passwordbutton.CheckStatus = telmevia.SkinButton.SkinCheckStatus.Unchecked
        Me.passwordbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.passwordbutton.DisabledImage = Nothing
        Me.passwordbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.passwordbutton.HoverImage = Nothing
        Me.passwordbutton.ImageOff = Nothing
        Me.passwordbutton.Index = 0
        Me.passwordbutton.Location = New System.Drawing.Point(276, 96)
        Me.passwordbutton.Name = "passwordbutton"
        Me.passwordbutton.PixelAlign = telmevia.SkinButton.SkinPixelAlign.NonAligned
        Me.passwordbutton.Size = New System.Drawing.Size(80, 28)
        Me.passwordbutton.TabIndex = 4
        Me.passwordbutton.Text = "password"
        Me.passwordbutton.UseVisualStyleBackColor = False
        '
        'SkinTextBox2
        '
        Me.SkinTextBox2.BlockPaste = False
        Me.SkinTextBox2.Location = New System.Drawing.Point(140, 56)
        Me.SkinTextBox2.Name = "SkinTextBox2"
        Me.SkinTextBox2.Properties.AutoHeight = False
        Me.SkinTextBox2.Properties.MaxLength = 1000
        Me.SkinTextBox2.Properties.ReadOnly = True
        Me.SkinTextBox2.Size = New System.Drawing.Size(312, 24)
        Me.SkinTextBox2.Status = telmevia.SkinTextBox.SkinTextBoxStatus.Enabled
        Me.SkinTextBox2.TabIndex = 3
        '
        'SkinTextBox1
        '
        Me.SkinTextBox1.BlockPaste = False
        Me.SkinTextBox1.Location = New System.Drawing.Point(140, 16)
        Me.SkinTextBox1.Name = "SkinTextBox1"
        Me.SkinTextBox1.Properties.AutoHeight = False
        Me.SkinTextBox1.Properties.MaxLength = 1000
        Me.SkinTextBox1.Properties.ReadOnly = True
        Me.SkinTextBox1.Size = New System.Drawing.Size(312, 24)
        Me.SkinTextBox1.Status = telmevia.SkinTextBox.SkinTextBoxStatus.Enabled
        Me.SkinTextBox1.TabIndex = 1
        '
        'certbutton
        '
        Me.certbutton.AccessibleDescription = "text|6"
        Me.certbutton.AllowDoubleClick = False
        Me.certbutton.AllowEllipsis = False
        Me.certbutton.AllowRightClick = False
        Me.certbutton.AllowRightRepeat = False
        Me.certbutton.CheckBoxStyle = telmevia.SkinButton.SkinCheckBoxStyle.CheckBox
        Me.certbutton.Checked = False
        Me.certbutton.CheckStatus = telmevia.SkinButton.SkinCheckStatus.Unchecked
        Me.certbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.certbutton.DisabledImage = Nothing
        Me.certbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.certbutton.HoverImage = Nothing
        Me.certbutton.ImageOff = Nothing
        Me.certbutton.Index = 0
        Me.certbutton.Location = New System.Drawing.Point(372, 96)
        Me.certbutton.Name = "certbutton"
        Me.certbutton.PixelAlign = telmevia.SkinButton.SkinPixelAlign.NonAligned
        Me.certbutton.Size = New System.Drawing.Size(80, 28)
        Me.certbutton.TabIndex = 5
        Me.certbutton.Text = "cert"
        Me.certbutton.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = "text|5"
        Me.Label2.Location = New System.Drawing.Point(16, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Label2"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = "text|4"
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        '
        'fProperties
        '
        Me.AcceptButton = Me.okbutton
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.CancelButton = Me.okbutton
        Me.ClientSize = New System.Drawing.Size(500, 252)
        Me.Controls.Add(Me.CoreFixPanel2)
        Me.Controls.Add(Me.CoreFixPanel1)
        Me.Controls.Add(Me.okbutton)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fProperties"
        Me.ShowInTaskbar = False
        Me.SkinIcon = Global.melvafen.My.Resources.Resources.replay_general
        Me.SkinText = "|1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fProperties"
        Me.CoreFixPanel1.ResumeLayout(False)
        Me.CoreFixPanel2.ResumeLayout(False)
        CType(Me.SkinTextBox2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SkinTextBox1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
