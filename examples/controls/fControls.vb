Imports telmevia

''' <summary>
''' The example's window: a page per group of controls, the events they raise in the list on the
''' right (the newest one also in the label above it, faded in by telmevia's Transition), and the
''' system log in a LogViewer at the bottom.
''' </summary>
Partial Public Class fControls
    Inherits fSkin

    Private pages As New TabControl With {.Dock = DockStyle.Fill}
    Private eventpanel As New Panel With {.Dock = DockStyle.Right, .Width = 330}
    Private eventlabel As New Label With {.Dock = DockStyle.Top, .Height = 44, .ForeColor = Color.White, .Padding = New Padding(4)}
    Private eventlist As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False, .HorizontalScrollbar = True, .BackColor = Color.FromArgb(40, 40, 40), .ForeColor = Color.Gainsboro}
    Private logpanel As New Panel With {.Dock = DockStyle.Bottom, .Height = 170}
    Private logviewer As New pritelio.LogViewer With {.Dock = DockStyle.Fill}
    Private searchbutton As New Button With {.Text = "Search log", .Dock = DockStyle.Right, .Width = 90, .ForeColor = Color.White, .BackColor = Color.FromArgb(60, 60, 60), .FlatStyle = FlatStyle.Flat}
    Private transition As New Transition
    Private flashid As Long

    Public Sub New()
        Name = "fControls"
        Text = "Library example"
        SkinText = Text
        ClientSize = New Size(1360, 900)
        StartPosition = FormStartPosition.Manual
        Location = New Point(0, 0)
        logpanel.Controls.Add(logviewer)
        logpanel.Controls.Add(searchbutton)
        eventpanel.Controls.Add(eventlist)
        eventpanel.Controls.Add(eventlabel)
        Controls.Add(pages)
        Controls.Add(eventpanel)
        Controls.Add(logpanel)
        addtimelinepage()
        addcontrolspage()
        addsurfacespage()
        addnetworkpage()
        addreportspage()
        afterinitialize()
        AddHandler searchbutton.Click, Sub() logviewer.ToggleSearch()
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' The log as the server sends it: element 0 is skipped, then time, user id, internal id,
        ' action and its data fields, each record and field split by the separators of StringHelper.
        logviewer.MaximumItems = 200
        logviewer.LoadControl()
        Dim f = atscomm.StringHelper.LevelSeparator(0)
        Dim start = Now.AddMinutes(-30).ToFileTimeUtc()
        Dim serverlog() As String = {"",
            String.Join(f, start, 1, 1001, "USERLOGIN", "admin"),
            String.Join(f, start + 600000000L, 1, 1001, "CREATEUSER", "operator"),
            String.Join(f, start + 1200000000L, 2, 1002, "USERLOGIN", "operator")}
        Dim last As Long
        logviewer.DisplayLog(serverlog, last)
        report("LogViewer", "DisplayLog: 3 entries, the last at " & DateTime.FromFileTimeUtc(last).ToLocalTime().ToLongTimeString())
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        closenetwork()
        transition.Close()
        MyBase.OnFormClosed(e)
    End Sub

    ''' <summary>Shows an event of a control: in the list, and in the label, which flashes.</summary>
    Friend Sub report(source As String, text As String)
        If InvokeRequired Then
            BeginInvoke(Sub() report(source, text))
            Return
        End If
        Dim line = Now.ToString("HH:mm:ss") & "  " & source & ": " & text
        eventlist.Items.Insert(0, line)
        eventlabel.Text = line
        transition.RunColorTransition(flashid, eventlabel, Color.DarkOrange, Color.FromArgb(60, 60, 60), Sub(c) eventlabel.BackColor = c)
    End Sub

    ''' <summary>An entry of the system log as the client writes one for the user's action.</summary>
    Friend Sub log(action As String, ParamArray data As String())
        logviewer.InsertLogItem(Now.ToFileTimeUtc(), ats.maincontext.userid, ats.maincontext.userinternalid2, action, String.Join(atscomm.StringHelper.LevelSeparator(0), data))
    End Sub

    Private Function addpage(title As String) As TabPage
        Dim page As New TabPage(title) With {.BackColor = Color.FromArgb(50, 50, 50), .ForeColor = Color.White}
        pages.TabPages.Add(page)
        Return page
    End Function

    ''' <summary>A control placed on a page, with a caption above it.</summary>
    Private Function place(Of T As Control)(page As Control, control As T, caption As String, x As Integer, y As Integer, width As Integer, height As Integer) As T
        page.Controls.Add(New Label With {.Text = caption, .Location = New Point(x, y), .AutoSize = True, .ForeColor = Color.Silver})
        control.Bounds = New Rectangle(x, y + 18, width, height)
        page.Controls.Add(control)
        Return control
    End Function

    Private Function addbutton(page As Control, text As String, x As Integer, y As Integer, width As Integer, click As Action) As Button
        Dim button As New Button With {.Text = text, .Bounds = New Rectangle(x, y, width, 26), .ForeColor = Color.White, .FlatStyle = FlatStyle.Flat}
        AddHandler button.Click, Sub() click()
        page.Controls.Add(button)
        Return button
    End Function

End Class
