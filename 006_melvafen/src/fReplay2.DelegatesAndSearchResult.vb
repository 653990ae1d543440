' Declares callback signatures that pass a MasterAdminContext together with server, device,
' timestamp and stream identifiers. It also holds the search handlers for the replay form. A
' DataEntered event from the search control and a change of the row-count combo both rerun the
' search by calling metasearchbutton_Click directly. applyrecordoffset moves a device id by an
' offset and keeps the new id only when it is in range and media can be opened for it.
' SearchResult is the per-hit record.
Imports atsobservercommon

Partial Public Class fReplay2
    Inherits telmevia.fSkin


    Public Delegate Sub CheckDualLoginEventHandler(sender As Form, context As MasterAdminContext, permission As atscommon.SecurityCommon.CameraPermissions, window As Integer, action As Integer)
    Public Delegate Sub MediaDownloadEventHandler(downloadoption As Integer, context As MasterAdminContext, servercontextlist As List(Of Short), useservercontextlist As List(Of Short), deviceidlist As List(Of Short), contentlist As List(Of Integer), permissionsetlist As List(Of Integer), starttimestamp As Long, stoptimestamp As Long, viewname As String, viewlayout As Byte())
    Public Delegate Sub ReplayDeviceEventHandler(context As MasterAdminContext, servercontext As Short, deviceid As Short, timestamp As Long, streamid As Integer)
    Public Delegate Sub ReplayEventEventHandler(context As MasterAdminContext, eventsourceid As Integer, timestamp As Long, streamid As Integer)
    Public Delegate Sub SaveSnapshotEventHandler(serverid As Short, servername As String, deviceid As Short, devicename As String, time As Date, data As Byte())
    Public Delegate Sub SceneHelpEventHandler()

    ''' <summary>
    ''' The search runs only while the search button is enabled. A reset request first clears the
    ''' column hints.
    ''' </summary>
    Private Sub searchcontrol_DataEntered(reset As Boolean) Handles searchcontrol.DataEntered

        If metasearchbutton.Enabled = True Then
            If reset = True Then
                datacolumnhintlist.Clear()
            End If


            ' Focus moves to the button before its click handler is invoked, as if the user had
            ' pressed it.
            metasearchbutton.Focus()
            metasearchbutton_Click(metasearchbutton, EventArgs.Empty)
        End If

    End Sub

    Private Sub rowscombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles rowscombo.SelectedIndexChanged
        ' A new row count reruns the search only when a previous search left entries in
        ' searchtotallist.
        If searchtotallist.Count <> 0 Then
            metasearchbutton_Click(metasearchbutton, e)
        End If
    End Sub

    ''' <summary>
    ''' For example, deviceid 5 with offset 3 gives 8, which is returned only if TryOpenMedia
    ''' reports at least 1 for device 8. Otherwise 5 is returned. deviceid 998 with offset 5 gives
    ''' 1003, which is outside 1..999, so 998 is returned without trying to open media.
    ''' </summary>
    Private Function applyrecordoffset(context As MasterAdminContext, servercontext As Short, deviceid As Short, offset As Short) As Short
        Dim testid As Short
        Dim mediaident As Integer = 0

        'adjust the device id of the master replay window
        testid = CShort(deviceid + offset)
        If testid < 1 OrElse testid > 999 Then
            applyrecordoffset = deviceid
            Exit Function
        End If
        ' A TryOpenMedia result below 1 counts as failure, and the original device id is kept.
        If atsobservercommon.ats.TryOpenMedia(context, servercontext, testid, -1, 7, 0, mediaident) < 1 Then
            applyrecordoffset = deviceid
        Else
            applyrecordoffset = testid
        End If

    End Function

    ''' <summary>
    ''' Plain data holder for one search hit, with public fields and no behavior. The fields
    ''' starting with "table" are kept apart from the raw servercontext, deviceorobjectid, timestamp
    ''' and eventsourceid values.
    ''' </summary>
    Private Class SearchResult
        Public accessflag As Boolean
        Public servercontext As Short
        Public deviceorobjectid As Integer
        Public timestamp As Long
        Public eventsourceid As Integer
        Public connectionexists As Integer

        Public connectionid As Long
        Public shown As Integer
        Public tablestarttime As Date
        Public tablestoptime As Date
        Public tableserver As String
        Public tabledevice As String
        Public tablesource As String
        Public tabledata As String
        Public tablestarttimestamp As Long
        Public tablestoptimestamp As Long
        Public tableserverid As Integer
        Public tabledeviceorobjectid As Integer
        Public tablesourceorelementid As Integer
        Public tableeventsourceid As Integer
    End Class

End Class
