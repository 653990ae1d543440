' Dialog that shows a note: Setup puts the text in the box, and the form's texts load when it
' opens.
Imports atsobservercommon

Public Class fNote

    Public Sub New()

        InitializeComponent()
        MyBase.afterinitialize()
    End Sub

    Public Sub Setup(ByVal note As String)

        notebox.Text = note
    End Sub

    Private Sub fNote_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ats.LoadTexts(Me)
    End Sub
End Class
