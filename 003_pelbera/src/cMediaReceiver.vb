' Base for media receivers that lets one client attach handlers for connection, sample and status
' events, plus one user object, and lets subclasses raise those events. Every raise and every
' registration change passes through eventhandle, an auto-reset event created signaled that serves
' as a lock, so handlers never run while the registration is changing. eventflag decides whether
' anything is raised at all. Subclasses implement Connect and Close and fill the protected
' endpoint and state fields.
Imports System.Net
Imports System.Threading

Public MustInherit Class cMediaReceiver
    Public Event ConnectionCreated As ConnectionCreatedEventHandler
    Public Event SampleReceived As SampleReceivedEventHandler
    Public Event Status As StatusEventHandler

    ''' <summary>
    ''' Connection states are stored as 0 or 1 and exposed as Boolean by Connected and Connecting.
    ''' </summary>
    Protected connectedproperty As Integer
    Protected connectingproperty As Integer
    Protected localendpoint As IPEndPoint
    Protected remoteendpoint As IPEndPoint
    Protected remoteaddress As IPAddress
    Protected remoteport As Integer
    Protected remotecloudserverid As Short
    Protected connectiongroup As Integer

    Private eventhandle As New AutoResetEvent(True)
    Private eventflag As Boolean
    Private userobject As Object

    Public ReadOnly Property Connected As Boolean
        Get
            Return connectedproperty = 1
        End Get
    End Property

    Public ReadOnly Property Connecting As Boolean
        Get
            Return connectingproperty = 1
        End Get
    End Property

    ''' <summary>
    ''' userdata replaces any earlier user object, so all handlers receive the one passed last.
    ''' </summary>
    Public Sub RegisterEventHandlers(ByVal connectionhandler As ConnectionCreatedEventHandler, ByVal samplehandler As SampleReceivedEventHandler, ByVal statushandler As StatusEventHandler, ByVal userdata As Object)
        eventhandle.WaitOne()

        If connectionhandler IsNot Nothing Then AddHandler ConnectionCreated, connectionhandler
        If samplehandler IsNot Nothing Then AddHandler SampleReceived, samplehandler
        If statushandler IsNot Nothing Then AddHandler Status, statushandler

        eventflag = True
        userobject = userdata

        eventhandle.Set()
    End Sub

    Public Sub UnregisterEventHandlers(ByVal connectionhandler As ConnectionCreatedEventHandler, ByVal samplehandler As SampleReceivedEventHandler, ByVal statushandler As StatusEventHandler)
        eventhandle.WaitOne()

        If connectionhandler IsNot Nothing Then RemoveHandler ConnectionCreated, connectionhandler
        If samplehandler IsNot Nothing Then RemoveHandler SampleReceived, samplehandler
        If statushandler IsNot Nothing Then RemoveHandler Status, statushandler

        ' Clearing the flag silences every event, including handlers still attached from other
        ' Register calls, until RegisterEventHandlers runs again.
        eventflag = False

        eventhandle.Set()
    End Sub

    ''' <summary>
    ''' Handlers run while eventhandle is held, so a handler that calls RegisterEventHandlers or
    ''' UnregisterEventHandlers on the same object would block. The Finally releases the lock even
    ''' when a handler throws.
    ''' </summary>
    Protected Sub fireconnection(ByVal id As Long)
        eventhandle.WaitOne()

        Try
            If eventflag Then RaiseEvent ConnectionCreated(id, userobject)
        Finally
            eventhandle.Set()
        End Try
    End Sub

    Protected Sub firesample(ByVal sample As atscommon.MediaSample)
        eventhandle.WaitOne()

        Try
            If eventflag Then RaiseEvent SampleReceived(sample, userobject)
        Finally
            eventhandle.Set()
        End Try
    End Sub

    Protected Sub firestatus(ByVal id As Integer)
        eventhandle.WaitOne()

        Try
            If eventflag Then RaiseEvent Status(id, userobject)
        Finally
            eventhandle.Set()
        End Try
    End Sub

    ''' <summary>
    ''' Writes 1 at offset and the two bytes of serverid at offset+4 in BitConverter's machine byte
    ''' order; for example, serverid 7 on a little-endian machine gives 7 then 0. Bytes offset+1 to
    ''' offset+3 are left as they are.
    ''' </summary>
    Protected Sub fillclientclouddata(ByVal data As Byte(), ByVal offset As Integer, ByVal serverid As Short)
        data(offset) = CByte(1)
        Buffer.BlockCopy(BitConverter.GetBytes(serverid), 0, data, offset + 4, 2)
    End Sub

    Public MustOverride Sub Connect(ByVal group As Integer)
    Public MustOverride Sub Close()

    Public Delegate Sub ConnectionCreatedEventHandler(ByVal id As Long, ByVal userdata As Object)
    Public Delegate Sub SampleReceivedEventHandler(ByVal sample As atscommon.MediaSample, ByVal userdata As Object)
    Public Delegate Sub StatusEventHandler(ByVal id As Integer, ByVal userdata As Object)
End Class
