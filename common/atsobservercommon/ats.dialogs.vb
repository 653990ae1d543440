Partial Public Module ats

    ''' <summary>
    ''' The skinned MsgBox: buttons and icon by style, the title in the caption. defaultresult picks
    ''' the focused button; 0 leaves the one the style names. Closing the window answers as the
    ''' last button does (Cancel, or No, OK, Ignore).
    ''' </summary>
    Public Function MessageBox(ByVal owner As IWin32Window, ByVal text As String, ByVal style As MsgBoxStyle, ByVal title As String, Optional ByVal defaultresult As MsgBoxResult = 0) As MsgBoxResult
        Using dialog As New fMessageBox(text, style, title, defaultresult)
            Dim result As DialogResult = dialog.ShowDialog(owner)
            If result = DialogResult.Cancel Then result = dialog.CancelButton.DialogResult
            Return result
        End Using
    End Function

    Public Function MsgBox2(ByVal owner As IWin32Window, ByVal text As String, ByVal style As MsgBoxStyle, ByVal title As String) As MsgBoxResult
        Return MessageBox(owner, text, style, title)
    End Function

    ''' <summary>
    ''' Asks for one line of text. Returns Nothing when cancelled. passwordchar Chr(0) shows the
    ''' text; any other character masks it. Without allowempty, OK needs some text.
    ''' </summary>
    Public Function InputBox(ByVal owner As IWin32Window, ByVal prompt As String, ByVal description As String, ByVal title As String, ByVal defaultvalue As String, ByVal maxlength As Integer, ByVal image As Image, ByVal allowempty As Boolean, ByVal passwordchar As Char, Optional ByVal selectall As Boolean = True, Optional ByVal font As Font = Nothing) As String
        Using dialog As New fInputBox
            dialog.Setup(prompt, description, title, defaultvalue, maxlength, image, allowempty, passwordchar, selectall, font)
            If dialog.ShowDialog(owner) <> DialogResult.OK Then Return Nothing
            Return dialog.inputtext.Text
        End Using
    End Function

End Module
