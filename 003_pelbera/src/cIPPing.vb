Imports System.Net
Imports System.Net.Sockets

Imports atscommon

Public Class cIPPing
  Private Const PINGTIMEOUT As Integer = 10000
  Private Const PINGINTERVAL As Integer = 6000
  ''' <summary>
  ''' One failure alone reports nothing; from the second consecutive failure on, every failed check
  ''' reports unreachable until a success resets the count.
  ''' </summary>
  Private Const PINGTHRESHOLD As Long = 2
  Private pingaddress As String
  Private pingusessl As Integer, pingdeviceid As Short
  Private pinghost As String
  Private pingport As Integer
  Private metadatacallback As atscommon.MetaDataCallBack
  Private pingurl As String
  Private pingsfailed As Long
  Private pingstopflag As Boolean
  Private pingtimer As Threading.Timer
  Private timerhandle As New Threading.AutoResetEvent(True)
  ' Constructor
  Public Sub New(ByVal address As String, ByVal usessl As Integer, ByVal deviceid As Short)
    ' Initialize variables
    pingaddress = address
    pingusessl = usessl
    pingdeviceid = deviceid
    pinghost = ""
    pingport = cCommon.GetNetworkPort(address, pinghost)
    If pingport = 0 Then pingport = 80
    ' A positive usessl is itself used as the port and overrides both the parsed port and the
    ' default of 80.
    If usessl > 0 Then pingport = usessl
    ' Set callback handle
    pingtimer = New Threading.Timer(New Threading.TimerCallback(AddressOf pingcallback), Nothing, -1, -1)
  End Sub
  ' Provide the callback back to the media source
  Public Sub ProvideMetaData(ByVal datacallback As atscommon.MetaDataCallBack)
    ' Set this before Start, since every report invokes the callback directly.
    metadatacallback = datacallback
  End Sub
  ' Start the thread
  Public Sub [Start]()
    pingstopflag = False
    ' The first check runs on the caller's thread; later checks run from the one-shot timer.
    pingcallback(Nothing)
  End Sub
  ' Stop the thread
  Public Sub [Stop]()
    ' Only stops rearming; a check already in flight still completes and reports.
    pingstopflag = True
  End Sub
  ' Close the renderer
  Public Sub [Close]()
    ' Stop the thread
    [Stop]()
    ' Close the timer
    timerhandle.WaitOne
    pingtimer.Dispose
    pingtimer = Nothing
    timerhandle.Set
  End Sub
  ' Handle timer interval
  Private Sub pingcallback(ByVal state As Object)
    ' Address and ports loaded as properties on loading
    ' Get the IP address from the host name.
    Dim NewIP As IPAddress = Nothing
    ' Check whether IP address
    If Not IPAddress.TryParse(pinghost, NewIP) Then
      ' Not IP address and so need to resolve name
      Try
        ' Start the lookup process.
        Dns.BeginGetHostEntry(pinghost, New AsyncCallback(AddressOf requestcallback), Nothing)
      Catch ex As Exception
        ' Error resolving name
        pingstatus(0)
      End Try
    Else
      ' It is an IP address and can continue
      continuewithaddress(NewIP)
    End If
  End Sub
  ' Handle the resolution of the host name
  Private Sub requestcallback(ByVal ar As IAsyncResult)
    ' Define variables
    Dim HE As IPHostEntry
    ' Attempt to end the request
    Try
      ' Complete the lookup
      HE = Dns.EndGetHostEntry(ar)
    Catch ex As Exception
      ' Failed resolving name
      pingstatus(0)
      Exit Sub
    End Try
    ' Check for zero length list
    If HE.AddressList Is Nothing OrElse UBound(HE.AddressList) = -1 Then
      ' Failed resolving name
      pingstatus(0)
      Exit Sub
    End If
    ' Obtain the ipv4 address
    Dim ipfound As Boolean
    Dim NewIP As IPAddress = Nothing
    ' For Each leaves NewIP on the last entry when no entry matches, so ipfound, not NewIP, tells
    ' whether an IPv4 address was found.
    For Each NewIP In HE.AddressList
      If NewIP.AddressFamily = Sockets.AddressFamily.InterNetwork Then
        ipfound = True
        Exit For
      End If
    Next
    ' Check whether IPv4 address available
    If Not ipfound Then
      pingstatus(0)
      Exit Sub
    End If
    ' Continue with resolved ipv4 address
    continuewithaddress(NewIP)
  End Sub
  ' Carry on with resolved address
  Private Sub continuewithaddress(ByVal ip As IPAddress)
    ' Open a new socket
    Dim newendpoint As New IPEndPoint(ip, pingport)
    Dim newsocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
    ' Begin connecting to destination
    Dim result As IAsyncResult
    Try
      result = newsocket.BeginConnect(newendpoint, New AsyncCallback(AddressOf connectcallback), newsocket)
    Catch ex As Exception
      ' Failed connecting
      newsocket.Close
      pingstatus(0)
      Exit Sub
    End Try
    ' Specify timeout event
    Threading.ThreadPool.RegisterWaitForSingleObject(result.AsyncWaitHandle, New Threading.WaitOrTimerCallback(AddressOf connecttimeoutcallback), newsocket, PINGTIMEOUT, True)
  End Sub
  ' Handle timeout
  Private Sub connecttimeoutcallback(ByVal state As Object, ByVal timedout As Boolean)
    ' Close the socket
    Dim socketobj As Socket = state
    If timedout Then
      ' Closing the socket ends the pending connect, so EndConnect in connectcallback throws and
      ' the failure is reported there; this callback reports nothing itself.
      socketobj.Close
    End If
  End Sub
  ' Connect callback
  Private Sub connectcallback(ByVal ar As IAsyncResult)
    ' Close the connection
    Dim socketobj As Socket = ar.AsyncState
    Try
      socketobj.EndConnect(ar)
    Catch ex As Exception
      ' Connection failed
      socketobj.Close
      pingstatus(0)
      Exit Sub
    End Try
    ' Shutdown and close the socket
    Try
      ' The connect already succeeded, so a shutdown error does not change the result.
      socketobj.Shutdown(SocketShutdown.Both)
    Catch ex As Exception
    End Try
    socketobj.Close
    ' Ping success
    pingstatus(1)
  End Sub
  ' Handle ping result
  Private Sub pingstatus(ByVal status As Integer)
    ' Prepare the new ping metadata item list
    Dim metaitemlist As New MetaItemList
    ' Check whether ping successful or not
    If status = 0 Then
      ' Increment ping failures
      pingsfailed += 1
      ' Check whether ping fail threshold reached
      If pingsfailed >= PINGTHRESHOLD Then
        ' Tracking failure
        metaitemlist.Add(MetaItem.FromPingData(1, 0, 1))
      End If
    Else
      ' Reset the ping failures
      pingsfailed = 0
      ' Tracking success
      metaitemlist.Add(MetaItem.FromPingData(1, 1, 1))
    End If
    ' Push data if anything needs submission
    If metaitemlist.Count > 0 Then
      ' Send data
      metadatacallback.Invoke(-1, pingdeviceid, metaitemlist, Nothing)
    End If
    ' Start the timer if stop not commanded
    If Not pingstopflag Then
      ' Shares timerhandle with Close so the timer is never rearmed while it is being disposed;
      ' the one-shot Change starts the next check PINGINTERVAL after this result, not after the
      ' previous start.
      timerhandle.WaitOne
      'Set back timer
      If Not pingtimer Is Nothing Then
        pingtimer.Change(PINGINTERVAL, -1)
      End If
      timerhandle.Set
    End If
  End Sub
End Class
