<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fReportSave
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
    Friend WithEvents SButton2 As telmevia.SkinButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As telmevia.SkinTextBox
    Friend WithEvents TextBox2 As telmevia.SkinTextBox
    Friend WithEvents SCheckBox1 As telmevia.SkinCheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SButton1 = New telmevia.SkinButton()
        Me.SButton2 = New telmevia.SkinButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox1 = New telmevia.SkinTextBox()
        Me.TextBox2 = New telmevia.SkinTextBox()
        Me.SCheckBox1 = New telmevia.SkinCheckBox()
        CType(Me.TextBox1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SButton1
        '
        Me.SButton1.AccessibleDescription = "text|20"
        Me.SButton1.AllowDoubleClick = False
        Me.SButton1.AllowEllipsis = False
        Me.SButton1.AllowRightClick = False
        Me.SButton1.AllowRightRepeat = False
        Me.SButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SButton1.CheckBoxStyle = telmevia.SkinButton.SkinCheckboxStyle.stNoCheckBox
        Me.SButton1.Checked = False
        Me.SButton1.CheckStatus = telmevia.SkinButton.SkinCheckStatus.stUnchecked
        Me.SButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton1.DisabledImage = Nothing
        Me.SButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton1.HoverImage = Nothing
        Me.SButton1.PixelAlign = telmevia.SkinButton.Alignment.ByCenter
        Me.SButton1.ImageOff = Nothing
        Me.SButton1.Index = 0
        Me.SButton1.Location = New System.Drawing.Point(160, 136)
        Me.SButton1.Name = "SButton1"
        Me.SButton1.Size = New System.Drawing.Size(80, 28)
        Me.SButton1.TabIndex = 10
        Me.SButton1.Text = "SButton1"
        Me.SButton1.UseVisualStyleBackColor = False
        '
        'SButton2
        '
        Me.SButton2.AccessibleDescription = "text|21"
        Me.SButton2.AllowDoubleClick = False
        Me.SButton2.AllowEllipsis = False
        Me.SButton2.AllowRightClick = False
        Me.SButton2.AllowRightRepeat = False
        Me.SButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SButton2.CheckBoxStyle = telmevia.SkinButton.SkinCheckboxStyle.stNoCheckBox
        Me.SButton2.Checked = False
        Me.SButton2.CheckStatus = telmevia.SkinButton.SkinCheckStatus.stUnchecked
        Me.SButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SButton2.DisabledImage = Nothing
        Me.SButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton2.HoverImage = Nothing
        Me.SButton2.PixelAlign = telmevia.SkinButton.Alignment.ByCenter
        Me.SButton2.ImageOff = Nothing
        Me.SButton2.Index = 0
        Me.SButton2.Location = New System.Drawing.Point(256, 136)
        Me.SButton2.Name = "SButton2"
        Me.SButton2.Size = New System.Drawing.Size(80, 28)
        Me.SButton2.TabIndex = 11
        Me.SButton2.Text = "SButton2"
        Me.SButton2.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = "text|4"
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = "text|5"
        Me.Label2.Location = New System.Drawing.Point(16, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Label2"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(160, 16)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.BlockPaste = False
        Me.TextBox1.Properties.AutoHeight = False
        Me.TextBox1.Properties.MaxLength = 50
        Me.TextBox1.Size = New System.Drawing.Size(260, 24)
        Me.TextBox1.Status = telmevia.SkinTextBox.TextBoxStatus.stNormal
        Me.TextBox1.TabIndex = 1
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(160, 56)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.BlockPaste = False
        Me.TextBox2.Properties.AutoHeight = False
        Me.TextBox2.Properties.MaxLength = 200
        Me.TextBox2.Size = New System.Drawing.Size(260, 24)
        Me.TextBox2.Status = telmevia.SkinTextBox.TextBoxStatus.stNormal
        Me.TextBox2.TabIndex = 3
        '
        'SCheckBox1
        '
        Me.SCheckBox1.AccessibleDescription = "text|6"
        Me.SCheckBox1.Location = New System.Drawing.Point(160, 100)
        Me.SCheckBox1.Name = "SCheckBox1"
        Me.SCheckBox1.Size = New System.Drawing.Size(272, 16)
        Me.SCheckBox1.TabIndex = 4
        Me.SCheckBox1.Text = "SCheckBox1"
        Me.SCheckBox1.UseVisualStyleBackColor = True
        '
        'fReportSave
        '
        Me.AcceptButton = Me.SButton1
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.CancelButton = Me.SButton2
        Me.ClientSize = New System.Drawing.Size(436, 180)
        Me.Controls.Add(Me.SCheckBox1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SButton2)
        Me.Controls.Add(Me.SButton1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fReportSave"
        Me.ShowInTaskbar = False
        Me.SkinIcon = Global.melvafen.My.Resources.Resources.mon_chart
        Me.SkinText = "|2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fReportSave"
        CType(Me.TextBox1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
