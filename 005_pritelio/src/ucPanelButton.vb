' A flat button that draws a one-pixel border from four labels around a centred image box, and
' recolours that border to look flat, raised on hover or pressed. Mouse events from the image box
' drive these effects and are passed on as the control's own events. The control works in one of
' three modes: a plain button raising Click, a two-state check button (CheckBoxStyle, optionally
' OptionStyle), or a three-state button (CheckBoxStyleEx) where a left click sets CheckedEx to 1
' and a right click sets it to -1. The shown image is chosen from Image, ImageEx and DisabledImage
' by the property setters, updateimageex and the enabled-change handler. Text is not stored and
' only becomes a tooltip.
<System.ComponentModel.DefaultEvent("Click")> Partial Public Class ucPanelButton

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Divisor for the image box size relative to the control: 1 fills the control, 2 gives half
    ''' the width and height, and values between 0 and 1 make the box larger than the control.
    ''' </summary>
    Private imageratioproperty As Single = 1
    ''' <summary>
    ''' The light colour goes on the top and left edges for the raised look, and the dark colour on
    ''' the bottom and right edges; when pressed, all four edges are dark.
    ''' </summary>
    Private Lightcolor As Color = Color.FromArgb(180, 180, 180)
    Private Darkcolor As Color = Color.FromArgb(35, 35, 35)

#Region " Events "

    Public Event Click(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event CheckedChanged(ByVal sender As Object)

#End Region

#Region " Properties "

    Public Property ImageRatio() As Single
        Get
            Return imageratioproperty
        End Get
        Set(ByVal Value As Single)
            imageratioproperty = Value
            updatelayout()
        End Set
    End Property


    ' holds the last mouse button used to check or uncheck button
    ' last mouse button used for checkboxstyleex
    Private lastmousedown As Windows.Forms.MouseButtons

    Private checkboxstyleproperty As Boolean
    Private checkedproperty As Boolean
    Private checkboxstyleexproperty As Boolean
    ''' <summary>
    ''' 0 is unchecked and drawn flat or raised; 1 (left click) and -1 (right click) are both drawn
    ''' pressed, but -1 shows ImageEx instead of Image.
    ''' </summary>
    Private checkedexproperty As Integer ' can be -1, 0, 1
    Private imageproperty As Image
    Private imageexproperty As Image
    Private disabledimageproperty As Image
    ''' <summary>
    ''' Whether the pointer is over the image box; this decides between the raised and flat border
    ''' when a button is unchecked.
    ''' </summary>
    Private hoverstate As Boolean
    Private optionstyleproperty As Boolean
    Private imageextendedproperty As Image

    ' designer properties


    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            MyBase.BackColor = Value
            ' The image box gets the same colour so the margin around the image matches; the
            ' border labels pick up MyBase.BackColor only when effectflatten runs.
            Me.IcImageBox1.BackColor = Value
        End Set
    End Property
    Public Property Image() As Image
        Get
            Return imageproperty
        End Get
        Set(ByVal Value As Image)
            imageproperty = Value
            If Me.Enabled Then
                ' While CheckedEx is -1 the box shows ImageEx, so a new Image is stored but not
                ' shown until the state changes.
                If Me.checkedexproperty <> -1 Then Me.IcImageBox1.Image = Value
            Else
                ' don't set if the disabled image will take over
                If disabledimageproperty Is Nothing AndAlso Me.checkedexproperty <> -1 Then
                    Me.IcImageBox1.Image = Value
                End If
            End If
            
        End Set
    End Property
    Public Property ImageEx() As Image
        Get
            Return imageexproperty
        End Get
        Set(ByVal Value As Image)
            imageexproperty = Value
            If Me.Enabled Then
                If Me.checkedexproperty = -1 Then
                    Me.IcImageBox1.Image = Value
                End If
            Else
                ' don't set if the disabled image will take over
                If disabledimageproperty Is Nothing Then
                    If Me.checkedexproperty = -1 Then
                        Me.IcImageBox1.Image = Value
                    End If
                End If
            End If

        End Set
    End Property
    Public Property DisabledImage() As Image
        Get
            Return disabledimageproperty
        End Get
        Set(ByVal Value As Image)
            disabledimageproperty = Value
            ' Clearing DisabledImage while disabled leaves whatever image is currently shown.
            If Me.Enabled = False And Not Value Is Nothing Then
                Me.IcImageBox1.Image = Value
            End If
        End Set
    End Property
    Public Property Checked() As Boolean
        Get
            Return checkedproperty
        End Get
        Set(ByVal Value As Boolean)
            ' Setting the same value returns early, so CheckedChanged fires only on a real change;
            ' checkedcore also redraws the border.
            If Value = checkedproperty Then Exit Property
            checkedcore(Value)
            RaiseEvent CheckedChanged(Me)
        End Set
    End Property
    Public Property CheckedEx() As Integer
        Get
            Return checkedexproperty
        End Get
        Set(ByVal Value As Integer)
            ' checkedexcore stores any Integer; values other than -1, 0 and 1 draw pressed but
            ' match no case in updateimageex, so the image stays unchanged.
            If Value = checkedexproperty Then Exit Property
            checkedexcore(Value)
            RaiseEvent CheckedChanged(Me)
        End Set
    End Property
    Public Property CheckBoxStyle() As Boolean
        Get
            Return checkboxstyleproperty
        End Get
        Set(ByVal Value As Boolean)
            checkboxstyleproperty = Value
        End Set
    End Property
    Public Property CheckBoxStyleEx() As Boolean
        Get
            Return checkboxstyleexproperty
        End Get
        Set(ByVal Value As Boolean)
            checkboxstyleexproperty = Value
        End Set
    End Property
    Public Property OptionStyle() As Boolean
        Get
            Return optionstyleproperty
        End Get
        Set(ByVal Value As Boolean)
            optionstyleproperty = Value
        End Set
    End Property
    ' set the tooltip text on all internal labels and on the control itself
    Private tip As ToolTip
    Public Overrides Property Text() As String
        Get
            ' Always empty: the assigned value only feeds the tooltip below.
            Return String.Empty
        End Get
        Set(ByVal Value As String)
            If tip Is Nothing Then tip = New ToolTip
            ' Old tips are cleared first, so assigning Nothing removes the tooltip entirely.
            tip.RemoveAll()
            If Value Is Nothing Then Exit Property

            tip.AutomaticDelay = 500
            tip.ShowAlways = True
            tip.SetToolTip(Me.IcImageBox1, Value)
            tip.SetToolTip(Me.Label1, Value)
            tip.SetToolTip(Me.Label2, Value)
            tip.SetToolTip(Me.Label3, Value)
            tip.SetToolTip(Me.Label4, Value)
            ' The tip is set on every child as well, because the image box and border labels cover
            ' the control and would otherwise hide its own tooltip.
            tip.SetToolTip(Me, Value)

        End Set
    End Property


#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Same state and border change as the Checked property but without raising CheckedChanged, so
    ''' a caller can update buttons without re-entering its own handlers.
    ''' </summary>
    Public Sub SilentCheck(ByVal checked As Boolean)
        Me.checkedcore(checked)
    End Sub
    Public Sub SilentCheckEx(ByVal checkedex As Integer)
        Me.checkedexcore(checkedex)
    End Sub

#End Region

#Region " Overrides "

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
    End Sub
    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        MyBase.OnHandleCreated(e)

        ' Label1 is the top edge, Label2 the left, Label3 the bottom and Label4 the right, each
        ' one pixel thick and sized from the control's size at handle creation.
        Label1.Location = New System.Drawing.Point(0, 0)
        Label1.Size = New Size(Me.Width, 1)

        Label2.Location = New System.Drawing.Point(0, 0)
        Label2.Size = New Size(1, Me.Height)

        Label3.Location = New System.Drawing.Point(0, Me.Height - 1)
        Label3.Size = New Size(Me.Width, 1)

        Label4.Location = New System.Drawing.Point(Me.Width - 1, 0)
        Label4.Size = New Size(1, Me.Height)

        updatelayout()

    End Sub

#End Region

#Region " Helpers "

    Private Sub updatelayout()
        ' Guards against dividing by zero below.
        If imageratioproperty = 0 Then Exit Sub

        ' Example: a 60x40 control with ratio 2 gives a 30x20 box at left (60-30)/2 = 15 and top
        ' (40-20)/2 = 10.
        Me.IcImageBox1.Width = Me.Width / imageratioproperty
        Me.IcImageBox1.Height = Me.Height / imageratioproperty

        Me.IcImageBox1.Left = (Me.Width - Me.IcImageBox1.Width) / 2
        Me.IcImageBox1.Top = (Me.Height - Me.IcImageBox1.Height) / 2

        Me.IcImageBox1.Refresh()

    End Sub
    Private Sub checkedcore(ByVal value As Boolean)
        If value = checkedproperty Then Exit Sub
        checkedproperty = value
        ' Checked draws pressed; unchecked draws raised if the pointer is still over the button,
        ' otherwise flat.
        If checkedproperty Then
            effectpress()
        Else
            If hoverstate Then
                effectraiseup()
            Else
                effectflatten()
            End If
        End If
    End Sub
    Private Sub checkedexcore(ByVal value As Integer)
        If value = checkedexproperty Then Exit Sub
        checkedexproperty = value
        If Not checkedexproperty = 0 Then
            effectpress()
        Else
            If hoverstate Then
                effectraiseup()
            Else
                effectflatten()
            End If
        End If
        ' After the border, the image is swapped because -1 and the other values show different
        ' images.
        updateimageex()
    End Sub
    Private Sub IcImageBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles IcImageBox1.MouseEnter
        hoverstate = True
        ' A checked button keeps its pressed border and swallows MouseEnter; hoverstate is still
        ' updated so a later uncheck picks the right look.
        If checkboxstyleproperty AndAlso checkedproperty Then Exit Sub
        If checkboxstyleexproperty AndAlso checkedexproperty <> 0 Then Exit Sub

        effectraiseup()
        RaiseEvent MouseEnter(sender, e)
    End Sub
    Private Sub IcImageBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles IcImageBox1.MouseLeave
        hoverstate = False
        If checkboxstyleproperty AndAlso checkedproperty Then Exit Sub
        If checkboxstyleexproperty AndAlso checkedexproperty <> 0 Then Exit Sub

        effectflatten()
        RaiseEvent MouseLeave(sender, e)
    End Sub
    Private Sub IcImageBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IcImageBox1.MouseDown
        If checkboxstyleproperty AndAlso checkedproperty Then Exit Sub
        If checkboxstyleexproperty Then
            ' The button is recorded before the early exit so that the Click handler knows whether
            ' a left or right press started the click.
            lastmousedown = e.Button
            If Not checkedexproperty = 0 Then Exit Sub
        End If

        effectpress()
        ' Re-raised with the control as sender, unlike MouseEnter and MouseLeave, which pass the
        ' image box.
        RaiseEvent MouseDown(Me, e)
    End Sub
    Private Sub IcImageBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IcImageBox1.MouseUp
        If checkboxstyleproperty AndAlso checkedproperty Then Exit Sub
        If checkboxstyleexproperty AndAlso checkedexproperty <> 0 Then Exit Sub

        ' If the pointer has already left, MouseLeave has flattened the border, so nothing is
        ' redrawn here.
        If hoverstate Then effectraiseup()
        RaiseEvent MouseUp(Me, e)
    End Sub
    Private Sub effectflatten()
        Me.Label1.BackColor = MyBase.BackColor ' backcolor
        Me.Label2.BackColor = MyBase.BackColor ' backcolor
        Me.Label3.BackColor = MyBase.BackColor ' backcolor
        Me.Label4.BackColor = MyBase.BackColor ' backcolor
    End Sub
    Private Sub effectpress()
        Me.Label1.BackColor = Darkcolor ' dark
        Me.Label2.BackColor = Darkcolor ' dark
        Me.Label3.BackColor = Darkcolor ' dark
        Me.Label4.BackColor = Darkcolor ' dark
    End Sub
    ''' <summary>
    ''' The light top and left edges with dark bottom and right edges give the raised look.
    ''' </summary>
    Private Sub effectraiseup()
        Me.Label1.BackColor = Lightcolor ' light
        Me.Label2.BackColor = Lightcolor ' light
        Me.Label3.BackColor = Darkcolor ' dark
        Me.Label4.BackColor = Darkcolor ' dark
    End Sub
    Private Sub IcImageBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles IcImageBox1.Click
        If checkboxstyleproperty Then
            ' In option style, clicking a checked button does nothing, so only another action can
            ' uncheck it.
            If checkedproperty AndAlso optionstyleproperty Then Exit Sub
            ' WinForms raises Click before MouseUp, so a newly checked button makes MouseUp exit
            ' early and keeps the pressed border from MouseDown, while an unchecked one gets
            ' raised by MouseUp.
            checkedproperty = Not checkedproperty
            RaiseEvent CheckedChanged(Me)
        ElseIf checkboxstyleexproperty Then
            ' From 0, a left press gives 1 and a right press gives -1; any other button leaves 0
            ' but still raises CheckedChanged. From 1 or -1, any click returns to 0.
            If checkedexproperty = 0 Then
                If lastmousedown = Windows.Forms.MouseButtons.Left Then
                    checkedexproperty = 1
                ElseIf lastmousedown = Windows.Forms.MouseButtons.Right Then
                    checkedexproperty = -1
                End If
            Else
                checkedexproperty = 0
            End If
            updateimageex()
            RaiseEvent CheckedChanged(Me)
        Else
            ' Plain mode: only here is Click raised, with the control as sender.
            RaiseEvent Click(Me, e)
        End If
    End Sub
    Private Sub ucPanelButton_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ' Re-enabling restores the image for the current CheckedEx; disabling shows DisabledImage
        ' when one is set and otherwise keeps the current image.
        If Me.Enabled Then
            updateimageex()
        Else
            ' set the disabledimage
            If Me.Enabled = False And Not disabledimageproperty Is Nothing Then
                Me.IcImageBox1.Image = disabledimageproperty
            End If
        End If
    End Sub
    Private Sub updateimageex()
        If Me.Enabled Then
            Select Case checkedexproperty
                Case 0, 1
                    Me.IcImageBox1.Image = imageproperty
                Case -1
                    Me.IcImageBox1.Image = imageexproperty
            End Select
        Else
            ' don't set if the disabled image will take over
            If disabledimageproperty Is Nothing Then
                Select Case checkedexproperty
                    Case 0, 1
                        Me.IcImageBox1.Image = imageproperty
                    Case -1
                        Me.IcImageBox1.Image = imageexproperty
                End Select
            Else
                Me.IcImageBox1.Image = disabledimageproperty
            End If
        End If

    End Sub

#End Region

End Class
