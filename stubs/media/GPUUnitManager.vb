''' <summary>
''' Stand-in for the GPU decoding units (a device: CUDA "C", AMD "A" and Intel "I" units that
''' the native decoders drive). It reports none, so decoding runs on the CPU.
''' </summary>
Public Class GPUUnitManager

    ' the decoding budget of the CPU, the rate the callers start from
    Private Const CPUBITRATE As Integer = 10000000

    Public Sub SetGlobalDecodeStrictMode(mode As Integer)
    End Sub

    Public Sub SetBestGPUList()
    End Sub

    Public Function GetUnitDynamic(videotype As SAMPLEVIDEOTYPE, test As Boolean, Optional unitcodes As String() = Nothing) As GPUUnit
        Return New GPUUnit
    End Function

    Public Function GetUnitStatic(videotype As SAMPLEVIDEOTYPE, unitcode As String, unitindex As Integer) As GPUUnit
        Return New GPUUnit
    End Function

    Public Function GetBitrateForDecoder(unitmode As Integer, unitoptions As Integer, unitthreads As Integer, unitindex As Integer) As Integer
        Return CPUBITRATE
    End Function

    Public Sub Close()
    End Sub

End Class

''' <summary>A decoding unit; unitcode "" is none.</summary>
Public Class GPUUnit
    Public unitcode As String = ""
    Public unitindex As Integer
    Public unitoptions As Integer
End Class
