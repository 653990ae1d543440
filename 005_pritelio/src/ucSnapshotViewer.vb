Imports atscommon.cGALVEFENComment
Imports System.Security.Cryptography.Pkcs
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports atscommon.cCommon

''' <summary>
''' Viewer that loads one JPEG snapshot from disk, optionally checks a PKCS#7 signature embedded in
''' it, and renders it with caption and footer text. The public fields hold the state of the last
''' load.
''' </summary>
Public Class ucSnapshotViewer : Inherits ucBaseViewer
    Public snapshotid As Integer
    Public serverid As Short
    Public servername As String
    Public deviceid As Short
    Public devicename As String
    Public timestamp As Long
    Public basepath As String
    Public basename As String
    Public signaturestatus As Integer
    Public snapshotdata As Byte()
    Public signerinfos As SignerInfoCollection
    Public allcertificates As X509Certificate2Collection

    ''' <summary>
    ''' Files outside 2 bytes to 40 MB are rejected before any buffer is allocated.
    ''' </summary>
    Private Const MAXFILESIZE As Integer = 41943040 '40 MB
    Private Const MINFILESIZE As Integer = 2

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub LoadSnapshot(ByVal imagepath As String, ByVal verify As Boolean)

        ' Every result field is cleared first, so an early Exit Sub leaves nothing from the
        ' previous snapshot.
        Close()
        snapshotdata = Nothing

        basepath = String.Empty
        basename = String.Empty
        signaturestatus = 0
        signerinfos = Nothing
        allcertificates = Nothing
        ' The timestamp is only cleared when verifying, because verifysignature is what refills
        ' it. Otherwise a value already in the field still drives the right-hand caption.
        If verify Then
            timestamp = 0
        End If
        If Not IO.File.Exists(imagepath) Then
            Exit Sub
        End If

        Dim skipfile As Boolean
        Dim bytes As Byte()
        Dim gfilesize As Integer
        Dim gfilepos As Integer
        Dim timestampthisfile As Date
        Dim fileoperator As IO.FileStream

        Try
            ' FileShare.None makes the open fail while another handle has the file open, and the
            ' load then ends silently.
            fileoperator = New IO.FileStream(imagepath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
        Catch ex As Exception
            Exit Sub
        End Try

        Try
            ' If Length throws, gfilesize stays 0 and the MINFILESIZE check below exits.
            gfilesize = fileoperator.Length
        Catch ex As Exception
            skipfile = True
        End Try
        If (gfilesize > MAXFILESIZE) Or (gfilesize < MINFILESIZE) Then
            Try
                fileoperator.Close()
            Catch ex As Exception

            End Try
            Exit Sub
        End If

        ReDim bytes(gfilesize - 1)


        Try
            gfilepos = fileoperator.Read(bytes, 0, fileoperator.Length)
        Catch ex As Exception
            skipfile = True
        End Try

        Try
            fileoperator.Close()
        Catch ex As Exception
            skipfile = True
        End Try

        If skipfile Then
            Exit Sub
        End If
        ' A single Read call may return fewer bytes than requested, so a short read abandons the
        ' load.
        If gfilepos < gfilesize Then
            'this is very weird...
            'maybe file is still in use?
            Exit Sub
        End If


        basepath = imagepath
        ' With no backslash, LastIndexOf gives -1, so the whole path becomes basename.
        basename = imagepath.Substring(imagepath.LastIndexOf("\"c) + 1)

        If verify Then
            signaturestatus = verifysignature(bytes, gfilesize)
        End If


        ' The buffer is a 28-byte header followed by the file bytes; header bytes 3 to 27 stay
        ' zero. A 5000-byte file gives a 5028-byte buffer.
        ReDim snapshotdata(28 + gfilesize - 1)
        snapshotdata(0) = 204
        snapshotdata(1) = 204
        snapshotdata(2) = 1 'indicate that we are dealing with a jpeg  



        Buffer.BlockCopy(bytes, 0, snapshotdata, 28, gfilesize)

        openmjpegcore()

        RenderSample(snapshotdata, snapshotdata.Length)

        'Here, we set the lower information panel:

        If deviceid > 0 Then
            SetCaptionText(atscomm.cConvert.ToString(deviceid))
        Else
            SetCaptionText("|" + basename)
        End If

        If timestamp > 0 Then
            timestampthisfile = Date.FromFileTimeUtc(timestamp).ToLocalTime
            SetCaptionTextRight(Format(timestampthisfile, "d.M.yyyy HH:mm:ss"))
        End If

        SetFooterText(CStr(nativewidth) + " x " + CStr(nativeheight))
        SetFooterTextRight(Format(gfilepos / 1024, "0.00") + " kB")

        Dim sigstatusthisfile As Integer
        ' Maps verifysignature's codes (0, -1, 1, 2) to footer symbols 0 to 3.
        Select Case signaturestatus
            Case 0
                sigstatusthisfile = 0
            Case -1
                sigstatusthisfile = 1
            Case 1
                sigstatusthisfile = 2
            Case 2
                sigstatusthisfile = 3
        End Select
        If verify Then
            SetFooterSymbol(sigstatusthisfile)
        End If


    End Sub

    ''' <summary>
    ''' Returns 0 when no signature block is found, -1 when the block is unreadable or does not
    ''' match, 1 when it verifies only against its own certificates, and 2 when the certificate
    ''' chain also validates.
    ''' </summary>
    Private Function verifysignature(ByVal jpegdata As Byte(), ByVal jpegsize As Integer) As Integer

        Dim retrieved As Boolean
        Dim gindex As Integer
        Dim descloc As Integer
        Dim gtotalblocklen As Integer
        Dim glength As Integer
        Dim gtextpart As Byte()
        Dim sha1join As SHA1CryptoServiceProvider
        Dim calchash As Byte()
        Dim gsignedcms As SignedCms

        glength = Read(jpegdata, jpegsize, gindex, gtotalblocklen, descloc)

        If glength < 0 Then
            Return 0
        End If
        If (gindex = -1) Then
            Return 0
        End If


        ' The block starts with a fixed 16-byte prefix, so 17 is the smallest length that leaves
        ' at least one PKCS byte.
        If gtotalblocklen < 17 Then
            Return 0
        End If
        ' The hashed text is the file with the block cut out, plus the block's 8 bytes at offset
        ' 8. With jpegsize 1000, gindex 200 and gtotalblocklen 300, it is 708 bytes: bytes 0..199,
        ' then 500..999, then 208..215.
        ReDim gtextpart(jpegsize - gtotalblocklen + (4 + 4) - 1)


        Buffer.BlockCopy(jpegdata, 0, gtextpart, 0, gindex)
        Buffer.BlockCopy(jpegdata, gindex + gtotalblocklen, gtextpart, gindex, jpegsize - gindex - gtotalblocklen)
        Buffer.BlockCopy(jpegdata, gindex + 2 + 2 + 4, gtextpart, jpegsize - gtotalblocklen, 4 + 4)

        ' The timestamp is assigned before any check, so it is kept even when the result is -1.
        timestamp = BitConverter.ToInt64(jpegdata, gindex + 2 + 2 + 4) '2 header, 2 length, 4 len of descr
        Dim gdescrlen As Integer = 16

        Dim pkcslen As Integer = gtotalblocklen - gdescrlen
        Dim pkcsbytes(pkcslen - 1) As Byte

        ' The PKCS data runs from gindex+16 to the block's end, 284 bytes in the example above.
        Buffer.BlockCopy(jpegdata, gindex + gdescrlen, pkcsbytes, 0, pkcslen)

        gsignedcms = New SignedCms
        Try
            gsignedcms.Decode(pkcsbytes)
        Catch ex As Exception
            Return -1
        End Try

        If gsignedcms.SignerInfos.Count = 0 Then
            'no signer info or certificates -> meaningless.
            Return -1
        End If

        ' The SHA-1 of the hashed text must equal the signed content itself, which is checked
        ' below.
        sha1join = New SHA1CryptoServiceProvider
        calchash = sha1join.ComputeHash(gtextpart)

        Try
            ' With True, only the signature is checked, against the certificates carried in the
            ' message.
            gsignedcms.CheckSignature(True)
        Catch ex As Exception
            Return -1
        End Try

        'if we arrive here, the signature is valid according to the infos in the file.
        'now we also test it against the system root store (does not vaidate date usefulness of certificates):

        Try
            ' With False, the certificate chain is validated as well. A failure here only lowers
            ' the result from 2 to 1.
            gsignedcms.CheckSignature(False)
        Catch ex As Exception
            retrieved = True
        End Try

        'Next step is to check if the signed and the calculated hash match.

        If gsignedcms.ContentInfo Is Nothing OrElse gsignedcms.ContentInfo.Content Is Nothing Then
            Return -1
        End If
        If calchash.Length <> gsignedcms.ContentInfo.Content.Length Then
            Return -1
        End If
        If Not CompareBuffers(calchash, 0, gsignedcms.ContentInfo.Content, 0, calchash.Length) Then
            Return -1
        End If

        ' The signer data is published only when every hash check has passed.
        signerinfos = gsignedcms.SignerInfos
        allcertificates = gsignedcms.Certificates
        Return IIf(retrieved, 1, 2)

    End Function


End Class
