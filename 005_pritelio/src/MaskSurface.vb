' Edits a 40 by 30 grid of on/off cells drawn over a background picture, stored packed as 150
' bytes of 8 bits each. SetMask unpacks a caller's byte array into one Boolean per cell and keeps
' a reference to that array. The bulk operations and mouse strokes change only the Boolean cells
' and raise MaskChanged, and UpdateMask writes them back into that same array in place.
' OnSizeChanged and OnHandleCreated derive the cell size in pixels, which OnPaint and getmaskindex
' both use, so drawing and hit-testing agree on the grid.
Imports System.IO
Imports telmevia
Imports System.Drawing.Drawing2D

Public Class MaskSurface
    Inherits Control

#Region ":: CONSTANTS"
    ''' <summary>
    ''' 150 bytes times 8 bits gives 1200 cells, exactly MASKWIDTH times MASKHEIGHT.
    ''' </summary>
    Private Const MASKSIZE As Integer = 150
    Private Const MASKVALUES As Integer = MASKSIZE * 8
    Private Const MASKWIDTH As Integer = 40
    Private Const MASKHEIGHT As Integer = 30

#End Region

#Region ":: VARIABLES"
    ''' <summary>
    ''' Cell width and height in pixels, set from the control size.
    ''' </summary>
    Private drawmaskdiffx As Integer
    Private drawmaskdiffy As Integer

    Private bitmapstream As MemoryStream
    Private bitmapimage As Bitmap

    Private maskmain() As Byte
    Private maskparsed() As Boolean
    Private maskinternal(MASKVALUES - 1) As Boolean

    Private mousedownflag As Boolean
    Private mousebutton As MouseButtons
    Private mousepoint As Point

#End Region

#Region ":: EVENTS"
    Public Event MaskChanged()

#End Region

    Public Sub New()

        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)

    End Sub

    ''' <summary>
    ''' The stream stays open as long as the Bitmap built from it, since a GDI+ bitmap loaded from a
    ''' stream needs its stream; if decoding throws, the previous picture and stream are kept and no
    ''' error is reported.
    ''' </summary>
    Public Sub SetBitmap(bitmap() As Byte, bitmapsize As Integer)

        Dim newstream As MemoryStream = New MemoryStream(bitmap)
        Try
            Dim newimage As Bitmap = New Bitmap(newstream)
            bitmapimage?.Dispose()
            bitmapstream?.Close()
            bitmapstream = newstream
            bitmapimage = newimage
            Invalidate()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The array must hold at least 150 bytes; bits are read most significant first, so bit 7 of
    ''' byte 0 is cell 0 (top left) and bit 0 of byte 1 is cell 15.
    ''' </summary>
    Public Sub SetMask(mask() As Byte)

        Dim maskoffset As Integer
        Dim maskbyte, maskbit As Integer

        maskmain = mask

        maskbyte = 0
        While maskbyte < MASKSIZE
            maskbit = 7
            While maskbit >= 0

                maskinternal(maskoffset) = isbitset(mask(maskbyte), maskbit)

                maskoffset += 1
                maskbit -= 1

            End While
            maskbyte += 1

        End While

        Refresh()

    End Sub

    Public Sub MaskSetAll()

        Dim maskoffset As Integer

        While maskoffset < MASKVALUES
            maskinternal(maskoffset) = True
            maskoffset += 1

        End While

        Refresh()

        RaiseEvent MaskChanged()

    End Sub

    Public Sub MaskDelete()

        Dim maskoffset As Integer

        While maskoffset < MASKVALUES
            maskinternal(maskoffset) = False
            maskoffset += 1

        End While

        Refresh()

        RaiseEvent MaskChanged()

    End Sub

    Public Sub MaskInvert()

        Dim maskoffset As Integer

        While maskoffset < MASKVALUES
            maskinternal(maskoffset) = Not maskinternal(maskoffset)
            maskoffset += 1

        End While

        Refresh()

        RaiseEvent MaskChanged()

    End Sub

    ''' <summary>
    ''' Reverses the SetMask bit order and writes into the array last given to SetMask, so SetMask
    ''' must have been called first; no event is raised here.
    ''' </summary>
    Public Sub UpdateMask()

        Dim maskoffset As Integer
        Dim maskbyte, maskbit As Integer

        maskbyte = 0
        While maskbyte < MASKSIZE
            maskbit = 7
            While maskbit >= 0

                maskmain(maskbyte) = setbit(maskmain(maskbyte), maskbit, maskinternal(maskoffset))

                maskoffset += 1
                maskbit -= 1

            End While
            maskbyte += 1

        End While

    End Sub

    ''' <summary>
    ''' Rounds a size down to whole multiples of the grid, for example 645x470 becomes 640x450, so
    ''' the cells divide it evenly.
    ''' </summary>
    Public Function UpdateSize(targetsize As Size) As Size

        Dim bindivx, bindivy As Integer
        bindivx = (targetsize.Width \ MASKWIDTH) * MASKWIDTH
        bindivy = (targetsize.Height \ MASKHEIGHT) * MASKHEIGHT

        Return New Size(bindivx, bindivy)

    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)

        bitmapimage?.Dispose()
        bitmapstream?.Close()

        MyBase.Dispose(disposing)

    End Sub

    Protected Overrides Sub OnPaintBackground(pevent As PaintEventArgs)

        ' don't let the base paint event happen

    End Sub

    Protected Overrides Sub OnSizeChanged(e As EventArgs)
        MyBase.OnSizeChanged(e)

        ' The division is floating point and the assignment rounds to nearest even, so 660/40 =
        ' 16.5 gives 16 and 650/40 = 16.25 also gives 16; sizes from UpdateSize divide exactly.
        drawmaskdiffx = Width / MASKWIDTH
        drawmaskdiffy = Height / MASKHEIGHT

    End Sub

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)

        drawmaskdiffx = Width / MASKWIDTH
        drawmaskdiffy = Height / MASKHEIGHT

    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        Dim drawwidth, drawheight As Integer
        Dim maskoffset As Integer
        Dim maskscreenx, maskscreeny As Integer

        drawwidth = Width
        drawheight = Height

        e.Graphics.InterpolationMode = InterpolationMode.Bilinear

        If bitmapimage Is Nothing Then
            Dim tempbrush As SolidBrush = New SolidBrush(Color.FromArgb(64, 64, 64))
            e.Graphics.FillRectangle(tempbrush, 0, 0, drawwidth, drawheight)
            tempbrush.Dispose()

        Else
            e.Graphics.DrawImage(bitmapimage, 0, 0, drawwidth, drawheight)

        End If

        e.Graphics.InterpolationMode = InterpolationMode.NearestNeighbor

        Dim drawpen As Pen
        drawpen = New Pen(Skin.KNOWNCOLORS.SKINFACELIGHTERCOLOR)
        For cnt = 0 To MASKWIDTH - 1
            e.Graphics.DrawLine(drawpen, cnt * drawmaskdiffx, 0, cnt * drawmaskdiffx, drawheight)

        Next

        For cnt = 0 To MASKHEIGHT - 1
            e.Graphics.DrawLine(drawpen, 0, cnt * drawmaskdiffy, drawwidth, cnt * drawmaskdiffy)

        Next
        drawpen.Dispose()

        Dim drawbrush As SolidBrush
        Dim drawbrushselect As SolidBrush
        Dim textcolor As Color = Skin.KNOWNCOLORS.SKINTEXTCOLOR
        Dim selectcolor As Color = Skin.KNOWNCOLORS.SKINSELECTCOLORMASK
        ' Half alpha keeps the picture visible under both cleared and set cells.
        textcolor = Color.FromArgb(128, textcolor.R, textcolor.G, textcolor.B)
        selectcolor = Color.FromArgb(128, selectcolor.R, selectcolor.G, selectcolor.B)

        drawbrush = New SolidBrush(textcolor)
        drawbrushselect = New SolidBrush(selectcolor)

        For yy = 0 To MASKHEIGHT - 1
            For xx = 0 To MASKWIDTH - 1

                ' The 1 pixel offset and the minus one on width and height leave the grid line
                ' along each cell's left and top edges uncovered.
                maskscreenx = xx * drawmaskdiffx + 1
                maskscreeny = yy * drawmaskdiffy + 1

                ' maskoffset counts row by row, matching yy * MASKWIDTH + xx in getmaskindex.
                If maskinternal(maskoffset) Then
                    e.Graphics.FillRectangle(drawbrushselect, maskscreenx, maskscreeny, drawmaskdiffx - 1, drawmaskdiffy - 1)
                Else
                    e.Graphics.FillRectangle(drawbrush, maskscreenx, maskscreeny, drawmaskdiffx - 1, drawmaskdiffy - 1)

                End If

                maskoffset += 1

            Next

        Next
        drawbrush.Dispose()
        drawbrushselect.Dispose()

    End Sub

    ''' <summary>
    ''' Painting starts at the press point itself: with mousepoint equal to e.Location, the move
    ''' handler marks just that one cell.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)

        mousedownflag = True
        mousebutton = e.Button
        mousepoint = e.Location
        OnMouseMove(e)

    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)

        If mousedownflag = False Then Return

        Dim deltax, deltay As Integer
        Dim signx, signy, absx, absy As Integer
        Dim grade As Single
        Dim maskindex As Integer
        Dim posx As Single
        Dim posy As Single
        Dim indexx, indexy As Integer

        deltax = e.Location.X - mousepoint.X
        deltay = e.Location.Y - mousepoint.Y
        absx = Math.Abs(deltax)
        absy = Math.Abs(deltay)

        ' Walks the straight line from the last point to the current one, one pixel per step along
        ' the longer axis and by grade along the other, so fast moves leave no gaps; for (0,0) to
        ' (10,4), x steps from 0 to 10 while y rises by 0.4 each step.
        If absx >= absy Then
            signx = Math.Sign(deltax)
            grade = Math.Sign(deltay) * absy / absx
            ' With no movement Sign gives 0, which is not a usable loop step.
            If signx = 0 Then signx = 1
            posy = mousepoint.Y

            For indexx = mousepoint.X To e.Location.X Step signx
                maskindex = getmaskindex(New Point(indexx, posy))
                posy += grade
                ' The left button sets cells; any other button clears them.
                maskinternal(maskindex) = (mousebutton = MouseButtons.Left)

            Next

        Else
            signy = Math.Sign(deltay)
            grade = Math.Sign(deltax) * absx / absy
            If signy = 0 Then signy = 1
            posx = mousepoint.X

            For indexy = mousepoint.Y To e.Location.Y Step signy
                maskindex = getmaskindex(New Point(posx, indexy))
                posx += grade
                maskinternal(maskindex) = (mousebutton = MouseButtons.Left)

            Next

        End If

        ' The next move continues from here, so successive segments join.
        mousepoint = e.Location

        Invalidate()
        RaiseEvent MaskChanged()

    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)

        mousedownflag = False

    End Sub

    Private Function isbitset(b As Byte, bit As Integer) As Boolean

        ' And 7 keeps the shift within the byte.
        Return ((b >> (bit And 7)) And 1) = 1

    End Function

    Private Function setbit(source As Byte, bitnumber As Integer, value As Boolean) As Byte

        Dim mask As Byte = 1
        Dim bret As Byte

        If value Then
            bret = (mask << (bitnumber And 7))
            bret = source Or bret

        Else
            bret = Not (mask << (bitnumber And 7))
            bret = source And bret

        End If

        Return bret

    End Function

    ''' <summary>
    ''' Converts pixels to a cell index; points outside the control are clamped to the nearest edge
    ''' cell, so strokes dragged past the border stay in range.
    ''' </summary>
    Private Function getmaskindex(p As Point) As Integer

        Dim indexx As Integer
        Dim indexy As Integer

        indexx = p.X \ drawmaskdiffx
        indexy = p.Y \ drawmaskdiffy

        If indexx < 0 Then indexx = 0
        If indexy < 0 Then indexy = 0
        If indexx > MASKWIDTH - 1 Then indexx = MASKWIDTH - 1
        If indexy > MASKHEIGHT - 1 Then indexy = MASKHEIGHT - 1

        Return indexy * MASKWIDTH + indexx

    End Function

End Class
