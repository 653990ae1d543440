''' <summary>
''' The device list of the networked client. With no server open it lists the servers of the
''' administrator context and a click opens one; with a server open it lists that server's
''' devices (ids of 1000 and above, the special sources, only when asked for), with a dot on the
''' marked ones, and a click on the server name above goes back to the servers unless locked.
''' </summary>
Public Class DeviceViewer
    Inherits telmevia.SkinUserControl

    ''' <summary>
    ''' The value is a list position; isindex is True in both places this is raised here. GetDevice
    ''' turns that position into the device id.
    ''' </summary>
    Public Event DeviceSelected(ByVal value As Integer, ByVal isindex As Boolean)
    Public Event ServerChanged()
    Public Event ServerList()

    Public Enum SelectMode
        Off
        [Single]
    End Enum

    ''' <summary>
    ''' -1 means the server list is shown; otherwise it indexes context.servers. Writing it directly
    ''' does not refill the list.
    ''' </summary>
    Public mainservercontext As Short = -1

    Public Property EnableAutoFill As Boolean
    Public Property SecondStreamEnabled As Boolean
    Public Property ShowStrict As Boolean
    Public Property ToolTipIndex As Integer

    ''' <summary>
    ''' The list starts with no selection mode. Its rows are painted by devicelist_DrawItem.
    ''' </summary>
    Private WithEvents devicelist As New ListBox With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.None, .DrawMode = DrawMode.OwnerDrawFixed, .IntegralHeight = False, .SelectionMode = System.Windows.Forms.SelectionMode.None}
    Private WithEvents searchbox As New TextBox With {.Dock = DockStyle.Top, .Visible = False}
    Private WithEvents serverlabel As New Label With {.Dock = DockStyle.Top, .Height = 20, .TextAlign = ContentAlignment.MiddleLeft}
    ' device ids while a server is open, server contexts otherwise; one per list item
    Private entries As New List(Of Short)
    ''' <summary>
    ''' Marks hold device ids. They survive an OpenServer with resetmarks False and are cleared by
    ''' CloseServer.
    ''' </summary>
    Private marks As New HashSet(Of Short)
    Private context As MasterAdminContext
    Private selectmodeproperty As SelectMode
    Private special As Boolean
    Private locked As Boolean

    Public Sub New()
        ' Docking is laid out from the last entry back. So serverlabel is topmost, searchbox is
        ' below it, and devicelist fills the rest.
        Controls.AddRange(New Control() {devicelist, searchbox, serverlabel})
    End Sub

    Public Property SelectionMode As SelectMode
        Get
            Return selectmodeproperty
        End Get
        Set(ByVal value As SelectMode)
            selectmodeproperty = value
            ' The control's own enum is mapped onto the ListBox's: Single gives One, and anything
            ' else gives None.
            devicelist.SelectionMode = If(value = SelectMode.Single, System.Windows.Forms.SelectionMode.One, System.Windows.Forms.SelectionMode.None)
        End Set
    End Property

    ''' <summary>
    ''' Opens the first server of the context.
    ''' </summary>
    Public Sub AutoOpenServer(ByVal context As MasterAdminContext)
        ' Server slots are scanned in order and the first non-empty one is opened, keeping the
        ' previous special setting and clearing marks. With no servers, nothing happens.
        For servercontext As Short = 0 To CShort(context.servers.Length - 1)
            If context.servers(servercontext) IsNot Nothing Then
                OpenServer(context, servercontext, False, special, True)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' A refresh reloads the server without raising ServerChanged.
    ''' </summary>
    Public Sub OpenServer(ByVal context As MasterAdminContext, ByVal servercontext As Short, ByVal refresh As Boolean, ByVal special As Boolean, ByVal resetmarks As Boolean)
        ' Context, special and the server are stored before fillentries, because it reads all
        ' three.
        Me.context = context
        Me.special = special
        mainservercontext = servercontext
        If resetmarks Then marks.Clear()
        fillentries()
        ' ServerChanged fires only after the list is refilled, so handlers see the new entries.
        If Not refresh Then RaiseEvent ServerChanged()
    End Sub

    Public Sub CloseServer(ByVal notify As Boolean)
        mainservercontext = -1
        marks.Clear()
        fillentries()
        If notify Then RaiseEvent ServerList()
    End Sub

    Public Sub LockServer(ByVal lock As Boolean)
        locked = lock
    End Sub

    Public Sub ToggleSearch()
        searchbox.Visible = Not searchbox.Visible
        ' Hiding the box clears its text. Through TextChanged this refills the list without a
        ' filter.
        If searchbox.Visible Then searchbox.Focus() Else searchbox.Text = ""
    End Sub

    ''' <summary>
    ''' Opens the device's server when another is open and selects the device as a click would.
    ''' </summary>
    Public Sub SelectDevice(ByVal servercontext As Short, ByVal deviceid As Short)
        ' A context from an earlier OpenServer is needed, and mode Off ignores the call.
        If context Is Nothing OrElse selectmodeproperty = SelectMode.Off Then Exit Sub
        ' Switching to another server clears the marks.
        If servercontext <> mainservercontext Then OpenServer(context, servercontext, False, special, True)
        ' Entries hold only listed ids. A device hidden by the search text or the 1000 limit is
        ' not found, so nothing is selected or raised.
        Dim index As Integer = entries.IndexOf(deviceid)
        If index = -1 Then Exit Sub
        devicelist.SelectedIndex = index
        RaiseEvent DeviceSelected(index, True)
    End Sub

    Public Function GetDevice(ByVal index As Integer) As Short
        ' While no server is open, this returns a server context instead of a device id.
        Return entries(index)
    End Function

    Public Function IsDeviceMarked(ByVal deviceid As Short) As Boolean
        Return marks.Contains(deviceid)
    End Function

    Public Sub MarkDevice(ByVal deviceid As Short, ByVal mark As Boolean, ByVal refresh As Boolean)
        ' HashSet ignores adding a duplicate or removing an absent id.
        If mark Then marks.Add(deviceid) Else marks.Remove(deviceid)
        If refresh Then MarkRefresh()
    End Sub

    Public Sub MarkRefresh()
        devicelist.Invalidate()
    End Sub

    Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
        MyBase.OnBackColorChanged(e)
        devicelist.BackColor = BackColor
    End Sub

    Private Sub fillentries()
        ' Entries and items are cleared and refilled in step, so position i means the same row in
        ' both.
        entries.Clear()
        devicelist.Items.Clear()
        serverlabel.Text = ""
        If context Is Nothing Then Exit Sub
        If mainservercontext = -1 Then
            For servercontext As Short = 0 To CShort(context.servers.Length - 1)
                If context.servers(servercontext) IsNot Nothing Then addentry(servercontext, context.servers(servercontext).name)
            Next
        Else
            serverlabel.Text = context.servers(mainservercontext).name
            ' An empty filter with sort "name" returns every device row ordered by name.
            For Each row As MainServerDataSet.DEVICESRow In context.servers(mainservercontext).serverdataset.DEVICES.Select("", "name")
                ' For example, id 999 is always listed, while id 1000 is listed only when special
                ' is set.
                If special OrElse row.id < 1000 Then addentry(row.id, row.name)
            Next
        End If
    End Sub

    Private Sub addentry(ByVal id As Short, ByVal name As String)
        ' The match is case-insensitive, so "cam" keeps "Front Camera". An empty search text
        ' matches at 0 and keeps every name.
        If name.IndexOf(searchbox.Text, StringComparison.OrdinalIgnoreCase) = -1 Then Exit Sub
        entries.Add(id)
        devicelist.Items.Add(name)
    End Sub

    Private Sub searchbox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles searchbox.TextChanged
        fillentries()
    End Sub

    Private Sub serverlabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles serverlabel.Click
        ' Going back is refused while locked or when no server is open. Otherwise the list returns
        ' to the servers and ServerList is raised.
        If Not locked AndAlso mainservercontext > -1 Then CloseServer(True)
    End Sub

    Private Sub devicelist_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles devicelist.MouseClick
        Dim index As Integer = devicelist.IndexFromPoint(e.Location)
        If index = ListBox.NoMatches Then Exit Sub
        If mainservercontext = -1 Then
            ' In the server list, entries hold server contexts, so a click opens that server
            ' whatever the selection mode.
            OpenServer(context, entries(index), False, special, True)
        ElseIf selectmodeproperty = SelectMode.Single Then
            RaiseEvent DeviceSelected(index, True)
        End If
    End Sub

    Private Sub devicelist_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles devicelist.DrawItem
        ' The list can ask for index -1, for example when it is empty, and that has no row to
        ' draw.
        If e.Index < 0 Then Exit Sub
        Dim selected As Boolean = (e.State And DrawItemState.Selected) <> 0
        Using back As New SolidBrush(If(selected, telmevia.Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN, BackColor)), fore As New SolidBrush(ForeColor)
            e.Graphics.FillRectangle(back, e.Bounds)
            ' The dot is drawn only for devices, since in the server list entries hold server
            ' contexts, not device ids.
            If mainservercontext > -1 AndAlso marks.Contains(entries(e.Index)) Then
                e.Graphics.FillEllipse(fore, e.Bounds.X + 4, e.Bounds.Y + (e.Bounds.Height - 6) \ 2, 6, 6)
            End If
            ' The text starts 14 pixels in, leaving room for the 6-pixel dot drawn at 4.
            e.Graphics.DrawString(CStr(devicelist.Items(e.Index)), Font, fore, e.Bounds.X + 14, e.Bounds.Y + 1)
        End Using
    End Sub

End Class
