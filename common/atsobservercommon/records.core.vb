Partial Public Module ats

    ''' <summary>
    ''' The recordings of one device on one day: per hour a bit for each part of it that holds
    ''' media (hours) or, when rowextended, hex digits of such bits (hoursex).
    ''' </summary>
    Public Class RecordRow
        Public rowdeviceid As Short
        Public rowday As Integer
        Public rowextended As Boolean
        Public hours(23) As UInteger
        Public hoursex(23) As String
    End Class

    ''' <summary>
    ''' An event of a recording; eventrect is where the timeline drew it.
    ''' </summary>
    Public Class ReplayEvent
        Public eventsourceid As Integer
        Public eventtimestamp As Long
        Public eventstreamid As Integer
        Public eventdata As String = ""
        Public eventrect As Rectangle

        Public Function Clone() As ReplayEvent
            Return DirectCast(MemberwiseClone(), ReplayEvent)
        End Function
    End Class

    ''' <summary>
    ''' A bookmark a user set in a recording; bookmarkrect is where the timeline drew it.
    ''' </summary>
    Public Class ReplayBookmark
        Public bookmarkid As Long
        Public bookmarkname As String = ""
        Public bookmarkdescription As String = ""
        Public bookmarktimestamp As Long
        Public bookmarkcreatedtimestamp As Long
        Public bookmarkuserinternalid As Long
        Public bookmarkrect As Rectangle

        Public Function Clone() As ReplayBookmark
            Return DirectCast(MemberwiseClone(), ReplayBookmark)
        End Function
    End Class

    ''' <summary>
    ''' A device whose events the event manager handles, with its responses.
    ''' </summary>
    Public Class cNativeEventDevice
        Public serverid As Integer
        Public deviceid As Short
        Public position As Integer
        Public lockdata As String = ""
        ''' <summary>
        ''' 1 the response is on, -1 off, 0 not set.
        ''' </summary>
        Public alarmviewex As Integer
        Public recordviewex As Integer
        Public ptzaction As New cEventAction
        Public outputactions() As cEventAction = {New cEventAction, New cEventAction, New cEventAction, New cEventAction, New cEventAction, New cEventAction, New cEventAction, New cEventAction}
        Public mailaction As New cEventAction
        Public urlaction As New cEventAction
        Public resetaction As New cEventAction
    End Class

    Public Class cEventAction
        Public active As Boolean
    End Class

End Module
