Imports System.Text.RegularExpressions

''' <summary>
''' String helpers that take Nothing as empty text. The split levels are the ASCII separators:
''' level 0 splits the fields of a record (unit separator 31), level 1 the records of a list
''' (record separator 30), level 2 groups (29), level 3 files (28).
''' </summary>
Public Class StringHelper

    Protected Sub New()
    End Sub

    Public Shared Function LevelSeparator(level As Integer) As Char
        Return ChrW(31 - level)
    End Function

    Public Shared Function SafeSplit(level As Integer, text As String) As String()
        If text Is Nothing Then text = ""
        Return text.Split(LevelSeparator(level))
    End Function

    Public Shared Function SafeReplace(text As String, oldvalue As String, newvalue As String, Optional ignorecase As Boolean = False, Optional firstonly As Boolean = False) As String
        If String.IsNullOrEmpty(text) OrElse String.IsNullOrEmpty(oldvalue) Then Return If(text, "")
        Dim finder As New Regex(Regex.Escape(oldvalue), If(ignorecase, RegexOptions.IgnoreCase, RegexOptions.None))
        Return finder.Replace(text, If(newvalue, "").Replace("$", "$$"), If(firstonly, 1, -1))
    End Function

    Public Shared Function FromList(values As List(Of Long), separator As Char) As String
        Return String.Join(separator, values)
    End Function

    Public Shared Function FileCutExtension(path As String) As String
        Dim dot = path.LastIndexOf("."c)
        If dot <= path.LastIndexOfAny(New Char() {"\"c, "/"c}) Then Return path
        Return path.Substring(0, dot)
    End Function

    Public Shared Function IsEmailValid(address As String) As Boolean
        If String.IsNullOrEmpty(address) Then Return False
        Return Regex.IsMatch(address, "^[^@\s]+@[^@\s]+\.[^@\s]+$")
    End Function

End Class

''' <summary>The older name of the level split.</summary>
Public Module mStrings
    Public Function ASplit(level As Integer, text As String) As String()
        Return StringHelper.SafeSplit(level, text)
    End Function
End Module
