' Loads an image file from disk into a MediaSample and hands it to the viewer's MJPEG path for
' rendering. The file is read whole into memory only when its size is between 2 bytes and
' MAXFILESIZE.
Imports System.IO
Imports atscommon

Partial Public Class ucImageViewer
       Public snapshotid As Integer
       Public serverid As Short
       Public servername As String
       Public deviceid As Short
       Public devicename As String
       Public timestamp As Long
       Public basepath As String
       Public basename As String
       Public imagesample As MediaSample
       Const MAXFILESIZE As Integer = &H3C00000 ' 60 mb

       Public Sub New()
           InitializeComponent()
       End Sub

       Public Sub LoadImage(imagepath As String)
           ' Closing and clearing every field first means any failed load leaves the viewer with
           ' no sample and no path.
           Close()
           timestamp = 0
           basepath = ""
           basename = ""
           imagesample = Nothing
           If Not File.Exists(imagepath) Then
               Return
           End If
           Dim imagefile As FileStream
           Try
               ' FileShare.None makes the open fail if the file is already open with sharing; any
               ' failure returns silently.
               imagefile = New FileStream(imagepath, FileMode.Open, FileAccess.Read, FileShare.None)
           Catch ex As Exception
               Return
           End Try
           Dim filelength As Integer
           Dim booleanvalue As Boolean
           Try
               ' A Length above Integer range makes CInt throw. filelength then stays 0 and the
               ' range check rejects the file.
               filelength = CInt(imagefile.Length)
           Catch ex As Exception
               booleanvalue = True
           End Try
           If filelength < 2 OrElse filelength > MAXFILESIZE Then
               Try
                   imagefile.Close()
               Catch ex As Exception
               End Try
               Return
           End If
           Dim applicationheader As Byte() = New Byte(filelength - 1) {}
           Dim count As Integer
           Try
               count = imagefile.Read(applicationheader, 0, filelength)
           Catch ex As Exception
               booleanvalue = True
           End Try
           Try
               imagefile.Close()
           Catch ex As Exception
               booleanvalue = True
           End Try
           ' booleanvalue collects read and close failures, and a short read is rejected as well.
           If booleanvalue OrElse count < filelength Then
               Return
           End If
           basepath = imagepath
           ' With no backslash, LastIndexOf gives -1, so basename is the whole path.
           basename = imagepath.Substring(imagepath.LastIndexOf("\"c) + 1)
           imagesample = MediaSample.FromParams(SAMPLEMEDIATYPE.DATA, 1S, 0S, filelength, 0L, 0L)
           ' The file bytes start at offset 28 of samplebuffer. BlockCopy throws unless FromParams
           ' allocated at least 28 + filelength bytes.
           Buffer.BlockCopy(applicationheader, 0, imagesample.samplebuffer, 28, filelength)
           openmjpegcore()
           RenderSample(imagesample)
       End Sub
   End Class
