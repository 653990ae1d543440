' Orders strings so that digit runs compare by numeric value and other runs compare as text.
' Compare first splits each string into alternating digit and non-digit runs, then reads each
' run's text and number, then compares the runs pair by pair. Splitting must come before reading,
' because a run's end is taken from the next run's offset.
Option Strict On

Imports System.Collections.Generic

Public Class NaturalComparer
    Implements IComparer(Of String)

    Private Class SortContext
        Implements IComparable(Of SortContext)

        Public sorttype As Integer
        Public sortoffset As Integer
        Public sorttext As String
        Public sortnumber As Integer

        ''' <summary>
        ''' A type difference wins outright, so at the same position a digit run sorts before a text
        ''' run. For example, "1b" sorts before "ab".
        ''' </summary>
        Public Function CompareTo(other As SortContext) As Integer Implements IComparable(Of SortContext).CompareTo
            'compare type first
            Dim typecmp = sorttype.CompareTo(other.sorttype)
            If typecmp <> 0 Then
                Return typecmp
            End If
            'types are equal, so we just compare numbers or text, depending on type
            Select Case sorttype
                Case 0
                    Return sortnumber.CompareTo(other.sortnumber)
                Case 1
                    Return sorttext.CompareTo(other.sorttext)
                Case Else
                    Throw New InvalidOperationException
            End Select
        End Function
    End Class

    Public Function Compare(x As String, y As String) As Integer Implements IComparer(Of String).Compare
        ' VB's = treats Nothing as "", so null or empty input falls back to ordinal order and
        ' never reaches the splitter.
        If x = "" OrElse y = "" Then
            Return String.Compare(x, y, StringComparison.Ordinal)
        End If

        Dim xlist = getnaturalsplit(x)
        Dim ylist = getnaturalsplit(y)
        readnaturalsplit(x, xlist)
        readnaturalsplit(y, ylist)
        Return comparenaturalsplits(xlist, ylist)
    End Function

    Private Function getnaturalsplit(s As String) As List(Of SortContext)
        Dim outlist = New List(Of SortContext)()
        'set current to an invalid start, to force adding a marker when the index 0 has a known state
        Dim currenttype = -1
        For i = 0 To s.Length - 1
            Dim chartype = If(Char.IsDigit(s(i)), 0, 1)
            If chartype <> currenttype Then
                outlist.Add(New SortContext With {.sorttype = chartype, .sortoffset = i})
                currenttype = chartype
            End If
        Next
        Return outlist
    End Function

    Private Sub readnaturalsplit(s As String, splitlist As List(Of SortContext))
        For i = 0 To splitlist.Count - 1
            Dim inf = splitlist(i)
            ' For "ab12", the offsets are 0 and 2, giving the segments "ab" and "12".
            Dim j = If(i = splitlist.Count - 1, s.Length, splitlist(i + 1).sortoffset)
            Dim seg = s.Substring(inf.sortoffset, j - inf.sortoffset)
            inf.sorttext = seg
            If inf.sorttype = 0 Then
                Dim num As Integer
                ' A digit run that Integer.TryParse rejects, such as one above Integer.MaxValue,
                ' is turned into a text run and compares as text.
                If Not Integer.TryParse(seg, num) Then
                    inf.sorttype = 1
                Else
                    inf.sortnumber = num
                End If
            End If
        Next
    End Sub

    Private Function comparenaturalsplits(xlist As List(Of SortContext), ylist As List(Of SortContext)) As Integer
        'compare at lowest count
        For i = 0 To Math.Min(xlist.Count, ylist.Count) - 1
            ' For "file2" vs "file10", "file" equals "file", then 2 < 10 gives a negative result.
            Dim cmp = xlist(i).CompareTo(ylist(i))
            If cmp <> 0 Then
                Return cmp
            End If
        Next
        'at lowest count all are equal, longer is greater
        Return xlist.Count.CompareTo(ylist.Count)
    End Function

End Class
