''' <summary>
''' Builds a message dialog from a MsgBoxStyle value, whose low three bits pick the buttons, bits
''' &amp;H70 the icon and the DefaultButton bits the default button. Buttons fill from the right and
''' take their captions from the text table. They are then placed below the label after it is sized
''' to the measured text.
''' </summary>
Public Class fMessageBox

    Public Sub New(ByVal text As String, ByVal style As MsgBoxStyle, ByVal title As String, ByVal defaultresult As MsgBoxResult)

        InitializeComponent()

        ' The buttons of each style from the left; the result of a button is also the id of its
        ' text in the table "fMessageBox".
        Dim results As MsgBoxResult()
        Select Case style And 7
            Case MsgBoxStyle.OkCancel : results = {MsgBoxResult.Ok, MsgBoxResult.Cancel}
            Case MsgBoxStyle.AbortRetryIgnore : results = {MsgBoxResult.Abort, MsgBoxResult.Retry, MsgBoxResult.Ignore}
            Case MsgBoxStyle.YesNoCancel : results = {MsgBoxResult.Yes, MsgBoxResult.No, MsgBoxResult.Cancel}
            Case MsgBoxStyle.YesNo : results = {MsgBoxResult.Yes, MsgBoxResult.No}
            Case MsgBoxStyle.RetryCancel : results = {MsgBoxResult.Retry, MsgBoxResult.Cancel}
            Case Else : results = {MsgBoxResult.Ok}
        End Select
        Select Case style And &H70
            Case MsgBoxStyle.Critical : iconbox.Image = SystemIcons.Error.ToBitmap
            Case MsgBoxStyle.Question : iconbox.Image = SystemIcons.Question.ToBitmap
            Case MsgBoxStyle.Exclamation : iconbox.Image = SystemIcons.Exclamation.ToBitmap
            Case MsgBoxStyle.Information : iconbox.Image = SystemIcons.Information.ToBitmap
            ' The label is widened before the text is measured, so the wrapped height fits the
            ' wider label.
            Case Else
                iconbox.Visible = False
                messagelabel.Left = iconbox.Left
                messagelabel.Width += 48
        End Select

        ' The label grows with the wrapped text; the buttons and the form follow it.
        Me.Text = title
        messagelabel.Text = text
        messagelabel.Height = Math.Max(messagelabel.Height, TextRenderer.MeasureText(text, messagelabel.Font, New Size(messagelabel.Width, 0), TextFormatFlags.WordBreak).Height)
        Dim buttons As telmevia.SkinButton() = {SButton1, SButton2, SButton3}
        ' With two results first is 1, so SButton1 is hidden and SButton2 and SButton3 carry the
        ' results.
        Dim first As Integer = buttons.Length - results.Length
        ' DefaultButton2 is 256, so YesNo Or DefaultButton2 gives 260 \ 256 = 1, which picks No; a
        ' higher index is capped at the last button.
        Dim defaultindex As Integer = Math.Min((style \ MsgBoxStyle.DefaultButton2) And 3, results.Length - 1)
        ' The default 0 of galvefen.MessageBox matches no MsgBoxResult member, so the style bits
        ' stay in force.
        If Array.IndexOf(results, defaultresult) >= 0 Then defaultindex = Array.IndexOf(results, defaultresult)
        For i As Integer = 0 To buttons.Length - 1
            buttons(i).Top = messagelabel.Bottom + 20
            buttons(i).Visible = i >= first
            If i < first Then Continue For
            buttons(i).DialogResult = results(i - first)
            buttons(i).Text = GetText("fMessageBox", results(i - first))
        Next
        AcceptButton = buttons(first + defaultindex)
        ActiveControl = buttons(first + defaultindex)
        ' Escape gives the result of the rightmost button, for example No for YesNo.
        CancelButton = buttons(buttons.Length - 1)
        ClientSize = New Size(ClientSize.Width, SButton3.Bottom + 16)

        afterinitialize()
    End Sub

End Class
