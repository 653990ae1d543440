Partial Public Class fCert

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    Friend WithEvents SButton2 As telmevia.SkinButton
    Friend WithEvents SButton1 As telmevia.SkinButton
    Friend WithEvents SListBox1 As telmevia.SkinListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SListBox2 As telmevia.SkinListBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SButton2 = New telmevia.SkinButton()
        Me.SButton1 = New telmevia.SkinButton()
        Me.SListBox2 = New telmevia.SkinListBox()
        Me.SListBox1 = New telmevia.SkinListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.SListBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SListBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SButton2
        '
        Me.SButton2.AccessibleDescription = "text|5"
        Me.SButton2.AllowDoubleClick = False
        Me.SButton2.AllowEllipsis = False
        Me.SButton2.AllowRightClick = False
        Me.SButton2.AllowRightRepeat = False
        Me.SButton2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SButton2.CheckBoxStyle = 0
        Me.SButton2.Checked = False
        Me.SButton2.CheckStatus = 0
        Me.SButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SButton2.DisabledImage = Nothing
        Me.SButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton2.HoverImage = Nothing
        Me.SButton2.PixelAlign = 0
        Me.SButton2.ImageOff = Nothing
        Me.SButton2.Index = 0
        Me.SButton2.Location = New System.Drawing.Point(188, 424)
        Me.SButton2.Name = "SButton2"
        Me.SButton2.Size = New System.Drawing.Size(80, 28)
        Me.SButton2.TabIndex = 11
        Me.SButton2.Text = "SButton2"
        Me.SButton2.UseVisualStyleBackColor = False
        '
        'SButton1
        '
        Me.SButton1.AccessibleDescription = "text|4"
        Me.SButton1.AllowDoubleClick = False
        Me.SButton1.AllowEllipsis = False
        Me.SButton1.AllowRightClick = False
        Me.SButton1.AllowRightRepeat = False
        Me.SButton1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SButton1.CheckBoxStyle = 0
        Me.SButton1.Checked = False
        Me.SButton1.CheckStatus = 0
        Me.SButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SButton1.DisabledImage = Nothing
        Me.SButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SButton1.HoverImage = Nothing
        Me.SButton1.PixelAlign = 0
        Me.SButton1.ImageOff = Nothing
        Me.SButton1.Index = 0
        Me.SButton1.Location = New System.Drawing.Point(92, 424)
        Me.SButton1.Name = "SButton1"
        Me.SButton1.Size = New System.Drawing.Size(80, 28)
        Me.SButton1.TabIndex = 10
        Me.SButton1.Text = "SButton1"
        Me.SButton1.UseVisualStyleBackColor = False
        '
        'SListBox2
        '
        Me.SListBox2.AllowCustomRenderer = False
        Me.SListBox2.AllowSelectAllByKey = False
        Me.SListBox2.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.SListBox2.Appearance.Options.UseBackColor = True
        Me.SListBox2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SListBox2.Cursor = System.Windows.Forms.Cursors.Default
        Me.SListBox2.HotTrackItems = True
        Me.SListBox2.HotTrackSelectMode = DevExpress.XtraEditors.HotTrackSelectMode.SelectItemOnClick
        Me.SListBox2.Index = 0
        Me.SListBox2.ItemHeight = 24
        Me.SListBox2.Location = New System.Drawing.Point(16, 48)
        Me.SListBox2.Name = "SListBox2"
        Me.SListBox2.Size = New System.Drawing.Size(328, 156)
        Me.SListBox2.TabIndex = 1
        Me.SListBox2.TextIndent = 8
        '
        'SListBox1
        '
        Me.SListBox1.AllowCustomRenderer = False
        Me.SListBox1.AllowSelectAllByKey = False
        Me.SListBox1.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.SListBox1.Appearance.Options.UseBackColor = True
        Me.SListBox1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SListBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SListBox1.HotTrackItems = True
        Me.SListBox1.HotTrackSelectMode = DevExpress.XtraEditors.HotTrackSelectMode.SelectItemOnClick
        Me.SListBox1.Index = 0
        Me.SListBox1.ItemHeight = 24
        Me.SListBox1.Location = New System.Drawing.Point(16, 252)
        Me.SListBox1.Name = "SListBox1"
        Me.SListBox1.Size = New System.Drawing.Size(328, 156)
        Me.SListBox1.TabIndex = 3
        Me.SListBox1.TextIndent = 8
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = "text|3"
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(328, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = "text|7"
        Me.Label2.Location = New System.Drawing.Point(16, 220)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(328, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Label2"
        '
        'fCert
        '
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.CancelButton = Me.SButton2
        Me.ClientSize = New System.Drawing.Size(360, 468)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SListBox1)
        Me.Controls.Add(Me.SListBox2)
        Me.Controls.Add(Me.SButton1)
        Me.Controls.Add(Me.SButton2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fCert"
        Me.ShowInTaskbar = False
        Me.SkinIcon = My.Resources.Resources.mon_signbase
        Me.SkinText = "|2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fCert"
        CType(Me.SListBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SListBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
