<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPTZ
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

    Friend WithEvents mainlabel As System.Windows.Forms.Label
    Friend WithEvents zoomlabel As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainlabel = New System.Windows.Forms.Label()
        Me.zoomlabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'mainlabel
        '
        Me.mainlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.mainlabel.Cursor = System.Windows.Forms.Cursors.Cross
        Me.mainlabel.Location = New System.Drawing.Point(0, 0)
        Me.mainlabel.Name = "mainlabel"
        Me.mainlabel.Size = New System.Drawing.Size(120, 120)
        Me.mainlabel.TabIndex = 0
        '
        'zoomlabel
        '
        Me.zoomlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.zoomlabel.Cursor = System.Windows.Forms.Cursors.Cross
        Me.zoomlabel.Location = New System.Drawing.Point(136, 0)
        Me.zoomlabel.Name = "zoomlabel"
        Me.zoomlabel.Size = New System.Drawing.Size(32, 120)
        Me.zoomlabel.TabIndex = 1
        '
        'ucPTZ
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.Controls.Add(Me.zoomlabel)
        Me.Controls.Add(Me.mainlabel)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Name = "ucPTZ"
        Me.Size = New System.Drawing.Size(168, 120)
        Me.ResumeLayout(False)

    End Sub

End Class
