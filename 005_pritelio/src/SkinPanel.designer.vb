<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SkinPanel
    Inherits System.Windows.Forms.UserControl

    'Control overrides dispose to clean up the component list.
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

    'Required by the Control designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.smallimage = New atsobservercommon.icImageBox
        Me.baselabel = New System.Windows.Forms.Label
        Me.largeimage = New atsobservercommon.icImageBox
        Me.SuspendLayout()
        '
        'smallimage
        '
        Me.smallimage.Image = Nothing
        Me.smallimage.ImageMode = atsobservercommon.icImageBox.ImageModeEnum.Fit
        Me.smallimage.ImageRatio = 1.0!
        Me.smallimage.Location = New System.Drawing.Point(4, 8)
        Me.smallimage.Name = "smallimage"
        Me.smallimage.Size = New System.Drawing.Size(20, 20)
        Me.smallimage.TabIndex = 0
        Me.smallimage.TabStop = False
        Me.smallimage.Visible = False
        '
        'baselabel
        '
        Me.baselabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.baselabel.Location = New System.Drawing.Point(36, 10)
        Me.baselabel.Name = "baselabel"
        Me.baselabel.Size = New System.Drawing.Size(264, 16)
        Me.baselabel.TabIndex = 0
        Me.baselabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.baselabel.Visible = False
        '
        'largeimage
        '
        Me.largeimage.Image = Nothing
        Me.largeimage.ImageMode = atsobservercommon.icImageBox.ImageModeEnum.Fit
        Me.largeimage.ImageRatio = 1.0!
        Me.largeimage.Location = New System.Drawing.Point(4, 8)
        Me.largeimage.Name = "largeimage"
        Me.largeimage.Size = New System.Drawing.Size(24, 24)
        Me.largeimage.TabIndex = 0
        Me.largeimage.TabStop = False
        Me.largeimage.Visible = False
        '
        'SkinPanel
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Controls.Add(Me.baselabel)
        Me.Controls.Add(Me.smallimage)
        Me.Controls.Add(Me.largeimage)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Name = "SkinPanel"
        Me.Size = New System.Drawing.Size(300, 200)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents largeimage As atsobservercommon.icImageBox
    Friend WithEvents baselabel As System.Windows.Forms.Label
    Friend WithEvents smallimage As atsobservercommon.icImageBox

End Class
