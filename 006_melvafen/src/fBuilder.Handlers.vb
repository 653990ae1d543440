' Builds a filter string through a dialog with up to four rows. Each row pairs a column combo with
' a value textbox and a choice of text, wildcard, numeric or regex style. Setup and SetColumnList
' store the inputs, Load reads them to fill and size the rows, and the confirm button writes
' resultfilter. Radio handlers and textbox handlers drive each other, so the two flags
' blockautotextchange and blockautoradiochange stop each one from undoing the other. Each row's
' controls share a Tag that indexes the parallel arrays built in Load.
Imports System.Collections.Generic
Imports System.Text
Imports telmevia
Imports atscommon
Imports atscomm
Imports atsobservercommon
Imports DevExpress.XtraEditors

Partial Public Class fBuilder
    Inherits fSkin

    ''' <summary>
    ''' Call this before the form loads, because Load reads setupfilter and setupcolumns to choose
    ''' between raw mode and column mode.
    ''' </summary>
    Public Sub Setup(ByVal filter As String, ByVal allowcolumns As Boolean)
        setupfilter = filter
        setupcolumns = allowcolumns
    End Sub

    ''' <summary>
    ''' Call this before Load as well. Each string in the list is offered in all four column combos.
    ''' </summary>
    Public Sub SetColumnList(ByVal list As IList(Of String))
        setupcolumnlist = list
    End Sub

    Private Sub fBuilder_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        'load language texts
        ats.LoadTexts(Me)
        ' These parallel arrays hold one entry per row. Every handler below uses a control's Tag
        ' as the index into them.
        buildpanels = New Panel() {buildpanel0, buildpanel1, buildpanel2, buildpanel3}
        buildcombos = New SkinComboBox() {columncombo0, columncombo1, columncombo2, columncombo3}
        buildtextboxes = New SkinTextBox() {buildtextbox0, buildtextbox1, buildtextbox2, buildtextbox3}
        textpanels = New Panel() {textpanel0, textpanel1, textpanel2, textpanel3}
        wildpanels = New Panel() {wildpanel0, wildpanel1, wildpanel2, wildpanel3}
        numpanels = New Panel() {numpanel0, numpanel1, numpanel2, numpanel3}
        regexpanels = New Panel() {regexpanel0, regexpanel1, regexpanel2, regexpanel3}
        textradios = New SkinRadioButton() {textradio0, textradio1, textradio2, textradio3}
        wildradios = New SkinRadioButton() {wildradio0, wildradio1, wildradio2, wildradio3}
        numericradios = New SkinRadioButton() {numericradio0, numericradio1, numericradio2, numericradio3}
        regexradios = New SkinRadioButton() {regexradio0, regexradio1, regexradio2, regexradio3}
        textbuttons = New SkinButton() {textbutton00, textbutton10, textbutton20, textbutton30}
        'adjust comboboxes
        For n As Integer = 0 To buildcombos.Length - 1
            ' Switches each combo's edit style to Standard through its button-edit properties.
            CType(buildcombos(n).Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Next
        'register click handlers for text buttons
        For n As Integer = 0 To textbuttons.Length - 1
            ' The quote-insert buttons only work in column mode; otherwise they are disabled.
            If setupcolumns Then
                AddHandler textbuttons(n).Click, AddressOf textbuttonclickhandler
            Else
                textbuttons(n).Enabled = False
            End If
        Next
        'register click handlers for number buttons
        For c As Integer = 0 To numpanels.Length - 1
            For Each children As Control In numpanels(c).Controls
                If TypeOf children Is SkinButton Then
                    AddHandler children.Click, AddressOf numbuttonclickhandler
                End If
            Next
        Next
        'register click handlers for wildcard buttons
        For c As Integer = 0 To wildpanels.Length - 1
            For Each children As Control In wildpanels(c).Controls
                If TypeOf children Is SkinButton Then
                    AddHandler children.Click, AddressOf wildbuttonclickhandler
                End If
            Next
        Next
        columncombo0.Enabled = setupcolumns
        nextbutton.Enabled = setupcolumns
        ' BeginUpdate and EndUpdate wrap the item adds so each combo refreshes once, not once per
        ' added item.
        If Not setupcolumnlist Is Nothing Then
            For n As Integer = 0 To buildcombos.Length - 1
                buildcombos(n).Properties.BeginUpdate()
            Next
            For Each item As String In setupcolumnlist
                For n As Integer = 0 To buildcombos.Length - 1
                    buildcombos(n).Properties.Items.Add(item)
                Next
            Next
            For n As Integer = 0 To buildcombos.Length - 1
                buildcombos(n).Properties.EndUpdate()
            Next
        End If
        If Not setupcolumns Then
            ' Raw mode puts the whole filter into the first textbox unchanged.
            buildtextbox0.Text = setupfilter
        Else
            Dim df As New DynamicExpression
            df.Parse(setupfilter, True, True, False)
            ' Fills at most four rows from the parsed key/value pairs, and any extra pairs are
            ' dropped. An empty key list shows no extra rows.
            For n As Integer = 0 To Math.Min(df.dynamickeylist.Count - 1, 3)
                buildpanels(n).Visible = True
                buildcombos(n).Text = df.dynamickeylist.Item(n)
                buildtextboxes(n).Text = df.dynamicvaluelist.Item(n)
            Next
            ' Next stays enabled only while a hidden row is left to reveal.
            nextbutton.Enabled = Not buildpanel3.Visible
        End If
        Dim totaladjustment As Integer
        ' Hidden rows are removed from the form height, including the 16-pixel gap scaled by the
        ' DPI factor. For example, with a factor of 1.5 and panels 40 high, hiding rows 1 to 3
        ' shrinks the form by 3 × (40 + 24) = 192.
        Dim adjust As Integer = CInt(16.0! * Skin.monitordpiyfactor)
        If Not buildpanel3.Visible Then totaladjustment += buildpanel3.Height + adjust
        If Not buildpanel2.Visible Then totaladjustment += buildpanel2.Height + adjust
        If Not buildpanel1.Visible Then totaladjustment += buildpanel1.Height + adjust
        If totaladjustment > 0 Then Height -= totaladjustment
    End Sub

    Private Sub fBuilder_Shown(sender As fSkin) Handles Me.Shown
        buildtextbox0.Focus()
    End Sub

    ''' <summary>
    ''' Shows the panel that matches the checked style. When the user clicked the radio, rather than
    ''' the radio being set from typed text, the handler also writes the sample "text", selects all
    ''' four characters and raises blockautoradiochange so the textbox handler does not reclassify
    ''' it.
    ''' </summary>
    Private Sub textradiochangedhandler(ByVal sender As Object, ByVal e As EventArgs) Handles textradio0.CheckedChanged, textradio1.CheckedChanged, textradio2.CheckedChanged, textradio3.CheckedChanged
        If formloadstatus = FormStates.Closed Then Exit Sub
        Dim radio As SkinRadioButton = sender
        Dim tag As Integer = radio.Tag
        If radio.Checked Then
            textpanels(tag).Visible = True
            wildpanels(tag).Visible = False
            numpanels(tag).Visible = False
            regexpanels(tag).Visible = False
            If Not blockautotextchange Then
                blockautoradiochange = True
                buildtextboxes(tag).Text = "text"
                buildtextboxes(tag).Focus()
                buildtextboxes(tag).SelectionStart = 0
                buildtextboxes(tag).SelectionLength = 4
                blockautoradiochange = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the text radio. The sample "*mask*" has the word "mask" selected (start 1,
    ''' length 4), so typing replaces it and keeps the asterisks.
    ''' </summary>
    Private Sub wildradiochangedhandler(ByVal sender As Object, ByVal e As EventArgs) Handles wildradio0.CheckedChanged, wildradio1.CheckedChanged, wildradio2.CheckedChanged, wildradio3.CheckedChanged
        If formloadstatus = FormStates.Closed Then Exit Sub
        Dim radio As SkinRadioButton = sender
        Dim tag As Integer = radio.Tag
        If radio.Checked Then
            textpanels(tag).Visible = False
            wildpanels(tag).Visible = True
            numpanels(tag).Visible = False
            regexpanels(tag).Visible = False
            If Not blockautotextchange Then
                blockautoradiochange = True
                buildtextboxes(tag).Text = "*mask*"
                buildtextboxes(tag).Focus()
                buildtextboxes(tag).SelectionStart = 1
                buildtextboxes(tag).SelectionLength = 4
                blockautoradiochange = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The numeric sample "&gt;10" has "10" selected (start 1, length 2), which leaves the operator
    ''' in place.
    ''' </summary>
    Private Sub numericradiochangedhandler(ByVal sender As Object, ByVal e As EventArgs) Handles numericradio0.CheckedChanged, numericradio1.CheckedChanged, numericradio2.CheckedChanged, numericradio3.CheckedChanged
        If formloadstatus = FormStates.Closed Then Exit Sub
        Dim radio As SkinRadioButton = sender
        Dim tag As Integer = radio.Tag
        If radio.Checked Then
            textpanels(tag).Visible = False
            wildpanels(tag).Visible = False
            numpanels(tag).Visible = True
            regexpanels(tag).Visible = False
            If Not blockautotextchange Then
                blockautoradiochange = True
                buildtextboxes(tag).Text = ">10"
                buildtextboxes(tag).Focus()
                buildtextboxes(tag).SelectionStart = 1
                buildtextboxes(tag).SelectionLength = 2
                blockautoradiochange = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' In "REGEX=\bregex\b", start 6 and length 9 select the "\bregex\b" pattern after the prefix.
    ''' </summary>
    Private Sub regexradiochangedhandler(ByVal sender As Object, ByVal e As EventArgs) Handles regexradio0.CheckedChanged, regexradio1.CheckedChanged, regexradio2.CheckedChanged, regexradio3.CheckedChanged
        If formloadstatus = FormStates.Closed Then Exit Sub
        Dim radio As SkinRadioButton = sender
        Dim tag As Integer = radio.Tag
        If radio.Checked Then
            textpanels(tag).Visible = False
            wildpanels(tag).Visible = False
            numpanels(tag).Visible = False
            regexpanels(tag).Visible = True
            If Not blockautotextchange Then
                blockautoradiochange = True
                buildtextboxes(tag).Text = "REGEX=\bregex\b"
                buildtextboxes(tag).Focus()
                buildtextboxes(tag).SelectionStart = 6
                buildtextboxes(tag).SelectionLength = 9
                blockautoradiochange = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Classifies typed text by compiling it through testitem. Regex is checked first, then
    ''' numeric, then wildcard, and plain text is the fallback. blockautotextchange makes the radio
    ''' handler switch panels without writing sample text over the user's input.
    ''' </summary>
    Private Sub buildtextboxchangedhandler(ByVal sender As Object, ByVal e As EventArgs) Handles buildtextbox0.TextChanged, buildtextbox1.TextChanged, buildtextbox2.TextChanged, buildtextbox3.TextChanged
        If blockautoradiochange Then Exit Sub
        Dim text As SkinTextBox = sender
        Dim tag As Integer = text.Tag
        testitem.dynamicvalue = text.Text.Trim
        testitem.Compile(False, False)
        blockautotextchange = True
        If testitem.isregexp Then
            regexradios(tag).Checked = True
        ElseIf testitem.isnumeric Then
            numericradios(tag).Checked = True
        ElseIf testitem.istextwild Then
            wildradios(tag).Checked = True
        Else
            textradios(tag).Checked = True
        End If
        blockautotextchange = False
    End Sub

    Private Sub confirmbutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles confirmbutton.Click
        'setup result
        If Not setupcolumns Then
            resultfilter = buildtextbox0.Text.Trim
        Else
            ' Column mode counts as multilevel if any combo holds a key. In that case rows with an
            ' empty key are skipped entirely.
            Dim multilevel As Boolean
            For n As Integer = 0 To buildcombos.Length - 1
                If buildcombos(n).Text.Trim <> "" Then
                    multilevel = True
                    Exit For
                End If
            Next
            ' Keys compare case-insensitively, so a repeated key drops its whole row, value
            ' included. For example, rows Name=a:b and name=c give "Name: a\:b".
            Dim values As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Dim sb As New StringBuilder
            For n As Integer = 0 To buildpanels.Length - 1
                ' Colons are escaped with a backslash because ": " separates a key from its value.
                Dim key As String = buildcombos(n).Text.Trim.Replace(":", "\:")
                Dim value As String = buildtextboxes(n).Text.Trim.Replace(":", "\:")
                If Not multilevel OrElse key <> "" Then
                    If multilevel Then
                        'only insert multilevel values that don't already exist
                        If values.Contains(key) Then
                            Continue For
                        Else
                            values.Add(key)
                            sb.Append(key + ": ")
                        End If
                    End If
                    ' Without any keys the values are simply joined by spaces. For example, "x"
                    ' and "y" become "x y".
                    If value <> "" Then sb.Append(value + " ")
                End If
            Next
            ' Removes the trailing space left by the last append.
            If sb.Length > 0 Then sb.Length -= 1
            resultfilter = sb.ToString
        End If
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Rewrites the row's text with the clicked operator plus the current first numeric value and
    ''' selects that value. Buttons with TabIndex below 7 give op+value; the others give
    ''' op(first;next). For example, first value 5 and next value 20 give "X(5;20)", with start 2
    ''' and length 1 selecting the 5.
    ''' </summary>
    Private Sub numbuttonclickhandler(ByVal sender As Object, ByVal e As EventArgs)
        Dim button As SkinButton = sender
        Dim tag As Integer = button.Tag
        Dim tabindex As Integer = button.TabIndex
        testitem.dynamicvalue = buildtextboxes(tag).Text.Trim
        testitem.Compile(False, False)
        Dim result As String = button.Text
        Dim originallength As String = Converter.ToString(testitem.numericfirstvalue)
        Dim selectstart As Integer
        Dim selectlength As Integer
        ' Here originallength holds the value as a string, and its length sets the selection
        ' width.
        If tabindex < 7 Then
            selectstart = result.Length
            selectlength = originallength.Length
            result += originallength
        Else
            selectstart = result.Length + 1
            selectlength = originallength.Length
            result = result + "(" + originallength + ";" + Converter.ToString(testitem.numericnextvalue) + ")"
        End If
        blockautoradiochange = True
        buildtextboxes(tag).Text = result
        buildtextboxes(tag).Focus()
        buildtextboxes(tag).SelectionStart = selectstart
        buildtextboxes(tag).SelectionLength = selectlength
        blockautoradiochange = False
    End Sub

    ''' <summary>
    ''' Replaces the current selection, or inserts at the caret, with the button text. The caret
    ''' lands one character after the insertion point, which is right after a single-character
    ''' wildcard.
    ''' </summary>
    Private Sub wildbuttonclickhandler(ByVal sender As Object, ByVal e As EventArgs)
        Dim button As SkinButton = sender
        Dim tag As Integer = button.Tag
        Dim result As String = button.Text
        Dim selectstart As Integer = buildtextboxes(tag).SelectionStart
        Dim selectlength As Integer = buildtextboxes(tag).SelectionLength
        Dim ontext As String = buildtextboxes(tag).Text
        If selectlength > 0 Then ontext = ontext.Remove(selectstart, selectlength)
        ontext = ontext.Insert(selectstart, result)
        blockautoradiochange = True
        buildtextboxes(tag).Text = ontext
        buildtextboxes(tag).Focus()
        buildtextboxes(tag).SelectionStart = selectstart + 1
        buildtextboxes(tag).SelectionLength = 0
        blockautoradiochange = False
    End Sub

    ''' <summary>
    ''' Replaces the selection with a quoted "text" and selects the inner word (start+1, length 4)
    ''' so typing fills the quotes.
    ''' </summary>
    Private Sub textbuttonclickhandler(ByVal sender As Object, ByVal e As EventArgs)
        Dim button As SkinButton = sender
        Dim tag As Integer = button.Tag
        Dim selectstart As Integer = buildtextboxes(tag).SelectionStart
        Dim selectlength As Integer = buildtextboxes(tag).SelectionLength
        Dim ontext As String = buildtextboxes(tag).Text
        If selectlength > 0 Then ontext = ontext.Remove(selectstart, selectlength)
        ontext = ontext.Insert(selectstart, """text""")
        blockautoradiochange = True
        buildtextboxes(tag).Text = ontext
        buildtextboxes(tag).Focus()
        buildtextboxes(tag).SelectionStart = selectstart + 1
        buildtextboxes(tag).SelectionLength = 4
        blockautoradiochange = False
    End Sub

    ''' <summary>
    ''' Reveals the first hidden row in order 1, 2, 3 and grows the form by the same amount Load
    ''' subtracted. Next disables itself once the fourth row shows.
    ''' </summary>
    Private Sub nextbutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles nextbutton.Click
        Dim adjust As Integer = CInt(16.0! * Skin.monitordpiyfactor)
        If Not buildpanel1.Visible Then
            buildpanel1.Visible = True
            buildtextbox1.Focus()
            Height += buildpanel1.Height + adjust
        ElseIf Not buildpanel2.Visible Then
            buildpanel2.Visible = True
            buildtextbox2.Focus()
            Height += buildpanel2.Height + adjust
        ElseIf Not buildpanel3.Visible Then
            buildpanel3.Visible = True
            buildtextbox3.Focus()
            Height += buildpanel3.Height + adjust
            nextbutton.Enabled = False
        End If
    End Sub

End Class
