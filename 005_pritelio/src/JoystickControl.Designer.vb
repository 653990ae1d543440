Partial Class JoystickControl
    Inherits telmevia.SkinUserControl

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(disposing As Boolean)
        disposecustomgraphics()

        Try
            If disposing AndAlso (Not components Is Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mainlabel As System.Windows.Forms.Label
    Friend WithEvents panleftlabel As System.Windows.Forms.Label
    Friend WithEvents tiltuplabel As System.Windows.Forms.Label
    Friend WithEvents panrightlabel As System.Windows.Forms.Label
    Friend WithEvents tiltdownlabel As System.Windows.Forms.Label
    Friend WithEvents zoominlabel As System.Windows.Forms.Label
    Friend WithEvents zoomoutlabel As System.Windows.Forms.Label
    Friend WithEvents hseparatorlabel As System.Windows.Forms.Label
    Friend WithEvents vseparatorlabel As System.Windows.Forms.Label
    Friend WithEvents panlabel As System.Windows.Forms.Label
    Friend WithEvents tiltlabel As System.Windows.Forms.Label
    Friend WithEvents zoomlabel As System.Windows.Forms.Label
    Friend WithEvents buttonlabel1 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel3 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel5 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel7 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel9 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel11 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel15 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel13 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel17 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel19 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel2 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel4 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel6 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel8 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel10 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel12 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel14 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel16 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel18 As System.Windows.Forms.Label
    Friend WithEvents buttonlabel20 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainlabel = New System.Windows.Forms.Label()
        Me.panleftlabel = New System.Windows.Forms.Label()
        Me.tiltuplabel = New System.Windows.Forms.Label()
        Me.panrightlabel = New System.Windows.Forms.Label()
        Me.tiltdownlabel = New System.Windows.Forms.Label()
        Me.zoominlabel = New System.Windows.Forms.Label()
        Me.zoomoutlabel = New System.Windows.Forms.Label()
        Me.hseparatorlabel = New System.Windows.Forms.Label()
        Me.vseparatorlabel = New System.Windows.Forms.Label()
        Me.buttonlabel1 = New System.Windows.Forms.Label()
        Me.buttonlabel3 = New System.Windows.Forms.Label()
        Me.buttonlabel5 = New System.Windows.Forms.Label()
        Me.buttonlabel7 = New System.Windows.Forms.Label()
        Me.buttonlabel9 = New System.Windows.Forms.Label()
        Me.buttonlabel11 = New System.Windows.Forms.Label()
        Me.buttonlabel15 = New System.Windows.Forms.Label()
        Me.buttonlabel13 = New System.Windows.Forms.Label()
        Me.buttonlabel17 = New System.Windows.Forms.Label()
        Me.buttonlabel19 = New System.Windows.Forms.Label()
        Me.buttonlabel2 = New System.Windows.Forms.Label()
        Me.buttonlabel4 = New System.Windows.Forms.Label()
        Me.buttonlabel6 = New System.Windows.Forms.Label()
        Me.buttonlabel8 = New System.Windows.Forms.Label()
        Me.buttonlabel10 = New System.Windows.Forms.Label()
        Me.buttonlabel12 = New System.Windows.Forms.Label()
        Me.buttonlabel14 = New System.Windows.Forms.Label()
        Me.buttonlabel16 = New System.Windows.Forms.Label()
        Me.buttonlabel18 = New System.Windows.Forms.Label()
        Me.buttonlabel20 = New System.Windows.Forms.Label()
        Me.panlabel = New System.Windows.Forms.Label()
        Me.tiltlabel = New System.Windows.Forms.Label()
        Me.zoomlabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'mainlabel
        '
        Me.mainlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.mainlabel.Location = New System.Drawing.Point(1, 1)
        Me.mainlabel.Name = "mainlabel"
        Me.mainlabel.Size = New System.Drawing.Size(325, 325)
        Me.mainlabel.TabIndex = 0
        '
        'panleftlabel
        '
        Me.panleftlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.panleftlabel.Location = New System.Drawing.Point(1, 327)
        Me.panleftlabel.Name = "panleftlabel"
        Me.panleftlabel.Size = New System.Drawing.Size(162, 40)
        Me.panleftlabel.TabIndex = 1
        '
        'tiltuplabel
        '
        Me.tiltuplabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.tiltuplabel.Location = New System.Drawing.Point(327, 1)
        Me.tiltuplabel.Name = "tiltuplabel"
        Me.tiltuplabel.Size = New System.Drawing.Size(40, 162)
        Me.tiltuplabel.TabIndex = 3
        '
        'panrightlabel
        '
        Me.panrightlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.panrightlabel.Location = New System.Drawing.Point(164, 327)
        Me.panrightlabel.Name = "panrightlabel"
        Me.panrightlabel.Size = New System.Drawing.Size(162, 40)
        Me.panrightlabel.TabIndex = 2
        '
        'tiltdownlabel
        '
        Me.tiltdownlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.tiltdownlabel.Location = New System.Drawing.Point(327, 164)
        Me.tiltdownlabel.Name = "tiltdownlabel"
        Me.tiltdownlabel.Size = New System.Drawing.Size(40, 162)
        Me.tiltdownlabel.TabIndex = 4
        '
        'zoominlabel
        '
        Me.zoominlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.zoominlabel.Location = New System.Drawing.Point(376, 1)
        Me.zoominlabel.Name = "zoominlabel"
        Me.zoominlabel.Size = New System.Drawing.Size(80, 162)
        Me.zoominlabel.TabIndex = 5
        '
        'zoomoutlabel
        '
        Me.zoomoutlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.zoomoutlabel.Location = New System.Drawing.Point(376, 164)
        Me.zoomoutlabel.Name = "zoomoutlabel"
        Me.zoomoutlabel.Size = New System.Drawing.Size(80, 162)
        Me.zoomoutlabel.TabIndex = 6
        '
        'hseparatorlabel
        '
        Me.hseparatorlabel.Location = New System.Drawing.Point(1, 163)
        Me.hseparatorlabel.Name = "hseparatorlabel"
        Me.hseparatorlabel.Size = New System.Drawing.Size(325, 1)
        Me.hseparatorlabel.TabIndex = 0
        '
        'vseparatorlabel
        '
        Me.vseparatorlabel.Location = New System.Drawing.Point(163, 1)
        Me.vseparatorlabel.Name = "vseparatorlabel"
        Me.vseparatorlabel.Size = New System.Drawing.Size(1, 325)
        Me.vseparatorlabel.TabIndex = 0
        '
        'buttonlabel1
        '
        Me.buttonlabel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel1.Location = New System.Drawing.Point(468, 0)
        Me.buttonlabel1.Name = "buttonlabel1"
        Me.buttonlabel1.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel1.TabIndex = 10
        Me.buttonlabel1.Text = "1"
        Me.buttonlabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel3
        '
        Me.buttonlabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel3.Location = New System.Drawing.Point(468, 36)
        Me.buttonlabel3.Name = "buttonlabel3"
        Me.buttonlabel3.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel3.TabIndex = 12
        Me.buttonlabel3.Text = "3"
        Me.buttonlabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel5
        '
        Me.buttonlabel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel5.Location = New System.Drawing.Point(468, 72)
        Me.buttonlabel5.Name = "buttonlabel5"
        Me.buttonlabel5.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel5.TabIndex = 14
        Me.buttonlabel5.Text = "5"
        Me.buttonlabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel7
        '
        Me.buttonlabel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel7.Location = New System.Drawing.Point(468, 108)
        Me.buttonlabel7.Name = "buttonlabel7"
        Me.buttonlabel7.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel7.TabIndex = 16
        Me.buttonlabel7.Text = "7"
        Me.buttonlabel7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel9
        '
        Me.buttonlabel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel9.Location = New System.Drawing.Point(468, 144)
        Me.buttonlabel9.Name = "buttonlabel9"
        Me.buttonlabel9.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel9.TabIndex = 18
        Me.buttonlabel9.Text = "9"
        Me.buttonlabel9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel11
        '
        Me.buttonlabel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel11.Location = New System.Drawing.Point(468, 180)
        Me.buttonlabel11.Name = "buttonlabel11"
        Me.buttonlabel11.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel11.TabIndex = 20
        Me.buttonlabel11.Text = "11"
        Me.buttonlabel11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel15
        '
        Me.buttonlabel15.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel15.Location = New System.Drawing.Point(468, 252)
        Me.buttonlabel15.Name = "buttonlabel15"
        Me.buttonlabel15.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel15.TabIndex = 24
        Me.buttonlabel15.Text = "15"
        Me.buttonlabel15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel13
        '
        Me.buttonlabel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel13.Location = New System.Drawing.Point(468, 216)
        Me.buttonlabel13.Name = "buttonlabel13"
        Me.buttonlabel13.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel13.TabIndex = 22
        Me.buttonlabel13.Text = "13"
        Me.buttonlabel13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel17
        '
        Me.buttonlabel17.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel17.Location = New System.Drawing.Point(468, 288)
        Me.buttonlabel17.Name = "buttonlabel17"
        Me.buttonlabel17.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel17.TabIndex = 26
        Me.buttonlabel17.Text = "17"
        Me.buttonlabel17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel19
        '
        Me.buttonlabel19.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel19.Location = New System.Drawing.Point(468, 324)
        Me.buttonlabel19.Name = "buttonlabel19"
        Me.buttonlabel19.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel19.TabIndex = 28
        Me.buttonlabel19.Text = "19"
        Me.buttonlabel19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel2
        '
        Me.buttonlabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel2.Location = New System.Drawing.Point(508, 0)
        Me.buttonlabel2.Name = "buttonlabel2"
        Me.buttonlabel2.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel2.TabIndex = 11
        Me.buttonlabel2.Text = "2"
        Me.buttonlabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel4
        '
        Me.buttonlabel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel4.Location = New System.Drawing.Point(508, 36)
        Me.buttonlabel4.Name = "buttonlabel4"
        Me.buttonlabel4.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel4.TabIndex = 13
        Me.buttonlabel4.Text = "4"
        Me.buttonlabel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel6
        '
        Me.buttonlabel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel6.Location = New System.Drawing.Point(508, 72)
        Me.buttonlabel6.Name = "buttonlabel6"
        Me.buttonlabel6.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel6.TabIndex = 15
        Me.buttonlabel6.Text = "6"
        Me.buttonlabel6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel8
        '
        Me.buttonlabel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel8.Location = New System.Drawing.Point(508, 108)
        Me.buttonlabel8.Name = "buttonlabel8"
        Me.buttonlabel8.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel8.TabIndex = 17
        Me.buttonlabel8.Text = "8"
        Me.buttonlabel8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel10
        '
        Me.buttonlabel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel10.Location = New System.Drawing.Point(508, 144)
        Me.buttonlabel10.Name = "buttonlabel10"
        Me.buttonlabel10.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel10.TabIndex = 19
        Me.buttonlabel10.Text = "10"
        Me.buttonlabel10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel12
        '
        Me.buttonlabel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel12.Location = New System.Drawing.Point(508, 180)
        Me.buttonlabel12.Name = "buttonlabel12"
        Me.buttonlabel12.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel12.TabIndex = 21
        Me.buttonlabel12.Text = "12"
        Me.buttonlabel12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel14
        '
        Me.buttonlabel14.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel14.Location = New System.Drawing.Point(508, 216)
        Me.buttonlabel14.Name = "buttonlabel14"
        Me.buttonlabel14.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel14.TabIndex = 23
        Me.buttonlabel14.Text = "14"
        Me.buttonlabel14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel16
        '
        Me.buttonlabel16.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel16.Location = New System.Drawing.Point(508, 252)
        Me.buttonlabel16.Name = "buttonlabel16"
        Me.buttonlabel16.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel16.TabIndex = 25
        Me.buttonlabel16.Text = "16"
        Me.buttonlabel16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel18
        '
        Me.buttonlabel18.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel18.Location = New System.Drawing.Point(508, 288)
        Me.buttonlabel18.Name = "buttonlabel18"
        Me.buttonlabel18.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel18.TabIndex = 27
        Me.buttonlabel18.Text = "18"
        Me.buttonlabel18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonlabel20
        '
        Me.buttonlabel20.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.buttonlabel20.Location = New System.Drawing.Point(508, 324)
        Me.buttonlabel20.Name = "buttonlabel20"
        Me.buttonlabel20.Size = New System.Drawing.Size(28, 24)
        Me.buttonlabel20.TabIndex = 29
        Me.buttonlabel20.Text = "20"
        Me.buttonlabel20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panlabel
        '
        Me.panlabel.Location = New System.Drawing.Point(144, 376)
        Me.panlabel.Name = "panlabel"
        Me.panlabel.Size = New System.Drawing.Size(40, 16)
        Me.panlabel.TabIndex = 40
        Me.panlabel.Text = "0"
        Me.panlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tiltlabel
        '
        Me.tiltlabel.Location = New System.Drawing.Point(327, 336)
        Me.tiltlabel.Name = "tiltlabel"
        Me.tiltlabel.Size = New System.Drawing.Size(40, 16)
        Me.tiltlabel.TabIndex = 41
        Me.tiltlabel.Text = "0"
        Me.tiltlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'zoomlabel
        '
        Me.zoomlabel.Location = New System.Drawing.Point(396, 336)
        Me.zoomlabel.Name = "zoomlabel"
        Me.zoomlabel.Size = New System.Drawing.Size(40, 16)
        Me.zoomlabel.TabIndex = 42
        Me.zoomlabel.Text = "0"
        Me.zoomlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'JoystickControl
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Controls.Add(Me.zoomlabel)
        Me.Controls.Add(Me.vseparatorlabel)
        Me.Controls.Add(Me.tiltlabel)
        Me.Controls.Add(Me.panlabel)
        Me.Controls.Add(Me.buttonlabel20)
        Me.Controls.Add(Me.buttonlabel18)
        Me.Controls.Add(Me.buttonlabel16)
        Me.Controls.Add(Me.buttonlabel14)
        Me.Controls.Add(Me.buttonlabel12)
        Me.Controls.Add(Me.buttonlabel10)
        Me.Controls.Add(Me.buttonlabel8)
        Me.Controls.Add(Me.buttonlabel6)
        Me.Controls.Add(Me.buttonlabel4)
        Me.Controls.Add(Me.buttonlabel2)
        Me.Controls.Add(Me.buttonlabel19)
        Me.Controls.Add(Me.buttonlabel17)
        Me.Controls.Add(Me.buttonlabel13)
        Me.Controls.Add(Me.buttonlabel15)
        Me.Controls.Add(Me.buttonlabel11)
        Me.Controls.Add(Me.buttonlabel9)
        Me.Controls.Add(Me.buttonlabel7)
        Me.Controls.Add(Me.buttonlabel5)
        Me.Controls.Add(Me.buttonlabel3)
        Me.Controls.Add(Me.buttonlabel1)
        Me.Controls.Add(Me.hseparatorlabel)
        Me.Controls.Add(Me.zoomoutlabel)
        Me.Controls.Add(Me.zoominlabel)
        Me.Controls.Add(Me.tiltdownlabel)
        Me.Controls.Add(Me.panrightlabel)
        Me.Controls.Add(Me.tiltuplabel)
        Me.Controls.Add(Me.panleftlabel)
        Me.Controls.Add(Me.mainlabel)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Name = "JoystickControl"
        Me.Size = New System.Drawing.Size(552, 400)
        Me.ResumeLayout(False)

    End Sub

End Class
