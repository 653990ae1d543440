Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' A metadata text or a filter in the form fBuilder writes: "key: value key: value", where a
''' token ending in ":" starts a key, "\:" is a colon inside a key or value, and text before the
''' first key is kept under the key "". Parse adds to the lists; Reset empties them.
''' </summary>
Public Class DynamicExpression

    Public dynamickeylist As New List(Of String)
    Public dynamicvaluelist As New List(Of String)
    Public dynamichascolumns As Boolean

    Public Sub Reset()
        dynamickeylist.Clear()
        dynamicvaluelist.Clear()
        dynamichascolumns = False
    End Sub

    ''' <summary>
    ''' With columns False the whole text is one value. With quoted False the double quotes are
    ''' dropped from the values; with unique True a key met again keeps its first value.
    ''' </summary>
    Public Sub Parse(ByVal expression As String, ByVal columns As Boolean, ByVal quoted As Boolean, ByVal unique As Boolean)
        If expression Is Nothing Then expression = ""
        If Not columns Then
            addentry("", expression.Trim, quoted, unique)
            Exit Sub
        End If
        Dim key As String = Nothing
        Dim value As New StringBuilder
        For Each token As String In splittokens(expression)
            If token.Length > 1 AndAlso token.EndsWith(":") AndAlso token(token.Length - 2) <> "\"c Then
                If key IsNot Nothing OrElse value.Length > 0 Then addentry(key, value.ToString, quoted, unique)
                key = token.Substring(0, token.Length - 1).Replace("\:", ":")
                value.Clear()
            Else
                If value.Length > 0 Then value.Append(" ")
                value.Append(token)
            End If
        Next
        If key IsNot Nothing OrElse value.Length > 0 Then addentry(key, value.ToString, quoted, unique)
    End Sub

    ''' <summary>
    ''' The value of the first entry with this key (any case), or Nothing when there is none.
    ''' </summary>
    Public Function GetValueForKey(ByVal key As String) As String
        Dim index As Integer = dynamickeylist.FindIndex(Function(k) String.Equals(k, key, StringComparison.OrdinalIgnoreCase))
        Return If(index = -1, Nothing, dynamicvaluelist(index))
    End Function

    ''' <summary>
    ''' True when a metadata text meets every entry of this (filter) expression: an entry with a
    ''' key tests that key's value in the text, the entry without a key tests the whole text.
    ''' </summary>
    Public Function Match(ByVal data As String) As Boolean
        Dim record As New DynamicExpression
        record.Parse(data, True, False, True)
        For n As Integer = 0 To dynamickeylist.Count - 1
            Dim item As New DynamicEventItem With {.dynamicvalue = dynamicvaluelist(n)}
            item.Compile(False, False)
            Dim text As String = If(dynamickeylist(n) = "", data, record.GetValueForKey(dynamickeylist(n)))
            If text Is Nothing OrElse Not item.Match(text) Then Return False
        Next
        Return True
    End Function

    Private Sub addentry(ByVal key As String, ByVal value As String, ByVal quoted As Boolean, ByVal unique As Boolean)
        If key Is Nothing Then key = ""
        If unique AndAlso dynamickeylist.Contains(key) Then Exit Sub
        value = value.Replace("\:", ":")
        If Not quoted Then value = value.Replace("""", "")
        dynamickeylist.Add(key)
        dynamicvaluelist.Add(value)
        If key <> "" Then dynamichascolumns = True
    End Sub

    ''' <summary>
    ''' Splits at white space outside double quotes.
    ''' </summary>
    Private Shared Function splittokens(ByVal text As String) As List(Of String)
        Dim tokens As New List(Of String)
        Dim token As New StringBuilder
        Dim inquote As Boolean
        For Each c As Char In text
            If c = """"c Then inquote = Not inquote
            If Char.IsWhiteSpace(c) AndAlso Not inquote Then
                If token.Length > 0 Then tokens.Add(token.ToString)
                token.Clear()
            Else
                token.Append(c)
            End If
        Next
        If token.Length > 0 Then tokens.Add(token.ToString)
        Return tokens
    End Function

End Class

''' <summary>
''' One filter value, as fBuilder's four kinds write it: "REGEX=pattern"; a number compared with
''' =, &gt;, &lt;, &gt;=, &lt;=, != or &lt;&gt; (a bare number means =) or a range IN(first;next);
''' a mask with the wildcards * ? # of the Like operator; or plain text, whose words and
''' "quoted phrases" must all appear. Compile classifies dynamicvalue; Match tests a text.
''' </summary>
Public Class DynamicEventItem

    Private Shared numericpattern As New Regex("^(?:(>=|<=|!=|<>|=|>|<)?\s*(-?\d+)|IN\s*\(\s*(-?\d+)\s*;\s*(-?\d+)\s*\))$", RegexOptions.IgnoreCase)
    Private Shared textpattern As New Regex("""([^""]*)""|(\S+)")

    Public dynamicvalue As String
    Public isregexp As Boolean
    Public isnumeric As Boolean
    Public istextwild As Boolean
    Public numericfirstvalue As Long
    ''' <summary>
    ''' The second bound of IN; for any other value 10 above the first.
    ''' </summary>
    Public numericnextvalue As Long

    Private numericoperator As String
    Private regexp As Regex
    Private compiledcase As Boolean
    Private compiledwhole As Boolean

    ''' <summary>
    ''' With casesensitive False letters match in any case; with wholetext True plain text must
    ''' equal the tested text instead of appearing in it.
    ''' </summary>
    Public Sub Compile(ByVal casesensitive As Boolean, ByVal wholetext As Boolean)
        Dim value As String = If(dynamicvalue, "").Trim
        compiledcase = casesensitive
        compiledwhole = wholetext
        isregexp = value.StartsWith("REGEX=", StringComparison.OrdinalIgnoreCase)
        isnumeric = False
        istextwild = False
        numericfirstvalue = 0
        numericoperator = ""
        regexp = Nothing
        If isregexp Then
            ' A pattern still being typed may not parse yet; it then matches nothing.
            Try
                regexp = New Regex(value.Substring(6), If(casesensitive, RegexOptions.None, RegexOptions.IgnoreCase))
            Catch ex As ArgumentException
            End Try
        Else
            Dim parts As RegularExpressions.Match = numericpattern.Match(value)
            isnumeric = parts.Success
            If parts.Groups(2).Success Then
                numericoperator = If(parts.Groups(1).Value = "", "=", parts.Groups(1).Value)
                numericfirstvalue = Long.Parse(parts.Groups(2).Value, CultureInfo.InvariantCulture)
            ElseIf parts.Groups(3).Success Then
                numericoperator = "IN"
                numericfirstvalue = Long.Parse(parts.Groups(3).Value, CultureInfo.InvariantCulture)
                numericnextvalue = Long.Parse(parts.Groups(4).Value, CultureInfo.InvariantCulture)
            End If
            istextwild = Not isnumeric AndAlso value.IndexOfAny({"*"c, "?"c, "#"c}) > -1
        End If
        If numericoperator <> "IN" Then numericnextvalue = numericfirstvalue + 10
    End Sub

    Public Function Match(ByVal text As String) As Boolean
        Dim value As String = If(dynamicvalue, "").Trim
        text = If(text, "").Trim
        If isregexp Then Return regexp IsNot Nothing AndAlso regexp.IsMatch(text)
        If isnumeric Then
            Dim number As Double
            If Not Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, number) Then Return False
            Select Case numericoperator
                Case ">" : Return number > numericfirstvalue
                Case "<" : Return number < numericfirstvalue
                Case ">=" : Return number >= numericfirstvalue
                Case "<=" : Return number <= numericfirstvalue
                Case "!=", "<>" : Return number <> numericfirstvalue
                Case "IN" : Return number >= Math.Min(numericfirstvalue, numericnextvalue) AndAlso number <= Math.Max(numericfirstvalue, numericnextvalue)
                Case Else : Return number = numericfirstvalue
            End Select
        End If
        If Not compiledcase Then
            value = value.ToLowerInvariant
            text = text.ToLowerInvariant
        End If
        If istextwild Then Return text Like value
        If compiledwhole Then Return text = value.Replace("""", "")
        For Each part As RegularExpressions.Match In textpattern.Matches(value)
            Dim word As String = If(part.Groups(1).Success, part.Groups(1).Value, part.Groups(2).Value)
            If Not text.Contains(word) Then Return False
        Next
        Return True
    End Function

End Class
