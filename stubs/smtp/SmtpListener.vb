Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Stand-in for the mail server that EMailSender sends to (no served SMTP server package runs under
''' Mono): a listener on this machine that takes mails (EHLO/HELO, AUTH PLAIN and LOGIN against the
''' user it is given, MAIL, RCPT, DATA, RSET, NOOP, QUIT), writes each one to its folder as a .eml
''' file with the files it carries decoded beside it, and reports it by MailReceived.
''' </summary>
Public Class SmtpListener

    Public Class ReceivedMail
        Public from As String = ""
        Public recipients As New List(Of String)
        Public user As String = ""
        Public subject As String = ""
        Public body As String = ""
        ''' <summary>The .eml file and the attached files as they were decoded, in mail order.</summary>
        Public file As String
        Public attachments As New List(Of String)
    End Class

    Public Event MailReceived(ByVal mail As ReceivedMail)

    Private listener As TcpListener
    Private folder As String
    Private authuser As String
    Private authpassword As String
    Private mailcount As Integer

    ''' <summary>
    ''' Listens on 127.0.0.1:port (0 takes a free port); with a user, a mail is taken only after
    ''' that user logs in with the password.
    ''' </summary>
    Public Sub New(ByVal folder As String, Optional ByVal port As Integer = 0, Optional ByVal user As String = "", Optional ByVal password As String = "")
        Me.folder = folder
        authuser = user
        authpassword = password
        IO.Directory.CreateDirectory(folder)
        ' Binds only to the loopback address, so unlike a mail server, no other machine can
        ' connect.
        listener = New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim acceptthread As New Threading.Thread(AddressOf acceptwork) With {.IsBackground = True}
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

    Private Sub acceptwork()
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As Exception
                Return
            End Try
            Dim sessionthread As New Threading.Thread(Sub() session(client)) With {.IsBackground = True}
            sessionthread.Start()
        Loop
    End Sub

    Private Sub session(ByVal client As TcpClient)
        Using stream = client.GetStream(), reader As New IO.StreamReader(stream, Encoding.ASCII), writer As New IO.StreamWriter(stream, Encoding.ASCII)
            writer.NewLine = vbCrLf
            writer.AutoFlush = True
            writer.WriteLine("220 localhost SMTP stand-in")
            Dim mail As New ReceivedMail
            Dim loggedin As String = ""
            Try
                Do
                    Dim line = reader.ReadLine()
                    If line Is Nothing Then Exit Do
                    Dim verb = line.Split(" "c)(0).ToUpperInvariant()
                    Select Case verb
                        Case "EHLO"
                            writer.WriteLine("250-localhost")
                            ' No STARTTLS is advertised, so a client that insists on TLS cannot
                            ' send through this listener.
                            writer.WriteLine("250-AUTH PLAIN LOGIN")
                            writer.WriteLine("250 8BITMIME")
                        Case "HELO", "NOOP"
                            writer.WriteLine("250 OK")
                        Case "AUTH"
                            Dim fields = line.Split(" "c)
                            Dim user As String, password As String
                            If fields(1).ToUpperInvariant() = "PLAIN" Then
                                Dim plain As String
                                If fields.Length > 2 Then
                                    plain = fields(2)
                                Else
                                    writer.WriteLine("334 ")
                                    plain = reader.ReadLine()
                                End If
                                Dim parts = Encoding.UTF8.GetString(Convert.FromBase64String(plain)).Split(ChrW(0))
                                user = parts(1)
                                password = parts(2)
                            Else
                                writer.WriteLine("334 " & Convert.ToBase64String(Encoding.ASCII.GetBytes("Username:")))
                                user = Encoding.UTF8.GetString(Convert.FromBase64String(reader.ReadLine()))
                                writer.WriteLine("334 " & Convert.ToBase64String(Encoding.ASCII.GetBytes("Password:")))
                                password = Encoding.UTF8.GetString(Convert.FromBase64String(reader.ReadLine()))
                            End If
                            If user = authuser AndAlso password = authpassword Then
                                loggedin = user
                                writer.WriteLine("235 Authentication successful")
                            Else
                                writer.WriteLine("535 Authentication failed")
                            End If
                        Case "MAIL"
                            If authuser <> "" AndAlso loggedin = "" Then
                                writer.WriteLine("530 Authentication required")
                            Else
                                mail = New ReceivedMail With {.from = address(line), .user = loggedin}
                                writer.WriteLine("250 OK")
                            End If
                        ' Recipients are taken without a preceding MAIL and without a login, and
                        ' any address is accepted. An SMTP server answers a command out of order
                        ' with 503 instead.
                        Case "RCPT"
                            mail.recipients.Add(address(line))
                            writer.WriteLine("250 OK")
                        Case "RSET"
                            mail = New ReceivedMail
                            writer.WriteLine("250 OK")
                        ' DATA is likewise accepted without MAIL or RCPT, and the stored mail then
                        ' has an empty sender and no recipients.
                        Case "DATA"
                            writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                            Dim data As New StringBuilder
                            Do
                                line = reader.ReadLine()
                                If line Is Nothing OrElse line = "." Then Exit Do
                                If line.StartsWith("..") Then line = line.Substring(1)
                                data.Append(line).Append(vbCrLf)
                            Loop
                            store(mail, data.ToString())
                            ' The mail is only written to the folder and reported through
                            ' MailReceived. Nothing is relayed or delivered to the recipients.
                            writer.WriteLine("250 OK queued")
                            RaiseEvent MailReceived(mail)
                            mail = New ReceivedMail With {.user = loggedin}
                        Case "QUIT"
                            writer.WriteLine("221 Bye")
                            Exit Do
                        Case Else
                            ' Any other command, such as STARTTLS, VRFY or HELP, gets 502.
                            writer.WriteLine("502 Command not implemented")
                    End Select
                Loop
            Catch ex As Exception
            End Try
        End Using
        client.Close()
    End Sub

    Private Shared Function address(ByVal line As String) As String
        Dim found = Regex.Match(line, "<([^>]*)>")
        Return If(found.Success, found.Groups(1).Value, line.Substring(line.IndexOf(":"c) + 1).Trim())
    End Function

    ''' <summary>
    ''' Writes the mail to the folder and decodes its parts: the text into body, each part with a
    ''' file name into a file beside the .eml.
    ''' </summary>
    Private Sub store(ByVal mail As ReceivedMail, ByVal data As String)
        Dim number = Threading.Interlocked.Increment(mailcount)
        mail.file = IO.Path.Combine(folder, "mail" & number & ".eml")
        IO.File.WriteAllText(mail.file, data)
        Dim headers As Dictionary(Of String, String) = Nothing, content As String = Nothing
        splitpart(data, headers, content)
        If headers.ContainsKey("subject") Then mail.subject = decodeword(headers("subject"))
        For Each part In parts(headers, content)
            Dim partheaders As Dictionary(Of String, String) = Nothing, partcontent As String = Nothing
            splitpart(part, partheaders, partcontent)
            Dim name = parameter(partheaders, "content-disposition", "filename")
            If name = "" Then name = parameter(partheaders, "content-type", "name")
            Dim bytes = decode(partheaders, partcontent)
            If name = "" Then
                If mail.body = "" Then mail.body = Encoding.UTF8.GetString(bytes)
            Else
                Dim target = IO.Path.Combine(folder, "mail" & number & "-" & IO.Path.GetFileName(decodeword(name)))
                IO.File.WriteAllBytes(target, bytes)
                mail.attachments.Add(target)
            End If
        Next
    End Sub

    ''' <summary>The parts of a multipart content, nested ones flattened; else the content itself.</summary>
    Private Shared Function parts(ByVal headers As Dictionary(Of String, String), ByVal content As String) As List(Of String)
        Dim list As New List(Of String)
        Dim boundary = parameter(headers, "content-type", "boundary")
        If boundary = "" Then
            list.Add(If(headers.ContainsKey("content-type"), "Content-Type: " & headers("content-type") & vbCrLf, "") &
                     If(headers.ContainsKey("content-transfer-encoding"), "Content-Transfer-Encoding: " & headers("content-transfer-encoding") & vbCrLf, "") & vbCrLf & content)
            Return list
        End If
        Dim pieces = content.Split(New String() {"--" & boundary}, StringSplitOptions.None)
        For i = 1 To pieces.Length - 1
            If pieces(i).StartsWith("--") Then Exit For
            Dim partheaders As Dictionary(Of String, String) = Nothing, partcontent As String = Nothing
            splitpart(pieces(i).TrimStart(ChrW(13), ChrW(10)), partheaders, partcontent)
            If parameter(partheaders, "content-type", "boundary") <> "" Then
                list.AddRange(parts(partheaders, partcontent))
            Else
                list.Add(pieces(i).TrimStart(ChrW(13), ChrW(10)))
            End If
        Next
        Return list
    End Function

    ''' <summary>Headers (names in lower case, folded lines joined) and the content after them.</summary>
    Private Shared Sub splitpart(ByVal text As String, ByRef headers As Dictionary(Of String, String), ByRef content As String)
        headers = New Dictionary(Of String, String)
        Dim split = text.IndexOf(vbCrLf & vbCrLf)
        Dim head = If(split < 0, text, text.Substring(0, split))
        content = If(split < 0, "", text.Substring(split + 4))
        Dim name = ""
        For Each line In head.Split(New String() {vbCrLf}, StringSplitOptions.None)
            If line.Length > 0 AndAlso (line(0) = " "c OrElse line(0) = vbTab) AndAlso name <> "" Then
                headers(name) &= " " & line.Trim()
            ElseIf line.Contains(":") Then
                name = line.Substring(0, line.IndexOf(":"c)).Trim().ToLowerInvariant()
                headers(name) = line.Substring(line.IndexOf(":"c) + 1).Trim()
            End If
        Next
    End Sub

    Private Shared Function parameter(ByVal headers As Dictionary(Of String, String), ByVal header As String, ByVal name As String) As String
        If Not headers.ContainsKey(header) Then Return ""
        Dim found = Regex.Match(headers(header), "(^|;)\s*" & name & "\s*=\s*(""([^""]*)""|[^;\s]+)", RegexOptions.IgnoreCase)
        If Not found.Success Then Return ""
        Return If(found.Groups(3).Success, found.Groups(3).Value, found.Groups(2).Value)
    End Function

    Private Shared Function decode(ByVal headers As Dictionary(Of String, String), ByVal content As String) As Byte()
        Dim transfer As String = If(headers.ContainsKey("content-transfer-encoding"), headers("content-transfer-encoding").ToLowerInvariant(), "")
        If transfer = "base64" Then Return Convert.FromBase64String(Regex.Replace(content, "\s", ""))
        If transfer = "quoted-printable" Then
            Dim text = Regex.Replace(content, "=\r\n", "")
            Dim bytes As New List(Of Byte)
            Dim i = 0
            Do While i < text.Length
                If text(i) = "="c AndAlso i + 2 < text.Length Then
                    bytes.Add(Convert.ToByte(text.Substring(i + 1, 2), 16))
                    i += 3
                Else
                    bytes.Add(CByte(AscW(text(i)) And &HFF))
                    i += 1
                End If
            Loop
            Return bytes.ToArray()
        End If
        Return Encoding.UTF8.GetBytes(content.TrimEnd(ChrW(13), ChrW(10)))
    End Function

    ''' <summary>Decodes the =?charset?B|Q?...?= words of a header.</summary>
    Private Shared Function decodeword(ByVal text As String) As String
        Return Regex.Replace(Regex.Replace(text, "\?=\s+=\?", "?==?"), "=\?([^?]+)\?([BbQq])\?([^?]*)\?=",
            Function(m)
                Dim charset = Encoding.GetEncoding(m.Groups(1).Value)
                If m.Groups(2).Value.ToUpperInvariant() = "B" Then Return charset.GetString(Convert.FromBase64String(m.Groups(3).Value))
                Dim q = m.Groups(3).Value.Replace("_", " ")
                Return charset.GetString(Regex.Split(q, "(=[0-9A-Fa-f]{2})").Where(Function(s) s <> "").SelectMany(
                    Function(s) If(s.Length = 3 AndAlso s(0) = "="c, {Convert.ToByte(s.Substring(1), 16)}, Encoding.ASCII.GetBytes(s))).ToArray())
            End Function)
    End Function

End Class
