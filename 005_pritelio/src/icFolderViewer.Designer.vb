<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class icFolderViewer
    Inherits System.Windows.Forms.TreeView

    'TreeView overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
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
        Me.components = New System.ComponentModel.Container
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'icFolderViewer
        '
        Me.BackColor = System.Drawing.Color.Gray
        Me.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.ForeColor = System.Drawing.Color.DimGray
        Me.HideSelection = False
        Me.LineColor = System.Drawing.Color.Gray
        Me.ShowLines = False
        Me.ShowRootLines = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

End Class
