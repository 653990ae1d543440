<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fATSExport
    Inherits telmevia.fSkin

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label3 = New System.Windows.Forms.Label
        Me.SFrameLabel3 = New telmevia.SkinGDILabel
        Me.SButton2 = New telmevia.SkinButton
        Me.SFrameLabel1 = New telmevia.SkinGDILabel
        Me.SButton3 = New telmevia.SkinButton
        Me.SFrameLabel2 = New telmevia.SkinGDILabel
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.SComboBox1 = New telmevia.SkinComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.SButton1 = New telmevia.SkinButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.SComboBox2 = New telmevia.SkinComboBox
        Me.SProgressBar1 = New telmevia.SkinProgressBar
        Me.SFrameLabel4 = New telmevia.SkinGDILabel
        Me.Label5 = New System.Windows.Forms.Label
        Me.SFrameLabel5 = New telmevia.SkinGDILabel
        Me.SButton4 = New telmevia.SkinButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.UcMsgTextBox2 = New lanradex.MessageTextBox
        Me.IcImageBox1 = New atsobservercommon.icImageBox
        Me.SButton10 = New telmevia.SkinButton
        Me.SButton5 = New telmevia.SkinButton
        Me.IcImageBox2 = New atsobservercommon.icImageBox
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = "text|1"
        Me.Label3.AutoEllipsis = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(40, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(372, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Label3"
        '
        'SFrameLabel3
        '
        Me.SFrameLabel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SFrameLabel3.ForeColor = System.Drawing.Color.White
        Me.SFrameLabel3.Location = New System.Drawing.Point(8, 380)
        Me.SFrameLabel3.Name = "SFrameLabel3"
        Me.SFrameLabel3.Size = New System.Drawing.Size(396, 16)
        Me.SFrameLabel3.TabIndex = 50
        Me.SFrameLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SButton2
        '
        Me.SButton2.AccessibleDescription = "text|4"
        Me.SButton2.BackColor = System.Drawing.Color.DimGray
        Me.SButton2.CheckBoxStyle = telmevia.SkinButton.enumCheckBoxStyle.NoCheckBox
        Me.SButton2.Checked = False
        Me.SButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton2.ForeColor = System.Drawing.Color.White
        Me.SButton2.Frozen = False
        Me.SButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton2.Location = New System.Drawing.Point(16, 60)
        Me.SButton2.Name = "SButton2"
        Me.SButton2.Size = New System.Drawing.Size(72, 24)
        Me.SButton2.TabIndex = 2
        Me.SButton2.Text = "SButton2"
        Me.SButton2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton2.UseVisualStyleBackColor = False
        '
        'SFrameLabel1
        '
        Me.SFrameLabel1.AccessibleDescription = "text|3"
        Me.SFrameLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SFrameLabel1.BackColor = System.Drawing.Color.DimGray
        Me.SFrameLabel1.ForeColor = System.Drawing.Color.White
        Me.SFrameLabel1.Location = New System.Drawing.Point(8, 40)
        Me.SFrameLabel1.Name = "SFrameLabel1"
        Me.SFrameLabel1.Size = New System.Drawing.Size(396, 16)
        Me.SFrameLabel1.TabIndex = 1
        Me.SFrameLabel1.Text = "SFrameLabel1"
        Me.SFrameLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SButton3
        '
        Me.SButton3.AccessibleDescription = "text|11"
        Me.SButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SButton3.BackColor = System.Drawing.Color.DimGray
        Me.SButton3.CheckBoxStyle = telmevia.SkinButton.enumCheckBoxStyle.NoCheckBox
        Me.SButton3.Checked = False
        Me.SButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton3.ForeColor = System.Drawing.Color.White
        Me.SButton3.Frozen = False
        Me.SButton3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton3.Location = New System.Drawing.Point(332, 400)
        Me.SButton3.Name = "SButton3"
        Me.SButton3.Size = New System.Drawing.Size(72, 24)
        Me.SButton3.TabIndex = 52
        Me.SButton3.Text = "SButton3"
        Me.SButton3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton3.UseVisualStyleBackColor = False
        '
        'SFrameLabel2
        '
        Me.SFrameLabel2.AccessibleDescription = "text|5"
        Me.SFrameLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SFrameLabel2.BackColor = System.Drawing.Color.DimGray
        Me.SFrameLabel2.ForeColor = System.Drawing.Color.White
        Me.SFrameLabel2.Location = New System.Drawing.Point(4, 92)
        Me.SFrameLabel2.Name = "SFrameLabel2"
        Me.SFrameLabel2.Size = New System.Drawing.Size(396, 16)
        Me.SFrameLabel2.TabIndex = 10
        Me.SFrameLabel2.Text = "SFrameLabel2"
        Me.SFrameLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox3
        '
        Me.CheckBox3.AccessibleDescription = "text|6"
        Me.CheckBox3.Location = New System.Drawing.Point(44, 120)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(352, 16)
        Me.CheckBox3.TabIndex = 11
        Me.CheckBox3.Text = "CheckBox3"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "ats"
        Me.SaveFileDialog1.Filter = "ATEAS media files (*.ats)|*.ats"
        Me.SaveFileDialog1.Title = "ATS export"
        '
        'SComboBox1
        '
        Me.SComboBox1.BackColor = System.Drawing.Color.LightGray
        Me.SComboBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.SComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SComboBox1.Enabled = False
        Me.SComboBox1.ForeColor = System.Drawing.Color.DimGray
        Me.SComboBox1.Location = New System.Drawing.Point(88, 144)
        Me.SComboBox1.Name = "SComboBox1"
        Me.SComboBox1.Size = New System.Drawing.Size(308, 21)
        Me.SComboBox1.SuspendEvents = False
        Me.SComboBox1.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = "text|8"
        Me.Label7.Location = New System.Drawing.Point(20, 148)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Label7"
        '
        'SButton1
        '
        Me.SButton1.AccessibleDescription = "text|9"
        Me.SButton1.BackColor = System.Drawing.Color.DimGray
        Me.SButton1.CheckBoxStyle = telmevia.SkinButton.enumCheckBoxStyle.NoCheckBox
        Me.SButton1.Checked = False
        Me.SButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton1.Enabled = False
        Me.SButton1.ForeColor = System.Drawing.Color.White
        Me.SButton1.Frozen = False
        Me.SButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton1.Location = New System.Drawing.Point(324, 172)
        Me.SButton1.Name = "SButton1"
        Me.SButton1.Size = New System.Drawing.Size(72, 24)
        Me.SButton1.TabIndex = 15
        Me.SButton1.Text = "SButton1"
        Me.SButton1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = "text|10"
        Me.Label1.Location = New System.Drawing.Point(20, 176)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CheckBox1
        '
        Me.CheckBox1.AccessibleDescription = "text|16"
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(12, 24)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(388, 16)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "CheckBox1"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = "text|23"
        Me.Label4.Location = New System.Drawing.Point(20, 212)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Label4"
        '
        'SComboBox2
        '
        Me.SComboBox2.AccessibleDescription = "combo|24"
        Me.SComboBox2.BackColor = System.Drawing.Color.LightGray
        Me.SComboBox2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.SComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SComboBox2.Enabled = False
        Me.SComboBox2.ForeColor = System.Drawing.Color.DimGray
        Me.SComboBox2.Location = New System.Drawing.Point(88, 208)
        Me.SComboBox2.Name = "SComboBox2"
        Me.SComboBox2.Size = New System.Drawing.Size(308, 21)
        Me.SComboBox2.SuspendEvents = False
        Me.SComboBox2.TabIndex = 17
        '
        'SProgressBar1
        '
        Me.SProgressBar1.Active = False
        Me.SProgressBar1.BackColor = System.Drawing.Color.DimGray
        Me.SProgressBar1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SProgressBar1.Location = New System.Drawing.Point(96, 68)
        Me.SProgressBar1.Maximum = 100
        Me.SProgressBar1.MaximumSize = New System.Drawing.Size(10000, 8)
        Me.SProgressBar1.Minimum = 0
        Me.SProgressBar1.MinimumSize = New System.Drawing.Size(8, 8)
        Me.SProgressBar1.Name = "SProgressBar1"
        Me.SProgressBar1.Size = New System.Drawing.Size(304, 8)
        Me.SProgressBar1.TabIndex = 3
        Me.SProgressBar1.Value = 0
        '
        'SFrameLabel4
        '
        Me.SFrameLabel4.AccessibleDescription = "text|25"
        Me.SFrameLabel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SFrameLabel4.BackColor = System.Drawing.Color.DimGray
        Me.SFrameLabel4.ForeColor = System.Drawing.Color.White
        Me.SFrameLabel4.Location = New System.Drawing.Point(4, 44)
        Me.SFrameLabel4.Name = "SFrameLabel4"
        Me.SFrameLabel4.Size = New System.Drawing.Size(396, 16)
        Me.SFrameLabel4.TabIndex = 2
        Me.SFrameLabel4.Text = "SFrameLabel4"
        Me.SFrameLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = "text|26"
        Me.Label5.Location = New System.Drawing.Point(44, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(308, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Label5"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SFrameLabel5
        '
        Me.SFrameLabel5.AccessibleDescription = "text|2"
        Me.SFrameLabel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SFrameLabel5.BackColor = System.Drawing.Color.DimGray
        Me.SFrameLabel5.ForeColor = System.Drawing.Color.White
        Me.SFrameLabel5.Location = New System.Drawing.Point(4, 0)
        Me.SFrameLabel5.Name = "SFrameLabel5"
        Me.SFrameLabel5.Size = New System.Drawing.Size(396, 16)
        Me.SFrameLabel5.TabIndex = 0
        Me.SFrameLabel5.Text = "SFrameLabel5"
        Me.SFrameLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SButton4
        '
        Me.SButton4.AccessibleDescription = "text|31"
        Me.SButton4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SButton4.BackColor = System.Drawing.Color.DimGray
        Me.SButton4.CheckBoxStyle = telmevia.SkinButton.enumCheckBoxStyle.NoCheckBox
        Me.SButton4.Checked = False
        Me.SButton4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton4.ForeColor = System.Drawing.Color.White
        Me.SButton4.Frozen = False
        Me.SButton4.Image = My.Resources.arrowup_result
        Me.SButton4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton4.Location = New System.Drawing.Point(252, 400)
        Me.SButton4.Name = "SButton4"
        Me.SButton4.Size = New System.Drawing.Size(72, 24)
        Me.SButton4.TabIndex = 51
        Me.SButton4.Text = "SButton4"
        Me.SButton4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton4.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SFrameLabel5)
        Me.Panel1.Controls.Add(Me.SFrameLabel2)
        Me.Panel1.Controls.Add(Me.UcMsgTextBox2)
        Me.Panel1.Controls.Add(Me.CheckBox3)
        Me.Panel1.Controls.Add(Me.IcImageBox1)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.SButton10)
        Me.Panel1.Controls.Add(Me.SComboBox1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.SButton1)
        Me.Panel1.Controls.Add(Me.SFrameLabel4)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.SComboBox2)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Location = New System.Drawing.Point(4, 88)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(408, 292)
        Me.Panel1.TabIndex = 10
        '
        'UcMsgTextBox2
        '
        Me.UcMsgTextBox2.AccessibleDescription = "text|12"
        Me.UcMsgTextBox2.BackColor = System.Drawing.Color.DimGray
        Me.UcMsgTextBox2.Location = New System.Drawing.Point(12, 240)
        Me.UcMsgTextBox2.Name = "UcMsgTextBox2"
        Me.UcMsgTextBox2.Size = New System.Drawing.Size(388, 48)
        Me.UcMsgTextBox2.Style = lanradex.MessageTextBox.enumStyle.Information
        Me.UcMsgTextBox2.TabIndex = 18
        '
        'IcImageBox1
        '
        Me.IcImageBox1.Image = My.Resources.signature
        Me.IcImageBox1.ImageMode = atsobservercommon.icImageBox.ImageModeEnum.Normal
        Me.IcImageBox1.Location = New System.Drawing.Point(12, 112)
        Me.IcImageBox1.Name = "IcImageBox1"
        Me.IcImageBox1.Size = New System.Drawing.Size(24, 24)
        Me.IcImageBox1.TabIndex = 0
        Me.IcImageBox1.TabStop = False
        Me.IcImageBox1.Text = "IcImageBox1"
        '
        'SButton10
        '
        Me.SButton10.AccessibleDescription = ""
        Me.SButton10.BackColor = System.Drawing.Color.DimGray
        Me.SButton10.CheckBoxStyle = telmevia.SkinButton.enumCheckBoxStyle.NoCheckBox
        Me.SButton10.Checked = False
        Me.SButton10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton10.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.SButton10.Frozen = False
        Me.SButton10.Image = My.Resources.lockoff_result
        Me.SButton10.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton10.Location = New System.Drawing.Point(12, 64)
        Me.SButton10.Name = "SButton10"
        Me.SButton10.Size = New System.Drawing.Size(28, 24)
        Me.SButton10.TabIndex = 3
        Me.SButton10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton10.UseVisualStyleBackColor = False
        '
        'SButton5
        '
        Me.SButton5.AccessibleDescription = "text|30"
        Me.SButton5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SButton5.BackColor = System.Drawing.Color.DimGray
        Me.SButton5.CheckBoxStyle = telmevia.SkinButton.enumCheckBoxStyle.NoCheckBox
        Me.SButton5.Checked = False
        Me.SButton5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton5.ForeColor = System.Drawing.Color.White
        Me.SButton5.Frozen = False
        Me.SButton5.Image = My.Resources.arrowdown_result
        Me.SButton5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton5.Location = New System.Drawing.Point(252, 400)
        Me.SButton5.Name = "SButton5"
        Me.SButton5.Size = New System.Drawing.Size(72, 24)
        Me.SButton5.TabIndex = 51
        Me.SButton5.Text = "SButton5"
        Me.SButton5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SButton5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SButton5.UseVisualStyleBackColor = False
        Me.SButton5.Visible = False
        '
        'IcImageBox2
        '
        Me.IcImageBox2.Image = My.Resources.exportats
        Me.IcImageBox2.ImageMode = atsobservercommon.icImageBox.ImageModeEnum.Normal
        Me.IcImageBox2.Location = New System.Drawing.Point(8, 8)
        Me.IcImageBox2.Name = "IcImageBox2"
        Me.IcImageBox2.Size = New System.Drawing.Size(24, 24)
        Me.IcImageBox2.TabIndex = 0
        Me.IcImageBox2.TabStop = False
        Me.IcImageBox2.Text = "IcImageBox2"
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'fATSExport
        '
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(416, 432)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.IcImageBox2)
        Me.Controls.Add(Me.SProgressBar1)
        Me.Controls.Add(Me.SButton3)
        Me.Controls.Add(Me.SButton2)
        Me.Controls.Add(Me.SFrameLabel3)
        Me.Controls.Add(Me.SFrameLabel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SButton4)
        Me.Controls.Add(Me.SButton5)
        Me.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.IsDPIAware = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fATSExport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "fATSExport"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SFrameLabel3 As telmevia.SkinGDILabel
    Friend WithEvents SButton2 As telmevia.SkinButton
    Friend WithEvents SFrameLabel1 As telmevia.SkinGDILabel
    Friend WithEvents SButton3 As telmevia.SkinButton
    Friend WithEvents SFrameLabel2 As telmevia.SkinGDILabel
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents SComboBox1 As telmevia.SkinComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents SButton1 As telmevia.SkinButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SComboBox2 As telmevia.SkinComboBox
    Friend WithEvents SProgressBar1 As telmevia.SkinProgressBar
    Friend WithEvents SFrameLabel4 As telmevia.SkinGDILabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SButton10 As telmevia.SkinButton
    Friend WithEvents IcImageBox1 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox2 As atsobservercommon.icImageBox
    Friend WithEvents SFrameLabel5 As telmevia.SkinGDILabel
    Friend WithEvents SButton4 As telmevia.SkinButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SButton5 As telmevia.SkinButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents UcMsgTextBox2 As lanradex.MessageTextBox
End Class
