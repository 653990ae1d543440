' Lets the user pick a certificate from the current user's personal store and a chain-inclusion
' option. It then either hands both back to the caller or signs a file itself. Setup must run
' before the form is shown. With an empty filename, OK only fills the public signcert and
' signoption fields. Otherwise it signs on the UI thread between WaitOne and Set on the shared
' handle, and cancelflag blocks closing until the run ends.
Imports atsobservercommon.galvefen
Imports System
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading

Public Class fSign

#Region "Daten"

    Public signcert As X509Certificate2
    Public signoption As X509IncludeOption
    ''' <summary>
    ''' Empty means choose only; any other value makes SButton2 sign this file.
    ''' </summary>
    Private signfilename As String = ""
    ''' <summary>
    ''' May be Nothing; the ?. calls then skip waiting and releasing.
    ''' </summary>
    Private signrunhandle As AutoResetEvent
    Private certificates As X509Certificate2Collection
    ''' <summary>
    ''' True only while SignFile runs, so closing and the info button are blocked.
    ''' </summary>
    Private cancelflag As Boolean

#End Region


#Region "Setup"

    Sub New()

        InitializeComponent()
        afterinitialize()

    End Sub

    Sub Setup(filename As String, runhandle As AutoResetEvent)
        signfilename = filename
        signrunhandle = runhandle
    End Sub

#End Region


#Region "Form1-Ereignisse"

    Private Sub fSign_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        LoadTexts(Me)

        loadcertificates()

        ' Index 2 maps to WholeChain in SButton2_Click, so that is the default.
        SComboBox2.SelectedIndex = 2

    End Sub

    Private Sub loadcertificates()
        Dim xstore As New X509Store(StoreName.My, StoreLocation.CurrentUser)
        Try
            ' If the store cannot be opened, the list stays empty and no index can be selected.
            xstore.Open(OpenFlags.MaxAllowed)
        Catch ex As Exception
            Return
        End Try

        ' a copy, as Mono clears the store's own collection when the store is closed
        certificates = New X509Certificate2Collection(xstore.Certificates)

        ' Items are added in collection order, so a combo index is also the index into
        ' certificates.
        For i = 0 To certificates.Count - 1
            Dim name = GetFriendlyCertName(certificates(i))
            SComboBox1.Properties.Items.Add(name)
        Next

        xstore.Close()

    End Sub

#End Region

#Region "Form1-Buttons"

    Private Sub SButton1_Click(sender As Object, e As System.EventArgs) Handles SButton1.Click

        If SComboBox1.SelectedIndex = -1 Then
            MessageBox(Me, GetText(Name, 12), MsgBoxStyle.Critical, msgboxtitle)
            Return
        End If

        X509Certificate2UI.DisplayCertificate(certificates(SComboBox1.SelectedIndex), Me.Handle)

    End Sub

    Private Sub SButton2_Click(sender As Object, e As System.EventArgs) Handles SButton2.Click

        ' Signing needs a selection; without a filename, no selection is allowed and signcert
        ' keeps its earlier value, possibly Nothing.
        If signfilename <> "" AndAlso SComboBox1.SelectedIndex = -1 Then
            SComboBox1.Focus()
            Return
        End If

        If SComboBox1.SelectedIndex > -1 Then
            signcert = certificates(SComboBox1.SelectedIndex)
        End If

        If signcert IsNot Nothing AndAlso Not signcert.HasPrivateKey Then
            MessageBox(Me, GetText(Name, 11), MsgBoxStyle.Critical, msgboxtitle)
            Return
        End If

        Select Case SComboBox2.SelectedIndex
            Case 0
                signoption = X509IncludeOption.EndCertOnly
            Case 1
                signoption = X509IncludeOption.ExcludeRoot
            Case 2
                signoption = X509IncludeOption.WholeChain
        End Select

        ' Choice-only mode ends here with the fields set.
        If signfilename = "" Then
            DialogResult = DialogResult.OK
            Return
        End If

        cancelflag = True

        SButton1.Enabled = False
        SButton2.Enabled = False

        Dim pcount As Integer = 0
        Dim ltext As String = GetText(Name, 13)
        infolabel.Text = ltext & "    " & pcount & " %"
        infolabel.Refresh()

        ' The signing is bracketed by WaitOne and Set so it does not overlap other holders of this
        ' handle.
        signrunhandle?.WaitOne()
        Dim result As Integer = New FileReplayEngine(globaltimer, True).SignFile(signfilename, signcert, signoption,
            Sub(progress As Double)
                ' For example, progress 0.374 gives 37, and the label changes only when the
                ' percentage rises.
                Dim progressperc As Integer = CInt(progress * 100)
                If progressperc > pcount Then
                    pcount = progressperc
                    infolabel.Text = ltext & "    " & pcount & " %"
                End If
                ' Signing runs synchronously, so DoEvents keeps the form responsive; this is why
                ' the buttons are disabled and closing is blocked.
                Application.DoEvents()
            End Sub)
        signrunhandle?.Set()

        infolabel.Text = ""
        cancelflag = False

        SButton1.Enabled = True
        SButton2.Enabled = True

        ' Results other than these four values show no message.
        Select Case result
            Case 0
                MessageBox(Me, GetText(Name, 14), MsgBoxStyle.Information, msgboxtitle)

            Case -1
                MessageBox(Me, GetText(Name, 17), MsgBoxStyle.Critical, msgboxtitle)

            Case -2
                MessageBox(Me, GetText(Name, 15), MsgBoxStyle.Critical, msgboxtitle)

            Case -3
                MessageBox(Me, GetText(Name, 16), MsgBoxStyle.Critical, msgboxtitle)

        End Select

        DialogResult = DialogResult.OK

    End Sub

    Private Sub infobutton_Click(sender As Object, e As System.EventArgs) Handles infobutton.Click

        If cancelflag Then Return

        MessageBox(Me, GetText(Name, 8), MsgBoxStyle.Information, msgboxtitle)

    End Sub

#End Region

#Region "Form1-Closing"

    Private Sub fSign_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' DoEvents can deliver a close request mid-run, and this cancels it.
        If cancelflag Then e.Cancel = True

    End Sub

#End Region

End Class
