<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucMapHolder
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.UcCaption1 = New lanradex.ucCaption
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        'UcCaption1
        '
        Me.UcCaption1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcCaption1.BackColor = System.Drawing.Color.Black
        Me.UcCaption1.CaptionBarBottom1 = System.Drawing.Color.Empty
        Me.UcCaption1.CaptionBarTop1 = System.Drawing.Color.Empty
        Me.UcCaption1.CaptionBarTop2 = System.Drawing.Color.Empty
        Me.UcCaption1.CaptionStyle = lanradex.ucCaption.CaptionStyles.csBorder
        Me.UcCaption1.CaptionText = ""
        Me.UcCaption1.CaptionTextRight = ""
        Me.UcCaption1.Location = New System.Drawing.Point(0, 0)
        Me.UcCaption1.Name = "UcCaption1"
        Me.UcCaption1.Size = New System.Drawing.Size(400, 16)
        Me.UcCaption1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel1.Location = New System.Drawing.Point(0, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(400, 283)
        Me.Panel1.TabIndex = 1
        '
        'ucMapHolder
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.UcCaption1)
        Me.Name = "ucMapHolder"
        Me.Size = New System.Drawing.Size(400, 300)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UcCaption1 As lanradex.ucCaption
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
