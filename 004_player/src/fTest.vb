''' <summary>
''' Empty form used only to measure DPI and window border sizes.
''' </summary>
Public Class fTest

End Class
