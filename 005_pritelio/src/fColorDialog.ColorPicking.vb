' Drives a colour-picking dialog with three inputs: a basic and a custom palette of labels, RGB
' spin edits, and a hue/saturation box beside a lightness strip. The sample box's BackColor is the
' working colour. Each input writes to it, and the other views are then resynchronised from it,
' with spineditlock stopping the spin edits from feeding back. Custom colours are kept in the
' CUSTOMCOLOR table as hex strings keyed by position. selectedcolor changes only through
' SetSelectedColor or the confirm button.
Imports System.Drawing.Drawing2D
Imports atscommon.CommonShared
Imports atsobservercommon
Imports telmevia.Skin

Partial Public Class fColorDialog
    Inherits telmevia.fSkin

	Public Sub SetSelectedColor(ByVal color As Color)
		selectedcolor = color
		samplebox.BackColor = color
		updatergbfromsamplecolor()
		updatehsbfromsamplecolor()
	End Sub

	Public Function GetSelectedColor() As Color
		Return selectedcolor
	End Function

	''' <summary>
	''' Each palette label's array index comes from the number after its name prefix. For example,
	''' "basiclabel3" goes to index 2, so every Label in these panels must follow that naming.
	''' </summary>
	Private Sub fColorDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		galvefen.LoadTexts(Me)
		Dim p As Boolean
		For Each c As Control In basicmainpanel.Controls
			If TypeOf c Is Label Then
				Dim number As String = c.Name.Substring("basiclabel".Length)
				p = True
				Dim index As Integer = atscomm.Converter.ToInteger(number, p) - 1
				basiclabels(index) = c
				AddHandler basiclabels(index).Click, AddressOf colorlabelclickhandler
			End If
		Next
		For Each c As Control In custommainpanel.Controls
			If TypeOf c Is Label Then
				Dim number As String = c.Name.Substring("customlabel".Length)
				p = True
				Dim index As Integer = atscomm.Converter.ToInteger(number, p) - 1
				customlabels(index) = c
				AddHandler customlabels(index).Click, AddressOf colorlabelclickhandler
			End If
		Next
		For i As Integer = 0 To basiclabels.Length - 1
			basiclabels(i).BackColor = colorfromhex(basiccolors(i))
		Next
		' Rows are read in id order, which matches the order savebutton writes them (ids 1..n).
		Dim data As atsasqlnet.SQLiteResultSet = galvefen.observerdata.RunResult("SELECT value FROM CUSTOMCOLOR ORDER BY id")
		While data.Read()
			customcolorlist.Add(colorfromhex(data.Item(0)))
		End While
		showcustomcolors()
		' Seeds the picker position from selectedcolor, so SetSelectedColor should run before the
		' dialog loads.
		currenthue = selectedcolor.GetHue()
		currentsaturation = selectedcolor.GetSaturation()
		currentlightness = selectedcolor.GetBrightness()
		generatelumgradient()
	End Sub

	Private Sub clearcustomcolors()
		For i As Integer = 0 To CUSTOMCOUNT - 1
			customlabels(i).BackColor = Color.FromArgb(198, 198, 198)
		Next
	End Sub

	''' <summary>
	''' Only the first Count labels are recoloured; the rest keep their current colour. The list
	''' must not exceed CUSTOMCOUNT, which savebutton enforces.
	''' </summary>
	Private Sub showcustomcolors()
		For i As Integer = 0 To customcolorlist.Count - 1
			customlabels(i).BackColor = customcolorlist(i)
		Next
	End Sub

	Private Function colorfromhex(hexcolor As String) As Color
		Dim red As Byte = FromHex(hexcolor, 0)
		Dim green As Byte = FromHex(hexcolor, 2)
		Dim blue As Byte = FromHex(hexcolor, 4)
		Return Color.FromArgb(red, green, blue)
	End Function

	''' <summary>
	''' Each byte is padded to two digits; for example, (255, 128, 0) becomes "FF8000".
	''' </summary>
	Private Function colortohex(color As Color) As String
		Dim red As String = Hex(color.R).PadLeft(2, "0"c)
		Dim green As String = Hex(color.G).PadLeft(2, "0"c)
		Dim blue As String = Hex(color.B).PadLeft(2, "0"c)
		Return red & green & blue
	End Function

	Private Function colortocolorref(color As Color) As UInteger
		Return CType(color.R, UInteger) Or (color.G << 8) Or (color.B << 16)
	End Function

	''' <summary>
	''' Unpacks a COLORREF, which holds red in the low byte, then green, then blue. Example:
	''' &amp;H0080FF gives R=255, G=128, B=0.
	''' </summary>
	Private Function colorfromcolorref(colorref As Integer) As Color
		Return Color.FromArgb(colorref And &HFF, (colorref >> 8) And &HFF, (colorref >> 16) And &HFF)
	End Function

	''' <summary>
	''' The newest colour goes first. When the list was already full, dropping index CUSTOMCOUNT
	''' removes the oldest entry. The table is then fully rewritten, so stored ids always run 1..n
	''' in list order.
	''' </summary>
	Private Sub savebutton_Click(sender As Object, e As EventArgs) Handles savebutton.Click
		customcolorlist.Insert(0, samplebox.BackColor)
		If customcolorlist.Count > CUSTOMCOUNT Then
			customcolorlist.RemoveAt(CUSTOMCOUNT)
		End If
		showcustomcolors()
		galvefen.observerdata.RunOnce("DELETE FROM CUSTOMCOLOR")
		For i As Integer = 0 To customcolorlist.Count - 1
			galvefen.observerdata.RunOnce("INSERT INTO CUSTOMCOLOR VALUES(" & atscomm.Converter.ToString(i + 1) & ",'" & colortohex(customcolorlist(i)) & "')")
		Next
	End Sub

	''' <summary>
	''' Skipped while spineditlock is set. Otherwise the programmatic updates in
	''' updatergbfromsamplecolor would re-enter this handler and rebuild the colour from
	''' half-updated values.
	''' </summary>
	Private Sub rgbvaluechangedhandler(sender As Object, e As EventArgs) Handles rspinedit.EditValueChanged, bspinedit.EditValueChanged, gspinedit.EditValueChanged
		If spineditlock = False Then
			Dim red As Integer = CType(rspinedit.Value, Integer)
			Dim green As Integer = CType(gspinedit.Value, Integer)
			Dim blue As Integer = CType(bspinedit.Value, Integer)
			samplebox.BackColor = Color.FromArgb(red, green, blue)
			updatehsbfromsamplecolor()
		End If
	End Sub

	Private Sub clearbutton_Click(sender As Object, e As EventArgs) Handles clearbutton.Click
		customcolorlist.Clear()
		clearcustomcolors()
		galvefen.observerdata.RunOnce("DELETE FROM CUSTOMCOLOR")
	End Sub

	Private Sub colorlabelclickhandler(sender As Object, e As EventArgs)
		Dim l As Label = CType(sender, Label)
		samplebox.BackColor = l.BackColor
		updatergbfromsamplecolor()
		updatehsbfromsamplecolor()
	End Sub

	Private Sub updatergbfromsamplecolor()
		spineditlock = True
		rspinedit.Value = samplebox.BackColor.R
		gspinedit.Value = samplebox.BackColor.G
		bspinedit.Value = samplebox.BackColor.B
		spineditlock = False
	End Sub

	''' <summary>
	''' Running the move logic on the press lets a single click select a point without dragging.
	''' </summary>
	Private Sub hsbox_MouseDown(sender As Object, e As MouseEventArgs) Handles hsbox.MouseDown
		hsboxinaction = True
		hsbox_MouseMove(sender, e)
	End Sub

	Private Sub hsbox_MouseMove(sender As Object, e As MouseEventArgs) Handles hsbox.MouseMove
		If hsboxinaction = True Then
			currenthue = gethue(e.X, hsbox.Width)
			currentsaturation = getsaturation(e.Y, hsbox.Height)
			generatelumgradient()
			hsbox.Refresh()
			lbox.Refresh()
			updatesamplecolorfromhsb()
		End If
	End Sub

	Private Sub hsbox_MouseUp(sender As Object, e As MouseEventArgs) Handles hsbox.MouseUp
		hsboxinaction = False
	End Sub

	Private Sub lbox_MouseDown(sender As Object, e As MouseEventArgs) Handles lbox.MouseDown
		lboxinaction = True
		lbox_MouseMove(sender, e)
	End Sub

	Private Sub lbox_MouseMove(sender As Object, e As MouseEventArgs) Handles lbox.MouseMove
		If lboxinaction = True Then
			currentlightness = getlightness(e.Y, hsbox.Height)
			lbox.Refresh()
			updatesamplecolorfromhsb()
		End If
	End Sub

	Private Sub lbox_MouseUp(sender As Object, e As MouseEventArgs) Handles lbox.MouseUp
		lboxinaction = False
	End Sub

	''' <summary>
	''' Clamps x to 0..width and maps it linearly to 0..360 degrees; for example, x=50 with width
	''' 200 gives 90.
	''' </summary>
	Private Function gethue(x As Integer, width As Integer) As Single
		If x < 0 Then x = 0 Else If x > width Then x = width
		Return x / width * 360
	End Function

	''' <summary>
	''' The top edge is full saturation and the bottom edge zero; for example, y=25 with height 100
	''' gives 0.75.
	''' </summary>
	Private Function getsaturation(y As Integer, height As Integer) As Single
		If y < 0 Then y = 0 Else If y > height Then y = height
		Return 1.0 - y / height
	End Function

	Private Function getlightness(y As Integer, height As Integer) As Single
		If y < 0 Then y = 0 Else If y > height Then y = height
		Return 1.0 - y / height
	End Function

	''' <summary>
	''' The crosshair size is forced odd so it has a centre pixel. Its position inverts gethue and
	''' getsaturation, pulled back one pixel at the maximum so it stays inside the box.
	''' </summary>
	Private Sub hsbox_CustomPaint(e As PaintEventArgs) Handles hsbox.CustomPaint
		Dim xsize As Integer = 11 * monitordpixfactor
		Dim ysize As Integer = 11 * monitordpiyfactor

		If xsize Mod 2 = 0 Then xsize += 1
		If ysize Mod 2 = 0 Then ysize += 1

		Dim xcenter As Integer = currenthue / 360 * hsbox.Width
		Dim ycenter As Integer = hsbox.Height - CInt(currentsaturation * hsbox.Height)

		If xcenter = hsbox.Width Then xcenter -= 1
		If ycenter = hsbox.Height Then ycenter -= 1

		Dim p As New Pen(skinfacedarkestbrush)
		e.Graphics.DrawLine(p, xcenter - xsize \ 2, ycenter, xcenter + xsize \ 2, ycenter)
		e.Graphics.DrawLine(p, xcenter, ycenter - ysize \ 2, xcenter, ycenter + ysize \ 2)
		p.Dispose()
	End Sub

	''' <summary>
	''' ColorHLSToRGB takes its components on a 0–240 scale, so hue 180 becomes 120 and lightness
	''' 0.5 becomes 120. A saturation of 0 is raised to 1.
	''' </summary>
	Private Sub updatesamplecolorfromhsb()
		Dim hue As UShort = currenthue / 360 * 240
		Dim saturation As UShort = currentsaturation * 240
		Dim luminance As UShort = currentlightness * 240

		If saturation = 0 Then saturation = 1

		samplebox.BackColor = colorfromcolorref(ColorHLSToRGB(hue, luminance, saturation))

		updatergbfromsamplecolor()
	End Sub

	''' <summary>
	''' Paints one gradient row per pixel from the bottom up, so lumgradient(0) sits at the bottom.
	''' The marker uses the inverted colour of the row beneath it, for example index 49 when the
	''' height is 100 and lightness is 0.5.
	''' </summary>
	Private Sub lbox_CustomPaint(e As PaintEventArgs) Handles lbox.CustomPaint
		e.Graphics.SmoothingMode = SmoothingMode.HighSpeed
		Dim b As SolidBrush = New SolidBrush(Color.White)

		For i As Integer = 0 To lbox.Height - 1
			Dim rect As New Rectangle(0, lbox.Height - i - 1, lbox.Width, 1)
			b.Color = lumgradient(i)
			e.Graphics.FillRectangle(b, rect)
		Next

		b.Dispose()

		Dim xsize As Integer = 11 * monitordpixfactor
		Dim ysize As Integer = 11 * monitordpiyfactor

		If xsize Mod 2 = 0 Then xsize += 1
		If ysize Mod 2 = 0 Then ysize += 1

		Dim xcenter As Integer = lbox.Width \ 2
		Dim ycenter As Integer = lbox.Height - CInt(currentlightness * lbox.Height)
		If ycenter = lbox.Height Then ycenter -= 1
		Dim basecolor As Color = lumgradient(lbox.Height - ycenter - 1)
		Dim basecolorneg As Color = Color.FromArgb(basecolor.R Xor 255, basecolor.G Xor 255, basecolor.B Xor 255)
		Dim p As New Pen(basecolorneg)
		e.Graphics.DrawLine(p, xcenter - xsize \ 2, ycenter, xcenter + xsize \ 2, ycenter)
		e.Graphics.DrawLine(p, xcenter, ycenter - ysize \ 2, xcenter, ycenter + ysize \ 2)
		p.Dispose()
	End Sub

	''' <summary>
	''' Rebuilds one colour per lbox pixel row for the current hue and saturation. It must rerun
	''' whenever those change, or when lbox's height changes, because lbox_CustomPaint indexes the
	''' array by height. Example: height 120 at row 60 gives luminance 120.
	''' </summary>
	Private Sub generatelumgradient()
		Dim hue As UShort = currenthue / 360 * 240
		Dim saturation As UShort = currentsaturation * 240
		If saturation = 0 Then saturation = 1
		Dim h As Integer = lbox.Height
		ReDim lumgradient(h - 1)
		For i As Integer = 0 To h - 1
			Dim luminance As UShort = (i / h) * 240
			lumgradient(i) = colorfromcolorref(ColorHLSToRGB(hue, luminance, saturation))
		Next
	End Sub

	Private Sub updatehsbfromsamplecolor()
		Dim c As Color = samplebox.BackColor
		currenthue = c.GetHue()
		currentsaturation = c.GetSaturation()
		currentlightness = c.GetBrightness()
		generatelumgradient()
		hsbox.Refresh()
		lbox.Refresh()
	End Sub

	''' <summary>
	''' Only this button copies the sample colour into selectedcolor, so closing the dialog any
	''' other way leaves the previous colour in GetSelectedColor.
	''' </summary>
	Private Sub confirmbutton_Click(sender As Object, e As EventArgs) Handles confirmbutton.Click
		selectedcolor = samplebox.BackColor
	End Sub
End Class
