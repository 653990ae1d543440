''' <summary>
''' The state every screen shares (set by Main and the screens), the texts of the screens and the
''' names of servers, devices, sources and users read from the administrator contexts. galvefen
''' reaches the same members.
''' </summary>
Partial Public Module ats

    Public Enum programruntype
        atsplayer
    End Enum

    Public Delegate Sub IntegerEventHandler(ByVal value As Integer)

    ''' <summary>
    ''' The texts several screens share.
    ''' </summary>
    Public Class COMMONTEXTS
        Public Const commonservertext As String = "Server"
        Public Const commondevicetext As String = "Device"
        Public Const commonelementtext As String = "Element"
        Public Const commoneventtext As String = "Event"
        Public Const commonobjecttext As String = "Object"
        Public Const commonnoaccesstext As String = "Access denied."
    End Class

    Public runmode As Integer
    Public atslocal As New localsettings
    Public atssystem As New systemsettings
    Public monitorhresolution As Integer
    Public monitorvresolution As Integer
    Public globaltimer As atstiming.MainTimer
    Public gpumanager As GPUUnitManager
    Public maincontext As MasterAdminContext
    ''' <summary>
    ''' The administrator contexts by system id.
    ''' </summary>
    Public mainadmins As New Dictionary(Of Integer, MasterAdminContext)
    ''' <summary>
    ''' The text tables by form name, each text by id, in the language chosen at start.
    ''' </summary>
    Public textresource As New Dictionary(Of String, SortedList(Of Integer, String))
    Public msgboxtitle As String = "NORTEVIO Player"
    ''' <summary>
    ''' The folder of the recordings made on this computer.
    ''' </summary>
    Public recordpath As String = ""
    ''' <summary>
    ''' The folder a viewer dumps the samples of an undecodable video stream into.
    ''' </summary>
    Public diagpath As String = IO.Path.Combine(datafolder, "diag") & IO.Path.DirectorySeparatorChar
    Public closeflag As Boolean
    Public windowcloseflag As Boolean
    Public counterid As Integer
    Public transactionid As Integer
    Public multicastconnectionid As Integer
    Public videowallnomessage As Integer = 1
    Public indicatorcolorsinsync As Color = Color.LimeGreen
    Public indicatorcolorencrypted As Color = Color.Gold
    ''' <summary>
    ''' The names of the object classes the neural analytics reports, by class number.
    ''' </summary>
    Public neuraltextlist As New List(Of String)
    ''' <summary>
    ''' Alarms that lasted longer than this many seconds are marked in the alarm list.
    ''' </summary>
    Public recordingalarmmarkinterval As Long = 60
    Public sessionid2 As Long
    Public sessionid7 As Long

    Private observerdatabase As atsasqlnet.SQLiteData
    Private netmanagerstore As pelbera.cNetManager

    Private ReadOnly Property datafolder As String
        Get
            Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "ats")
        End Get
    End Property

    ''' <summary>
    ''' The settings of this computer's user, opened on first use (custom colours).
    ''' </summary>
    Public ReadOnly Property observerdata As atsasqlnet.SQLiteData
        Get
            If observerdatabase Is Nothing Then
                IO.Directory.CreateDirectory(datafolder)
                observerdatabase = New atsasqlnet.SQLiteData(IO.Path.Combine(datafolder, "observer.db"))
                observerdatabase.RunOnce("CREATE TABLE IF NOT EXISTS CUSTOMCOLOR (id INTEGER PRIMARY KEY, value TEXT)")
            End If
            Return observerdatabase
        End Get
    End Property

    ''' <summary>
    ''' The receivers' factory, opened on first use with the global timer.
    ''' </summary>
    Public ReadOnly Property netmanager As pelbera.cNetManager
        Get
            If netmanagerstore Is Nothing Then
                netmanagerstore = New pelbera.cNetManager
                netmanagerstore.Open(globaltimer, False)
            End If
            Return netmanagerstore
        End Get
    End Property

    Public ReadOnly Property monitordpixfactor As Single
        Get
            Return telmevia.Skin.monitordpixfactor
        End Get
    End Property

    Public ReadOnly Property monitordpiyfactor As Single
        Get
            Return telmevia.Skin.monitordpiyfactor
        End Get
    End Property

#Region " Texts "

    ''' <summary>
    ''' The text id of the table form; "" when the table or the id is not loaded.
    ''' </summary>
    Public Function GetText(ByVal form As String, ByVal id As Integer) As String
        Dim table As SortedList(Of Integer, String) = Nothing
        Dim text As String = Nothing
        If textresource.TryGetValue(form, table) AndAlso table.TryGetValue(id, text) Then Return text
        Return ""
    End Function

    ''' <summary>
    ''' Applies the table named as host to host and every control in it, as each one's designer
    ''' AccessibleDescription (on DevExpress editors the one of Properties) says: "text|N" the
    ''' text, "tip|N" a tooltip, "combo|N" the items and "listview|N" the grid's column captions,
    ''' the last two from one record whose items are separated by "|". A text that is not loaded
    ''' leaves the designer's. A skinned form's caption "|N" takes text N.
    ''' </summary>
    Public Sub LoadTexts(ByVal host As Control)
        Dim tips As ToolTip = Nothing
        loadcontroltexts(host.Name, host, tips)
        Dim form As telmevia.fSkin = TryCast(host, telmevia.fSkin)
        If form Is Nothing Then Return
        If form.SkinText.StartsWith("|") Then form.SkinText = GetText(host.Name, Converter.ToInteger(form.SkinText.Substring(1)))
        If form.SkinTextCenter.StartsWith("|") Then form.SkinTextCenter = GetText(host.Name, Converter.ToInteger(form.SkinTextCenter.Substring(1)))
    End Sub

    Private Sub loadcontroltexts(ByVal table As String, ByVal control As Control, ByRef tips As ToolTip)
        Dim description As String = control.AccessibleDescription
        If String.IsNullOrEmpty(description) AndAlso TypeOf control Is DevExpress.XtraEditors.TextEdit Then description = DirectCast(control, DevExpress.XtraEditors.TextEdit).Properties.AccessibleDescription
        Dim fields() As String = If(description, "").Split("|"c)
        Dim text As String = If(fields.Length = 2, GetText(table, Converter.ToInteger(fields(1))), "")
        If text <> "" Then
            Select Case fields(0)
                Case "text"
                    control.Text = text
                Case "tip"
                    If tips Is Nothing Then tips = New ToolTip
                    tips.SetToolTip(control, text)
                Case "combo"
                    Dim items = DirectCast(control, DevExpress.XtraEditors.ComboBoxEdit).Properties.Items
                    items.Clear()
                    items.AddRange(text.Split("|"c))
                Case "listview"
                    Dim columns = DirectCast(DirectCast(control, DevExpress.XtraGrid.GridControl).MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns
                    Dim captions() As String = text.Split("|"c)
                    For n As Integer = 0 To Math.Min(captions.Length, columns.Count) - 1
                        columns(n).Caption = captions(n)
                    Next
            End Select
        End If
        For Each child As Control In control.Controls
            loadcontroltexts(table, child, tips)
        Next
    End Sub

#End Region

#Region " Names "

    Public Function GetAdminContext(ByVal systemid As Integer) As MasterAdminContext
        Dim context As MasterAdminContext = Nothing
        mainadmins.TryGetValue(systemid, context)
        Return context
    End Function

    Public Function GetServerName(ByVal context As MasterAdminContext, ByVal servercontext As Short) As String
        Dim server As MasterServerContext = getserver(context, servercontext)
        Return If(server Is Nothing, "", server.name)
    End Function

    ''' <summary>
    ''' The name of device deviceid + offset (a recording offset), after its id when withid is
    ''' not 0; "" for a device the server does not have.
    ''' </summary>
    Public Function GetDeviceName(ByVal context As MasterAdminContext, ByVal servercontext As Short, ByVal deviceid As Short, Optional ByVal withid As Integer = 0, Optional ByVal offset As Integer = 0) As String
        Dim device As MainServerDataSet.DEVICESRow = getdevice(context, servercontext, deviceid + offset)
        If device Is Nothing Then Return ""
        Return If(withid <> 0, Converter.ToString(device.id) & " - ", "") & device.name
    End Function

    ''' <summary>
    ''' "id - name" of a device, or the id alone when the server does not have it.
    ''' </summary>
    Public Function GetDeviceTextSimple(ByVal context As MasterAdminContext, ByVal servercontext As Short, ByVal deviceid As Short) As String
        Dim name As String = GetDeviceName(context, servercontext, deviceid)
        Return Converter.ToString(deviceid) & If(name = "", "", " - " & name)
    End Function

    ''' <summary>
    ''' The name of a source of a device (its complex event or neural source, else datatext, else
    ''' its number), after the device text when withdevice.
    ''' </summary>
    Public Function GetDeviceSourceText(ByVal context As MasterAdminContext, ByVal servercontext As Short, ByVal deviceid As Short, ByVal source As Integer, Optional ByVal datatext As String = "", Optional ByVal withdevice As Boolean = True) As String
        Dim name As String = getsourcename(context, servercontext, deviceid, source)
        If name = "" Then name = If(datatext <> "", datatext, Converter.ToString(source))
        Return If(withdevice, GetDeviceTextSimple(context, servercontext, deviceid) & " - ", "") & name
    End Function

    ''' <summary>
    ''' The name of a source as the first of the devices (contextlist(n), devicelist(n)) that has
    ''' it names it, else its number.
    ''' </summary>
    Public Function GetDeviceSourceText(ByVal context As MasterAdminContext, ByVal contextlist As List(Of Short), ByVal devicelist As List(Of Short), ByVal source As Integer) As String
        For n As Integer = 0 To Math.Min(contextlist.Count, devicelist.Count) - 1
            Dim name As String = getsourcename(context, contextlist(n), devicelist(n), source)
            If name <> "" Then Return name
        Next
        Return Converter.ToString(source)
    End Function

    ''' <summary>
    ''' The sources (complex events and neural sources) of the devices of a server context (-1
    ''' every server), only of devicelist's devices when it is given, in ascending order; each
    ''' source once, so withdevices changes nothing.
    ''' </summary>
    Public Function GetDeviceSourcesAll(ByVal context As MasterAdminContext, ByVal servercontext As Short, ByVal devicelist As List(Of Short), Optional ByVal withdevices As Boolean = False) As DeviceSource()
        Dim sources As New SortedSet(Of Integer)
        For Each row As DataRow In getsourcerows(context, servercontext)
            If devicelist Is Nothing OrElse devicelist.Contains(CShort(row("deviceid"))) Then sources.Add(CInt(row("sourceid")))
        Next
        Return sources.Select(Function(source) CType(source, DeviceSource)).ToArray()
    End Function

    ''' <summary>
    ''' The sources of a device group; the server datasets name no group of a device, so each
    ''' group has the sources of all devices.
    ''' </summary>
    Public Function GetDeviceSources(ByVal context As MasterAdminContext, ByVal group As DeviceSourceGroup, ByVal servercontext As Short, ByVal devicelist As List(Of Short)) As DeviceSource()
        Return GetDeviceSourcesAll(context, servercontext, devicelist)
    End Function

    ''' <summary>
    ''' The sources of a device group by name, each with the event source ids of the devices that
    ''' have it; with useserver only those of the devices (contextlist(n), devicelist(n)).
    ''' </summary>
    Public Function GetDeviceSourceMap(ByVal context As MasterAdminContext, ByVal group As DeviceSourceGroup, ByVal useserver As Boolean, ByVal contextlist As List(Of Short), ByVal devicelist As List(Of Short)) As SortedList(Of String, List(Of Long))
        Dim map As New SortedList(Of String, List(Of Long))
        For servercontext As Short = 0 To context.servers.Length - 1
            Dim server As Short = servercontext
            For Each row As DataRow In getsourcerows(context, server)
                Dim deviceid As Short = row("deviceid")
                If useserver AndAlso Not Enumerable.Range(0, Math.Min(contextlist.Count, devicelist.Count)).Any(Function(n) contextlist(n) = server AndAlso devicelist(n) = deviceid) Then Continue For
                Dim ids As List(Of Long) = Nothing
                If Not map.TryGetValue(CStr(row("name")), ids) Then ids = New List(Of Long) : map.Add(CStr(row("name")), ids)
                ids.Add(CommonShared.GetDeviceEventSource(servercontext + 1, deviceid, row("sourceid")))
            Next
        Next
        Return map
    End Function

    Public Function GetObjectName(ByVal context As MasterAdminContext, ByVal objectid As Integer) As String
        Dim rows() As DataRow = context.admindataset.OBJECTS.Select("id=" & Converter.ToString(objectid))
        Return If(rows.Length = 0, "", CStr(rows(0)("name")))
    End Function

    ''' <summary>
    ''' The name of the element of an object whose number is elementid ("" when it has none), after
    ''' the number when withid; elementnumber is set to the element's number.
    ''' </summary>
    Public Function GetElementName(ByVal context As MasterAdminContext, ByVal objectid As Integer, ByVal elementid As Integer, ByVal withid As Boolean, ByRef elementnumber As Integer) As String
        elementnumber = elementid
        Dim rows() As DataRow = context.admindataset.OBJECTELEMENTS.Select("objectid=" & Converter.ToString(objectid) & " AND userid=" & Converter.ToString(elementid))
        If rows.Length = 0 Then Return ""
        Return If(withid, Converter.ToString(elementid) & " - ", "") & CStr(rows(0)("name"))
    End Function

    Public Function GetUserName(ByVal context As MasterAdminContext, ByVal userinternalid As Long) As String
        Dim rows() As MainAdministratorDataSet.USERSRow = context.admindataset.USERS.Select("internalid=" & Converter.ToString(userinternalid))
        Return If(rows.Length = 0, "", rows(0).username)
    End Function

    ''' <summary>
    ''' The name of a time source of a server; the server datasets hold no time sources, so "".
    ''' </summary>
    Public Function GetTimeSourceName(ByVal context As MasterAdminContext, ByVal servercontext As Short, ByVal id As Integer) As String
        Return ""
    End Function

    ''' <summary>
    ''' The source of an event: a device's source, an object's element or a time source, else
    ''' defaulttext.
    ''' </summary>
    Public Function GetEventSourceText(ByVal context As MasterAdminContext, ByVal eventsourceid As Integer, ByVal defaulttext As String) As String
        Dim serverid As Short, deviceid As Short, source As DeviceSource, objectid As Integer, elementid As Integer
        If CommonShared.IsEventSourceDevice(eventsourceid) Then
            CommonShared.ParseDeviceEventSource(eventsourceid, serverid, deviceid, source)
            Return GetDeviceSourceText(context, serverid - 1, deviceid, source, defaulttext, False)
        ElseIf CommonShared.IsEventSourceExternal(eventsourceid) Then
            CommonShared.ParseExternalEventSource(eventsourceid, objectid, elementid)
            Dim name As String = GetElementName(context, objectid, elementid, True, elementid)
            Return If(name <> "", name, defaulttext)
        ElseIf CommonShared.IsEventSourceTime(eventsourceid) Then
            CommonShared.ParseTimeEventSource(eventsourceid, serverid, elementid)
            Return GetTimeSourceName(context, serverid - 1, elementid)
        End If
        Return defaulttext
    End Function

    ''' <summary>
    ''' What an event came from: the device of a device source, the object of an external source
    ''' (objecttext when it has no name), timetext for a time source.
    ''' </summary>
    Public Function GetEventDeviceText(ByVal context As MasterAdminContext, ByVal eventsourceid As Integer, ByVal objecttext As String, ByVal timetext As String) As String
        Dim serverid As Short, deviceid As Short, source As DeviceSource, objectid As Integer
        If CommonShared.IsEventSourceDevice(eventsourceid) Then
            CommonShared.ParseDeviceEventSource(eventsourceid, serverid, deviceid, source)
            Return GetDeviceTextSimple(context, serverid - 1, deviceid)
        ElseIf CommonShared.IsEventSourceExternal(eventsourceid) Then
            CommonShared.ParseExternalEventSource(eventsourceid, objectid, 0)
            Dim name As String = GetObjectName(context, objectid)
            Return Converter.ToString(objectid) & " - " & If(name <> "", name, objecttext)
        End If
        Return timetext
    End Function

    ''' <summary>
    ''' The type of a device; the datasets hold no device types, so one without outputs.
    ''' </summary>
    Public Function GetDeviceType(ByVal context As MasterAdminContext, ByVal servercontext As Short, ByVal deviceid As Short, ByVal devicetypeid As Integer) As MainDeviceType
        Return New MainDeviceType
    End Function

    ''' <summary>
    ''' True when another user has locked the live view of the device.
    ''' </summary>
    Public Function GetDeviceLock(ByVal context As MasterAdminContext, ByVal deviceid As Short, ByVal livelockstore As Dictionary(Of Short, Long)) As Boolean
        Dim user As Long
        Return livelockstore.TryGetValue(deviceid, user) AndAlso user <> context.userinternalid2
    End Function

    ''' <summary>
    ''' 1 when the server opens the media of the device (mediaident names it); no server answers
    ''' here (MasterCommander), so 0.
    ''' </summary>
    Public Function TryOpenMedia(ByVal context As MasterAdminContext, ByVal servercontext As Short, ByVal deviceid As Short, ByVal streamindex As Integer, ByVal content As Integer, ByVal flags As Integer, ByRef mediaident As Integer) As Integer
        Return 0
    End Function

    Private Function getserver(ByVal context As MasterAdminContext, ByVal servercontext As Short) As MasterServerContext
        If context Is Nothing OrElse servercontext < 0 OrElse servercontext >= context.servers.Length Then Return Nothing
        Return context.servers(servercontext)
    End Function

    Private Function getdevice(ByVal context As MasterAdminContext, ByVal servercontext As Short, ByVal deviceid As Short) As MainServerDataSet.DEVICESRow
        Dim server As MasterServerContext = getserver(context, servercontext)
        If server Is Nothing Then Return Nothing
        Return server.serverdataset.DEVICES.Select("id=" & Converter.ToString(deviceid)).FirstOrDefault()
    End Function

    Private Function getsourcerows(ByVal context As MasterAdminContext, ByVal servercontext As Short) As IEnumerable(Of DataRow)
        Dim rows As New List(Of DataRow)
        For n As Integer = 0 To context.servers.Length - 1
            If context.servers(n) IsNot Nothing AndAlso (servercontext < 0 OrElse n = servercontext) Then
                rows.AddRange(context.servers(n).serverdataset.COMPLEXEVENT.Rows.Cast(Of DataRow))
                rows.AddRange(context.servers(n).serverdataset.NEURALSOURCE.Rows.Cast(Of DataRow))
            End If
        Next
        Return rows
    End Function

    Private Function getsourcename(ByVal context As MasterAdminContext, ByVal servercontext As Short, ByVal deviceid As Short, ByVal source As Integer) As String
        Dim row As DataRow = getsourcerows(context, servercontext).FirstOrDefault(Function(r) CShort(r("deviceid")) = deviceid AndAlso CInt(r("sourceid")) = source)
        Return If(row Is Nothing, "", CStr(row("name")))
    End Function

#End Region

#Region " Helpers "

    ''' <summary>
    ''' The leading id of a list item written "id - name".
    ''' </summary>
    Public Function ParseIDI(ByVal item As String) As Integer
        Dim separator As Integer = item.IndexOf(" - ")
        Return Converter.ToInteger(If(separator < 0, item, item.Substring(0, separator)).Trim)
    End Function

    ''' <summary>
    ''' The opaque colour of a stored RRGGBB value.
    ''' </summary>
    Public Function RestoreColor(ByVal value As Integer) As Color
        Return Color.FromArgb(value Or &HFF000000)
    End Function

    ''' <summary>
    ''' Fits videosize into area: scaled down (and up with upsample) keeping its aspect ratio when
    ''' keepaspect, else stretched; location places it in the area as gravity says, laid out as a
    ''' numeric keypad (7 top left, 5 centre, 3 bottom right).
    ''' </summary>
    Public Sub FitVideoArea(ByVal area As Size, ByVal upsample As Boolean, ByVal keepaspect As Boolean, ByRef videosize As Size, ByRef location As Point, ByVal gravity As Integer)
        If videosize.Width <= 0 OrElse videosize.Height <= 0 Then videosize = area
        If keepaspect Then
            Dim scale As Double = Math.Min(area.Width / videosize.Width, area.Height / videosize.Height)
            If scale < 1 OrElse upsample Then videosize = New Size(CInt(videosize.Width * scale), CInt(videosize.Height * scale))
        ElseIf upsample Then
            videosize = area
        Else
            videosize = New Size(Math.Min(videosize.Width, area.Width), Math.Min(videosize.Height, area.Height))
        End If
        Dim column As Integer = (gravity - 1) Mod 3, row As Integer = 2 - (gravity - 1) \ 3
        location = New Point((area.Width - videosize.Width) * column \ 2, (area.Height - videosize.Height) * row \ 2)
    End Sub

    ''' <summary>
    ''' The value of key (e.g. "CN") in a distinguished name; "" when it has none.
    ''' </summary>
    Public Function ExtractCertKey(ByVal name As String, ByVal key As String) As String
        For Each part As String In name.Split(","c)
            Dim pair() As String = part.Split(New Char() {"="c}, 2)
            If pair.Length = 2 AndAlso pair(0).Trim.Equals(key, StringComparison.OrdinalIgnoreCase) Then Return pair(1).Trim.Trim(""""c)
        Next
        Return ""
    End Function

    ''' <summary>
    ''' "subject (issuer)" by their common names.
    ''' </summary>
    Public Function GetFriendlyCertName(ByVal certificate As X509Certificate2) As String
        Return certificate.GetNameInfo(X509NameType.SimpleName, False) & " (" & certificate.GetNameInfo(X509NameType.SimpleName, True) & ")"
    End Function

#End Region

End Module

''' <summary>
''' The settings of this computer (atslocal).
''' </summary>
Public Class localsettings
    Public languageused As Integer
    Public monitors As Integer = 1
    Public maxdigitalzoom As Integer
    Public gpures As Integer
    Public gpusize As Size
    Public gpujpeg As Integer
    Public usegpu As Integer
    ''' <summary>The folder the player showed last, kept on this computer for the next start.</summary>
    Public Property playerfolder As String
        Get
            Dim file As String = IO.Path.Combine(localfolder, "playerfolder")
            Return If(IO.File.Exists(file), IO.File.ReadAllText(file), "")
        End Get
        Set(value As String)
            IO.Directory.CreateDirectory(localfolder)
            IO.File.WriteAllText(IO.Path.Combine(localfolder, "playerfolder"), value)
        End Set
    End Property
    Private ReadOnly localfolder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "ats")
    Public videonomessage As Integer = 1
    Public aspectratio As Integer = 1
    Public upsampling As Integer
    Public metapenwidth As Integer = 2
    ''' <summary>
    ''' The colours of the texts over the video, back colour in the high 32 bits and fore colour
    ''' in the low ones (RRGGBB each); 0 the skin's colours.
    ''' </summary>
    Public textcolors As Long
End Class

''' <summary>
''' The ports of the system the screens connect to (atssystem).
''' </summary>
Public Class systemsettings
    Public serverport As Integer
    Public multicastmediaportex As Integer
End Class
