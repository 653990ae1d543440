Imports telmevia

''' <summary>
''' The parent control designer lets other controls be dropped onto this panel at design time.
''' </summary>
<System.ComponentModel.Designer("System.Windows.Forms.Design.ParentControlDesigner, System.Design", GetType(System.ComponentModel.Design.IDesigner))> _
Public Class SkinPanel

#Region "Internal Events"

    Public Event ImageClicked(sender As SkinPanel, tag As Integer)

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Creates a new instance of a SkinPanel having a default system caption.
    ''' </summary>
    Public Sub New()


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        ' OnPaint clears the whole surface itself, so the background erase step is skipped and not
        ' painted twice.
        Me.SetStyle(ControlStyles.UserPaint, True)

    End Sub
#End Region

#Region "Private Declarations"

    ''' <summary>
    ''' Stays 0 until SetCaptionImage is called. Both image boxes report this same value.
    ''' </summary>
    Private imagetag As Integer

    Private borderstyleproperty As SkinEnum.SKINBORDER
    Private captionsizeproperty As SkinEnum.CAPTIONSIZE
#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Returns or sets the border style of this SkinPanel.
    ''' </summary>
    Public Property BorderStyle As SkinEnum.SKINBORDER
        Get
            Return Me.borderstyleproperty
        End Get
        Set(ByVal value As SkinEnum.SKINBORDER)
            Me.borderstyleproperty = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets this panel's caption size.
    ''' </summary>
    Public Property CaptionSize As SkinEnum.CAPTIONSIZE
        Get
            Return Me.captionsizeproperty
        End Get
        Set(value As SkinEnum.CAPTIONSIZE)
            Me.captionsizeproperty = value
            Me.updatecaptionsize()
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets an image for this panel's caption
    ''' </summary>
    ''' <remarks>A System icImagebox is used to display the image resource. The size of the 
    ''' image is determined by the captionsize property of the panel.</remarks>
    Public Property CaptionImage As System.Drawing.Image
        Get
            ' Both boxes always hold the same image, so reading the large one is enough.
            Return Me.largeimage.Image
        End Get
        Set(ByVal Value As System.Drawing.Image)
            Me.smallimage.Image = Value
            Me.largeimage.Image = Value
            ' Only the box matching CaptionSize is shown, and only when there is an image.
            Me.smallimage.Visible = Me.captionsizeproperty = SkinEnum.CAPTIONSIZE.Small AndAlso Me.smallimage.Image IsNot Nothing
            Me.largeimage.Visible = Me.captionsizeproperty = SkinEnum.CAPTIONSIZE.Large AndAlso Me.largeimage.Image IsNot Nothing
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets the text of this panel's caption.
    ''' </summary>
    Public Overrides Property Text As String
        Get
            Return Me.baselabel.Text
        End Get
        Set(ByVal Value As String)
            Me.baselabel.Text = Value
            ' VB compares Nothing as equal to "", so a null caption also hides the label.
            Me.baselabel.Visible = Value <> ""
        End Set
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Sets the caption image and tags that image with a tag value to identify it 
    ''' as that clicked within a repeated set of images.
    ''' </summary>
    Public Sub SetCaptionImage(image As Drawing.Image, tag As Integer)
        Me.CaptionImage = image
        imagetag = tag
    End Sub

#End Region

#Region "Overrides"

    Protected Overrides Sub OnResize(eventargs As System.EventArgs)
        MyBase.OnResize(eventargs)
        ' The border is drawn from ClientRectangle, so every size change needs a full repaint.
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnHandleCreated(e As System.EventArgs)
        MyBase.OnHandleCreated(e)
        ' Each SendToBack puts a control behind all others, so the label ends at the back and the
        ' images stay above it where they overlap.
        Me.smallimage.SendToBack()
        Me.largeimage.SendToBack()
        Me.baselabel.SendToBack()
    End Sub

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        ' clear the control to facebrush
        Dim p As New SolidBrush(Me.BackColor)
        e.Graphics.FillRectangle(p, 0, 0, Me.Width, Me.Height)
        p.Dispose()

        ' fill the panel as per our border decisions

        Select Case Me.borderstyleproperty
            Case SkinEnum.SKINBORDER.Circular
                Me.paintlegacyborder(e.Graphics)
            Case SkinEnum.SKINBORDER.AboveLine
                Me.paintaboveborder(e.Graphics)
        End Select
    End Sub

#End Region

#Region "Private Methods"
    Private Sub paintlegacyborder(g As Drawing.Graphics)

        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        ' draw the border
        Dim y As Pen = New Pen(Skin.KNOWNCOLORS.SKINFACELIGHTCOLOR)
        ' The corner radius is 8 pixels scaled by DPI. For example, a factor of 1.5 gives 12.
        Dim gb As Drawing2D.GraphicsPath = Skin.CreateRoundedRectangle(Me.ClientRectangle, CInt(8 * Skin.monitordpixfactor), CInt(8 * Skin.monitordpiyfactor))
        g.DrawPath(y, gb)
        gb.Dispose()
        y.Dispose()

    End Sub

    Private Sub paintaboveborder(g As Drawing.Graphics)
        Dim r As Rectangle = Me.ClientRectangle
        ' The line is one pixel scaled by DPI. CInt rounds halves to even, so a factor of 1.5
        ' gives 2.
        r.Height = CInt(1 * Skin.monitordpiyfactor)
        ' The brush comes from Skin and is not created here, so it is not disposed.
        g.FillRectangle(Skin.skinfacecheckbrush, r)
    End Sub

    Private Sub image_Click(sender As Object, e As System.EventArgs) Handles smallimage.Click, largeimage.Click
        RaiseEvent ImageClicked(Me, Me.imagetag)
    End Sub

    Private Sub updatecaptionsize()
        Me.smallimage.Visible = Me.captionsizeproperty = SkinEnum.CAPTIONSIZE.Small AndAlso Me.smallimage.Image IsNot Nothing
        Me.largeimage.Visible = Me.captionsizeproperty = SkinEnum.CAPTIONSIZE.Large AndAlso Me.largeimage.Image IsNot Nothing
        Dim hite As Integer
        If Me.captionsizeproperty = SkinEnum.CAPTIONSIZE.Small Then
            hite = Me.smallimage.Height
        Else
            hite = Me.largeimage.Height
        End If
        ' Both images sit at the same Top, so the label is centred on the visible image. A large
        ' image gives 8 + (24 - 16) / 2 = 12, a small one 8 + (20 - 16) / 2 = 10.
        Me.baselabel.Top = Me.smallimage.Top + CInt((hite - Me.baselabel.Height) / 2)
    End Sub

#End Region


End Class
