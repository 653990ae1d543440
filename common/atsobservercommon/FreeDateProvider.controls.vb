''' <summary>
''' Formats a grid column of dates: the general date and time, and no text for a date of 0 ticks,
''' which the file indexer gives a file whose path holds no recording time.
''' </summary>
Public Class FreeDateProvider
    Implements IFormatProvider, ICustomFormatter

    Public Function GetFormat(ByVal formattype As Type) As Object Implements IFormatProvider.GetFormat
        Return If(formattype Is GetType(ICustomFormatter), Me, Nothing)
    End Function

    Public Function Format(ByVal formatstring As String, ByVal value As Object, ByVal provider As IFormatProvider) As String Implements ICustomFormatter.Format
        If Not TypeOf value Is Date Then Return Convert.ToString(value)
        Return If(CDate(value).Ticks = 0, "", CDate(value).ToString("G"))
    End Function

End Class
