' Keeps an in-memory log table bound to a grid and fills it either one entry at a time through
' InsertLogItem or in bulk from split text lines through DisplayLog. Both routes go through
' insertlogitemcore, which looks up the user name, turns the FILETIME timestamp into local time,
' translates the action and builds its detail text. A running counter, logid, numbers the rows,
' and the first grid column is sorted descending. LoadControl has to run first, because it binds
' the table and creates the grid helper. Export reads the rows back out as plain items.
Imports atscommon
Imports atscomm
Imports atsobservercommon
Imports atsobservercommon.galvefen

Public Class LogViewer

    Private Const LANGUAGECODE = "LogViewer"
    ''' <summary>
    ''' Rows are trimmed in batches of this size, not one per insert. With MaximumItems 1000, the
    ''' insert that brings the count to 1001 removes 50 rows, leaving 951, and the next 49 inserts
    ''' trim nothing.
    ''' </summary>
    Private Const MINREMOVECOUNT = 50

    Private loggridtable As New GridData.LOGSDataTable
    Private WithEvents loggridhelper As SkinGridHelper(Of GridData.LOGSRow)
    ''' <summary>
    ''' Reset sets this to 0 and insertlogitemcore increments it before each row, so after a reset
    ''' the first row gets id 1.
    ''' </summary>
    Private logid As Long
    ''' <summary>
    ''' Only InsertLogItem checks this limit; DisplayLog never trims. If it is left at 0, every
    ''' insert pushes the count to at least 1, which is over the limit, and a batch is removed
    ''' straight away.
    ''' </summary>
    Public Property MaximumItems As Integer

    ''' <summary>
    ''' Must be called before the other methods, since they use the bound table and grid.
    ''' </summary>
    Public Sub LoadControl()
        loggridcontrol.DataSource = loggridtable
        loggridhelper = New SkinGridHelper(Of GridData.LOGSRow)(loggrid, False, SkinGridStyle.Normal)

        loggrid.ClearSorting()
        loggrid.Columns(0).SortOrder = DevExpress.Data.ColumnSortOrder.Descending

        loggrid.Columns(0).Caption = GetText(LANGUAGECODE, 2)
        loggrid.Columns(1).Caption = GetText(LANGUAGECODE, 3)
        loggrid.Columns(2).Caption = GetText(LANGUAGECODE, 4)
        loggrid.Columns(3).Caption = " "
    End Sub

    ''' <summary>
    ''' The sort is restored along with clearing the rows, so any sorting the user picked is
    ''' replaced by descending order on the first column.
    ''' </summary>
    Public Sub Reset()
        loggridtable.Clear()
        loggrid.ClearSorting()
        loggrid.Columns(0).SortOrder = DevExpress.Data.ColumnSortOrder.Descending
        logid = 0
    End Sub

    Public Sub InsertLogItem(timestamp As Long, userid As Integer, userinternalid As Long, action As String, actiondata As String)
        ' The begin/end data update pair batches the grid refresh, so the insert and any trimming
        ' show as one update.
        loggrid.BeginDataUpdate()
        insertlogitemcore(timestamp, userid, userinternalid, action, actiondata)

        If loggridtable.Count > MaximumItems Then
            Dim removecount = MINREMOVECOUNT
            ' The batch removed is the first rows returned by an unfiltered Select, whatever order
            ' the grid is displaying. The count is clamped to the number of rows returned.
            Dim delrows() = loggridtable.Select()
            If delrows.Length < removecount Then removecount = delrows.Length

            For i = 0 To removecount - 1
                loggridtable.RemoveLOGSRow(delrows(i))
            Next
        End If

        loggrid.EndDataUpdate()
    End Sub

    ''' <summary>
    ''' Starts from an empty table. Item 0 is skipped because the loop begins at 1. lasttimestamp
    ''' comes back as the timestamp of the last accepted item and is left unchanged if none is
    ''' accepted.
    ''' </summary>
    Public Sub DisplayLog(logitems() As String, ByRef lasttimestamp As Long)
        Reset()

        loggrid.BeginDataUpdate()

        For i = 1 To logitems.Length - 1
            Dim logitem = StringHelper.SafeSplit(0, logitems(i))
            ' UBound 4 means exactly five fields: timestamp, user id, user internal id, action and
            ' action data. Lines with any other count are skipped.
            If UBound(logitem) <> 4 Then Continue For

            Dim timestamp = Converter.ToLong(logitem(0), True)
            Dim userid = Converter.ToInteger(logitem(1), True)
            Dim userinternalid = Converter.ToLong(logitem(2), True)
            insertlogitemcore(timestamp, userid, userinternalid, logitem(3), logitem(4))
            ' The timestamp is taken in loop order, not as the largest value seen.
            lasttimestamp = timestamp
        Next

        loggrid.EndDataUpdate()
    End Sub

    Public Function Export() As List(Of SystemLogItem)
        Dim items As New List(Of SystemLogItem)
        Dim rows() = loggridtable.Select()
        For i = 0 To rows.Length - 1
            ' Rows are exported in the order Select returns them. The time is written as d.M.yyyy
            ' HH:mm:ss, so 5 March at 14:07:09 becomes 5.3.yyyy 14:07:09.
            Dim newitem As New SystemLogItem With {.datetext = Format(rows(i).logtime, "d.M.yyyy HH:mm:ss"),
                                                   .username = rows(i).username,
                                                   .actiontext = rows(i).actiontext,
                                                   .actiondata = rows(i).actiondata}
            items.Add(newitem)
        Next
        Return items
    End Function

    Public Sub ToggleSearch()
        If loggrid.IsFindPanelVisible Then
            loggrid.HideFindPanel()
        Else
            loggrid.ShowFindPanel()
        End If
    End Sub

    Private Sub insertlogitemcore(timestamp As Long, userid As Integer, userinternalid As Long, action As String, actiondata As String)
        ' A user matches only when both id and internalid are equal. If nothing matches, the name
        ' stays empty and the row is still added.
        Dim usrs = maincontext.admindataset.USERS.Select("id=" & Converter.ToString(userid) & " AND internalid=" & Converter.ToString(userinternalid))
        Dim username = ""
        If UBound(usrs) > -1 Then username = usrs(0).username
        ' The timestamp is read as a Windows FILETIME, meaning 100-nanosecond ticks since 1601 in
        ' UTC, and is then converted to local time.
        Dim locdatetime = DateTime.FromFileTimeUtc(timestamp).ToLocalTime
        ' The action text is looked up under "log" plus the action name, so "USERLOGIN" uses the
        ' key "logUSERLOGIN".
        Dim actionstring = GetText("log" & action, 1)

        logid += 1

        Dim newlogrow = loggridtable.NewLOGSRow
        newlogrow.id = logid
        newlogrow.logtime = locdatetime
        newlogrow.username = username
        newlogrow.actiontext = actionstring
        newlogrow.actiondata = getdetailsforaction(action, actiondata)
        loggridtable.AddLOGSRow(newlogrow)
    End Sub

    ''' <summary>
    ''' Splits actiondata the same way DisplayLog splits a log line, then formats the fields for
    ''' known actions. Each field is added as a label, two spaces, the value and two spaces. A case
    ''' with fewer fields than it needs returns an empty string, and unlisted actions, as well as
    ''' USERLOGOUT, also yield empty text. For example, PTZCORE with fields srv and cam gives the
    ''' server label, srv, the device label and cam.
    ''' </summary>
    Private Function getdetailsforaction(action As String, actiondata As String) As String
        Dim data = StringHelper.SafeSplit(0, actiondata)
        Dim itemcount = data.Length
        Dim text = ""

        Select Case action
            Case "LIVEVIDEO", "LIVETRANSACT"
                If itemcount < 2 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commondevicetext & "  " & data(1) & "  "

            Case "RECDOWNLOAD", "RECPREVIEW"
                'recording search
                If itemcount < 4 Then Return ""

                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commondevicetext & "  " & data(1) & "  "
                Dim loctime = DateTime.FromFileTimeUtc(Converter.ToLong(data(2), True)).ToLocalTime
                text += GetText(LANGUAGECODE, 5) & "  " & Format(loctime, "d.M.yyyy HH:mm:ss") & "  "
                loctime = DateTime.FromFileTimeUtc(Converter.ToLong(data(3), True)).ToLocalTime
                text += GetText(LANGUAGECODE, 6) & "  " & Format(loctime, "d.M.yyyy HH:mm:ss") & "  "

                'old versions might have missing or different info here
                Dim userid As Long = 0
                ' A fifth field, when present, is read as a user id. The name is appended only for
                ' ids above 0, so a missing, zero or unparsable value adds nothing.
                If itemcount >= 5 Then userid = Converter.ToLong(data(4), True)
                If userid > 0 Then
                    text += GetText(LANGUAGECODE, 15) & "  " & GetUserName(maincontext, userid) & "  "
                End If

            Case "PTZCORE"
                If itemcount < 2 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commondevicetext & "  " & data(1) & "  "
            Case "PTZGOPRESET", "PTZSETPRESET"
                If itemcount < 3 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commondevicetext & "  " & data(1) & "  "
                text += GetText(LANGUAGECODE, 7) & "  " & data(2) & "  "

            Case "PTZRUNTOUR"
                If itemcount < 3 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commondevicetext & "  " & data(1) & "  "
                text += GetText(LANGUAGECODE, 8) & "  " & data(2) & "  "

            Case "USERLOGIN"
                'userlogin
                Dim usr = ""
                ' This case does not return early, so an empty data string still shows the label
                ' with a blank user.
                If itemcount >= 1 Then usr = data(0)
                text += GetText(LANGUAGECODE, 11) & "  " & usr & "  "

            Case "USERLOGOUT"

            Case "PTZAUTOTRACK", "PTZPATROL"
                If itemcount < 3 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commondevicetext & "  " & data(1) & "  "
                text += GetText(LANGUAGECODE, 9) & "  " & data(2) & "  "

            Case "MANUALRECORDING"
                'start/stop
                If itemcount < 3 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commondevicetext & "  " & data(1) & "  "
                ' Only the exact value "1" shows START; any other value, including an empty one,
                ' shows STOP.
                text += GetText(LANGUAGECODE, 9) & "  " & If(data(2) = "1", "START", "STOP") & "  "

            Case "CUSTOMBUTTON"
                'button name & down/up
                If itemcount < 1 Then Return ""
                ' If the second field is missing, the trigger defaults to "1".
                Dim trigger = "1"
                If itemcount >= 2 Then trigger = data(1)
                text += GetText(LANGUAGECODE, 10) & "  " & data(0) & "  "
                text += GetText(LANGUAGECODE, 9) & "  " & trigger & "  "

            Case "RECPROTECT"
                ' Needs five fields: server, camera, start time, end time and mode. The mode is
                ' shown as it is.
                If itemcount < 5 Then Return ""
                'server, camera, starttime, endtime, mode
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commondevicetext & "  " & data(1) & "  "
                Dim loctime = DateTime.FromFileTimeUtc(Converter.ToLong(data(2), True)).ToLocalTime
                text += GetText(LANGUAGECODE, 5) & "  " & Format(loctime, "d.M.yyyy HH:mm:ss") & "  "
                loctime = DateTime.FromFileTimeUtc(Converter.ToLong(data(3), True)).ToLocalTime
                text += GetText(LANGUAGECODE, 6) & "  " & Format(loctime, "d.M.yyyy HH:mm:ss") & "  "
                text += GetText(LANGUAGECODE, 12) & "  " & data(4) & "  "

            Case "CREATEUSER", "CREATEGROUP", "REMOVEUSER", "REMOVEGROUP"
                'username
                If itemcount < 1 Then Return ""
                text += GetText(LANGUAGECODE, 13) & "  " & data(0) & "  "

            Case "DEVICEADD", "DEVICEREMOVE", "DEVICEUPDATE"
                If itemcount < 2 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commondevicetext & "  " & data(1) & "  "

            Case "MEDIASTOREADD", "MEDIASTOREREMOVE", "MEDIASTOREUPDATE"
                If itemcount < 2 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                ' The second field is labelled with the literal text "id", not a translated label.
                text += "id" & "  " & data(1) & "  "

            Case "RULEADD", "RULEREMOVE", "RULEUPDATE"
                If itemcount < 2 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += GetText(LANGUAGECODE, 14) & "  " & data(1) & "  "

            Case "USERINVALIDLOGIN"
                'username attempted
                If itemcount < 2 Then Return ""
                text += GetText(LANGUAGECODE, 13) & "  " & data(0) & "  "
                text += GetText(LANGUAGECODE, 11) & "  " & data(1) & "  "

            Case "RECREPLAY"
                ' Needs server, device and a single start time. An optional fourth field is
                ' handled like the user id in the recording search case.
                If itemcount < 3 Then Return ""

                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commondevicetext & "  " & data(1) & "  "
                Dim loctime = DateTime.FromFileTimeUtc(Converter.ToLong(data(2), True)).ToLocalTime
                text += GetText(LANGUAGECODE, 5) & "  " & Format(loctime, "d.M.yyyy HH:mm:ss") & "  "

                Dim userid As Long = 0
                If itemcount >= 4 Then userid = Converter.ToLong(data(3), True)
                If userid > 0 Then
                    text += GetText(LANGUAGECODE, 15) & "  " & GetUserName(maincontext, userid) & "  "
                End If

            Case "MOTIONCHANGE"
                If itemcount < 2 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commondevicetext & "  " & data(1) & "  "

            Case "NEURALSETUP", "NEURALZONES", "NEURALSOURCE"
                If itemcount < 2 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commondevicetext & "  " & data(1) & "  "

            Case "REMOTECONTROL"
                If itemcount < 2 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commondevicetext & "  " & data(1) & "  "

            Case "EVENTSDEVICE"
                If itemcount < 2 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commondevicetext & "  " & data(1) & "  "

            Case "EVENTSEXTERNAL"
                If itemcount < 2 Then Return ""
                ' Uses the object and element labels, not server and device.
                text += COMMONTEXTS.commonobjecttext & "  " & data(0) & "  "
                text += COMMONTEXTS.commonelementtext & "  " & data(1) & "  "

            Case "EVENTSTIME"
                If itemcount < 2 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commoneventtext & "  " & data(1) & "  "

            Case "SERVERADD", "SERVERUPDATE", "SERVERREMOVE"
                If itemcount < 1 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "

            Case "OUTPUT"
                ' Needs four fields. The third and fourth reuse the labels that CUSTOMBUTTON uses
                ' for its name and trigger.
                If itemcount < 4 Then Return ""
                text += COMMONTEXTS.commonservertext & "  " & data(0) & "  "
                text += COMMONTEXTS.commondevicetext & "  " & data(1) & "  "
                text += GetText(LANGUAGECODE, 10) & "  " & data(2) & "  "
                text += GetText(LANGUAGECODE, 9) & "  " & data(3) & "  "
        End Select

        Return text
    End Function
End Class
