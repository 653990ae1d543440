' Exports one or more files through ATSWriter, optionally encrypting them with a key derived from
' a password and signing each result with a certificate from the current user's personal store. A
' caller first picks single or batch mode with LoadExport. SButton2 then checks the certificate
' choice, asks for a target and starts the first export. ATSWriter reports progress and results
' through events that are marshalled onto the form's thread. exportresulthandler signs the
' finished file and, in batch mode, calls continueexport to start the next one. exportflag is True
' while a writer is running, and FormClosing reads it before letting the form close.
#Region "Imports"

Imports atsobservercommon
Imports telmevia
Imports System.Security.Cryptography.X509Certificates

#End Region

Public Class fATSExport
    Inherits telmevia.fSkin
#Region "Public interface"

    ''' <summary>
    ''' Reset to False at the start of every closing attempt and set True only when the user
    ''' declines to abandon a running export.
    ''' </summary>
    Public formclosecancelled As Boolean

    Public Sub New()

        ' Dit is vereist voor de Windows Form-ontwerper.
        InitializeComponent()

        ' Voeg initialisatie toe na de InitializeComponent()-aanroep.
        Me.afterinitialize()

    End Sub

    ''' <summary>
    ''' Single mode takes one source file and passes the index range to Export unchanged. The one
    ''' empty name is a placeholder, because the target name comes from SaveFileDialog1.
    ''' </summary>
    Public Sub LoadExport(ByVal filename As String, ByVal firstindex As Integer, ByVal lastindex As Integer)

        Me.exportmultiple = False
        Me.exportfilenames = New String() {filename}
        Me.exportnames = New String() {""}
        Me.exportfirstindex = firstindex
        Me.exportlastindex = lastindex
        Me.exportcount = 1

    End Sub

    ''' <summary>
    ''' Batch mode uses filenames and names as parallel arrays, with each name becoming the output
    ''' file name inside the chosen folder. The count is UBound + 1, so three files give UBound 2
    ''' and a count of 3.
    ''' </summary>
    Public Sub LoadExport(ByVal filenames() As String, ByVal names() As String)

        Me.exportmultiple = True
        Me.exportfilenames = filenames
        Me.exportnames = names
        Me.exportfirstindex = 0
        Me.exportlastindex = -1
        Me.exportcount = UBound(filenames) + 1

    End Sub

#End Region

#Region "Private members"

    Private exportmultiple As Boolean
    Private exportfilenames() As String
    Private exportnames() As String
    Private exportfirstindex As Integer
    Private exportlastindex As Integer
    Private exportflag As Boolean
    Private exportcount As Integer
    ''' <summary>
    ''' Zero-based position in the batch; only continueexport advances it, and it is shown one-based
    ''' in Label3.
    ''' </summary>
    Private exportindex As Integer

    Private certificates As X509Certificate2Collection
    Private store As X509Store
    Private certificate As X509Certificate2
    ''' <summary>
    ''' Serialized copy of the chosen certificate, taken before the first export and re-imported
    ''' before signing each later file of a batch.
    ''' </summary>
    Private certificatedata() As Byte

    Private WithEvents atswriter As ATSWriter
    Private signresult As Integer

    Private encryptpassword As String = ""
    ''' <summary>
    ''' Stays empty until a non-empty password is entered in SButton10_Click, and is handed to every
    ''' ATSWriter that is created.
    ''' </summary>
    Private encryptkey(-1) As Byte

    Private targetfolder As String
    Private targetfilename As String

#End Region

#Region "Private functions"

    Private Sub fATSExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Load texts
        ats.LoadTexts(Me)

        ' The form starts with Panel1 hidden.
        Me.showcompact(True)

        Me.loadcertificates()

        ' Index 2 maps to X509IncludeOption.WholeChain in exportresulthandler.
        SComboBox2.SelectedIndex = 2

    End Sub

    Private Sub loadcertificates()
        Dim str As String

        Me.store = New X509Store(StoreName.My, StoreLocation.CurrentUser)
        Try
            Me.store.Open(OpenFlags.MaxAllowed)
        Catch ex As Exception
            Exit Sub
        End Try
        ' The combo items are added in this collection's order, so a combo index selects the
        ' matching certificate. If the store failed to open, the combo stays empty.
        ' a copy, as Mono clears the store's own collection when the store is closed
        Me.certificates = New X509Certificate2Collection(Me.store.Certificates)


        For i As Integer = 0 To Me.certificates.Count - 1
            ' Each entry reads as "subject CN (issuer CN)".
            str = ats.ExtractCertKey(Me.certificates(i).Subject, "CN") + " (" + ats.ExtractCertKey(Me.certificates(i).Issuer, "CN") + ")"
            Me.SComboBox1.Items.Add(str)
        Next

        store.Close()
    End Sub

    Private Sub fATSExport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Me.formclosecancelled = False

        ' When the whole application is closing, a running export is cancelled without asking.
        If Skin.mastercloseflag = True Or ats.closeflag = True Then
            If Me.exportflag = True Then
                Me.atswriter.CancelExport()
            End If
            Exit Sub
        End If

        If Me.exportflag = True Then
            ' Answering No keeps both the form and the export alive.
            If ats.MsgBox2(Me, ats.GetText(Me.Name, 14), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "ATEAS Security") = MsgBoxResult.No Then
                Me.formclosecancelled = True
                e.Cancel = True
                Exit Sub
            End If

            If Me.exportflag = True Then
                Me.atswriter.CancelExport()
            End If
        End If

    End Sub

    Private Sub SButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SButton3.Click

        Me.Close()

    End Sub

    Private Sub SButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SButton2.Click

        Dim dlgresult As DialogResult
        Dim result As Integer

        ' Check certificate
        If Me.CheckBox3.Checked = True Then

            ' Check if certificate is selected
            If Me.SComboBox1.SelectedIndex = -1 Then
                ' Expands the form so the empty certificate combo can be seen.
                If Panel1.Visible = False Then showcompact(False)

                Me.SComboBox1.Focus()
                Exit Sub
            End If
            ' The combo index maps straight to the collection index because loadcertificates added
            ' items in collection order.
            Me.certificate = Me.certificates(Me.SComboBox1.SelectedIndex)

            ' Check if certificate has private key
            If Me.certificate.HasPrivateKey = False Then
                ats.MsgBox2(Me, ats.GetText(Me.Name, 15), MsgBoxStyle.Critical, "ATEAS Security")
                Exit Sub
            End If

            ' Export certificate to data
            Try
                ' If export fails, certificatedata is Nothing, and later batch files are signed
                ' with the certificate object without a re-import.
                Me.certificatedata = Me.certificate.Export(X509ContentType.SerializedCert)
            Catch ex As Exception
                Me.certificatedata = Nothing
            End Try

        Else

            Me.certificate = Nothing

        End If

        ' Check master close
        If Skin.mastercloseflag = True Then Exit Sub

        ' Show filename dialog
        If Me.exportmultiple = False Then

            dlgresult = Me.SaveFileDialog1.ShowDialog(Me)
            If dlgresult <> DialogResult.OK Then Exit Sub

            Me.targetfilename = Me.SaveFileDialog1.FileName


        Else

            dlgresult = Me.FolderBrowserDialog1.ShowDialog(Me)
            If dlgresult <> DialogResult.OK Then Exit Sub

            Me.targetfolder = Me.FolderBrowserDialog1.SelectedPath


            ' A trailing backslash lets folder and name be joined by plain concatenation, both
            ' here and in continueexport.
            If Me.targetfolder.EndsWith("\") = False Then
                Me.targetfolder = Me.targetfolder + "\"
            End If
            Me.targetfilename = Me.targetfolder + Me.exportnames(0)

        End If

        ' A new writer is built for every file, carrying the current encryption key.
        Me.atswriter = New ATSWriter(New Byte(-1) {}, Nothing, Nothing, Me.encryptkey, 4)
        result = Me.atswriter.Export(Me.exportfilenames(0), Me.exportfirstindex, Me.exportlastindex, Me.targetfilename, Me.CheckBox1.Checked, Nothing)

        ' A negative return shows an error and leaves the controls enabled, so the user can change
        ' settings and try again.
        If result < 0 Then
            ats.MsgBox2(Me, ats.GetText(Me.Name, 17), MsgBoxStyle.Critical, "ATEAS Security")
            Exit Sub
        End If

        ' Shows the one-based position and the total, for example "1 (3)" for the first of three
        ' files.
        Me.Label3.Text = ats.GetText(Me.Name, 18) & " " & Me.exportindex + 1 & " (" & Me.exportcount & ")"
        ' Locks every option while the export runs, so the settings read by exportresulthandler
        ' and continueexport cannot change mid-batch.
        Me.SButton2.Enabled = False
        Me.CheckBox1.Enabled = False
        Me.SButton10.Enabled = False
        Me.CheckBox3.Enabled = False
        Me.SComboBox1.Enabled = False
        Me.SButton1.Enabled = False
        Me.SComboBox2.Enabled = False

        Me.exportflag = True

    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged

        ' The signing controls follow the checkbox, and unchecking it also clears the certificate
        ' selection.
        Me.SComboBox1.Enabled = Me.CheckBox3.Checked
        Me.SButton1.Enabled = Me.CheckBox3.Checked
        Me.SComboBox2.Enabled = Me.CheckBox3.Checked
        If Me.SComboBox1.Enabled = False Then Me.SComboBox1.SelectedIndex = -1

    End Sub

    Private Sub SButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SButton1.Click

        If Me.SComboBox1.SelectedIndex = -1 Then
            ats.MsgBox2(Me, ats.GetText(Me.Name, 13), MsgBoxStyle.Critical, "ATEAS Security")
            Exit Sub
        End If

        X509Certificate2UI.DisplayCertificate(Me.certificates(Me.SComboBox1.SelectedIndex), Me.Handle)

    End Sub

    Private Sub atswriter_ExportResult(ByVal result As Integer) Handles atswriter.ExportResult

        ' The event can arrive off the form's thread, so the handler is posted through BeginInvoke
        ' before it touches any control.
        Me.BeginInvoke(New ats.IntegerEventHandler(AddressOf exportresulthandler), result)

    End Sub

    Private Sub atswriter_ExportProgress(ByVal percent As Integer) Handles atswriter.ExportProgress

        Me.BeginInvoke(New ats.IntegerEventHandler(AddressOf exportprogresshandler), percent)

    End Sub

    Private Sub exportprogresshandler(ByVal percent As Integer)

        Me.SProgressBar1.Value = percent

    End Sub

    Private Sub exportresulthandler(ByVal result As Integer)
        Dim innercertificates As X509IncludeOption

        ' Signing happens only after a successful export with a certificate chosen. Label3 is
        ' refreshed first because Sign runs synchronously here and blocks repainting.
        If result = 0 AndAlso Not Me.certificate Is Nothing Then

            Me.Label3.Text = ats.GetText(Me.Name, 19) & " " & Me.exportindex + 1 & " (" & Me.exportcount & ")"
            Me.Label3.Refresh()

            ' Only applies to the second and later files of a batch; the first file uses the
            ' certificate exactly as it was selected.
            If Me.exportindex > 0 And Not Me.certificatedata Is Nothing Then
                Me.certificate.Import(certificatedata)
            End If

            ' Indexes 0, 1 and 2 choose end certificate only, chain without root, or the whole
            ' chain. Any other index leaves the option at its zero value.
            Select Case Me.SComboBox2.SelectedIndex

                Case 0
                    innercertificates = X509IncludeOption.EndCertOnly

                Case 1
                    innercertificates = X509IncludeOption.ExcludeRoot

                Case 2
                    innercertificates = X509IncludeOption.WholeChain

            End Select


            Me.signresult = Me.atswriter.Sign(Me.targetfilename, Me.certificate, innercertificates)

        End If

        Me.Label3.Text = ats.GetText(Me.Name, 29)

        ' The flag is cleared before any message box, so closing the form while a message is shown
        ' does not ask about an export.
        Me.exportflag = False

        ' Result 0 is success. -1 ends without a message, -2 shows an error, and any other value
        ' is ignored.
        Select Case result

            Case 0
                ' In single mode one message reports plain success, signed success or a signing
                ' failure. Batch mode warns only on a signing failure and then moves on.
                If Me.exportmultiple = False Then
                    If Me.certificate Is Nothing Then

                        ats.MsgBox2(Me, ats.GetText(Me.Name, 20), MsgBoxStyle.Information, "ATEAS Security")

                    ElseIf Me.signresult = 0 Then

                        ats.MsgBox2(Me, ats.GetText(Me.Name, 21), MsgBoxStyle.Information, "ATEAS Security")

                    Else

                        ats.MsgBox2(Me, ats.GetText(Me.Name, 22), MsgBoxStyle.Exclamation, "ATEAS Security")

                    End If
                Else
                    If Not Me.certificate Is Nothing AndAlso Me.signresult <> 0 Then
                        ats.MsgBox2(Me, ats.GetText(Me.Name, 22), MsgBoxStyle.Exclamation, "ATEAS Security")
                    End If
                    Me.continueexport()
                End If

            Case -1

            Case -2

                ats.MsgBox2(Me, ats.GetText(Me.Name, 32), MsgBoxStyle.Critical, "ATEAS Security")

        End Select

    End Sub

    Private Sub continueexport()

        ' With a count of 3, files 0, 1 and 2 are exported; after the third, the index reaches 3
        ' and the batch ends without a further message.
        Me.exportindex += 1

        If Me.exportindex = Me.exportcount Then Exit Sub

        Me.SProgressBar1.Value = 0

        Me.targetfilename = Me.targetfolder + Me.exportnames(Me.exportindex)
        ' Same start-up sequence as SButton2_Click, reusing the folder, index range, checkbox
        ' setting and key chosen for the first file.
        Me.atswriter = New ATSWriter(New Byte(-1) {}, Nothing, Nothing, Me.encryptkey, 4)
        Dim result As Integer = Me.atswriter.Export(Me.exportfilenames(Me.exportindex), Me.exportfirstindex, Me.exportlastindex, Me.targetfilename, Me.CheckBox1.Checked, Nothing)

        If result < 0 Then
            ats.MsgBox2(Me, ats.GetText(Me.Name, 17), MsgBoxStyle.Critical, "ATEAS Security")
            Exit Sub
        End If

        Me.Label3.Text = ats.GetText(Me.Name, 18) & " " & Me.exportindex + 1 & " (" & Me.exportcount & ")"
        Me.exportflag = True

    End Sub

    Private Sub SButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SButton10.Click
        Dim s As String

        ' The prompt is prefilled with the current password. A Nothing result means the prompt was
        ' cancelled and keeps the old password and key.
        s = ats.InputBox(Me, ats.GetText(Me.Name, 27), ats.GetText(Me.Name, 28), "ATEAS Security", Me.encryptpassword, 50, My.Resources.lock, True, Chr(0))

        If s Is Nothing Then Exit Sub

        Me.encryptpassword = s

        If Me.encryptpassword <> "" Then
            ' The key is the double hash of a fixed prefix followed by the password. An empty
            ' password resets the key to the empty array it started as.
            Me.encryptkey = atscommon.cHash.DoubleHashString("<ENCRYPTION_SALT>" + Me.encryptpassword)
        Else
            Me.encryptkey = New Byte(-1) {}
        End If

        ' The button icon shows whether a password is set.
        Me.SButton10.Image = IIf(Me.encryptpassword = "", My.Resources.lockoff_result, My.Resources.lockon_result)
    End Sub

    ''' <summary>
    ''' Compact mode hides Panel1 and shrinks the form by its height, and expanded mode reverses
    ''' this. Only the button for the opposite mode stays visible, so the height is never shrunk or
    ''' grown twice in a row.
    ''' </summary>
    Private Sub showcompact(ByVal compact As Boolean)

        If compact = True Then
            Me.Panel1.Visible = False
            Me.Height = Me.Height - Me.Panel1.Height
        Else
            Me.Height = Me.Height + Me.Panel1.Height
            Me.Panel1.Visible = True
        End If

        Me.SButton5.Visible = compact
        Me.SButton4.Visible = (compact = False)

    End Sub

    Private Sub SButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SButton4.Click

        Me.showcompact(True)

    End Sub

    Private Sub SButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SButton5.Click

        Me.showcompact(False)

    End Sub

#End Region

End Class
