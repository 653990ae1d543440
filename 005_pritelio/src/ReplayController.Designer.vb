<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReplayController
    Inherits telmevia.SkinUserControl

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

    Friend WithEvents lowlabel As System.Windows.Forms.Label
    Friend WithEvents backwardbutton As telmevia.SkinButton
    Friend WithEvents forwardbutton As telmevia.SkinButton
    Friend WithEvents pausebutton As telmevia.SkinButton
    Friend WithEvents slowerbutton As telmevia.SkinButton
    Friend WithEvents fasterbutton As telmevia.SkinButton
    Friend WithEvents skipbackbutton As telmevia.SkinButton
    Friend WithEvents spanlabel As System.Windows.Forms.Label
    Friend WithEvents highlabel As System.Windows.Forms.Label
    Friend WithEvents skipforbutton As telmevia.SkinButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lowlabel = New System.Windows.Forms.Label()
        Me.spanlabel = New System.Windows.Forms.Label()
        Me.skipforbutton = New telmevia.SkinButton()
        Me.skipbackbutton = New telmevia.SkinButton()
        Me.fasterbutton = New telmevia.SkinButton()
        Me.slowerbutton = New telmevia.SkinButton()
        Me.pausebutton = New telmevia.SkinButton()
        Me.backwardbutton = New telmevia.SkinButton()
        Me.forwardbutton = New telmevia.SkinButton()
        Me.highlabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lowlabel
        '
        Me.lowlabel.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.lowlabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.lowlabel.Location = New System.Drawing.Point(72, 4)
        Me.lowlabel.Name = "lowlabel"
        Me.lowlabel.Size = New System.Drawing.Size(36, 16)
        Me.lowlabel.TabIndex = 0
        Me.lowlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'spanlabel
        '
        Me.spanlabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.spanlabel.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.spanlabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.spanlabel.Location = New System.Drawing.Point(392, 4)
        Me.spanlabel.Name = "spanlabel"
        Me.spanlabel.Size = New System.Drawing.Size(72, 16)
        Me.spanlabel.TabIndex = 9
        Me.spanlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'skipforbutton
        '
        Me.skipforbutton.AllowDoubleClick = False
        Me.skipforbutton.AllowEllipsis = False
        Me.skipforbutton.AllowRightClick = False
        Me.skipforbutton.AllowRightRepeat = False
        Me.skipforbutton.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.skipforbutton.Checked = False
        Me.skipforbutton.CheckStatus = telmevia.CheckStatuses.None
        Me.skipforbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.skipforbutton.DisabledImage = Nothing
        Me.skipforbutton.HoverImage = Nothing
        Me.skipforbutton.Image = Global.pritelio.My.Resources.Resources.mon_replay_jump_for
        Me.skipforbutton.PixelAlign = telmevia.PixelAligns.Align_top
        Me.skipforbutton.ImageOff = Nothing
        Me.skipforbutton.Index = 0
        Me.skipforbutton.Location = New System.Drawing.Point(324, 0)
        Me.skipforbutton.Name = "skipforbutton"
        Me.skipforbutton.Size = New System.Drawing.Size(32, 24)
        Me.skipforbutton.TabIndex = 7
        Me.skipforbutton.UseVisualStyleBackColor = False
        '
        'skipbackbutton
        '
        Me.skipbackbutton.AllowDoubleClick = False
        Me.skipbackbutton.AllowEllipsis = False
        Me.skipbackbutton.AllowRightClick = False
        Me.skipbackbutton.AllowRightRepeat = False
        Me.skipbackbutton.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.skipbackbutton.Checked = False
        Me.skipbackbutton.CheckStatus = telmevia.CheckStatuses.None
        Me.skipbackbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.skipbackbutton.DisabledImage = Nothing
        Me.skipbackbutton.HoverImage = Nothing
        Me.skipbackbutton.Image = Global.pritelio.My.Resources.Resources.mon_replay_jump_back
        Me.skipbackbutton.PixelAlign = telmevia.PixelAligns.Align_top
        Me.skipbackbutton.ImageOff = Nothing
        Me.skipbackbutton.Index = 0
        Me.skipbackbutton.Location = New System.Drawing.Point(108, 0)
        Me.skipbackbutton.Name = "skipbackbutton"
        Me.skipbackbutton.Size = New System.Drawing.Size(32, 24)
        Me.skipbackbutton.TabIndex = 1
        Me.skipbackbutton.UseVisualStyleBackColor = False
        '
        'fasterbutton
        '
        Me.fasterbutton.AllowDoubleClick = False
        Me.fasterbutton.AllowEllipsis = False
        Me.fasterbutton.AllowRightClick = False
        Me.fasterbutton.AllowRightRepeat = False
        Me.fasterbutton.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.fasterbutton.Checked = False
        Me.fasterbutton.CheckStatus = telmevia.CheckStatuses.None
        Me.fasterbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.fasterbutton.DisabledImage = Nothing
        Me.fasterbutton.HoverImage = Nothing
        Me.fasterbutton.Image = Global.pritelio.My.Resources.Resources.mon_replay_faster
        Me.fasterbutton.PixelAlign = telmevia.PixelAligns.Align_top
        Me.fasterbutton.ImageOff = Nothing
        Me.fasterbutton.Index = 0
        Me.fasterbutton.Location = New System.Drawing.Point(288, 0)
        Me.fasterbutton.Name = "fasterbutton"
        Me.fasterbutton.Size = New System.Drawing.Size(32, 24)
        Me.fasterbutton.TabIndex = 6
        Me.fasterbutton.UseVisualStyleBackColor = False
        '
        'slowerbutton
        '
        Me.slowerbutton.AllowDoubleClick = False
        Me.slowerbutton.AllowEllipsis = False
        Me.slowerbutton.AllowRightClick = False
        Me.slowerbutton.AllowRightRepeat = False
        Me.slowerbutton.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.slowerbutton.Checked = False
        Me.slowerbutton.CheckStatus = telmevia.CheckStatuses.None
        Me.slowerbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.slowerbutton.DisabledImage = Nothing
        Me.slowerbutton.HoverImage = Nothing
        Me.slowerbutton.Image = Global.pritelio.My.Resources.Resources.mon_replay_slower
        Me.slowerbutton.PixelAlign = telmevia.PixelAligns.Align_top
        Me.slowerbutton.ImageOff = Nothing
        Me.slowerbutton.Index = 0
        Me.slowerbutton.Location = New System.Drawing.Point(144, 0)
        Me.slowerbutton.Name = "slowerbutton"
        Me.slowerbutton.Size = New System.Drawing.Size(32, 24)
        Me.slowerbutton.TabIndex = 2
        Me.slowerbutton.UseVisualStyleBackColor = False
        '
        'pausebutton
        '
        Me.pausebutton.AllowDoubleClick = False
        Me.pausebutton.AllowEllipsis = False
        Me.pausebutton.AllowRightClick = False
        Me.pausebutton.AllowRightRepeat = False
        Me.pausebutton.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.pausebutton.Checked = False
        Me.pausebutton.CheckStatus = telmevia.CheckStatuses.None
        Me.pausebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pausebutton.DisabledImage = Nothing
        Me.pausebutton.HoverImage = Nothing
        Me.pausebutton.Image = Global.pritelio.My.Resources.Resources.mon_replay_pause
        Me.pausebutton.PixelAlign = telmevia.PixelAligns.Align_none
        Me.pausebutton.ImageOff = Nothing
        Me.pausebutton.Index = 0
        Me.pausebutton.Location = New System.Drawing.Point(216, 0)
        Me.pausebutton.Name = "pausebutton"
        Me.pausebutton.Size = New System.Drawing.Size(32, 24)
        Me.pausebutton.TabIndex = 4
        Me.pausebutton.UseVisualStyleBackColor = False
        '
        'backwardbutton
        '
        Me.backwardbutton.AllowDoubleClick = False
        Me.backwardbutton.AllowEllipsis = False
        Me.backwardbutton.AllowRightClick = False
        Me.backwardbutton.AllowRightRepeat = False
        Me.backwardbutton.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.backwardbutton.Checked = False
        Me.backwardbutton.CheckStatus = telmevia.CheckStatuses.None
        Me.backwardbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.backwardbutton.DisabledImage = Nothing
        Me.backwardbutton.HoverImage = Nothing
        Me.backwardbutton.Image = Global.pritelio.My.Resources.Resources.mon_replay_backwards
        Me.backwardbutton.PixelAlign = telmevia.PixelAligns.Align_none
        Me.backwardbutton.ImageOff = Nothing
        Me.backwardbutton.Index = 0
        Me.backwardbutton.Location = New System.Drawing.Point(180, 0)
        Me.backwardbutton.Name = "backwardbutton"
        Me.backwardbutton.Size = New System.Drawing.Size(32, 24)
        Me.backwardbutton.TabIndex = 3
        Me.backwardbutton.UseVisualStyleBackColor = False
        '
        'forwardbutton
        '
        Me.forwardbutton.AllowDoubleClick = False
        Me.forwardbutton.AllowEllipsis = False
        Me.forwardbutton.AllowRightClick = False
        Me.forwardbutton.AllowRightRepeat = False
        Me.forwardbutton.CheckBoxStyle = telmevia.CheckBoxStyles.None
        Me.forwardbutton.Checked = False
        Me.forwardbutton.CheckStatus = telmevia.CheckStatuses.None
        Me.forwardbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.forwardbutton.DisabledImage = Nothing
        Me.forwardbutton.HoverImage = Nothing
        Me.forwardbutton.Image = Global.pritelio.My.Resources.Resources.mon_replay_forwards
        Me.forwardbutton.PixelAlign = telmevia.PixelAligns.Align_none
        Me.forwardbutton.ImageOff = Nothing
        Me.forwardbutton.Index = 0
        Me.forwardbutton.Location = New System.Drawing.Point(252, 0)
        Me.forwardbutton.Name = "forwardbutton"
        Me.forwardbutton.Size = New System.Drawing.Size(32, 24)
        Me.forwardbutton.TabIndex = 5
        Me.forwardbutton.UseVisualStyleBackColor = False
        '
        'highlabel
        '
        Me.highlabel.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.highlabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.highlabel.Location = New System.Drawing.Point(356, 4)
        Me.highlabel.Name = "highlabel"
        Me.highlabel.Size = New System.Drawing.Size(36, 16)
        Me.highlabel.TabIndex = 8
        Me.highlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ReplayController
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Controls.Add(Me.highlabel)
        Me.Controls.Add(Me.spanlabel)
        Me.Controls.Add(Me.skipforbutton)
        Me.Controls.Add(Me.skipbackbutton)
        Me.Controls.Add(Me.fasterbutton)
        Me.Controls.Add(Me.slowerbutton)
        Me.Controls.Add(Me.pausebutton)
        Me.Controls.Add(Me.backwardbutton)
        Me.Controls.Add(Me.forwardbutton)
        Me.Controls.Add(Me.lowlabel)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Name = "ReplayController"
        Me.Size = New System.Drawing.Size(464, 24)
        Me.ResumeLayout(False)

    End Sub
End Class
