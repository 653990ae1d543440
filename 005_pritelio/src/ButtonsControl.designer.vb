Partial Class ButtonsControl
    Inherits telmevia.SkinUserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.buttonlabel = New System.Windows.Forms.Label
        Me.emptytextbox = New lanradex.MessageTextBox
        Me.buttonflowpanel = New telmevia.SkinFlowPanel
        Me.button1 = New telmevia.SkinButton
        Me.button2 = New telmevia.SkinButton
        Me.button3 = New telmevia.SkinButton
        Me.button210 = New telmevia.SkinButton
        Me.button4 = New telmevia.SkinButton
        Me.button209 = New telmevia.SkinButton
        Me.button5 = New telmevia.SkinButton
        Me.button208 = New telmevia.SkinButton
        Me.button6 = New telmevia.SkinButton
        Me.button207 = New telmevia.SkinButton
        Me.button7 = New telmevia.SkinButton
        Me.button206 = New telmevia.SkinButton
        Me.button8 = New telmevia.SkinButton
        Me.button205 = New telmevia.SkinButton
        Me.button9 = New telmevia.SkinButton
        Me.button204 = New telmevia.SkinButton
        Me.button10 = New telmevia.SkinButton
        Me.button203 = New telmevia.SkinButton
        Me.button11 = New telmevia.SkinButton
        Me.button202 = New telmevia.SkinButton
        Me.button12 = New telmevia.SkinButton
        Me.button201 = New telmevia.SkinButton
        Me.button13 = New telmevia.SkinButton
        Me.button200 = New telmevia.SkinButton
        Me.button14 = New telmevia.SkinButton
        Me.button199 = New telmevia.SkinButton
        Me.button15 = New telmevia.SkinButton
        Me.button198 = New telmevia.SkinButton
        Me.button16 = New telmevia.SkinButton
        Me.button197 = New telmevia.SkinButton
        Me.button17 = New telmevia.SkinButton
        Me.button196 = New telmevia.SkinButton
        Me.button18 = New telmevia.SkinButton
        Me.button195 = New telmevia.SkinButton
        Me.button19 = New telmevia.SkinButton
        Me.button194 = New telmevia.SkinButton
        Me.button20 = New telmevia.SkinButton
        Me.button193 = New telmevia.SkinButton
        Me.button21 = New telmevia.SkinButton
        Me.button192 = New telmevia.SkinButton
        Me.button22 = New telmevia.SkinButton
        Me.button191 = New telmevia.SkinButton
        Me.button23 = New telmevia.SkinButton
        Me.button190 = New telmevia.SkinButton
        Me.button24 = New telmevia.SkinButton
        Me.button189 = New telmevia.SkinButton
        Me.button25 = New telmevia.SkinButton
        Me.button188 = New telmevia.SkinButton
        Me.button26 = New telmevia.SkinButton
        Me.button187 = New telmevia.SkinButton
        Me.button27 = New telmevia.SkinButton
        Me.button186 = New telmevia.SkinButton
        Me.button28 = New telmevia.SkinButton
        Me.button185 = New telmevia.SkinButton
        Me.button29 = New telmevia.SkinButton
        Me.button184 = New telmevia.SkinButton
        Me.button30 = New telmevia.SkinButton
        Me.button183 = New telmevia.SkinButton
        Me.button31 = New telmevia.SkinButton
        Me.button182 = New telmevia.SkinButton
        Me.button32 = New telmevia.SkinButton
        Me.button181 = New telmevia.SkinButton
        Me.button33 = New telmevia.SkinButton
        Me.button180 = New telmevia.SkinButton
        Me.button34 = New telmevia.SkinButton
        Me.button179 = New telmevia.SkinButton
        Me.button35 = New telmevia.SkinButton
        Me.button178 = New telmevia.SkinButton
        Me.button36 = New telmevia.SkinButton
        Me.button177 = New telmevia.SkinButton
        Me.button37 = New telmevia.SkinButton
        Me.button176 = New telmevia.SkinButton
        Me.button38 = New telmevia.SkinButton
        Me.button175 = New telmevia.SkinButton
        Me.button39 = New telmevia.SkinButton
        Me.button174 = New telmevia.SkinButton
        Me.button40 = New telmevia.SkinButton
        Me.button173 = New telmevia.SkinButton
        Me.button41 = New telmevia.SkinButton
        Me.button172 = New telmevia.SkinButton
        Me.button42 = New telmevia.SkinButton
        Me.button171 = New telmevia.SkinButton
        Me.button43 = New telmevia.SkinButton
        Me.button170 = New telmevia.SkinButton
        Me.button44 = New telmevia.SkinButton
        Me.button169 = New telmevia.SkinButton
        Me.button45 = New telmevia.SkinButton
        Me.button168 = New telmevia.SkinButton
        Me.button46 = New telmevia.SkinButton
        Me.button167 = New telmevia.SkinButton
        Me.button47 = New telmevia.SkinButton
        Me.button166 = New telmevia.SkinButton
        Me.button48 = New telmevia.SkinButton
        Me.button165 = New telmevia.SkinButton
        Me.button49 = New telmevia.SkinButton
        Me.button164 = New telmevia.SkinButton
        Me.button50 = New telmevia.SkinButton
        Me.button163 = New telmevia.SkinButton
        Me.button51 = New telmevia.SkinButton
        Me.button162 = New telmevia.SkinButton
        Me.button52 = New telmevia.SkinButton
        Me.button161 = New telmevia.SkinButton
        Me.button53 = New telmevia.SkinButton
        Me.button160 = New telmevia.SkinButton
        Me.button54 = New telmevia.SkinButton
        Me.button159 = New telmevia.SkinButton
        Me.button55 = New telmevia.SkinButton
        Me.button158 = New telmevia.SkinButton
        Me.button56 = New telmevia.SkinButton
        Me.button157 = New telmevia.SkinButton
        Me.button57 = New telmevia.SkinButton
        Me.button156 = New telmevia.SkinButton
        Me.button58 = New telmevia.SkinButton
        Me.button155 = New telmevia.SkinButton
        Me.button59 = New telmevia.SkinButton
        Me.button154 = New telmevia.SkinButton
        Me.button60 = New telmevia.SkinButton
        Me.button153 = New telmevia.SkinButton
        Me.button61 = New telmevia.SkinButton
        Me.button152 = New telmevia.SkinButton
        Me.button62 = New telmevia.SkinButton
        Me.button151 = New telmevia.SkinButton
        Me.button63 = New telmevia.SkinButton
        Me.button150 = New telmevia.SkinButton
        Me.button64 = New telmevia.SkinButton
        Me.button149 = New telmevia.SkinButton
        Me.button65 = New telmevia.SkinButton
        Me.button148 = New telmevia.SkinButton
        Me.button66 = New telmevia.SkinButton
        Me.button147 = New telmevia.SkinButton
        Me.button67 = New telmevia.SkinButton
        Me.button146 = New telmevia.SkinButton
        Me.button68 = New telmevia.SkinButton
        Me.button145 = New telmevia.SkinButton
        Me.button69 = New telmevia.SkinButton
        Me.button144 = New telmevia.SkinButton
        Me.button70 = New telmevia.SkinButton
        Me.button143 = New telmevia.SkinButton
        Me.button71 = New telmevia.SkinButton
        Me.button142 = New telmevia.SkinButton
        Me.button72 = New telmevia.SkinButton
        Me.button141 = New telmevia.SkinButton
        Me.button73 = New telmevia.SkinButton
        Me.button140 = New telmevia.SkinButton
        Me.button74 = New telmevia.SkinButton
        Me.button139 = New telmevia.SkinButton
        Me.button75 = New telmevia.SkinButton
        Me.button138 = New telmevia.SkinButton
        Me.button76 = New telmevia.SkinButton
        Me.button137 = New telmevia.SkinButton
        Me.button77 = New telmevia.SkinButton
        Me.button136 = New telmevia.SkinButton
        Me.button78 = New telmevia.SkinButton
        Me.button135 = New telmevia.SkinButton
        Me.button79 = New telmevia.SkinButton
        Me.button134 = New telmevia.SkinButton
        Me.button80 = New telmevia.SkinButton
        Me.button133 = New telmevia.SkinButton
        Me.button81 = New telmevia.SkinButton
        Me.button132 = New telmevia.SkinButton
        Me.button82 = New telmevia.SkinButton
        Me.button131 = New telmevia.SkinButton
        Me.button83 = New telmevia.SkinButton
        Me.button130 = New telmevia.SkinButton
        Me.button84 = New telmevia.SkinButton
        Me.button129 = New telmevia.SkinButton
        Me.button85 = New telmevia.SkinButton
        Me.button128 = New telmevia.SkinButton
        Me.button86 = New telmevia.SkinButton
        Me.button127 = New telmevia.SkinButton
        Me.button87 = New telmevia.SkinButton
        Me.button126 = New telmevia.SkinButton
        Me.button88 = New telmevia.SkinButton
        Me.button125 = New telmevia.SkinButton
        Me.button89 = New telmevia.SkinButton
        Me.button124 = New telmevia.SkinButton
        Me.button90 = New telmevia.SkinButton
        Me.button123 = New telmevia.SkinButton
        Me.button91 = New telmevia.SkinButton
        Me.button122 = New telmevia.SkinButton
        Me.button92 = New telmevia.SkinButton
        Me.button121 = New telmevia.SkinButton
        Me.button93 = New telmevia.SkinButton
        Me.button120 = New telmevia.SkinButton
        Me.button94 = New telmevia.SkinButton
        Me.button119 = New telmevia.SkinButton
        Me.button95 = New telmevia.SkinButton
        Me.button118 = New telmevia.SkinButton
        Me.button96 = New telmevia.SkinButton
        Me.button117 = New telmevia.SkinButton
        Me.button97 = New telmevia.SkinButton
        Me.button116 = New telmevia.SkinButton
        Me.button98 = New telmevia.SkinButton
        Me.button115 = New telmevia.SkinButton
        Me.button99 = New telmevia.SkinButton
        Me.button114 = New telmevia.SkinButton
        Me.button100 = New telmevia.SkinButton
        Me.button113 = New telmevia.SkinButton
        Me.button101 = New telmevia.SkinButton
        Me.button112 = New telmevia.SkinButton
        Me.button102 = New telmevia.SkinButton
        Me.button111 = New telmevia.SkinButton
        Me.button103 = New telmevia.SkinButton
        Me.button110 = New telmevia.SkinButton
        Me.button104 = New telmevia.SkinButton
        Me.button109 = New telmevia.SkinButton
        Me.button105 = New telmevia.SkinButton
        Me.button108 = New telmevia.SkinButton
        Me.button106 = New telmevia.SkinButton
        Me.button107 = New telmevia.SkinButton
        Me.buttonflowpanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'buttonlabel
        '
        Me.buttonlabel.AutoEllipsis = True
        Me.buttonlabel.Location = New System.Drawing.Point(4, 464)
        Me.buttonlabel.Name = "buttonlabel"
        Me.buttonlabel.Size = New System.Drawing.Size(620, 16)
        Me.buttonlabel.TabIndex = 1
        '
        'emptytextbox
        '
        Me.emptytextbox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.emptytextbox.Location = New System.Drawing.Point(8, 8)
        Me.emptytextbox.Name = "emptytextbox"
        Me.emptytextbox.Size = New System.Drawing.Size(300, 24)
        Me.emptytextbox.Style = lanradex.MessageTextBoxSytleEnum.Notes
        Me.emptytextbox.TabIndex = 2
        Me.emptytextbox.Visible = False
        '
        'buttonflowpanel
        '
        Me.buttonflowpanel.AllowMouseWheel = True
        Me.buttonflowpanel.AutoScrollMargin = New System.Drawing.Size(0, 4)
        Me.buttonflowpanel.Controls.Add(Me.button1)
        Me.buttonflowpanel.Controls.Add(Me.button2)
        Me.buttonflowpanel.Controls.Add(Me.button3)
        Me.buttonflowpanel.Controls.Add(Me.button210)
        Me.buttonflowpanel.Controls.Add(Me.button4)
        Me.buttonflowpanel.Controls.Add(Me.button209)
        Me.buttonflowpanel.Controls.Add(Me.button5)
        Me.buttonflowpanel.Controls.Add(Me.button208)
        Me.buttonflowpanel.Controls.Add(Me.button6)
        Me.buttonflowpanel.Controls.Add(Me.button207)
        Me.buttonflowpanel.Controls.Add(Me.button7)
        Me.buttonflowpanel.Controls.Add(Me.button206)
        Me.buttonflowpanel.Controls.Add(Me.button8)
        Me.buttonflowpanel.Controls.Add(Me.button205)
        Me.buttonflowpanel.Controls.Add(Me.button9)
        Me.buttonflowpanel.Controls.Add(Me.button204)
        Me.buttonflowpanel.Controls.Add(Me.button10)
        Me.buttonflowpanel.Controls.Add(Me.button203)
        Me.buttonflowpanel.Controls.Add(Me.button11)
        Me.buttonflowpanel.Controls.Add(Me.button202)
        Me.buttonflowpanel.Controls.Add(Me.button12)
        Me.buttonflowpanel.Controls.Add(Me.button201)
        Me.buttonflowpanel.Controls.Add(Me.button13)
        Me.buttonflowpanel.Controls.Add(Me.button200)
        Me.buttonflowpanel.Controls.Add(Me.button14)
        Me.buttonflowpanel.Controls.Add(Me.button199)
        Me.buttonflowpanel.Controls.Add(Me.button15)
        Me.buttonflowpanel.Controls.Add(Me.button198)
        Me.buttonflowpanel.Controls.Add(Me.button16)
        Me.buttonflowpanel.Controls.Add(Me.button197)
        Me.buttonflowpanel.Controls.Add(Me.button17)
        Me.buttonflowpanel.Controls.Add(Me.button196)
        Me.buttonflowpanel.Controls.Add(Me.button18)
        Me.buttonflowpanel.Controls.Add(Me.button195)
        Me.buttonflowpanel.Controls.Add(Me.button19)
        Me.buttonflowpanel.Controls.Add(Me.button194)
        Me.buttonflowpanel.Controls.Add(Me.button20)
        Me.buttonflowpanel.Controls.Add(Me.button193)
        Me.buttonflowpanel.Controls.Add(Me.button21)
        Me.buttonflowpanel.Controls.Add(Me.button192)
        Me.buttonflowpanel.Controls.Add(Me.button22)
        Me.buttonflowpanel.Controls.Add(Me.button191)
        Me.buttonflowpanel.Controls.Add(Me.button23)
        Me.buttonflowpanel.Controls.Add(Me.button190)
        Me.buttonflowpanel.Controls.Add(Me.button24)
        Me.buttonflowpanel.Controls.Add(Me.button189)
        Me.buttonflowpanel.Controls.Add(Me.button25)
        Me.buttonflowpanel.Controls.Add(Me.button188)
        Me.buttonflowpanel.Controls.Add(Me.button26)
        Me.buttonflowpanel.Controls.Add(Me.button187)
        Me.buttonflowpanel.Controls.Add(Me.button27)
        Me.buttonflowpanel.Controls.Add(Me.button186)
        Me.buttonflowpanel.Controls.Add(Me.button28)
        Me.buttonflowpanel.Controls.Add(Me.button185)
        Me.buttonflowpanel.Controls.Add(Me.button29)
        Me.buttonflowpanel.Controls.Add(Me.button184)
        Me.buttonflowpanel.Controls.Add(Me.button30)
        Me.buttonflowpanel.Controls.Add(Me.button183)
        Me.buttonflowpanel.Controls.Add(Me.button31)
        Me.buttonflowpanel.Controls.Add(Me.button182)
        Me.buttonflowpanel.Controls.Add(Me.button32)
        Me.buttonflowpanel.Controls.Add(Me.button181)
        Me.buttonflowpanel.Controls.Add(Me.button33)
        Me.buttonflowpanel.Controls.Add(Me.button180)
        Me.buttonflowpanel.Controls.Add(Me.button34)
        Me.buttonflowpanel.Controls.Add(Me.button179)
        Me.buttonflowpanel.Controls.Add(Me.button35)
        Me.buttonflowpanel.Controls.Add(Me.button178)
        Me.buttonflowpanel.Controls.Add(Me.button36)
        Me.buttonflowpanel.Controls.Add(Me.button177)
        Me.buttonflowpanel.Controls.Add(Me.button37)
        Me.buttonflowpanel.Controls.Add(Me.button176)
        Me.buttonflowpanel.Controls.Add(Me.button38)
        Me.buttonflowpanel.Controls.Add(Me.button175)
        Me.buttonflowpanel.Controls.Add(Me.button39)
        Me.buttonflowpanel.Controls.Add(Me.button174)
        Me.buttonflowpanel.Controls.Add(Me.button40)
        Me.buttonflowpanel.Controls.Add(Me.button173)
        Me.buttonflowpanel.Controls.Add(Me.button41)
        Me.buttonflowpanel.Controls.Add(Me.button172)
        Me.buttonflowpanel.Controls.Add(Me.button42)
        Me.buttonflowpanel.Controls.Add(Me.button171)
        Me.buttonflowpanel.Controls.Add(Me.button43)
        Me.buttonflowpanel.Controls.Add(Me.button170)
        Me.buttonflowpanel.Controls.Add(Me.button44)
        Me.buttonflowpanel.Controls.Add(Me.button169)
        Me.buttonflowpanel.Controls.Add(Me.button45)
        Me.buttonflowpanel.Controls.Add(Me.button168)
        Me.buttonflowpanel.Controls.Add(Me.button46)
        Me.buttonflowpanel.Controls.Add(Me.button167)
        Me.buttonflowpanel.Controls.Add(Me.button47)
        Me.buttonflowpanel.Controls.Add(Me.button166)
        Me.buttonflowpanel.Controls.Add(Me.button48)
        Me.buttonflowpanel.Controls.Add(Me.button165)
        Me.buttonflowpanel.Controls.Add(Me.button49)
        Me.buttonflowpanel.Controls.Add(Me.button164)
        Me.buttonflowpanel.Controls.Add(Me.button50)
        Me.buttonflowpanel.Controls.Add(Me.button163)
        Me.buttonflowpanel.Controls.Add(Me.button51)
        Me.buttonflowpanel.Controls.Add(Me.button162)
        Me.buttonflowpanel.Controls.Add(Me.button52)
        Me.buttonflowpanel.Controls.Add(Me.button161)
        Me.buttonflowpanel.Controls.Add(Me.button53)
        Me.buttonflowpanel.Controls.Add(Me.button160)
        Me.buttonflowpanel.Controls.Add(Me.button54)
        Me.buttonflowpanel.Controls.Add(Me.button159)
        Me.buttonflowpanel.Controls.Add(Me.button55)
        Me.buttonflowpanel.Controls.Add(Me.button158)
        Me.buttonflowpanel.Controls.Add(Me.button56)
        Me.buttonflowpanel.Controls.Add(Me.button157)
        Me.buttonflowpanel.Controls.Add(Me.button57)
        Me.buttonflowpanel.Controls.Add(Me.button156)
        Me.buttonflowpanel.Controls.Add(Me.button58)
        Me.buttonflowpanel.Controls.Add(Me.button155)
        Me.buttonflowpanel.Controls.Add(Me.button59)
        Me.buttonflowpanel.Controls.Add(Me.button154)
        Me.buttonflowpanel.Controls.Add(Me.button60)
        Me.buttonflowpanel.Controls.Add(Me.button153)
        Me.buttonflowpanel.Controls.Add(Me.button61)
        Me.buttonflowpanel.Controls.Add(Me.button152)
        Me.buttonflowpanel.Controls.Add(Me.button62)
        Me.buttonflowpanel.Controls.Add(Me.button151)
        Me.buttonflowpanel.Controls.Add(Me.button63)
        Me.buttonflowpanel.Controls.Add(Me.button150)
        Me.buttonflowpanel.Controls.Add(Me.button64)
        Me.buttonflowpanel.Controls.Add(Me.button149)
        Me.buttonflowpanel.Controls.Add(Me.button65)
        Me.buttonflowpanel.Controls.Add(Me.button148)
        Me.buttonflowpanel.Controls.Add(Me.button66)
        Me.buttonflowpanel.Controls.Add(Me.button147)
        Me.buttonflowpanel.Controls.Add(Me.button67)
        Me.buttonflowpanel.Controls.Add(Me.button146)
        Me.buttonflowpanel.Controls.Add(Me.button68)
        Me.buttonflowpanel.Controls.Add(Me.button145)
        Me.buttonflowpanel.Controls.Add(Me.button69)
        Me.buttonflowpanel.Controls.Add(Me.button144)
        Me.buttonflowpanel.Controls.Add(Me.button70)
        Me.buttonflowpanel.Controls.Add(Me.button143)
        Me.buttonflowpanel.Controls.Add(Me.button71)
        Me.buttonflowpanel.Controls.Add(Me.button142)
        Me.buttonflowpanel.Controls.Add(Me.button72)
        Me.buttonflowpanel.Controls.Add(Me.button141)
        Me.buttonflowpanel.Controls.Add(Me.button73)
        Me.buttonflowpanel.Controls.Add(Me.button140)
        Me.buttonflowpanel.Controls.Add(Me.button74)
        Me.buttonflowpanel.Controls.Add(Me.button139)
        Me.buttonflowpanel.Controls.Add(Me.button75)
        Me.buttonflowpanel.Controls.Add(Me.button138)
        Me.buttonflowpanel.Controls.Add(Me.button76)
        Me.buttonflowpanel.Controls.Add(Me.button137)
        Me.buttonflowpanel.Controls.Add(Me.button77)
        Me.buttonflowpanel.Controls.Add(Me.button136)
        Me.buttonflowpanel.Controls.Add(Me.button78)
        Me.buttonflowpanel.Controls.Add(Me.button135)
        Me.buttonflowpanel.Controls.Add(Me.button79)
        Me.buttonflowpanel.Controls.Add(Me.button134)
        Me.buttonflowpanel.Controls.Add(Me.button80)
        Me.buttonflowpanel.Controls.Add(Me.button133)
        Me.buttonflowpanel.Controls.Add(Me.button81)
        Me.buttonflowpanel.Controls.Add(Me.button132)
        Me.buttonflowpanel.Controls.Add(Me.button82)
        Me.buttonflowpanel.Controls.Add(Me.button131)
        Me.buttonflowpanel.Controls.Add(Me.button83)
        Me.buttonflowpanel.Controls.Add(Me.button130)
        Me.buttonflowpanel.Controls.Add(Me.button84)
        Me.buttonflowpanel.Controls.Add(Me.button129)
        Me.buttonflowpanel.Controls.Add(Me.button85)
        Me.buttonflowpanel.Controls.Add(Me.button128)
        Me.buttonflowpanel.Controls.Add(Me.button86)
        Me.buttonflowpanel.Controls.Add(Me.button127)
        Me.buttonflowpanel.Controls.Add(Me.button87)
        Me.buttonflowpanel.Controls.Add(Me.button126)
        Me.buttonflowpanel.Controls.Add(Me.button88)
        Me.buttonflowpanel.Controls.Add(Me.button125)
        Me.buttonflowpanel.Controls.Add(Me.button89)
        Me.buttonflowpanel.Controls.Add(Me.button124)
        Me.buttonflowpanel.Controls.Add(Me.button90)
        Me.buttonflowpanel.Controls.Add(Me.button123)
        Me.buttonflowpanel.Controls.Add(Me.button91)
        Me.buttonflowpanel.Controls.Add(Me.button122)
        Me.buttonflowpanel.Controls.Add(Me.button92)
        Me.buttonflowpanel.Controls.Add(Me.button121)
        Me.buttonflowpanel.Controls.Add(Me.button93)
        Me.buttonflowpanel.Controls.Add(Me.button120)
        Me.buttonflowpanel.Controls.Add(Me.button94)
        Me.buttonflowpanel.Controls.Add(Me.button119)
        Me.buttonflowpanel.Controls.Add(Me.button95)
        Me.buttonflowpanel.Controls.Add(Me.button118)
        Me.buttonflowpanel.Controls.Add(Me.button96)
        Me.buttonflowpanel.Controls.Add(Me.button117)
        Me.buttonflowpanel.Controls.Add(Me.button97)
        Me.buttonflowpanel.Controls.Add(Me.button116)
        Me.buttonflowpanel.Controls.Add(Me.button98)
        Me.buttonflowpanel.Controls.Add(Me.button115)
        Me.buttonflowpanel.Controls.Add(Me.button99)
        Me.buttonflowpanel.Controls.Add(Me.button114)
        Me.buttonflowpanel.Controls.Add(Me.button100)
        Me.buttonflowpanel.Controls.Add(Me.button113)
        Me.buttonflowpanel.Controls.Add(Me.button101)
        Me.buttonflowpanel.Controls.Add(Me.button112)
        Me.buttonflowpanel.Controls.Add(Me.button102)
        Me.buttonflowpanel.Controls.Add(Me.button111)
        Me.buttonflowpanel.Controls.Add(Me.button103)
        Me.buttonflowpanel.Controls.Add(Me.button110)
        Me.buttonflowpanel.Controls.Add(Me.button104)
        Me.buttonflowpanel.Controls.Add(Me.button109)
        Me.buttonflowpanel.Controls.Add(Me.button105)
        Me.buttonflowpanel.Controls.Add(Me.button108)
        Me.buttonflowpanel.Controls.Add(Me.button106)
        Me.buttonflowpanel.Controls.Add(Me.button107)
        Me.buttonflowpanel.ExcludeHidden = True
        Me.buttonflowpanel.FlowMargin = New System.Drawing.Size(8, 8)
        Me.buttonflowpanel.FlowPadding = New System.Drawing.Size(4, 4)
        Me.buttonflowpanel.Location = New System.Drawing.Point(0, 0)
        Me.buttonflowpanel.Name = "buttonflowpanel"
        Me.buttonflowpanel.Size = New System.Drawing.Size(628, 456)
        Me.buttonflowpanel.TabIndex = 0
        '
        'button1
        '
        Me.button1.AllowDoubleClick = False
        Me.button1.AllowEllipsis = False
        Me.button1.AllowRightClick = False
        Me.button1.AllowRightRepeat = False
        Me.button1.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button1.Checked = False
        Me.button1.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button1.DisabledImage = Nothing
        Me.button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button1.HoverImage = Nothing
        Me.button1.ImageOff = Nothing
        Me.button1.Index = 0
        Me.button1.Location = New System.Drawing.Point(8, 8)
        Me.button1.Name = "button1"
        Me.button1.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button1.Size = New System.Drawing.Size(32, 24)
        Me.button1.TabIndex = 0
        Me.button1.Text = "1"
        Me.button1.UseVisualStyleBackColor = False
        Me.button1.Visible = False
        '
        'button2
        '
        Me.button2.AllowDoubleClick = False
        Me.button2.AllowEllipsis = False
        Me.button2.AllowRightClick = False
        Me.button2.AllowRightRepeat = False
        Me.button2.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button2.Checked = False
        Me.button2.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button2.DisabledImage = Nothing
        Me.button2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button2.HoverImage = Nothing
        Me.button2.ImageOff = Nothing
        Me.button2.Index = 0
        Me.button2.Location = New System.Drawing.Point(48, 8)
        Me.button2.Name = "button2"
        Me.button2.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button2.Size = New System.Drawing.Size(32, 24)
        Me.button2.TabIndex = 1
        Me.button2.Text = "1"
        Me.button2.UseVisualStyleBackColor = False
        Me.button2.Visible = False
        '
        'button3
        '
        Me.button3.AllowDoubleClick = False
        Me.button3.AllowEllipsis = False
        Me.button3.AllowRightClick = False
        Me.button3.AllowRightRepeat = False
        Me.button3.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button3.Checked = False
        Me.button3.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button3.DisabledImage = Nothing
        Me.button3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button3.HoverImage = Nothing
        Me.button3.ImageOff = Nothing
        Me.button3.Index = 0
        Me.button3.Location = New System.Drawing.Point(88, 8)
        Me.button3.Name = "button3"
        Me.button3.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button3.Size = New System.Drawing.Size(32, 24)
        Me.button3.TabIndex = 2
        Me.button3.Text = "1"
        Me.button3.UseVisualStyleBackColor = False
        Me.button3.Visible = False
        '
        'button210
        '
        Me.button210.AllowDoubleClick = False
        Me.button210.AllowEllipsis = False
        Me.button210.AllowRightClick = False
        Me.button210.AllowRightRepeat = False
        Me.button210.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button210.Checked = False
        Me.button210.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button210.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button210.DisabledImage = Nothing
        Me.button210.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button210.HoverImage = Nothing
        Me.button210.ImageOff = Nothing
        Me.button210.Index = 0
        Me.button210.Location = New System.Drawing.Point(568, 424)
        Me.button210.Name = "button210"
        Me.button210.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button210.Size = New System.Drawing.Size(32, 24)
        Me.button210.TabIndex = 209
        Me.button210.Text = "1"
        Me.button210.UseVisualStyleBackColor = False
        Me.button210.Visible = False
        '
        'button4
        '
        Me.button4.AllowDoubleClick = False
        Me.button4.AllowEllipsis = False
        Me.button4.AllowRightClick = False
        Me.button4.AllowRightRepeat = False
        Me.button4.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button4.Checked = False
        Me.button4.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button4.DisabledImage = Nothing
        Me.button4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button4.HoverImage = Nothing
        Me.button4.ImageOff = Nothing
        Me.button4.Index = 0
        Me.button4.Location = New System.Drawing.Point(128, 8)
        Me.button4.Name = "button4"
        Me.button4.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button4.Size = New System.Drawing.Size(32, 24)
        Me.button4.TabIndex = 3
        Me.button4.Text = "1"
        Me.button4.UseVisualStyleBackColor = False
        Me.button4.Visible = False
        '
        'button209
        '
        Me.button209.AllowDoubleClick = False
        Me.button209.AllowEllipsis = False
        Me.button209.AllowRightClick = False
        Me.button209.AllowRightRepeat = False
        Me.button209.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button209.Checked = False
        Me.button209.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button209.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button209.DisabledImage = Nothing
        Me.button209.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button209.HoverImage = Nothing
        Me.button209.ImageOff = Nothing
        Me.button209.Index = 0
        Me.button209.Location = New System.Drawing.Point(528, 424)
        Me.button209.Name = "button209"
        Me.button209.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button209.Size = New System.Drawing.Size(32, 24)
        Me.button209.TabIndex = 208
        Me.button209.Text = "1"
        Me.button209.UseVisualStyleBackColor = False
        Me.button209.Visible = False
        '
        'button5
        '
        Me.button5.AllowDoubleClick = False
        Me.button5.AllowEllipsis = False
        Me.button5.AllowRightClick = False
        Me.button5.AllowRightRepeat = False
        Me.button5.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button5.Checked = False
        Me.button5.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button5.DisabledImage = Nothing
        Me.button5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button5.HoverImage = Nothing
        Me.button5.ImageOff = Nothing
        Me.button5.Index = 0
        Me.button5.Location = New System.Drawing.Point(168, 8)
        Me.button5.Name = "button5"
        Me.button5.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button5.Size = New System.Drawing.Size(32, 24)
        Me.button5.TabIndex = 4
        Me.button5.Text = "1"
        Me.button5.UseVisualStyleBackColor = False
        Me.button5.Visible = False
        '
        'button208
        '
        Me.button208.AllowDoubleClick = False
        Me.button208.AllowEllipsis = False
        Me.button208.AllowRightClick = False
        Me.button208.AllowRightRepeat = False
        Me.button208.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button208.Checked = False
        Me.button208.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button208.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button208.DisabledImage = Nothing
        Me.button208.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button208.HoverImage = Nothing
        Me.button208.ImageOff = Nothing
        Me.button208.Index = 0
        Me.button208.Location = New System.Drawing.Point(488, 424)
        Me.button208.Name = "button208"
        Me.button208.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button208.Size = New System.Drawing.Size(32, 24)
        Me.button208.TabIndex = 207
        Me.button208.Text = "1"
        Me.button208.UseVisualStyleBackColor = False
        Me.button208.Visible = False
        '
        'button6
        '
        Me.button6.AllowDoubleClick = False
        Me.button6.AllowEllipsis = False
        Me.button6.AllowRightClick = False
        Me.button6.AllowRightRepeat = False
        Me.button6.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button6.Checked = False
        Me.button6.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button6.DisabledImage = Nothing
        Me.button6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button6.HoverImage = Nothing
        Me.button6.ImageOff = Nothing
        Me.button6.Index = 0
        Me.button6.Location = New System.Drawing.Point(208, 8)
        Me.button6.Name = "button6"
        Me.button6.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button6.Size = New System.Drawing.Size(32, 24)
        Me.button6.TabIndex = 5
        Me.button6.Text = "1"
        Me.button6.UseVisualStyleBackColor = False
        Me.button6.Visible = False
        '
        'button207
        '
        Me.button207.AllowDoubleClick = False
        Me.button207.AllowEllipsis = False
        Me.button207.AllowRightClick = False
        Me.button207.AllowRightRepeat = False
        Me.button207.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button207.Checked = False
        Me.button207.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button207.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button207.DisabledImage = Nothing
        Me.button207.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button207.HoverImage = Nothing
        Me.button207.ImageOff = Nothing
        Me.button207.Index = 0
        Me.button207.Location = New System.Drawing.Point(448, 424)
        Me.button207.Name = "button207"
        Me.button207.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button207.Size = New System.Drawing.Size(32, 24)
        Me.button207.TabIndex = 206
        Me.button207.Text = "1"
        Me.button207.UseVisualStyleBackColor = False
        Me.button207.Visible = False
        '
        'button7
        '
        Me.button7.AllowDoubleClick = False
        Me.button7.AllowEllipsis = False
        Me.button7.AllowRightClick = False
        Me.button7.AllowRightRepeat = False
        Me.button7.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button7.Checked = False
        Me.button7.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button7.DisabledImage = Nothing
        Me.button7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button7.HoverImage = Nothing
        Me.button7.ImageOff = Nothing
        Me.button7.Index = 0
        Me.button7.Location = New System.Drawing.Point(248, 8)
        Me.button7.Name = "button7"
        Me.button7.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button7.Size = New System.Drawing.Size(32, 24)
        Me.button7.TabIndex = 6
        Me.button7.Text = "1"
        Me.button7.UseVisualStyleBackColor = False
        Me.button7.Visible = False
        '
        'button206
        '
        Me.button206.AllowDoubleClick = False
        Me.button206.AllowEllipsis = False
        Me.button206.AllowRightClick = False
        Me.button206.AllowRightRepeat = False
        Me.button206.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button206.Checked = False
        Me.button206.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button206.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button206.DisabledImage = Nothing
        Me.button206.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button206.HoverImage = Nothing
        Me.button206.ImageOff = Nothing
        Me.button206.Index = 0
        Me.button206.Location = New System.Drawing.Point(408, 424)
        Me.button206.Name = "button206"
        Me.button206.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button206.Size = New System.Drawing.Size(32, 24)
        Me.button206.TabIndex = 205
        Me.button206.Text = "1"
        Me.button206.UseVisualStyleBackColor = False
        Me.button206.Visible = False
        '
        'button8
        '
        Me.button8.AllowDoubleClick = False
        Me.button8.AllowEllipsis = False
        Me.button8.AllowRightClick = False
        Me.button8.AllowRightRepeat = False
        Me.button8.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button8.Checked = False
        Me.button8.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button8.DisabledImage = Nothing
        Me.button8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button8.HoverImage = Nothing
        Me.button8.ImageOff = Nothing
        Me.button8.Index = 0
        Me.button8.Location = New System.Drawing.Point(288, 8)
        Me.button8.Name = "button8"
        Me.button8.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button8.Size = New System.Drawing.Size(32, 24)
        Me.button8.TabIndex = 7
        Me.button8.Text = "1"
        Me.button8.UseVisualStyleBackColor = False
        Me.button8.Visible = False
        '
        'button205
        '
        Me.button205.AllowDoubleClick = False
        Me.button205.AllowEllipsis = False
        Me.button205.AllowRightClick = False
        Me.button205.AllowRightRepeat = False
        Me.button205.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button205.Checked = False
        Me.button205.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button205.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button205.DisabledImage = Nothing
        Me.button205.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button205.HoverImage = Nothing
        Me.button205.ImageOff = Nothing
        Me.button205.Index = 0
        Me.button205.Location = New System.Drawing.Point(368, 424)
        Me.button205.Name = "button205"
        Me.button205.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button205.Size = New System.Drawing.Size(32, 24)
        Me.button205.TabIndex = 204
        Me.button205.Text = "1"
        Me.button205.UseVisualStyleBackColor = False
        Me.button205.Visible = False
        '
        'button9
        '
        Me.button9.AllowDoubleClick = False
        Me.button9.AllowEllipsis = False
        Me.button9.AllowRightClick = False
        Me.button9.AllowRightRepeat = False
        Me.button9.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button9.Checked = False
        Me.button9.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button9.DisabledImage = Nothing
        Me.button9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button9.HoverImage = Nothing
        Me.button9.ImageOff = Nothing
        Me.button9.Index = 0
        Me.button9.Location = New System.Drawing.Point(328, 8)
        Me.button9.Name = "button9"
        Me.button9.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button9.Size = New System.Drawing.Size(32, 24)
        Me.button9.TabIndex = 8
        Me.button9.Text = "1"
        Me.button9.UseVisualStyleBackColor = False
        Me.button9.Visible = False
        '
        'button204
        '
        Me.button204.AllowDoubleClick = False
        Me.button204.AllowEllipsis = False
        Me.button204.AllowRightClick = False
        Me.button204.AllowRightRepeat = False
        Me.button204.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button204.Checked = False
        Me.button204.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button204.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button204.DisabledImage = Nothing
        Me.button204.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button204.HoverImage = Nothing
        Me.button204.ImageOff = Nothing
        Me.button204.Index = 0
        Me.button204.Location = New System.Drawing.Point(328, 424)
        Me.button204.Name = "button204"
        Me.button204.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button204.Size = New System.Drawing.Size(32, 24)
        Me.button204.TabIndex = 203
        Me.button204.Text = "1"
        Me.button204.UseVisualStyleBackColor = False
        Me.button204.Visible = False
        '
        'button10
        '
        Me.button10.AllowDoubleClick = False
        Me.button10.AllowEllipsis = False
        Me.button10.AllowRightClick = False
        Me.button10.AllowRightRepeat = False
        Me.button10.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button10.Checked = False
        Me.button10.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button10.DisabledImage = Nothing
        Me.button10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button10.HoverImage = Nothing
        Me.button10.ImageOff = Nothing
        Me.button10.Index = 0
        Me.button10.Location = New System.Drawing.Point(368, 8)
        Me.button10.Name = "button10"
        Me.button10.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button10.Size = New System.Drawing.Size(32, 24)
        Me.button10.TabIndex = 9
        Me.button10.Text = "1"
        Me.button10.UseVisualStyleBackColor = False
        Me.button10.Visible = False
        '
        'button203
        '
        Me.button203.AllowDoubleClick = False
        Me.button203.AllowEllipsis = False
        Me.button203.AllowRightClick = False
        Me.button203.AllowRightRepeat = False
        Me.button203.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button203.Checked = False
        Me.button203.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button203.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button203.DisabledImage = Nothing
        Me.button203.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button203.HoverImage = Nothing
        Me.button203.ImageOff = Nothing
        Me.button203.Index = 0
        Me.button203.Location = New System.Drawing.Point(288, 424)
        Me.button203.Name = "button203"
        Me.button203.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button203.Size = New System.Drawing.Size(32, 24)
        Me.button203.TabIndex = 202
        Me.button203.Text = "1"
        Me.button203.UseVisualStyleBackColor = False
        Me.button203.Visible = False
        '
        'button11
        '
        Me.button11.AllowDoubleClick = False
        Me.button11.AllowEllipsis = False
        Me.button11.AllowRightClick = False
        Me.button11.AllowRightRepeat = False
        Me.button11.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button11.Checked = False
        Me.button11.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button11.DisabledImage = Nothing
        Me.button11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button11.HoverImage = Nothing
        Me.button11.ImageOff = Nothing
        Me.button11.Index = 0
        Me.button11.Location = New System.Drawing.Point(408, 8)
        Me.button11.Name = "button11"
        Me.button11.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button11.Size = New System.Drawing.Size(32, 24)
        Me.button11.TabIndex = 10
        Me.button11.Text = "1"
        Me.button11.UseVisualStyleBackColor = False
        Me.button11.Visible = False
        '
        'button202
        '
        Me.button202.AllowDoubleClick = False
        Me.button202.AllowEllipsis = False
        Me.button202.AllowRightClick = False
        Me.button202.AllowRightRepeat = False
        Me.button202.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button202.Checked = False
        Me.button202.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button202.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button202.DisabledImage = Nothing
        Me.button202.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button202.HoverImage = Nothing
        Me.button202.ImageOff = Nothing
        Me.button202.Index = 0
        Me.button202.Location = New System.Drawing.Point(248, 424)
        Me.button202.Name = "button202"
        Me.button202.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button202.Size = New System.Drawing.Size(32, 24)
        Me.button202.TabIndex = 201
        Me.button202.Text = "1"
        Me.button202.UseVisualStyleBackColor = False
        Me.button202.Visible = False
        '
        'button12
        '
        Me.button12.AllowDoubleClick = False
        Me.button12.AllowEllipsis = False
        Me.button12.AllowRightClick = False
        Me.button12.AllowRightRepeat = False
        Me.button12.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button12.Checked = False
        Me.button12.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button12.DisabledImage = Nothing
        Me.button12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button12.HoverImage = Nothing
        Me.button12.ImageOff = Nothing
        Me.button12.Index = 0
        Me.button12.Location = New System.Drawing.Point(448, 8)
        Me.button12.Name = "button12"
        Me.button12.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button12.Size = New System.Drawing.Size(32, 24)
        Me.button12.TabIndex = 11
        Me.button12.Text = "1"
        Me.button12.UseVisualStyleBackColor = False
        Me.button12.Visible = False
        '
        'button201
        '
        Me.button201.AllowDoubleClick = False
        Me.button201.AllowEllipsis = False
        Me.button201.AllowRightClick = False
        Me.button201.AllowRightRepeat = False
        Me.button201.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button201.Checked = False
        Me.button201.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button201.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button201.DisabledImage = Nothing
        Me.button201.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button201.HoverImage = Nothing
        Me.button201.ImageOff = Nothing
        Me.button201.Index = 0
        Me.button201.Location = New System.Drawing.Point(208, 424)
        Me.button201.Name = "button201"
        Me.button201.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button201.Size = New System.Drawing.Size(32, 24)
        Me.button201.TabIndex = 200
        Me.button201.Text = "1"
        Me.button201.UseVisualStyleBackColor = False
        Me.button201.Visible = False
        '
        'button13
        '
        Me.button13.AllowDoubleClick = False
        Me.button13.AllowEllipsis = False
        Me.button13.AllowRightClick = False
        Me.button13.AllowRightRepeat = False
        Me.button13.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button13.Checked = False
        Me.button13.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button13.DisabledImage = Nothing
        Me.button13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button13.HoverImage = Nothing
        Me.button13.ImageOff = Nothing
        Me.button13.Index = 0
        Me.button13.Location = New System.Drawing.Point(488, 8)
        Me.button13.Name = "button13"
        Me.button13.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button13.Size = New System.Drawing.Size(32, 24)
        Me.button13.TabIndex = 12
        Me.button13.Text = "1"
        Me.button13.UseVisualStyleBackColor = False
        Me.button13.Visible = False
        '
        'button200
        '
        Me.button200.AllowDoubleClick = False
        Me.button200.AllowEllipsis = False
        Me.button200.AllowRightClick = False
        Me.button200.AllowRightRepeat = False
        Me.button200.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button200.Checked = False
        Me.button200.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button200.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button200.DisabledImage = Nothing
        Me.button200.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button200.HoverImage = Nothing
        Me.button200.ImageOff = Nothing
        Me.button200.Index = 0
        Me.button200.Location = New System.Drawing.Point(168, 424)
        Me.button200.Name = "button200"
        Me.button200.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button200.Size = New System.Drawing.Size(32, 24)
        Me.button200.TabIndex = 199
        Me.button200.Text = "1"
        Me.button200.UseVisualStyleBackColor = False
        Me.button200.Visible = False
        '
        'button14
        '
        Me.button14.AllowDoubleClick = False
        Me.button14.AllowEllipsis = False
        Me.button14.AllowRightClick = False
        Me.button14.AllowRightRepeat = False
        Me.button14.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button14.Checked = False
        Me.button14.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button14.DisabledImage = Nothing
        Me.button14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button14.HoverImage = Nothing
        Me.button14.ImageOff = Nothing
        Me.button14.Index = 0
        Me.button14.Location = New System.Drawing.Point(528, 8)
        Me.button14.Name = "button14"
        Me.button14.PixelAlign = telmevia.PixelAlignedButton.None
        Me.button14.Size = New System.Drawing.Size(32, 24)
        Me.button14.TabIndex = 13
        Me.button14.Text = "1"
        Me.button14.UseVisualStyleBackColor = False
        Me.button14.Visible = False
        '
        'button199
        '
        Me.button199.AllowDoubleClick = False
        Me.button199.AllowEllipsis = False
        Me.button199.AllowRightClick = False
        Me.button199.AllowRightRepeat = False
        Me.button199.CheckBoxStyle = telmevia.SkinButtonCheckBoxStyleEnum.None
        Me.button199.Checked = False
        Me.button199.CheckStatus = telmevia.SkinButtonCheckStatusEnum.Unchecked
        Me.button199.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button199.DisabledImage = Nothing
        Me.button199.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.button199.HoverImage = Nothing
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
