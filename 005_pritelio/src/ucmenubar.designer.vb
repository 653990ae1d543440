Partial Class ucMenuBar
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        resetreferences()
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents IcImageBox1 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox2 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox3 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox4 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox5 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox6 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox7 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox8 As atsobservercommon.icImageBox
    Friend WithEvents LinkLabel8 As System.Windows.Forms.LinkLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucMenuBar))
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.IcImageBox1 = New atsobservercommon.icImageBox()
        Me.IcImageBox2 = New atsobservercommon.icImageBox()
        Me.IcImageBox3 = New atsobservercommon.icImageBox()
        Me.IcImageBox4 = New atsobservercommon.icImageBox()
        Me.IcImageBox5 = New atsobservercommon.icImageBox()
        Me.IcImageBox6 = New atsobservercommon.icImageBox()
        Me.IcImageBox7 = New atsobservercommon.icImageBox()
        Me.IcImageBox8 = New atsobservercommon.icImageBox()
        Me.SuspendLayout()
        '
        'LinkLabel1
        '
        Me.LinkLabel1.ActiveLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel1.DisabledLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel1.ForeColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel1.Location = New System.Drawing.Point(184, 0)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(20, 16)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Tag = "0"
        Me.LinkLabel1.Text = "A"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel1.Visible = False
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.Gainsboro
        '
        'LinkLabel2
        '
        Me.LinkLabel2.ActiveLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel2.DisabledLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel2.ForeColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel2.Location = New System.Drawing.Point(208, 0)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(20, 16)
        Me.LinkLabel2.TabIndex = 1
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Tag = "1"
        Me.LinkLabel2.Text = "A"
        Me.LinkLabel2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel2.Visible = False
        Me.LinkLabel2.VisitedLinkColor = System.Drawing.Color.Gainsboro
        '
        'LinkLabel3
        '
        Me.LinkLabel3.ActiveLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel3.DisabledLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel3.ForeColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel3.Location = New System.Drawing.Point(232, 0)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(20, 16)
        Me.LinkLabel3.TabIndex = 2
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Tag = "2"
        Me.LinkLabel3.Text = "A"
        Me.LinkLabel3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel3.Visible = False
        Me.LinkLabel3.VisitedLinkColor = System.Drawing.Color.Gainsboro
        '
        'LinkLabel4
        '
        Me.LinkLabel4.ActiveLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel4.DisabledLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel4.ForeColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel4.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel4.Location = New System.Drawing.Point(256, 0)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(20, 16)
        Me.LinkLabel4.TabIndex = 3
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Tag = "3"
        Me.LinkLabel4.Text = "A"
        Me.LinkLabel4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel4.Visible = False
        Me.LinkLabel4.VisitedLinkColor = System.Drawing.Color.Gainsboro
        '
        'LinkLabel5
        '
        Me.LinkLabel5.ActiveLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel5.DisabledLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel5.ForeColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel5.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel5.LinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel5.Location = New System.Drawing.Point(280, 0)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(20, 16)
        Me.LinkLabel5.TabIndex = 4
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Tag = "4"
        Me.LinkLabel5.Text = "A"
        Me.LinkLabel5.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel5.Visible = False
        Me.LinkLabel5.VisitedLinkColor = System.Drawing.Color.Gainsboro
        '
        'LinkLabel6
        '
        Me.LinkLabel6.ActiveLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel6.DisabledLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel6.ForeColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel6.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel6.LinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel6.Location = New System.Drawing.Point(304, 0)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Size = New System.Drawing.Size(20, 16)
        Me.LinkLabel6.TabIndex = 5
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Tag = "5"
        Me.LinkLabel6.Text = "A"
        Me.LinkLabel6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel6.Visible = False
        Me.LinkLabel6.VisitedLinkColor = System.Drawing.Color.Gainsboro
        '
        'LinkLabel7
        '
        Me.LinkLabel7.ActiveLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel7.DisabledLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel7.ForeColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel7.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel7.LinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel7.Location = New System.Drawing.Point(328, 0)
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.Size = New System.Drawing.Size(20, 16)
        Me.LinkLabel7.TabIndex = 6
        Me.LinkLabel7.TabStop = True
        Me.LinkLabel7.Tag = "6"
        Me.LinkLabel7.Text = "A"
        Me.LinkLabel7.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel7.Visible = False
        Me.LinkLabel7.VisitedLinkColor = System.Drawing.Color.Gainsboro
        '
        'LinkLabel8
        '
        Me.LinkLabel8.ActiveLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel8.DisabledLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel8.ForeColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel8.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel8.LinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel8.Location = New System.Drawing.Point(352, 0)
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.Size = New System.Drawing.Size(20, 16)
        Me.LinkLabel8.TabIndex = 7
        Me.LinkLabel8.TabStop = True
        Me.LinkLabel8.Tag = "7"
        Me.LinkLabel8.Text = "A"
        Me.LinkLabel8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel8.Visible = False
        Me.LinkLabel8.VisitedLinkColor = System.Drawing.Color.Gainsboro
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(504, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 54
        Me.Label1.Visible = False
        '
        'IcImageBox1
        '
        Me.IcImageBox1.Image = Global.pritelio.My.Resources.Resources.menubaranchor
        Me.IcImageBox1.Location = New System.Drawing.Point(4, 4)
        Me.IcImageBox1.Name = "IcImageBox1"
        Me.IcImageBox1.Size = New System.Drawing.Size(9, 9)
        Me.IcImageBox1.TabIndex = 0
        Me.IcImageBox1.TabStop = False
        Me.IcImageBox1.Tag = "0"
        Me.IcImageBox1.Text = "IcImageBox1"
        Me.IcImageBox1.Visible = False
        '
        'IcImageBox2
        '
        Me.IcImageBox2.Image = Global.pritelio.My.Resources.Resources.menubaranchor
        Me.IcImageBox2.Location = New System.Drawing.Point(20, 4)
        Me.IcImageBox2.Name = "IcImageBox2"
        Me.IcImageBox2.Size = New System.Drawing.Size(9, 9)
        Me.IcImageBox2.TabIndex = 0
        Me.IcImageBox2.TabStop = False
        Me.IcImageBox2.Tag = "1"
        Me.IcImageBox2.Text = "IcImageBox2"
        Me.IcImageBox2.Visible = False
        '
        'IcImageBox3
        '
        Me.IcImageBox3.Image = CType(resources.GetObject("IcImageBox3.Image"), System.Drawing.Image)
        Me.IcImageBox3.Location = New System.Drawing.Point(36, 4)
        Me.IcImageBox3.Name = "IcImageBox3"
        Me.IcImageBox3.Size = New System.Drawing.Size(9, 9)
        Me.IcImageBox3.TabIndex = 0
        Me.IcImageBox3.TabStop = False
        Me.IcImageBox3.Tag = "2"
        Me.IcImageBox3.Text = "IcImageBox3"
        Me.IcImageBox3.Visible = False
        '
        'IcImageBox4
        '
        Me.IcImageBox4.Image = CType(resources.GetObject("IcImageBox4.Image"), System.Drawing.Image)
        Me.IcImageBox4.Location = New System.Drawing.Point(52, 4)
        Me.IcImageBox4.Name = "IcImageBox4"
        Me.IcImageBox4.Size = New System.Drawing.Size(9, 9)
        Me.IcImageBox4.TabIndex = 0
        Me.IcImageBox4.TabStop = False
        Me.IcImageBox4.Tag = "3"
        Me.IcImageBox4.Text = "IcImageBox4"
        Me.IcImageBox4.Visible = False
        '
        'IcImageBox5
        '
        Me.IcImageBox5.Image = CType(resources.GetObject("IcImageBox5.Image"), System.Drawing.Image)
        Me.IcImageBox5.Location = New System.Drawing.Point(68, 4)
        Me.IcImageBox5.Name = "IcImageBox5"
        Me.IcImageBox5.Size = New System.Drawing.Size(9, 9)
        Me.IcImageBox5.TabIndex = 0
        Me.IcImageBox5.TabStop = False
        Me.IcImageBox5.Tag = "4"
        Me.IcImageBox5.Text = "IcImageBox5"
        Me.IcImageBox5.Visible = False
        '
        'IcImageBox6
        '
        Me.IcImageBox6.Image = Global.pritelio.My.Resources.Resources.menubaranchor
        Me.IcImageBox6.Location = New System.Drawing.Point(84, 4)
        Me.IcImageBox6.Name = "IcImageBox6"
        Me.IcImageBox6.Size = New System.Drawing.Size(9, 9)
        Me.IcImageBox6.TabIndex = 0
        Me.IcImageBox6.TabStop = False
        Me.IcImageBox6.Tag = "5"
        Me.IcImageBox6.Text = "IcImageBox6"
        Me.IcImageBox6.Visible = False
        '
        'IcImageBox7
        '
        Me.IcImageBox7.Image = CType(resources.GetObject("IcImageBox7.Image"), System.Drawing.Image)
        Me.IcImageBox7.Location = New System.Drawing.Point(100, 4)
        Me.IcImageBox7.Name = "IcImageBox7"
        Me.IcImageBox7.Size = New System.Drawing.Size(9, 9)
        Me.IcImageBox7.TabIndex = 0
        Me.IcImageBox7.TabStop = False
        Me.IcImageBox7.Tag = "6"
        Me.IcImageBox7.Text = "IcImageBox7"
        Me.IcImageBox7.Visible = False
        '
        'IcImageBox8
        '
        Me.IcImageBox8.Image = CType(resources.GetObject("IcImageBox8.Image"), System.Drawing.Image)
        Me.IcImageBox8.Location = New System.Drawing.Point(116, 4)
        Me.IcImageBox8.Name = "IcImageBox8"
        Me.IcImageBox8.Size = New System.Drawing.Size(9, 9)
        Me.IcImageBox8.TabIndex = 0
        Me.IcImageBox8.TabStop = False
        Me.IcImageBox8.Tag = "7"
        Me.IcImageBox8.Text = "IcImageBox8"
        Me.IcImageBox8.Visible = False
        '
        'ucMenuBar
        '
        Me.BackColor = System.Drawing.Color.DimGray
        Me.Controls.Add(Me.IcImageBox8)
        Me.Controls.Add(Me.IcImageBox7)
        Me.Controls.Add(Me.IcImageBox6)
        Me.Controls.Add(Me.IcImageBox5)
        Me.Controls.Add(Me.IcImageBox4)
        Me.Controls.Add(Me.IcImageBox3)
        Me.Controls.Add(Me.IcImageBox2)
        Me.Controls.Add(Me.IcImageBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LinkLabel8)
        Me.Controls.Add(Me.LinkLabel7)
        Me.Controls.Add(Me.LinkLabel6)
        Me.Controls.Add(Me.LinkLabel5)
        Me.Controls.Add(Me.LinkLabel4)
        Me.Controls.Add(Me.LinkLabel3)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Name = "ucMenuBar"
        Me.Size = New System.Drawing.Size(548, 16)
        Me.ResumeLayout(False)

    End Sub

End Class
