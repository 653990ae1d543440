''' <summary>
''' The older shared helpers; its media members are in media/cCommon.media.vb.
''' </summary>
Partial Public NotInheritable Class cCommon

    ''' <summary>
    ''' The groups of the first stream of a device (CommonShared.GetMulticastAddressesIPv4).
    ''' </summary>
    Public Shared Function GetMulticastAddressesIPv4(ByVal serverid As Short, ByVal deviceid As Short) As String()
        Return CommonShared.GetMulticastAddressesIPv4(serverid, deviceid, 0)
    End Function

    Public Shared Function GetMulticastPortOffset(ByVal deviceid As Short, ByVal streamtype As Integer) As Integer
        Return CommonShared.GetMulticastPortOffset(deviceid, 0, streamtype)
    End Function

    ''' <summary>
    ''' Splits "host:port" or a URL such as "http://host:8080/path" into host and port; the port
    ''' is 0 when the address names none.
    ''' </summary>
    Public Shared Function GetNetworkPort(ByVal address As String, ByRef host As String) As Integer
        Dim port As Integer
        If address.Contains("://") Then
            Dim url As New Uri(address)
            host = url.Host
            Return url.Port
        End If
        Dim colonindex As Integer = address.LastIndexOf(":"c)
        If colonindex > -1 AndAlso Integer.TryParse(address.Substring(colonindex + 1), port) Then
            host = address.Substring(0, colonindex)
            Return port
        End If
        host = address
        Return 0
    End Function

End Class
