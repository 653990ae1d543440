<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSwitchButton
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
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
        Me.IcImageBox1 = New atsobservercommon.icImageBox
        Me.SuspendLayout()
        '
        'IcImageBox1
        '
        Me.IcImageBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IcImageBox1.Image = Nothing
        Me.IcImageBox1.Location = New System.Drawing.Point(0, 0)
        Me.IcImageBox1.Name = "IcImageBox1"
        Me.IcImageBox1.Size = New System.Drawing.Size(40, 40)
        Me.IcImageBox1.TabIndex = 0
        Me.IcImageBox1.TabStop = False
        Me.IcImageBox1.Text = "IcImageBox1"
        '
        'ucSwitchButton
        '
        Me.BackColor = System.Drawing.Color.DimGray
        Me.Controls.Add(Me.IcImageBox1)
        Me.Name = "ucSwitchButton"
        Me.Size = New System.Drawing.Size(40, 40)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents IcImageBox1 As atsobservercommon.icImageBox

End Class
