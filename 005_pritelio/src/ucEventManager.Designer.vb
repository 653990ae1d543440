<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucEventManager
    Inherits System.Windows.Forms.UserControl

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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label5_8 = New System.Windows.Forms.Label
        Me.Label5_7 = New System.Windows.Forms.Label
        Me.Label5_6 = New System.Windows.Forms.Label
        Me.Label5_5 = New System.Windows.Forms.Label
        Me.Label5_4 = New System.Windows.Forms.Label
        Me.Label5_3 = New System.Windows.Forms.Label
        Me.Label5_2 = New System.Windows.Forms.Label
        Me.Label5_1 = New System.Windows.Forms.Label
        Me.Label4_8 = New System.Windows.Forms.Label
        Me.Label4_7 = New System.Windows.Forms.Label
        Me.Label4_6 = New System.Windows.Forms.Label
        Me.Label4_5 = New System.Windows.Forms.Label
        Me.Label4_4 = New System.Windows.Forms.Label
        Me.Label4_3 = New System.Windows.Forms.Label
        Me.Label4_2 = New System.Windows.Forms.Label
        Me.Label4_1 = New System.Windows.Forms.Label
        Me.Label3_8 = New System.Windows.Forms.Label
        Me.Label3_7 = New System.Windows.Forms.Label
        Me.Label3_6 = New System.Windows.Forms.Label
        Me.Label3_5 = New System.Windows.Forms.Label
        Me.Label3_4 = New System.Windows.Forms.Label
        Me.Label3_3 = New System.Windows.Forms.Label
        Me.Label3_2 = New System.Windows.Forms.Label
        Me.Label3_1 = New System.Windows.Forms.Label
        Me.Label5_0 = New System.Windows.Forms.Label
        Me.Label4_0 = New System.Windows.Forms.Label
        Me.Label3_0 = New System.Windows.Forms.Label
        Me.Label2_8 = New System.Windows.Forms.Label
        Me.Label2_7 = New System.Windows.Forms.Label
        Me.Label2_6 = New System.Windows.Forms.Label
        Me.Label2_5 = New System.Windows.Forms.Label
        Me.Label2_4 = New System.Windows.Forms.Label
        Me.Label2_3 = New System.Windows.Forms.Label
        Me.Label2_2 = New System.Windows.Forms.Label
        Me.Label2_1 = New System.Windows.Forms.Label
        Me.Label1_8 = New System.Windows.Forms.Label
        Me.Label1_7 = New System.Windows.Forms.Label
        Me.Label1_6 = New System.Windows.Forms.Label
        Me.Label1_5 = New System.Windows.Forms.Label
        Me.Label1_4 = New System.Windows.Forms.Label
        Me.Label1_3 = New System.Windows.Forms.Label
        Me.Label1_2 = New System.Windows.Forms.Label
        Me.Label1_1 = New System.Windows.Forms.Label
        Me.Label1_0 = New System.Windows.Forms.Label
        Me.Label2_0 = New System.Windows.Forms.Label
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.UcPanelButton6 = New pritelio.ucPanelButton
        Me.UcPanelButton1 = New pritelio.ucPanelButton
        Me.UcPanelButton2 = New pritelio.ucPanelButton
        Me.UcPanelButton3 = New pritelio.ucPanelButton
        Me.UcPanelButton4 = New pritelio.ucPanelButton
        Me.UcPanelButton5 = New pritelio.ucPanelButton
        Me.Label9 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.UcPanelButton50 = New pritelio.ucPanelButton
        Me.UcDeviceViewer21 = New lanradex.ucDeviceViewer
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(176, 244)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(196, 176)
        Me.Panel1.TabIndex = 100
        '
        'Label5_8
        '
        Me.Label5_8.BackColor = System.Drawing.Color.Gray
        Me.Label5_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5_8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5_8.Location = New System.Drawing.Point(144, 404)
        Me.Label5_8.Name = "Label5_8"
        Me.Label5_8.Size = New System.Drawing.Size(28, 16)
        Me.Label5_8.TabIndex = 55
        Me.Label5_8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5_8.Visible = False
        '
        'Label5_7
        '
        Me.Label5_7.BackColor = System.Drawing.Color.Gray
        Me.Label5_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5_7.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5_7.Location = New System.Drawing.Point(144, 384)
        Me.Label5_7.Name = "Label5_7"
        Me.Label5_7.Size = New System.Drawing.Size(28, 16)
        Me.Label5_7.TabIndex = 55
        Me.Label5_7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5_7.Visible = False
        '
        'Label5_6
        '
        Me.Label5_6.BackColor = System.Drawing.Color.Gray
        Me.Label5_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5_6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5_6.Location = New System.Drawing.Point(144, 364)
        Me.Label5_6.Name = "Label5_6"
        Me.Label5_6.Size = New System.Drawing.Size(28, 16)
        Me.Label5_6.TabIndex = 55
        Me.Label5_6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5_6.Visible = False
        '
        'Label5_5
        '
        Me.Label5_5.BackColor = System.Drawing.Color.Gray
        Me.Label5_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5_5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5_5.Location = New System.Drawing.Point(144, 344)
        Me.Label5_5.Name = "Label5_5"
        Me.Label5_5.Size = New System.Drawing.Size(28, 16)
        Me.Label5_5.TabIndex = 55
        Me.Label5_5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5_5.Visible = False
        '
        'Label5_4
        '
        Me.Label5_4.BackColor = System.Drawing.Color.Gray
        Me.Label5_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5_4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5_4.Location = New System.Drawing.Point(144, 324)
        Me.Label5_4.Name = "Label5_4"
        Me.Label5_4.Size = New System.Drawing.Size(28, 16)
        Me.Label5_4.TabIndex = 55
        Me.Label5_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5_4.Visible = False
        '
        'Label5_3
        '
        Me.Label5_3.BackColor = System.Drawing.Color.Gray
        Me.Label5_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5_3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5_3.Location = New System.Drawing.Point(144, 304)
        Me.Label5_3.Name = "Label5_3"
        Me.Label5_3.Size = New System.Drawing.Size(28, 16)
        Me.Label5_3.TabIndex = 55
        Me.Label5_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5_3.Visible = False
        '
        'Label5_2
        '
        Me.Label5_2.BackColor = System.Drawing.Color.Gray
        Me.Label5_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5_2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5_2.Location = New System.Drawing.Point(144, 284)
        Me.Label5_2.Name = "Label5_2"
        Me.Label5_2.Size = New System.Drawing.Size(28, 16)
        Me.Label5_2.TabIndex = 55
        Me.Label5_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5_2.Visible = False
        '
        'Label5_1
        '
        Me.Label5_1.BackColor = System.Drawing.Color.Gray
        Me.Label5_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5_1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5_1.Location = New System.Drawing.Point(144, 264)
        Me.Label5_1.Name = "Label5_1"
        Me.Label5_1.Size = New System.Drawing.Size(28, 16)
        Me.Label5_1.TabIndex = 55
        Me.Label5_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5_1.Visible = False
        '
        'Label4_8
        '
        Me.Label4_8.AccessibleDescription = "text|53"
        Me.Label4_8.AccessibleName = "fSetupAll"
        Me.Label4_8.BackColor = System.Drawing.Color.Gray
        Me.Label4_8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4_8.Location = New System.Drawing.Point(100, 404)
        Me.Label4_8.Name = "Label4_8"
        Me.Label4_8.Size = New System.Drawing.Size(44, 16)
        Me.Label4_8.TabIndex = 55
        Me.Label4_8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4_8.Visible = False
        '
        'Label4_7
        '
        Me.Label4_7.AccessibleDescription = "text|53"
        Me.Label4_7.AccessibleName = "fSetupAll"
        Me.Label4_7.BackColor = System.Drawing.Color.Gray
        Me.Label4_7.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4_7.Location = New System.Drawing.Point(100, 384)
        Me.Label4_7.Name = "Label4_7"
        Me.Label4_7.Size = New System.Drawing.Size(44, 16)
        Me.Label4_7.TabIndex = 55
        Me.Label4_7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4_7.Visible = False
        '
        'Label4_6
        '
        Me.Label4_6.AccessibleDescription = "text|53"
        Me.Label4_6.AccessibleName = "fSetupAll"
        Me.Label4_6.BackColor = System.Drawing.Color.Gray
        Me.Label4_6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4_6.Location = New System.Drawing.Point(100, 364)
        Me.Label4_6.Name = "Label4_6"
        Me.Label4_6.Size = New System.Drawing.Size(44, 16)
        Me.Label4_6.TabIndex = 55
        Me.Label4_6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4_6.Visible = False
        '
        'Label4_5
        '
        Me.Label4_5.AccessibleDescription = "text|53"
        Me.Label4_5.AccessibleName = "fSetupAll"
        Me.Label4_5.BackColor = System.Drawing.Color.Gray
        Me.Label4_5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4_5.Location = New System.Drawing.Point(100, 344)
        Me.Label4_5.Name = "Label4_5"
        Me.Label4_5.Size = New System.Drawing.Size(44, 16)
        Me.Label4_5.TabIndex = 55
        Me.Label4_5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4_5.Visible = False
        '
        'Label4_4
        '
        Me.Label4_4.AccessibleDescription = "text|53"
        Me.Label4_4.AccessibleName = "fSetupAll"
        Me.Label4_4.BackColor = System.Drawing.Color.Gray
        Me.Label4_4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4_4.Location = New System.Drawing.Point(100, 324)
        Me.Label4_4.Name = "Label4_4"
        Me.Label4_4.Size = New System.Drawing.Size(44, 16)
        Me.Label4_4.TabIndex = 55
        Me.Label4_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4_4.Visible = False
        '
        'Label4_3
        '
        Me.Label4_3.AccessibleDescription = "text|53"
        Me.Label4_3.AccessibleName = "fSetupAll"
        Me.Label4_3.BackColor = System.Drawing.Color.Gray
        Me.Label4_3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4_3.Location = New System.Drawing.Point(100, 304)
        Me.Label4_3.Name = "Label4_3"
        Me.Label4_3.Size = New System.Drawing.Size(44, 16)
        Me.Label4_3.TabIndex = 55
        Me.Label4_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4_3.Visible = False
        '
        'Label4_2
        '
        Me.Label4_2.AccessibleDescription = "text|53"
        Me.Label4_2.AccessibleName = "fSetupAll"
        Me.Label4_2.BackColor = System.Drawing.Color.Gray
        Me.Label4_2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4_2.Location = New System.Drawing.Point(100, 284)
        Me.Label4_2.Name = "Label4_2"
        Me.Label4_2.Size = New System.Drawing.Size(44, 16)
        Me.Label4_2.TabIndex = 55
        Me.Label4_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4_2.Visible = False
        '
        'Label4_1
        '
        Me.Label4_1.AccessibleDescription = "text|53"
        Me.Label4_1.AccessibleName = "fSetupAll"
        Me.Label4_1.BackColor = System.Drawing.Color.Gray
        Me.Label4_1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4_1.Location = New System.Drawing.Point(100, 264)
        Me.Label4_1.Name = "Label4_1"
        Me.Label4_1.Size = New System.Drawing.Size(44, 16)
        Me.Label4_1.TabIndex = 55
        Me.Label4_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4_1.Visible = False
        '
        'Label3_8
        '
        Me.Label3_8.BackColor = System.Drawing.Color.Gray
        Me.Label3_8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3_8.Location = New System.Drawing.Point(72, 404)
        Me.Label3_8.Name = "Label3_8"
        Me.Label3_8.Size = New System.Drawing.Size(32, 16)
        Me.Label3_8.TabIndex = 55
        Me.Label3_8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3_8.Visible = False
        '
        'Label3_7
        '
        Me.Label3_7.BackColor = System.Drawing.Color.Gray
        Me.Label3_7.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3_7.Location = New System.Drawing.Point(72, 384)
        Me.Label3_7.Name = "Label3_7"
        Me.Label3_7.Size = New System.Drawing.Size(32, 16)
        Me.Label3_7.TabIndex = 55
        Me.Label3_7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3_7.Visible = False
        '
        'Label3_6
        '
        Me.Label3_6.BackColor = System.Drawing.Color.Gray
        Me.Label3_6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3_6.Location = New System.Drawing.Point(72, 364)
        Me.Label3_6.Name = "Label3_6"
        Me.Label3_6.Size = New System.Drawing.Size(32, 16)
        Me.Label3_6.TabIndex = 55
        Me.Label3_6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3_6.Visible = False
        '
        'Label3_5
        '
        Me.Label3_5.BackColor = System.Drawing.Color.Gray
        Me.Label3_5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3_5.Location = New System.Drawing.Point(72, 344)
        Me.Label3_5.Name = "Label3_5"
        Me.Label3_5.Size = New System.Drawing.Size(32, 16)
        Me.Label3_5.TabIndex = 55
        Me.Label3_5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3_5.Visible = False
        '
        'Label3_4
        '
        Me.Label3_4.BackColor = System.Drawing.Color.Gray
        Me.Label3_4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3_4.Location = New System.Drawing.Point(72, 324)
        Me.Label3_4.Name = "Label3_4"
        Me.Label3_4.Size = New System.Drawing.Size(32, 16)
        Me.Label3_4.TabIndex = 55
        Me.Label3_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3_4.Visible = False
        '
        'Label3_3
        '
        Me.Label3_3.BackColor = System.Drawing.Color.Gray
        Me.Label3_3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3_3.Location = New System.Drawing.Point(72, 304)
        Me.Label3_3.Name = "Label3_3"
        Me.Label3_3.Size = New System.Drawing.Size(32, 16)
        Me.Label3_3.TabIndex = 55
        Me.Label3_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3_3.Visible = False
        '
        'Label3_2
        '
        Me.Label3_2.BackColor = System.Drawing.Color.Gray
        Me.Label3_2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3_2.Location = New System.Drawing.Point(72, 284)
        Me.Label3_2.Name = "Label3_2"
        Me.Label3_2.Size = New System.Drawing.Size(32, 16)
        Me.Label3_2.TabIndex = 55
        Me.Label3_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3_2.Visible = False
        '
        'Label3_1
        '
        Me.Label3_1.BackColor = System.Drawing.Color.Gray
        Me.Label3_1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3_1.Location = New System.Drawing.Point(72, 264)
        Me.Label3_1.Name = "Label3_1"
        Me.Label3_1.Size = New System.Drawing.Size(32, 16)
        Me.Label3_1.TabIndex = 55
        Me.Label3_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3_1.Visible = False
        '
        'Label5_0
        '
        Me.Label5_0.BackColor = System.Drawing.Color.Gray
        Me.Label5_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5_0.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5_0.Location = New System.Drawing.Point(144, 244)
        Me.Label5_0.Name = "Label5_0"
        Me.Label5_0.Size = New System.Drawing.Size(28, 16)
        Me.Label5_0.TabIndex = 55
        Me.Label5_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5_0.Visible = False
        '
        'Label4_0
        '
        Me.Label4_0.AccessibleDescription = "text|53"
        Me.Label4_0.AccessibleName = "fSetupAll"
        Me.Label4_0.BackColor = System.Drawing.Color.Gray
        Me.Label4_0.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4_0.Location = New System.Drawing.Point(100, 244)
        Me.Label4_0.Name = "Label4_0"
        Me.Label4_0.Size = New System.Drawing.Size(44, 16)
        Me.Label4_0.TabIndex = 55
        Me.Label4_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4_0.Visible = False
        '
        'Label3_0
        '
        Me.Label3_0.BackColor = System.Drawing.Color.Gray
        Me.Label3_0.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3_0.Location = New System.Drawing.Point(72, 244)
        Me.Label3_0.Name = "Label3_0"
        Me.Label3_0.Size = New System.Drawing.Size(32, 16)
        Me.Label3_0.TabIndex = 55
        Me.Label3_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3_0.Visible = False
        '
        'Label2_8
        '
        Me.Label2_8.AccessibleDescription = "text|52"
        Me.Label2_8.AccessibleName = "fSetupAll"
        Me.Label2_8.BackColor = System.Drawing.Color.Gray
        Me.Label2_8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2_8.Location = New System.Drawing.Point(32, 404)
        Me.Label2_8.Name = "Label2_8"
        Me.Label2_8.Size = New System.Drawing.Size(44, 16)
        Me.Label2_8.TabIndex = 55
        Me.Label2_8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2_8.Visible = False
        '
        'Label2_7
        '
        Me.Label2_7.AccessibleDescription = "text|52"
        Me.Label2_7.AccessibleName = "fSetupAll"
        Me.Label2_7.BackColor = System.Drawing.Color.Gray
        Me.Label2_7.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2_7.Location = New System.Drawing.Point(32, 384)
        Me.Label2_7.Name = "Label2_7"
        Me.Label2_7.Size = New System.Drawing.Size(44, 16)
        Me.Label2_7.TabIndex = 55
        Me.Label2_7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2_7.Visible = False
        '
        'Label2_6
        '
        Me.Label2_6.AccessibleDescription = "text|52"
        Me.Label2_6.AccessibleName = "fSetupAll"
        Me.Label2_6.BackColor = System.Drawing.Color.Gray
        Me.Label2_6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2_6.Location = New System.Drawing.Point(32, 364)
        Me.Label2_6.Name = "Label2_6"
        Me.Label2_6.Size = New System.Drawing.Size(44, 16)
        Me.Label2_6.TabIndex = 55
        Me.Label2_6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2_6.Visible = False
        '
        'Label2_5
        '
        Me.Label2_5.AccessibleDescription = "text|52"
        Me.Label2_5.AccessibleName = "fSetupAll"
        Me.Label2_5.BackColor = System.Drawing.Color.Gray
        Me.Label2_5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2_5.Location = New System.Drawing.Point(32, 344)
        Me.Label2_5.Name = "Label2_5"
        Me.Label2_5.Size = New System.Drawing.Size(44, 16)
        Me.Label2_5.TabIndex = 55
        Me.Label2_5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2_5.Visible = False
        '
        'Label2_4
        '
        Me.Label2_4.AccessibleDescription = "text|52"
        Me.Label2_4.AccessibleName = "fSetupAll"
        Me.Label2_4.BackColor = System.Drawing.Color.Gray
        Me.Label2_4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2_4.Location = New System.Drawing.Point(32, 324)
        Me.Label2_4.Name = "Label2_4"
        Me.Label2_4.Size = New System.Drawing.Size(44, 16)
        Me.Label2_4.TabIndex = 55
        Me.Label2_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2_4.Visible = False
        '
        'Label2_3
        '
        Me.Label2_3.AccessibleDescription = "text|52"
        Me.Label2_3.AccessibleName = "fSetupAll"
        Me.Label2_3.BackColor = System.Drawing.Color.Gray
        Me.Label2_3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2_3.Location = New System.Drawing.Point(32, 304)
        Me.Label2_3.Name = "Label2_3"
        Me.Label2_3.Size = New System.Drawing.Size(44, 16)
        Me.Label2_3.TabIndex = 55
        Me.Label2_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2_3.Visible = False
        '
        'Label2_2
        '
        Me.Label2_2.AccessibleDescription = "text|52"
        Me.Label2_2.AccessibleName = "fSetupAll"
        Me.Label2_2.BackColor = System.Drawing.Color.Gray
        Me.Label2_2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2_2.Location = New System.Drawing.Point(32, 284)
        Me.Label2_2.Name = "Label2_2"
        Me.Label2_2.Size = New System.Drawing.Size(44, 16)
        Me.Label2_2.TabIndex = 55
        Me.Label2_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2_2.Visible = False
        '
        'Label2_1
        '
        Me.Label2_1.AccessibleDescription = "text|52"
        Me.Label2_1.AccessibleName = "fSetupAll"
        Me.Label2_1.BackColor = System.Drawing.Color.Gray
        Me.Label2_1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2_1.Location = New System.Drawing.Point(32, 264)
        Me.Label2_1.Name = "Label2_1"
        Me.Label2_1.Size = New System.Drawing.Size(44, 16)
        Me.Label2_1.TabIndex = 55
        Me.Label2_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2_1.Visible = False
        '
        'Label1_8
        '
        Me.Label1_8.BackColor = System.Drawing.Color.Gray
        Me.Label1_8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1_8.Location = New System.Drawing.Point(12, 404)
        Me.Label1_8.Name = "Label1_8"
        Me.Label1_8.Size = New System.Drawing.Size(20, 16)
        Me.Label1_8.TabIndex = 55
        Me.Label1_8.Text = "9."
        Me.Label1_8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1_8.Visible = False
        '
        'Label1_7
        '
        Me.Label1_7.BackColor = System.Drawing.Color.Gray
        Me.Label1_7.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1_7.Location = New System.Drawing.Point(12, 384)
        Me.Label1_7.Name = "Label1_7"
        Me.Label1_7.Size = New System.Drawing.Size(20, 16)
        Me.Label1_7.TabIndex = 55
        Me.Label1_7.Text = "8."
        Me.Label1_7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1_7.Visible = False
        '
        'Label1_6
        '
        Me.Label1_6.BackColor = System.Drawing.Color.Gray
        Me.Label1_6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1_6.Location = New System.Drawing.Point(12, 364)
        Me.Label1_6.Name = "Label1_6"
        Me.Label1_6.Size = New System.Drawing.Size(20, 16)
        Me.Label1_6.TabIndex = 55
        Me.Label1_6.Text = "7."
        Me.Label1_6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1_6.Visible = False
        '
        'Label1_5
        '
        Me.Label1_5.BackColor = System.Drawing.Color.Gray
        Me.Label1_5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1_5.Location = New System.Drawing.Point(12, 344)
        Me.Label1_5.Name = "Label1_5"
        Me.Label1_5.Size = New System.Drawing.Size(20, 16)
        Me.Label1_5.TabIndex = 55
        Me.Label1_5.Text = "6."
        Me.Label1_5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1_5.Visible = False
        '
        'Label1_4
        '
        Me.Label1_4.BackColor = System.Drawing.Color.Gray
        Me.Label1_4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1_4.Location = New System.Drawing.Point(12, 324)
        Me.Label1_4.Name = "Label1_4"
        Me.Label1_4.Size = New System.Drawing.Size(20, 16)
        Me.Label1_4.TabIndex = 55
        Me.Label1_4.Text = "5."
        Me.Label1_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1_4.Visible = False
        '
        'Label1_3
        '
        Me.Label1_3.BackColor = System.Drawing.Color.Gray
        Me.Label1_3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1_3.Location = New System.Drawing.Point(12, 304)
        Me.Label1_3.Name = "Label1_3"
        Me.Label1_3.Size = New System.Drawing.Size(20, 16)
        Me.Label1_3.TabIndex = 55
        Me.Label1_3.Text = "4."
        Me.Label1_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1_3.Visible = False
        '
        'Label1_2
        '
        Me.Label1_2.BackColor = System.Drawing.Color.Gray
        Me.Label1_2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1_2.Location = New System.Drawing.Point(12, 284)
        Me.Label1_2.Name = "Label1_2"
        Me.Label1_2.Size = New System.Drawing.Size(20, 16)
        Me.Label1_2.TabIndex = 55
        Me.Label1_2.Text = "3."
        Me.Label1_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1_2.Visible = False
        '
        'Label1_1
        '
        Me.Label1_1.BackColor = System.Drawing.Color.Gray
        Me.Label1_1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1_1.Location = New System.Drawing.Point(12, 264)
        Me.Label1_1.Name = "Label1_1"
        Me.Label1_1.Size = New System.Drawing.Size(20, 16)
        Me.Label1_1.TabIndex = 55
        Me.Label1_1.Text = "2."
        Me.Label1_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1_1.Visible = False
        '
        'Label1_0
        '
        Me.Label1_0.BackColor = System.Drawing.Color.Gray
        Me.Label1_0.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1_0.Location = New System.Drawing.Point(12, 244)
        Me.Label1_0.Name = "Label1_0"
        Me.Label1_0.Size = New System.Drawing.Size(20, 16)
        Me.Label1_0.TabIndex = 55
        Me.Label1_0.Text = "1."
        Me.Label1_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1_0.Visible = False
        '
        'Label2_0
        '
        Me.Label2_0.AccessibleDescription = "text|52"
        Me.Label2_0.AccessibleName = "fSetupAll"
        Me.Label2_0.BackColor = System.Drawing.Color.Gray
        Me.Label2_0.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2_0.Location = New System.Drawing.Point(32, 244)
        Me.Label2_0.Name = "Label2_0"
        Me.Label2_0.Size = New System.Drawing.Size(44, 16)
        Me.Label2_0.TabIndex = 55
        Me.Label2_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2_0.Visible = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AccessibleDescription = "text|54"
        Me.CheckBox2.AccessibleName = "fSetupAll"
        Me.CheckBox2.BackColor = System.Drawing.Color.DimGray
        Me.CheckBox2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.CheckBox2.Location = New System.Drawing.Point(4, 200)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(164, 16)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Tag = "0"
        Me.CheckBox2.Text = "CheckBox2"
        Me.CheckBox2.UseVisualStyleBackColor = False
        Me.CheckBox2.Visible = False
        '
        'Label23
        '
        Me.Label23.AccessibleDescription = "text|55"
        Me.Label23.AccessibleName = "fSetupAll"
        Me.Label23.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label23.Location = New System.Drawing.Point(4, 226)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(400, 16)
        Me.Label23.TabIndex = 50
        Me.Label23.Text = "Label23"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.UcPanelButton6)
        Me.Panel2.Controls.Add(Me.UcPanelButton1)
        Me.Panel2.Controls.Add(Me.UcPanelButton2)
        Me.Panel2.Controls.Add(Me.UcPanelButton3)
        Me.Panel2.Controls.Add(Me.UcPanelButton4)
        Me.Panel2.Controls.Add(Me.UcPanelButton5)
        Me.Panel2.Location = New System.Drawing.Point(172, 194)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(232, 30)
        Me.Panel2.TabIndex = 2
        Me.Panel2.Visible = False
        '
        'UcPanelButton6
        '
        Me.UcPanelButton6.AccessibleDescription = "text|131"
        Me.UcPanelButton6.AccessibleName = "fSetupAll"
        Me.UcPanelButton6.BackColor = System.Drawing.Color.DimGray
        Me.UcPanelButton6.CheckBoxStyle = False
        Me.UcPanelButton6.CheckBoxStyleEx = False
        Me.UcPanelButton6.Checked = False
        Me.UcPanelButton6.CheckedEx = 0
        Me.UcPanelButton6.DisabledImage = Nothing
        Me.UcPanelButton6.Image = My.Resources.Resources.runscript
        Me.UcPanelButton6.ImageEx = Nothing
        Me.UcPanelButton6.ImageRatio = 1.5!
        Me.UcPanelButton6.Location = New System.Drawing.Point(164, 2)
        Me.UcPanelButton6.Name = "UcPanelButton6"
        Me.UcPanelButton6.OptionStyle = False
        Me.UcPanelButton6.Size = New System.Drawing.Size(28, 24)
        Me.UcPanelButton6.TabIndex = 5
        Me.UcPanelButton6.Tag = ""
        '
        'UcPanelButton1
        '
        Me.UcPanelButton1.AccessibleDescription = "text|51"
        Me.UcPanelButton1.AccessibleName = "fSetupAll"
        Me.UcPanelButton1.BackColor = System.Drawing.Color.DimGray
        Me.UcPanelButton1.CheckBoxStyle = False
        Me.UcPanelButton1.CheckBoxStyleEx = True
        Me.UcPanelButton1.Checked = False
        Me.UcPanelButton1.CheckedEx = 0
        Me.UcPanelButton1.DisabledImage = Nothing
        Me.UcPanelButton1.Image = My.Resources.Resources.viewred
        Me.UcPanelButton1.ImageEx = My.Resources.Resources.viewgrey
        Me.UcPanelButton1.ImageRatio = 1.5!
        Me.UcPanelButton1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.UcPanelButton1.Location = New System.Drawing.Point(4, 2)
        Me.UcPanelButton1.Name = "UcPanelButton1"
        Me.UcPanelButton1.OptionStyle = False
        Me.UcPanelButton1.Size = New System.Drawing.Size(28, 24)
        Me.UcPanelButton1.TabIndex = 0
        Me.UcPanelButton1.Tag = ""
        '
        'UcPanelButton2
        '
        Me.UcPanelButton2.AccessibleDescription = "text|50"
        Me.UcPanelButton2.AccessibleName = "fSetupAll"
        Me.UcPanelButton2.BackColor = System.Drawing.Color.DimGray
        Me.UcPanelButton2.CheckBoxStyle = False
        Me.UcPanelButton2.CheckBoxStyleEx = True
        Me.UcPanelButton2.Checked = False
        Me.UcPanelButton2.CheckedEx = 0
        Me.UcPanelButton2.DisabledImage = Nothing
        Me.UcPanelButton2.Image = My.Resources.Resources.recordon
        Me.UcPanelButton2.ImageEx = My.Resources.Resources.recordoff
        Me.UcPanelButton2.ImageRatio = 1.5!
        Me.UcPanelButton2.Location = New System.Drawing.Point(36, 2)
        Me.UcPanelButton2.Name = "UcPanelButton2"
        Me.UcPanelButton2.OptionStyle = False
        Me.UcPanelButton2.Size = New System.Drawing.Size(28, 24)
        Me.UcPanelButton2.TabIndex = 1
        Me.UcPanelButton2.Tag = ""
        '
        'UcPanelButton3
        '
        Me.UcPanelButton3.AccessibleDescription = "text|48"
        Me.UcPanelButton3.AccessibleName = "fSetupAll"
        Me.UcPanelButton3.BackColor = System.Drawing.Color.DimGray
        Me.UcPanelButton3.CheckBoxStyle = False
        Me.UcPanelButton3.CheckBoxStyleEx = False
        Me.UcPanelButton3.Checked = False
        Me.UcPanelButton3.CheckedEx = 0
        Me.UcPanelButton3.DisabledImage = Nothing
        Me.UcPanelButton3.Image = My.Resources.Resources.ptzaction
        Me.UcPanelButton3.ImageEx = Nothing
        Me.UcPanelButton3.ImageRatio = 1.5!
        Me.UcPanelButton3.Location = New System.Drawing.Point(68, 2)
        Me.UcPanelButton3.Name = "UcPanelButton3"
        Me.UcPanelButton3.OptionStyle = False
        Me.UcPanelButton3.Size = New System.Drawing.Size(28, 24)
        Me.UcPanelButton3.TabIndex = 2
        Me.UcPanelButton3.Tag = ""
        '
        'UcPanelButton4
        '
        Me.UcPanelButton4.AccessibleDescription = "text|49"
        Me.UcPanelButton4.AccessibleName = "fSetupAll"
        Me.UcPanelButton4.BackColor = System.Drawing.Color.DimGray
        Me.UcPanelButton4.CheckBoxStyle = False
        Me.UcPanelButton4.CheckBoxStyleEx = False
        Me.UcPanelButton4.Checked = False
        Me.UcPanelButton4.CheckedEx = 0
        Me.UcPanelButton4.DisabledImage = Nothing
        Me.UcPanelButton4.Image = My.Resources.Resources.outputgreen
        Me.UcPanelButton4.ImageEx = Nothing
        Me.UcPanelButton4.ImageRatio = 1.5!
        Me.UcPanelButton4.Location = New System.Drawing.Point(100, 2)
        Me.UcPanelButton4.Name = "UcPanelButton4"
        Me.UcPanelButton4.OptionStyle = False
        Me.UcPanelButton4.Size = New System.Drawing.Size(28, 24)
        Me.UcPanelButton4.TabIndex = 3
        Me.UcPanelButton4.Tag = ""
        '
        'UcPanelButton5
        '
        Me.UcPanelButton5.AccessibleDescription = "text|62"
        Me.UcPanelButton5.AccessibleName = "fSetupAll"
        Me.UcPanelButton5.BackColor = System.Drawing.Color.DimGray
        Me.UcPanelButton5.CheckBoxStyle = False
        Me.UcPanelButton5.CheckBoxStyleEx = False
        Me.UcPanelButton5.Checked = False
        Me.UcPanelButton5.CheckedEx = 0
        Me.UcPanelButton5.DisabledImage = Nothing
        Me.UcPanelButton5.Image = My.Resources.Resources.mail
        Me.UcPanelButton5.ImageEx = Nothing
        Me.UcPanelButton5.ImageRatio = 1.5!
        Me.UcPanelButton5.Location = New System.Drawing.Point(132, 2)
        Me.UcPanelButton5.Name = "UcPanelButton5"
        Me.UcPanelButton5.OptionStyle = False
        Me.UcPanelButton5.Size = New System.Drawing.Size(28, 24)
        Me.UcPanelButton5.TabIndex = 4
        Me.UcPanelButton5.Tag = ""
        '
        'Label9
        '
        Me.Label9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.Color.Gray
        Me.Label9.Location = New System.Drawing.Point(376, 232)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(1, 196)
        Me.Label9.TabIndex = 200
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.UcPanelButton50)
        Me.Panel3.Enabled = False
        Me.Panel3.Location = New System.Drawing.Point(380, 240)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(32, 188)
        Me.Panel3.TabIndex = 200
        '
        'UcPanelButton50
        '
        Me.UcPanelButton50.AccessibleDescription = "text|84"
        Me.UcPanelButton50.AccessibleName = "fSetupAll"
        Me.UcPanelButton50.BackColor = System.Drawing.Color.DimGray
        Me.UcPanelButton50.CheckBoxStyle = False
        Me.UcPanelButton50.CheckBoxStyleEx = False
        Me.UcPanelButton50.Checked = False
        Me.UcPanelButton50.CheckedEx = 0
        Me.UcPanelButton50.DisabledImage = Nothing
        Me.UcPanelButton50.Image = My.Resources.Resources.outputblue
        Me.UcPanelButton50.ImageEx = Nothing
        Me.UcPanelButton50.ImageRatio = 1.5!
        Me.UcPanelButton50.Location = New System.Drawing.Point(2, 2)
        Me.UcPanelButton50.Name = "UcPanelButton50"
        Me.UcPanelButton50.OptionStyle = False
        Me.UcPanelButton50.Size = New System.Drawing.Size(28, 24)
        Me.UcPanelButton50.TabIndex = 0
        Me.UcPanelButton50.Tag = ""
        '
        'UcDeviceViewer21
        '
        Me.UcDeviceViewer21.BackColor = System.Drawing.Color.DimGray
        Me.UcDeviceViewer21.EnableAutoFill = False
        Me.UcDeviceViewer21.Location = New System.Drawing.Point(4, 4)
        Me.UcDeviceViewer21.Name = "UcDeviceViewer21"
        Me.UcDeviceViewer21.SelectionMode = lanradex.ucDeviceViewer.SelectionModeEnum.[Single]
        Me.UcDeviceViewer21.Size = New System.Drawing.Size(401, 190)
        Me.UcDeviceViewer21.TabIndex = 0
        Me.UcDeviceViewer21.ViewMode = lanradex.ucDeviceViewer.DisplayModeEnum.SMALLICONS
        '
        'ucEventManager
        '
        Me.BackColor = System.Drawing.Color.DimGray
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.UcDeviceViewer21)
        Me.Controls.Add(Me.Label5_8)
        Me.Controls.Add(Me.Label5_7)
        Me.Controls.Add(Me.Label5_6)
        Me.Controls.Add(Me.Label5_5)
        Me.Controls.Add(Me.Label5_4)
        Me.Controls.Add(Me.Label5_3)
        Me.Controls.Add(Me.Label5_2)
        Me.Controls.Add(Me.Label5_1)
        Me.Controls.Add(Me.Label5_0)
        Me.Controls.Add(Me.Label1_8)
        Me.Controls.Add(Me.Label1_7)
        Me.Controls.Add(Me.Label1_6)
        Me.Controls.Add(Me.Label1_5)
        Me.Controls.Add(Me.Label1_4)
        Me.Controls.Add(Me.Label1_3)
        Me.Controls.Add(Me.Label1_2)
        Me.Controls.Add(Me.Label1_1)
        Me.Controls.Add(Me.Label1_0)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label4_8)
        Me.Controls.Add(Me.Label4_7)
        Me.Controls.Add(Me.Label4_6)
        Me.Controls.Add(Me.Label4_5)
        Me.Controls.Add(Me.Label4_4)
        Me.Controls.Add(Me.Label4_3)
        Me.Controls.Add(Me.Label4_2)
        Me.Controls.Add(Me.Label4_1)
        Me.Controls.Add(Me.Label4_0)
        Me.Controls.Add(Me.Label3_0)
        Me.Controls.Add(Me.Label3_8)
        Me.Controls.Add(Me.Label3_7)
        Me.Controls.Add(Me.Label3_6)
        Me.Controls.Add(Me.Label3_5)
        Me.Controls.Add(Me.Label3_4)
        Me.Controls.Add(Me.Label3_3)
        Me.Controls.Add(Me.Label3_2)
        Me.Controls.Add(Me.Label3_1)
        Me.Controls.Add(Me.Label2_0)
        Me.Controls.Add(Me.Label2_1)
        Me.Controls.Add(Me.Label2_2)
        Me.Controls.Add(Me.Label2_3)
        Me.Controls.Add(Me.Label2_4)
        Me.Controls.Add(Me.Label2_5)
        Me.Controls.Add(Me.Label2_6)
        Me.Controls.Add(Me.Label2_7)
        Me.Controls.Add(Me.Label2_8)
        Me.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Name = "ucEventManager"
        Me.Size = New System.Drawing.Size(412, 436)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UcPanelButton2 As pritelio.ucPanelButton
    Friend WithEvents UcPanelButton1 As pritelio.ucPanelButton
    Friend WithEvents UcPanelButton5 As pritelio.ucPanelButton
    Friend WithEvents UcPanelButton4 As pritelio.ucPanelButton
    Friend WithEvents UcPanelButton3 As pritelio.ucPanelButton
    Friend WithEvents UcDeviceViewer21 As lanradex.ucDeviceViewer
    Friend WithEvents Label5_8 As System.Windows.Forms.Label
    Friend WithEvents Label5_7 As System.Windows.Forms.Label
    Friend WithEvents Label5_6 As System.Windows.Forms.Label
    Friend WithEvents Label5_5 As System.Windows.Forms.Label
    Friend WithEvents Label5_4 As System.Windows.Forms.Label
    Friend WithEvents Label5_3 As System.Windows.Forms.Label
    Friend WithEvents Label5_2 As System.Windows.Forms.Label
    Friend WithEvents Label5_1 As System.Windows.Forms.Label
    Friend WithEvents Label4_8 As System.Windows.Forms.Label
    Friend WithEvents Label4_7 As System.Windows.Forms.Label
    Friend WithEvents Label4_6 As System.Windows.Forms.Label
    Friend WithEvents Label4_5 As System.Windows.Forms.Label
    Friend WithEvents Label4_4 As System.Windows.Forms.Label
    Friend WithEvents Label4_3 As System.Windows.Forms.Label
    Friend WithEvents Label4_2 As System.Windows.Forms.Label
    Friend WithEvents Label4_1 As System.Windows.Forms.Label
    Friend WithEvents Label3_8 As System.Windows.Forms.Label
    Friend WithEvents Label3_7 As System.Windows.Forms.Label
    Friend WithEvents Label3_6 As System.Windows.Forms.Label
    Friend WithEvents Label3_5 As System.Windows.Forms.Label
    Friend WithEvents Label3_4 As System.Windows.Forms.Label
    Friend WithEvents Label3_3 As System.Windows.Forms.Label
    Friend WithEvents Label3_2 As System.Windows.Forms.Label
    Friend WithEvents Label3_1 As System.Windows.Forms.Label
    Friend WithEvents Label5_0 As System.Windows.Forms.Label
    Friend WithEvents Label4_0 As System.Windows.Forms.Label
    Friend WithEvents Label3_0 As System.Windows.Forms.Label
    Friend WithEvents Label2_8 As System.Windows.Forms.Label
    Friend WithEvents Label2_7 As System.Windows.Forms.Label
    Friend WithEvents Label2_6 As System.Windows.Forms.Label
    Friend WithEvents Label2_5 As System.Windows.Forms.Label
    Friend WithEvents Label2_4 As System.Windows.Forms.Label
    Friend WithEvents Label2_3 As System.Windows.Forms.Label
    Friend WithEvents Label2_2 As System.Windows.Forms.Label
    Friend WithEvents Label2_1 As System.Windows.Forms.Label
    Friend WithEvents Label1_8 As System.Windows.Forms.Label
    Friend WithEvents Label1_7 As System.Windows.Forms.Label
    Friend WithEvents Label1_6 As System.Windows.Forms.Label
    Friend WithEvents Label1_5 As System.Windows.Forms.Label
    Friend WithEvents Label1_4 As System.Windows.Forms.Label
    Friend WithEvents Label1_3 As System.Windows.Forms.Label
    Friend WithEvents Label1_2 As System.Windows.Forms.Label
    Friend WithEvents Label1_1 As System.Windows.Forms.Label
    Friend WithEvents Label1_0 As System.Windows.Forms.Label
    Friend WithEvents Label2_0 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents UcPanelButton50 As pritelio.ucPanelButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents UcPanelButton6 As pritelio.ucPanelButton

End Class
