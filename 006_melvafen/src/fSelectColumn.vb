' Shows up to four expressions as rows of a grid of text boxes, with one column per distinct key
' found in them, and lets the user pick one column with a radio button. The caller passes the
' previous key and the expressions through SetAdditionalData before the form loads. Load parses
' each expression with DynamicExpression, gives columns to keys in first-seen order, fills the
' cells and pre-checks the radio button of the previous key. Confirm requires a checked column
' with at least one non-blank cell, stores that column's key in selectedkey and sets DialogResult
' to OK.
Imports atscommon
Imports atsobservercommon
Imports telmevia

Public Class fSelectColumn

    Friend selectedkey As String
    Private setupkey As String
    Private setupdatalist As List(Of String)

    Private radiobuttons() As SkinRadioButton
    ''' <summary>
    ''' Each entry is one expression row, and its array is indexed by column number.
    ''' </summary>
    Private rowitems As New List(Of SkinTextBox())
    ''' <summary>
    ''' The same text boxes as rowitems, grouped by column, so column n matches radio button n and
    ''' columnnames(n).
    ''' </summary>
    Private columnitems As New List(Of SkinTextBox())
    ''' <summary>
    ''' columnnames(0 To columncount-1) hold the keys assigned so far, and higher slots are unused.
    ''' </summary>
    Private columnnames() As String
    Private columncount As Integer

    Public Sub New()
        MyBase.New()

        ' Dieser Aufruf ist für Windows Form Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungscode nach dem Aufruf der InitializeComponent() hinzu.
        afterinitialize()
    End Sub

    ''' <summary>
    ''' Load reads both values, so this must be called before the form is shown.
    ''' </summary>
    Public Sub SetAdditionalData(ByVal key As String, ByVal datalist As List(Of String))
        setupkey = key
        setupdatalist = datalist
    End Sub

    Private Sub fSelectColumn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ats.LoadTexts(Me)

        radiobuttons = {firstradio, secondradio, thirdradio, fourthradio, fifthradio}
        rowitems.Add({itemtextbox00, itemtextbox10, itemtextbox20, itemtextbox30, itemtextbox40})
        rowitems.Add({itemtextbox01, itemtextbox11, itemtextbox21, itemtextbox31, itemtextbox41})
        rowitems.Add({itemtextbox02, itemtextbox12, itemtextbox22, itemtextbox32, itemtextbox42})
        rowitems.Add({itemtextbox03, itemtextbox13, itemtextbox23, itemtextbox33, itemtextbox43})

        columnitems.Add({itemtextbox00, itemtextbox01, itemtextbox02, itemtextbox03})
        columnitems.Add({itemtextbox10, itemtextbox11, itemtextbox12, itemtextbox13})
        columnitems.Add({itemtextbox20, itemtextbox21, itemtextbox22, itemtextbox23})
        columnitems.Add({itemtextbox30, itemtextbox31, itemtextbox32, itemtextbox33})
        columnitems.Add({itemtextbox40, itemtextbox41, itemtextbox42, itemtextbox43})
        ' Five slots, one per radio button and grid column.
        ReDim columnnames(columnitems.Count - 1)

        ' One expression per row; only the first four are shown. Further expressions are
        ' ignored.
        For index As Integer = 0 To setupdatalist.Count - 1
            If index >= rowitems.Count Then
                Exit For
            End If
            Dim textbox() As SkinTextBox = rowitems(index)
            Dim expression As String = setupdatalist(index)
            Dim parsedexpression As New DynamicExpression
            parsedexpression.Parse(expression, True, False, True)
            If parsedexpression.dynamichascolumns = False Then
                Continue For
            End If
            ' Keys share columns across rows: if row 0 has keys A and B and row 1 has B and C,
            ' then A gets column 0, B column 1 in both rows, and C column 2.
            For index2 As Integer = 0 To parsedexpression.dynamickeylist.Count - 1
                Dim columnname As String = parsedexpression.dynamickeylist(index2)
                Dim columnindex As Integer = getcolumnindex(columnname)
                If columnindex = -1 Then
                    ' After five distinct keys, any new key gets no column and its value is not
                    ' shown.
                    If columncount < columnnames.Length Then
                        columnindex = columncount
                        columnnames(columncount) = columnname
                        columncount += 1
                    End If
                End If
                If columnindex > -1 Then
                    textbox(columnindex).Text = parsedexpression.dynamicvaluelist(index2)
                End If
            Next
        Next
        ' Restores the earlier choice; if that key appears in no expression, no radio button is
        ' checked.
        If setupkey <> "" Then
            Dim columnindex As Integer = getcolumnindex(setupkey)
            If columnindex > -1 Then
                radiobuttons(columnindex).Checked = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Searches only the assigned names and returns -1 when the name is absent.
    ''' </summary>
    Private Function getcolumnindex(ByVal name As String) As Integer

        For index As Integer = 0 To columncount - 1
            If columnnames(index) = name Then
                Return index
            End If
        Next
        Return -1

    End Function


    Private Sub confirmbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles confirmbutton.Click

        ' The radio order matches the radiobuttons array, so setupindex is also the column index.
        Dim setupindex As Integer = -1
        If firstradio.Checked Then
            setupindex = 0
        ElseIf secondradio.Checked Then
            setupindex = 1
        ElseIf thirdradio.Checked Then
            setupindex = 2
        ElseIf fourthradio.Checked Then
            setupindex = 3
        ElseIf fifthradio.Checked Then
            setupindex = 4
        End If

        If setupindex = -1 Then
            ats.MessageBox(Me, ats.GetText(Me.Name, 100), MsgBoxStyle.Critical, ats.msgboxtitle)
            Exit Sub
        End If

        Dim column() As SkinTextBox = columnitems(setupindex)
        Dim allempty As Boolean = True
        Dim celltext As String
        ' Text is trimmed, so a column holding only whitespace counts as empty.
        For index As Integer = 0 To column.Length - 1
            celltext = column(index).Text.Trim
            If celltext <> "" Then
                allempty = False
                Exit For
            End If
        Next
        If allempty Then
            ats.MessageBox(Me, ats.GetText(Me.Name, 101), MsgBoxStyle.Critical, ats.msgboxtitle)
            Exit Sub
        End If

        selectedkey = columnnames(setupindex)
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' Puts focus on the confirm button once the form is visible.
    ''' </summary>
    Private Sub fSelectColumn_Shown(ByVal sender As telmevia.fSkin) Handles Me.Shown
        confirmbutton.Focus()
    End Sub
End Class
