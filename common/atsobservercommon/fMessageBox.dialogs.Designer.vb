<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fMessageBox
    Inherits telmevia.fSkin

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents iconbox As System.Windows.Forms.PictureBox
    Friend WithEvents messagelabel As System.Windows.Forms.Label
    Friend WithEvents SButton1 As telmevia.SkinButton
    Friend WithEvents SButton2 As telmevia.SkinButton
    Friend WithEvents SButton3 As telmevia.SkinButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.iconbox = New System.Windows.Forms.PictureBox()
        Me.messagelabel = New System.Windows.Forms.Label()
        Me.SButton1 = New telmevia.SkinButton()
        Me.SButton2 = New telmevia.SkinButton()
        Me.SButton3 = New telmevia.SkinButton()
        CType(Me.iconbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'iconbox
        '
        Me.iconbox.Location = New System.Drawing.Point(16, 16)
        Me.iconbox.Name = "iconbox"
        Me.iconbox.Size = New System.Drawing.Size(32, 32)
        Me.iconbox.TabIndex = 0
        Me.iconbox.TabStop = False
        '
        'messagelabel
        '
        Me.messagelabel.Location = New System.Drawing.Point(64, 16)
        Me.messagelabel.Name = "messagelabel"
        Me.messagelabel.Size = New System.Drawing.Size(320, 32)
        Me.messagelabel.TabIndex = 1
        Me.messagelabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SButton1
        '
        Me.SButton1.Location = New System.Drawing.Point(112, 68)
        Me.SButton1.Name = "SButton1"
        Me.SButton1.Size = New System.Drawing.Size(80, 28)
        Me.SButton1.TabIndex = 2
        '
        'SButton2
        '
        Me.SButton2.Location = New System.Drawing.Point(208, 68)
        Me.SButton2.Name = "SButton2"
        Me.SButton2.Size = New System.Drawing.Size(80, 28)
        Me.SButton2.TabIndex = 3
        '
        'SButton3
        '
        Me.SButton3.Location = New System.Drawing.Point(304, 68)
        Me.SButton3.Name = "SButton3"
        Me.SButton3.Size = New System.Drawing.Size(80, 28)
        Me.SButton3.TabIndex = 4
        '
        'fMessageBox
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(400, 112)
        Me.Controls.Add(Me.SButton3)
        Me.Controls.Add(Me.SButton2)
        Me.Controls.Add(Me.SButton1)
        Me.Controls.Add(Me.messagelabel)
        Me.Controls.Add(Me.iconbox)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fMessageBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fMessageBox"
        CType(Me.iconbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
