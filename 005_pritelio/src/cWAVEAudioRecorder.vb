Imports System.Runtime.InteropServices
Imports atsaudio

<System.Security.SuppressUnmanagedCodeSecurity()> _
Public Class cWAVEAudioRecorder
    Public Event AudioData(ByVal data As Byte(), ByVal datasize As Integer)
    Private Const PCMSAMPLEDATASIZE As Integer = 480
    ' core elements...
    Private audioplayer As CAudioPlayer
    Private manageddata As Byte()
    Private openflag As Boolean

    Public Sub New()
        audioplayer = New CAudioPlayerClass()
    End Sub

    ''' <summary>
    ''' Copies datasize bytes from the native address into a new array before raising AudioData, so
    ''' handlers get managed memory that stays valid after the native buffer is reused; no thread
    ''' switch is made.
    ''' </summary>
    Private Sub audiodatahandler(ByVal data As System.Int64, ByVal datasize As Integer)
        Dim bptr As New IntPtr(data)

        ReDim manageddata(0 To datasize - 1)
        Marshal.Copy(bptr, manageddata, 0, datasize)
        RaiseEvent AudioData(manageddata, datasize)
    End Sub
End Class
