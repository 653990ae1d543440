<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fLegend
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents IcImageBox2 As atsobservercommon.SkinImageBox
    Friend WithEvents IcImageBox3 As atsobservercommon.SkinImageBox
    Friend WithEvents IcImageBox4 As atsobservercommon.SkinImageBox
    Friend WithEvents IcImageBox5 As atsobservercommon.SkinImageBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SButton1 = New telmevia.SkinButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.IcImageBox2 = New atsobservercommon.SkinImageBox()
        Me.IcImageBox3 = New atsobservercommon.SkinImageBox()
        Me.IcImageBox4 = New atsobservercommon.SkinImageBox()
        Me.IcImageBox5 = New atsobservercommon.SkinImageBox()
        Me.SuspendLayout()
        '
        'SButton1
        '
        Me.SButton1.AccessibleDescription = "text|4"
        Me.SButton1.AllowDoubleClick = False
        Me.SButton1.AllowEllipsis = False
        Me.SButton1.AllowRightClick = False
        Me.SButton1.AllowRightRepeat = False
        Me.SButton1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SButton1.CheckBoxStyle = telmevia.SkinButton.Styles.PushButton
        Me.SButton1.Checked = False
        Me.SButton1.CheckStatus = telmevia.SkinButton.Status.Normal
        Me.SButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.SButton1.DisabledImage = Nothing
        Me.SButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton1.HoverImage = Nothing
        Me.SButton1.PixelAlign = telmevia.SkinButton.PixelAlignments.None
        Me.SButton1.ImageOff = Nothing
        Me.SButton1.Index = 0
        Me.SButton1.Location = New System.Drawing.Point(198, 164)
        Me.SButton1.Name = "SButton1"
        Me.SButton1.Size = New System.Drawing.Size(80, 28)
        Me.SButton1.TabIndex = 10
        Me.SButton1.Text = "SButton1"
        Me.SButton1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = "text|10"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(60, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = "text|11"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(60, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Label2"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = "text|12"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(60, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Label3"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = "text|13"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(60, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Label4"
        '
        'IcImageBox2
        '
        Me.IcImageBox2.SkinImage = My.Resources.Resources.mon_signbase
        Me.IcImageBox2.ImageMode = atsobservercommon.SkinImageBox.SkinImageMode.Static
        Me.IcImageBox2.ImageRatio = 1.0!
        Me.IcImageBox2.Location = New System.Drawing.Point(16, 16)
        Me.IcImageBox2.Name = "IcImageBox2"
        Me.IcImageBox2.Size = New System.Drawing.Size(20, 20)
        Me.IcImageBox2.TabIndex = 0
        Me.IcImageBox2.TabStop = False
        '
        'IcImageBox3
        '
        Me.IcImageBox3.SkinImage = My.Resources.Resources.mon_signred
        Me.IcImageBox3.ImageMode = atsobservercommon.SkinImageBox.SkinImageMode.Static
        Me.IcImageBox3.ImageRatio = 1.0!
        Me.IcImageBox3.Location = New System.Drawing.Point(16, 52)
        Me.IcImageBox3.Name = "IcImageBox3"
        Me.IcImageBox3.Size = New System.Drawing.Size(20, 20)
        Me.IcImageBox3.TabIndex = 0
        Me.IcImageBox3.TabStop = False
        '
        'IcImageBox4
        '
        Me.IcImageBox4.SkinImage = My.Resources.Resources.mon_signorange
        Me.IcImageBox4.ImageMode = atsobservercommon.SkinImageBox.SkinImageMode.Static
        Me.IcImageBox4.ImageRatio = 1.0!
        Me.IcImageBox4.Location = New System.Drawing.Point(16, 88)
        Me.IcImageBox4.Name = "IcImageBox4"
        Me.IcImageBox4.Size = New System.Drawing.Size(20, 20)
        Me.IcImageBox4.TabIndex = 0
        Me.IcImageBox4.TabStop = False
        '
        'IcImageBox5
        '
        Me.IcImageBox5.SkinImage = My.Resources.Resources.mon_signgreen
        Me.IcImageBox5.ImageMode = atsobservercommon.SkinImageBox.SkinImageMode.Static
        Me.IcImageBox5.ImageRatio = 1.0!
        Me.IcImageBox5.Location = New System.Drawing.Point(16, 124)
        Me.IcImageBox5.Name = "IcImageBox5"
        Me.IcImageBox5.Size = New System.Drawing.Size(20, 20)
        Me.IcImageBox5.TabIndex = 0
        Me.IcImageBox5.TabStop = False
        '
        'fLegend
        '
        Me.AcceptButton = Me.SButton1
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.CancelButton = Me.SButton1
        Me.ClientSize = New System.Drawing.Size(476, 208)
        Me.Controls.Add(Me.IcImageBox5)
        Me.Controls.Add(Me.IcImageBox4)
        Me.Controls.Add(Me.IcImageBox3)
        Me.Controls.Add(Me.IcImageBox2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SButton1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fLegend"
        Me.ShowInTaskbar = False
        Me.SkinIcon = My.Resources.Resources.mon_signbase
        Me.SkinText = "|2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fLegend"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
