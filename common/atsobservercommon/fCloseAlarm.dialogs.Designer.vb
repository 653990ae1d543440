<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fCloseAlarm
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
    Friend WithEvents descriptionlabel As System.Windows.Forms.Label
    Friend WithEvents descriptionbox As telmevia.SkinMemoBox
    Friend WithEvents SButton1 As telmevia.SkinButton
    Friend WithEvents SButton2 As telmevia.SkinButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.descriptionlabel = New System.Windows.Forms.Label()
        Me.descriptionbox = New telmevia.SkinMemoBox()
        Me.SButton1 = New telmevia.SkinButton()
        Me.SButton2 = New telmevia.SkinButton()
        CType(Me.descriptionbox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'descriptionlabel
        '
        Me.descriptionlabel.AccessibleDescription = "text|2"
        Me.descriptionlabel.Location = New System.Drawing.Point(16, 16)
        Me.descriptionlabel.Name = "descriptionlabel"
        Me.descriptionlabel.Size = New System.Drawing.Size(412, 16)
        Me.descriptionlabel.TabIndex = 0
        Me.descriptionlabel.Text = "Comment"
        Me.descriptionlabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'descriptionbox
        '
        Me.descriptionbox.Location = New System.Drawing.Point(16, 40)
        Me.descriptionbox.Name = "descriptionbox"
        Me.descriptionbox.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.descriptionbox.Properties.Appearance.Options.UseBackColor = True
        Me.descriptionbox.Properties.MaxLength = 1000
        Me.descriptionbox.Size = New System.Drawing.Size(412, 108)
        Me.descriptionbox.TabIndex = 1
        '
        'SButton1
        '
        Me.SButton1.AccessibleDescription = "text|3"
        Me.SButton1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.SButton1.Location = New System.Drawing.Point(252, 164)
        Me.SButton1.Name = "SButton1"
        Me.SButton1.Size = New System.Drawing.Size(80, 28)
        Me.SButton1.TabIndex = 2
        Me.SButton1.Text = "OK"
        '
        'SButton2
        '
        Me.SButton2.AccessibleDescription = "text|4"
        Me.SButton2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SButton2.Location = New System.Drawing.Point(348, 164)
        Me.SButton2.Name = "SButton2"
        Me.SButton2.Size = New System.Drawing.Size(80, 28)
        Me.SButton2.TabIndex = 3
        Me.SButton2.Text = "Cancel"
        '
        'fCloseAlarm
        '
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.CancelButton = Me.SButton2
        Me.ClientSize = New System.Drawing.Size(444, 208)
        Me.Controls.Add(Me.SButton2)
        Me.Controls.Add(Me.SButton1)
        Me.Controls.Add(Me.descriptionbox)
        Me.Controls.Add(Me.descriptionlabel)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fCloseAlarm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add comment"
        CType(Me.descriptionbox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
