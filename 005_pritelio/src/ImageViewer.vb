' Reads an image file into a JPG media sample and renders it through the viewer, clearing any
' earlier sample first; also declares the replay-action and stream-source enums.
Imports atscommon
Partial Public Class ImageViewer
    Inherits pritelio.BaseViewer

    Public imagefilename As String
    Public imagesample As MediaSample

    ''' <summary>
    ''' Largest accepted file size in bytes: 62914560 = 60 × 1024 × 1024.
    ''' </summary>
    Private Const MAXFILESIZE As Integer = 62914560
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub


    Public Sub LoadImage(ByVal filename As String)

        Me.Close()

        Me.imagefilename = filename
        ' Cleared before any checks, so every early return leaves imagesample as Nothing.
        Me.imagesample = Nothing
        If System.IO.File.Exists(Me.imagefilename) Then


            Dim imagebytes() As Byte
            Try
                imagebytes = System.IO.File.ReadAllBytes(Me.imagefilename)
            Catch ex As Exception
                Return
            End Try


            ' Files under 2 bytes or over MAXFILESIZE are silently ignored.
            If imagebytes.Length < 2 OrElse imagebytes.Length > MAXFILESIZE Then Return

            Me.imagesample = MediaSample.FromParams(SAMPLEMEDIATYPE.JPG, 1S, 0S, imagebytes.Length, 0L, 0L)
            ' The file bytes start at byte 28 of samplebuffer; BlockCopy throws if the buffer is
            ' shorter than 28 plus the file length.
            System.Buffer.BlockCopy(imagebytes, 0, Me.imagesample.samplebuffer, 28, imagebytes.Length)

            Me.openmjpegcore()
            Me.RenderSample(Me.imagesample)

        End If

    End Sub

End Class

Public Enum ReplayAction
    SPEEDDECREASE
    SPEEDINCREASE
    PLAYBACK
    PLAY
    PAUSE
    SKIPBACK
    SKIPFORWARD
    TOGGLE
End Enum

Public Enum STREAMSOURCE
    FILE
    NETWORK
End Enum
