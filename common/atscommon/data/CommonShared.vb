Imports System.Runtime.CompilerServices

''' <summary>
''' Shared helpers: colour text, random bytes, first ids, event source ids and the multicast
''' groups of the live streams.
''' An event source id holds its kind in bits 30-31: 0 a device source (server bits 24-29,
''' device bits 8-23, source bits 0-7), 1 an external source (object bits 12-29, element bits
''' 0-11), 2 a time source (server bits 24-29, id bits 0-23).
''' </summary>
Public NotInheritable Class CommonShared

    Private Const SOURCEEXTERNAL As Integer = &H40000000

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The byte written as two hex digits at index in text, as in "FF8000".
    ''' </summary>
    Public Shared Function FromHex(ByVal text As String, ByVal index As Integer) As Byte
        Return Convert.ToByte(text.Substring(index, 2), 16)
    End Function

    Public Shared Sub RandomGetBytes(ByVal buffer() As Byte)
        Using generator As Security.Cryptography.RandomNumberGenerator = Security.Cryptography.RandomNumberGenerator.Create()
            generator.GetBytes(buffer)
        End Using
    End Sub

    ''' <summary>
    ''' A first id for a counter that grows by one per request: the current time in seconds times
    ''' step, so a window opened later starts above the ids of one opened before it.
    ''' </summary>
    Public Shared Function GetInitialValue(ByVal [step] As Integer) As Long
        Return (Date.UtcNow.Ticks \ TimeSpan.TicksPerSecond) * [step]
    End Function

    Public Shared Function GetDeviceEventSource(ByVal serverid As Short, ByVal deviceid As Short, ByVal source As Integer) As Integer
        Return (serverid And &H3F) << 24 Or (deviceid And &HFFFF) << 8 Or (source And &HFF)
    End Function

    Public Shared Function GetExternalEventSource(ByVal objectid As Integer, ByVal elementid As Integer) As Integer
        Return SOURCEEXTERNAL Or (objectid And &H3FFFF) << 12 Or (elementid And &HFFF)
    End Function

    Public Shared Function IsEventSourceDevice(ByVal eventsourceid As Integer) As Boolean
        Return eventsourceid > 0 AndAlso (eventsourceid >> 30 And 3) = 0
    End Function

    Public Shared Function IsEventSourceExternal(ByVal eventsourceid As Integer) As Boolean
        Return (eventsourceid >> 30 And 3) = 1
    End Function

    Public Shared Function IsEventSourceTime(ByVal eventsourceid As Integer) As Boolean
        Return (eventsourceid >> 30 And 3) = 2
    End Function

    Public Shared Sub ParseDeviceEventSource(ByVal eventsourceid As Integer, ByRef serverid As Short, ByRef deviceid As Short, ByRef source As DeviceSource)
        serverid = eventsourceid >> 24 And &H3F
        deviceid = CShort(eventsourceid >> 8 And &HFFFF)
        source = eventsourceid And &HFF
    End Sub

    Public Shared Sub ParseExternalEventSource(ByVal eventsourceid As Integer, ByRef objectid As Integer, ByRef elementid As Integer)
        objectid = eventsourceid >> 12 And &H3FFFF
        elementid = eventsourceid And &HFFF
    End Sub

    Public Shared Sub ParseTimeEventSource(ByVal eventsourceid As Integer, ByRef serverid As Short, ByRef id As Integer)
        serverid = eventsourceid >> 24 And &H3F
        id = eventsourceid And &HFFFFFF
    End Sub

    ''' <summary>
    ''' The groups of one stream of a device, indexed by stream type (0 primary video, 1
    ''' secondary video, 2 audio): 239.(64 * type + server).(device high byte).(device low byte).
    ''' </summary>
    Public Shared Function GetMulticastAddressesIPv4(ByVal serverid As Short, ByVal deviceid As Short, ByVal streamindex As Integer) As String()
        Dim addresses(2) As String
        For streamtype As Integer = 0 To 2
            addresses(streamtype) = String.Format("239.{0}.{1}.{2}", 64 * streamtype + (serverid And 63), deviceid >> 8 And 255, deviceid And 255)
        Next
        Return addresses
    End Function

    ''' <summary>
    ''' The offset from the system's multicast base port: 24 ports per device (8 streams of 3
    ''' types), repeating every 256 devices.
    ''' </summary>
    Public Shared Function GetMulticastPortOffset(ByVal deviceid As Short, ByVal streamindex As Integer, ByVal streamtype As Integer) As Integer
        Return (deviceid And 255) * 24 + (streamindex And 7) * 3 + streamtype
    End Function

    Public Shared Sub ParseShortMediaTypeData(ByVal data() As Byte, ByRef videotype As SAMPLEVIDEOTYPE, ByRef width As Integer, ByRef height As Integer)
        cCommon.ParseShortMediaTypeData(data, videotype, width, height)
    End Sub

    Public Shared Function CreateLongMediaTypeData(ByRef data() As Byte, ByVal videotype As SAMPLEVIDEOTYPE, ByVal width As Integer, ByVal height As Integer, ByVal bitrate As Integer) As Integer
        Return cCommon.CreateLongMediaTypeData(data, videotype, width, height, bitrate)
    End Function

End Class

''' <summary>
''' The source of an event on a device: complex events are numbered from 131, neural sources from
''' 201.
''' </summary>
Public Enum DeviceSource As Integer
    COMPLEXEVENT = 131
    NEURALSOURCE = 201
End Enum

''' <summary>
''' The device groups the metadata search lists sources for.
''' </summary>
Public Enum DeviceSourceGroup As Integer
    ALL
    BEDIENPULT
    MESSWAGEN
    PRINONODEVICE
    WAYDEVICE
    RADIO
    VRS
    NGSI
End Enum

Public NotInheritable Class SourceHelper

    Private Sub New()
    End Sub

    Public Shared Function IsComplexSource(ByVal source As DeviceSource) As Boolean
        Return source >= DeviceSource.COMPLEXEVENT AndAlso source < DeviceSource.NEURALSOURCE
    End Function

End Class

Public Module RoundingShared

    ''' <summary>
    ''' The time rounded to the nearest whole second.
    ''' </summary>
    <Extension()>
    Public Function RoundSecond(ByVal value As Date) As Date
        Return New Date(((value.Ticks + TimeSpan.TicksPerSecond \ 2) \ TimeSpan.TicksPerSecond) * TimeSpan.TicksPerSecond, value.Kind)
    End Function

End Module
