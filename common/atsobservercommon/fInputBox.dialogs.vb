Public Class fInputBox

    Private allowempty As Boolean

    Public Sub New()

        InitializeComponent()
        afterinitialize()
    End Sub

    Friend Sub Setup(ByVal prompt As String, ByVal description As String, ByVal title As String, ByVal defaultvalue As String, ByVal maxlength As Integer, ByVal image As Image, ByVal allowempty As Boolean, ByVal passwordchar As Char, ByVal selectall As Boolean, ByVal font As Font)

        Me.Text = title
        promptlabel.Text = prompt
        descriptionlabel.Text = description
        imagebox.Image = image
        inputtext.Properties.MaxLength = maxlength
        inputtext.Properties.PasswordChar = passwordchar
        If font IsNot Nothing Then inputtext.Font = font
        inputtext.Text = defaultvalue
        ' The given text is either selected, so typing replaces it, or the caret follows it.
        inputtext.SelectionStart = If(selectall, 0, inputtext.Text.Length)
        inputtext.SelectionLength = If(selectall, inputtext.Text.Length, 0)
        Me.allowempty = allowempty
    End Sub

    Private Sub fInputBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        LoadTexts(Me)
        ActiveControl = inputtext
    End Sub

    Private Sub SButton1_Click(sender As Object, e As EventArgs) Handles SButton1.Click

        ' An empty text leaves DialogResult unset unless it is allowed, so the dialog stays open.
        If inputtext.Text = "" AndAlso Not allowempty Then
            inputtext.Select()
            Exit Sub
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
