''' <summary>
''' Shows a properties dialog for a media item and lets the user set a new password on it. Setup
''' must be called before the form loads, because the load handler turns the stored encryption
''' status and signer collection into the two text boxes. The certificate button opens a second
''' dialog on the same signer and certificate data. The password button hands the password to
''' whatever handles PasswordChanged, and shows that handler's progress reports in Label4. A shared
''' flag keeps the form from closing while that handler runs.
''' </summary>
Public Class fProperties

    ''' <summary>
    ''' The handler returns its outcome through result, where a negative value means failure, and
    ''' may call callback with a fraction from 0 to 1 to report progress.
    ''' </summary>
    Public Delegate Sub PasswordChangedEventHandler(ByVal password As String, ByVal callback As Action(Of Double), ByRef result As Integer)
    Public Event PasswordChanged As PasswordChangedEventHandler

    Private mediaencryptionstatus As Integer
    Private mediasigners As System.Security.Cryptography.Pkcs.SignerInfoCollection
    Private mediacerts As System.Security.Cryptography.X509Certificates.X509Certificate2Collection

    Public Sub New()

        InitializeComponent()
        MyBase.afterinitialize()

    End Sub

    ''' <summary>
    ''' Only stores the values, so it must run before Load for them to show; a signers value of
    ''' Nothing is read later as unsigned media.
    ''' </summary>
    Public Sub Setup(ByVal encryptionstatus As Integer, signers As System.Security.Cryptography.Pkcs.SignerInfoCollection, certs As System.Security.Cryptography.X509Certificates.X509Certificate2Collection)

        mediaencryptionstatus = encryptionstatus
        mediasigners = signers
        mediacerts = certs

    End Sub

    Private Sub fProperties_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ats.LoadTexts(Me)

        ' Statuses 1 and 2 both display as 128-bit; any other value, including 0, shows localized
        ' text 10.
        Select Case mediaencryptionstatus
            Case 1, 2
                SkinTextBox1.Text = "AES 128-bit"
            Case 3
                SkinTextBox1.Text = "AES 192-bit"
            Case 4
                SkinTextBox1.Text = "AES 256-bit"
            Case Else
                SkinTextBox1.Text = ats.GetText(Me.Name, 10)
        End Select

        Dim signername As String = ""
        If mediasigners IsNot Nothing Then
            ' Names are joined with a trailing space, and signers without a certificate are
            ' skipped, so an empty collection leaves the box blank.
            For i As Integer = 0 To mediasigners.Count - 1
                If mediasigners(i).Certificate IsNot Nothing Then
                    signername = signername & ats.GetFriendlyCertName(mediasigners(i).Certificate) & " "
                End If
            Next
        Else
            signername = ats.GetText(Me.Name, 11)
        End If

        SkinTextBox2.Text = signername
        ' The button is enabled whenever a collection was supplied, even one holding no
        ' certificates.
        certbutton.Enabled = mediasigners IsNot Nothing

    End Sub

    Private Sub certbutton_Click(sender As Object, e As EventArgs) Handles certbutton.Click

        Dim f As New fCert
        f.Setup(mediasigners, mediacerts)
        f.ShowDialog(Me)
        f.Dispose()

    End Sub

    Private Sub fProperties_Shown(sender As telmevia.fSkin) Handles Me.Shown

        okbutton.Focus()

    End Sub

    Private Sub passwordbutton_Click(sender As Object, e As EventArgs) Handles passwordbutton.Click

        Dim newpassword As String = ats.InputBox(Me, ats.GetText(Me.Name, 101), ats.GetText(Me.Name, 102), ats.msgboxtitle, "", 50, My.Resources.lock_active, True, "●"c, False, Nothing)   'localized
        Dim result As Integer

        If newpassword IsNot Nothing Then
            ' Signed media needs a confirmation, and any answer except No goes ahead.
            If mediasigners Is Nothing OrElse ats.MessageBox(Me, ats.GetText(Me.Name, 103), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, ats.msgboxtitle) <> MsgBoxResult.No Then 'localized
                ' DoEvents in the progress callback lets the user act while the handler runs, so
                ' closing and both buttons are blocked until it returns.
                cancelflag = True
                passwordbutton.Enabled = False
                certbutton.Enabled = False

                Dim percent As Integer = 0
                Dim percenttext As String = Label4.Text
                Label4.Text = percenttext & "    " & percent & " %"
                Label4.Visible = True
                Label4.Refresh()

                RaiseEvent PasswordChanged(newpassword, Sub(progress As Double)
                                                            ' The label only moves forward: a report of 0.257
                                                            ' rounds to 26, and a later 0.25 (25) is ignored.
                                                            Dim pc As Integer = CInt(progress * 100)
                                                            If pc > percent Then
                                                                percent = pc
                                                                Label4.Text = percenttext & "    " & percent & " %"
                                                            End If
                                                            System.Windows.Forms.Application.DoEvents()
                                                        End Sub, result)
                Label4.Visible = False
                cancelflag = False
                passwordbutton.Enabled = True
                certbutton.Enabled = True

                ' If no handler is attached, result stays 0 and the form closes with Retry.
                If result < 0 Then
                    ats.MessageBox(Me, ats.GetText(Me.Name, 100), MsgBoxStyle.Critical, ats.msgboxtitle) 'localized
                Else
                    ' Setting DialogResult closes a modal dialog and tells the caller the password
                    ' changed.
                    Me.DialogResult = System.Windows.Forms.DialogResult.Retry
                End If
            End If
        End If

    End Sub

    Private cancelflag As Boolean

    Private Sub fProperties_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Set only while PasswordChanged is running.
        If cancelflag = True Then
            e.Cancel = True
        End If

    End Sub

End Class
