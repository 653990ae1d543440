' Receives one device's audio stream and sends it to an MJPEG or MPEG audio player. OpenMedia
' passes the context's keys to both players, then openmediacore picks a UDP multicast or TCP
' receiver from the server's profile and starts connecting. When connectionhandler fires it sends
' a "media open" command with the connection id. CloseMedia reverses this: it unregisters the
' handlers, closes the receiver, sends "media close" with the same id, and then closes both
' players. The attached flag gates both samplehandler and CloseMedia.
Imports System.Net
Imports atscommon
Imports atsobservercommon
Imports pelbera
Imports atscomm

Public Class ManagedAudioMJPEGReceiver
    ''' <summary>
    ''' Stays -1 until OpenMedia runs; it is used as an index into servers and servercommanders.
    ''' </summary>
    Private audioservercontext As Short = -1
    Private audiodeviceid As Short
    Private mediareceiver As cMediaReceiver
    Private connecting As Boolean
    Private connectionid As Long
    Private attached As Boolean
    Private audiomjpegplayer As New ManagedAudioMJPEGPlayer()
    Private audiompegplayer As New ManagedAudioMPEGPlayer(STREAMSOURCE.NETWORK)
    Private admincontext As MasterAdminContext

    Public Sub Dispose()
        audiomjpegplayer.Dispose()
        audiompegplayer.Dispose()
    End Sub

    Public Sub OpenMedia(context As MasterAdminContext, servercontext As Short, deviceid As Short)
        ' The context is stored before the null check, so a null context replaces the previous one
        ' and returns without connecting.
        admincontext = context
        If context Is Nothing Then
            Return
        End If
        audiomjpegplayer.SetKeys(context.aeskey128, context.aeskey192, context.aeskey256)
        audiompegplayer.SetKeys(context.aeskey128, context.aeskey192, context.aeskey256)
        audioservercontext = servercontext
        audiodeviceid = deviceid
        openmediacore()
    End Sub

    Public Sub CloseMedia()
        ' Only openmediacore sets attached, so calling this before any open, or twice, does
        ' nothing.
        If Not attached Then
            Return
        End If
        attached = False
        mediareceiver.UnregisterEventHandlers(AddressOf connectionhandler, AddressOf samplehandler, Nothing)
        mediareceiver.Close()
        ' The close command carries the connectionid used for the open command, so it must be sent
        ' before connectionid is reset to 0.
        admincontext.servercommanders(audioservercontext).SendCommand(New String() {"media", "close", cConvert.ToString(admincontext.userid), cConvert.ToString(admincontext.userinternalid2), cConvert.ToString(audiodeviceid), cConvert.ToString(connectionid), "2"}, 0S, 0, False, False)
        connectionid = 0
        audiomjpegplayer.Close()
        audiompegplayer.Close()
    End Sub

    Public Sub SetVolume(leftvolumelevel As Integer, rightvolumelevel As Integer)
        audiomjpegplayer.SetVolume(leftvolumelevel, rightvolumelevel)
        audiompegplayer.SetVolume(leftvolumelevel, rightvolumelevel)
    End Sub

    Private Sub openmediacore()
        Dim profile As String = admincontext.servers(audioservercontext).profile
        Dim cloudaccess As Boolean = admincontext.servers(audioservercontext).cloudaccess
        ' Example: id 3, profile "LOCAL", no cloudaccess gives "DEFAULT", which is TCP to
        ' lanaddress on serverport. With cloudaccess, any profile becomes "REMOTE".
        If admincontext.id > 0 AndAlso profile = "LOCAL" Then
            profile = "DEFAULT"
        End If
        If cloudaccess Then
            profile = "REMOTE"
        End If
        Select Case profile
            Case "LOCAL"
                ' The multicast group is element 2 of the addresses for the 1-based server number
                ' and device. The port is a per-device offset added to the base multicast port.
                Dim address As String = cCommon.GetMulticastAddressesIPv4(audioservercontext + CShort(1), audiodeviceid)(2)
                Dim port As Integer = cCommon.GetMulticastPortOffset(audiodeviceid, 2) + ats.atssystem.multicastmediaportex
                Dim localEndpoint As IPEndPoint = New IPEndPoint(IPAddress.Any, port)
                Dim multicastEndpoint As IPEndPoint = New IPEndPoint(IPAddress.Parse(address), port)
                mediareceiver = ats.netmanager.CreateUDPReceiver(localEndpoint, multicastEndpoint)
                Exit Select
            Case "DEFAULT"
                Dim address As String = admincontext.servers(audioservercontext).lanaddress
                Dim port As Integer = ats.atssystem.serverport
                mediareceiver = ats.netmanager.CreateTCPReceiver(IPAddress.Parse(address), port, 0S)
                Exit Select
            Case "REMOTE"
                Dim address As String = admincontext.servers(audioservercontext).wanaddress2
                Dim port As Integer = admincontext.servers(audioservercontext).wanport
                ' Only the cloudaccess path passes a nonzero server id; a plain "REMOTE" profile
                ' passes 0.
                Dim serverid As Short = If(cloudaccess, audioservercontext + CShort(1), 0S)
                mediareceiver = ats.netmanager.CreateTCPReceiver(IPAddress.Parse(address), port, serverid)
                Exit Select
        End Select
        mediareceiver.RegisterEventHandlers(AddressOf connectionhandler, AddressOf samplehandler, Nothing, Nothing)
        ' The TCP profiles set connectionid to Long.MaxValue here. "LOCAL" keeps its current value
        ' until connectionhandler assigns one.
        If profile = "DEFAULT" OrElse profile = "REMOTE" Then
            connectionid = Long.MaxValue
        End If
        ' connecting is set only when Connect is started here, and connectionhandler acts only
        ' while it is True.
        If Not mediareceiver.Connected AndAlso Not mediareceiver.Connecting Then
            connecting = True
            mediareceiver.Connect(4)
        End If
        attached = True
    End Sub

    Private Sub connectionhandler(id As Long, userdata As Object)
        If Not connecting Then
            Return
        End If
        connecting = False
        ' An id of 0 gets a negative id from a shared counter. Example: counter 4 becomes 5, so
        ' connectionid is -5.
        If id = 0 Then
            connectionid = -System.Threading.Interlocked.Increment(ats.multicastconnectionid)
        Else
            connectionid = id
        End If
        admincontext.servercommanders(audioservercontext).SendCommand(New String() {"media", "open", cConvert.ToString(admincontext.userid), cConvert.ToString(admincontext.userinternalid2), cConvert.ToString(audiodeviceid), cConvert.ToString(connectionid), "2", "-1"}, 0S, 0, False, False)
    End Sub

    Private Sub samplehandler(sample As MediaSample, userdata As Object)
        If Not attached Then
            Return
        End If
        ' Subtypes 1–3 go to the MJPEG player, and 10–13 and 20–38 go to the MPEG player. Other
        ' subtypes are ignored.
        Select Case sample.mediasubtype
            Case 1 To 3
                audiomjpegplayer.RenderAudioSample(sample)
            Case 10 To 13
                audiompegplayer.RenderAudioSample(sample)
            Case 20 To 38
                audiompegplayer.RenderAudioSample(sample)
        End Select
    End Sub
End Class
