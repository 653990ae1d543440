' Shows a snapshot image, passed in as encoded bytes, in a dialog and lets the user save it as a
' JPEG file. Snapshot stores the bytes, and fShot_Load decodes them into a bitmap, sizes the form,
' centres it over its owner and prepares a JPEG encoder at quality 90. PictureBox1_SizeChanged
' switches between centred and zoomed display, SButton2_Click writes the bitmap through the
' prepared encoder, and FormClosing frees the encoder parameters, bitmap and stream.
Imports telmevia
Imports atscommon
Imports atsobservercommon
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO


Public Class fShot

  Private shotdata() As Byte
  ''' <summary>
  ''' Stays open for as long as the bitmap exists, because a GDI+ Bitmap built from a stream can
  ''' read from it later; it is closed only in FormClosing.
  ''' </summary>
  Private shotstream As MemoryStream
  Private shotbitmap As Bitmap
  Private jpeginfo As ImageCodecInfo
  Private jpegparams As EncoderParameters
  Private jpegqualityparam As EncoderParameter


  Public Sub New()

    InitializeComponent()
    MyBase.afterinitialize()

  End Sub

  ' --------------------------------------------------------
  ' Snapshot
  ' --------------------------------------------------------         
  Public Sub Snapshot(ByVal data() As Byte, ByVal timestamp As Long)

    ' Only fShot_Load reads these bytes, so this must be called before the form is shown.
    shotdata = data

  End Sub

  ' --------------------------------------------------------
  ' Form handling
  ' --------------------------------------------------------         
  Private Sub fShot_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    galvefen.LoadTexts(Me)

    ' jpeg
    Call openimageencoder("image/jpeg")

    ' set optimal form size
    Dim optimalformsize As Size
    Dim reduction As Boolean

    ' create frame bitmap
    If Not shotdata Is Nothing Then

      ' bitmap stream
      shotstream = New MemoryStream(shotdata)
      ' If the bytes are not a decodable image, the stream is closed and loading stops, so the
      ' form keeps its designer size and position.
      Try
        shotbitmap = New Bitmap(shotstream)
      Catch ex As Exception
        shotstream.Close()
        Return
      End Try

      ' assign frame bitmap
      PictureBox1.Image = shotbitmap

      optimalformsize.Width = shotbitmap.Width + 2 * drawskinsideborder
      optimalformsize.Height = shotbitmap.Height + drawskintopborder + drawskinbottomborder + SButton2.Height + CInt(32 * Skin.monitordpiyfactor)

      ' Caps each dimension at 80% of the monitor: on a 1920-pixel-wide monitor, a 1900-pixel
      ' bitmap plus borders is cut to 1536, and the form is marked as reduced.
      If optimalformsize.Width > 0.8 * galvefen.monitorhresolution Then

        optimalformsize.Width = CInt(0.8 * galvefen.monitorhresolution)
        reduction = True
      End If
      If optimalformsize.Height > 0.8 * galvefen.monitorvresolution Then

        optimalformsize.Height = CInt(0.8 * galvefen.monitorvresolution)
        reduction = True
      End If

      Me.Size = optimalformsize

      ' After a cap, the form is sized again from fitsize as FitVideoArea leaves it, measured
      ' against the reduced PictureBox1.
      If reduction Then

        Dim fitsize As Size = shotbitmap.Size
        galvefen.FitVideoArea(PictureBox1.Size, False, True, fitsize, Point.Empty, 5)
        optimalformsize.Width = fitsize.Width + 2 * drawskinsideborder
        optimalformsize.Height = fitsize.Height + drawskintopborder + drawskinbottomborder + SButton2.Height + CInt(32 * Skin.monitordpiyfactor)

        Me.Size = optimalformsize

      End If

      ' Integer division centres the form on its owner, which must be set: an owner at Left 100
      ' that is 800 wide, with a 600-wide form, gives Left 200.
      Me.Left = Me.Owner.Left + (Me.Owner.Width - optimalformsize.Width) \ 2
      Me.Top = Me.Owner.Top + (Me.Owner.Height - optimalformsize.Height) \ 2

    End If

  End Sub

  Private Sub fShot_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    ' free jpeg
    Call closeimageencoder()

    ' free 
    If Not shotbitmap Is Nothing Then shotbitmap.Dispose()
    If Not shotstream Is Nothing Then shotstream.Close()

  End Sub

  Private Sub SButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SButton2.Click

    If Skin.mastercloseflag Then Return

    If SaveFileDialog1.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return

    Dim jpegfilename As String = SaveFileDialog1.FileName
    Try
      shotbitmap.Save(jpegfilename, jpeginfo, jpegparams)
    Catch ex As Exception
      galvefen.MessageBox(Me, galvefen.GetText(Name, 4), MsgBoxStyle.Critical, galvefen.msgboxtitle)
      Return
    End Try

  End Sub

  Private Sub PictureBox1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.SizeChanged

    ' show bitmap aligned to center if it´s smaller that the picturebox
    If Not shotbitmap Is Nothing Then

      ' A 640x480 bitmap in an 800x600 box is shown centred at its true size; a 1920x1080 bitmap
      ' is zoomed to fit with its aspect ratio kept.
      If shotbitmap.Width <= PictureBox1.Width AndAlso _
         shotbitmap.Height <= PictureBox1.Height Then

        PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage

      Else

        PictureBox1.SizeMode = PictureBoxSizeMode.Zoom

      End If

    End If

  End Sub

#Region "Jpeg handling"

  ' --------------------------------------------
  ' openimageencoder 
  ' --------------------------------------------
  Private Sub openimageencoder(ByVal mimetype As String)

    Dim encoders() As ImageCodecInfo
    encoders = ImageCodecInfo.GetImageEncoders()

    Dim i As Integer
    For i = 0 To encoders.Length - 1
      If encoders(i).MimeType = mimetype Then
        jpeginfo = encoders(i)
        Exit For
      End If
    Next i

    jpegparams = New EncoderParameters(1)

    ' Quality is on a 0 to 100 scale and is passed as a Long value.
    jpegqualityparam = New EncoderParameter(Encoder.Quality, 90L)
    jpegparams.Param(0) = jpegqualityparam

  End Sub

  ' --------------------------------------------
  ' closeimageencoder 
  ' --------------------------------------------
  Private Sub closeimageencoder()

    If Not jpegqualityparam Is Nothing Then jpegqualityparam.Dispose()
    If Not jpegparams Is Nothing Then jpegparams.Dispose()

  End Sub

#End Region

End Class
