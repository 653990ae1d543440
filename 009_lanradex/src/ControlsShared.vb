''' <summary>
''' Shared helpers of the controls; forms import it beside the atscommon *Shared modules.
''' </summary>
Public Module ControlsShared

End Module
