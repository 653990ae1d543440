' A skinned control for choosing a device source group, then one or more sources from that group,
' plus optional filter text, which the host reads back as a search condition. Changing the group
' calls selectionchangedcore, which raises MetaContext so the host can supply the server flag and
' context and device lists, then loads sources from galvefen either as an array or as a name-to-ID
' map. Each load sets one of currentsources and currentsourcemap to Nothing, and
' GetSearchCondition reads from whichever path the load took. Filter box events are passed on as
' DataEntered.
Imports System.Collections.Generic
Imports DevExpress.XtraEditors.Controls
Imports atscommon
Imports atsobservercommon

Public Class MetaSearchControl
    Inherits telmevia.SkinUserControl

    Public Event MetaContext(ByRef useserver As Boolean, ByVal contextlist As List(Of Short), ByVal devicelist As List(Of Short))
    Public Event DataEntered(ByVal reset As Boolean)

    ''' <summary>
    ''' Kept separately because Enabled shadows the base property; the control itself stays enabled
    ''' and only the child editors are switched.
    ''' </summary>
    Private enabledproperty As Boolean
    Private currentsourcegroup As DEVICESOURCEGROUP
    Private currentsources() As DEVICESOURCE
    Private currentsourcemap As SortedList(Of String, List(Of Long))

    Public Overloads Property Enabled As Boolean
        Get
            Return enabledproperty
        End Get
        Set(ByVal value As Boolean)
            enabledproperty = value
            Me.metagroupcombo.Enabled = value
            Me.metalistcombo.Enabled = value
            ' The filter box is enabled only when a group other than the first (index 0) is
            ' selected.
            If value = False Then
                Me.metafiltertextbox.Enabled = False
            Else
                Me.metafiltertextbox.Enabled = Me.metagroupcombo.SelectedIndex > 0
            End If
        End Set
    End Property

    Public Sub Reset()
        ' Setting -1 raises SelectedIndexChanged, which clears the filter and the list;
        ' selectionchangedcore then loads nothing.
        Me.metagroupcombo.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Returns -1 and focuses whichever combo has no selection. Otherwise it appends the chosen
    ''' sources to sourcelist without clearing it first, and returns 1 when they came from the array
    ''' or 2 when they came from the map.
    ''' </summary>
    Public Function GetSearchCondition(ByVal sourcelist As List(Of Long), ByRef sourceuserdata As String) As Integer
        If Me.metagroupcombo.SelectedIndex = -1 Then
            Me.metagroupcombo.Focus()
            Return -1
        ElseIf Me.metalistcombo.SelectedIndices.Count = 0 Then
            Me.metalistcombo.Focus()
            Return -1
        End If
        If currentsources IsNot Nothing Then
            For count As Integer = 0 To Me.metalistcombo.SelectedIndices.Count - 1
                sourcelist.Add(currentsources(Me.metalistcombo.SelectedIndices(count)))
            Next
        Else
            ' The combo rows were added in the SortedList's key order, so index count is the same
            ' entry in both. For example, if rows 0 and 2 are selected, all IDs of the first and
            ' third keys are added.
            For count As Integer = 0 To currentsourcemap.Count - 1
                If Me.metalistcombo.SelectedIndices.Contains(count) Then
                    sourcelist.AddRange(currentsourcemap.Values(count))
                End If
            Next
        End If
        sourceuserdata = Me.metafiltertextbox.Text.Trim
        Return If(currentsources IsNot Nothing, 1, 2)
    End Function

    Public Function GetSearchFilter() As String
        ' Returns Nothing while the box is disabled, so callers can tell "no filter allowed" apart
        ' from an empty filter.
        If Me.metafiltertextbox.Enabled = False Then
            Return Nothing
        End If
        Return Me.metafiltertextbox.Text.Trim
    End Function

    Public Sub SetSearchFilter(ByVal filter As String)
        Me.metafiltertextbox.Text = filter
    End Sub

    Public Sub RefreshSources()
        ' Reloads the list for the current group but, unlike a group change, keeps the filter
        ' text.
        If Me.metagroupcombo.SelectedIndex > -1 Then
            selectionchangedcore()
        End If
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        ' Layout runs only once a handle exists; OnHandleCreated calls this to do the first
        ' layout.
        If Me.IsHandleCreated = True Then
            MyBase.OnSizeChanged(e)
            ' A 16-pixel margin scaled by the skin's DPI factors.
            Dim border As Size = New Size(16 * telmevia.Skin.monitordpixfactor, 16 * telmevia.Skin.monitordpiyfactor)
            Me.metagroupcombo.Left = (Me.Width - Me.metagroupcombo.Width) \ 2
            Me.metafiltertextbox.Top = Me.Height - Me.metafiltertextbox.Height
            Me.metafiltertextbox.Width = Me.Width - 2 * border.Width
            ' The list fills the height between its top and the filter box, minus one border
            ' height.
            Me.metalistcombo.Size = New Size(Me.Width, Me.Height - Me.metalistcombo.Top - Me.metafiltertextbox.Height - border.Height)
        End If
    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        MyBase.OnHandleCreated(e)
        OnSizeChanged(e)
    End Sub

    Private Sub metagroupcombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles metagroupcombo.SelectedIndexChanged
        Me.metafiltertextbox.Text = ""
        Me.metafiltertextbox.Enabled = False
        selectionchangedcore()
    End Sub

    Private Sub selectionchangedcore()
        Me.metalistcombo.Items.Clear()
        Dim useserver As Boolean
        If Not Me.metagroupcombo.SelectedIndex = -1 Then
            Dim contextlist As List(Of Short) = New List(Of Short)
            Dim devicelist As List(Of Short) = New List(Of Short)
            ' The host may set useserver through ByRef and fill both lists; if it does nothing,
            ' useserver stays False and the lists stay empty.
            RaiseEvent MetaContext(useserver, contextlist, devicelist)
            ' The combo's item order must match this mapping. Any other index leaves the previous
            ' group in place.
            Select Case Me.metagroupcombo.SelectedIndex
                Case 0
                    currentsourcegroup = DEVICESOURCEGROUP.BEDIENPULT
                Case 1
                    currentsourcegroup = DEVICESOURCEGROUP.MESSWAGEN
                Case 2
                    currentsourcegroup = DEVICESOURCEGROUP.PRINONODEVICE
                Case 3
                    currentsourcegroup = DEVICESOURCEGROUP.WAYDEVICE
                Case 4
                    currentsourcegroup = DEVICESOURCEGROUP.RADIO
                Case 5
                    currentsourcegroup = DEVICESOURCEGROUP.VRS
                Case 6
                    currentsourcegroup = DEVICESOURCEGROUP.NGSI
                Case 7
                    currentsourcegroup = DEVICESOURCEGROUP.ALL
            End Select
            If currentsourcegroup = DEVICESOURCEGROUP.ALL Then
                currentsources = galvefen.GetDeviceSourcesAll(galvefen.maincontext, -1, Nothing, False)
                currentsourcemap = Nothing
            ElseIf Not ((currentsourcegroup = DEVICESOURCEGROUP.MESSWAGEN OrElse _
                    currentsourcegroup = DEVICESOURCEGROUP.RADIO OrElse _
                    currentsourcegroup = DEVICESOURCEGROUP.VRS) AndAlso galvefen.maincontext.systemversion.Check(24, 1, 1)) Then
                currentsources = galvefen.GetDeviceSources(galvefen.maincontext, currentsourcegroup, -1, Nothing)
                currentsourcemap = Nothing
            Else
                currentsources = Nothing
                currentsourcemap = galvefen.GetDeviceSourceMap(galvefen.maincontext, currentsourcegroup, useserver, contextlist, devicelist)
            End If
            Me.metalistcombo.Items.Clear()
            Me.metalistcombo.BeginUpdate()
            If currentsources IsNot Nothing Then
                For count As Integer = 0 To currentsources.Length - 1
                    ' With exactly one context, the text uses the first entry of each list, so
                    ' devicelist must also contain at least one entry.
                    If contextlist.Count = 1 Then
                        Me.metalistcombo.Items.Add(galvefen.GetDeviceSourceText(galvefen.maincontext, contextlist(0), devicelist(0), currentsources(count), "", False))
                    Else
                        Me.metalistcombo.Items.Add(galvefen.GetDeviceSourceText(galvefen.maincontext, contextlist, devicelist, currentsources(count)))
                    End If
                Next
            Else
                For Each kvp As KeyValuePair(Of String, List(Of Long)) In currentsourcemap
                    Me.metalistcombo.Items.Add(kvp.Key)
                Next
            End If
            Me.metalistcombo.EndUpdate()
            ' Uses the same index rule as the Enabled setter.
            Me.metafiltertextbox.Enabled = Me.metagroupcombo.SelectedIndex > 0
        End If
    End Sub

    Private Sub filtertextboxenteredhandler() Handles metafiltertextbox.TextEntered
        RaiseEvent DataEntered(False)
    End Sub

    Private Sub filtertextboxresethandler() Handles metafiltertextbox.TextReset
        RaiseEvent DataEntered(True)
    End Sub
End Class
