<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucFunction
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
    Friend WithEvents UcPanelButton1 As pritelio.ucPanelButton
    Friend WithEvents IcImageBox1 As atsobservercommon.icImageBox
    Friend WithEvents IcImageBox2 As atsobservercommon.icImageBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.UcPanelButton1 = New pritelio.ucPanelButton
        Me.IcImageBox1 = New atsobservercommon.icImageBox
        Me.IcImageBox2 = New atsobservercommon.icImageBox
        Me.SuspendLayout()
        '
        'UcPanelButton1
        '
        Me.UcPanelButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UcPanelButton1.CheckBoxStyle = False
        Me.UcPanelButton1.CheckBoxStyleEx = False
        Me.UcPanelButton1.Checked = False
        Me.UcPanelButton1.CheckedEx = 0
        Me.UcPanelButton1.DisabledImage = Nothing
        Me.UcPanelButton1.Enabled = False
        Me.UcPanelButton1.Image = Nothing
        Me.UcPanelButton1.ImageEx = Nothing
        Me.UcPanelButton1.ImageRatio = 1.25!
        Me.UcPanelButton1.Location = New System.Drawing.Point(9, 0)
        Me.UcPanelButton1.Name = "UcPanelButton1"
        Me.UcPanelButton1.OptionStyle = False
        Me.UcPanelButton1.Size = New System.Drawing.Size(24, 20)
        Me.UcPanelButton1.TabIndex = 0
        '
        'IcImageBox1
        '
        Me.IcImageBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.IcImageBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.IcImageBox1.Enabled = False
        Me.IcImageBox1.Image = My.Resources.Resources.arrowleftlightmetal
        Me.IcImageBox1.Location = New System.Drawing.Point(0, 0)
        Me.IcImageBox1.Name = "IcImageBox1"
        Me.IcImageBox1.Size = New System.Drawing.Size(8, 20)
        Me.IcImageBox1.TabIndex = 0
        Me.IcImageBox1.TabStop = False
        Me.IcImageBox1.Text = "IcImageBox1"
        '
        'IcImageBox2
        '
        Me.IcImageBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.IcImageBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.IcImageBox2.Enabled = False
        Me.IcImageBox2.Image = My.Resources.Resources.arrowrightlightmetal
        Me.IcImageBox2.Location = New System.Drawing.Point(34, 0)
        Me.IcImageBox2.Name = "IcImageBox2"
        Me.IcImageBox2.Size = New System.Drawing.Size(8, 20)
        Me.IcImageBox2.TabIndex = 0
        Me.IcImageBox2.TabStop = False
        Me.IcImageBox2.Text = "IcImageBox2"
        '
        'ucFunction
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(107, Byte), Integer))
        Me.Controls.Add(Me.IcImageBox2)
        Me.Controls.Add(Me.IcImageBox1)
        Me.Controls.Add(Me.UcPanelButton1)
        Me.Name = "ucFunction"
        Me.Size = New System.Drawing.Size(42, 20)
        Me.ResumeLayout(False)

    End Sub

End Class
