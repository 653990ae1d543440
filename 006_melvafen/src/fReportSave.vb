' Dialog that collects a report name and description, prefilled by Setup, and on confirmation
' leaves trimmed values and an owner id in Friend fields for the caller to read once DialogResult
' is OK.
Imports atsobservercommon

Public Class fReportSave

    Friend reportname As String
    Friend reportdescription As String
    Friend reportuserinternalid As Int64

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        afterinitialize()

    End Sub

    Public Sub Setup(ByVal name As String, ByVal description As String)

        TextBox1.Text = name
        TextBox2.Text = description

    End Sub

    Private Sub fReportSave_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadTexts(Me)
        ' Non-administrators cannot toggle the checkbox, so it keeps whatever state it starts
        ' with.
        If ats.maincontext.group <> "ADMINISTRATOR" Then SCheckBox1.Enabled = False

    End Sub

    Private Sub SButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SButton1.Click

        ' A blank or whitespace-only name refocuses the textbox without setting DialogResult, so
        ' the dialog stays open.
        If TextBox1.Text.Trim = "" Then
            TextBox1.Select()
            Exit Sub
        End If

        reportname = TextBox1.Text.Trim
        reportdescription = TextBox2.Text.Trim
        ' Checked stores 0, otherwise the current user's id.
        reportuserinternalid = If(SCheckBox1.Checked, 0, ats.maincontext.userinternalid2)

        DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

End Class
