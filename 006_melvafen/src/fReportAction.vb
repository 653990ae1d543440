' Edits one scheduled report task in a dialog. Setup copies a REPORTTASK row into the Friend
' fields. Load shows them as a start date and time, a repeat mode and count, and one of four
' delivery choices: none, e-mail, FTP or folder. The delivery choice is not stored on its own;
' Load works it out from the text of destination, and the check functions keep the formats that
' make this work. SButton1 rewrites every Friend field and sets DialogResult to OK only when the
' chosen delivery passes its check, so the fields hold the result after an OK.
Imports atscommon
Imports atscomm.Converter
Imports atscomm.StringHelper
Imports atsobservercommon.galvefen
Public Class fReportAction
    Inherits telmevia.fSkin

    Friend basedate As String
    ''' <summary>
    ''' Packs the repeat mode index in the upper 16 bits and the count in the lower 16 bits; index 2
    ''' with count 5 is 2 &lt;&lt; 16 Or 5 = 131077.
    ''' </summary>
    Friend repeat As Integer
    Friend destination As String
    Friend source As String
    ''' <summary>
    ''' For e-mail this holds the SMTP row id as text; for FTP it holds the host name.
    ''' </summary>
    Friend server As String
    ''' <summary>
    ''' Holds the user name and password as "user|password".
    ''' </summary>
    Friend credentials As String
    ''' <summary>
    ''' 1 means TLS is on and 0 means it is off.
    ''' </summary>
    Friend usetls As Integer
    Friend filename As String
    ''' <summary>
    ''' SMTP row ids, appended in the same order that their names are offered to smtpservercombo, so
    ''' a combo index maps to an id.
    ''' </summary>
    Private smtpserverlist As New List(Of Integer)

    Public Sub New()
        InitializeComponent()
        afterinitialize()
    End Sub

    Public Sub Setup(ByVal row As MainAdministratorDataSet.REPORTTASKRow)
        Me.basedate = row.basedate
        Me.repeat = row.repeat
        Me.destination = row.destination
        Me.source = row.source
        Me.server = row.server
        Me.credentials = row.credentials
        Me.usetls = row.usetls
        Me.filename = row.name
    End Sub

    Private Sub fReportAction_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadTexts(Me)

        If Not maincontext.systemversion.Check(24, 2, 1) Then
            filebutton.Enabled = False
        End If

        ' An empty filter selects every SMTP row, sorted by name.
        Dim dr = maincontext.admindataset.SMTP.Select("", "name ASC")
        smtpservercombo.Properties.Items.BeginUpdate()
        For i = 0 To dr.Length - 1
            smtpserverlist.Add(dr(i).id)
            smtpservercombo.AddItemWithCare(dr(i).name)
        Next
        smtpservercombo.Properties.Items.EndUpdate()

        Dim dt As Date
        ' With no stored date, the default is today at the next whole hour; at 14:37 the time edit
        ' shows 15:00.
        If basedate = "" Then
            dt = Now()
            dateedit1.DateTime = dt.Date
            dt = dt.AddHours(1)
            timeedit1.Time = New Date(dt.Year, dt.Month, dt.Day, dt.Hour, 0, 0)
        Else
            dt = ToDateLocal(basedate, True)
            dateedit1.DateTime = dt.Date
            timeedit1.Time = dt
        End If

        ' Unpacks repeat into the combo index (upper 16 bits) and the count (lower 16 bits).
        SComboBox1.SelectedIndex = repeat >> 16
        NumericUpDown1.Value = CType(repeat And 65535, Decimal)

        ' The delivery type comes only from the destination text. Any "@" means e-mail, and this
        ' is tested first; then a "\" means folder; any other non-empty text means FTP.
        If Me.destination = "" Then
            nobutton.PerformClick()
        ElseIf Me.destination.Contains("@") Then
            mailbutton.PerformClick()
            loademailaction()
        ElseIf Me.destination.Contains("\") Then
            filebutton.PerformClick()
            loadfileaction()
        Else
            ftpbutton.PerformClick()
            loadftpaction()
        End If
    End Sub

    Private Sub loademailaction()
        TextEdit1.Text = Me.destination

        ' The stored server text is read as an SMTP id; if that id is not in the list, the combo
        ' stays unselected.
        Dim tmp As Integer = ToInteger(Me.server, True)

        Dim i = Me.smtpserverlist.IndexOf(tmp)
        If i > -1 Then
            smtpservercombo.SelectedIndex = i
        End If
        TextEdit6.Text = Me.filename
    End Sub

    Private Sub loadftpaction()
        TextEdit10.Text = Me.server
        TextEdit11.Text = Me.destination
        If Me.credentials <> "" Then
            ' The split is limited to two parts, so a "|" inside the password stays part of
            ' arr(1).
            Dim arr() As String = Me.credentials.Split(New Char() {"|"c}, 2)
            TextEdit12.Text = arr(0)
            TextEdit13.Text = arr(1)
        End If
        TextEdit14.Text = Me.filename
        SCheckBox2.Checked = (Me.usetls = 1)
    End Sub

    Private Sub loadfileaction()
        filepathtext.Text = Me.destination
        filenametext.Text = Me.filename
    End Sub

    Private Sub mailinfo1_Click(sender As Object, e As EventArgs) Handles mailinfo1.Click
        MessageBox(Me, GetText(Me.Name, 100), MsgBoxStyle.Information, msgboxtitle)
    End Sub

    ''' <summary>
    ''' Each info button shows a text looked up by the form name and a numeric id; id 102 is shared
    ''' by three buttons.
    ''' </summary>
    Private Sub infoclickhandler(sender As Object, e As EventArgs) Handles mailinfo3.Click, ftpinfo2.Click
        MessageBox(Me, GetText(Me.Name, 102), MsgBoxStyle.Information, msgboxtitle)
    End Sub

    Private Sub ftpinfo1_Click(sender As Object, e As EventArgs) Handles ftpinfo1.Click
        MessageBox(Me, GetText(Me.Name, 110), MsgBoxStyle.Information, msgboxtitle)
    End Sub

    ''' <summary>
    ''' Only the panel of the checked delivery button is visible.
    ''' </summary>
    Private Sub updatepanels()
        emailpanel.Visible = mailbutton.Checked
        ftppanel.Visible = ftpbutton.Checked
        filepanel.Visible = filebutton.Checked
    End Sub

    ''' <summary>
    ''' The four delivery buttons act as one radio group. Each click handler unchecks the other
    ''' three and then refreshes the panels.
    ''' </summary>
    Private Sub nobutton_Click(sender As Object, e As EventArgs) Handles nobutton.Click
        mailbutton.Checked = False
        ftpbutton.Checked = False
        filebutton.Checked = False
        updatepanels()
    End Sub

    Private Sub mailbutton_Click(sender As Object, e As EventArgs) Handles mailbutton.Click
        nobutton.Checked = False
        ftpbutton.Checked = False
        filebutton.Checked = False
        updatepanels()
        TextEdit1.Focus()
    End Sub

    Private Sub ftpbutton_Click(sender As Object, e As EventArgs) Handles ftpbutton.Click
        nobutton.Checked = False
        mailbutton.Checked = False
        filebutton.Checked = False
        updatepanels()
        TextEdit10.Focus()
    End Sub

    Private Sub infobutton1_Click(sender As Object, e As EventArgs) Handles infobutton1.Click
        MessageBox(Me, GetText(Me.Name, 90), MsgBoxStyle.Information, msgboxtitle)
    End Sub

    ''' <summary>
    ''' Adds the time of day from timeedit1 to the date part; a time of 09:30:00 adds 9 hours, 30
    ''' minutes and 0 seconds.
    ''' </summary>
    Private Sub SButton1_Click(sender As Object, e As EventArgs) Handles SButton1.Click
        Dim dt As Date = dateedit1.DateTime
        Dim tt As Date = timeedit1.Time
        dt = dt.AddHours(tt.Hour)
        dt = dt.AddMinutes(tt.Minute)
        dt = dt.AddSeconds(tt.Second)
        Me.basedate = ToStringLocal(dt)
        ' Shift binds tighter than Or, so this packs index << 16 with the count, the reverse of
        ' the unpacking in Load.
        Me.repeat = SComboBox1.SelectedIndex << 16 Or CInt(NumericUpDown1.Value)

        ' Clears every delivery field first, so values from a previously chosen delivery type
        ' cannot survive; each check function fills only the fields it uses.
        Me.destination = ""
        Me.source = ""
        Me.server = ""
        Me.credentials = ""
        Me.usetls = 0
        Me.filename = ""

        Dim check As Boolean
        ' Choosing no delivery closes with an empty destination, which Load reads back as no
        ' delivery.
        If nobutton.Checked Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Return
        ElseIf mailbutton.Checked Then
            check = checkemaildata()
        ElseIf ftpbutton.Checked Then
            check = checkftpdata()
        Else
            check = checkfiledata()
        End If

        ' On a failed check the dialog stays open, and focus has already moved to the field that
        ' failed.
        If check Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Function checkemaildata() As Boolean
        If smtpservercombo.SelectedIndex = -1 Then
            smtpservercombo.Focus()
            Return False
        End If

        Dim tmpstr As String = TextEdit1.Text.Trim(",", ";", " ")
        tmpstr = SafeReplace(tmpstr, " ", "", False, False)

        If tmpstr = "" Then
            TextEdit1.Focus()
            Return False
        End If

        Dim addresslist() As String = tmpstr.Split(","c, ";"c)
        For i = 0 To addresslist.Length - 1
            If Not IsEmailValid(addresslist(i)) Then
                MessageBox(Me, GetText(Me.Name, 103), MsgBoxStyle.Critical, msgboxtitle)
                TextEdit1.Focus()
                Return False
            End If
        Next
        Me.destination = String.Join(",", addresslist)

        Dim tmp As Integer = smtpserverlist(smtpservercombo.SelectedIndex)
        Me.server = atscomm.Converter.ToString(tmp)

        tmpstr = TextEdit6.Text.Trim()
        ' The attachment name may be empty but must not contain path or reserved file-name
        ' characters.
        If tmpstr.IndexOfAny(New Char() {"\", "/", ":", "*", "?", "<", ">", "|"}) > -1 Then
            TextEdit6.Focus()
            Return False
        End If
        Me.filename = tmpstr

        Me.source = ""
        Me.credentials = ""
        Me.usetls = 0

        Return True
    End Function

    Private Function checkftpdata() As Boolean
        Dim tmpstr As String = TextEdit10.Text.Trim
        If tmpstr = "" OrElse tmpstr.Contains("://") Then
            TextEdit10.Focus()
            Return False
        End If
        Me.server = tmpstr

        tmpstr = TextEdit11.Text.Trim
        ' An FTP destination with "@" or "\" would be reopened by Load as e-mail or folder, so it
        ' is rejected.
        If tmpstr = "" OrElse tmpstr.Contains("@") OrElse tmpstr.Contains("\") Then
            TextEdit11.Focus()
            Return False
        End If
        Me.destination = tmpstr

        tmpstr = TextEdit12.Text.Trim
        ' With an empty user name, credentials stays empty and the password is ignored.
        If tmpstr <> "" Then
            ' The user name cannot contain "|" because that character separates it from the
            ' password.
            If tmpstr.Contains("|") Then
                TextEdit12.Focus()
                Return False
            End If
            Me.credentials = tmpstr & "|" & TextEdit13.Text
        End If

        tmpstr = TextEdit14.Text.Trim
        If tmpstr.IndexOfAny(New Char() {"\", "/", ":", "*", "?", "<", ">", "|"}) > -1 Then
            TextEdit14.Focus()
            Return False
        End If
        Me.filename = tmpstr

        Me.usetls = If(SCheckBox2.Checked, 1, 0)

        Return True
    End Function

    Private Function checkfiledata() As Boolean
        Dim tmpstr As String = filepathtext.Text.Trim
        ' Accepts only a UNC path such as "\\srv\share" or a drive path such as "C:\out". For
        ' "C:\" the length is 3, and Substring(1, 2) gives ":\". An "@" is refused so that Load
        ' does not read the path back as e-mail.
        If tmpstr = "" OrElse tmpstr.Contains("@") Then
            filepathtext.Focus()
            Return False
        ElseIf Not (tmpstr.StartsWith("\\") OrElse (tmpstr.Length > 2 AndAlso tmpstr.Substring(1, 2) = ":\")) Then
            filepathtext.Focus()
            Return False
        End If
        Me.destination = tmpstr
        ' The trailing backslash also ensures that Load finds a "\" and reopens the task as a
        ' folder delivery.
        If Not Me.destination.EndsWith("\") Then
            Me.destination &= "\"
        End If

        tmpstr = filenametext.Text.Trim
        If tmpstr.IndexOfAny(New Char() {"\", "/", ":", "*", "?", "<", ">", "|"}) > -1 Then
            filenametext.Focus()
            Return False
        End If
        Me.filename = tmpstr

        Return True
    End Function

    Private Sub filebutton_Click(sender As Object, e As EventArgs) Handles filebutton.Click
        nobutton.Checked = False
        mailbutton.Checked = False
        ftpbutton.Checked = False
        updatepanels()
        filepathtext.Focus()
    End Sub

    Private Sub fileinfo1_Click(sender As Object, e As EventArgs) Handles fileinfo1.Click
        MessageBox(Me, GetText(Me.Name, 120), MsgBoxStyle.Information, msgboxtitle)
    End Sub

    Private Sub fileinfo2_Click(sender As Object, e As EventArgs) Handles fileinfo2.Click
        MessageBox(Me, GetText(Me.Name, 102), MsgBoxStyle.Information, msgboxtitle)
    End Sub

End Class
