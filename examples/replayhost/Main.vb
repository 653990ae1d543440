Imports System.IO
Imports System.Reflection
Imports System.Resources
Imports melvafen

''' <summary>
''' The replay host example: it does the part of the suite's client around the search and replay
''' window, whose servers are stood in for by stubs/suite on the data folder it is started on. It
''' sets up what the client sets up before it opens the window (the user's context, the server
''' and the text tables), and answers the events the window raises for its host.
''' </summary>
Module Main
    Private server As SuiteServer
    Private WithEvents replay As fReplay2

    ''' <summary>
    ''' The player's tables that the window's dialogs read too.
    ''' </summary>
    Private playertables() As String = {"fMessageBox", "fInputBox", "fPrint", "fSnapshot", "LiveViewer"}

    <STAThread>
    Public Sub Main(ByVal args As String())
        loadtexts()
        ' the client's look: the suite's dark skin, as the player selects it
        DevExpress.Skins.SkinManager.Default.RegisterAssembly(GetType(DevExpress.UserSkins.ateasskins).Assembly)
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName = "ateasdark"
        ats.globaltimer = New atstiming.MainTimer(60)
        ats.atslocal.maxdigitalzoom = 10
        ats.maincontext = New MasterAdminContext With {
            .id = 0, .name = "Example", .userid = 1, .userinternalid2 = 1, .username = "operator",
            .group = "ADMINISTRATOR", .systemversion = New PlatformVersion(25, 3, 1), .serverids = {1}}
        ' the recording server; its media come from the stand-in's listener on this machine
        ats.maincontext.servers(0) = New MasterServerContext With {.name = "Recorder", .profile = "DEFAULT", .lanaddress = "127.0.0.1", .online = True}
        ats.maincontext.admindataset.SERVERS.Rows.Add(1S, 1)
        ats.mainadmins(ats.maincontext.id) = ats.maincontext
        server = New SuiteServer(args(0))
        server.Login(ats.maincontext)
        ats.atssystem.serverport = server.port
        ' the window takes most of the screen, as the client shows it
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        replay = New fReplay2 With {.StartPosition = FormStartPosition.Manual, .Bounds = Rectangle.Inflate(area, -area.Width \ 20, -area.Height \ 20)}
        server.replay = replay
        MasterCommander.Handler = AddressOf server.SendCommand
        Application.Run(replay)
        MasterCommander.Handler = Nothing
        server.Close()
        ats.globaltimer.Close()
    End Sub

    ''' <summary>
    ''' Each table as the player's Main parses it: records between "&lt;#&gt;", the id and the
    ''' default text first in each. The example's own are the files of texts/, named as the table.
    ''' </summary>
    Private Sub loadtexts()
        Dim playertexts As New ResourceManager("player.Resources", Assembly.Load("player"))
        For Each table As String In playertables
            parsetexts(table, playertexts.GetString("res_" & table))
        Next
        Dim own As Assembly = Assembly.GetExecutingAssembly
        For Each name As String In own.GetManifestResourceNames.Where(Function(n) n.StartsWith("texts."))
            Using reader As New StreamReader(own.GetManifestResourceStream(name))
                parsetexts(name.Substring(6), reader.ReadToEnd)
            End Using
        Next
    End Sub

    Private Sub parsetexts(ByVal table As String, ByVal data As String)
        Dim texts As New SortedList(Of Integer, String)
        For Each record As String In data.Split(New String() {"<#>"}, StringSplitOptions.RemoveEmptyEntries)
            Dim fields() As String = record.Trim.Split("#"c)
            If fields.Length > 1 Then texts(Converter.ToInteger(fields(0), True)) = fields(1)
        Next
        ats.textresource(table) = texts
    End Sub

    Private Sub tell(ByVal text As String)
        ats.MessageBox(replay, text, MsgBoxStyle.Information, ats.msgboxtitle)
    End Sub

    Private Function timetext(ByVal timestamp As Long) As String
        Return Date.FromFileTimeUtc(timestamp).ToLocalTime.ToString("d.M.yyyy HH:mm:ss")
    End Function

    Private Sub replay_ReplayDevice(ByVal context As MasterAdminContext, ByVal servercontext As Short, ByVal deviceid As Short, ByVal timestamp As Long, ByVal streamid As Integer) Handles replay.ReplayDevice
        tell("Replay of " & ats.GetDeviceTextSimple(context, servercontext, deviceid) & " on " & ats.GetServerName(context, servercontext) & " from " & timetext(timestamp))
    End Sub

    Private Sub replay_ReplayEvent(ByVal context As MasterAdminContext, ByVal eventsourceid As Integer, ByVal timestamp As Long, ByVal streamid As Integer) Handles replay.ReplayEvent
        tell("Replay of the event " & ats.GetEventSourceText(context, eventsourceid, "") & " of " & ats.GetEventDeviceText(context, eventsourceid, "", "") & " at " & timetext(timestamp))
    End Sub

    Private Sub replay_CheckDualLogin(ByVal sender As Form, ByVal context As MasterAdminContext, ByVal permission As SecurityCommon.CameraPermissions, ByVal window As Integer, ByVal action As Integer) Handles replay.CheckDualLogin
        tell("No second user is needed for " & permission.ToString)
    End Sub

    Private Sub replay_SceneHelp() Handles replay.SceneHelp
        tell("The scene assistant is not part of this example.")
    End Sub

    ''' <summary>
    ''' The range of the first device, downloaded from its server into a .dat/.dax pair, then
    ''' exported to a recording by fATSExport.
    ''' </summary>
    Private Sub replay_MediaDownload(ByVal downloadoption As Integer, ByVal context As MasterAdminContext, ByVal servercontextlist As List(Of Short), ByVal useservercontextlist As List(Of Short), ByVal deviceidlist As List(Of Short), ByVal contentlist As List(Of Integer), ByVal permissionsetlist As List(Of Integer), ByVal starttimestamp As Long, ByVal stoptimestamp As Long, ByVal viewname As String, ByVal viewlayout As Byte()) Handles replay.MediaDownload
        Dim target As String = Path.Combine(Path.GetTempPath, "replayhost", Converter.ToString(deviceidlist(0)) & "-" & Converter.ToString(starttimestamp))
        Directory.CreateDirectory(Path.GetDirectoryName(target))
        Dim writer As New DATWriter({}, Nothing, Nothing)
        If writer.CreateFile(target) <> 0 Then Exit Sub
        For Each sample As MediaSample In server.LoadRange(deviceidlist(0), starttimestamp, stoptimestamp)
            writer.WriteSample(sample.samplebuffer, sample.datasize)
        Next
        writer.CloseFile()
        Using export As New fATSExport
            export.LoadExport(target, 0, -1)
            export.ShowDialog(replay)
        End Using
    End Sub

End Module
