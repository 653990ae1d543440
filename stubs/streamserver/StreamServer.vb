Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Stand-in for the server that pelbera's cTCPClientSender pushes a stream to: a listener on
''' 127.0.0.1 that reads each client's 17-byte control block, answers in the 40-byte form with the
''' connection id it gives (1, 2, ... in the order the clients connect), then reads the samples the
''' client sends and reports each one.
''' </summary>
Public Class StreamServer

    Public Event Connected(ByVal id As Long, ByVal group As Byte)
    Public Event SampleReceived(ByVal sample As MediaSample)

    Private listener As TcpListener
    Private connections As Long

    Public Sub New()
        listener = New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim acceptthread As New Threading.Thread(AddressOf accept) With {.IsBackground = True}
        acceptthread.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public Sub Close()
        listener.Stop()
    End Sub

    Private Sub accept()
        Try
            Do
                Dim client As TcpClient = listener.AcceptTcpClient()
                connections += 1
                Dim id As Long = connections
                Dim servethread As New Threading.Thread(Sub() serve(client, id)) With {.IsBackground = True}
                servethread.Start()
            Loop
        Catch ex As Exception
            ' the listener is closed
        End Try
    End Sub

    Private Sub serve(ByVal client As TcpClient, ByVal id As Long)
        Try
            Using stream As NetworkStream = client.GetStream()
                Dim control() As Byte = readexactly(stream, 17)
                ' bytes 0 and 1 are 0 and 1, 12 to 15 are 1, 2, 3, 4 and the others 0: the form
                ' whose id follows 32 bytes
                Dim reply(39) As Byte
                reply(1) = 1 : reply(12) = 1 : reply(13) = 2 : reply(14) = 3 : reply(15) = 4
                BitConverter.GetBytes(id).CopyTo(reply, 32)
                stream.Write(reply, 0, reply.Length)
                RaiseEvent Connected(id, control(16))
                Do
                    Dim sample As MediaSample = MediaSample.FromHeader(readexactly(stream, 28), SAMPLEMEDIATYPE.VIDEO, 0)
                    Array.Copy(readexactly(stream, sample.encryptsize - 28), 0, sample.samplebuffer, 28, sample.encryptsize - 28)
                    RaiseEvent SampleReceived(sample)
                Loop
            End Using
        Catch ex As Exception
            ' the client closed its connection
        Finally
            client.Close()
        End Try
    End Sub

    Private Shared Function readexactly(ByVal stream As IO.Stream, ByVal count As Integer) As Byte()
        Dim data(count - 1) As Byte
        Dim offset As Integer = 0
        Do While offset < count
            Dim n As Integer = stream.Read(data, offset, count - offset)
            If n = 0 Then Throw New IO.EndOfStreamException
            offset += n
        Loop
        Return data
    End Function

End Class
