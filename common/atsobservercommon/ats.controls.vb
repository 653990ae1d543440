Partial Public Module ats

    ''' <summary>
    ''' Disables the controls while a request runs (lock) and enables them again.
    ''' </summary>
    Public Sub LockControls(ByVal lock As Boolean, ByVal controls As Control())
        For Each control As Control In controls
            control.Enabled = Not lock
        Next
    End Sub

End Module
