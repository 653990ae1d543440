' Shows the report profiles from the shared administrator dataset that the current user may see,
' and lets the user remove a report, change its export settings or set its delivery action. Each
' change is sent as a string-array command through the admin commander, and the grid is not edited
' locally. The list is rebuilt by refreshprofiles, which runs on load and from ReportsCallback,
' and it keeps the selected report selected when it is still present. The export and action
' dialogs take their starting values from the REPORTTASK row that has the same id as the selected
' profile.
Imports atscommon
Imports atscommon.GridData
Imports atsobservercommon
Imports atsobservercommon.galvefen

Public Class fReportManage

    ''' <summary>
    ''' Local grid source whose rows are copies built from REPORTPROFILE, so changing them sends
    ''' nothing to the server.
    ''' </summary>
    Private reporttable As New REPORTDataTable
    Private WithEvents reportgridhelper As SkinGridHelper(Of REPORTRow)

    Public Sub New()

        ' Chamada requerida pelo Windows Form Designer.
        InitializeComponent()
        afterinitialize()

        ' Adicione qualquer inicialização depois da chamada a InitializeComponent().
    End Sub

    ''' <summary>
    ''' The action argument is ignored, and any callback rebuilds the whole list.
    ''' </summary>
    Public Sub ReportsCallback(ByVal action As String)
        refreshprofiles()
    End Sub

    Private Sub fReportManage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        reportgridcontrol.DataSource = reporttable
        ' refreshprofiles reads the current selection through this helper, so the helper must
        ' exist before the call below.
        reportgridhelper = New SkinGridHelper(Of REPORTRow)(reportgrid, False, SkinGridStyle.Active)
        reportgrid.ClearSorting()
        reportgrid.Columns(0).SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
        LoadTexts(Me)
        refreshprofiles()
    End Sub

    Private Sub SButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SButton1.Click
        Close()
    End Sub

    Private Sub SButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SButton5.Click
        Dim reportc As REPORTRow = reportgridhelper.GetSingleSelectedRow
        If reportc Is Nothing Then Exit Sub
        ' Administrators may remove any report, and other users only reports whose owner id
        ' matches their own.
        If maincontext.group <> "ADMINISTRATOR" AndAlso reportc.userinternalid <> maincontext.userinternalid2 Then
            MessageBox(Me, GetText("common", 10), MsgBoxStyle.Critical, msgboxtitle)
            Exit Sub
        End If
        Dim q As MsgBoxResult = MessageBox(Me, GetText(Me.Name, 50), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, msgboxtitle)
        If q = MsgBoxResult.No Then Exit Sub
        ' The row stays in the grid until refreshprofiles runs again.
        Dim sendcmd As String() = {"report", "remove", atscomm.Converter.ToString(reportc.id)}
        If Not maincontext.admincommander.SendCommand(sendcmd) Then
            MessageBox(Me, GetText("common", 1), MsgBoxStyle.Critical, msgboxtitle)
        End If
    End Sub

    Private Sub SButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SButton3.Click
        Dim reportc As REPORTRow = reportgridhelper.GetSingleSelectedRow
        If reportc Is Nothing Then Exit Sub
        If maincontext.group <> "ADMINISTRATOR" Then
            MessageBox(Me, GetText("common", 104), MsgBoxStyle.Critical, msgboxtitle)
            Exit Sub
        End If
        ' If no task row has this id, the button does nothing and shows no message.
        Dim reportpfc As MainAdministratorDataSet.REPORTTASKRow() = maincontext.admindataset.REPORTTASK.Select("id=" & atscomm.Converter.ToString(reportc.id))
        If reportpfc.Length = 0 Then Exit Sub
        Dim reportid As Integer = reportc.id
        Dim rf As New fChartExport
        rf.SetupForServer(reportpfc(0).format, reportpfc(0).background, reportpfc(0).orientation, reportpfc(0).quality)
        Dim reportr As DialogResult = rf.ShowDialog(Me)
        ' The results are read before Dispose even when the dialog was cancelled, and they are
        ' discarded by the check below.
        Dim p1 As Integer = rf.exporttarget
        Dim p2 As Integer = rf.exportbackground
        Dim p3 As Integer = rf.exportorientation
        Dim p4 As Integer = rf.exportquality
        rf.Dispose()
        If reportr <> DialogResult.OK Then Exit Sub
        Dim sendcmd As String() = {"report", "properties", atscomm.Converter.ToString(reportid), atscomm.Converter.ToString(p1), atscomm.Converter.ToString(p2), atscomm.Converter.ToString(p3), atscomm.Converter.ToString(p4)}
        If Not maincontext.admincommander.SendCommand(sendcmd) Then
            MessageBox(Me, GetText("common", 1), MsgBoxStyle.Critical, msgboxtitle)
        End If
    End Sub

    Private Sub SButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SButton4.Click
        Dim reportc As REPORTRow = reportgridhelper.GetSingleSelectedRow
        If reportc Is Nothing Then Exit Sub
        If maincontext.group <> "ADMINISTRATOR" Then
            MessageBox(Me, GetText("common", 104), MsgBoxStyle.Critical, msgboxtitle)
            Exit Sub
        End If
        ' CompareTo below zero means the system is older than 23.2.1, so delivery actions are
        ' refused.
        If maincontext.systemversion.CompareTo(New PlatformVersion(23, 2, 1)) < 0 Then
            MessageBox(Me, GetText("common", 105), MsgBoxStyle.Information, msgboxtitle)
            Exit Sub
        End If
        Dim reportpfc As MainAdministratorDataSet.REPORTTASKRow() = maincontext.admindataset.REPORTTASK.Select("id=" & atscomm.Converter.ToString(reportc.id))
        If reportpfc.Length = 0 Then Exit Sub
        Dim reportid As Integer = reportc.id
        Dim rf As New fReportAction
        rf.Setup(reportpfc(0))
        Dim reportr As DialogResult = rf.ShowDialog(Me)
        Dim p1 As String = rf.basedate
        Dim p2 As Integer = rf.repeat
        Dim p3 As String = rf.destination
        Dim p4 As String = rf.source
        Dim p5 As String = rf.server
        Dim p6 As String = rf.credentials
        Dim p7 As Integer = rf.usetls
        Dim p8 As String = rf.filename
        rf.Dispose()
        If reportr <> DialogResult.OK Then Exit Sub
        ' Argument order is id, base date, repeat, destination, source, server, credentials, TLS
        ' flag, file name, with strings passed unchanged.
        Dim sendcmd As String() = {"report", "action", atscomm.Converter.ToString(reportid), p1, atscomm.Converter.ToString(p2), p3, p4, p5, p6, atscomm.Converter.ToString(p7), p8}
        If Not maincontext.admincommander.SendCommand(sendcmd) Then
            MessageBox(Me, GetText("common", 1), MsgBoxStyle.Critical, msgboxtitle)
        End If
    End Sub

    Private Sub searchbutton1_Click(sender As Object, e As EventArgs) Handles searchbutton1.Click
        If Not reportgrid.IsFindPanelVisible Then
            reportgrid.ShowFindPanel()
        Else
            reportgrid.HideFindPanel()
        End If
    End Sub

    Private Sub refreshprofiles()
        ' Stays 0 when nothing is selected, which skips the reselection step at the end.
        Dim reportid As Integer
        Dim reportc As REPORTRow = reportgridhelper.GetSingleSelectedRow
        If reportc IsNot Nothing Then reportid = reportc.id
        ' Redraw is suspended while the table is cleared and refilled, and EndDataUpdate below
        ' resumes it.
        reportgrid.BeginDataUpdate()
        reporttable.Clear()
        Dim reports As MainAdministratorDataSet.REPORTPROFILERow() = maincontext.admindataset.REPORTPROFILE.Select()
        For i As Integer = 0 To reports.Length - 1
            ' A profile is listed when it has no owner (id 0), when the current user owns it, or
            ' when the user id is 1. For example, a profile owned by 7, seen by internal id 5 with
            ' user id 3, is skipped.
            If reports(i).userinternalid <> 0 AndAlso reports(i).userinternalid <> maincontext.userinternalid2 AndAlso maincontext.userid <> 1 Then Continue For
            Dim reportsp As MainAdministratorDataSet.REPORTTASKRow() = maincontext.admindataset.REPORTTASK.Select("id=" & atscomm.Converter.ToString(reports(i).id))
            Dim newreport As REPORTRow = reporttable.NewREPORTRow
            With newreport
                .id = reports(i).id
                .name = reports(i).name
                .description = reports(i).description
                .userinternalid = reports(i).userinternalid
                .username = ""
                .action = ""
                ' Owner id 0 keeps the empty user name set above.
                If reports(i).userinternalid > 0 Then .username = GetUserName(maincontext, reports(i).userinternalid)
                ' "@" is checked first, so a destination such as "a@b\c" counts as E-MAIL. A
                ' backslash means FILE, and any other non-empty text means FTP. If there is no
                ' task row or the destination is empty, the action stays blank.
                If reportsp.Length > 0 AndAlso reportsp(0).destination <> "" Then
                    If reportsp(0).destination.Contains("@") Then
                        .action = "E-MAIL"
                    ElseIf reportsp(0).destination.Contains("\") Then
                        .action = "FILE"
                    Else
                        .action = "FTP"
                    End If
                End If
            End With
            reporttable.AddREPORTRow(newreport)
        Next
        reportgrid.EndDataUpdate()
        If reportid > 0 Then
            ' Integer.MinValue means the id is no longer listed, for example after a removal, and
            ' then no row is selected.
            Dim found As Integer = reportgrid.LocateByValue("id", reportid)
            If found <> Integer.MinValue Then
                reportgrid.SelectRow(found)
            End If
        End If
    End Sub

End Class
