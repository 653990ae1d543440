Partial Class IcReplayGrid
    Inherits System.Windows.Forms.DataGrid

    'DataGrid overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IcReplayGrid
        '
        Me.AllowNavigation = False
        Me.AllowSorting = False
        Me.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundColor = System.Drawing.Color.Gray
        Me.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CaptionBackColor = System.Drawing.Color.Gray
        Me.CaptionVisible = False
        Me.FlatMode = True
        Me.GridLineColor = System.Drawing.Color.LightGray
        Me.HeaderBackColor = System.Drawing.Color.Gray
        Me.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.ReadOnly = True
        Me.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.TabStop = False
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
