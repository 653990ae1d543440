''' <summary>
''' The helper of the two replay grids of fReplay2, which only declares them; nothing calls a
''' member of it.
''' </summary>
Public Class ReplayGridHelper
End Class
