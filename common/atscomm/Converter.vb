Imports System.Globalization

''' <summary>
''' Text to number and date conversions that never raise: text that is no number gives 0 (or
''' Date.MinValue). With invariant the text is read in the invariant culture, else in the
''' current one.
''' </summary>
Public Class Converter

    ''' <summary>
    ''' The protected constructor stops outside code from creating instances while still letting
    ''' cConvert inherit; every member is Shared, so callers use the class name.
    ''' </summary>
    Protected Sub New()
    End Sub

    Private Shared Function culture(invariant As Boolean) As CultureInfo
        Return If(invariant, CultureInfo.InvariantCulture, CultureInfo.CurrentCulture)
    End Function

    Public Shared Function ToInteger(value As String, Optional invariant As Boolean = False) As Integer
        Dim result As Integer
        ' NumberStyles.Integer accepts surrounding white space and a leading sign, but no group
        ' separators or decimals, so "1,000" or "2.5" give 0, as does a value beyond Integer
        ' range.
        If Integer.TryParse(value, NumberStyles.Integer, culture(invariant), result) Then Return result
        Return 0
    End Function

    Public Shared Function ToLong(value As String, Optional invariant As Boolean = False) As Long
        Dim result As Long
        If Long.TryParse(value, NumberStyles.Integer, culture(invariant), result) Then Return result
        Return 0
    End Function

    Public Shared Function ToShort(value As Object, Optional invariant As Boolean = False) As Short
        Dim result As Short
        ' CStr turns the object into text first; a number outside Short range, such as 40000,
        ' fails to parse and gives 0.
        If Short.TryParse(CStr(value), NumberStyles.Integer, culture(invariant), result) Then Return result
        Return 0
    End Function

    Public Shared Function ToSingle(value As String, Optional invariant As Boolean = False) As Single
        Dim result As Single
        ' NumberStyles.Float takes a decimal point and an exponent but no group separators, so
        ' with invariant set "1.5" reads as 1.5 while "1,5" gives 0.
        If Single.TryParse(value, NumberStyles.Float, culture(invariant), result) Then Return result
        Return 0
    End Function

    Public Shared Overloads Function ToString(value As Double) As String
        ' Written in the invariant culture, so the text always uses a period as the decimal point
        ' and ToSingle with invariant set reads it back.
        Return value.ToString(CultureInfo.InvariantCulture)
    End Function

    Public Shared Overloads Function ToString(value As Long) As String
        Return value.ToString(CultureInfo.InvariantCulture)
    End Function

    Public Shared Overloads Function ToString(value As Integer) As String
        Return value.ToString(CultureInfo.InvariantCulture)
    End Function

    Public Shared Overloads Function ToString(value As Short) As String
        Return value.ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>A date as text that ToDateLocal reads back, to the second.</summary>
    Public Shared Function ToStringLocal(value As Date) As String
        Return value.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    Public Shared Function ToDateLocal(value As String, Optional invariant As Boolean = False) As Date
        Dim result As Date
        ' The exact layout ToStringLocal writes is tried first in the invariant culture whatever
        ' invariant says, so round-tripped text reads the same under every culture.
        If Date.TryParseExact(value, "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, result) Then Return result
        ' Any other text falls back to a general parse in the chosen culture; with
        ' DateTimeStyles.None the result's Kind stays Unspecified.
        If Date.TryParse(value, culture(invariant), DateTimeStyles.None, result) Then Return result
        Return Date.MinValue
    End Function

End Class

''' <summary>The older name of Converter.</summary>
Public Class cConvert
    Inherits Converter
End Class
