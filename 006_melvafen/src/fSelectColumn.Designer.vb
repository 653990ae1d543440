<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSelectColumn
    Inherits telmevia.fSkin

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents confirmbutton As telmevia.SkinButton
    Friend WithEvents leavebutton As telmevia.SkinButton
    Friend WithEvents itemtextbox00 As telmevia.SkinTextBox
    Friend WithEvents firstradio As telmevia.SkinRadioButton
    Friend WithEvents itemtextbox10 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox20 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox30 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox40 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox41 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox31 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox21 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox11 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox01 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox42 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox32 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox22 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox12 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox02 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox43 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox33 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox23 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox13 As telmevia.SkinTextBox
    Friend WithEvents itemtextbox03 As telmevia.SkinTextBox
    Friend WithEvents secondradio As telmevia.SkinRadioButton
    Friend WithEvents thirdradio As telmevia.SkinRadioButton
    Friend WithEvents fourthradio As telmevia.SkinRadioButton
    Friend WithEvents mainlabel As System.Windows.Forms.Label
    Friend WithEvents fifthradio As telmevia.SkinRadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.confirmbutton = New telmevia.SkinButton()
        Me.leavebutton = New telmevia.SkinButton()
        Me.itemtextbox00 = New telmevia.SkinTextBox()
        Me.firstradio = New telmevia.SkinRadioButton()
        Me.itemtextbox10 = New telmevia.SkinTextBox()
        Me.itemtextbox20 = New telmevia.SkinTextBox()
        Me.itemtextbox30 = New telmevia.SkinTextBox()
        Me.itemtextbox40 = New telmevia.SkinTextBox()
        Me.itemtextbox41 = New telmevia.SkinTextBox()
        Me.itemtextbox31 = New telmevia.SkinTextBox()
        Me.itemtextbox21 = New telmevia.SkinTextBox()
        Me.itemtextbox11 = New telmevia.SkinTextBox()
        Me.itemtextbox01 = New telmevia.SkinTextBox()
        Me.itemtextbox42 = New telmevia.SkinTextBox()
        Me.itemtextbox32 = New telmevia.SkinTextBox()
        Me.itemtextbox22 = New telmevia.SkinTextBox()
        Me.itemtextbox12 = New telmevia.SkinTextBox()
        Me.itemtextbox02 = New telmevia.SkinTextBox()
        Me.itemtextbox43 = New telmevia.SkinTextBox()
        Me.itemtextbox33 = New telmevia.SkinTextBox()
        Me.itemtextbox23 = New telmevia.SkinTextBox()
        Me.itemtextbox13 = New telmevia.SkinTextBox()
        Me.itemtextbox03 = New telmevia.SkinTextBox()
        Me.secondradio = New telmevia.SkinRadioButton()
        Me.thirdradio = New telmevia.SkinRadioButton()
        Me.fourthradio = New telmevia.SkinRadioButton()
        Me.fifthradio = New telmevia.SkinRadioButton()
        Me.mainlabel = New System.Windows.Forms.Label()
        CType(Me.itemtextbox00.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox10.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox20.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox30.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox40.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox41.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox31.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox21.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox11.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox01.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox42.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox32.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox22.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox12.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox02.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox43.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox33.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox23.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox13.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemtextbox03.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'confirmbutton
        '
        Me.confirmbutton.AccessibleDescription = "text|50"
        Me.confirmbutton.AllowDoubleClick = False
        Me.confirmbutton.AllowEllipsis = False
        Me.confirmbutton.AllowRightClick = False
        Me.confirmbutton.AllowRightRepeat = False
        Me.confirmbutton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.confirmbutton.CheckBoxStyle = telmevia.eCheckBoxStyle.sTextLeft
        Me.confirmbutton.Checked = False
        Me.confirmbutton.CheckStatus = telmevia.eCheckStatus.sIsOff
        Me.confirmbutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.confirmbutton.DisabledImage = Nothing
        Me.confirmbutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.confirmbutton.HoverImage = Nothing
        Me.confirmbutton.ImageOff = Nothing
        Me.confirmbutton.Index = 0
        Me.confirmbutton.Location = New System.Drawing.Point(302, 228)
        Me.confirmbutton.Name = "confirmbutton"
        Me.confirmbutton.PixelAlign = telmevia.ePixelAlign.sLeft
        Me.confirmbutton.Size = New System.Drawing.Size(80, 28)
        Me.confirmbutton.TabIndex = 51
        Me.confirmbutton.Text = "confirm"
        Me.confirmbutton.UseVisualStyleBackColor = False
        '
        'leavebutton
        '
        Me.leavebutton.AccessibleDescription = "text|51"
        Me.leavebutton.AllowDoubleClick = False
        Me.leavebutton.AllowEllipsis = False
        Me.leavebutton.AllowRightClick = False
        Me.leavebutton.AllowRightRepeat = False
        Me.leavebutton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.leavebutton.CheckBoxStyle = telmevia.eCheckBoxStyle.sTextLeft
        Me.leavebutton.Checked = False
        Me.leavebutton.CheckStatus = telmevia.eCheckStatus.sIsOff
        Me.leavebutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.leavebutton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.leavebutton.DisabledImage = Nothing
        Me.leavebutton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.leavebutton.HoverImage = Nothing
        Me.leavebutton.ImageOff = Nothing
        Me.leavebutton.Index = 0
        Me.leavebutton.Location = New System.Drawing.Point(398, 228)
        Me.leavebutton.Name = "leavebutton"
        Me.leavebutton.PixelAlign = telmevia.ePixelAlign.sLeft
        Me.leavebutton.Size = New System.Drawing.Size(80, 28)
        Me.leavebutton.TabIndex = 52
        Me.leavebutton.Text = "leave"
        Me.leavebutton.UseVisualStyleBackColor = False
        '
        'itemtextbox00
        '
        Me.itemtextbox00.AllowReset = False
        Me.itemtextbox00.BlockPaste = False
        Me.itemtextbox00.InPlaceEditor = False
        Me.itemtextbox00.Location = New System.Drawing.Point(16, 80)
        Me.itemtextbox00.Name = "itemtextbox00"
        Me.itemtextbox00.Properties.AutoHeight = False
        Me.itemtextbox00.Properties.MaxLength = 50
        Me.itemtextbox00.Properties.ReadOnly = True
        Me.itemtextbox00.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox00.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox00.TabIndex = 20
        '
        'firstradio
        '
        Me.firstradio.Location = New System.Drawing.Point(80, 48)
        Me.firstradio.Name = "firstradio"
        Me.firstradio.Size = New System.Drawing.Size(20, 16)
        Me.firstradio.TabIndex = 10
        Me.firstradio.Tag = "0"
        Me.firstradio.UseVisualStyleBackColor = True
        '
        'itemtextbox10
        '
        Me.itemtextbox10.AllowReset = False
        Me.itemtextbox10.BlockPaste = False
        Me.itemtextbox10.InPlaceEditor = False
        Me.itemtextbox10.Location = New System.Drawing.Point(168, 80)
        Me.itemtextbox10.Name = "itemtextbox10"
        Me.itemtextbox10.Properties.AutoHeight = False
        Me.itemtextbox10.Properties.MaxLength = 50
        Me.itemtextbox10.Properties.ReadOnly = True
        Me.itemtextbox10.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox10.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox10.TabIndex = 21
        '
        'itemtextbox20
        '
        Me.itemtextbox20.AllowReset = False
        Me.itemtextbox20.BlockPaste = False
        Me.itemtextbox20.InPlaceEditor = False
        Me.itemtextbox20.Location = New System.Drawing.Point(320, 80)
        Me.itemtextbox20.Name = "itemtextbox20"
        Me.itemtextbox20.Properties.AutoHeight = False
        Me.itemtextbox20.Properties.MaxLength = 50
        Me.itemtextbox20.Properties.ReadOnly = True
        Me.itemtextbox20.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox20.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox20.TabIndex = 22
        '
        'itemtextbox30
        '
        Me.itemtextbox30.AllowReset = False
        Me.itemtextbox30.BlockPaste = False
        Me.itemtextbox30.InPlaceEditor = False
        Me.itemtextbox30.Location = New System.Drawing.Point(472, 80)
        Me.itemtextbox30.Name = "itemtextbox30"
        Me.itemtextbox30.Properties.AutoHeight = False
        Me.itemtextbox30.Properties.MaxLength = 50
        Me.itemtextbox30.Properties.ReadOnly = True
        Me.itemtextbox30.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox30.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox30.TabIndex = 23
        '
        'itemtextbox40
        '
        Me.itemtextbox40.AllowReset = False
        Me.itemtextbox40.BlockPaste = False
        Me.itemtextbox40.InPlaceEditor = False
        Me.itemtextbox40.Location = New System.Drawing.Point(624, 80)
        Me.itemtextbox40.Name = "itemtextbox40"
        Me.itemtextbox40.Properties.AutoHeight = False
        Me.itemtextbox40.Properties.MaxLength = 50
        Me.itemtextbox40.Properties.ReadOnly = True
        Me.itemtextbox40.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox40.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox40.TabIndex = 24
        '
        'itemtextbox41
        '
        Me.itemtextbox41.AllowReset = False
        Me.itemtextbox41.BlockPaste = False
        Me.itemtextbox41.InPlaceEditor = False
        Me.itemtextbox41.Location = New System.Drawing.Point(624, 116)
        Me.itemtextbox41.Name = "itemtextbox41"
        Me.itemtextbox41.Properties.AutoHeight = False
        Me.itemtextbox41.Properties.MaxLength = 50
        Me.itemtextbox41.Properties.ReadOnly = True
        Me.itemtextbox41.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox41.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox41.TabIndex = 29
        '
        'itemtextbox31
        '
        Me.itemtextbox31.AllowReset = False
        Me.itemtextbox31.BlockPaste = False
        Me.itemtextbox31.InPlaceEditor = False
        Me.itemtextbox31.Location = New System.Drawing.Point(472, 116)
        Me.itemtextbox31.Name = "itemtextbox31"
        Me.itemtextbox31.Properties.AutoHeight = False
        Me.itemtextbox31.Properties.MaxLength = 50
        Me.itemtextbox31.Properties.ReadOnly = True
        Me.itemtextbox31.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox31.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox31.TabIndex = 28
        '
        'itemtextbox21
        '
        Me.itemtextbox21.AllowReset = False
        Me.itemtextbox21.BlockPaste = False
        Me.itemtextbox21.InPlaceEditor = False
        Me.itemtextbox21.Location = New System.Drawing.Point(320, 116)
        Me.itemtextbox21.Name = "itemtextbox21"
        Me.itemtextbox21.Properties.AutoHeight = False
        Me.itemtextbox21.Properties.MaxLength = 50
        Me.itemtextbox21.Properties.ReadOnly = True
        Me.itemtextbox21.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox21.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox21.TabIndex = 27
        '
        'itemtextbox11
        '
        Me.itemtextbox11.AllowReset = False
        Me.itemtextbox11.BlockPaste = False
        Me.itemtextbox11.InPlaceEditor = False
        Me.itemtextbox11.Location = New System.Drawing.Point(168, 116)
        Me.itemtextbox11.Name = "itemtextbox11"
        Me.itemtextbox11.Properties.AutoHeight = False
        Me.itemtextbox11.Properties.MaxLength = 50
        Me.itemtextbox11.Properties.ReadOnly = True
        Me.itemtextbox11.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox11.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox11.TabIndex = 26
        '
        'itemtextbox01
        '
        Me.itemtextbox01.AllowReset = False
        Me.itemtextbox01.BlockPaste = False
        Me.itemtextbox01.InPlaceEditor = False
        Me.itemtextbox01.Location = New System.Drawing.Point(16, 116)
        Me.itemtextbox01.Name = "itemtextbox01"
        Me.itemtextbox01.Properties.AutoHeight = False
        Me.itemtextbox01.Properties.MaxLength = 50
        Me.itemtextbox01.Properties.ReadOnly = True
        Me.itemtextbox01.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox01.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox01.TabIndex = 25
        '
        'itemtextbox42
        '
        Me.itemtextbox42.AllowReset = False
        Me.itemtextbox42.BlockPaste = False
        Me.itemtextbox42.InPlaceEditor = False
        Me.itemtextbox42.Location = New System.Drawing.Point(624, 152)
        Me.itemtextbox42.Name = "itemtextbox42"
        Me.itemtextbox42.Properties.AutoHeight = False
        Me.itemtextbox42.Properties.MaxLength = 50
        Me.itemtextbox42.Properties.ReadOnly = True
        Me.itemtextbox42.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox42.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox42.TabIndex = 34
        '
        'itemtextbox32
        '
        Me.itemtextbox32.AllowReset = False
        Me.itemtextbox32.BlockPaste = False
        Me.itemtextbox32.InPlaceEditor = False
        Me.itemtextbox32.Location = New System.Drawing.Point(472, 152)
        Me.itemtextbox32.Name = "itemtextbox32"
        Me.itemtextbox32.Properties.AutoHeight = False
        Me.itemtextbox32.Properties.MaxLength = 50
        Me.itemtextbox32.Properties.ReadOnly = True
        Me.itemtextbox32.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox32.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox32.TabIndex = 33
        '
        'itemtextbox22
        '
        Me.itemtextbox22.AllowReset = False
        Me.itemtextbox22.BlockPaste = False
        Me.itemtextbox22.InPlaceEditor = False
        Me.itemtextbox22.Location = New System.Drawing.Point(320, 152)
        Me.itemtextbox22.Name = "itemtextbox22"
        Me.itemtextbox22.Properties.AutoHeight = False
        Me.itemtextbox22.Properties.MaxLength = 50
        Me.itemtextbox22.Properties.ReadOnly = True
        Me.itemtextbox22.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox22.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox22.TabIndex = 32
        '
        'itemtextbox12
        '
        Me.itemtextbox12.AllowReset = False
        Me.itemtextbox12.BlockPaste = False
        Me.itemtextbox12.InPlaceEditor = False
        Me.itemtextbox12.Location = New System.Drawing.Point(168, 152)
        Me.itemtextbox12.Name = "itemtextbox12"
        Me.itemtextbox12.Properties.AutoHeight = False
        Me.itemtextbox12.Properties.MaxLength = 50
        Me.itemtextbox12.Properties.ReadOnly = True
        Me.itemtextbox12.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox12.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox12.TabIndex = 31
        '
        'itemtextbox02
        '
        Me.itemtextbox02.AllowReset = False
        Me.itemtextbox02.BlockPaste = False
        Me.itemtextbox02.InPlaceEditor = False
        Me.itemtextbox02.Location = New System.Drawing.Point(16, 152)
        Me.itemtextbox02.Name = "itemtextbox02"
        Me.itemtextbox02.Properties.AutoHeight = False
        Me.itemtextbox02.Properties.MaxLength = 50
        Me.itemtextbox02.Properties.ReadOnly = True
        Me.itemtextbox02.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox02.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox02.TabIndex = 30
        '
        'itemtextbox43
        '
        Me.itemtextbox43.AllowReset = False
        Me.itemtextbox43.BlockPaste = False
        Me.itemtextbox43.InPlaceEditor = False
        Me.itemtextbox43.Location = New System.Drawing.Point(624, 188)
        Me.itemtextbox43.Name = "itemtextbox43"
        Me.itemtextbox43.Properties.AutoHeight = False
        Me.itemtextbox43.Properties.MaxLength = 50
        Me.itemtextbox43.Properties.ReadOnly = True
        Me.itemtextbox43.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox43.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox43.TabIndex = 39
        '
        'itemtextbox33
        '
        Me.itemtextbox33.AllowReset = False
        Me.itemtextbox33.BlockPaste = False
        Me.itemtextbox33.InPlaceEditor = False
        Me.itemtextbox33.Location = New System.Drawing.Point(472, 188)
        Me.itemtextbox33.Name = "itemtextbox33"
        Me.itemtextbox33.Properties.AutoHeight = False
        Me.itemtextbox33.Properties.MaxLength = 50
        Me.itemtextbox33.Properties.ReadOnly = True
        Me.itemtextbox33.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox33.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox33.TabIndex = 38
        '
        'itemtextbox23
        '
        Me.itemtextbox23.AllowReset = False
        Me.itemtextbox23.BlockPaste = False
        Me.itemtextbox23.InPlaceEditor = False
        Me.itemtextbox23.Location = New System.Drawing.Point(320, 188)
        Me.itemtextbox23.Name = "itemtextbox23"
        Me.itemtextbox23.Properties.AutoHeight = False
        Me.itemtextbox23.Properties.MaxLength = 50
        Me.itemtextbox23.Properties.ReadOnly = True
        Me.itemtextbox23.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox23.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox23.TabIndex = 37
        '
        'itemtextbox13
        '
        Me.itemtextbox13.AllowReset = False
        Me.itemtextbox13.BlockPaste = False
        Me.itemtextbox13.InPlaceEditor = False
        Me.itemtextbox13.Location = New System.Drawing.Point(168, 188)
        Me.itemtextbox13.Name = "itemtextbox13"
        Me.itemtextbox13.Properties.AutoHeight = False
        Me.itemtextbox13.Properties.MaxLength = 50
        Me.itemtextbox13.Properties.ReadOnly = True
        Me.itemtextbox13.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox13.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox13.TabIndex = 36
        '
        'itemtextbox03
        '
        Me.itemtextbox03.AllowReset = False
        Me.itemtextbox03.BlockPaste = False
        Me.itemtextbox03.InPlaceEditor = False
        Me.itemtextbox03.Location = New System.Drawing.Point(16, 188)
        Me.itemtextbox03.Name = "itemtextbox03"
        Me.itemtextbox03.Properties.AutoHeight = False
        Me.itemtextbox03.Properties.MaxLength = 50
        Me.itemtextbox03.Properties.ReadOnly = True
        Me.itemtextbox03.Size = New System.Drawing.Size(140, 24)
        Me.itemtextbox03.Status = telmevia.eTextBoxStatus.sNormal
        Me.itemtextbox03.TabIndex = 35
        '
        'secondradio
        '
        Me.secondradio.Location = New System.Drawing.Point(232, 48)
        Me.secondradio.Name = "secondradio"
        Me.secondradio.Size = New System.Drawing.Size(20, 16)
        Me.secondradio.TabIndex = 11
        Me.secondradio.Tag = "1"
        Me.secondradio.UseVisualStyleBackColor = True
        '
        'thirdradio
        '
        Me.thirdradio.Location = New System.Drawing.Point(384, 48)
        Me.thirdradio.Name = "thirdradio"
        Me.thirdradio.Size = New System.Drawing.Size(20, 16)
        Me.thirdradio.TabIndex = 12
        Me.thirdradio.Tag = "2"
        Me.thirdradio.UseVisualStyleBackColor = True
        '
        'fourthradio
        '
        Me.fourthradio.Location = New System.Drawing.Point(536, 48)
        Me.fourthradio.Name = "fourthradio"
        Me.fourthradio.Size = New System.Drawing.Size(20, 16)
        Me.fourthradio.TabIndex = 13
        Me.fourthradio.Tag = "3"
        Me.fourthradio.UseVisualStyleBackColor = True
        '
        'fifthradio
        '
        Me.fifthradio.Location = New System.Drawing.Point(688, 48)
        Me.fifthradio.Name = "fifthradio"
        Me.fifthradio.Size = New System.Drawing.Size(20, 16)
        Me.fifthradio.TabIndex = 14
        Me.fifthradio.Tag = "4"
        Me.fifthradio.UseVisualStyleBackColor = True
        '
        'mainlabel
        '
        Me.mainlabel.AccessibleDescription = "text|3"
        Me.mainlabel.Location = New System.Drawing.Point(16, 16)
        Me.mainlabel.Name = "mainlabel"
        Me.mainlabel.Size = New System.Drawing.Size(748, 16)
        Me.mainlabel.TabIndex = 0
        Me.mainlabel.Text = "mainlabel"
        Me.mainlabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fSelectColumn
        '
        Me.AcceptButton = Me.confirmbutton
        Me.AccessibleDescription = "text|1"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.CancelButton = Me.leavebutton
        Me.ClientSize = New System.Drawing.Size(780, 272)
        Me.Controls.Add(Me.mainlabel)
        Me.Controls.Add(Me.fifthradio)
        Me.Controls.Add(Me.fourthradio)
        Me.Controls.Add(Me.thirdradio)
        Me.Controls.Add(Me.secondradio)
        Me.Controls.Add(Me.itemtextbox43)
        Me.Controls.Add(Me.itemtextbox33)
        Me.Controls.Add(Me.itemtextbox23)
        Me.Controls.Add(Me.itemtextbox13)
        Me.Controls.Add(Me.itemtextbox03)
        Me.Controls.Add(Me.itemtextbox42)
        Me.Controls.Add(Me.itemtextbox32)
        Me.Controls.Add(Me.itemtextbox22)
        Me.Controls.Add(Me.itemtextbox12)
        Me.Controls.Add(Me.itemtextbox02)
        Me.Controls.Add(Me.itemtextbox41)
        Me.Controls.Add(Me.itemtextbox31)
        Me.Controls.Add(Me.itemtextbox21)
        Me.Controls.Add(Me.itemtextbox11)
        Me.Controls.Add(Me.itemtextbox01)
        Me.Controls.Add(Me.itemtextbox40)
        Me.Controls.Add(Me.itemtextbox30)
        Me.Controls.Add(Me.itemtextbox20)
        Me.Controls.Add(Me.itemtextbox10)
        Me.Controls.Add(Me.firstradio)
        Me.Controls.Add(Me.itemtextbox00)
        Me.Controls.Add(Me.confirmbutton)
        Me.Controls.Add(Me.leavebutton)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fSelectColumn"
        Me.ShowInTaskbar = False
        Me.SkinIcon = Global.melvafen.My.Resources.Resources.mon_chart
        Me.SkinText = "|2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fSelectColumn"
        CType(Me.itemtextbox00.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox10.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox20.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox30.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox40.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox41.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox31.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox21.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox11.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox01.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox42.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox32.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox22.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox12.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox02.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox43.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox33.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox23.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox13.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemtextbox03.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
