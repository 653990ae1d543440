Partial Class ucRecStatViewer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents formatholder As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.formatholder = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'formatholder
        '
        Me.formatholder.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.formatholder.Location = New System.Drawing.Point(0, 0)
        Me.formatholder.Name = "formatholder"
        Me.formatholder.Size = New System.Drawing.Size(28, 8)
        Me.formatholder.TabIndex = 2
        Me.formatholder.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.formatholder.Visible = False
        '
        'ucRecStatViewer
        '
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.formatholder)
        Me.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.ForeColor = System.Drawing.Color.DimGray
        Me.Name = "ucRecStatViewer"
        Me.Size = New System.Drawing.Size(500, 100)
        Me.ResumeLayout(False)

    End Sub

End Class
