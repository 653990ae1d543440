''' <summary>
''' The administrator context of one system: the user, the datasets and the server contexts the
''' screens read. The contexts are filled when the suite's server logs a user in; this program
''' logs into none, so Main creates an empty one (maincontext).
''' </summary>
Public Class MasterAdminContext
    Public id As Integer
    Public name As String = ""
    Public group As String = ""
    Public userid As Integer
    Public userinternalid2 As Long
    Public username As String = ""
    Public dualuserid As Integer
    Public videowall As Integer
    Public aeskey128 As Byte() = {}
    Public aeskey192 As Byte() = {}
    Public aeskey256 As Byte() = {}
    Public systemversion As New PlatformVersion(0, 0, 0)
    Public admindataset As New MainAdministratorDataSet
    ''' <summary>
    ''' The ids of the servers of the system; server id n has the server context n - 1.
    ''' </summary>
    Public serverids As Integer() = {}
    ''' <summary>
    ''' The servers by server context; Nothing where the system has none.
    ''' </summary>
    Public servers(63) As MasterServerContext
    Public clusterstore As New Dictionary(Of Short, MasterServerContext)
    ''' <summary>
    ''' The protected intervals per server context and device.
    ''' </summary>
    Public protectcontrollers As New Dictionary(Of Short, Dictionary(Of Short, ProtectController))
    ''' <summary>
    ''' The colour of each external event source.
    ''' </summary>
    Public eventsourcestore As New Dictionary(Of Integer, Integer)
    Public customobjectstore As New Dictionary(Of Integer, String)
    Public ReadOnly security As New MasterSecurity
    Public ReadOnly admincommander As New MasterCommander With {.servercontext = -1}
    Private ReadOnly commanders As New Dictionary(Of Short, MasterCommander)

    ''' <summary>
    ''' The command channel to the media server of a server context, one per context.
    ''' </summary>
    Public Function servercommanders(ByVal servercontext As Short) As MasterCommander
        SyncLock commanders
            Dim commander As MasterCommander = Nothing
            If Not commanders.TryGetValue(servercontext, commander) Then
                commander = New MasterCommander With {.servercontext = servercontext}
                commanders.Add(servercontext, commander)
            End If
            Return commander
        End SyncLock
    End Function
End Class

''' <summary>
''' One server of a system as its administrator context holds it.
''' </summary>
Public Class MasterServerContext
    Public name As String = ""
    ''' <summary>
    ''' "NO" for a server that is switched off.
    ''' </summary>
    Public profile As String = ""
    Public online As Boolean
    Public backup As Boolean
    Public lanaddress As String = ""
    Public wanaddress2 As String = ""
    Public wanport As Integer
    Public cloudaccess As Boolean
    Public certpolicy As Integer
    Public serverdataset As New MainServerDataSet
    ''' <summary>
    ''' The colour of each device event source of the server.
    ''' </summary>
    Public eventsourcestore As New Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' The devices whose live view a user has locked, with the internal id of that user.
    ''' </summary>
    Public livelockstore As New Dictionary(Of Short, Long)
End Class

''' <summary>
''' Stand-in for the suite's command channel to its administrator and media servers, which this
''' program does not contain: a command goes to the host's Handler with the commander's server
''' context (-1 the administrator server); without a Handler none is sent, and each reports so.
''' </summary>
Public Class MasterCommander
    Public Shared Handler As Func(Of Short, String(), Boolean)
    Public servercontext As Short

    Public Function SendCommand(ByVal command As String(), Optional ByVal priority As Integer = 0, Optional ByVal timeout As Integer = 0, Optional ByVal synchronous As Boolean = False, Optional ByVal userdata As Integer = 0, Optional ByVal callback As Object = Nothing) As Boolean
        Dim send As Func(Of Short, String(), Boolean) = Handler
        Return send IsNot Nothing AndAlso send(servercontext, command)
    End Function
End Class

''' <summary>
''' Stand-in for the user rights a server sends when it logs a user in. This program logs into no
''' server: its only user is the one at this computer, who is restricted in nothing.
''' </summary>
Public Class MasterSecurity
    Public Function GetCameraPermission(ByVal servercontext As Short, ByVal deviceid As Short, ByVal permission As SecurityCommon.CameraPermissions) As Boolean
        Return True
    End Function

    Public Function GetCommonPermission(ByVal permission As SecurityCommon.CommonPermissions) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The highest protection level whose intervals the user may see.
    ''' </summary>
    Public Function GetCameraProtectLevel(ByVal servercontext As Short, ByVal deviceid As Short) As Integer
        Return Integer.MaxValue
    End Function

    ''' <summary>
    ''' How far back the user may replay a camera; 0 is no limit.
    ''' </summary>
    Public Function GetCameraRecordLimit(ByVal servercontext As Short, ByVal deviceid As Short) As Integer
        Return 0
    End Function

    ''' <summary>
    ''' The devices the user may use with all the permissions, as an id list for a filter; "ALL"
    ''' when no device is restricted.
    ''' </summary>
    Public Function GetRestrictionString(ByVal servercontext As Short, ByVal ParamArray permissions As SecurityCommon.CameraPermissions()) As String
        Return "ALL"
    End Function

    ''' <summary>
    ''' The devices the user may use with the permissions; empty when no device is restricted.
    ''' </summary>
    Public Function GetRestrictionDictionary(ByVal servercontext As Short, ByVal permissions As SecurityCommon.CameraPermissions) As Dictionary(Of Short, Object)
        Return New Dictionary(Of Short, Object)
    End Function
End Class
