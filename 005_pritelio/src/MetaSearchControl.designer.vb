<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MetaSearchControl
    Inherits telmevia.SkinUserControl

    'Die Basisklasse überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.metafiltertextbox = New telmevia.SkinTextBox()
        Me.metagroupcombo = New telmevia.SkinComboBox()
        Me.metalistcombo = New telmevia.SkinListBox()
        CType(Me.metafiltertextbox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.metagroupcombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.metalistcombo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'metafiltertextbox
        '
        Me.metafiltertextbox.AllowReset = True
        Me.metafiltertextbox.BlockPaste = False
        Me.metafiltertextbox.Enabled = False
        Me.metafiltertextbox.InPlaceEditor = False
        Me.metafiltertextbox.Location = New System.Drawing.Point(16, 312)
        Me.metafiltertextbox.Name = "metafiltertextbox"
        Me.metafiltertextbox.Properties.AutoHeight = False
        Me.metafiltertextbox.Properties.MaxLength = 2000
        Me.metafiltertextbox.Size = New System.Drawing.Size(296, 24)
        Me.metafiltertextbox.Status = 0
        Me.metafiltertextbox.TabIndex = 1
        '
        'metagroupcombo
        '
        Me.metagroupcombo.Location = New System.Drawing.Point(54, 0)
        Me.metagroupcombo.Name = "metagroupcombo"
        Me.metagroupcombo.Properties.AccessibleDescription = "combo|105"
        Me.metagroupcombo.Properties.AccessibleName = "fSetupAll"
        Me.metagroupcombo.Properties.AllowFocused = False
        Me.metagroupcombo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.metagroupcombo.Properties.Appearance.Options.UseBackColor = True
        Me.metagroupcombo.Properties.AppearanceDropDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(39, Byte), Integer))
        Me.metagroupcombo.Properties.AppearanceDropDown.Options.UseBackColor = True
        Me.metagroupcombo.Properties.AutoHeight = False
        Me.metagroupcombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.metagroupcombo.Separator = ""
        Me.metagroupcombo.Size = New System.Drawing.Size(220, 24)
        Me.metagroupcombo.TabIndex = 0
        '
        'metalistcombo
        '
        Me.metalistcombo.AllowCustomRenderer = False
        Me.metalistcombo.AllowSelectAllByKey = True
        Me.metalistcombo.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.metalistcombo.Appearance.Options.UseBackColor = True
        Me.metalistcombo.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.metalistcombo.Cursor = System.Windows.Forms.Cursors.Default
        Me.metalistcombo.HotTrackItems = True
        Me.metalistcombo.HotTrackSelectMode = DevExpress.XtraEditors.HotTrackSelectMode.SelectItemOnHotTrackEx
        Me.metalistcombo.Index = 0
        Me.metalistcombo.ItemHeight = 24
        Me.metalistcombo.Location = New System.Drawing.Point(0, 40)
        Me.metalistcombo.Name = "metalistcombo"
        Me.metalistcombo.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.metalistcombo.ShowFocusRect = False
        Me.metalistcombo.Size = New System.Drawing.Size(328, 256)
        Me.metalistcombo.TabIndex = 1
        Me.metalistcombo.TextIndent = 16
        '
        'MetaSearchControl
        '
        Me.Controls.Add(Me.metafiltertextbox)
        Me.Controls.Add(Me.metagroupcombo)
        Me.Controls.Add(Me.metalistcombo)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Name = "MetaSearchControl"
        Me.Size = New System.Drawing.Size(328, 336)
        CType(Me.metafiltertextbox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.metagroupcombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.metalistcombo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents metagroupcombo As telmevia.SkinComboBox
    Friend WithEvents metalistcombo As telmevia.SkinListBox
    Friend WithEvents metafiltertextbox As telmevia.SkinTextBox

End Class
