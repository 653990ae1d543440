Imports atsobservercommon
Imports atscommon.mCommon

Public Class ucMenuBar

    'keeps track of the menu items added by the user
    Private Class cMenuItem

        Public name As String
        Public text As String
        Public picture As icImageBox
        Public link As LinkLabel
        Public enabled As Boolean

    End Class

    Public Event MenuClick(ByVal name As String)
    Public Event ValidateClick(ByVal name As String, ByRef validate As Boolean)

    Private Const MAXITEMS As Integer = 8

    Private enabledproperty As Boolean = True

    Private menuitems(MAXITEMS - 1) As cMenuItem
    Private menuitemcount As Integer
    ''' <summary>
    ''' -1 means no item is active yet.
    ''' </summary>
    Private menuactivelink As Integer = -1
    Private menulightcolor As Color = System.Drawing.Color.White
    Private menuforceevent As Boolean

    'constructor
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        setreferences()

    End Sub

    'gets/sets state of menu items
    Public Property Enabled() As Boolean

        Get

            Return enabledproperty

        End Get

        Set(value As Boolean)

            enabledproperty = value

            Dim x As Integer
            Dim noevents As LinkArea

            'set appearance to all items, but don't actually disable them
            'as when disabled the link colors don't work
            For x = 0 To menuitemcount - 1

                menuitems(x).link.Cursor = CType(IIf(value AndAlso menuitems(x).enabled, Cursors.Default, Cursors.No), Cursor)
                noevents.Start = 0
                ' A zero-length LinkArea removes the link look. Clicks still reach
                ' mouseclickhandler, which checks enabledproperty and enabled itself.
                noevents.Length = mIfI(value AndAlso menuitems(x).enabled, menuitems(x).link.Text.Length, 0)
                menuitems(x).link.LinkArea = noevents

            Next

        End Set

    End Property

    'enables or disables a single item
    Public Sub EnableItem(ByVal index As Integer, ByVal enable As Boolean)

        Dim noevents As LinkArea

        ' index must be 0 to MAXITEMS - 1, and only slots already filled by AddMenuItem are
        ' meaningful.
        menuitems(index).enabled = enable
        menuitems(index).link.Cursor = CType(IIf(enable, Cursors.Default, Cursors.No), Cursor)
        noevents.Start = 0
        noevents.Length = mIfI(enable, menuitems(index).link.Text.Length, 0)
        menuitems(index).link.LinkArea = noevents

    End Sub

    'adds a menu item
    Public Sub AddMenuItem(ByVal name As String, ByVal text As String)

        ' No bounds check here: a ninth call throws IndexOutOfRangeException. The item only shows
        ' after Draw.
        menuitems(menuitemcount).name = name
        menuitems(menuitemcount).text = text
        menuitemcount += 1

    End Sub

    'redraws the menu
    Public Sub Draw()

        'create a temp graphics object to test the width of the labels
        Dim g As Graphics
        Dim labelx, labely, width As Integer
        Dim x As Integer

        'get width of 1 character and calculate starting position
        width = Label1.Width
        ' Label1.Width is the spacing unit. With 40, the first icon sits at x=4, its link at
        ' 4+16=20 and is the text width plus 8 wide, and the next icon starts 40 past that link's
        ' end.
        labelx = CInt(width / 10)
        ' This centres the icon vertically: with a height of 16 and a 9-pixel icon, Ceiling(3.5)
        ' gives 4.
        labely = CInt(Math.Ceiling((Me.Height - IcImageBox1.Height) / 2))

        'hide all items
        For x = 0 To MAXITEMS - 1

            ' All eight slots are hidden first, so slots beyond menuitemcount stay hidden after
            ' the item count drops.
            menuitems(x).picture.Visible = False
            menuitems(x).link.Visible = False

        Next

        'initialize the graphics object
        g = Graphics.FromHwnd(Me.Handle)

        'layer the items
        For x = 0 To menuitemcount - 1

            menuitems(x).picture.Location = New Point(labelx, labely)
            labelx += CInt(width / 5 * 2)

            'set label start position...
            menuitems(x).link.Left = labelx

            'per item font must be taken into account
            menuitems(x).link.Text = menuitems(x).text
            menuitems(x).link.Width = CInt(g.MeasureString(menuitems(x).text, menuitems(x).link.Font).Width + width / 5)
            labelx += menuitems(x).link.Width + width

        Next

        'get rid of the graphics object and redisplay the picture boxes
        g.Dispose()

        For x = 0 To menuitemcount - 1

            menuitems(x).picture.Visible = True
            menuitems(x).link.Visible = True

        Next

    End Sub

    'forces the item to be clicked
    Public Sub ForceItem(ByVal name As String, Optional ByVal forceevent As Boolean = False)

        Dim mea As New EventArgs
        Dim x As Integer

        'validateclick handler decides between
        '-preventing excution of actions if the item was clicked by the user
        '-forcing execution if forceevent is true
        menuforceevent = forceevent

        For x = 0 To menuitemcount - 1

            If menuitems(x).name = name Then

                ' The hover colour is applied first, as if the mouse had entered. Only the first
                ' item with a matching name is used.
                mouseenterhandler(menuitems(x).link, mea)
                mouseclickhandler(menuitems(x).link, mea)
                Exit For

            End If

        Next

        ' The flag is reset so that later user clicks are not treated as forced, even when no name
        ' matched.
        menuforceevent = False

    End Sub

    'sets references to the controls and applies the required properties
    Private Sub setreferences()

        Dim x As Integer

        'initialized the menu items
        For x = 0 To MAXITEMS - 1

            ' Every slot is created up front, so Draw and the handler loops can walk all MAXITEMS
            ' without null checks.
            menuitems(x) = New cMenuItem
            menuitems(x).name = ""
            menuitems(x).text = ""
            menuitems(x).enabled = True

        Next

        'set references to the controls
        menuitems(0).picture = Me.IcImageBox1
        menuitems(0).link = Me.LinkLabel1
        menuitems(1).picture = Me.IcImageBox2
        menuitems(1).link = Me.LinkLabel2
        menuitems(2).picture = Me.IcImageBox3
        menuitems(2).link = Me.LinkLabel3
        menuitems(3).picture = Me.IcImageBox4
        menuitems(3).link = Me.LinkLabel4
        menuitems(4).picture = Me.IcImageBox5
        menuitems(4).link = Me.LinkLabel5
        menuitems(5).picture = Me.IcImageBox6
        menuitems(5).link = Me.LinkLabel6
        menuitems(6).picture = Me.IcImageBox7
        menuitems(6).link = Me.LinkLabel7
        menuitems(7).picture = Me.IcImageBox8
        menuitems(7).link = Me.LinkLabel8

        'apply properties
        For x = 0 To MAXITEMS - 1

            menuitems(x).link.ActiveLinkColor = menulightcolor

            'add handlers
            AddHandler menuitems(x).link.MouseEnter, AddressOf mouseenterhandler
            AddHandler menuitems(x).link.MouseLeave, AddressOf mouseleavehandler
            AddHandler menuitems(x).link.Click, AddressOf mouseclickhandler

        Next

    End Sub

    'removes event handlers
    Private Sub resetreferences()

        Dim x As Integer

        For x = 0 To MAXITEMS - 1

            'remove handlers
            RemoveHandler menuitems(x).link.MouseEnter, AddressOf mouseenterhandler
            RemoveHandler menuitems(x).link.MouseLeave, AddressOf mouseleavehandler
            RemoveHandler menuitems(x).link.Click, AddressOf mouseclickhandler

        Next

    End Sub

    'handles the mouse enter event of menu links
    Private Sub mouseenterhandler(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim s As LinkLabel
        Dim index As Integer

        s = CType(sender, LinkLabel)
        ' Tag holds the slot index ("0" to "7" in the designer), so each link's Tag must match its
        ' position in menuitems.
        index = CInt(s.Tag)

        'if this item is already selected as active, stop processing
        If index = menuactivelink Then Return

        menuitems(index).link.LinkColor = menulightcolor

    End Sub

    'handles the mouse leave event of menu links
    Private Sub mouseleavehandler(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim s As LinkLabel
        Dim index As Integer

        s = CType(sender, LinkLabel)
        index = CInt(s.Tag)

        'if this item is already selected as active, stop processing
        If index = menuactivelink Then Return

        menuitems(index).link.LinkColor = Color.Gainsboro

    End Sub

    'handles the mouse click event of menu links
    Private Sub mouseclickhandler(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim s As LinkLabel
        Dim index As Integer
        ' This defaults to True, so clicks go through when no ValidateClick handler is attached.
        Dim validateclicked As Boolean = True

        s = CType(sender, LinkLabel)
        index = CInt(s.Tag)

        'if value control is disabled, then disregard the click
        If Not enabledproperty Then Return

        'if this item is not enabled, stop processing
        If Not menuitems(index).enabled Then Return

        'if this item is already selected as active, stop processing
        'if forceevent is set to true, then allow it
        If Not menuforceevent Then
            ' Clicking the item that is already active is ignored unless the click was forced.
            If index = menuactivelink Then Return
        End If

        'check if we can click this event
        RaiseEvent ValidateClick(menuitems(index).name, validateclicked)
        If validateclicked = False Then Return

        'if there was an active link before, set it back to normal
        If menuactivelink > -1 And menuactivelink <> index Then

            menuitems(menuactivelink).link.LinkBehavior = LinkBehavior.HoverUnderline
            menuitems(menuactivelink).link.LinkColor = Color.Gainsboro

        End If

        'set active link
        menuactivelink = index
        ' The active item stays underlined. The hover handlers skip it, so its colour is left
        ' alone.
        menuitems(menuactivelink).link.LinkBehavior = LinkBehavior.AlwaysUnderline

        'call click delegate
        RaiseEvent MenuClick(menuitems(menuactivelink).name)

    End Sub

End Class
