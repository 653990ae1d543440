Imports lanradex

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MapHolder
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mapcaption = New lanradex.CaptionLabel()
        Me.mappanel = New telmevia.DPIPanel()
        Me.SuspendLayout()
        '
        'mapcaption
        '
        Me.mapcaption.BackColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(71, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.mapcaption.CaptionSymbol = lanradex.CaptionLabel.Symbol.None
        Me.mapcaption.CaptionText = ""
        Me.mapcaption.CaptionTextCenter = ""
        Me.mapcaption.CaptionTextRight = ""
        Me.mapcaption.Location = New System.Drawing.Point(0, 0)
        Me.mapcaption.Name = "mapcaption"
        Me.mapcaption.Size = New System.Drawing.Size(400, 16)
        Me.mapcaption.TabIndex = 0
        '
        'mappanel
        '
        Me.mappanel.Buffered = False
        Me.mappanel.Location = New System.Drawing.Point(0, 16)
        Me.mappanel.Name = "mappanel"
        Me.mappanel.Size = New System.Drawing.Size(400, 284)
        Me.mappanel.TabIndex = 1
        '
        'MapHolder
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Controls.Add(Me.mappanel)
        Me.Controls.Add(Me.mapcaption)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Name = "MapHolder"
        Me.Size = New System.Drawing.Size(400, 300)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents mapcaption As CaptionLabel
    Friend WithEvents mappanel As telmevia.DPIPanel

End Class
