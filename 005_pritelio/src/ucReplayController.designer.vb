Partial Class ucReplayController
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UcImageButton1 As ucImageButton
    Friend WithEvents UcImageButton2 As ucImageButton
    Friend WithEvents UcImageButton3 As ucImageButton
    Friend WithEvents UcImageButton4 As ucImageButton
    Friend WithEvents UcImageButton5 As ucImageButton
    Friend WithEvents UcImageButton6 As ucImageButton
    Friend WithEvents UcImageButton7 As ucImageButton
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.UcImageButton1 = New ucImageButton
        Me.UcImageButton2 = New ucImageButton
        Me.UcImageButton3 = New ucImageButton
        Me.UcImageButton4 = New ucImageButton
        Me.UcImageButton5 = New ucImageButton
        Me.UcImageButton6 = New ucImageButton
        Me.UcImageButton7 = New ucImageButton
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(4, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "1 x"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UcImageButton1
        '
        Me.UcImageButton1.BackColor = System.Drawing.Color.DimGray
        Me.UcImageButton1.HoverImage = My.Resources.Resources.replay_back_hover
        Me.UcImageButton1.Location = New System.Drawing.Point(64, 0)
        Me.UcImageButton1.Name = "UcImageButton1"
        Me.UcImageButton1.NormalImage = My.Resources.Resources.replay_back_normal
        Me.UcImageButton1.PressedImage = My.Resources.Resources.replay_back_pressed
        Me.UcImageButton1.Size = New System.Drawing.Size(40, 40)
        Me.UcImageButton1.TabIndex = 2
        '
        'UcImageButton2
        '
        Me.UcImageButton2.BackColor = System.Drawing.Color.DimGray
        Me.UcImageButton2.HoverImage = My.Resources.Resources.replay_forward_hover
        Me.UcImageButton2.Location = New System.Drawing.Point(104, 0)
        Me.UcImageButton2.Name = "UcImageButton2"
        Me.UcImageButton2.NormalImage = My.Resources.Resources.replay_forward_normal
        Me.UcImageButton2.PressedImage = My.Resources.Resources.replay_forward_pressed
        Me.UcImageButton2.Size = New System.Drawing.Size(40, 40)
        Me.UcImageButton2.TabIndex = 3
        '
        'UcImageButton3
        '
        Me.UcImageButton3.BackColor = System.Drawing.Color.DimGray
        Me.UcImageButton3.HoverImage = My.Resources.Resources.replay_pause_hover
        Me.UcImageButton3.Location = New System.Drawing.Point(144, 0)
        Me.UcImageButton3.Name = "UcImageButton3"
        Me.UcImageButton3.NormalImage = My.Resources.Resources.replay_pause_normal
        Me.UcImageButton3.PressedImage = My.Resources.Resources.replay_pause_pressed
        Me.UcImageButton3.Size = New System.Drawing.Size(40, 40)
        Me.UcImageButton3.TabIndex = 4
        '
        'UcImageButton4
        '
        Me.UcImageButton4.BackColor = System.Drawing.Color.DimGray
        Me.UcImageButton4.HoverImage = My.Resources.Resources.replay_slower_hover
        Me.UcImageButton4.Location = New System.Drawing.Point(4, 4)
        Me.UcImageButton4.Name = "UcImageButton4"
        Me.UcImageButton4.NormalImage = My.Resources.Resources.replay_slower_normal
        Me.UcImageButton4.PressedImage = My.Resources.Resources.replay_slower_pressed
        Me.UcImageButton4.Size = New System.Drawing.Size(30, 30)
        Me.UcImageButton4.TabIndex = 0
        '
        'UcImageButton5
        '
        Me.UcImageButton5.BackColor = System.Drawing.Color.DimGray
        Me.UcImageButton5.HoverImage = My.Resources.Resources.replay_faster_hover
        Me.UcImageButton5.Location = New System.Drawing.Point(32, 4)
        Me.UcImageButton5.Name = "UcImageButton5"
        Me.UcImageButton5.NormalImage = My.Resources.Resources.replay_faster_normal
        Me.UcImageButton5.PressedImage = My.Resources.Resources.replay_faster_pressed
        Me.UcImageButton5.Size = New System.Drawing.Size(30, 30)
        Me.UcImageButton5.TabIndex = 1
        '
        'UcImageButton6
        '
        Me.UcImageButton6.BackColor = System.Drawing.Color.DimGray
        Me.UcImageButton6.HoverImage = My.Resources.Resources.replay_skipbackwards_hover
        Me.UcImageButton6.Location = New System.Drawing.Point(186, 4)
        Me.UcImageButton6.Name = "UcImageButton6"
        Me.UcImageButton6.NormalImage = My.Resources.Resources.replay_skipbackwards_normal
        Me.UcImageButton6.PressedImage = My.Resources.Resources.replay_skipbackwards_pressed
        Me.UcImageButton6.Size = New System.Drawing.Size(30, 30)
        Me.UcImageButton6.TabIndex = 5
        '
        'UcImageButton7
        '
        Me.UcImageButton7.BackColor = System.Drawing.Color.DimGray
        Me.UcImageButton7.HoverImage = My.Resources.Resources.replay_skipforward_hover
        Me.UcImageButton7.Location = New System.Drawing.Point(214, 4)
        Me.UcImageButton7.Name = "UcImageButton7"
        Me.UcImageButton7.NormalImage = My.Resources.Resources.replay_skipforward_normal
        Me.UcImageButton7.PressedImage = My.Resources.Resources.replay_skipforward_pressed
        Me.UcImageButton7.Size = New System.Drawing.Size(30, 30)
        Me.UcImageButton7.TabIndex = 6
        '
        'LinkLabel1
        '
        Me.LinkLabel1.ActiveLinkColor = System.Drawing.Color.WhiteSmoke
        Me.LinkLabel1.DisabledLinkColor = System.Drawing.Color.WhiteSmoke
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LinkLabel1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.WhiteSmoke
        Me.LinkLabel1.Location = New System.Drawing.Point(186, 32)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(60, 16)
        Me.LinkLabel1.TabIndex = 8
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.WhiteSmoke
        '
        'ucReplayController
        '
        Me.BackColor = System.Drawing.Color.DimGray
        Me.Controls.Add(Me.UcImageButton7)
        Me.Controls.Add(Me.UcImageButton6)
        Me.Controls.Add(Me.UcImageButton5)
        Me.Controls.Add(Me.UcImageButton4)
        Me.Controls.Add(Me.UcImageButton3)
        Me.Controls.Add(Me.UcImageButton1)
        Me.Controls.Add(Me.UcImageButton2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Name = "ucReplayController"
        Me.Size = New System.Drawing.Size(248, 48)
        Me.ResumeLayout(False)

    End Sub

End Class
