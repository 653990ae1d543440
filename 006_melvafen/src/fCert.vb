''' <summary>
''' Shows two lists of certificates, one built from a PKCS signer collection and one from a plain
''' certificate collection, and opens the standard certificate dialog for the entry the user picks.
''' Setup must run before the button is used. It stores both collections in fields and fills
''' SListBox2 with the signers and SListBox1 with the certificates in collection order, so a list
''' index is also the collection index. Each SelectedIndexChanged handler clears the other list's
''' selection, so at most one list is selected when the button is clicked.
''' </summary>
Public Class fCert
    Inherits telmevia.fSkin

    Public Sub New()
        InitializeComponent()
        MyBase.afterinitialize()
    End Sub

    Public Sub Setup(signers As Security.Cryptography.Pkcs.SignerInfoCollection, certs As Security.Cryptography.X509Certificates.X509Certificate2Collection)
        mediasigners = signers
        mediacerts = certs
        Dim cn As String

        Dim i As Integer

        ' Every signer gets exactly one entry, even when it has no certificate, so that list
        ' positions stay aligned with mediasigners.
        For i = 0 To signers.Count - 1
            If Not signers(i).Certificate Is Nothing Then
                cn = atsobservercommon.ats.GetFriendlyCertName(signers(i).Certificate)
            Else
                cn = "No certificate."
            End If
            SListBox2.Items.Add(cn)
        Next

        ' When certs is Nothing, SListBox1 stays empty.
        If Not certs Is Nothing Then

            For i = 0 To certs.Count - 1
                cn = atsobservercommon.ats.GetFriendlyCertName(certs(i))
                SListBox1.Items.Add(cn)
            Next
        End If

    End Sub

    Private Sub fCert_Load(sender As Object, e As EventArgs) Handles Me.Load
        atsobservercommon.ats.LoadTexts(Me)
    End Sub

    Private Sub SButton1_Click(sender As Object, e As EventArgs) Handles SButton1.Click
        If SListBox2.SelectedIndex = -1 AndAlso SListBox1.SelectedIndex = -1 Then
            atsobservercommon.ats.MessageBox(Me, atsobservercommon.ats.GetText(Me.Name, 6), vbCritical, atsobservercommon.ats.msgboxtitle, vbOKOnly)
            Exit Sub
        End If

        ' A signer selection takes precedence. Otherwise SListBox1 must hold the selection,
        ' because the check above already exited when neither list was selected.
        If SListBox2.SelectedIndex > -1 Then
            ' Placeholder entries have no certificate, so nothing is displayed for them.
            If CStr(SListBox2.SelectedItem) <> "No certificate." Then
                X509Certificate2UI.DisplayCertificate(mediasigners(SListBox2.SelectedIndex).Certificate, Me.Handle)
            End If
        Else
            X509Certificate2UI.DisplayCertificate(mediacerts(SListBox1.SelectedIndex), Me.Handle)
        End If

    End Sub


    Private Sub SListBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SListBox2.SelectedIndexChanged
        If SListBox2.SelectedIndex <> -1 Then
            SListBox1.SelectedIndex = -1
        End If
    End Sub

    Private Sub SListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SListBox1.SelectedIndexChanged
        If SListBox1.SelectedIndex <> -1 Then
            SListBox2.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' The button handler indexes these two collections, kept from Setup, by the selected list
    ''' positions.
    ''' </summary>
    Private mediasigners As Security.Cryptography.Pkcs.SignerInfoCollection
    Private mediacerts As System.Security.Cryptography.X509Certificates.X509Certificate2Collection

End Class
