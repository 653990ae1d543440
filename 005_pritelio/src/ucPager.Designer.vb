<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPager
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.IcImageBox1 = New atsobservercommon.icImageBox
        Me.IcImageBox2 = New atsobservercommon.icImageBox
        Me.IcImageBox3 = New atsobservercommon.icImageBox
        Me.IcImageBox4 = New atsobservercommon.icImageBox
        Me.IcImageBox5 = New atsobservercommon.icImageBox
        Me.IcImageBox6 = New atsobservercommon.icImageBox
        Me.IcImageBox7 = New atsobservercommon.icImageBox
        Me.IcImageBox8 = New atsobservercommon.icImageBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.ForeColor = System.Drawing.Color.LightGray
        Me.Label1.Location = New System.Drawing.Point(68, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "1 (0)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'IcImageBox1
        '
        Me.IcImageBox1.Enabled = False
        Me.IcImageBox1.Image = My.Resources.Resources.pagerarrowleftskipdisabled
        Me.IcImageBox1.Location = New System.Drawing.Point(0, 0)
        Me.IcImageBox1.Name = "IcImageBox1"
        Me.IcImageBox1.Size = New System.Drawing.Size(12, 16)
        Me.IcImageBox1.TabIndex = 0
        Me.IcImageBox1.TabStop = False
        Me.IcImageBox1.Text = "IcImageBox1"
        '
        'IcImageBox2
        '
        Me.IcImageBox2.Enabled = False
        Me.IcImageBox2.Image = My.Resources.Resources.pagerarrowleftdisabled
        Me.IcImageBox2.Location = New System.Drawing.Point(16, 0)
        Me.IcImageBox2.Name = "IcImageBox2"
        Me.IcImageBox2.Size = New System.Drawing.Size(12, 16)
        Me.IcImageBox2.TabIndex = 0
        Me.IcImageBox2.TabStop = False
        Me.IcImageBox2.Text = "IcImageBox2"
        '
        'IcImageBox3
        '
        Me.IcImageBox3.Enabled = False
        Me.IcImageBox3.Image = My.Resources.Resources.pagerarrowrightdisabled
        Me.IcImageBox3.Location = New System.Drawing.Point(32, 0)
        Me.IcImageBox3.Name = "IcImageBox3"
        Me.IcImageBox3.Size = New System.Drawing.Size(12, 16)
        Me.IcImageBox3.TabIndex = 0
        Me.IcImageBox3.TabStop = False
        Me.IcImageBox3.Text = "IcImageBox3"
        '
        'IcImageBox4
        '
        Me.IcImageBox4.Enabled = False
        Me.IcImageBox4.Image = My.Resources.Resources.pagerarrowrightskipdisabled
        Me.IcImageBox4.Location = New System.Drawing.Point(48, 0)
        Me.IcImageBox4.Name = "IcImageBox4"
        Me.IcImageBox4.Size = New System.Drawing.Size(12, 16)
        Me.IcImageBox4.TabIndex = 0
        Me.IcImageBox4.TabStop = False
        Me.IcImageBox4.Text = "IcImageBox4"
        '
        'IcImageBox5
        '
        Me.IcImageBox5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.IcImageBox5.Image = My.Resources.Resources.pagerarrowleftskip
        Me.IcImageBox5.Location = New System.Drawing.Point(0, 0)
        Me.IcImageBox5.Name = "IcImageBox5"
        Me.IcImageBox5.Size = New System.Drawing.Size(12, 16)
        Me.IcImageBox5.TabIndex = 0
        Me.IcImageBox5.TabStop = False
        Me.IcImageBox5.Text = "IcImageBox5"
        Me.IcImageBox5.Visible = False
        '
        'IcImageBox6
        '
        Me.IcImageBox6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.IcImageBox6.Image = My.Resources.Resources.pagerarrowleft
        Me.IcImageBox6.Location = New System.Drawing.Point(16, 0)
        Me.IcImageBox6.Name = "IcImageBox6"
        Me.IcImageBox6.Size = New System.Drawing.Size(12, 16)
        Me.IcImageBox6.TabIndex = 0
        Me.IcImageBox6.TabStop = False
        Me.IcImageBox6.Text = "IcImageBox6"
        Me.IcImageBox6.Visible = False
        '
        'IcImageBox7
        '
        Me.IcImageBox7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.IcImageBox7.Image = My.Resources.Resources.pagerarrowright
        Me.IcImageBox7.Location = New System.Drawing.Point(32, 0)
        Me.IcImageBox7.Name = "IcImageBox7"
        Me.IcImageBox7.Size = New System.Drawing.Size(12, 16)
        Me.IcImageBox7.TabIndex = 0
        Me.IcImageBox7.TabStop = False
        Me.IcImageBox7.Text = "IcImageBox7"
        Me.IcImageBox7.Visible = False
        '
        'IcImageBox8
        '
        Me.IcImageBox8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.IcImageBox8.Image = My.Resources.Resources.pagerarrowrightskip
        Me.IcImageBox8.Location = New System.Drawing.Point(48, 0)
        Me.IcImageBox8.Name = "IcImageBox8"
        Me.IcImageBox8.Size = New System.Drawing.Size(12, 16)
        Me.IcImageBox8.TabIndex = 0
        Me.IcImageBox8.TabStop = False
        Me.IcImageBox8.Text = "IcImageBox8"
        Me.IcImageBox8.Visible = False
        '
        'ucPager
        '
        Me.BackColor = System.Drawing.Color.DimGray
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.IcImageBox1)
        Me.Controls.Add(Me.IcImageBox2)
        Me.Controls.Add(Me.IcImageBox3)
        Me.Controls.Add(Me.IcImageBox4)
        Me.Controls.Add(Me.IcImageBox8)
        Me.Controls.Add(Me.IcImageBox7)
        Me.Controls.Add(Me.IcImageBox6)
        Me.Controls.Add(Me.IcImageBox5)
        Me.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Name = "ucPager"
        Me.Size = New System.Drawing.Size(132, 16)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents IcImageBox1 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox2 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox3 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox4 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox5 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox6 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox7 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox8 As atsobservercommon.icImageBox

End Class
