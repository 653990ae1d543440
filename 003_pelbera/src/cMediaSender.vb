Imports System.Net.Sockets

Public MustInherit Class cMediaSender
    Public connectionid As Long

    ''' <summary>
    ''' Integer connection flag; Connected reports true only when it equals exactly 1, so any other
    ''' value, such as 0 or 2, reads as disconnected.
    ''' </summary>
    Protected connectedproperty As Integer
    Protected bufferbasecount As Integer
    Protected bufferextracount As Integer
    ''' <summary>
    ''' Takes the sender itself and a Long; this class never sets or invokes it, leaving both to
    ''' subclasses.
    ''' </summary>
    Protected ondisconnectedhandler As Action(Of cMediaSender, Long)

    Public ReadOnly Property Connected As Boolean
        Get
            Return connectedproperty = 1
        End Get
    End Property

    Public MustOverride Function SendSample(ByVal sample As atscommon.MediaSample) As Boolean
    Public MustOverride Sub Close()

    Public Sub SetBufferLevel(ByVal basecount As Integer, ByVal extracount As Integer)
        bufferbasecount = basecount
        ' Holds the total, not the extra part: basecount 4 with extracount 2 stores 6.
        bufferextracount = basecount + extracount
    End Sub
End Class
