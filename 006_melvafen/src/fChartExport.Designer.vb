<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fChartExport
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

    Friend WithEvents SButton1 As telmevia.SkinButton
    Friend WithEvents SRadioButton1 As telmevia.SkinRadioButton
    Friend WithEvents SRadioButton2 As telmevia.SkinRadioButton
    Friend WithEvents SRadioButton3 As telmevia.SkinRadioButton
    Friend WithEvents Panel1 As telmevia.DPIPanel
    Friend WithEvents Panel2 As telmevia.DPIPanel
    Friend WithEvents SRadioButton4 As telmevia.SkinRadioButton
    Friend WithEvents SRadioButton5 As telmevia.SkinRadioButton
    Friend WithEvents SRadioButton6 As telmevia.SkinRadioButton
    Friend WithEvents Panel3 As telmevia.DPIPanel
    Friend WithEvents SRadioButton7 As telmevia.SkinRadioButton
    Friend WithEvents SRadioButton8 As telmevia.SkinRadioButton
    Friend WithEvents SRadioButton9 As telmevia.SkinRadioButton
    Friend WithEvents Panel4 As telmevia.DPIPanel
    Friend WithEvents SRadioButton10 As telmevia.SkinRadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SRadioButton31 As telmevia.SkinRadioButton
    Friend WithEvents SRadioButton11 As telmevia.SkinRadioButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SButton1 = New telmevia.SkinButton()
        Me.SRadioButton1 = New telmevia.SkinRadioButton()
        Me.SRadioButton2 = New telmevia.SkinRadioButton()
        Me.SRadioButton3 = New telmevia.SkinRadioButton()
        Me.Panel1 = New telmevia.DPIPanel()
        Me.Panel2 = New telmevia.DPIPanel()
        Me.SRadioButton4 = New telmevia.SkinRadioButton()
        Me.SRadioButton5 = New telmevia.SkinRadioButton()
        Me.SRadioButton6 = New telmevia.SkinRadioButton()
        Me.Panel3 = New telmevia.DPIPanel()
        Me.SRadioButton7 = New telmevia.SkinRadioButton()
        Me.SRadioButton8 = New telmevia.SkinRadioButton()
        Me.SRadioButton9 = New telmevia.SkinRadioButton()
        Me.Panel4 = New telmevia.DPIPanel()
        Me.SRadioButton10 = New telmevia.SkinRadioButton()
        Me.SRadioButton11 = New telmevia.SkinRadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SRadioButton31 = New telmevia.SkinRadioButton()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'SButton1
        '
        Me.SButton1.AccessibleDescription = "text|30"
        Me.SButton1.AllowDoubleClick = False
        Me.SButton1.AllowEllipsis = False
        Me.SButton1.AllowRightClick = False
        Me.SButton1.AllowRightRepeat = False
        Me.SButton1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SButton1.CheckBoxStyle = telmevia.Skin2BoxSyle.MultipleChoice
        Me.SButton1.Checked = False
        Me.SButton1.CheckStatus = telmevia.Skin2BoxChecked.UnChecked
        Me.SButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.SButton1.DisabledImage = Nothing
        Me.SButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton1.HoverImage = Nothing
        Me.SButton1.PixelAlign = telmevia.PixelAlignment.None
        Me.SButton1.ImageOff = Nothing
        Me.SButton1.Index = 0
        Me.SButton1.Location = New System.Drawing.Point(176, 328)
        Me.SButton1.Name = "SButton1"
        Me.SButton1.Size = New System.Drawing.Size(80, 28)
        Me.SButton1.TabIndex = 20
        Me.SButton1.Text = "SButton1"
        Me.SButton1.UseVisualStyleBackColor = False
        '
        'SRadioButton1
        '
        Me.SRadioButton1.AccessibleDescription = "text|10"
        Me.SRadioButton1.Checked = True
        Me.SRadioButton1.Location = New System.Drawing.Point(8, 8)
        Me.SRadioButton1.Name = "SRadioButton1"
        Me.SRadioButton1.Size = New System.Drawing.Size(184, 16)
        Me.SRadioButton1.TabIndex = 0
        Me.SRadioButton1.TabStop = True
        Me.SRadioButton1.Text = "SRadioButton1"
        Me.SRadioButton1.UseVisualStyleBackColor = True
        '
        'SRadioButton2
        '
        Me.SRadioButton2.AccessibleDescription = "text|11"
        Me.SRadioButton2.Location = New System.Drawing.Point(8, 40)
        Me.SRadioButton2.Name = "SRadioButton2"
        Me.SRadioButton2.Size = New System.Drawing.Size(184, 16)
        Me.SRadioButton2.TabIndex = 1
        Me.SRadioButton2.Text = "SRadioButton2"
        Me.SRadioButton2.UseVisualStyleBackColor = True
        '
        'SRadioButton3
        '
        Me.SRadioButton3.AccessibleDescription = "text|12"
        Me.SRadioButton3.Location = New System.Drawing.Point(8, 72)
        Me.SRadioButton3.Name = "SRadioButton3"
        Me.SRadioButton3.Size = New System.Drawing.Size(184, 16)
        Me.SRadioButton3.TabIndex = 2
        Me.SRadioButton3.Text = "SRadioButton3"
        Me.SRadioButton3.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SRadioButton31)
        Me.Panel1.Controls.Add(Me.SRadioButton1)
        Me.Panel1.Controls.Add(Me.SRadioButton2)
        Me.Panel1.Controls.Add(Me.SRadioButton3)
        Me.Panel1.Location = New System.Drawing.Point(8, 44)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 128)
        Me.Panel1.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.SRadioButton4)
        Me.Panel2.Controls.Add(Me.SRadioButton5)
        Me.Panel2.Controls.Add(Me.SRadioButton6)
        Me.Panel2.Location = New System.Drawing.Point(8, 216)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(200, 96)
        Me.Panel2.TabIndex = 5
        '
        'SRadioButton4
        '
        Me.SRadioButton4.AccessibleDescription = "text|20"
        Me.SRadioButton4.Checked = True
        Me.SRadioButton4.Location = New System.Drawing.Point(8, 8)
        Me.SRadioButton4.Name = "SRadioButton4"
        Me.SRadioButton4.Size = New System.Drawing.Size(184, 16)
        Me.SRadioButton4.TabIndex = 0
        Me.SRadioButton4.TabStop = True
        Me.SRadioButton4.Text = "SRadioButton4"
        Me.SRadioButton4.UseVisualStyleBackColor = True
        '
        'SRadioButton5
        '
        Me.SRadioButton5.AccessibleDescription = "text|21"
        Me.SRadioButton5.Location = New System.Drawing.Point(8, 40)
        Me.SRadioButton5.Name = "SRadioButton5"
        Me.SRadioButton5.Size = New System.Drawing.Size(184, 16)
        Me.SRadioButton5.TabIndex = 1
        Me.SRadioButton5.Text = "SRadioButton5"
        Me.SRadioButton5.UseVisualStyleBackColor = True
        '
        'SRadioButton6
        '
        Me.SRadioButton6.AccessibleDescription = "text|22"
        Me.SRadioButton6.Location = New System.Drawing.Point(8, 72)
        Me.SRadioButton6.Name = "SRadioButton6"
        Me.SRadioButton6.Size = New System.Drawing.Size(184, 16)
        Me.SRadioButton6.TabIndex = 2
        Me.SRadioButton6.Text = "SRadioButton6"
        Me.SRadioButton6.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.SRadioButton7)
        Me.Panel3.Controls.Add(Me.SRadioButton8)
        Me.Panel3.Controls.Add(Me.SRadioButton9)
        Me.Panel3.Location = New System.Drawing.Point(224, 44)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(200, 128)
        Me.Panel3.TabIndex = 3
        '
        'SRadioButton7
        '
        Me.SRadioButton7.AccessibleDescription = "text|15"
        Me.SRadioButton7.Checked = True
        Me.SRadioButton7.Location = New System.Drawing.Point(8, 8)
        Me.SRadioButton7.Name = "SRadioButton7"
        Me.SRadioButton7.Size = New System.Drawing.Size(184, 16)
        Me.SRadioButton7.TabIndex = 0
        Me.SRadioButton7.TabStop = True
        Me.SRadioButton7.Text = "SRadioButton7"
        Me.SRadioButton7.UseVisualStyleBackColor = True
        '
        'SRadioButton8
        '
        Me.SRadioButton8.AccessibleDescription = "text|16"
        Me.SRadioButton8.Location = New System.Drawing.Point(8, 40)
        Me.SRadioButton8.Name = "SRadioButton8"
        Me.SRadioButton8.Size = New System.Drawing.Size(184, 16)
        Me.SRadioButton8.TabIndex = 1
        Me.SRadioButton8.Text = "SRadioButton8"
        Me.SRadioButton8.UseVisualStyleBackColor = True
        '
        'SRadioButton9
        '
        Me.SRadioButton9.AccessibleDescription = "text|17"
        Me.SRadioButton9.Location = New System.Drawing.Point(8, 72)
        Me.SRadioButton9.Name = "SRadioButton9"
        Me.SRadioButton9.Size = New System.Drawing.Size(184, 16)
        Me.SRadioButton9.TabIndex = 2
        Me.SRadioButton9.Text = "SRadioButton9"
        Me.SRadioButton9.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.SRadioButton10)
        Me.Panel4.Controls.Add(Me.SRadioButton11)
        Me.Panel4.Location = New System.Drawing.Point(224, 216)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(200, 96)
        Me.Panel4.TabIndex = 7
        '
        'SRadioButton10
        '
        Me.SRadioButton10.AccessibleDescription = "text|25"
        Me.SRadioButton10.Checked = True
        Me.SRadioButton10.Location = New System.Drawing.Point(8, 8)
        Me.SRadioButton10.Name = "SRadioButton10"
        Me.SRadioButton10.Size = New System.Drawing.Size(184, 16)
        Me.SRadioButton10.TabIndex = 0
        Me.SRadioButton10.TabStop = True
        Me.SRadioButton10.Text = "SRadioButton10"
        Me.SRadioButton10.UseVisualStyleBackColor = True
        '
        'SRadioButton11
        '
        Me.SRadioButton11.AccessibleDescription = "text|26"
        Me.SRadioButton11.Location = New System.Drawing.Point(8, 40)
        Me.SRadioButton11.Name = "SRadioButton11"
        Me.SRadioButton11.Size = New System.Drawing.Size(184, 16)
        Me.SRadioButton11.TabIndex = 1
        Me.SRadioButton11.Text = "SRadioButton11"
        Me.SRadioButton11.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = "text|3"
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = "text|4"
        Me.Label2.Location = New System.Drawing.Point(232, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Label2"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = "text|5"
        Me.Label3.Location = New System.Drawing.Point(16, 188)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Label3"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = "text|6"
        Me.Label4.Location = New System.Drawing.Point(232, 188)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Label4"
        '
        'SRadioButton31
        '
        Me.SRadioButton31.AccessibleDescription = "text|13"
        Me.SRadioButton31.Location = New System.Drawing.Point(8, 104)
        Me.SRadioButton31.Name = "SRadioButton31"
        Me.SRadioButton31.Size = New System.Drawing.Size(184, 16)
        Me.SRadioButton31.TabIndex = 3
        Me.SRadioButton31.Text = "SRadioButton31"
        Me.SRadioButton31.UseVisualStyleBackColor = True
        '
        'fChartExport
        '
        Me.AcceptButton = Me.SButton1
        Me.AccessibleDescription = "text|6"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(432, 372)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SButton1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fChartExport"
        Me.ShowInTaskbar = False
        Me.SkinIcon = Global.melvafen.My.Resources.Resources.mon_arrowright
        Me.SkinText = "|2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fChartExport"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
