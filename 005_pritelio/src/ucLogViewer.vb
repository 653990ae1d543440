' Shows an activity log in a three-column list view (local time, user name, localized action text)
' and, when exactly one row is selected, shows that entry's details in a text box. Two lists hold
' each row's raw action code and action data at the same index as its list view row, so every
' insert, removal and clear touches all three together. DisplayLog replaces the whole view by
' appending parsed records in order, while InsertLogItem puts one new entry at the top and trims
' the bottom by MaximumItems. Column labels come from GetText through LoadCustomTexts, and column
' widths are scaled once when the handle is first created.
Imports atscomm.cConvert, atscomm.mStrings, atsobservercommon.galvefen
Imports atsobservercommon

Public Class ucLogViewer
    Const LANGUAGECODE As String = "ucLogViewer"

    ''' <summary>
    ''' Index-aligned with the SListView1 rows: the selection handler reads both lists with the
    ''' selected row index, so any change to the rows must be mirrored here at the same position.
    ''' The 50 is only an initial capacity.
    ''' </summary>
    Private actioncodes As New List(Of String)(50)
    Private actiondatalist As New List(Of String)(50)

    Private maximumitemsproperty As Integer

    Private actions As String() = {"LIVEVIDEO", "RECDOWNLOAD", _
                                    "RECDOWNLOAD2", "RECPREVIEW", _
                                    "PTZCORE", "PTZGOPRESET", "PTZSETPRESET", _
                                    "PTZRUNTOUR", "USERLOGIN", "USERLOGOUT", _
                                    "PTZAUTOTRACK", "PTZPATROL", _
                                    "MANUALRECORDING", "CUSTOMBUTTON"}

    ''' <summary>
    ''' Checked only by InsertLogItem; DisplayLog does not trim. With the default of 0, every
    ''' inserted row is removed again at once, since a count of 1 exceeds 0 and index 0 is the new
    ''' row.
    ''' </summary>
    Public Property MaximumItems() As Integer
        Get
            Return maximumitemsproperty
        End Get
        Set(ByVal value As Integer)
            maximumitemsproperty = value
        End Set
    End Property

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub LoadCustomTexts()
        SListView1.Columns(0).Text = GetText(LANGUAGECODE, 2)
        SListView1.Columns(1).Text = GetText(LANGUAGECODE, 3)
        SListView1.Columns(2).Text = GetText(LANGUAGECODE, 4)
    End Sub

    ''' <summary>
    ''' Clears the rows and both parallel lists together so that row indices and list indices stay
    ''' matched.
    ''' </summary>
    Public Sub Reset()
        SListView1.Items.Clear()
        TextBox1.Text = String.Empty
        actioncodes.Clear()
        actiondatalist.Clear()
    End Sub


    ''' <summary>
    ''' The new entry goes to index 0, so the oldest row is at the bottom. With MaximumItems 3 and
    ''' three rows, the insert makes four, and RemoveAt(3) drops the bottom row from the view and
    ''' both lists; only one row is removed per call, so a longer list stays longer.
    ''' </summary>
    Public Sub InsertLogItem(ByVal timestamp As Long, ByVal userid As Integer, ByVal userinternalid As Integer, ByVal action As String, ByVal actiondata As String)
        insertlogitemcore(timestamp, userid, userinternalid, action, actiondata, False)
        If SListView1.Items.Count > maximumitemsproperty Then
            SListView1.Items.RemoveAt(maximumitemsproperty)
            actioncodes.RemoveAt(maximumitemsproperty)
            actiondatalist.RemoveAt(maximumitemsproperty)
        End If
    End Sub

    ''' <summary>
    ''' Element 0 of logitems is skipped because the loop starts at 1. Each record must split into
    ''' exactly five fields (timestamp, user id, internal user id, action code, action data); any
    ''' other count is skipped without notice. BeginUpdate and EndUpdate hold repainting until all
    ''' rows are added.
    ''' </summary>
    Public Sub DisplayLog(ByVal logitems() As String)
        Reset()
        SListView1.BeginUpdate()
        Dim data() As String
        Dim timestamp As Long
        Dim userid As Integer, userinternalid As Integer

        For i As Integer = 1 To UBound(logitems)
            data = ASplit(0, logitems(i))
            If UBound(data) = 4 Then
                timestamp = ToLong(data(0))
                userid = ToInteger(data(1))
                userinternalid = ToInteger(data(2))
                insertlogitemcore(timestamp, userid, userinternalid, data(3), data(4), True)
            End If
        Next
        SListView1.EndUpdate()
    End Sub

    Private columnsscaled As Boolean

    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        MyBase.OnHandleCreated(e)
        If columnsscaled Then Return
        columnsscaled = True
        Dim col As ColumnHeader
        For i As Integer = 0 To SListView1.Columns.Count - 1
            col = SListView1.Columns(i)
            ' Runs on the first handle creation only, so a recreated handle keeps the widths. With a
            ' factor of 1.25, the 132 column becomes 165.
            col.Width = CInt(col.Width * galvefen.monitordpixfactor)
        Next
    End Sub

    ''' <summary>
    ''' Shared by both entry points: append True adds at the bottom for bulk loading, False inserts
    ''' at the top for live entries, and the action code and data go to the same position in the
    ''' parallel lists.
    ''' </summary>
    Private Sub insertlogitemcore(ByVal timestamp As Long, ByVal userid As Integer, ByVal userinternalid As Integer, ByVal action As String, ByVal actiondata As String, ByVal append As Boolean)
        Dim user As atscommon.cAdministratorDataSet.USERSRow()
        Dim username As String
        Dim displaytime As String
        Dim displayaction As String
        ' DataTable.Select with a filter on both ids; when no row matches, the user column stays
        ' empty, and when several match, the first is used.
        user = galvefen.administratordataset.USERS.Select("id=" & atscomm.cConvert.ToString(userid) & " AND internalid=" & atscomm.cConvert.ToString(userinternalid))
        If UBound(user) = -1 Then
            username = String.Empty
        Else
            username = user(0).username
        End If

        ' The timestamp is a Windows file time (100-nanosecond ticks since 1601 UTC);
        ' FromFileTimeUtc throws for negative or out-of-range values. Day and month are shown
        ' without leading zeros, with a 24-hour clock.
        displaytime = Format(Date.FromFileTimeUtc(timestamp).ToLocalTime, "d.M.yyyy HH:mm:ss")
        ' The localized action label is looked up under a key made from "log" and the raw action
        ' code.
        displayaction = GetText("log" & action, 1)

        If append Then
            SListView1.Items.Add(displaytime)
            SListView1.Items(SListView1.Items.Count - 1).SubItems.Add(username)
            SListView1.Items(SListView1.Items.Count - 1).SubItems.Add(displayaction)

            actioncodes.Add(action)
            actiondatalist.Add(actiondata)
        Else
            SListView1.Items.Insert(0, displaytime)
            SListView1.Items(0).SubItems.Add(username)
            SListView1.Items(0).SubItems.Add(displayaction)

            actioncodes.Insert(0, action)
            actiondatalist.Insert(0, actiondata)
        End If
    End Sub


    Private Sub SListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SListView1.SelectedIndexChanged
        ' Clearing first means no selection or a multiple selection leaves the box empty.
        TextBox1.Text = String.Empty
        If SListView1.SelectedItems.Count = 1 Then
            Dim action As String = actioncodes(SListView1.SelectedIndices(0))
            TextBox1.Text = getdetailsforaction(action, actiondatalist(SListView1.SelectedIndices(0)))
        End If
    End Sub


    ''' <summary>
    ''' Splits the stored action data and, per action code, requires an exact field count; a
    ''' mismatch returns an empty string. Each detail is one line of label, tab and value. For
    ''' example, LIVEVIDEO data with two fields gives a server line and a device line, while
    ''' USERLOGIN, USERLOGOUT and unknown codes give an empty string.
    ''' </summary>
    Private Function getdetailsforaction(ByVal action As String, ByVal actiondata As String) As String
        Dim data() As String = ASplit(0, actiondata)
        Dim actiondatalength As Integer = UBound(data) + 1

        Dim re As String = String.Empty
        Dim datetime As Date
        Select Case action
            Case "LIVEVIDEO"
                If actiondatalength <> 2 Then Return String.Empty
                re &= galvefen.servertext & vbTab & data(0) & vbCrLf
                re &= galvefen.devicetext & vbTab & data(1) & vbCrLf
            Case "RECDOWNLOAD", "RECDOWNLOAD2", "RECPREVIEW"
                If actiondatalength <> 4 Then Return String.Empty
                re &= galvefen.servertext & vbTab & data(0) & vbCrLf
                re &= galvefen.devicetext & vbTab & data(1) & vbCrLf
                ' The third and fourth fields are file times, shown as two labelled local times.
                datetime = Date.FromFileTimeUtc(ToLong(data(2))).ToLocalTime
                re &= GetText(LANGUAGECODE, 5) & "  " & Format(datetime, "d.M.yyyy HH:mm:ss") & vbCrLf
                datetime = Date.FromFileTimeUtc(ToLong(data(3))).ToLocalTime
                re &= GetText(LANGUAGECODE, 6) & "  " & Format(datetime, "d.M.yyyy HH:mm:ss") & vbCrLf
            Case "PTZCORE"
                If actiondatalength <> 2 Then Return String.Empty
                re &= galvefen.servertext & vbTab & data(0) & vbCrLf
                re &= galvefen.devicetext & vbTab & data(1) & vbCrLf
            Case "PTZGOPRESET", "PTZSETPRESET"
                If actiondatalength <> 3 Then Return String.Empty
                re &= galvefen.servertext & vbTab & data(0) & vbCrLf
                re &= galvefen.devicetext & vbTab & data(1) & vbCrLf
                re &= GetText(LANGUAGECODE, 7) & vbTab & data(2) & vbCrLf
            Case "PTZRUNTOUR"
                If actiondatalength <> 3 Then Return String.Empty
                re &= galvefen.servertext & vbTab & data(0) & vbCrLf
                re &= galvefen.devicetext & vbTab & data(1) & vbCrLf
                re &= GetText(LANGUAGECODE, 8) & vbTab & data(2) & vbCrLf
            Case "USERLOGIN"

            Case "USERLOGOUT"

            Case "PTZAUTOTRACK", "PTZPATROL"
                If actiondatalength <> 3 Then Return String.Empty
                re &= galvefen.servertext & vbTab & data(0) & vbCrLf
                re &= galvefen.devicetext & vbTab & data(1) & vbCrLf
                re &= GetText(LANGUAGECODE, 9) & vbTab & data(2) & vbCrLf
            Case "MANUALRECORDING"
                If actiondatalength <> 3 Then Return String.Empty
                re &= galvefen.servertext & vbTab & data(0) & vbCrLf
                re &= galvefen.devicetext & vbTab & data(1) & vbCrLf
                ' Only the value "1" shows START; any other value shows STOP.
                re &= GetText(LANGUAGECODE, 9) & vbTab & IIf(data(2) = "1", "START", "STOP") & vbCrLf
            Case "CUSTOMBUTTON"
                If actiondatalength <> 1 Then Return String.Empty
                re &= GetText(LANGUAGECODE, 10) & vbTab & data(0) & vbCrLf
        End Select

        Return re
    End Function
End Class
