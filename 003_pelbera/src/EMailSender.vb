' Queues outgoing e-mails in a fixed ring of 50 slots and sends them one at a time on a background
' thread that the constructor starts. QueueMessage fills the next slot while holding queuehandle,
' which serves as a lock, and then sets sendhandle. sendthreadwork waits on sendhandle or
' closehandle, sends the oldest slot through sendemail, and only then lowers the count. sendemail
' builds the message, attaches every file in the given folder, takes host and port from getport,
' and can delete the folder afterwards. Close must be called to stop and join the thread.
Imports System.Net.Mail
Imports System.Threading

Public Class EMailSender
    ''' <summary>
    ''' One queued mail; slots are reused, so each QueueMessage overwrites every field.
    ''' </summary>
    Private Class SendMailParams
        Public addressto As String
        Public subject As String
        Public body As String
        Public smtpserver As String
        Public addressfrom As String
        Public username As String
        Public password As String
        Public attachments As String
        Public autodelete As Boolean
        Public tls As Integer
    End Class

    Private Const MAXEMAILSWAITING As Integer = 50
    ''' <summary>
    ''' SMTP timeout in milliseconds, which is 100 seconds.
    ''' </summary>
    Private Const TIMEOUTINTERVAL As Integer = 100000

    ''' <summary>
    ''' Ring buffer: firstmail is the next slot to send, lastmail is the last slot filled and
    ''' mailcount is the number of occupied slots. lastmail starts at -1 so the first mail lands in
    ''' slot 0.
    ''' </summary>
    Private mailbuffer(MAXEMAILSWAITING - 1) As SendMailParams
    Private firstmail As Integer
    Private lastmail As Integer = -1
    Private mailcount As Integer
    ''' <summary>
    ''' closehandle ends the worker and sendhandle stays set while mails wait. queuehandle is
    ''' created signaled and lets one thread at a time touch the counters.
    ''' </summary>
    Private closehandle As New ManualResetEvent(False)
    Private sendhandle As New ManualResetEvent(False)
    Private queuehandle As New AutoResetEvent(True)

    Private sendthread As New Thread(AddressOf sendthreadwork)

    Public Sub New()
        sendthread.Start()
    End Sub

    ''' <summary>
    ''' WaitAny returns the lowest signaled index, so mails still queued when Close is called are
    ''' not sent.
    ''' </summary>
    Public Sub Close()
        closehandle.Set()
        sendthread.Join()
    End Sub

    'tls = 0 no encryption; tls = 1 tls encryption
    Public Sub QueueMessage(ByVal addressto As String, ByVal subject As String, ByVal body As String, ByVal smtpserver As String, ByVal addressfrom As String, ByVal username As String, ByVal password As String, ByVal attachments As String, ByVal autodelete As Boolean, ByVal tls As Integer)
        queuehandle.WaitOne()

        ' When the buffer is full the mail is dropped without notice. The lock is released before
        ' returning so that other callers do not block forever.
        If mailcount = MAXEMAILSWAITING Then
            queuehandle.Set()
            Return
        End If

        Dim newmail = lastmail + 1

        ' Wraps around: with lastmail at 49 the new mail goes to slot 0.
        If newmail = MAXEMAILSWAITING Then newmail = 0
        If mailbuffer(newmail) Is Nothing Then mailbuffer(newmail) = New SendMailParams

        mailbuffer(newmail).addressto = addressto
        mailbuffer(newmail).subject = subject
        mailbuffer(newmail).body = body
        mailbuffer(newmail).smtpserver = smtpserver
        mailbuffer(newmail).addressfrom = addressfrom
        mailbuffer(newmail).username = username
        mailbuffer(newmail).password = password
        mailbuffer(newmail).attachments = attachments
        mailbuffer(newmail).autodelete = autodelete
        mailbuffer(newmail).tls = tls

        lastmail = newmail

        mailcount += 1

        sendhandle.Set()

        queuehandle.Set()
    End Sub

    Private Sub sendthreadwork()
        Dim completionhandles(1) As ManualResetEvent

        completionhandles(0) = closehandle
        completionhandles(1) = sendhandle

        While True
            If WaitHandle.WaitAny(completionhandles) = 0 Then Exit While

            ' The slot is read without the lock. It cannot be overwritten meanwhile, because
            ' mailcount is lowered only after the send and QueueMessage therefore still sees the
            ' slot as occupied.
            sendemail(mailbuffer(firstmail))

            firstmail += 1
            If firstmail = MAXEMAILSWAITING Then firstmail = 0

            queuehandle.WaitOne()
            mailcount -= 1
            ' Reset only when the queue is empty, so the worker keeps looping while mails remain;
            ' a mail queued right after this sets the handle again.
            If mailcount = 0 Then sendhandle.Reset()
            queuehandle.Set()
        End While
    End Sub

    Private Sub sendemail(ByVal mailparams As SendMailParams)
        Dim mailobj As System.Net.Mail.MailMessage
        Try
            mailobj = New System.Net.Mail.MailMessage(mailparams.addressfrom, mailparams.addressto)
        Catch ex As Exception
            ' A bad address fails like a send: the mail is dropped and its folder is kept.
            Return
        End Try

        mailobj.Subject = mailparams.subject
        mailobj.Body = mailparams.body
        mailobj.IsBodyHtml = True
        mailobj.BodyEncoding = System.Text.Encoding.UTF8
        mailobj.SubjectEncoding = System.Text.Encoding.UTF8

        If mailparams.attachments <> "" Then
            Dim files As String()
            Try
                ' A missing or unreadable folder gives an empty list, so the mail still goes out
                ' without attachments.
                files = System.IO.Directory.GetFiles(mailparams.attachments)
            Catch ex As Exception
                ReDim files(-1)
            End Try

            ' Sorting by full path keeps the order of attachments stable; a single file needs no
            ' sort.
            If UBound(files) > 0 Then Array.Sort(files)
            For i = 0 To UBound(files)
                Dim att As Net.Mail.Attachment
                Try
                    ' JPEG files get an explicit image/jpeg type and other files get the library's
                    ' default. A file that cannot be attached is skipped.
                    If files(i).EndsWith(".jpg", StringComparison.OrdinalIgnoreCase) OrElse files(i).EndsWith(".jpeg", StringComparison.OrdinalIgnoreCase) Then
                        att = New Net.Mail.Attachment(files(i), "image/jpeg")
                    Else
                        att = New Net.Mail.Attachment(files(i))
                    End If

                    'writing archivio in email for storing attachment time
                    att.ContentDisposition.CreationDate = System.IO.File.GetCreationTime(files(i))
                    att.ContentDisposition.ModificationDate = System.IO.File.GetLastWriteTime(files(i))
                    att.ContentDisposition.ReadDate = System.IO.File.GetLastAccessTime(files(i))

                    mailobj.Attachments.Add(att)
                Catch ex As Exception
                End Try
            Next
        End If

        ' getport takes the host ByRef and strips a trailing :port from mailparams.smtpserver, so
        ' the client below gets the bare host. For example, "host:2525" yields port 2525 and host
        ' "host".
        Dim port = getport(mailparams.smtpserver)
        Dim smtp As New SmtpClient(mailparams.smtpserver)

        ' An explicit port wins; otherwise TLS uses 587 and plain mail keeps the SmtpClient
        ' default.
        If port > 0 Then smtp.Port = port Else If mailparams.tls = 1 Then smtp.Port = 587

        smtp.Timeout = TIMEOUTINTERVAL
        If mailparams.tls = 1 Then smtp.EnableSsl = True
        If mailparams.username <> "" Then smtp.Credentials = New Net.NetworkCredential(mailparams.username, mailparams.password)
        Dim sent As Boolean
        ' Send failures are swallowed. sent then stays False, and its only effect is that the
        ' attachment folder is not deleted.
        Try
            smtp.Send(mailobj)
            sent = True
        Catch ex As Exception
        End Try
        smtp.Dispose()

        ' Attachments hold open file streams, so they are disposed before the folder can be
        ' deleted.
        If mailobj.Attachments IsNot Nothing Then
            For i = 0 To mailobj.Attachments.Count - 1
                mailobj.Attachments(i).Dispose()
            Next
        End If

        mailobj.Dispose()

        If mailparams.attachments <> "" Then
            ' The folder is deleted only once the mail was sent.
            If mailparams.autodelete = True AndAlso sent Then
                Try
                    System.IO.Directory.Delete(mailparams.attachments, True)
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Function getport(ByRef host As String) As Integer
        ' A value without a valid port is left unchanged. For example, "host:abc" or "host:70000"
        ' returns 0 and leaves the host as it is.
        Dim colon = host.LastIndexOf(":"c)
        If colon = -1 Then Return 0

        Dim res As Integer
        If Not Integer.TryParse(host.Substring(colon + 1), res) Then Return 0
        If res < 1 OrElse res > 65535 Then Return 0

        host = host.Substring(0, colon)
        Return res
    End Function
End Class
