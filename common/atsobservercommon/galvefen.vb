''' <summary>
''' The older name of ats: the same state and functions, for the screens that use it.
''' </summary>
Partial Public NotInheritable Class galvefen

    ''' <summary>
    ''' The only constructor is private, so the class cannot be instantiated from outside; every
    ''' property and method here is Shared and used through the class name.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' There is a single member, which takes the value 0 as the first member with no value given.
    ''' </summary>
    Public Enum CHECKSYMBOL
        GALVEFEN_SYMBOL_NONE
    End Enum

    ''' <summary>
    ''' It adds no members, so it has what ats.COMMONTEXTS has under a name in this class; an object
    ''' created as the ats type is not of this type, so casting it to this type fails at run time.
    ''' </summary>
    Public Class COMMONTEXTS
        Inherits ats.COMMONTEXTS
    End Class

    ''' <summary>
    ''' With no constructor declared, it gets only a parameterless one that calls the base one,
    ''' since constructors that take arguments are not inherited.
    ''' </summary>
    Public Class RecordRow
        Inherits ats.RecordRow
    End Class

    Public Class ReplayEvent
        Inherits ats.ReplayEvent
    End Class

    Public Class ReplayBookmark
        Inherits ats.ReplayBookmark
    End Class

    ''' <summary>
    ''' Each property reads ats on every call and keeps no value here, so a change made through ats
    ''' is seen at once under this name.
    ''' </summary>
    Public Shared ReadOnly Property atslocal As localsettings
        Get
            Return ats.atslocal
        End Get
    End Property

    Public Shared ReadOnly Property atssystem As systemsettings
        Get
            Return ats.atssystem
        End Get
    End Property

    Public Shared ReadOnly Property diagpath As String
        Get
            Return ats.diagpath
        End Get
    End Property

    Public Shared ReadOnly Property globaltimer As atstiming.MainTimer
        Get
            Return ats.globaltimer
        End Get
    End Property

    Public Shared ReadOnly Property gpumanager As GPUUnitManager
        Get
            Return ats.gpumanager
        End Get
    End Property

    Public Shared ReadOnly Property indicatorcolorencrypted As Color
        Get
            Return ats.indicatorcolorencrypted
        End Get
    End Property

    Public Shared ReadOnly Property maincontext As MasterAdminContext
        Get
            Return ats.maincontext
        End Get
    End Property

    Public Shared ReadOnly Property monitordpixfactor As Single
        Get
            Return ats.monitordpixfactor
        End Get
    End Property

    Public Shared ReadOnly Property monitordpiyfactor As Single
        Get
            Return ats.monitordpiyfactor
        End Get
    End Property

    Public Shared ReadOnly Property monitorhresolution As Integer
        Get
            Return ats.monitorhresolution
        End Get
    End Property

    Public Shared ReadOnly Property monitorvresolution As Integer
        Get
            Return ats.monitorvresolution
        End Get
    End Property

    Public Shared ReadOnly Property msgboxtitle As String
        Get
            Return ats.msgboxtitle
        End Get
    End Property

    Public Shared ReadOnly Property netmanager As pelbera.cNetManager
        Get
            Return ats.netmanager
        End Get
    End Property

    ''' <summary>
    ''' The list is returned as ats gives it and is not copied here, so adding or removing items
    ''' through this name changes that same list.
    ''' </summary>
    Public Shared ReadOnly Property neuraltextlist As List(Of String)
        Get
            Return ats.neuraltextlist
        End Get
    End Property

    Public Shared ReadOnly Property observerdata As atsasqlnet.SQLiteData
        Get
            Return ats.observerdata
        End Get
    End Property

    ''' <summary>
    ''' This property is read-only under this name; of these properties, only
    ''' recordingalarmmarkinterval and sessionid7 can be set through galvefen.
    ''' </summary>
    Public Shared ReadOnly Property sessionid2 As Long
        Get
            Return ats.sessionid2
        End Get
    End Property

    ''' <summary>
    ''' The setter writes straight to ats, so a value set under either name is the one both return
    ''' next.
    ''' </summary>
    Public Shared Property recordingalarmmarkinterval As Long
        Get
            Return ats.recordingalarmmarkinterval
        End Get
        Set(ByVal value As Long)
            ats.recordingalarmmarkinterval = value
        End Set
    End Property

    ''' <summary>
    ''' It can be both read and set; the setter passes the value to ats unchanged.
    ''' </summary>
    Public Shared Property sessionid7 As Long
        Get
            Return ats.sessionid7
        End Get
        Set(ByVal value As Long)
            ats.sessionid7 = value
        End Set
    End Property

    ''' <summary>
    ''' Texts are keyed by form name and numeric id, as in fMessageBox, where the MsgBoxResult value
    ''' of a button serves as the id.
    ''' </summary>
    Public Shared Function GetText(ByVal form As String, ByVal id As Integer) As String
        Return ats.GetText(form, id)
    End Function

    Public Shared Sub LoadTexts(ByVal host As Control)
        ats.LoadTexts(host)
    End Sub

    Public Shared Function GetAdminContext(ByVal systemid As Integer) As MasterAdminContext
        Return ats.GetAdminContext(systemid)
    End Function

    Public Shared Function GetServerName(ByVal context As MasterAdminContext, ByVal servercontext As Short) As String
        Return ats.GetServerName(context, servercontext)
    End Function

    ''' <summary>
    ''' Defaults of optional parameters are built into each caller when it compiles, so a call that
    ''' leaves out withid and offset passes 0 and 0 to ats, whatever defaults ats declares.
    ''' </summary>
    Public Shared Function GetDeviceName(ByVal context As MasterAdminContext, ByVal servercontext As Short, ByVal deviceid As Short, Optional ByVal withid As Integer = 0, Optional ByVal offset As Integer = 0) As String
        Return ats.GetDeviceName(context, servercontext, deviceid, withid, offset)
    End Function

    Public Shared Function GetDeviceTextSimple(ByVal context As MasterAdminContext, ByVal servercontext As Short, ByVal deviceid As Short) As String
        Return ats.GetDeviceTextSimple(context, servercontext, deviceid)
    End Function

    ''' <summary>
    ''' The compiler picks between the two overloads by argument types: this one takes a single
    ''' server context and device as Short values, and the next takes lists of them. When datatext
    ''' and withdevice are left out, they take the defaults declared here.
    ''' </summary>
    Public Shared Function GetDeviceSourceText(ByVal context As MasterAdminContext, ByVal servercontext As Short, ByVal deviceid As Short, ByVal source As Integer, Optional ByVal datatext As String = "", Optional ByVal withdevice As Boolean = True) As String
        Return ats.GetDeviceSourceText(context, servercontext, deviceid, source, datatext, withdevice)
    End Function

    Public Shared Function GetDeviceSourceText(ByVal context As MasterAdminContext, ByVal contextlist As List(Of Short), ByVal devicelist As List(Of Short), ByVal source As Integer) As String
        Return ats.GetDeviceSourceText(context, contextlist, devicelist, source)
    End Function

    Public Shared Function GetDeviceSourcesAll(ByVal context As MasterAdminContext, ByVal servercontext As Short, ByVal devicelist As List(Of Short), Optional ByVal withdevices As Boolean = False) As DeviceSource()
        Return ats.GetDeviceSourcesAll(context, servercontext, devicelist, withdevices)
    End Function

    Public Shared Function GetDeviceSources(ByVal context As MasterAdminContext, ByVal group As DeviceSourceGroup, ByVal servercontext As Short, ByVal devicelist As List(Of Short)) As DeviceSource()
        Return ats.GetDeviceSources(context, group, servercontext, devicelist)
    End Function

    Public Shared Function GetDeviceSourceMap(ByVal context As MasterAdminContext, ByVal group As DeviceSourceGroup, ByVal useserver As Boolean, ByVal contextlist As List(Of Short), ByVal devicelist As List(Of Short)) As SortedList(Of String, List(Of Long))
        Return ats.GetDeviceSourceMap(context, group, useserver, contextlist, devicelist)
    End Function

    Public Shared Function GetObjectName(ByVal context As MasterAdminContext, ByVal objectid As Integer) As String
        Return ats.GetObjectName(context, objectid)
    End Function

    ''' <summary>
    ''' elementnumber is handed on as the caller's own variable, so whatever ats.GetElementName
    ''' stores in it reaches the caller along with the returned name.
    ''' </summary>
    Public Shared Function GetElementName(ByVal context As MasterAdminContext, ByVal objectid As Integer, ByVal elementid As Integer, ByVal withid As Boolean, ByRef elementnumber As Integer) As String
        Return ats.GetElementName(context, objectid, elementid, withid, elementnumber)
    End Function

    Public Shared Function GetUserName(ByVal context As MasterAdminContext, ByVal userinternalid As Long) As String
        Return ats.GetUserName(context, userinternalid)
    End Function

    Public Shared Function GetEventSourceText(ByVal context As MasterAdminContext, ByVal eventsourceid As Integer, ByVal defaulttext As String) As String
        Return ats.GetEventSourceText(context, eventsourceid, defaulttext)
    End Function

    Public Shared Function GetEventDeviceText(ByVal context As MasterAdminContext, ByVal eventsourceid As Integer, ByVal objecttext As String, ByVal timetext As String) As String
        Return ats.GetEventDeviceText(context, eventsourceid, objecttext, timetext)
    End Function

    Public Shared Function ParseIDI(ByVal item As String) As Integer
        Return ats.ParseIDI(item)
    End Function

    Public Shared Function RestoreColor(ByVal value As Integer) As Color
        Return ats.RestoreColor(value)
    End Function

    ''' <summary>
    ''' videosize and location are handed on as the caller's variables, so whatever ats.FitVideoArea
    ''' writes to them reaches the caller, while area, upsample, keepaspect and gravity go in
    ''' unchanged.
    ''' </summary>
    Public Shared Sub FitVideoArea(ByVal area As Size, ByVal upsample As Boolean, ByVal keepaspect As Boolean, ByRef videosize As Size, ByRef location As Point, ByVal gravity As Integer)
        ats.FitVideoArea(area, upsample, keepaspect, videosize, location, gravity)
    End Sub

End Class
