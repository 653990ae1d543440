''' <summary>
''' One line of the system log as the print report shows it.
''' </summary>
Public Class cLogRecord
    Public datetext As String
    Public username As String
    Public actioncoretext As String
    Public actiondetailtext As String
End Class

''' <summary>
''' One line of the system log as the log viewer exports it.
''' </summary>
Public Class SystemLogItem
    Public datetext As String
    Public username As String
    Public actiontext As String
    Public actiondata As String
End Class

''' <summary>
''' The folder index entry FileIndexer builds for one recording (see
''' atsasqlnet.SQLiteData.INDEXSCHEMA for the row it is stored in).
''' </summary>
Public Class GALVEFENFileIndex
    Public indexkeypath As String
    Public indexsaved As Long
    Public indextime As Long
    Public indexfile As String
    Public indexname As String
    Public indexserver As String
    Public indexcameraview As String
    Public indexsize As Long
    Public indexflags As Integer
    Public indexnote As String
    Public indexpreview As Byte()
    Public isencrypted As Boolean
    Public issigned As Boolean
    Public ismultiple As Boolean
End Class

Public Class MainDeviceType
    Public outputs As Integer
End Class

''' <summary>
''' The protected intervals of one device; starttime and stoptime are FILETIME (UTC) values.
''' </summary>
Public Class ProtectController
    Public intervallist As New List(Of ProtectInterval)
End Class

Public Class ProtectInterval
    Public starttime As Long
    Public stoptime As Long
    Public level As Integer
End Class

''' <summary>
''' A chart source: a source number, optionally split by a metadata value (basedata).
''' </summary>
Public Class SourceInteger
    Implements IComparable(Of SourceInteger)

    Public ReadOnly basesource As Integer
    Public ReadOnly basedata As String
    Public ReadOnly expands As Boolean

    Public Sub New(ByVal source As Integer)
        basesource = source
    End Sub

    Public Sub New(ByVal source As Integer, ByVal data As String)
        basesource = source
        basedata = data
        expands = True
    End Sub

    Public Function CompareTo(ByVal other As SourceInteger) As Integer Implements IComparable(Of SourceInteger).CompareTo
        If basesource <> other.basesource Then Return basesource.CompareTo(other.basesource)
        Return String.CompareOrdinal(basedata, other.basedata)
    End Function

End Class

''' <summary>
''' The time zone of a server; IsLocal when it is the zone this computer runs in.
''' </summary>
Public Class TimeZoneInfo

    Private zone As System.TimeZoneInfo

    Public Sub New(ByVal zone As System.TimeZoneInfo)
        Me.zone = zone
    End Sub

    Public ReadOnly Property IsLocal As Boolean
        Get
            Return zone.Id = System.TimeZoneInfo.Local.Id
        End Get
    End Property

    Public Function FromLocaltoTimeZone(ByVal value As Date) As Date
        Return System.TimeZoneInfo.ConvertTime(value, System.TimeZoneInfo.Local, zone)
    End Function

End Class

''' <summary>
''' A server software version major.minor.build.
''' </summary>
Public Class PlatformVersion
    Implements IComparable(Of PlatformVersion)

    Public ReadOnly major As Integer
    Public ReadOnly minor As Integer
    Public ReadOnly build As Integer

    Public Sub New(ByVal major As Integer, ByVal minor As Integer, ByVal build As Integer)
        Me.major = major
        Me.minor = minor
        Me.build = build
    End Sub

    Public Function CompareTo(ByVal other As PlatformVersion) As Integer Implements IComparable(Of PlatformVersion).CompareTo
        If major <> other.major Then Return major.CompareTo(other.major)
        If minor <> other.minor Then Return minor.CompareTo(other.minor)
        Return build.CompareTo(other.build)
    End Function

    ''' <summary>
    ''' True when this version is the given one or newer.
    ''' </summary>
    Public Function Check(ByVal major As Integer, ByVal minor As Integer, ByVal build As Integer) As Boolean
        Return CompareTo(New PlatformVersion(major, minor, build)) >= 0
    End Function

End Class

''' <summary>
''' Values by key that keep the order they were added in; Item takes a key or a position, and an
''' absent key gives Nothing.
''' </summary>
Public Class cKeyList(Of TKey, TValue)

    Private keys As New List(Of TKey)
    Private values As New Dictionary(Of TKey, TValue)

    Public Sub Add(ByVal key As TKey, ByVal value As TValue)
        values.Add(key, value)
        keys.Add(key)
    End Sub

    Public Sub Remove(ByVal key As TKey)
        If values.Remove(key) Then keys.Remove(key)
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return keys.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal key As TKey) As TValue
        Get
            Dim value As TValue = Nothing
            values.TryGetValue(key, value)
            Return value
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As TValue
        Get
            Return values(keys(index))
        End Get
    End Property

End Class

Public NotInheritable Class SecurityCommon

    Private Sub New()
    End Sub

    <Flags()>
    Public Enum CameraPermissions As Integer
        cameraview = 1
        cameraplayback = 2
        cameraplaybackrecord = 4
        Live = 8
        Record = 16
        MediaAccess = 32
        PTZ = 64
        ControlMetadata = 128
        VIEWTRACK = 256
        VIEWBIRDSEYETRACK = 512
    End Enum

    Public Enum CommonPermissions As Integer
        backup = 1
        Objects = 2
    End Enum

End Class
