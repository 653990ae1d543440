' Prints and previews ten kinds of report from one form: a single image with its note, alarms,
' devices, a plain transaction text, event rules, device pairings, a system log, servers, servers
' with their users, and users with their servers. A caller first calls one Prepare method, which
' stores that report's data in fields and sets the report key. Load then sets margins, orientation
' and title from the key and attaches PrintDocument1 to the preview control. Each PrintPage event
' goes to one draw routine, which draws a header, as many rows as fit and a footer, then uses
' statusoffset and statuspage to continue on the next page. resetstatus must run before every
' rendering pass, because the preview and the printer both walk this same page state.
Imports System.Drawing.Printing
Imports System.IO
Imports atscommon
Imports atscomm
Imports atsobservercommon

''' <summary>
''' One form holds the preview control, the print document, the print dialog and two buttons. Only
''' one report key is stored at a time, so the report drawn is always the one named by the most
''' recent Prepare call.
''' </summary>
Public Class fPrint

#Region "report data"

    '   constant
    Public Class PrintAlarmRecord
        ''' <summary>
        ''' Row of the alarm report. The time, device, source and data strings are drawn as given
        ''' into the first four columns. The comment string is reduced by getalarmcommentshort to
        ''' its last entry before it is drawn into the wide fifth column.
        ''' </summary>
        Public alarmopen As Boolean
        Public alarmtime As String
        Public alarmdevice As String
        Public alarmsource As String
        Public alarmdata As String
        Public alarmcomment As String
    End Class
    ''' <summary>
    ''' Row of the device report. Each of the eight strings fills one column in field order, from id
    ''' to rule. All of them are text, so callers format ports and ids before filling the record.
    ''' </summary>
    Public Class PrintDeviceRecord
        Public id As String
        Public name As String
        Public type As String
        Public address As String
        Public port As String
        Public user As String
        Public ptz As String
        Public rule As String
    End Class
    ''' <summary>
    ''' Top of a three-level tree: device, then sources, then handles. Each node becomes one printed
    ''' row. PrepareEventsReport counts the rows in the same depth-first order that
    ''' printeventsreport walks them, and both must keep that order to agree on the total.
    ''' </summary>
    Public Class PrintEventDeviceRecord
        Public deviceid As Short
        Public eventsourcelist As New List(Of PrintEventSourceRecord)
    End Class
    ''' <summary>
    ''' A source row of the events report. devicesourceid goes to GetDeviceSourceText together with
    ''' the parent device id. eventhandlelist is created empty, so a source with no handles prints a
    ''' single line.
    ''' </summary>
    Public Class PrintEventSourceRecord
        Public devicesourceid As DEVICESOURCE
        Public eventhandlelist As New List(Of PrintEventHandleRecord)
    End Class
    ''' <summary>
    ''' One target of an event source. serverid and deviceid name the target device. Each True flag
    ''' adds its caption to the target line in this fixed order: live, record, preset, program,
    ''' output, email, url, counter.
    ''' </summary>
    Public Class PrintEventHandleRecord
        Public serverid As Short
        Public deviceid As Short
        Public haslive As Boolean
        Public hasrecord As Boolean
        Public haspreset As Boolean
        Public hasprogram As Boolean
        Public hasoutput As Boolean
        Public hasemail As Boolean
        Public hasurl As Boolean
        Public hascounter As Boolean
    End Class
    ''' <summary>
    ''' Serves both as a top-level server row and as a row nested under a user. maxdevices and
    ''' actualdevices are printed only in the server reports, profile only in the user-server
    ''' report. userlist has no initializer, so it must be assigned before PrepareServerUserReport
    ''' counts it.
    ''' </summary>
    Public Class PrintServerRecord
        Public serverid As Short
        Public name As String
        Public lan As String
        Public wan As String
        Public maxdevices As String
        Public actualdevices As String
        Public profile As String
        Public userlist As List(Of PrintUserRecord)
    End Class
    ''' <summary>
    ''' Serves both as a top-level user row and as a row nested under a server. serverlist has no
    ''' initializer and must be assigned before PrepareUserServerReport and getuserserverrecord read
    ''' its Count.
    ''' </summary>
    Public Class PrintUserRecord
        Implements IComparable(Of PrintUserRecord)
        Public userid As Integer
        Public username As String
        Public group As String
        Public profile As String
        Public serverlist As List(Of PrintServerRecord)
        ''' <summary>
        ''' Orders users by username with String.CompareTo, which compares culture-sensitively.
        ''' List(Of PrintUserRecord).Sort can therefore order users alphabetically; this form itself
        ''' never sorts.
        ''' </summary>
        Public Function CompareTo(other As PrintUserRecord) As Integer Implements IComparable(Of PrintUserRecord).CompareTo
            Return username.CompareTo(other.username)
        End Function
    End Class

#End Region


#Region "data"

    '   variable data
    Dim report As String
    ''' <summary>
    ''' Data for the single-image report. A server id or device id of 0 means the value was not
    ''' given, and then only the label of that line is printed. The timestamp is a Windows file
    ''' time; 0 leaves the time line empty.
    ''' </summary>
    Dim shotreportusername As String
    Dim shotreportserverid As Short
    Dim shotreportservername As String
    Dim shotreportdeviceid As Short
    Dim shotreportdevicename As String
    Dim shotreporttimestamp As Long
    Dim shotreportnote As String
    ''' <summary>
    ''' Encoded image bytes. They are decoded into a new Bitmap each time the page is drawn, so the
    ''' preview and the printout each decode them separately.
    ''' </summary>
    Dim shotreportimage As Byte()

    ''' <summary>
    ''' Alarm report data. The two days appear in the caption band, the user name in the footer, and
    ''' the list supplies one table row per record.
    ''' </summary>
    Dim alarmreportusername As String
    Dim alarmreportfirstday As Date
    Dim alarmreportlastday As Date
    Dim alarmreportrecordlist As List(Of PrintAlarmRecord)
    
    ''' <summary>
    ''' Device report data. The server text follows the caption, and each list entry is one row.
    ''' </summary>
    Dim devicereportusername As String
    Dim devicereportserver As String
    Dim devicereportrecordlist As List(Of PrintDeviceRecord)
    
    ''' <summary>
    ''' Whole transaction text. It is split on CRLF into print lines at each page, and statusoffset
    ''' indexes those lines.
    ''' </summary>
    Dim transactionreporttext As String

    ''' <summary>
    ''' Server context index for looking up device and source names in the events report. Target
    ''' rows instead use each handle's own serverid minus one.
    ''' </summary>
    Dim eventsreportcontext As Short
    Dim eventsreportusername As String
    Dim eventsreportserver As String
    Dim eventsreporteventdevicelist As List(Of PrintEventDeviceRecord)
    ''' <summary>
    ''' Total rows of the events report: one per device, one per source and one per handle. Example:
    ''' device A has one source with 3 handles and device B has no sources, giving 1+1+3 + 1 = 6.
    ''' Paging ends when statusoffset reaches this value.
    ''' </summary>
    Dim eventsreportrowcount As Integer
    ''' <summary>
    ''' Each pairing device takes four printed rows: its name, then its detail, record and preview
    ''' links. Row r therefore belongs to device r \ 4 and is line r Mod 4 of that device.
    ''' </summary>
    Const ROWSPERDEVICE As Integer = 4

    Dim pairingreportcontext As Short
    Dim pairingreportusername As String
    Dim pairingreportserver As String
    ''' <summary>
    ''' Device rows in the given order. The report reads id, detailoffset, recordoffset and
    ''' previewoffset from each one, and pairingreportcontext selects the server whose DEVICES table
    ''' is searched for linked ids.
    ''' </summary>
    Dim pairingreportdevicerows() As cServerDataSet.DEVICESRow
    Dim pairingreportrowcount As Integer

    ''' <summary>
    ''' System log data. The dates, the log user (or text 12 when it is empty) and the section
    ''' number make up the caption, and each cLogRecord fills two printed lines.
    ''' </summary>
    Dim systemlogusername As String
    Dim systemlogfirstdate As Date
    Dim systemloglastdate As Date
    Dim systemlogsection As Integer
    Dim systemlogloguser As String
    Dim systemloglist As List(Of cLogRecord)
    ''' <summary>
    ''' Record count taken at Prepare time. The print loop and the end-of-report test use this
    ''' count, not the list's live Count.
    ''' </summary>
    Dim systemlogitemcount As Integer

    ''' <summary>
    ''' Shared by the SERVER and SERVERUSER reports. Both Prepare methods write these two fields,
    ''' and both print routines read them.
    ''' </summary>
    Dim serverreportusername As String
    Dim serverreportlist As List(Of PrintServerRecord)

    ''' <summary>
    ''' Rows of the server-user report: one per server plus one per user of that server. The print
    ''' loop runs to this value, and getserveruserrecord turns each row index back into a record.
    ''' </summary>
    Dim serveruserreportrowcount As Integer

    Dim userserverreportusername As String
    Dim userserverreportlist As List(Of PrintUserRecord)
    ''' <summary>
    ''' Rows of the user-server report: one per user plus one per server of that user.
    ''' </summary>
    Dim userserverreportrowcount As Integer

    '   status data
    Dim statuspage As Integer
    ''' <summary>
    ''' Page state carried between PrintPage calls. statusoffset is the index of the next unprinted
    ''' row or line, and statuspage is the number shown in the footer. pagestotal is written only
    ''' when the last page is drawn, and it bounds mouse-wheel paging.
    ''' </summary>
    Dim statusoffset As Integer
    Dim pagestotal As Integer

    '   texts
    Dim accepttext As String

#End Region


#Region "startup"

    Public Sub New()
        InitializeComponent()
        MyBase.afterinitialize()
    End Sub
    ''' <summary>
    ''' Sizes the form to a page-shaped window inside the parent and centres it there. In portrait
    ''' the height is the parent height minus 20 and the width is that height divided by 1.3. In
    ''' landscape the height is the parent height minus 60 and the width is that height times 1.3.
    ''' </summary>
    Public Sub UpdateWindow(ByVal landscape As Boolean,
    ByVal parentlocation As Point,
    ByVal parentsize As Size)
        SuspendLayout()
        ' Example: a parent 800 high gives a 780 × 600 window in portrait, or 740 × 962 in
        ' landscape (962 is 740 × 1.3 rounded). Width and Height are integers, so the Single
        ' results are rounded when assigned.
        If Not landscape Then
            Height = parentsize.Height - 20
            Width = Height / 1.3F
        Else
            Height = parentsize.Height - 60
            Width = Height * 1.3F
        End If
        ' Centring: half of the size difference is added to the parent's location on each axis.
        ' Where the parent is narrower than the form, the left offset is negative.
        Left = parentlocation.X + (parentsize.Width - Width) / 2
        Top = parentlocation.Y + (parentsize.Height - Height) / 2
        ResumeLayout()
    End Sub
    ''' <summary>
    ''' Stores everything the image page needs and selects the SHOT key. Nothing is drawn here;
    ''' drawing waits for the preview or the printer to raise PrintPage.
    ''' </summary>
    Public Sub PrepareShotReport(ByVal username As String,
    ByVal serverid As Short,
    ByVal servername As String,
    ByVal deviceid As Short,
    ByVal devicename As String,
    ByVal timestamp As Long,
    ByVal note As String,
    ByVal image As Byte())
        report = "SHOT"
        shotreportusername = username
        shotreportserverid = serverid
        shotreportservername = servername
        shotreportdeviceid = deviceid
        shotreportdevicename = devicename
        shotreporttimestamp = timestamp
        shotreportnote = note
        shotreportimage = image
    End Sub
    ''' <summary>
    ''' Variant without server, device or user. The ids are zeroed so the print routine draws only
    ''' the labels of those lines, and the footer reads "Printed by: " followed by nothing.
    ''' </summary>
    Public Sub PrepareShotReport(ByVal timestamp As Long,
    ByVal note As String,
    ByVal image As Byte())
        report = "SHOT"
        shotreportusername = ""
        shotreportserverid = 0
        shotreportservername = ""
        shotreportdeviceid = 0
        shotreportdevicename = ""
        shotreporttimestamp = timestamp
        shotreportnote = note
        shotreportimage = image
    End Sub
    ''' <summary>
    ''' The list reference itself is stored, not a copy, so records changed before printing show up
    ''' in the output.
    ''' </summary>
    Public Sub PrepareAlarmReport(ByVal username As String,
    ByVal firstday As Date, ByVal lastday As Date,
    ByVal recordlist As List(Of PrintAlarmRecord))
        report = "ALARM"
        alarmreportusername = username
        alarmreportfirstday = firstday
        alarmreportlastday = lastday
        alarmreportrecordlist = recordlist
    End Sub
    Public Sub PrepareDeviceReport(ByVal username As String,
    ByVal server As String,
    ByVal devicelist As List(Of PrintDeviceRecord))
        report = "DEVICE"
        devicereportusername = username
        devicereportserver = server
        devicereportrecordlist = devicelist
    End Sub
    ''' <summary>
    ''' The text is kept whole and split into lines when each page is drawn.
    ''' </summary>
    Public Sub PrepareTransactionReport(ByVal transaction As String)
        report = "TRANSACTION"
        transactionreporttext = transaction
    End Sub
    Public Sub PrepareEventsReport(ByVal servercontext As Short,
    ByVal username As String, ByVal server As String,
    ByVal eventdevicelist As List(Of PrintEventDeviceRecord))
        '   prepares data for report
        report = "EVENTS"
        eventsreportcontext = servercontext
        eventsreportusername = username
        eventsreportserver = server
        eventsreporteventdevicelist = eventdevicelist
        '   calculate number of rows
        For devicecount As Integer = 0 To eventdevicelist.Count - 1
            eventsreportrowcount += 1
            For sourcecount As Integer = 0 To eventdevicelist(devicecount).eventsourcelist.Count - 1
                eventsreportrowcount += 1
                eventsreportrowcount += eventdevicelist(devicecount).eventsourcelist(sourcecount).eventhandlelist.Count
            Next
        Next
    End Sub
    Public Sub PreparePairingReport(ByVal servercontext As Short,
    ByVal username As String, ByVal server As String,
    ByVal rows() As cServerDataSet.DEVICESRow)
        '   prepares data for report
        report = "PAIRING"
        pairingreportcontext = servercontext
        pairingreportusername = username
        pairingreportserver = server
        pairingreportdevicerows = rows
        ' Four rows per device. Example: three rows give UBound 2, so 4 × 3 = 12 printed rows. An
        ' empty array gives UBound -1 and 0 rows.
        pairingreportrowcount = ROWSPERDEVICE * (UBound(rows) + 1)
    End Sub
    Public Sub PrepareSystemLogReport(ByVal username As String,
    ByVal firstdate As Date, ByVal lastdate As Date,
    ByVal section As Integer, ByVal loguser As String,
    ByVal loglist As List(Of cLogRecord))
        '   prepares data for report
        report = "SYSTEMLOG"
        systemlogusername = username
        systemlogfirstdate = firstdate
        systemloglastdate = lastdate
        systemlogsection = section
        systemlogloguser = loguser
        systemloglist = loglist
        ' The count is taken now, so rows added to loglist afterwards are not printed.
        systemlogitemcount = loglist.Count
    End Sub
    
    Public Sub PrepareServerReport(ByVal username As String,
    ByVal serverlist As List(Of PrintServerRecord))
        '   prepares data for report
        report = "SERVER"
        serverreportusername = username
        serverreportlist = serverlist
    End Sub
    Public Sub PrepareServerUserReport(ByVal username As String,
    ByVal serverlist As List(Of PrintServerRecord))
        '   prepares data for report
        report = "SERVERUSER"
        serverreportusername = username
        serverreportlist = serverlist
        '   calculate number of rows
        For servercount As Integer = 0 To serverreportlist.Count - 1
            serveruserreportrowcount += 1
            serveruserreportrowcount += serverreportlist(servercount).userlist.Count
        Next
    End Sub
    Public Sub PrepareUserServerReport(ByVal username As String,
    ByVal userlist As List(Of PrintUserRecord))
        '   prepares data for report
        report = "USERSERVER"
        userserverreportusername = username
        userserverreportlist = userlist
        '   calculate number of rows
        For usercount As Integer = 0 To userserverreportlist.Count - 1
            userserverreportrowcount += 1
            userserverreportrowcount += userserverreportlist(usercount).serverlist.Count
        Next
    End Sub
    ''' <summary>
    ''' Prepares the form for the report chosen earlier. The page state is reset before the preview
    ''' can render, so the preview starts at page 1 with row 0.
    ''' </summary>
    Private Sub fPrint_Load(sender As Object, e As EventArgs) Handles Me.Load
        resetstatus()
        '   settings
        Dim mymargins As Margins = PrintDocument1.DefaultPageSettings.Margins
        ' Page margins are in hundredths of an inch, so 40 is 0.4 inch on every side.
        ' MarginBounds, which every draw routine uses for its layout, is derived from these
        ' margins.
        mymargins.Left = 40
        mymargins.Right = 40
        mymargins.Top = 40
        mymargins.Bottom = 40
        '   orientation
        Select Case report
            ' Every report except ALARM prints in portrait. The alarm table is landscape, which
            ' gives its comment column a third of a wider page.
            Case "SHOT", "DEVICE", "TRANSACTION", "EVENTS", "PAIRING", "SYSTEMLOG", "SERVER", "SERVERUSER", "USERSERVER"
                PrintDocument1.DefaultPageSettings.Landscape = False
            Case "ALARM"
                PrintDocument1.DefaultPageSettings.Landscape = True
        End Select
        ' The preview builds its pages by raising PrintPage for each page, so it shares
        ' statusoffset and statuspage with real printing.
        PrintPreviewControl1.Document = PrintDocument1
        '   texts
        atsobservercommon.galvefen.LoadTexts(Me)
        Select Case report
            Case "SHOT"
                Text = atsobservercommon.galvefen.GetText(Name, 50)
            Case "DEVICE"
                Text = atsobservercommon.galvefen.GetText(Name, 51)
            Case "ALARM"
                Text = atsobservercommon.galvefen.GetText(Name, 52)
            Case "TRANSACTION"
                Text = atsobservercommon.galvefen.GetText(Name, 53)
            Case "EVENTS"
                Text = atsobservercommon.galvefen.GetText(Name, 54)
            Case "PAIRING"
                Text = atsobservercommon.galvefen.GetText(Name, 55)
            Case "SYSTEMLOG"
                Text = atsobservercommon.galvefen.GetText(Name, 56)
            Case "SERVER"
                Text = atsobservercommon.galvefen.GetText(Name, 57)
            Case "SERVERUSER"
                Text = atsobservercommon.galvefen.GetText(Name, 58)
            Case "USERSERVER"
                Text = atsobservercommon.galvefen.GetText(Name, 59)
        End Select
        SkinTextCenter = Text
        ' The accept text comes from another form's text table. getalarmcommentshort shows it for
        ' an alarm whose only comment entry has no text.
        accepttext = atsobservercommon.galvefen.GetText("fReplay2", 102)
    End Sub

#End Region

#Region "frame and print controls"

    ''' <summary>
    ''' Lets the preview fill the client area below its top edge. AutoZoom is set again so the page
    ''' is refitted to the new size.
    ''' </summary>
    Private Sub fPrint_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        Dim newpreviewsize As Size = ClientSize
        newpreviewsize.Height -= PrintPreviewControl1.Top
        PrintPreviewControl1.Size = newpreviewsize
        PrintPreviewControl1.AutoZoom = True
    End Sub
    '   print button
    Private Sub SButton1_Click(sender As Object, e As EventArgs) Handles SButton1.Click
        '   print
        resetstatus()
        ' resetstatus had to run first: the preview left statusoffset at the end of the data.
        ' Without the reset, the alarm loop, for example, would start past the last record, so the
        ' printer would get a page with only the header and footer.
        PrintDialog1.Document = PrintDocument1
        ' The dialog offers no print-to-file option, so output only goes to a printer.
        PrintDialog1.AllowPrintToFile = False
        ' The dialog is not shown while telmevia.Skin.mastercloseflag is set. Exceptions thrown by
        ' Print are caught and dropped here.
        If Not telmevia.Skin.mastercloseflag AndAlso PrintDialog1.ShowDialog(Me) = DialogResult.OK Then
            Try
                ' The dialog gives the document a controller with a status window, which under Mono
                ' sends no job to the printer; the standard one prints.
                PrintDocument1.PrintController = New StandardPrintController
                PrintDocument1.Print()
            Catch ex As Exception
            End Try
        End If
    End Sub
    '   close button
    Private Sub SButton2_Click(sender As Object, e As EventArgs) Handles SButton2.Click
        Close()
    End Sub
    '   centralized printing
    '   ---------------------
    '   status
    Private Sub resetstatus()
        ' Page numbering starts at 1 and rows at index 0. Load and the print button call this
        ' before each rendering pass.
        statuspage = 1
        statusoffset = 0
    End Sub

    '   page printing
    '   =============
    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Mono's printer graphics draw shapes in hundredths of an inch but place text in points,
        ' which moves text off its place and out of its layout rectangles. Drawing in points scaled
        ' to hundredths of an inch puts both in place (the text at 72 % of its size).
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Not PrintDocument1.PrintController.IsPreview Then
            e.Graphics.PageUnit = GraphicsUnit.Point
            e.Graphics.ScaleTransform(0.72F, 0.72F)
        End If
        '   delegate printing
        Select Case report
            ' Each routine draws one page and sets HasMorePages; PrintDocument keeps raising
            ' PrintPage while that is True. A key that matches no case draws nothing, and
            ' HasMorePages keeps its default of False, so rendering ends after one blank page.
            Case "SHOT"
                printshotreport(e)
            Case "ALARM"
                printalarmreport(e)
            Case "DEVICE"
                printdevicereport(e)
            Case "TRANSACTION"
                printtransactionreport(e)
            Case "EVENTS"
                printeventsreport(e)
            Case "PAIRING"
                printpairingreport(e)
            Case "SYSTEMLOG"
                printlogreport(e)
            Case "SERVER"
                printserverreport(e)
            Case "SERVERUSER"
                printserveruserreport(e)
            Case "USERSERVER"
                printuserserverreport(e)
        End Select
    End Sub

    '   previewer
    '   =========
    Private Sub PrintPreviewControl1_Click(sender As Object, e As EventArgs) Handles PrintPreviewControl1.Click
        ' Mouse-wheel messages go to the focused control, so a click hands the preview the focus
        ' its MouseWheel handler needs.
        PrintPreviewControl1.Focus()
    End Sub
    '   mousewheel scrolling and zooming
    Private Sub PrintPreviewControl1_MouseWheel(sender As Object, e As MouseEventArgs) Handles PrintPreviewControl1.MouseWheel
        ' One wheel notch is a Delta of 120. Rolling towards the user gives a negative Delta, and
        ' subtracting it moves to a later page. Example: Delta -240 gives scrolldelta -2, so
        ' StartPage 3 becomes 5, clamped to the range 0 to pagestotal - 1.
        If e.Delta <> 0 Then
            Dim scrolldelta As Integer = e.Delta \ 120
            Dim oldpage As Integer = PrintPreviewControl1.StartPage
            Dim newpage As Integer = oldpage - scrolldelta
            If newpage < 0 Then newpage = 0
            If newpage > pagestotal - 1 Then newpage = pagestotal - 1
            If newpage <> oldpage Then PrintPreviewControl1.StartPage = newpage
        End If
    End Sub

#End Region


#Region "print report"

    ''' <summary>
    ''' Draws the one-page image report: logo, top rule, three banded label lines, the scaled image,
    ''' a note box and the footer. The image is decoded from shotreportimage on every call.
    ''' </summary>
    Private Sub printshotreport(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '   define data
        Dim memorystream As New MemoryStream(shotreportimage)
        '   define fonts
        Dim fontcommonregular As New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
        Dim fontcommonbold As New Font("Arial", 10, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontsmallregular As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        Dim fontfooter As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        '   draw logo
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        ' The logo is drawn at one eighth of its resource size, right-aligned at the top margin.
        ' The top rule runs 10 units below it across the full margin width. Every report except
        ' TRANSACTION uses this same header.
        Dim logosize As New Size(My.Resources.logoflat.Width / 8, My.Resources.logoflat.Height / 8)
        Dim x As Integer = e.MarginBounds.Left + e.MarginBounds.Width - logosize.Width
        Dim y As Integer = e.MarginBounds.Top
        Dim logolocation As New Point(x, y)
        e.Graphics.DrawImage(My.Resources.logoflat, New Rectangle(logolocation, logosize))
        '   draw topline
        x = e.MarginBounds.Left
        y = e.MarginBounds.Top + logosize.Height + 10
        Dim topline As New Pen(Color.Black, 1)
        e.Graphics.DrawLine(topline, x, y, x + e.MarginBounds.Width, y)
        topline.Dispose()
        '   prepare rownumber
        Dim captionheight As Integer = CInt(fontcommonregular.GetHeight(e.Graphics)) + 2
        Dim mybrush As New SolidBrush(Color.FromArgb(232, 232, 232))
        '   print from
        y += 40
        e.Graphics.FillRectangle(mybrush, New Rectangle(x, y, e.MarginBounds.Width, captionheight))
        Dim s As String = atsobservercommon.galvefen.GetText(Name, 2)
        e.Graphics.DrawString(s, fontcommonregular, Brushes.Black, x + 5, y + 1)
        ' Only a positive id prints its value, a quarter of the width in from the left. An id of 0
        ' from the short overload leaves just the label.
        If shotreportserverid > 0 Then
            s = shotreportserverid & " - " & shotreportservername
            e.Graphics.DrawString(s, fontcommonbold, Brushes.Black, x + CInt(e.MarginBounds.Width / 4), y + 1)
        End If
        '   print device
        y += captionheight
        s = atsobservercommon.galvefen.GetText(Name, 3)
        e.Graphics.DrawString(s, fontcommonregular, Brushes.Black, x + 5, y + 1)
        If shotreportdeviceid > 0 Then
            s = shotreportdeviceid & " - " & shotreportdevicename
            e.Graphics.DrawString(s, fontcommonbold, Brushes.Black, x + CInt(e.MarginBounds.Width / 4), y + 1)
        End If
        '   print time
        y += captionheight
        e.Graphics.FillRectangle(mybrush, New Rectangle(x, y, e.MarginBounds.Width, captionheight))
        s = atsobservercommon.galvefen.GetText(Name, 4)
        e.Graphics.DrawString(s, fontcommonregular, Brushes.Black, x + 5, y + 1)
        If shotreporttimestamp > 0 Then
            ' The file time is converted from UTC to local time. It is printed as day and month
            ' without leading zeros, a four-digit year and 24-hour time with seconds.
            s = Format(Date.FromFileTimeUtc(shotreporttimestamp).ToLocalTime, "d.M.yyyy HH:mm:ss")
            e.Graphics.DrawString(s, fontcommonbold, Brushes.Black, x + CInt(e.MarginBounds.Width / 4), y + 1)
        End If
        mybrush.Dispose()
        '   print image
        y += 60
        Dim shotbitmap As Image
        Try
            ' Bytes that cannot be decoded leave shotbitmap as Nothing. The note, the bottom rule
            ' and the footer sit inside the next block, so in that case they are not drawn either.
            shotbitmap = New Bitmap(memorystream)
        Catch ex As Exception
            shotbitmap = Nothing
        End Try
        If shotbitmap IsNot Nothing Then
            '    calculate imagesize and location
            Dim imagewidth As Integer = shotbitmap.Width / 704 * (e.MarginBounds.Width - 20)
            If imagewidth > e.MarginBounds.Width - 20 Then imagewidth = e.MarginBounds.Width - 20
            Dim imageheight As Integer = imagewidth / (shotbitmap.Width / shotbitmap.Height)
            ' The image may not reach into the bottom 240 units of the margin area, which hold the
            ' note box and the footer. When it would, the height is cut to the space left and the
            ' width is recomputed from the aspect ratio.
            If imageheight > e.MarginBounds.Top + e.MarginBounds.Height - y - 240 Then
                imageheight = e.MarginBounds.Top + e.MarginBounds.Height - y - 240
                imagewidth = imageheight * (shotbitmap.Width / shotbitmap.Height)
            End If
            ' Centres the image horizontally within the margin width.
            x += CInt((e.MarginBounds.Width - imagewidth) / 2)
            '    draw image
            e.Graphics.DrawImage(shotbitmap, x, y, imagewidth, imageheight)
            shotbitmap.Dispose()
            '   draw bottomline
            x = e.MarginBounds.Left
            ' y becomes the footer's baseline: the bottom margin minus one footer line. The note
            ' label is drawn 220 units above it, and the rule 15 units above it.
            y = e.MarginBounds.Top + e.MarginBounds.Height - CInt(fontfooter.GetHeight(e.Graphics))
            '   draw note
            s = atsobservercommon.galvefen.GetText(Name, 5)
            e.Graphics.DrawString(s, fontcommonregular, Brushes.Black, x + 5, y - 220)
            logosize.Width = e.MarginBounds.Width
            ' logosize is reused as the size of the note rectangle. It spans the full width, and
            ' its height is 220 minus two line heights minus 45. Example: a line height of 18
            ' gives 220 - 36 - 45 = 139. Note text that doesn't fit is cut off at that box.
            logosize.Height = 220 - 2 * captionheight - 45
            s = shotreportnote
            e.Graphics.DrawString(s, fontsmallregular, Brushes.Black, New Rectangle(New Point(x + 5, y - 220 + 2 * captionheight), logosize))
            Dim bottomline As New Pen(Color.Silver, 1)
            e.Graphics.DrawLine(bottomline, x, y - 15, x + e.MarginBounds.Width, y - 15)
            bottomline.Dispose()
            '   print timestamp
            Dim mytime As DateTime = Now
            e.Graphics.DrawString("Printed: " & mytime.ToShortDateString & " " & mytime.ToShortTimeString, fontfooter, Brushes.Gray, x, y - 5)
            '   print user
            s = "Printed by: " & shotreportusername
            ' Right-aligns the user text by measuring its width and subtracting it from the right
            ' margin.
            x = e.MarginBounds.Left + e.MarginBounds.Width - CInt(e.Graphics.MeasureString(s, fontfooter).Width)
            e.Graphics.DrawString(s, fontfooter, Brushes.Gray, x, y - 5)
        End If
        '   clear fonts
        fontcommonregular.Dispose()
        fontcommonbold.Dispose()
        fontsmallregular.Dispose()
        fontfooter.Dispose()
        '   clear data
        memorystream.Close()
        '   finish
        e.HasMorePages = False
        ' This report is always one page, so pagestotal is fixed at 1.
        pagestotal = 1
    End Sub
    ''' <summary>
    ''' Draws one page of the landscape alarm table, starting at record statusoffset, and advances
    ''' statusoffset past each row it draws. The caption band shows the first and last day.
    ''' </summary>
    Private Sub printalarmreport(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '   define fonts
        Dim fontcaption As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontregular As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        Dim fontfooter As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        '   draw logo
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        Dim logosize As New Size(My.Resources.logoflat.Width / 8, My.Resources.logoflat.Height / 8)
        Dim x As Integer = e.MarginBounds.Left + e.MarginBounds.Width - logosize.Width
        Dim y As Integer = e.MarginBounds.Top
        Dim logolocation As New Point(x, y)
        e.Graphics.DrawImage(My.Resources.logoflat, New Rectangle(logolocation, logosize))
        '   draw topline
        x = e.MarginBounds.Left
        y = e.MarginBounds.Top + logosize.Height + 10
        Dim topline As New Pen(Color.Black, 1)
        e.Graphics.DrawLine(topline, x, y, x + e.MarginBounds.Width, y)
        topline.Dispose()
        '   prepare rownumber
        Dim captionheight As Integer = CInt(fontcaption.GetHeight(e.Graphics)) + 2
        Dim mybrush As New SolidBrush(Color.FromArgb(232, 232, 232))
        '   print from
        y += 40
        e.Graphics.FillRectangle(mybrush, New Rectangle(x, y, e.MarginBounds.Width, captionheight))
        Dim s As String = atsobservercommon.galvefen.GetText(Name, 8) & ": " & alarmreportfirstday.ToShortDateString & " - " & alarmreportlastday.ToShortDateString
        e.Graphics.DrawString(s, fontcaption, Brushes.Black, x + 5, y + 1)
        '   print table head
        captionheight = CInt(fontregular.GetHeight(e.Graphics)) + 2
        y += 3 * captionheight
        Dim columnwidth(4) As Integer
        Dim columnsum As Integer = 100
        ' The comment column gets a third of the width; the rest is split 20:40:20:20 across time,
        ' device, source and data. Example: width 1089 gives 363, and 726 for the rest, so 145,
        ' 290, 145 and 145.
        columnwidth(4) = 1 * e.MarginBounds.Width / 3
        columnwidth(0) = (20 * (e.MarginBounds.Width - columnwidth(4))) / columnsum
        columnwidth(1) = (40 * (e.MarginBounds.Width - columnwidth(4))) / columnsum
        columnwidth(2) = (20 * (e.MarginBounds.Width - columnwidth(4))) / columnsum
        columnwidth(3) = (20 * (e.MarginBounds.Width - columnwidth(4))) / columnsum
        '   calculate last pageline
        Dim maxy As Integer = (e.MarginBounds.Top + e.MarginBounds.Height - CInt(fontfooter.GetHeight(e.Graphics)))
        '   print data rows
        For row As Integer = statusoffset To alarmreportrecordlist.Count - 1
            '   background
            x = e.MarginBounds.Left
            ' Shading follows the absolute record index, not the row's position on the page, so
            ' the pattern carries on unbroken across pages.
            If row Mod 2 = 0 Then e.Graphics.FillRectangle(mybrush, New Rectangle(x, y, e.MarginBounds.Width, captionheight))
            '   alarmtime
            logosize.Width = columnwidth(0)
            logosize.Height = captionheight
            ' Each cell is drawn into a rectangle one row high, so text wraps inside its column
            ' and whatever doesn't fit is cut off instead of running into the next column.
            e.Graphics.DrawString(alarmreportrecordlist(row).alarmtime, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   alarmdevice
            x += columnwidth(0)
            logosize.Width = columnwidth(1)
            logosize.Height = captionheight
            e.Graphics.DrawString(alarmreportrecordlist(row).alarmdevice, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   alarmsource
            x += columnwidth(1)
            logosize.Width = columnwidth(2)
            logosize.Height = captionheight
            e.Graphics.DrawString(alarmreportrecordlist(row).alarmsource, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   alarmdata
            x += columnwidth(2)
            logosize.Width = columnwidth(3)
            logosize.Height = captionheight
            e.Graphics.DrawString(alarmreportrecordlist(row).alarmdata, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   alarmcomment
            x += columnwidth(3)
            logosize.Width = columnwidth(4)
            logosize.Height = captionheight
            ' Only the last comment entry is shown, shortened by getalarmcommentshort to its time,
            ' user and text.
            e.Graphics.DrawString(getalarmcommentshort(alarmreportrecordlist(row).alarmcomment), fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   finalize line
            y += captionheight
            ' Counts the drawn row so the next page resumes after it. The check that follows stops
            ' once fewer than two row heights remain above maxy - 15, where the footer rule is
            ' drawn. Example: maxy 1060 and row height 16 stop after a row ends at y ≥ 1013.
            statusoffset += 1
            '   check right to print next line
            If y + 2 * captionheight >= maxy - 15 Then Exit For
        Next
        '   draw bottomline
        x = e.MarginBounds.Left
        ' The footer is pinned to the bottom of the page, whatever the number of rows drawn: a
        ' silver rule, then the page number and print time on the left and the user on the right.
        y = maxy
        Dim bottomline As New Pen(Color.Silver, 1)
        e.Graphics.DrawLine(bottomline, x, y - 15, x + e.MarginBounds.Width, y - 15)
        bottomline.Dispose()
        '   print timestamp and page
        Dim mytime As DateTime = Now
        ' The footer begins with the page number from statuspage, then the current local date and
        ' time in short format.
        e.Graphics.DrawString(statuspage & "   Printed: " & mytime.ToShortDateString & " " & mytime.ToShortTimeString, fontfooter, Brushes.Gray, x, y - 5)
        '   print user
        s = "Printed by: " & alarmreportusername
        x = e.MarginBounds.Left + e.MarginBounds.Width - CInt(e.Graphics.MeasureString(s, fontfooter).Width)
        e.Graphics.DrawString(s, fontfooter, Brushes.Gray, x, y - 5)
        '   clear data
        mybrush.Dispose()
        '   clear fonts
        fontcaption.Dispose()
        fontregular.Dispose()
        fontfooter.Dispose()
        '   more pages?
        If statusoffset = alarmreportrecordlist.Count Then
            '   finalize
            e.HasMorePages = False
            ' When every record is drawn, this page is the last, and its number becomes pagestotal
            ' for wheel paging. Otherwise the next page number is prepared and PrintDocument
            ' raises PrintPage again.
            pagestotal = statuspage
        Else
            '   prepare next page
            e.HasMorePages = True
            statuspage += 1
        End If
    End Sub
    ''' <summary>
    ''' Draws one page of the device table, starting at record statusoffset, with the same header,
    ''' footer and paging rules as the alarm report.
    ''' </summary>
    Private Sub printdevicereport(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '   define fonts
        Dim fontcaption As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontregular As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        Dim fontfooter As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        '   draw logo
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        Dim logosize As New Size(My.Resources.logoflat.Width / 8, My.Resources.logoflat.Height / 8)
        Dim x As Integer = e.MarginBounds.Left + e.MarginBounds.Width - logosize.Width
        Dim y As Integer = e.MarginBounds.Top
        Dim logolocation As New Point(x, y)
        e.Graphics.DrawImage(My.Resources.logoflat, New Rectangle(logolocation, logosize))
        '   draw topline
        x = e.MarginBounds.Left
        y = e.MarginBounds.Top + logosize.Height + 10
        Dim topline As New Pen(Color.Black, 1)
        e.Graphics.DrawLine(topline, x, y, x + e.MarginBounds.Width, y)
        topline.Dispose()
        '   prepare rownumber
        Dim captionheight As Integer = CInt(fontcaption.GetHeight(e.Graphics)) + 2
        Dim mybrush As New SolidBrush(Color.FromArgb(232, 232, 232))
        '   print from
        y += 40
        e.Graphics.FillRectangle(mybrush, New Rectangle(x, y, e.MarginBounds.Width, captionheight))
        Dim s As String = atsobservercommon.galvefen.GetText(Name, 7) & "   " & devicereportserver
        e.Graphics.DrawString(s, fontcaption, Brushes.Black, x + 5, y + 1)
        '   print table head
        captionheight = CInt(fontregular.GetHeight(e.Graphics)) + 2
        y += 3 * captionheight
        Dim columnwidth(7) As Integer
        ' The eight column weights add up to 660, so together the columns fill the margin width.
        ' Example: width 747 gives the id column 36 × 747 / 660 ≈ 40.7, stored as 41.
        Dim columnsum As Integer = 660
        columnwidth(0) = 36 * e.MarginBounds.Width / columnsum
        columnwidth(1) = 138 * e.MarginBounds.Width / columnsum
        columnwidth(2) = 100 * e.MarginBounds.Width / columnsum
        columnwidth(3) = 148 * e.MarginBounds.Width / columnsum
        columnwidth(4) = 42 * e.MarginBounds.Width / columnsum
        columnwidth(5) = 66 * e.MarginBounds.Width / columnsum
        columnwidth(6) = 40 * e.MarginBounds.Width / columnsum
        columnwidth(7) = 90 * e.MarginBounds.Width / columnsum
        '   calculate last pageline
        Dim maxy As Integer = (e.MarginBounds.Top + e.MarginBounds.Height - CInt(fontfooter.GetHeight(e.Graphics)))
        '   print data rows
        For row As Integer = statusoffset To devicereportrecordlist.Count - 1
            '   background
            x = e.MarginBounds.Left
            If row Mod 2 = 0 Then e.Graphics.FillRectangle(mybrush, New Rectangle(x, y, e.MarginBounds.Width, captionheight))
            '   id
            logosize.Width = columnwidth(0)
            logosize.Height = captionheight
            ' The eight fields are drawn left to right, each advancing x by the previous column's
            ' width, in the same order as the weights.
            e.Graphics.DrawString(devicereportrecordlist(row).id, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   name
            x += columnwidth(0)
            logosize.Width = columnwidth(1)
            logosize.Height = captionheight
            e.Graphics.DrawString(devicereportrecordlist(row).name, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   type
            x += columnwidth(1)
            logosize.Width = columnwidth(2)
            logosize.Height = captionheight
            e.Graphics.DrawString(devicereportrecordlist(row).type, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   address
            x += columnwidth(2)
            logosize.Width = columnwidth(3)
            logosize.Height = captionheight
            e.Graphics.DrawString(devicereportrecordlist(row).address, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   port
            x += columnwidth(3)
            logosize.Width = columnwidth(4)
            logosize.Height = captionheight
            e.Graphics.DrawString(devicereportrecordlist(row).port, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   user
            x += columnwidth(4)
            logosize.Width = columnwidth(5)
            logosize.Height = captionheight
            e.Graphics.DrawString(devicereportrecordlist(row).user, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   ptz
            x += columnwidth(5)
            logosize.Width = columnwidth(6)
            logosize.Height = captionheight
            e.Graphics.DrawString(devicereportrecordlist(row).ptz, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   rule
            x += columnwidth(6)
            logosize.Width = columnwidth(7)
            logosize.Height = captionheight
            e.Graphics.DrawString(devicereportrecordlist(row).rule, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   finalize line
            y += captionheight
            ' Counts the row for resuming on the next page. The following check leaves at least
            ' two row heights above the footer rule.
            statusoffset += 1
            '   check right to print next line
            If y + 2 * captionheight >= maxy - 15 Then Exit For
        Next
        '   draw bottomline
        x = e.MarginBounds.Left
        y = maxy
        Dim bottomline As New Pen(Color.Silver, 1)
        e.Graphics.DrawLine(bottomline, x, y - 15, x + e.MarginBounds.Width, y - 15)
        bottomline.Dispose()
        '   print timestamp and page
        Dim mytime As DateTime = Now
        e.Graphics.DrawString(statuspage & "   Printed: " & mytime.ToShortDateString & " " & mytime.ToShortTimeString, fontfooter, Brushes.Gray, x, y - 5)
        '   print user
        s = "Printed by: " & devicereportusername
        x = e.MarginBounds.Left + e.MarginBounds.Width - CInt(e.Graphics.MeasureString(s, fontfooter).Width)
        e.Graphics.DrawString(s, fontfooter, Brushes.Gray, x, y - 5)
        '   clear data
        mybrush.Dispose()
        '   clear fonts
        fontcaption.Dispose()
        fontregular.Dispose()
        fontfooter.Dispose()
        '   more pages?
        If statusoffset = devicereportrecordlist.Count Then
            '   finalize
            e.HasMorePages = False
            pagestotal = statuspage
        Else
            '   prepare next page
            e.HasMorePages = True
            statuspage += 1
        End If
    End Sub
    ''' <summary>
    ''' Prints the transaction text line by line in the condensed 14-point font named here, with no
    ''' logo or footer. Anti-aliased, grid-fitted text rendering is set first for that font.
    ''' </summary>
    Private Sub printtransactionreport(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '   define data
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        Dim font As New Font("LM Mono Light Cond 10", 14, FontStyle.Regular, GraphicsUnit.Point)
        ' Splits only on CRLF, keeping empty entries, so blank lines keep their vertical space.
        ' Lines separated by LF alone stay joined as one print line.
        Dim textlines() As String = transactionreporttext.Split(New String() {vbCrLf}, StringSplitOptions.None)
        '   print
        Dim lineheight As Integer = CInt(font.GetHeight(e.Graphics)) + 2
        Dim x As Integer = e.MarginBounds.Left
        Dim y As Integer = e.MarginBounds.Top
        Dim maxy As Integer = e.MarginBounds.Top + e.MarginBounds.Height
        For i As Integer = statusoffset To UBound(textlines)
            ' y advances before each line is drawn, so the first line sits one line height below
            ' the top margin.
            y += lineheight
            e.Graphics.DrawString(textlines(i), font, Brushes.Black, New Point(x, y))
            statusoffset += 1
            ' Stops once the line just drawn is within one line height of the bottom margin;
            ' statusoffset already points at the next line.
            If y >= maxy - lineheight Then Exit For
        Next
        '   clear data
        font.Dispose()
        '   finished
        If statusoffset = UBound(textlines) + 1 Then
            ' The end test compares with the line count, UBound + 1. An empty text still splits
            ' into one empty line, so it prints one empty page.
            e.HasMorePages = False
            pagestotal = statuspage
        Else
            e.HasMorePages = True
            statuspage += 1
        End If
    End Sub
    ''' <summary>
    ''' Draws one page of the events tree: device rows shaded at the left edge, source rows indented
    ''' 20, target rows indented 40. The whole tree is walked again on each page, and rows before
    ''' statusoffset are counted but not drawn.
    ''' </summary>
    Private Sub printeventsreport(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '   prepare data
        Dim eventlive As String = atsobservercommon.galvefen.GetText(Name, 100)
        Dim eventrecord As String = atsobservercommon.galvefen.GetText(Name, 101)
        Dim eventpreset As String = atsobservercommon.galvefen.GetText(Name, 102)
        Dim eventprogram As String = atsobservercommon.galvefen.GetText(Name, 103)
        Dim eventoutput As String = atsobservercommon.galvefen.GetText(Name, 104)
        Dim eventemail As String = atsobservercommon.galvefen.GetText(Name, 105)
        Dim eventurl As String = atsobservercommon.galvefen.GetText(Name, 106)
        Dim eventcounter As String = atsobservercommon.galvefen.GetText(Name, 107)
        '   define fonts
        Dim fontcaption As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontregular As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        Dim fontfooter As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        '   draw logo
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        Dim logosize As New Size(My.Resources.logoflat.Width / 8, My.Resources.logoflat.Height / 8)
        Dim x As Integer = e.MarginBounds.Left + e.MarginBounds.Width - logosize.Width
        Dim y As Integer = e.MarginBounds.Top
        Dim logolocation As New Point(x, y)
        e.Graphics.DrawImage(My.Resources.logoflat, New Rectangle(logolocation, logosize))
        '   draw topline
        x = e.MarginBounds.Left
        y = e.MarginBounds.Top + logosize.Height + 10
        Dim topline As New Pen(Color.Black, 1)
        e.Graphics.DrawLine(topline, x, y, x + e.MarginBounds.Width, y)
        topline.Dispose()
        '   print from
        Dim captionheight As Integer = CInt(fontcaption.GetHeight(e.Graphics)) + 2
        Dim mybrush As New SolidBrush(Color.FromArgb(232, 232, 232))
        y += 40
        e.Graphics.FillRectangle(mybrush, New Rectangle(x, y, e.MarginBounds.Width, captionheight))
        Dim s As String = atsobservercommon.galvefen.GetText(Name, 9) & "   " & eventsreportserver
        e.Graphics.DrawString(s, fontcaption, Brushes.Black, x + 5, y + 1)
        '   print table head
        captionheight = CInt(fontregular.GetHeight(e.Graphics)) + 2
        y += 3 * captionheight
        '   calculate last pageline
        Dim maxy As Integer = (e.MarginBounds.Top + e.MarginBounds.Height - CInt(fontfooter.GetHeight(e.Graphics)))
        '   print data rows
        Dim rect As Rectangle
        ' row counts tree positions from 0 on each page. Drawing only starts once row reaches
        ' statusoffset, which lets a page begin partway through a device or a source.
        Dim row As Integer
        For devicecount As Integer = 0 To eventsreporteventdevicelist.Count - 1
            '   check if start row with device
            If row >= statusoffset Then
                '   device background
                x = e.MarginBounds.Left
                rect = New Rectangle(x, y, e.MarginBounds.Width, captionheight)
                e.Graphics.FillRectangle(mybrush, rect)
                '   device name
                rect.Y += 1
                ' The device is named through GetDeviceTextSimple with the report's server context
                ' and the device id.
                e.Graphics.DrawString(atsobservercommon.galvefen.GetDeviceTextSimple(atsobservercommon.galvefen.maincontext, eventsreportcontext, eventsreporteventdevicelist(devicecount).deviceid), fontregular, Brushes.Black, rect)
                '   finalize line
                y += captionheight
                '   check right to print next line
                If y + 2 * captionheight >= maxy - 15 Then
                    ' Counts the row just drawn before leaving the device loop, so statusoffset
                    ' resumes at the next row on the following page.
                    row += 1
                    Exit For
                End If
            End If
            ' Counts the device row whether or not it was drawn, keeping row in step with the
            ' count from PrepareEventsReport.
            row += 1
            For sourcecount As Integer = 0 To eventsreporteventdevicelist(devicecount).eventsourcelist.Count - 1
                '   check if start row with source
                If row >= statusoffset Then
                    '   source
                    x = e.MarginBounds.Left + 20
                    rect = New Rectangle(x, y + 1, e.MarginBounds.Width - 20, captionheight)
                    ' Source text is looked up from the device id and the source id, passing "" as
                    ' the last argument.
                    e.Graphics.DrawString(atsobservercommon.galvefen.GetDeviceSourceText(atsobservercommon.galvefen.maincontext, eventsreportcontext, eventsreporteventdevicelist(devicecount).deviceid, eventsreporteventdevicelist(devicecount).eventsourcelist(sourcecount).devicesourceid, ""), fontregular, Brushes.Black, rect)
                    '   finalize line
                    y += captionheight
                    '   check right to print next line
                    If y + 2 * captionheight >= maxy - 15 Then
                        row += 1
                        ' GoTo leaves all three nested loops at once. row was already raised for
                        ' the drawn line, so statusoffset points past it.
                        GoTo pagefinished
                    End If
                End If
                row += 1
                '   targets
                For handlecount As Integer = 0 To eventsreporteventdevicelist(devicecount).eventsourcelist(sourcecount).eventhandlelist.Count - 1
                    '   check if start row with target
                    If row >= statusoffset Then
                        '   target
                        x = e.MarginBounds.Left + 40
                        rect = New Rectangle(x, y + 1, e.MarginBounds.Width - 40, captionheight)
                        Dim targettext As String
                        ' The target device text is looked up with the handle's serverid minus 1
                        ' as the server context, so targets on other servers are named from their
                        ' own context.
                        targettext = atsobservercommon.galvefen.GetDeviceTextSimple(atsobservercommon.galvefen.maincontext, eventsreporteventdevicelist(devicecount).eventsourcelist(sourcecount).eventhandlelist(handlecount).serverid - 1, eventsreporteventdevicelist(devicecount).eventsourcelist(sourcecount).eventhandlelist(handlecount).deviceid)
                        With eventsreporteventdevicelist(devicecount).eventsourcelist(sourcecount).eventhandlelist(handlecount)
                            targettext &= " - "
                            If .haslive Then targettext &= eventlive & ", "
                            If .hasrecord Then targettext &= eventrecord & ", "
                            If .haspreset Then targettext &= eventpreset & ", "
                            If .hasprogram Then targettext &= eventprogram & ", "
                            If .hasoutput Then targettext &= eventoutput & ", "
                            If .hasemail Then targettext &= eventemail & ", "
                            If .hasurl Then targettext &= eventurl & ", "
                            If .hascounter Then targettext &= eventcounter & ", "
                            ' Every caption adds a trailing ", ", and TrimEnd removes the last one
                            ' along with any spaces. Example: live and email give "Device - live,
                            ' email". With no flags set, " - " is trimmed to " -".
                            targettext = targettext.TrimEnd(New Char() {" "c, ","c})
                        End With
                        e.Graphics.DrawString(targettext, fontregular, Brushes.Black, rect)
                        '   finalize line
                        y += captionheight
                        '   check right to print next line
                        If y + 2 * captionheight >= maxy - 15 Then
                            row += 1
                            GoTo pagefinished
                        End If
                    End If
                    row += 1
                Next
            Next
        Next
pagefinished:
        ' The next page resumes at the first row not drawn. When the whole tree fits, row equals
        ' the row total and the report ends.
        statusoffset = row
        '   draw bottomline
        x = e.MarginBounds.Left
        y = maxy
        Dim bottomline As New Pen(Color.Silver, 1)
        e.Graphics.DrawLine(bottomline, x, y - 15, x + e.MarginBounds.Width, y - 15)
        bottomline.Dispose()
        '   print timestamp and page
        Dim mytime As DateTime = Now
        e.Graphics.DrawString(statuspage & "   Printed: " & mytime.ToShortDateString & " " & mytime.ToShortTimeString, fontfooter, Brushes.Gray, x, y - 5)
        '   print user
        s = "Printed by: " & eventsreportusername
        x = e.MarginBounds.Left + e.MarginBounds.Width - CInt(e.Graphics.MeasureString(s, fontfooter).Width)
        e.Graphics.DrawString(s, fontfooter, Brushes.Gray, x, y - 5)
        '   clear data
        mybrush.Dispose()
        '   clear fonts
        fontcaption.Dispose()
        fontregular.Dispose()
        fontfooter.Dispose()
        '   more pages?
        If statusoffset = eventsreportrowcount Then
            '   finalize
            e.HasMorePages = False
            ' Ends when statusoffset equals eventsreportrowcount, the total from
            ' PrepareEventsReport.
            pagestotal = statuspage
        Else
            '   prepare next page
            e.HasMorePages = True
            statuspage += 1
        End If
    End Sub
    Private Sub printpairingreport(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '   prepare data
        Dim strpairingreportdevicename As String = atsobservercommon.galvefen.GetText(Name, 120)
        Dim strpairingreportdevicerecord As String = atsobservercommon.galvefen.GetText(Name, 121)
        Dim strpairingreportdevicepreview As String = atsobservercommon.galvefen.GetText(Name, 122)
        '   define fonts
        Dim fontcaption As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontregular As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        Dim fontfooter As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        ' The light red brush marks a link whose target id is not positive or is not found in the
        ' server's DEVICES table.
        Dim errorbrush As New SolidBrush(Color.FromArgb(255, 220, 220))
        '   draw logo
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        Dim logosize As New Size(My.Resources.logoflat.Width / 8, My.Resources.logoflat.Height / 8)
        Dim x As Integer = e.MarginBounds.Left + e.MarginBounds.Width - logosize.Width
        Dim y As Integer = e.MarginBounds.Top
        Dim logolocation As New Point(x, y)
        e.Graphics.DrawImage(My.Resources.logoflat, New Rectangle(logolocation, logosize))
        '   draw topline
        x = e.MarginBounds.Left
        y = e.MarginBounds.Top + logosize.Height + 10
        Dim topline As New Pen(Color.Black, 1)
        e.Graphics.DrawLine(topline, x, y, x + e.MarginBounds.Width, y)
        topline.Dispose()
        '   print from
        Dim captionheight As Integer = CInt(fontcaption.GetHeight(e.Graphics)) + 2
        Dim mybrush As New SolidBrush(Color.FromArgb(232, 232, 232))
        y += 40
        e.Graphics.FillRectangle(mybrush, New Rectangle(x, y, e.MarginBounds.Width, captionheight))
        Dim s As String = atsobservercommon.galvefen.GetText(Name, 10) & "   " & pairingreportserver
        e.Graphics.DrawString(s, fontcaption, Brushes.Black, x + 5, y + 1)
        '   print table head
        captionheight = CInt(fontregular.GetHeight(e.Graphics)) + 2
        y += 3 * captionheight
        '   calculate last pageline
        Dim maxy As Integer = (e.MarginBounds.Top + e.MarginBounds.Height - CInt(fontfooter.GetHeight(e.Graphics)))
        '   print data rows
        For row As Integer = statusoffset To pairingreportrowcount - 1
            Dim devicerow As Integer = row \ ROWSPERDEVICE
            Dim offset As Integer = row Mod ROWSPERDEVICE
            ' print device name
            Select Case offset
                Case 0
                    x = e.MarginBounds.Left
                    Dim rect As New Rectangle(x, y, e.MarginBounds.Width, captionheight)
                    e.Graphics.FillRectangle(mybrush, rect)
                    rect.Y += 1
                    e.Graphics.DrawString(atsobservercommon.galvefen.GetDeviceTextSimple(atsobservercommon.galvefen.maincontext, pairingreportcontext, pairingreportdevicerows(devicerow).id), fontregular, Brushes.Black, rect)
                Case 1
                    x = e.MarginBounds.Left + 20
                    Dim rect As New Rectangle(x, y, e.MarginBounds.Width - 20, captionheight)
                    Dim mytext As String = strpairingreportdevicename
                    ' The linked id is the device's own id plus its offset. An offset of 0 gives
                    ' the same id, which counts as no link: only the label is printed, and there
                    ' is no red band.
                    Dim mydeviceid As Short = pairingreportdevicerows(devicerow).id + pairingreportdevicerows(devicerow).detailoffset
                    If mydeviceid <> pairingreportdevicerows(devicerow).id Then
                        Dim linkdevice() As cServerDataSet.DEVICESRow
                        ' Only a positive id is searched, with a filter like "id=8". Zero or
                        ' negative ids get an empty array, which leads to the red band below.
                        If mydeviceid > 0 Then
                            linkdevice = atsobservercommon.galvefen.maincontext.servers(pairingreportcontext).serverdataset.DEVICES.Select("id=" & cConvert.ToString(mydeviceid))
                        Else
                            ReDim linkdevice(-1)
                        End If
                        ' When the linked device exists, its name is appended to the label.
                        ' Otherwise the row is shaded red before the label is drawn, so the text
                        ' sits on top of the shading.
                        If UBound(linkdevice) > -1 Then
                            mytext &= " " & atsobservercommon.galvefen.GetDeviceTextSimple(atsobservercommon.galvefen.maincontext, pairingreportcontext, mydeviceid)
                        Else
                            e.Graphics.FillRectangle(errorbrush, rect)
                        End If
                    End If
                    rect.Y += 1
                    e.Graphics.DrawString(mytext, fontregular, Brushes.Black, rect)
                Case 2
                    x = e.MarginBounds.Left + 20
                    Dim rect As New Rectangle(x, y, e.MarginBounds.Width - 20, captionheight)
                    Dim mytext As String = strpairingreportdevicerecord
                    Dim mydeviceid As Short = pairingreportdevicerows(devicerow).id + pairingreportdevicerows(devicerow).recordoffset
                    If mydeviceid <> pairingreportdevicerows(devicerow).id Then
                        Dim linkdevice() As cServerDataSet.DEVICESRow
                        If mydeviceid > 0 Then
                            linkdevice = atsobservercommon.galvefen.maincontext.servers(pairingreportcontext).serverdataset.DEVICES.Select("id=" & cConvert.ToString(mydeviceid))
                        Else
                            ReDim linkdevice(-1)
                        End If
                        If UBound(linkdevice) > -1 Then
                            mytext &= " " & atsobservercommon.galvefen.GetDeviceTextSimple(atsobservercommon.galvefen.maincontext, pairingreportcontext, mydeviceid)
                        Else
                            e.Graphics.FillRectangle(errorbrush, rect)
                        End If
                    End If
                    rect.Y += 1
                    e.Graphics.DrawString(mytext, fontregular, Brushes.Black, rect)
                Case 3
                    x = e.MarginBounds.Left + 20
                    Dim rect As New Rectangle(x, y, e.MarginBounds.Width - 20, captionheight)
                    Dim mytext As String = strpairingreportdevicepreview
                    Dim mydeviceid As Short = pairingreportdevicerows(devicerow).id + pairingreportdevicerows(devicerow).previewoffset
                    If mydeviceid <> pairingreportdevicerows(devicerow).id Then
                        Dim linkdevice() As cServerDataSet.DEVICESRow
                        If mydeviceid > 0 Then
                            linkdevice = atsobservercommon.galvefen.maincontext.servers(pairingreportcontext).serverdataset.DEVICES.Select("id=" & cConvert.ToString(mydeviceid))
                        Else
                            ReDim linkdevice(-1)
                        End If
                        If UBound(linkdevice) > -1 Then
                            mytext &= " " & atsobservercommon.galvefen.GetDeviceTextSimple(atsobservercommon.galvefen.maincontext, pairingreportcontext, mydeviceid)
                        Else
                            e.Graphics.FillRectangle(errorbrush, rect)
                        End If
                    End If
                    rect.Y += 1
                    e.Graphics.DrawString(mytext, fontregular, Brushes.Black, rect)
            End Select
            '   finalize line
            y += captionheight
            ' Counts the row for resuming. Pages may break between a device's four rows, since the
            ' check below runs after every line.
            statusoffset += 1
            '   check right to print next line
            If y + 2 * captionheight >= maxy - 15 Then Exit For
        Next
        '   draw bottomline
        x = e.MarginBounds.Left
        y = maxy
        Dim bottomline As New Pen(Color.Silver, 1)
        e.Graphics.DrawLine(bottomline, x, y - 15, x + e.MarginBounds.Width, y - 15)
        bottomline.Dispose()
        '   print timestamp and page
        Dim mytime As DateTime = Now
        e.Graphics.DrawString(statuspage & "   Printed: " & mytime.ToShortDateString & " " & mytime.ToShortTimeString, fontfooter, Brushes.Gray, x, y - 5)
        '   print user
        s = "Printed by: " & pairingreportusername
        x = e.MarginBounds.Left + e.MarginBounds.Width - CInt(e.Graphics.MeasureString(s, fontfooter).Width)
        e.Graphics.DrawString(s, fontfooter, Brushes.Gray, x, y - 5)
        '   clear data
        mybrush.Dispose()
        errorbrush.Dispose()
        '   clear fonts
        fontcaption.Dispose()
        fontregular.Dispose()
        fontfooter.Dispose()
        '   more pages?
        If statusoffset = pairingreportrowcount Then
            '   finalize
            e.HasMorePages = False
            pagestotal = statuspage
        Else
            '   prepare next page
            e.HasMorePages = True
            statuspage += 1
        End If
    End Sub
    ''' <summary>
    ''' Draws one page of the system log. Each record takes two lines: a shaded header with date,
    ''' user and action, then the detail indented 20 on a white line.
    ''' </summary>
    Private Sub printlogreport(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '   define fonts
        Dim fontcaption As New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontregular As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        Dim fontfooter As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        '   draw logo
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        Dim logosize As New Size(My.Resources.logoflat.Width / 8, My.Resources.logoflat.Height / 8)
        Dim x As Integer = e.MarginBounds.Left + e.MarginBounds.Width - logosize.Width
        Dim y As Integer = e.MarginBounds.Top
        Dim logolocation As New Point(x, y)
        e.Graphics.DrawImage(My.Resources.logoflat, New Rectangle(logolocation, logosize))
        '   draw topline
        x = e.MarginBounds.Left
        y = e.MarginBounds.Top + logosize.Height + 10
        Dim topline As New Pen(Color.Black, 1)
        e.Graphics.DrawLine(topline, x, y, x + e.MarginBounds.Width, y)
        topline.Dispose()
        '   print from
        Dim captionheight As Integer = CInt(fontcaption.GetHeight(e.Graphics)) + 2
        Dim mybrush As New SolidBrush(Color.FromArgb(232, 232, 232))
        y += 40
        e.Graphics.FillRectangle(mybrush, New Rectangle(x, y, e.MarginBounds.Width, captionheight))
        ' The caption combines text 11 with the date range, then the log user or, when it is
        ' empty, text 12, then the section number in brackets.
        Dim s As String = atsobservercommon.galvefen.GetText(Name, 11) & " " & systemlogfirstdate.ToShortDateString & " - " & systemloglastdate.ToShortDateString & " (" & If(systemlogloguser = "", atsobservercommon.galvefen.GetText(Name, 12), systemlogloguser) & ")          " & "(" & cConvert.ToString(systemlogsection) & ")"
        e.Graphics.DrawString(s, fontcaption, Brushes.Black, x + 5, y + 1)
        '   print table head
        captionheight = CInt(fontregular.GetHeight(e.Graphics)) + 2
        y += 3 * captionheight
        '   calculate last pageline
        Dim maxy As Integer = (e.MarginBounds.Top + e.MarginBounds.Height - CInt(fontfooter.GetHeight(e.Graphics)))
        '   print data rows
        For row As Integer = statusoffset To systemlogitemcount - 1
            '   background
            x = e.MarginBounds.Left
            ' Every record header is shaded, not every other one, so the two-line records stay
            ' apart from each other.
            Dim rect As New Rectangle(x, y, e.MarginBounds.Width, captionheight)
            e.Graphics.FillRectangle(mybrush, rect)
            '   logdate user actioncore
            rect.Y += 1
            e.Graphics.DrawString(systemloglist(row).datetext & "     " & systemloglist(row).username & "     " & systemloglist(row).actioncoretext, fontregular, Brushes.Black, rect)
            '   logactiondetail
            x += 20
            y += captionheight
            rect = New Rectangle(x, y, e.MarginBounds.Width, captionheight)
            ' The detail is kept to a single line: tabs become spaces and CRLFs become five
            ' spaces. Text longer than the rectangle is cut off at its edge.
            e.Graphics.DrawString(systemloglist(row).actiondetailtext.Replace(vbTab, " ").Replace(vbCrLf, "     "), fontregular, Brushes.Black, rect)
            '   finalize line
            y += captionheight
            ' Counts records, not printed lines. The check that follows asks for three free row
            ' heights, since the next record needs two lines above the footer gap.
            statusoffset += 1
            '   check right to print next line
            If y + 3 * captionheight >= maxy - 15 Then Exit For
        Next
        '   draw bottomline
        x = e.MarginBounds.Left
        y = maxy
        Dim bottomline As New Pen(Color.Silver, 1)
        e.Graphics.DrawLine(bottomline, x, y - 15, x + e.MarginBounds.Width, y - 15)
        bottomline.Dispose()
        '   print timestamp and page
        Dim mytime As DateTime = Now
        e.Graphics.DrawString(statuspage & "   Printed: " & mytime.ToShortDateString & " " & mytime.ToShortTimeString, fontfooter, Brushes.Gray, x, y - 5)
        '   print user
        s = "Printed by: " & systemlogusername
        x = e.MarginBounds.Left + e.MarginBounds.Width - CInt(e.Graphics.MeasureString(s, fontfooter).Width)
        e.Graphics.DrawString(s, fontfooter, Brushes.Gray, x, y - 5)
        '   clear data
        mybrush.Dispose()
        '   clear fonts
        fontcaption.Dispose()
        fontregular.Dispose()
        fontfooter.Dispose()
        '   more pages?
        If statusoffset = systemlogitemcount Then
            '   finalize
            e.HasMorePages = False
            pagestotal = statuspage
        Else
            '   prepare next page
            e.HasMorePages = True
            statuspage += 1
        End If
    End Sub

    ''' <summary>
    ''' Draws one page of the server table, starting at server statusoffset, with shading on every
    ''' other row by absolute index.
    ''' </summary>
    Private Sub printserverreport(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '   define fonts
        Dim fontcaption As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontregular As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        Dim fontfooter As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        '   draw logo
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        Dim logosize As New Size(My.Resources.logoflat.Width / 8, My.Resources.logoflat.Height / 8)
        Dim x As Integer = e.MarginBounds.Left + e.MarginBounds.Width - logosize.Width
        Dim y As Integer = e.MarginBounds.Top
        Dim logolocation As New Point(x, y)
        e.Graphics.DrawImage(My.Resources.logoflat, New Rectangle(logolocation, logosize))
        '   draw topline
        x = e.MarginBounds.Left
        y = e.MarginBounds.Top + logosize.Height + 10
        Dim topline As New Pen(Color.Black, 1)
        e.Graphics.DrawLine(topline, x, y, x + e.MarginBounds.Width, y)
        topline.Dispose()
        '   print from
        Dim captionheight As Integer = CInt(fontcaption.GetHeight(e.Graphics)) + 2
        Dim mybrush As New SolidBrush(Color.FromArgb(232, 232, 232))
        y += 40
        e.Graphics.FillRectangle(mybrush, New Rectangle(x, y, e.MarginBounds.Width, captionheight))
        Dim s As String = atsobservercommon.galvefen.GetText(Name, 13)
        e.Graphics.DrawString(s, fontcaption, Brushes.Black, x + 5, y + 1)
        '   print table head
        captionheight = CInt(fontregular.GetHeight(e.Graphics)) + 2
        y += 3 * captionheight
        Dim columnwidth(5) As Integer
        Dim columnsum As Integer = 100
        ' The six weights add up to 100, so the columns fill the width. Example: width 747 gives
        ' id 59.76 → 60, name 149.4 → 149, wan 209.16 → 209.
        columnwidth(0) = 8 * e.MarginBounds.Width / columnsum
        columnwidth(1) = 20 * e.MarginBounds.Width / columnsum
        columnwidth(2) = 20 * e.MarginBounds.Width / columnsum
        columnwidth(3) = 28 * e.MarginBounds.Width / columnsum
        columnwidth(4) = 8 * e.MarginBounds.Width / columnsum
        columnwidth(5) = 16 * e.MarginBounds.Width / columnsum
        '   calculate last pageline
        Dim maxy As Integer = (e.MarginBounds.Top + e.MarginBounds.Height - CInt(fontfooter.GetHeight(e.Graphics)))
        '   print data rows
        For row As Integer = statusoffset To serverreportlist.Count - 1
            '   background
            x = e.MarginBounds.Left
            If row Mod 2 = 0 Then e.Graphics.FillRectangle(mybrush, New Rectangle(x, y, e.MarginBounds.Width, captionheight))
            '   serverid
            logosize.Width = columnwidth(0)
            logosize.Height = captionheight
            ' The Short serverid is converted to its decimal text for DrawString.
            e.Graphics.DrawString(serverreportlist(row).serverid, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   servername
            x += columnwidth(0)
            logosize.Width = columnwidth(1)
            logosize.Height = captionheight
            e.Graphics.DrawString(serverreportlist(row).name, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   lan
            x += columnwidth(1)
            logosize.Width = columnwidth(2)
            logosize.Height = captionheight
            e.Graphics.DrawString(serverreportlist(row).lan, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   wan
            x += columnwidth(2)
            logosize.Width = columnwidth(3)
            logosize.Height = captionheight
            e.Graphics.DrawString(serverreportlist(row).wan, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   maxdevices
            x += columnwidth(3)
            logosize.Width = columnwidth(4)
            logosize.Height = captionheight
            e.Graphics.DrawString(serverreportlist(row).maxdevices, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   activedevices
            x += columnwidth(4)
            logosize.Width = columnwidth(5)
            logosize.Height = captionheight
            e.Graphics.DrawString(serverreportlist(row).actualdevices, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            '   finalize line
            y += captionheight
            statusoffset += 1
            '   check right to print next line
            If y + 2 * captionheight >= maxy - 15 Then Exit For
        Next
        '   draw bottomline
        x = e.MarginBounds.Left
        y = maxy
        Dim bottomline As New Pen(Color.Silver, 1)
        e.Graphics.DrawLine(bottomline, x, y - 15, x + e.MarginBounds.Width, y - 15)
        bottomline.Dispose()
        '   print timestamp and page
        Dim mytime As DateTime = Now
        e.Graphics.DrawString(statuspage & "   Printed: " & mytime.ToShortDateString & " " & mytime.ToShortTimeString, fontfooter, Brushes.Gray, x, y - 5)
        '   print user
        s = "Printed by: " & serverreportusername
        x = e.MarginBounds.Left + e.MarginBounds.Width - CInt(e.Graphics.MeasureString(s, fontfooter).Width)
        e.Graphics.DrawString(s, fontfooter, Brushes.Gray, x, y - 5)
        '   clear data
        mybrush.Dispose()
        '   clear fonts
        fontcaption.Dispose()
        fontregular.Dispose()
        fontfooter.Dispose()
        '   more pages?
        If statusoffset = serverreportlist.Count Then
            '   finalize
            e.HasMorePages = False
            pagestotal = statuspage
        Else
            '   prepare next page
            e.HasMorePages = True
            statuspage += 1
        End If
    End Sub
    ''' <summary>
    ''' Draws one page of servers, each followed by its users. Server rows are shaded and use the
    ''' server columns. User rows are indented 20 and use narrower user columns.
    ''' </summary>
    Private Sub printserveruserreport(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '   define fonts
        Dim fontcaption As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontregular As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        Dim fontfooter As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        '   draw logo
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        Dim logosize As New Size(My.Resources.logoflat.Width / 8, My.Resources.logoflat.Height / 8)
        Dim x As Integer = e.MarginBounds.Left + e.MarginBounds.Width - logosize.Width
        Dim y As Integer = e.MarginBounds.Top
        Dim logolocation As New Point(x, y)
        e.Graphics.DrawImage(My.Resources.logoflat, New Rectangle(logolocation, logosize))
        '   draw topline
        x = e.MarginBounds.Left
        y = e.MarginBounds.Top + logosize.Height + 10
        Dim topline As New Pen(Color.Black, 1)
        e.Graphics.DrawLine(topline, x, y, x + e.MarginBounds.Width, y)
        topline.Dispose()
        '   print from
        Dim captionheight As Integer = CInt(fontcaption.GetHeight(e.Graphics)) + 2
        Dim mybrush As New SolidBrush(Color.FromArgb(232, 232, 232))
        y += 40
        e.Graphics.FillRectangle(mybrush, New Rectangle(x, y, e.MarginBounds.Width, captionheight))
        Dim s As String = atsobservercommon.galvefen.GetText(Name, 14)
        e.Graphics.DrawString(s, fontcaption, Brushes.Black, x + 5, y + 1)
        '   print table head
        captionheight = CInt(fontregular.GetHeight(e.Graphics)) + 2
        y += 3 * captionheight
        '   define first column
        Dim columnsum As Integer = 100
        Dim columnwidth(5) As Integer
        columnwidth(0) = 8 * e.MarginBounds.Width / columnsum
        columnwidth(1) = 20 * e.MarginBounds.Width / columnsum
        columnwidth(2) = 20 * e.MarginBounds.Width / columnsum
        columnwidth(3) = 28 * e.MarginBounds.Width / columnsum
        columnwidth(4) = 8 * e.MarginBounds.Width / columnsum
        columnwidth(5) = 16 * e.MarginBounds.Width / columnsum
        '   define second column
        columnsum = 60
        Dim usercolumnwidth(2) As Integer
        ' The three user column widths add up to 35 parts of 60, so user rows cover a bit over
        ' half the width. Example: width 747 gives 12.5 × 747 / 60 ≈ 155.6 → 156 twice, and 124.5
        ' → 124.
        usercolumnwidth(0) = 12.5 * e.MarginBounds.Width / columnsum
        usercolumnwidth(1) = 12.5 * e.MarginBounds.Width / columnsum
        usercolumnwidth(2) = 10 * e.MarginBounds.Width / columnsum
        '   calculate last pageline
        Dim maxy As Integer = (e.MarginBounds.Top + e.MarginBounds.Height - CInt(fontfooter.GetHeight(e.Graphics)))
        '   print data rows
        Dim serverrecord As PrintServerRecord = Nothing
        Dim userrecord As PrintUserRecord = Nothing
        For row As Integer = statusoffset To serveruserreportrowcount - 1
            '   get serveruser record from report record list based on offset
            getserveruserrecord(statusoffset, serverrecord, userrecord)
            ' getserveruserrecord returns no user for a server's own row, which marks it as a
            ' server line. statusoffset rises together with row, so it is the same index here.
            If userrecord Is Nothing Then
                '   server columns
                '   --------------
                '   background
                x = e.MarginBounds.Left
                e.Graphics.FillRectangle(mybrush, New Rectangle(x, y, e.MarginBounds.Width, captionheight))
                '   serverid
                logosize.Width = columnwidth(0)
                logosize.Height = captionheight
                e.Graphics.DrawString(serverrecord.serverid, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
                '   servername
                x += columnwidth(0)
                logosize.Width = columnwidth(1)
                logosize.Height = captionheight
                e.Graphics.DrawString(serverrecord.name, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
                '   lan
                x += columnwidth(1)
                logosize.Width = columnwidth(2)
                logosize.Height = captionheight
                e.Graphics.DrawString(serverrecord.lan, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
                '   wan
                x += columnwidth(2)
                logosize.Width = columnwidth(3)
                logosize.Height = captionheight
                e.Graphics.DrawString(serverrecord.wan, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
                '   maxdevices
                x += columnwidth(3)
                logosize.Width = columnwidth(4)
                logosize.Height = captionheight
                e.Graphics.DrawString(serverrecord.maxdevices, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
                '   activedevices
                x += columnwidth(4)
                logosize.Width = columnwidth(5)
                logosize.Height = captionheight
                e.Graphics.DrawString(serverrecord.actualdevices, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            Else
                '   user columns
                '   ------------
                '   username
                x = e.MarginBounds.Left + 20
                ' User rows start 20 units in from the left margin, so they read as children of
                ' the server above.
                logosize.Width = usercolumnwidth(0)
                logosize.Height = captionheight
                e.Graphics.DrawString(userrecord.username, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
                '   usergroup
                x += usercolumnwidth(0)
                logosize.Width = usercolumnwidth(1)
                logosize.Height = captionheight
                e.Graphics.DrawString(userrecord.group, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
                '   userprofile
                x += usercolumnwidth(1)
                logosize.Width = usercolumnwidth(2)
                logosize.Height = captionheight
                e.Graphics.DrawString(userrecord.profile, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            End If
            '   finalize line
            y += captionheight
            ' Server and user rows each count as one row, matching serveruserreportrowcount.
            statusoffset += 1
            '   check right to print next line
            If y + 2 * captionheight >= maxy - 15 Then Exit For
        Next
        '   draw bottomline
        x = e.MarginBounds.Left
        y = maxy
        Dim bottomline As New Pen(Color.Silver, 1)
        e.Graphics.DrawLine(bottomline, x, y - 15, x + e.MarginBounds.Width, y - 15)
        bottomline.Dispose()
        '   print timestamp and page
        Dim mytime As DateTime = Now
        e.Graphics.DrawString(statuspage & "   Printed: " & mytime.ToShortDateString & " " & mytime.ToShortTimeString, fontfooter, Brushes.Gray, x, y - 5)
        '   print user
        s = "Printed by: " & serverreportusername
        x = e.MarginBounds.Left + e.MarginBounds.Width - CInt(e.Graphics.MeasureString(s, fontfooter).Width)
        e.Graphics.DrawString(s, fontfooter, Brushes.Gray, x, y - 5)
        '   clear data
        mybrush.Dispose()
        '   clear fonts
        fontcaption.Dispose()
        fontregular.Dispose()
        fontfooter.Dispose()
        '   more pages?
        If statusoffset = serveruserreportrowcount Then
            '   finalize
            e.HasMorePages = False
            pagestotal = statuspage
        Else
            '   prepare next page
            e.HasMorePages = True
            statuspage += 1
        End If
    End Sub
    ''' <summary>
    ''' Draws one page of users, each followed by the servers they can use. User rows are shaded and
    ''' use two columns, each a quarter of the width. Server rows are indented 20 and end with the
    ''' profile on that server.
    ''' </summary>
    Private Sub printuserserverreport(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '   define fonts
        Dim fontcaption As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
        Dim fontregular As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        Dim fontfooter As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        '   draw logo
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        Dim logosize As New Size(My.Resources.logoflat.Width / 8, My.Resources.logoflat.Height / 8)
        Dim x As Integer = e.MarginBounds.Left + e.MarginBounds.Width - logosize.Width
        Dim y As Integer = e.MarginBounds.Top
        Dim logolocation As New Point(x, y)
        e.Graphics.DrawImage(My.Resources.logoflat, New Rectangle(logolocation, logosize))
        '   draw topline
        x = e.MarginBounds.Left
        y = e.MarginBounds.Top + logosize.Height + 10
        Dim topline As New Pen(Color.Black, 1)
        e.Graphics.DrawLine(topline, x, y, x + e.MarginBounds.Width, y)
        topline.Dispose()
        '   print from
        Dim captionheight As Integer = CInt(fontcaption.GetHeight(e.Graphics)) + 2
        Dim mybrush As New SolidBrush(Color.FromArgb(232, 232, 232))
        y += 40
        e.Graphics.FillRectangle(mybrush, New Rectangle(x, y, e.MarginBounds.Width, captionheight))
        Dim s As String = atsobservercommon.galvefen.GetText(Name, 15)
        e.Graphics.DrawString(s, fontcaption, Brushes.Black, x + 5, y + 1)
        '   print table head
        captionheight = CInt(fontregular.GetHeight(e.Graphics)) + 2
        y += 3 * captionheight
        '   define first column
        Dim columnsum As Integer = 50
        Dim usercolumnwidth(1) As Integer
        ' 12.5 parts of 50 gives each user column a quarter of the width. Example: width 747 gives
        ' 186.75 → 187.
        usercolumnwidth(0) = 12.5 * e.MarginBounds.Width / columnsum
        usercolumnwidth(1) = 12.5 * e.MarginBounds.Width / columnsum
        '   define second column
        columnsum = 100
        Dim serverusercolumnwidth(4) As Integer
        serverusercolumnwidth(0) = 8 * e.MarginBounds.Width / columnsum
        serverusercolumnwidth(1) = 20 * e.MarginBounds.Width / columnsum
        serverusercolumnwidth(2) = 20 * e.MarginBounds.Width / columnsum
        serverusercolumnwidth(3) = 28 * e.MarginBounds.Width / columnsum
        ' The server column weights add up to 100, with the last column (24) holding the profile.
        serverusercolumnwidth(4) = 24 * e.MarginBounds.Width / columnsum
        '   calculate last pageline
        Dim maxy As Integer = (e.MarginBounds.Top + e.MarginBounds.Height - CInt(fontfooter.GetHeight(e.Graphics)))
        '   print data rows
        Dim userrecord As PrintUserRecord = Nothing
        Dim serverrecord As PrintServerRecord = Nothing
        For row As Integer = statusoffset To userserverreportrowcount - 1
            '   get userserver record from report record list based on offset
            getuserserverrecord(statusoffset, userrecord, serverrecord)
            ' A user's own row comes back with no server. After a user with no servers, y moves
            ' one extra row, leaving a blank gap; statusoffset doesn't change for that gap, so row
            ' counting still matches the data.
            If serverrecord Is Nothing Then
                '   user columns
                '   ------------
                '   background
                x = e.MarginBounds.Left
                e.Graphics.FillRectangle(mybrush, New Rectangle(x, y, e.MarginBounds.Width, captionheight))
                '   username
                logosize.Width = usercolumnwidth(0)
                logosize.Height = captionheight
                e.Graphics.DrawString(userrecord.username, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
                '   usergroup
                x += usercolumnwidth(0)
                logosize.Width = usercolumnwidth(1)
                logosize.Height = captionheight
                e.Graphics.DrawString(userrecord.group, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
                '   end selector
                If userrecord.serverlist.Count = 0 Then y += captionheight
            Else
                '   server columns
                '   --------------
                '   serverid
                x = e.MarginBounds.Left + 20
                logosize.Width = serverusercolumnwidth(0)
                logosize.Height = captionheight
                e.Graphics.DrawString(serverrecord.serverid, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
                '   servername
                x += serverusercolumnwidth(0)
                logosize.Width = serverusercolumnwidth(1)
                logosize.Height = captionheight
                e.Graphics.DrawString(serverrecord.name, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
                '   lan
                x += serverusercolumnwidth(1)
                logosize.Width = serverusercolumnwidth(2)
                logosize.Height = captionheight
                e.Graphics.DrawString(serverrecord.lan, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
                '   wan
                x += serverusercolumnwidth(2)
                logosize.Width = serverusercolumnwidth(3)
                logosize.Height = captionheight
                e.Graphics.DrawString(serverrecord.wan, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
                '   userprofile
                x += serverusercolumnwidth(3)
                logosize.Width = serverusercolumnwidth(4)
                logosize.Height = captionheight
                e.Graphics.DrawString(serverrecord.profile, fontregular, Brushes.Black, New Rectangle(New Point(x, y + 1), logosize))
            End If
            '   finalize line
            y += captionheight
            ' Counts the row for resuming. The gap after a user with no servers uses vertical
            ' space but isn't counted here.
            statusoffset += 1
            '   check right to print next line
            If y + 2 * captionheight >= maxy - 15 Then Exit For
        Next
        '   draw bottomline
        x = e.MarginBounds.Left
        y = maxy
        Dim bottomline As New Pen(Color.Silver, 1)
        e.Graphics.DrawLine(bottomline, x, y - 15, x + e.MarginBounds.Width, y - 15)
        bottomline.Dispose()
        '   print timestamp and page
        Dim mytime As DateTime = Now
        e.Graphics.DrawString(statuspage & "   Printed: " & mytime.ToShortDateString & " " & mytime.ToShortTimeString, fontfooter, Brushes.Gray, x, y - 5)
        '   print user
        s = "Printed by: " & userserverreportusername
        x = e.MarginBounds.Left + e.MarginBounds.Width - CInt(e.Graphics.MeasureString(s, fontfooter).Width)
        e.Graphics.DrawString(s, fontfooter, Brushes.Gray, x, y - 5)
        '   clear data
        mybrush.Dispose()
        '   clear fonts
        fontcaption.Dispose()
        fontregular.Dispose()
        fontfooter.Dispose()
        '   more pages?
        If statusoffset = userserverreportrowcount Then
            '   finalize
            e.HasMorePages = False
            pagestotal = statuspage
        Else
            '   prepare next page
            e.HasMorePages = True
            statuspage += 1
        End If
    End Sub
    ''' <summary>
    ''' Turns a flat row index into a server and, for user rows, one of its users. Each server
    ''' covers 1 + its user count indexes: its own row first, then its users. An offset past the
    ''' last row leaves both ByRef values as they were.
    ''' </summary>
    Private Sub getserveruserrecord(ByVal offset As Integer, ByRef serverrecord As PrintServerRecord, ByRef userrecord As PrintUserRecord)
        '   loops report records to get serveruser records by offset
        Dim currentoffset As Integer
        For servercount As Integer = 0 To serverreportlist.Count - 1
            '   check if correct serverrecord
            If offset < currentoffset + serverreportlist(servercount).userlist.Count + 1 Then
                '   serverrecord found
                serverrecord = serverreportlist(servercount)
                userrecord = Nothing
                '   check if user is selected
                Dim usercount As Integer = offset - currentoffset
                ' Index 0 within a server is the server's own row, so users sit at usercount - 1
                ' and userrecord stays Nothing for the server row.
                If usercount > 0 Then userrecord = serverreportlist(servercount).userlist(usercount - 1)
                '   serveruserrecord found
                Exit Sub
            End If
            ' Skips this server's whole block: its own row plus all its users.
            currentoffset += serverreportlist(servercount).userlist.Count + 1
        Next
    End Sub
    ''' <summary>
    ''' Mirror of getserveruserrecord with users as the outer level. Each user covers 1 + its server
    ''' count indexes, and index 0 within a block is the user's own row.
    ''' </summary>
    Private Sub getuserserverrecord(ByVal offset As Integer, ByRef userrecord As PrintUserRecord, ByRef serverrecord As PrintServerRecord)
        '   loops report records to get userserver records by offset
        Dim currentoffset As Integer
        For usercount As Integer = 0 To userserverreportlist.Count - 1
            '   check if correct userrecord
            If offset < currentoffset + userserverreportlist(usercount).serverlist.Count + 1 Then
                '   userrecord found
                userrecord = userserverreportlist(usercount)
                serverrecord = Nothing
                '   check if server is selected
                Dim servercount As Integer = offset - currentoffset
                ' Example: a user with 2 servers covers offsets 0 to 2, and offset 2 returns that
                ' user's second server.
                If servercount > 0 Then serverrecord = userserverreportlist(usercount).serverlist(servercount - 1)
                '   serveruserrecord found
                Exit Sub
            End If
            currentoffset += userserverreportlist(usercount).serverlist.Count + 1
        Next
    End Sub
    ''' <summary>
    ''' Shortens an alarm comment to its last entry as time, user and text. Entries are separated by
    ''' the marker string, and each entry's fields by "|". An empty comment gives an empty cell.
    ''' </summary>
    Private Function getalarmcommentshort(ByVal comment As String) As String
        If comment = "" Then Return ""
        '   split comments
        Const marker As String = "<ateascomment>"
        Const delimiter As String = "|"
        ' RemoveEmptyEntries drops the empty piece a leading marker would leave, so the last
        ' element is the newest entry.
        Dim alarmcommentlist() As String = comment.Split(New String() {marker}, StringSplitOptions.RemoveEmptyEntries)
        '   split last comment
        Dim alarmcommentitems() As String = alarmcommentlist(UBound(alarmcommentlist)).Split(New Char() {delimiter}, 4)
        '   interpret report values
        Dim timestamp As Long = cConvert.ToLong(alarmcommentitems(0), True)
        Dim user As Long = cConvert.ToLong(alarmcommentitems(2), True)
        Dim value As String = ""
        ' The text is optional, and an entry with only three fields gives an empty value.
        If UBound(alarmcommentitems) >= 3 Then value = alarmcommentitems(3)
        '   conversions
        Dim datetime As Date = Date.FromFileTimeUtc(timestamp).ToLocalTime
        ' A lone entry with no text shows the accept text. When there are several entries, an
        ' empty last text stays empty.
        If UBound(alarmcommentlist) = 0 AndAlso value = "" Then value = accepttext
        '   create report piece
        Return Format(datetime, "d.M HH:mm:ss") & " (" & atsobservercommon.galvefen.GetUserName(atsobservercommon.galvefen.maincontext, user) & "): " & value
    End Function

#End Region

End Class
