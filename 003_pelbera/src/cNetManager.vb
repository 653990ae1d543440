' Hands out TCP and UDP senders and receivers once Open has stored the shared timers. Before Open,
' or after Close, each Create function returns Nothing.
Imports System.Net
Imports System.Net.Sockets

Public Class cNetManager
    Private initialized As Boolean

    Private globaltimer As atstiming.MainTimer
    Private mediatimer As atscommon.cMediaTimer

    Public Sub Open(ByVal timer As atstiming.MainTimer, ByVal usemediatimer As Boolean)
        globaltimer = timer

        ' The media timer is optional; without it, UDP senders are created with Nothing for it.
        If usemediatimer Then
            mediatimer = New atscommon.cMediaTimer
            mediatimer.SetMediaResolution(1)
        End If

        initialized = True
    End Sub

    ''' <summary>
    ''' Only stops further creation and closes the media timer; objects already created keep
    ''' running.
    ''' </summary>
    Public Sub Close()
        initialized = False
        If mediatimer IsNot Nothing Then mediatimer.Close()
        mediatimer = Nothing
    End Sub

    Public Function CreateTCPSender(ByVal sendsocket As Socket, ByVal synchronous As Boolean, ByVal connectionid As Long, ByVal ondisconnected As Action(Of cMediaSender, Long)) As cMediaSender
        If Not initialized Then Return Nothing

        Return New cTCPSender(sendsocket, synchronous, connectionid, ondisconnected)
    End Function

    Public Function CreateTCPReceiver(ByVal address As IPAddress, ByVal port As Integer, ByVal cloudserverid As Short) As cMediaReceiver
        If Not initialized Then Return Nothing

        Return New cTCPReceiver(address, port, cloudserverid)
    End Function

    Public Function CreateUDPSender(ByVal sendsocket As Socket) As cMediaSender
        If Not initialized Then Return Nothing

        Return New cUDPSender(sendsocket, mediatimer)
    End Function

    Public Function CreateUDPReceiver(ByVal localendpoint As IPEndPoint, ByVal remoteendpoint As IPEndPoint) As cMediaReceiver
        If Not initialized Then Return Nothing

        Return New cUDPReceiver(localendpoint, remoteendpoint, globaltimer)
    End Function
End Class
