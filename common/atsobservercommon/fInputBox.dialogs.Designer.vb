<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fInputBox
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
    Friend WithEvents imagebox As System.Windows.Forms.PictureBox
    Friend WithEvents promptlabel As System.Windows.Forms.Label
    Friend WithEvents descriptionlabel As System.Windows.Forms.Label
    Friend WithEvents inputtext As telmevia.SkinTextBox
    Friend WithEvents SButton1 As telmevia.SkinButton
    Friend WithEvents SButton2 As telmevia.SkinButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.imagebox = New System.Windows.Forms.PictureBox()
        Me.promptlabel = New System.Windows.Forms.Label()
        Me.descriptionlabel = New System.Windows.Forms.Label()
        Me.inputtext = New telmevia.SkinTextBox()
        Me.SButton1 = New telmevia.SkinButton()
        Me.SButton2 = New telmevia.SkinButton()
        CType(Me.imagebox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inputtext.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imagebox
        '
        Me.imagebox.Location = New System.Drawing.Point(16, 16)
        Me.imagebox.Name = "imagebox"
        Me.imagebox.Size = New System.Drawing.Size(32, 32)
        Me.imagebox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imagebox.TabIndex = 0
        Me.imagebox.TabStop = False
        '
        'promptlabel
        '
        Me.promptlabel.Location = New System.Drawing.Point(64, 16)
        Me.promptlabel.Name = "promptlabel"
        Me.promptlabel.Size = New System.Drawing.Size(340, 20)
        Me.promptlabel.TabIndex = 1
        Me.promptlabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'descriptionlabel
        '
        Me.descriptionlabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.descriptionlabel.Location = New System.Drawing.Point(64, 36)
        Me.descriptionlabel.Name = "descriptionlabel"
        Me.descriptionlabel.Size = New System.Drawing.Size(340, 32)
        Me.descriptionlabel.TabIndex = 2
        '
        'inputtext
        '
        Me.inputtext.Location = New System.Drawing.Point(64, 76)
        Me.inputtext.Name = "inputtext"
        Me.inputtext.Size = New System.Drawing.Size(340, 24)
        Me.inputtext.TabIndex = 3
        '
        'SButton1
        '
        Me.SButton1.AccessibleDescription = "text|1"
        Me.SButton1.Location = New System.Drawing.Point(228, 120)
        Me.SButton1.Name = "SButton1"
        Me.SButton1.Size = New System.Drawing.Size(80, 28)
        Me.SButton1.TabIndex = 4
        Me.SButton1.Text = "OK"
        '
        'SButton2
        '
        Me.SButton2.AccessibleDescription = "text|2"
        Me.SButton2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SButton2.Location = New System.Drawing.Point(324, 120)
        Me.SButton2.Name = "SButton2"
        Me.SButton2.Size = New System.Drawing.Size(80, 28)
        Me.SButton2.TabIndex = 5
        Me.SButton2.Text = "Cancel"
        '
        'fInputBox
        '
        Me.AcceptButton = Me.SButton1
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.CancelButton = Me.SButton2
        Me.ClientSize = New System.Drawing.Size(420, 164)
        Me.Controls.Add(Me.SButton2)
        Me.Controls.Add(Me.SButton1)
        Me.Controls.Add(Me.inputtext)
        Me.Controls.Add(Me.descriptionlabel)
        Me.Controls.Add(Me.promptlabel)
        Me.Controls.Add(Me.imagebox)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fInputBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fInputBox"
        CType(Me.imagebox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inputtext.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
