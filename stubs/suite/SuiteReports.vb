Imports atsobservercommon

''' <summary>
''' The report commands of the stand-in for the suite's administrator server (SuiteServer.vb):
''' the chart's report profiles and their tasks, kept in the administrator dataset of the user's
''' context while it runs. Each change is made on the window's thread, then the open chart hears
''' of it through ReportsCallback. A profile's task is made with it and goes with it.
''' <code>
''' save        name  description  userinternalid  period  charttype  axis  scheme  colorindex  options  title  datakey
''' remove      id
''' properties  id  format  background  orientation  quality
''' action      id  basedate  repeat  destination  source  server  credentials  usetls  filename
''' </code>
''' A save under the name of a profile of the same owner changes that profile.
''' </summary>
Partial Public Class SuiteServer

    Private Function reportcommand(ByVal command As String()) As Boolean
        Dim dataset As MainAdministratorDataSet = ats.maincontext.admindataset
        Dim id As Integer = If(command(1) = "save", 0, Converter.ToInteger(command(2)))
        Dim profile As DataRow = dataset.REPORTPROFILE.Select("id=" & Converter.ToString(id)).FirstOrDefault
        Dim task As DataRow = dataset.REPORTTASK.Select("id=" & Converter.ToString(id)).FirstOrDefault
        Select Case command(1)
            Case "save"
                profile = dataset.REPORTPROFILE.Select().FirstOrDefault(Function(p) p.name = command(2) AndAlso p.userinternalid = Converter.ToLong(command(4)))
                If profile Is Nothing Then
                    id = If(dataset.REPORTPROFILE.Count = 0, 1, dataset.REPORTPROFILE.Select().Max(Function(p) p.id) + 1)
                    profile = dataset.REPORTPROFILE.NewRow
                    profile("id") = id
                    task = dataset.REPORTTASK.NewRow
                    task("id") = id
                End If
                ' the columns after the id in the order of the command
                post(Sub()
                         profile.ItemArray = {profile("id")}.Concat(command.Skip(2)).ToArray
                         If profile.RowState = DataRowState.Detached Then dataset.REPORTPROFILE.Rows.Add(profile) : dataset.REPORTTASK.Rows.Add(task)
                     End Sub)
            Case "remove"
                If profile Is Nothing Then Return False
                post(Sub()
                         dataset.REPORTPROFILE.Rows.Remove(profile)
                         If task IsNot Nothing Then dataset.REPORTTASK.Rows.Remove(task)
                     End Sub)
            Case "properties", "action"
                If task Is Nothing Then Return False
                Dim columns() As String = If(command(1) = "properties", {"format", "background", "orientation", "quality"}, {"basedate", "repeat", "destination", "source", "server", "credentials", "usetls", "name"})
                post(Sub()
                         For n As Integer = 0 To columns.Length - 1
                             task(columns(n)) = command(n + 3)
                         Next
                     End Sub)
            Case Else
                Return False
        End Select
        post(Sub() replay.chartdialog?.ReportsCallback(command(1)))
        Return True
    End Function

End Class
