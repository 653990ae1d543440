' Passes message boxes and control locking straight on to ats, so screens using this name share
' its dialogs and locking.
Partial Public NotInheritable Class galvefen

    Public Shared Function MessageBox(ByVal owner As IWin32Window, ByVal text As String, ByVal style As MsgBoxStyle, ByVal title As String, Optional ByVal defaultresult As MsgBoxResult = 0) As MsgBoxResult
        Return ats.MessageBox(owner, text, style, title, defaultresult)
    End Function

    Public Shared Sub LockControls(ByVal lock As Boolean, ByVal controls As Control())
        ats.LockControls(lock, controls)
    End Sub

End Class
