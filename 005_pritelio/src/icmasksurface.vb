' Draws a 40 by 30 grid of motion-mask cells over an optional still image and lets the user paint
' cells with the mouse. The mask is exchanged as a 150-byte array of 1200 bits. SetMask unpacks it
' into a Boolean array, mouse drags and the bulk operations edit that array, and UpdateMask packs
' it back into the same array SetMask received. Cell size in pixels is set when the window handle
' is created. Painting and hit testing both use it and number cells row by row from the top left.
Option Strict On
Option Explicit On 

''' <summary>
''' Strong interface class that shows a 40 by 30 motion mask
''' on top of the (livevideo)surface
''' Version 2.0.0
''' </summary>
''' <remarks></remarks>
Public Class icMaskSurface
    Inherits Control

    'standard section

    'control events
    Public Event MaskChanged()

    'custom events


    'custom section
    Private Const MASKSIZE As Integer = 150
    ''' <summary>
    ''' MASKWIDTH times MASKHEIGHT cells, stored eight to a byte in MASKSIZE bytes.
    ''' </summary>
    Private Const MASKVALUES As Integer = 1200
    Private Const MASKWIDTH As Integer = 40
    Private Const MASKHEIGHT As Integer = 30

    'bitmapsection
    Private drawmaskdiffx As Integer
    ''' <summary>
    ''' Pixel size of one cell along x and y, computed once in OnHandleCreated.
    ''' </summary>
    Private drawmaskdiffy As Integer
    ''' <summary>
    ''' The last frame passed to SetBitmap, kept as given; drawing uses maskbitmap.
    ''' </summary>
    Private bitmapdata() As Byte
    Private bitmapdatasize As Integer
    Private bitmapwidth As Integer
    Private bitmapheight As Integer
    Private bitmaporientation As Integer
    Private bitmapchannels As Integer
    Private maskbitmap As Bitmap

    'internalmask
    Private maskmain() As Byte
    Private maskparsed() As Boolean

    'mouse section
    Private maskinternal(MASKVALUES - 1) As Boolean
    ''' <summary>
    ''' True between mouse down and mouse up; OnMouseMove edits cells only while it is set, and
    ''' mousepoint holds the last point so each move paints the segment since then.
    ''' </summary>
    Private mousedownflag As Boolean
    Private mousebutton As MouseButtons
    Private mousepoint As Point


    ''' <summary>
    ''' Initialize component
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

    End Sub

    ''' <summary>
    ''' Builds the background image from raw pixel rows: 3 channels become 24-bit RGB and 4 channels
    ''' 32-bit RGB. Any other count returns after storing the fields and keeps the previous image.
    ''' datasize must not exceed the locked bitmap's stride times height, and nothing is repainted
    ''' until the next paint.
    ''' </summary>
    Public Sub SetBitmap(ByVal data() As Byte, ByVal datasize As Integer, ByVal width As Integer, ByVal height As Integer, ByVal orientation As Integer, ByVal channels As Integer)

        bitmapdata = data
        bitmapdatasize = datasize
        bitmapwidth = width
        bitmapheight = height
        bitmaporientation = orientation
        bitmapchannels = channels

        Dim bitmapformat As Imaging.PixelFormat

        Select Case channels
            Case 3
                bitmapformat = Imaging.PixelFormat.Format24bppRgb
            Case 4
                bitmapformat = Imaging.PixelFormat.Format32bppRgb
            Case Else
                Exit Sub
        End Select

        Dim oldbitmap As Bitmap = maskbitmap
        maskbitmap = New Bitmap(width, height, bitmapformat)
        ' The old image is disposed only after the new one exists, so maskbitmap never refers to a
        ' disposed bitmap.
        If oldbitmap IsNot Nothing Then oldbitmap.Dispose()
        Dim mybitmapdata As Imaging.BitmapData = maskbitmap.LockBits(New Rectangle(0, 0, width, height), Imaging.ImageLockMode.ReadWrite, bitmapformat)

        Runtime.InteropServices.Marshal.Copy(data, 0, mybitmapdata.Scan0, datasize)
        maskbitmap.UnlockBits(mybitmapdata)

        ' Orientation 1 flips the image vertically, since Rotate180FlipX equals a flip about the
        ' horizontal axis.
        If bitmaporientation = 1 Then
            maskbitmap.RotateFlip(RotateFlipType.Rotate180FlipX)
        End If

    End Sub


    ''' <summary>
    ''' Shows the mask on the surface and enables drawing. 
    ''' Supported mask: Mask150 = Byte(149)
    ''' </summary>
    ''' <param name="mask"></param>
    ''' <remarks></remarks>
    Public Sub SetMask(ByVal mask() As Byte)

        ' The array is kept by reference, so UpdateMask later writes into the caller's array; it
        ' must hold at least 150 bytes. Bits are read from the most significant down, so byte 1
        ' bit 6 becomes cell 9 (row 0, column 9). No MaskChanged is raised here.
        maskmain = mask

        Dim maskbytecount As Byte
        Dim maskbitcount As Integer
        Dim maskvaluecount As Integer
        maskvaluecount = 0

        For maskbytecount = 0 To MASKSIZE - 1
            For maskbitcount = 7 To 0 Step -1
                maskinternal(maskvaluecount) = isbitset(mask(maskbytecount), maskbitcount)
                maskvaluecount += 1
            Next
        Next

        Refresh()

    End Sub

    ''' <summary>
    ''' Set, clear and invert change only the cell array and raise MaskChanged; the caller's byte
    ''' array changes only when UpdateMask runs.
    ''' </summary>
    Public Sub MaskSetAll()

        Dim maskindex As Integer
        For maskindex = 0 To MASKVALUES - 1
            maskinternal(maskindex) = True
        Next maskindex

        Refresh()
        RaiseEvent MaskChanged()

    End Sub

    Public Sub MaskDelete()

        Dim maskindex As Integer
        For maskindex = 0 To MASKVALUES - 1
            maskinternal(maskindex) = False
        Next maskindex

        Refresh()
        RaiseEvent MaskChanged()

    End Sub

    Public Sub MaskInvert()

        Dim maskindex As Integer
        For maskindex = 0 To MASKVALUES - 1
            maskinternal(maskindex) = Not (maskinternal(maskindex))
        Next maskindex

        Refresh()
        RaiseEvent MaskChanged()

    End Sub

    ''' <summary>
    ''' Updates the supplied bytemask(149) with the new maskvalues.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateMask()

        ' Writes every cell back bit by bit, highest bit first, mirroring SetMask; SetMask must
        ' have supplied the target array before this runs.
        Dim maskbytecount As Byte
        Dim maskbitcount As Integer
        Dim maskvaluecount As Integer
        maskvaluecount = 0

        For maskbytecount = 0 To MASKSIZE - 1
            For maskbitcount = 7 To 0 Step -1
                maskmain(maskbytecount) = setbit(maskmain(maskbytecount), maskbitcount, maskinternal(maskvaluecount))
                maskvaluecount += 1
            Next
        Next

    End Sub

    ''' <summary>
    ''' Only repaints; the cell size from OnHandleCreated is not recomputed, so the grid keeps its
    ''' pixel size after a resize.
    ''' </summary>
    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)

        MyBase.OnSizeChanged(e)

        'repaint after resizings
        Invalidate()

    End Sub

    ''' <summary>
    ''' Empty so the background is not erased separately; OnPaint covers the whole area and double
    ''' buffering is on.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        'prevent flickering during the OnPaint event
    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)

        MyBase.OnHandleCreated(e)

        ' Cells get whole-pixel sizes by truncation, and the control shrinks to an exact multiple:
        ' 650 by 500 gives 16 by 16 cells and a 640 by 480 control. The control must be at least
        ' 40 by 30 pixels here, otherwise the cell size is 0.
        drawmaskdiffx = CInt(Int(Width / MASKWIDTH))
        drawmaskdiffy = CInt(Int(Height / MASKHEIGHT))

        'assign proper size so all mask blocks have the same size
        Width = drawmaskdiffx * MASKWIDTH
        Height = drawmaskdiffy * MASKHEIGHT

    End Sub


    ''' <summary>
    ''' Draws the image stretched with bilinear filtering (or a dark gray fill), then grid lines and
    ''' cells without filtering. Cells are half transparent so the image stays visible.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(e)

        Dim drawtruebrush As SolidBrush
        Dim drawfalsebrush As SolidBrush
        Dim falsecolor As Color
        Dim truecolor As Color
        Dim maskindex As Integer

        Dim actualwidth As Integer = Width
        Dim actualheight As Integer = Height

        'set interpolationmode
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.Bilinear

        If maskbitmap Is Nothing Then
            'draw backgrounds
            Dim drawbackground As New SolidBrush(Color.FromArgb(64, 64, 64))
            e.Graphics.FillRectangle(drawbackground, 0, 0, actualwidth, actualheight)
            drawbackground.Dispose()
        Else
            e.Graphics.DrawImage(maskbitmap, 0, 0, actualwidth, actualheight)
        End If

        'set interpolationmode
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor

        'draw grid
        'draw vertical lines
        Dim gv As Integer
        ' Lines at each cell's left and top edge; the right and bottom edges fall on the control
        ' border.
        For gv = 0 To 39
            e.Graphics.DrawLine(Pens.DimGray, gv * drawmaskdiffx, 0, gv * drawmaskdiffx, actualheight)
        Next

        'draw horizontal lines
        Dim gh As Integer
        For gh = 0 To 29
            e.Graphics.DrawLine(Pens.DimGray, 0, gh * drawmaskdiffy, actualwidth, gh * drawmaskdiffy)
        Next

        'create brushes
        falsecolor = Color.Gainsboro
        truecolor = Color.RoyalBlue

        falsecolor = Color.FromArgb(128, falsecolor.R, falsecolor.G, falsecolor.B)
        truecolor = Color.FromArgb(128, truecolor.R, truecolor.G, truecolor.B)

        drawfalsebrush = New SolidBrush(falsecolor)
        drawtruebrush = New SolidBrush(truecolor)

        Dim drawx, drawy As Integer

        'draw masks
        'draw vertical blocks
        Dim bv As Integer
        Dim bh As Integer
        For bh = 0 To MASKHEIGHT - 1
            For bv = 0 To MASKWIDTH - 1
                ' Cells are inset by one pixel so the grid lines between them stay visible;
                ' maskindex advances row by row, in the same order getmaskindex uses.
                drawx = bv * drawmaskdiffx + 1
                drawy = bh * drawmaskdiffy + 1
                If maskinternal(maskindex) = True Then
                    e.Graphics.FillRectangle(drawtruebrush, drawx, drawy, drawmaskdiffx - 1, drawmaskdiffy - 1)
                Else
                    e.Graphics.FillRectangle(drawfalsebrush, drawx, drawy, drawmaskdiffx - 1, drawmaskdiffy - 1)
                End If
                maskindex += 1
            Next
        Next

        'dispose the brushes
        drawfalsebrush.Dispose()
        drawtruebrush.Dispose()

    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)

        'set mousevariables
        mousedownflag = True
        mousebutton = e.Button
        mousepoint = e.Location

        ' Calling OnMouseMove with the same point paints the pressed cell at once. Both deltas are
        ' zero, so the loop runs once, and the not-a-number slope is added only after that point
        ' is used.
        OnMouseMove(e)

    End Sub

    ''' <summary>
    ''' Paints the straight segment from the last point to the current one, stepping one pixel along
    ''' the longer axis and by the slope along the other, so fast drags leave no gaps. The left
    ''' button sets cells and any other button clears them.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)

        'check the mousedown flag
        If mousedownflag = False Then Exit Sub

        Dim changemousex As Integer = e.Location.X - mousepoint.X
        Dim changemousey As Integer = e.Location.Y - mousepoint.Y

        Dim changeabsmousex As Integer = Math.Abs(changemousex)
        Dim changeabsmousey As Integer = Math.Abs(changemousey)

        Dim maskindex As Integer
        Dim linestep As Integer
        Dim mousemovethreshold As Single


        ' Example: from (0,0) to (10,5) the x axis is longer, so x steps by 1 and y grows by 0.5
        ' per step, visiting 11 points.
        If changeabsmousex >= changeabsmousey Then
            'go horizontal
            linestep = Math.Sign(changemousex)
            mousemovethreshold = CSng(Math.Sign(changemousey) * changeabsmousey / changeabsmousex)
            ' A zero step would keep the For loop from ever ending; in this branch it only occurs
            ' when both deltas are zero.
            If linestep = 0 Then
                linestep = 1
            End If

            'process mousemove
            Dim x2move As Single = mousepoint.Y
            Dim x2 As Integer

            For x2 = mousepoint.X To e.Location.X Step linestep
                'get maskindex
                maskindex = getmaskindex(New Point(x2, CInt(x2move)))

                'move the mousemovement
                x2move += mousemovethreshold

                'set maskindex
                maskinternal(maskindex) = (mousebutton = Windows.Forms.MouseButtons.Left)

            Next
        Else
            'go vertical
            linestep = Math.Sign(changemousey)
            mousemovethreshold = CSng(Math.Sign(changemousex) * changeabsmousex / changeabsmousey)
            If linestep = 0 Then
                linestep = 1
            End If

            'process mousemove
            Dim y2move As Single = mousepoint.X
            Dim y2 As Integer

            For y2 = mousepoint.Y To e.Location.Y Step linestep
                'get maskindex
                maskindex = getmaskindex(New Point(CInt(y2move), y2))

                'move the mousemovement
                y2move += mousemovethreshold

                'set maskindex
                maskinternal(maskindex) = (mousebutton = Windows.Forms.MouseButtons.Left)

            Next
        End If

        'store mouselocation
        mousepoint = e.Location

        ' Invalidate lets repeated moves merge into later paints; MaskChanged is raised on every
        ' move while pressed, even when no cell changed.
        Invalidate()
        RaiseEvent MaskChanged()

    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)

        'set mousevariables
        mousedownflag = False

    End Sub

    ''' <summary>
    ''' Checks the certain state of a bit into a byte.
    ''' </summary>
    ''' <param name="b"></param>
    ''' <param name="bit"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isbitset(ByVal b As Byte, ByVal bit As Integer) As Boolean
        ' bit And 7 keeps the shift within 0 to 7; bit 7 is the most significant.
        Return CBool(CByte((b >> (bit And 7)) And 1) = 1)
    End Function


    ''' <summary>
    ''' Sets the state of a bit into a byte.
    ''' </summary>
    ''' <param name="source">the byte that contains the bit</param>
    ''' <param name="bitnumber">the location of the bit</param>
    ''' <param name="value">the state of the bit</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setbit(ByVal source As Byte, ByVal bitnumber As Integer, ByVal value As Boolean) As Byte
        Dim justone As Byte = 1
        Dim result As Byte

        ' Sets with an Or of the single-bit mask or clears with an And of its complement; setting
        ' bit 7 of 0 gives 128.
        If value = True Then
            result = CByte(justone << (bitnumber And 7))
            result = CByte(source Or result)
        Else
            result = CByte(Not CByte(justone << (bitnumber And 7)))
            result = CByte(source And result)
        End If

        Return result
    End Function

    ''' <summary>
    ''' Returns the index of the mask
    ''' </summary>
    ''' <param name="p">Point</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getmaskindex(ByVal p As Point) As Integer

        'calculate the x & y block
        Dim blockx As Integer = CInt(Int(p.X / drawmaskdiffx))
        ' Floor division by the cell size, then clamping, so points dragged outside the control
        ' map to the nearest edge cell. With 16-pixel cells, (35, 20) gives column 2, row 1, index
        ' 42.
        Dim blocky As Integer = CInt(Int(p.Y / drawmaskdiffy))

        If blockx < 0 Then blockx = 0
        If blocky < 0 Then blocky = 0
        If blockx >= MASKWIDTH Then blockx = MASKWIDTH - 1
        If blocky >= MASKHEIGHT Then blocky = MASKHEIGHT - 1

        Return blocky * MASKWIDTH + blockx

    End Function

End Class
