<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VerticalMenuBar
    Inherits telmevia.SkinUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        removehandlers()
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
        Me.menulabel1 = New System.Windows.Forms.Label()
        Me.menulabel2 = New System.Windows.Forms.Label()
        Me.menulabel3 = New System.Windows.Forms.Label()
        Me.menulabel4 = New System.Windows.Forms.Label()
        Me.menulabel5 = New System.Windows.Forms.Label()
        Me.menulabel6 = New System.Windows.Forms.Label()
        Me.menulabel7 = New System.Windows.Forms.Label()
        Me.menulabel8 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'menulabel1
        '
        Me.menulabel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.menulabel1.Location = New System.Drawing.Point(0, 0)
        Me.menulabel1.Name = "menulabel1"
        Me.menulabel1.Size = New System.Drawing.Size(20, 24)
        Me.menulabel1.TabIndex = 0
        Me.menulabel1.Tag = "0"
        Me.menulabel1.Text = "L"
        Me.menulabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.menulabel1.Visible = False
        '
        'menulabel2
        '
        Me.menulabel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.menulabel2.Location = New System.Drawing.Point(20, 0)
        Me.menulabel2.Name = "menulabel2"
        Me.menulabel2.Size = New System.Drawing.Size(20, 24)
        Me.menulabel2.TabIndex = 1
        Me.menulabel2.Tag = "1"
        Me.menulabel2.Text = "L"
        Me.menulabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.menulabel2.Visible = False
        '
        'menulabel3
        '
        Me.menulabel3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.menulabel3.Location = New System.Drawing.Point(40, 0)
        Me.menulabel3.Name = "menulabel3"
        Me.menulabel3.Size = New System.Drawing.Size(20, 24)
        Me.menulabel3.TabIndex = 2
        Me.menulabel3.Tag = "2"
        Me.menulabel3.Text = "L"
        Me.menulabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.menulabel3.Visible = False
        '
        'menulabel4
        '
        Me.menulabel4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.menulabel4.Location = New System.Drawing.Point(60, 0)
        Me.menulabel4.Name = "menulabel4"
        Me.menulabel4.Size = New System.Drawing.Size(20, 24)
        Me.menulabel4.TabIndex = 3
        Me.menulabel4.Tag = "3"
        Me.menulabel4.Text = "L"
        Me.menulabel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.menulabel4.Visible = False
        '
        'menulabel5
        '
        Me.menulabel5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.menulabel5.Location = New System.Drawing.Point(80, 0)
        Me.menulabel5.Name = "menulabel5"
        Me.menulabel5.Size = New System.Drawing.Size(20, 24)
        Me.menulabel5.TabIndex = 4
        Me.menulabel5.Tag = "4"
        Me.menulabel5.Text = "L"
        Me.menulabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.menulabel5.Visible = False
        '
        'menulabel6
        '
        Me.menulabel6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.menulabel6.Location = New System.Drawing.Point(100, 0)
        Me.menulabel6.Name = "menulabel6"
        Me.menulabel6.Size = New System.Drawing.Size(20, 24)
        Me.menulabel6.TabIndex = 5
        Me.menulabel6.Tag = "5"
        Me.menulabel6.Text = "L"
        Me.menulabel6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.menulabel6.Visible = False
        '
        'menulabel7
        '
        Me.menulabel7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.menulabel7.Location = New System.Drawing.Point(120, 0)
        Me.menulabel7.Name = "menulabel7"
        Me.menulabel7.Size = New System.Drawing.Size(20, 24)
        Me.menulabel7.TabIndex = 6
        Me.menulabel7.Tag = "6"
        Me.menulabel7.Text = "L"
        Me.menulabel7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.menulabel7.Visible = False
        '
        'menulabel8
        '
        Me.menulabel8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.menulabel8.Location = New System.Drawing.Point(140, 0)
        Me.menulabel8.Name = "menulabel8"
        Me.menulabel8.Size = New System.Drawing.Size(20, 24)
        Me.menulabel8.TabIndex = 7
        Me.menulabel8.Tag = "7"
        Me.menulabel8.Text = "L"
        Me.menulabel8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.menulabel8.Visible = False
        '
        'VerticalMenuBar
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.Controls.Add(Me.menulabel8)
        Me.Controls.Add(Me.menulabel7)
        Me.Controls.Add(Me.menulabel6)
        Me.Controls.Add(Me.menulabel5)
        Me.Controls.Add(Me.menulabel4)
        Me.Controls.Add(Me.menulabel3)
        Me.Controls.Add(Me.menulabel2)
        Me.Controls.Add(Me.menulabel1)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Name = "VerticalMenuBar"
        Me.Size = New System.Drawing.Size(548, 24)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents menulabel1 As Label
    Friend WithEvents menulabel2 As Label
    Friend WithEvents menulabel3 As Label
    Friend WithEvents menulabel4 As Label
    Friend WithEvents menulabel5 As Label
    Friend WithEvents menulabel6 As Label
    Friend WithEvents menulabel7 As Label
    Friend WithEvents menulabel8 As Label
End Class
