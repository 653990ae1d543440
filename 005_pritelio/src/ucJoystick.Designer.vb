<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucJoystick
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        disposecustomgraphics()
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents buttonlabel_0 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_2 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_4 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_6 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_8 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_10 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_14 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_12 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_16 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_18 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_1 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_3 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_5 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_7 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_9 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_11 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_13 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_15 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_17 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel_19 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.buttonlabel_0 = New System.Windows.Forms.Label
        Me.buttonlabel_2 = New System.Windows.Forms.Label
        Me.buttonlabel_4 = New System.Windows.Forms.Label
        Me.buttonlabel_6 = New System.Windows.Forms.Label
        Me.buttonlabel_8 = New System.Windows.Forms.Label
        Me.buttonlabel_10 = New System.Windows.Forms.Label
        Me.buttonlabel_14 = New System.Windows.Forms.Label
        Me.buttonlabel_12 = New System.Windows.Forms.Label
        Me.buttonlabel_16 = New System.Windows.Forms.Label
        Me.buttonlabel_18 = New System.Windows.Forms.Label
        Me.buttonlabel_1 = New System.Windows.Forms.Label
        Me.buttonlabel_3 = New System.Windows.Forms.Label
        Me.buttonlabel_5 = New System.Windows.Forms.Label
        Me.buttonlabel_7 = New System.Windows.Forms.Label
        Me.buttonlabel_9 = New System.Windows.Forms.Label
        Me.buttonlabel_11 = New System.Windows.Forms.Label
        Me.buttonlabel_13 = New System.Windows.Forms.Label
        Me.buttonlabel_15 = New System.Windows.Forms.Label
        Me.buttonlabel_17 = New System.Windows.Forms.Label
        Me.buttonlabel_19 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(1, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(325, 325)
        Me.Label1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(1, 327)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(162, 40)
        Me.Label2.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(327, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 162)
        Me.Label3.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(164, 327)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(162, 40)
        Me.Label4.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(327, 164)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 162)
        Me.Label5.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(376, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 162)
        Me.Label6.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(376, 164)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 162)
        Me.Label7.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(1, 163)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(325, 1)
        Me.Label8.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(163, 1)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(1, 325)
        Me.Label9.TabIndex = 8
        '
        'buttonlabel_0
        '
        Me.buttonlabel_0.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_0.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_0.Location = New System.Drawing.Point(464, 8)
        Me.buttonlabel_0.Name = "buttonlabel_0"
        Me.buttonlabel_0.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_0.TabIndex = 9
        Me.buttonlabel_0.Text = "1"
        Me.buttonlabel_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_2
        '
        Me.buttonlabel_2.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_2.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_2.Location = New System.Drawing.Point(464, 32)
        Me.buttonlabel_2.Name = "buttonlabel_2"
        Me.buttonlabel_2.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_2.TabIndex = 10
        Me.buttonlabel_2.Text = "3"
        Me.buttonlabel_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_4
        '
        Me.buttonlabel_4.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_4.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_4.Location = New System.Drawing.Point(464, 56)
        Me.buttonlabel_4.Name = "buttonlabel_4"
        Me.buttonlabel_4.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_4.TabIndex = 11
        Me.buttonlabel_4.Text = "5"
        Me.buttonlabel_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_6
        '
        Me.buttonlabel_6.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_6.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_6.Location = New System.Drawing.Point(464, 80)
        Me.buttonlabel_6.Name = "buttonlabel_6"
        Me.buttonlabel_6.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_6.TabIndex = 12
        Me.buttonlabel_6.Text = "7"
        Me.buttonlabel_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_8
        '
        Me.buttonlabel_8.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_8.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_8.Location = New System.Drawing.Point(464, 104)
        Me.buttonlabel_8.Name = "buttonlabel_8"
        Me.buttonlabel_8.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_8.TabIndex = 13
        Me.buttonlabel_8.Text = "9"
        Me.buttonlabel_8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_10
        '
        Me.buttonlabel_10.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_10.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_10.Location = New System.Drawing.Point(464, 128)
        Me.buttonlabel_10.Name = "buttonlabel_10"
        Me.buttonlabel_10.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_10.TabIndex = 14
        Me.buttonlabel_10.Text = "11"
        Me.buttonlabel_10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_14
        '
        Me.buttonlabel_14.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_14.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_14.Location = New System.Drawing.Point(464, 176)
        Me.buttonlabel_14.Name = "buttonlabel_14"
        Me.buttonlabel_14.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_14.TabIndex = 15
        Me.buttonlabel_14.Text = "15"
        Me.buttonlabel_14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_12
        '
        Me.buttonlabel_12.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_12.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_12.Location = New System.Drawing.Point(464, 152)
        Me.buttonlabel_12.Name = "buttonlabel_12"
        Me.buttonlabel_12.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_12.TabIndex = 16
        Me.buttonlabel_12.Text = "13"
        Me.buttonlabel_12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_16
        '
        Me.buttonlabel_16.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_16.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_16.Location = New System.Drawing.Point(464, 200)
        Me.buttonlabel_16.Name = "buttonlabel_16"
        Me.buttonlabel_16.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_16.TabIndex = 17
        Me.buttonlabel_16.Text = "17"
        Me.buttonlabel_16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_18
        '
        Me.buttonlabel_18.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_18.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_18.Location = New System.Drawing.Point(464, 224)
        Me.buttonlabel_18.Name = "buttonlabel_18"
        Me.buttonlabel_18.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_18.TabIndex = 18
        Me.buttonlabel_18.Text = "19"
        Me.buttonlabel_18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_1
        '
        Me.buttonlabel_1.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_1.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_1.Location = New System.Drawing.Point(492, 8)
        Me.buttonlabel_1.Name = "buttonlabel_1"
        Me.buttonlabel_1.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_1.TabIndex = 19
        Me.buttonlabel_1.Text = "2"
        Me.buttonlabel_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_3
        '
        Me.buttonlabel_3.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_3.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_3.Location = New System.Drawing.Point(492, 32)
        Me.buttonlabel_3.Name = "buttonlabel_3"
        Me.buttonlabel_3.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_3.TabIndex = 20
        Me.buttonlabel_3.Text = "4"
        Me.buttonlabel_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_5
        '
        Me.buttonlabel_5.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_5.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_5.Location = New System.Drawing.Point(492, 56)
        Me.buttonlabel_5.Name = "buttonlabel_5"
        Me.buttonlabel_5.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_5.TabIndex = 21
        Me.buttonlabel_5.Text = "6"
        Me.buttonlabel_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_7
        '
        Me.buttonlabel_7.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_7.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_7.Location = New System.Drawing.Point(492, 80)
        Me.buttonlabel_7.Name = "buttonlabel_7"
        Me.buttonlabel_7.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_7.TabIndex = 22
        Me.buttonlabel_7.Text = "8"
        Me.buttonlabel_7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_9
        '
        Me.buttonlabel_9.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_9.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_9.Location = New System.Drawing.Point(492, 104)
        Me.buttonlabel_9.Name = "buttonlabel_9"
        Me.buttonlabel_9.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_9.TabIndex = 23
        Me.buttonlabel_9.Text = "10"
        Me.buttonlabel_9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_11
        '
        Me.buttonlabel_11.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_11.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_11.Location = New System.Drawing.Point(492, 128)
        Me.buttonlabel_11.Name = "buttonlabel_11"
        Me.buttonlabel_11.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_11.TabIndex = 24
        Me.buttonlabel_11.Text = "12"
        Me.buttonlabel_11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_13
        '
        Me.buttonlabel_13.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_13.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_13.Location = New System.Drawing.Point(492, 152)
        Me.buttonlabel_13.Name = "buttonlabel_13"
        Me.buttonlabel_13.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_13.TabIndex = 25
        Me.buttonlabel_13.Text = "14"
        Me.buttonlabel_13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_15
        '
        Me.buttonlabel_15.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_15.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_15.Location = New System.Drawing.Point(492, 176)
        Me.buttonlabel_15.Name = "buttonlabel_15"
        Me.buttonlabel_15.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_15.TabIndex = 26
        Me.buttonlabel_15.Text = "16"
        Me.buttonlabel_15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_17
        '
        Me.buttonlabel_17.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_17.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_17.Location = New System.Drawing.Point(492, 200)
        Me.buttonlabel_17.Name = "buttonlabel_17"
        Me.buttonlabel_17.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_17.TabIndex = 27
        Me.buttonlabel_17.Text = "18"
        Me.buttonlabel_17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel_19
        '
        Me.buttonlabel_19.BackColor = System.Drawing.Color.Gray
        Me.buttonlabel_19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.buttonlabel_19.ForeColor = System.Drawing.Color.Gray
        Me.buttonlabel_19.Location = New System.Drawing.Point(492, 224)
        Me.buttonlabel_19.Name = "buttonlabel_19"
        Me.buttonlabel_19.Size = New System.Drawing.Size(24, 20)
        Me.buttonlabel_19.TabIndex = 28
        Me.buttonlabel_19.Text = "20"
        Me.buttonlabel_19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.DimGray
        Me.Label31.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label31.Location = New System.Drawing.Point(4, 4)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(20, 16)
        Me.Label31.TabIndex = 30
        Me.Label31.Text = "X:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.DimGray
        Me.Label33.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label33.Location = New System.Drawing.Point(24, 4)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(28, 16)
        Me.Label33.TabIndex = 33
        Me.Label33.Text = "0"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.DimGray
        Me.Label30.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label30.Location = New System.Drawing.Point(4, 20)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(20, 16)
        Me.Label30.TabIndex = 34
        Me.Label30.Text = "Y:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.DimGray
        Me.Label32.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label32.Location = New System.Drawing.Point(24, 20)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(28, 16)
        Me.Label32.TabIndex = 35
        Me.Label32.Text = "0"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.DimGray
        Me.Label34.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label34.Location = New System.Drawing.Point(4, 36)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(20, 16)
        Me.Label34.TabIndex = 36
        Me.Label34.Text = "Z:"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.DimGray
        Me.Label35.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label35.Location = New System.Drawing.Point(24, 36)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(28, 16)
        Me.Label35.TabIndex = 37
        Me.Label35.Text = "0"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.Label35)
        Me.Panel1.Controls.Add(Me.Label34)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.Label33)
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Location = New System.Drawing.Point(460, 276)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(56, 92)
        Me.Panel1.TabIndex = 38
        '
        'ucJoystick
        '
        Me.BackColor = System.Drawing.Color.DimGray
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.buttonlabel_19)
        Me.Controls.Add(Me.buttonlabel_17)
        Me.Controls.Add(Me.buttonlabel_15)
        Me.Controls.Add(Me.buttonlabel_13)
        Me.Controls.Add(Me.buttonlabel_11)
        Me.Controls.Add(Me.buttonlabel_9)
        Me.Controls.Add(Me.buttonlabel_7)
        Me.Controls.Add(Me.buttonlabel_5)
        Me.Controls.Add(Me.buttonlabel_3)
        Me.Controls.Add(Me.buttonlabel_1)
        Me.Controls.Add(Me.buttonlabel_18)
        Me.Controls.Add(Me.buttonlabel_16)
        Me.Controls.Add(Me.buttonlabel_12)
        Me.Controls.Add(Me.buttonlabel_14)
        Me.Controls.Add(Me.buttonlabel_10)
        Me.Controls.Add(Me.buttonlabel_8)
        Me.Controls.Add(Me.buttonlabel_6)
        Me.Controls.Add(Me.buttonlabel_4)
        Me.Controls.Add(Me.buttonlabel_2)
        Me.Controls.Add(Me.buttonlabel_0)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ucJoystick"
        Me.Size = New System.Drawing.Size(528, 372)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
