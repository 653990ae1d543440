' Lays out up to eight designer labels as a menu row, left to right, each ItemWidth wide and the
' full control height. The caller registers items with AddMenuItem and then calls Draw. A click,
' or ForceItem, goes through one handler, which lets ValidateClick veto the selection, moves the
' active highlight and then raises MenuClick. The handlers find the item by reading its slot index
' from the label's Tag.
Imports telmevia

Public Class VerticalMenuBar
    Inherits SkinUserControl

    Public Event MenuClick(name As String)
    ''' <summary>
    ''' Subscribers can set valid to False to cancel the selection. It starts as True.
    ''' </summary>
    Public Event ValidateClick(name As String, ByRef valid As Boolean)

    Public Property ItemWidth As Integer = 200
    Private Const MAXITEMS As Integer = 8

    Private Class MenuItemCore
        Public name As String = ""
        Public text As String = ""
        Public label As Label
        Public enabled As Boolean = True
        Public hidden As Boolean = False
    End Class

    ''' <summary>
    ''' Fixed slots, each paired with one designer label in collectreferences.
    ''' </summary>
    Private menuitems(0 To MAXITEMS - 1) As MenuItemCore
    Private menuitemcount As Integer
    Private menuactivelink As Integer = -1
    ''' <summary>
    ''' Set only for the length of a ForceItem call, so that re-selecting the active item still
    ''' raises the events.
    ''' </summary>
    Private menuforceevent As Boolean
    Private itemwidthscaled As Boolean

    Private backgroundbasecolor As Color = Skin.KNOWNCOLORS.SKINFACEDARKERCOLOR
    Private backgroundhovercolor As Color = Skin.KNOWNCOLORS.SKINSELECTCOLORMODERNHOVER
    Private backgroundactivecolor As Color = Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN
    Public Sub New()

        MyBase.New

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        collectreferences()
    End Sub
    Public Function GetActiveItem() As String
        ' Returns an empty string while no item has been selected.
        If menuactivelink = -1 Then Return ""
        Return menuitems(menuactivelink).name
    End Function
    ''' <summary>
    ''' index is the slot position in AddMenuItem order, not the item name. A disabled item ignores
    ''' hover and clicks and shows the No cursor.
    ''' </summary>
    Public Sub EnableItem(index As Integer, enabled As Boolean)
        menuitems(index).enabled = enabled
        menuitems(index).label.Cursor = If(enabled, Cursors.Hand, Cursors.No)
    End Sub
    Public Sub HideItem(index As Integer, hidden As Boolean)
        menuitems(index).hidden = hidden
        menuitems(index).label.Visible = (Not hidden)
    End Sub
    ''' <summary>
    ''' Items fill slots in call order, with room for eight. Nothing is shown until Draw runs.
    ''' </summary>
    Public Sub AddMenuItem(name As String, text As String)
        menuitems(menuitemcount).name = name
        menuitems(menuitemcount).text = text
        menuitemcount += 1
    End Sub
    Public Sub Draw()

        ' All eight labels are hidden first, so slots beyond menuitemcount stay invisible.
        For index = 0 To MAXITEMS - 1
            menuitems(index).label.Visible = False
        Next

        For index = 0 To menuitemcount - 1
            ' With ItemWidth 300, the third item (index 2) starts at x = 600.
            menuitems(index).label.Left = index * ItemWidth
            menuitems(index).label.Size = New Size(ItemWidth, Height)
            menuitems(index).label.Text = menuitems(index).text
        Next

        For index = 0 To menuitemcount - 1
            menuitems(index).label.Visible = (Not menuitems(index).hidden)
        Next
    End Sub
    ''' <summary>
    ''' Runs the normal click path for the first visible item with this name. Hidden matches are
    ''' passed over, so a later visible duplicate can still be chosen. Returns True once the handler
    ''' is called, even if it then rejects the click as disabled or vetoed. Returns False when no
    ''' visible match exists.
    ''' </summary>
    Public Function ForceItem(name As String, Optional forceevent As Boolean = False) As Boolean
        menuforceevent = forceevent
        For index = 0 To menuitemcount - 1
            If menuitems(index).name = name Then
                ' A hidden item is skipped here, and the loop goes on to later slots.
                If menuitems(index).hidden Then Continue For
                mouseclickhandler(menuitems(index).label, New EventArgs)
                menuforceevent = False
                Return True
            End If
        Next
        menuforceevent = False
        Return False
    End Function

    Protected Overrides Sub OnHandleCreated(e As EventArgs)

        MyBase.OnHandleCreated(e)

        ' Runs on the first handle creation only; a width of 200 with factor 1.5 becomes 300. Call Draw
        ' afterwards to use it.
        If Not itemwidthscaled Then
            ' The backing field is written directly, so the Property setter is bypassed.
            _ItemWidth = (_ItemWidth * Skin.monitordpixfactor)
            itemwidthscaled = True
        End If
    End Sub
    Private Sub collectreferences()
        For index = 0 To MAXITEMS - 1
            menuitems(index) = New MenuItemCore
        Next
        menuitems(0).label = menulabel1
        menuitems(1).label = menulabel2
        menuitems(2).label = menulabel3
        menuitems(3).label = menulabel4
        menuitems(4).label = menulabel5
        menuitems(5).label = menulabel6
        menuitems(6).label = menulabel7
        menuitems(7).label = menulabel8
        For index = 0 To MAXITEMS - 1
            ' Every label shares these three handlers, which tell the items apart through Tag.
            AddHandler menuitems(index).label.MouseEnter, AddressOf mouseenterhandler
            AddHandler menuitems(index).label.MouseLeave, AddressOf mouseleavehandler
            AddHandler menuitems(index).label.Click, AddressOf mouseclickhandler
        Next
    End Sub
    Private Sub removehandlers()
        For index = 0 To MAXITEMS - 1
            RemoveHandler menuitems(index).label.MouseEnter, AddressOf mouseenterhandler
            RemoveHandler menuitems(index).label.MouseLeave, AddressOf mouseleavehandler
            RemoveHandler menuitems(index).label.Click, AddressOf mouseclickhandler
        Next
    End Sub
    Private Sub mouseenterhandler(sender As Object, e As EventArgs)
        Dim index = CInt(CType(sender, Label).Tag)
        If menuitems(index).enabled = False Then Return
        menuitems(index).label.BackColor = backgroundhovercolor
    End Sub
    Private Sub mouseleavehandler(sender As Object, e As EventArgs)
        Dim index = CInt(CType(sender, Label).Tag)
        If menuitems(index).enabled = False Then Return
        ' Leaving the active item restores the active colour rather than the base colour.
        If index = menuactivelink Then
            menuitems(index).label.BackColor = backgroundactivecolor
            Return
        End If
        menuitems(index).label.BackColor = backgroundbasecolor
    End Sub
    Private Sub mouseclickhandler(sender As Object, e As EventArgs)
        Dim index = CInt(CType(sender, Label).Tag)
        ' Both the whole control and the single item must be enabled.
        If Enabled = False OrElse menuitems(index).enabled = False Then Return
        ' Clicking the item that is already active does nothing unless ForceItem requested the
        ' event.
        If menuforceevent = False AndAlso index = menuactivelink Then Return
        Dim valid As Boolean = True
        RaiseEvent ValidateClick(menuitems(index).name, valid)
        If valid = False Then Return
        ' The previous item's highlight is cleared only after validation passes, so a vetoed click
        ' leaves the old selection unchanged.
        If menuactivelink > -1 AndAlso menuactivelink <> index Then menuitems(menuactivelink).label.BackColor = backgroundbasecolor
        menuactivelink = index
        menuitems(index).label.BackColor = backgroundactivecolor
        RaiseEvent MenuClick(menuitems(menuactivelink).name)
    End Sub
End Class
