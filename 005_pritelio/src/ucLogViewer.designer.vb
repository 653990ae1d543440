<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucLogViewer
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
        Me.SListView1 = New telmevia.sListView
        Me.C1 = New System.Windows.Forms.ColumnHeader
        Me.C2 = New System.Windows.Forms.ColumnHeader
        Me.C3 = New System.Windows.Forms.ColumnHeader
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'SListView1
        '
        Me.SListView1.AdaptColumn = 0
        Me.SListView1.AdaptColumnMinimum = 0
        Me.SListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SListView1.BackColor = System.Drawing.Color.LightGray
        Me.SListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.C1, Me.C2, Me.C3})
        Me.SListView1.ForeColor = System.Drawing.Color.DimGray
        Me.SListView1.FullRowSelect = True
        Me.SListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.SListView1.LabelWrap = False
        Me.SListView1.Location = New System.Drawing.Point(0, 0)
        Me.SListView1.MultiSelect = False
        Me.SListView1.Name = "SListView1"
        Me.SListView1.OwnerDraw = True
        Me.SListView1.SelectionBackColor = System.Drawing.Color.SteelBlue
        Me.SListView1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.SListView1.Size = New System.Drawing.Size(408, 220)
        Me.SListView1.TabIndex = 0
        Me.SListView1.UseCompatibleStateImageBehavior = False
        Me.SListView1.View = System.Windows.Forms.View.Details
        '
        'C1
        '
        Me.C1.Text = "C1"
        Me.C1.Width = 132
        '
        'C2
        '
        Me.C2.Text = "C2"
        Me.C2.Width = 104
        '
        'C3
        '
        Me.C3.Text = "C3"
        Me.C3.Width = 144
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = "text|1"
        Me.Label1.AccessibleName = "ucLogViewer"
        Me.Label1.Location = New System.Drawing.Point(412, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Label1"
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.BackColor = System.Drawing.Color.LightGray
        Me.TextBox1.ForeColor = System.Drawing.Color.DimGray
        Me.TextBox1.Location = New System.Drawing.Point(412, 20)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(180, 200)
        Me.TextBox1.TabIndex = 2
        '
        'ucLogViewer
        '
        Me.BackColor = System.Drawing.Color.DimGray
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SListView1)
        Me.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Name = "ucLogViewer"
        Me.Size = New System.Drawing.Size(592, 220)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SListView1 As telmevia.sListView
    Friend WithEvents C1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents C2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents C3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

End Class
