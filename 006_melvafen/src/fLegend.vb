Public Class fLegend

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyBase.afterinitialize()

    End Sub
    Private Sub fLegend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Replaces the designer's placeholder texts with texts in the user's language.
        atsobservercommon.galvefen.LoadTexts(Me)

    End Sub


End Class
