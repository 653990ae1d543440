' Lets a user enter a duration as four zero-padded text fields for days, hours, minutes and
' seconds, with one NumericUpDown that spins whichever field was last focused or clicked. Focus
' and mouse events select a field and record it in lastfocusedbox. When the spinner gains focus,
' it takes that field's range from minimums and maximums, indexed by the field's Tag, and its
' ValueChanged handler writes the new number back into the field. Losing focus pads the field,
' clamps it to the maximum and, when days, hours and minutes are all zero, raises seconds to
' MinimumSeconds.
Imports atscomm

Public Class ucTimeSpanPicker

#Region " win api "
    Private Declare Function HideCaret Lib "user32.dll" (ByVal hwnd As IntPtr) As Integer
    Private Declare Function ShowCaret Lib "user32.dll" (ByVal hwnd As IntPtr) As Integer
#End Region

#Region " fields "
    ''' <summary>
    ''' The lowest seconds allowed while days, hours and minutes are all zero. It defaults to 0.
    ''' </summary>
    Private minimumsecondsproperty As Integer

    ''' <summary>
    ''' Only these digits pass keypresshandler. Any other key is swallowed, Backspace included.
    ''' </summary>
    Private allowedchars As Char() = {"0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c}
    ''' <summary>
    ''' The field that the spinner edits. It is Nothing until a box first gains focus or is clicked,
    ''' and the spinner handlers exit early while it is.
    ''' </summary>
    Private lastfocusedbox As TextBox
    ''' <summary>
    ''' The ranges for days, hours, minutes and seconds, indexed by each text box's Tag from 0 to 3.
    ''' maximums(0) is changed through MaximumDays.
    ''' </summary>
    Private minimums As Integer() = {0, 0, 0, 0}
    Private maximums As Integer() = {99, 23, 59, 59}

#End Region

#Region " constructor "
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.NumericUpDown1.Controls(1).Cursor = Cursors.Default
    End Sub
#End Region

#Region " properties "

    Public Property MinimumSeconds() As Integer
        Get
            Return Me.minimumsecondsproperty
        End Get
        Set(ByVal value As Integer)
            ' Values above 59 throw, because the minimum applies to the seconds field alone.
            If value > 59 Then Throw New System.ArgumentOutOfRangeException
            Me.minimumsecondsproperty = value
        End Set
    End Property

    Public Property MaximumDays() As Integer
        Get
            Return Me.maximums(0)
        End Get
        Set(ByVal value As Integer)
            Me.maximums(0) = value
            ' forces immmediate enforcement
            Me.enforcedaysmaximum()
        End Set
    End Property

    Public ReadOnly Property Value() As TimeSpan
        Get
            ' Reading Value can move focus away from the control; see gettimespancore.
            Return Me.gettimespancore
        End Get
    End Property

    Public Sub SetValue(ByVal value As TimeSpan)
        ' For example, 1 day 2:03:04 gives 001, 02, 03 and 04. The values are written as they are,
        ' and the maximum and seconds-minimum checks run only when a box next loses focus.
        Me.TextBox1.Text = atscomm.cConvert.ToString(value.Days).PadLeft(3, "0"c)
        Me.TextBox2.Text = atscomm.cConvert.ToString(value.Hours).PadLeft(2, "0"c)
        Me.TextBox3.Text = atscomm.cConvert.ToString(value.Minutes).PadLeft(2, "0"c)
        Me.TextBox4.Text = atscomm.cConvert.ToString(value.Seconds).PadLeft(2, "0"c)
    End Sub

#End Region

#Region " textbox event handlers "

    Private Sub gotfocushandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus, TextBox2.GotFocus, TextBox3.GotFocus, TextBox4.GotFocus
        Me.resetselections()

        ' highlight text for input
        Dim tb As TextBox = DirectCast(sender, TextBox)
        tb.SelectAll()

        ' Remembered so the spinner knows which field to edit once focus moves to it.
        Me.lastfocusedbox = tb
    End Sub

    Private Sub mousedownhandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox1.MouseDown, TextBox2.MouseDown, TextBox3.MouseDown, TextBox4.MouseDown
        ' Selecting again on mouse down keeps the whole field highlighted when the user clicks a
        ' box that already has focus, where GotFocus does not fire.
        Me.resetselections()

        ' highlight text for input
        Dim tb As TextBox = DirectCast(sender, TextBox)
        tb.SelectAll()

        Me.lastfocusedbox = tb
    End Sub

    Private Sub lostfocushandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus, TextBox2.LostFocus, TextBox3.LostFocus, TextBox4.LostFocus

        Dim tb As TextBox = DirectCast(sender, TextBox)
        ' The Tag must hold the box's index, 0 to 3, into minimums and maximums.
        Dim tag As Integer = tb.Tag
        tb.SelectionStart = 0
        tb.SelectionLength = 0

        ' pad text to proper length
        Dim maxlen As Integer
        If tb Is Me.TextBox1 Then
            maxlen = 3
        Else
            maxlen = 2
        End If
        If tb.Text.Length < maxlen Then
            tb.Text = tb.Text.PadLeft(maxlen, "0"c)
        End If

        ' enforce max value boundaries
        Dim value As Integer = cConvert.ToInteger(tb.Text)
        ' For example, hours typed as 30 exceed maximums(1) = 23 and become 23, and days of 150
        ' with the default maximum of 99 become 099.
        If value > maximums(tag) Then tb.Text = cConvert.ToString(maximums(tag)).PadLeft(maxlen, "0"c)

        ' seconds logic - enforces not zero
        enforcesecondsminimum()

    End Sub

    Private Sub keypresshandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress, TextBox2.KeyPress, TextBox3.KeyPress, TextBox4.KeyPress

        ' only accept numeric characters
        Dim tb As TextBox = DirectCast(sender, TextBox)
        If Array.IndexOf(allowedchars, e.KeyChar) = -1 Then
            ' Marking the key as handled stops it from reaching the box.
            e.Handled = True
            Exit Sub
        End If

    End Sub

    Private Sub resetselections()
        Me.TextBox1.SelectionStart = 0
        Me.TextBox1.SelectionLength = 0
        Me.TextBox2.SelectionStart = 0
        Me.TextBox2.SelectionLength = 0
        Me.TextBox3.SelectionStart = 0
        Me.TextBox3.SelectionLength = 0
        Me.TextBox4.SelectionStart = 0
        Me.TextBox4.SelectionLength = 0
    End Sub

#End Region

#Region " UpDown event handlers "

    Private Sub NumericUpDown1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown1.GotFocus
        ' Hides the caret in the spinner's child while the target field's text is shown selected.
        ' LostFocus shows the caret again.
        Dim ret As Integer = HideCaret(Me.NumericUpDown1.Controls(1).Handle)

        If Me.lastfocusedbox Is Nothing Then Exit Sub
        Me.lastfocusedbox.SelectAll()

        Dim tag As Integer = Me.lastfocusedbox.Tag
        ' Tag 1 tells ValueChanged to ignore the Minimum, Maximum and Value changes made below, so
        ' setting up the range doesn't rewrite the field.
        NumericUpDown1.Tag = 1
        Me.NumericUpDown1.Minimum = Me.minimums(tag)
        ' if all preceding text boxes are zero, set minimum to minimumsecondsproperty
        If tag = 3 AndAlso Me.TextBox1.Text = "000" And Me.TextBox2.Text = "00" And Me.TextBox3.Text = "00" Then
            Me.NumericUpDown1.Minimum = Me.minimumsecondsproperty
        End If
        Me.NumericUpDown1.Maximum = Me.maximums(tag)
        ' Clamps the field's number into range. For example, seconds of 04 with MinimumSeconds 10
        ' and the other fields all zero give 10.
        Me.NumericUpDown1.Value = Math.Max(Me.NumericUpDown1.Minimum, Math.Min(Me.NumericUpDown1.Maximum, cConvert.ToInteger(Me.lastfocusedbox.Text)))
        NumericUpDown1.Tag = 0
    End Sub

    Private Sub NumericUpDown1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown1.LostFocus
        ShowCaret(Me.NumericUpDown1.Controls(1).Handle)
        If Me.lastfocusedbox Is Nothing Then Exit Sub
        Me.lastfocusedbox.SelectionStart = 0
        Me.lastfocusedbox.SelectionLength = 0

        enforcesecondsminimum()
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        ' Skips the changes made while GotFocus sets up the range.
        If Me.NumericUpDown1.Tag = 1 Then Exit Sub
        If Me.lastfocusedbox Is Nothing Then Exit Sub

        Dim maxlen As Integer
        If Me.lastfocusedbox Is Me.TextBox1 Then
            maxlen = 3
        Else
            maxlen = 2
        End If
        ' The spinner's decimal value is written back padded, so 7 in the days field becomes 007.
        Me.lastfocusedbox.Text = cConvert.ToString(Convert.ToDouble(Me.NumericUpDown1.Value)).PadLeft(maxlen, "0"c)
        Me.lastfocusedbox.SelectAll()
    End Sub

#End Region

#Region " seconds minimum "
    Private Sub enforcesecondsminimum()
        ' Compares the padded text, so the check applies only when the fields read exactly 000, 00
        ' and 00, as they do after LostFocus padding.
        If Me.TextBox1.Text = "000" And Me.TextBox2.Text = "00" And Me.TextBox3.Text = "00" Then
            Dim seconds As Integer = cConvert.ToInteger(Me.TextBox4.Text)
            If seconds < Me.minimumsecondsproperty Then
                Me.TextBox4.Text = cConvert.ToString(Me.minimumsecondsproperty).PadLeft(2, "0"c)
            End If
        End If
    End Sub
#End Region

#Region " days maximum "
    Private Sub enforcedaysmaximum()
        Dim days As Integer = cConvert.ToInteger(Me.TextBox1.Text)
        ' For example, setting MaximumDays to 30 while the field shows 045 changes the field to
        ' 030.
        If days > Me.maximums(0) Then
            Me.TextBox1.Text = cConvert.ToString(Me.maximums(0)).PadLeft(3, "0"c)
        End If
    End Sub

#End Region

#Region " get value "

    Private Function gettimespancore() As TimeSpan
        ' Moving focus to ListBox1 raises LostFocus on the focused box or the spinner. That
        ' applies padding, clamping and the seconds minimum before the text is read.
        If Me.TextBox1.Focused Or _
         Me.TextBox2.Focused Or _
         Me.TextBox3.Focused Or _
         Me.TextBox4.Focused Or _
         Me.NumericUpDown1.Focused _
        Then Me.ListBox1.Focus()
        Dim days As Integer = cConvert.ToInteger(Me.TextBox1.Text)
        Dim hours As Integer = cConvert.ToInteger(Me.TextBox2.Text)
        Dim minutes As Integer = cConvert.ToInteger(Me.TextBox3.Text)
        Dim seconds As Integer = cConvert.ToInteger(Me.TextBox4.Text)
        ' For example, fields of 001, 02, 03 and 04 give one day, two hours, three minutes and
        ' four seconds.
        Dim ts As New TimeSpan(days, hours, minutes, seconds)
        Return ts
    End Function

#End Region

End Class
