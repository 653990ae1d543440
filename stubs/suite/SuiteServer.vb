Imports System.Globalization
Imports System.IO
Imports atsobservercommon

''' <summary>
''' Stand-in for the suite's administrator and media servers (servers that command other machines,
''' not part of this program). It answers the commands of the search and replay window (fReplay2)
''' and its chart from a data folder, by calling their Public callbacks on the window's thread:
''' the recordings of the folder (*.ats, plain, as ATSWriter writes them; SuiteMedia.vb) and
''' suite.txt, one record a line, fields separated by tabs, times local (yyyy-MM-dd HH:mm:ss):
''' <code>
''' device   id  name                    source  deviceid  sourceid  name
''' user     internalid  name            smtp    id  name
''' alarm    id  status  time  deviceid  sourceid  data  [comment: time|userid|userinternalid|text]...
''' event    deviceid  sourceid  time  data
''' bookmark deviceid  id  time  name  description  userinternalid
''' meta     deviceid  sourceid  time  data
''' </code>
''' It has one media server (server context 0). Comments added and bookmarks removed stay while it
''' runs. Built into the replay host example (examples/replayhost).
''' </summary>
Partial Public Class SuiteServer
    Private Const TIMEFORMAT As String = "yyyy-MM-dd HH:mm:ss"
    Private Const ALARMPAGESIZE As Integer = 20
    Private Const MEDIASERVER As Short = 0

    ''' <summary>
    ''' The window whose callbacks take the answers.
    ''' </summary>
    Public replay As melvafen.fReplay2

    Private ReadOnly records As New List(Of String())

    Public Sub New(ByVal folder As String)
        For Each line As String In File.ReadAllLines(Path.Combine(folder, "suite.txt"))
            If line.Trim <> "" AndAlso Not line.StartsWith("#") Then records.Add(line.Split(ControlChars.Tab))
        Next
        openrecordings(folder)
        openlistener()
    End Sub

    ''' <summary>
    ''' What the administrator server hands the client when its user logs in: the devices and
    ''' sources of its server, the users and the SMTP accounts.
    ''' </summary>
    Public Sub Login(ByVal context As MasterAdminContext)
        Dim dataset As MainServerDataSet = context.servers(MEDIASERVER).serverdataset
        For Each record As String() In kind("device")
            dataset.DEVICES.Rows.Add(CShort(record(1)), record(2))
            dataset.STREAMS.Rows.Add(CShort(record(1)))
        Next
        For Each record As String() In kind("source")
            dataset.COMPLEXEVENT.Rows.Add(CShort(record(1)), CInt(record(2)), record(3))
        Next
        For Each record As String() In kind("user")
            context.admindataset.USERS.Rows.Add(CInt(record(1)), CLng(record(1)), record(2))
        Next
        For Each record As String() In kind("smtp")
            context.admindataset.SMTP.Rows.Add(CInt(record(1)), record(2))
        Next
    End Sub

    ''' <summary>
    ''' A command of a window to the administrator server (servercontext -1) or a media server;
    ''' False for one the stand-in does not hold. Called on the window's and the receivers' threads.
    ''' </summary>
    Public Function SendCommand(ByVal servercontext As Short, ByVal command As String()) As Boolean
        Select Case command(0)
            Case "eventex"
                Return eventexcommand(command)
            Case "media"
                Return mediacommand(servercontext, command)
            Case "metadata"
                Return metadatacommand(servercontext, command)
            Case "report"
                Return reportcommand(command)
        End Select
        Return False
    End Function

    Public Sub Close()
        closelistener()
    End Sub

    Private Sub post(ByVal answer As Action)
        replay.BeginInvoke(answer)
    End Sub

    Private Function kind(ByVal name As String) As List(Of String())
        SyncLock records
            Return records.Where(Function(r) r(0) = name).ToList
        End SyncLock
    End Function

    Private Shared Function stamp(ByVal time As String) As Long
        Return Date.ParseExact(time, TIMEFORMAT, CultureInfo.InvariantCulture).ToUniversalTime.ToFileTimeUtc
    End Function

    Private Shared Function contains(ByVal text As String, ByVal filter As String) As Boolean
        Return filter = "" OrElse text.IndexOf(filter, StringComparison.OrdinalIgnoreCase) > -1
    End Function

    Private Shared Function eventsource(ByVal deviceid As String, ByVal sourceid As String) As Integer
        Return CommonShared.GetDeviceEventSource(MEDIASERVER + 1, CShort(deviceid), CInt(sourceid))
    End Function

    Private Function devicename(ByVal deviceid As String) As String
        Return deviceid & " - " & kind("device").Where(Function(d) d(1) = deviceid).Select(Function(d) d(2)).FirstOrDefault
    End Function

    Private Function sourcename(ByVal deviceid As String, ByVal sourceid As String) As String
        Return If(kind("source").Where(Function(s) s(1) = deviceid AndAlso s(2) = sourceid).Select(Function(s) s(3)).FirstOrDefault, sourceid)
    End Function

#Region " Alarms "

    ''' <summary>
    ''' An alarm's comments as the window reads them: "filetime|userid|userinternalid|text"
    ''' joined by &lt;ateascomment&gt;.
    ''' </summary>
    Private Shared Function comments(ByVal alarm As String()) As String
        Return String.Join("<ateascomment>", alarm.Skip(7).Select(Function(c)
                                                                      Dim fields() As String = c.Split({"|"c}, 2)
                                                                      Return Converter.ToString(stamp(fields(0))) & "|" & fields(1)
                                                                  End Function))
    End Function

    Private Function eventexcommand(ByVal command As String()) As Boolean
        Dim sessionid As Long = Converter.ToLong(command(2))
        Select Case command(1)
            Case "load"
                ' first, last (UTC file times), device, source, data and comment filters, page
                Dim first As Long = Converter.ToLong(command(3)), last As Long = Converter.ToLong(command(4))
                Dim page As Integer = Converter.ToInteger(command(9))
                Dim found = kind("alarm").Where(Function(a) stamp(a(3)) >= first AndAlso stamp(a(3)) < last AndAlso contains(devicename(a(4)), command(5)) AndAlso
                                                    contains(sourcename(a(4), a(5)), command(6)) AndAlso contains(a(6), command(7)) AndAlso
                                                    contains(String.Join(" ", a.Skip(7)), command(8))).OrderByDescending(Function(a) stamp(a(3))).ToList
                Dim data As String = String.Concat(found.Skip(page * ALARMPAGESIZE).Take(ALARMPAGESIZE).Select(Function(a) ChrW(30) & String.Join(ChrW(31),
                                                   a(1), a(2), stamp(a(3)), 0, eventsource(a(4), a(5)), 0, a(6), comments(a))))
                Dim nextpage As Boolean = found.Count > (page + 1) * ALARMPAGESIZE
                post(Sub() replay.AlarmLoadCallback(sessionid, data, nextpage))
            Case "addcomment"
                ' alarmid, userid, userinternalid, text
                Dim comment As String = String.Join("|", Date.Now.ToString(TIMEFORMAT, CultureInfo.InvariantCulture), command(4), command(5), command(6))
                Dim alarm As String()
                SyncLock records
                    Dim index As Integer = records.FindIndex(Function(r) r(0) = "alarm" AndAlso r(1) = command(3))
                    If index = -1 Then Return False
                    records(index) = records(index).Concat({comment}).ToArray
                    alarm = records(index)
                End SyncLock
                post(Sub() replay.AlarmCommentCallback(sessionid, alarm(1), comments(alarm)))
            Case Else
                Return False
        End Select
        Return True
    End Function

#End Region

#Region " Metadata "

    ''' <summary>
    ''' The metadata records of devices (of a server: "1,2"; for the administrator server the
    ''' servers' ids), sources (source numbers, or event source ids after "M") and the user filter,
    ''' from first to last in time order, the first offset of them skipped.
    ''' </summary>
    Private Function findmetadata(ByVal servercontext As Short, ByVal command As String()) As List(Of String())
        Dim devices() As String = command(3).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
        Dim sources As String = command(4)
        Dim bymap As Boolean = sources.StartsWith("M")
        Dim sourcelist() As String = sources.TrimStart("M"c).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
        Dim filter As New DynamicExpression
        If command(5) <> "" Then filter.Parse(command(5), True, True, False)
        Dim first As Long = Converter.ToLong(command(6)), last As Long = Converter.ToLong(command(7))
        ' objects have no metadata here
        If command(3).StartsWith("O") Then Return New List(Of String())
        Return kind("meta").Where(Function(m) stamp(m(3)) >= first AndAlso stamp(m(3)) < last AndAlso
                                      (devices.Length = 0 OrElse devices.Contains(If(servercontext = -1, Converter.ToString(MEDIASERVER + 1), m(1)))) AndAlso
                                      (sourcelist.Length = 0 OrElse sourcelist.Contains(If(bymap, Converter.ToString(eventsource(m(1), m(2))), m(2)))) AndAlso
                                      (command(5) = "" OrElse filter.Match(m(4)))).OrderBy(Function(m) stamp(m(3))).Skip(Converter.ToInteger(command(9))).Take(Converter.ToInteger(command(8))).ToList
    End Function

    Private Function metadatacommand(ByVal servercontext As Short, ByVal command As String()) As Boolean
        Dim searchid As Long = Converter.ToLong(command(2))
        Dim found As List(Of String()) = findmetadata(servercontext, command)
        Select Case command(1)
            Case "search"
                post(Sub()
                         For Each meta As String() In found
                             replay.MetaSearchResultCallback(MEDIASERVER, searchid, CInt(meta(2)), CInt(meta(1)), meta(4), stamp(meta(3)), 0)
                         Next
                         replay.MetaSearchStatusCallback(servercontext, searchid, 0)
                     End Sub)
            Case "export"
                ' records: [context + 1 from the administrator server], source, device, data, time, spare
                Dim data As String = If(found.Count = 0, "-1", String.Concat(found.Select(Function(m) ChrW(30) & String.Join(ChrW(31),
                                        If(servercontext = -1, Converter.ToString(MEDIASERVER + 1), ""), m(2), m(1), m(4), stamp(m(3)), 0))))
                ' the chart asks with "1"
                If command(10) = "1" Then
                    post(Sub() replay.chartdialog?.MetaDataExportCallback(servercontext, searchid, data))
                Else
                    post(Sub() replay.MetaDataExportCallback(servercontext, searchid, data))
                End If
            Case Else
                Return False
        End Select
        Return True
    End Function

#End Region

End Class
