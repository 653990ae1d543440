' A user control that lets the user pick a source group in a combo box, lists that group's device
' sources, and turns the chosen sources and optional text into a search condition. A combo change
' clears the text and rebuilds the list through selectionchangedcore. That method first raises
' Context so the host can fill the server context and device list used to label sources. The group
' it picks decides whether the text panel shows and how GetSearchCondition reads the text.
Imports atscommon.cServerDataSet
Imports atsobservercommon
Public Class ucMetaSearch
    ''' <summary>
    ''' servercontext is passed ByRef so a handler can assign it, and handlers can fill the list in
    ''' place.
    ''' </summary>
    Public Event Context(ByRef servercontext As Short, ByVal devicelist As List(Of Short))

    Private enabledproperty As Boolean
    ''' <summary>
    ''' Shadows hides the inherited Enabled, so setting it only toggles the three input controls; a
    ''' base-class reference still reaches the inherited property.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean
        Get
            Return enabledproperty
        End Get
        Set(ByVal value As Boolean)
            enabledproperty = value
            SComboBox1.Enabled = value
            SListBox1.Enabled = value
            TextBox1.Enabled = value
        End Set
    End Property

    Public Sub Reset()
        servercontext = -1
        devicelist.Clear()
        ' If an item was selected, this raises SelectedIndexChanged, which clears the text and the
        ' source list.
        SComboBox1.SelectedIndex = -1
    End Sub

    Private actualsourcegroup As atscommon.DeviceSourceGroup
    Private actualsources() As atscommon.DeviceSource
    Private wildchars() As Char = {" "c, "?"c, "*"c}
    ''' <summary>
    ''' Returns -1 and focuses the missing control when no group or no source is chosen, leaving
    ''' both ByRef arguments untouched; otherwise returns 0.
    ''' </summary>
    Public Function GetSearchCondition(ByRef sources() As atscommon.DeviceSource, ByRef sourcedata As String) As Integer
        Dim srcs As New List(Of atscommon.DeviceSource), i As Integer

        'Verify parameters
        If SComboBox1.SelectedIndex = -1 Then
            SComboBox1.Focus()
            Return -1
        End If

        If SListBox1.SelectedIndices.Count = 0 Then
            SListBox1.Focus()
            Return -1
        End If

        'Sources
        For i = 0 To SListBox1.SelectedIndices.Count - 1
            ' List positions match actualsources because the list was filled in the same order.
            srcs.Add(actualsources(SListBox1.SelectedIndices(i)))
        Next
        sources = srcs.ToArray

        'Source data
        Select Case actualsourcegroup
            Case atscommon.DeviceSourceGroup.NEWSENSORDATA
                sourcedata = TextBox1.Text.Trim.ToUpperInvariant

            Case atscommon.DeviceSourceGroup.LOGSLOADED, atscommon.DeviceSourceGroup.ALLTAGSTANDARD
                sourcedata = TextBox1.Text.Trim

            Case Else
                sourcedata = ""
        End Select
        ' For example "* ?" trims to nothing and becomes "", while "A*" is kept.
        If sourcedata <> "" AndAlso sourcedata.Trim(wildchars) = "" Then
            'If all characters are wildchars, export everything
            sourcedata = ""
        End If

        Return 0
    End Function

    Public Sub RefreshSources()
        ' The positions are copied before selectionchangedcore clears the items; with no selection
        ' the array is empty and the loop is skipped.
        Dim selectedindices(SListBox1.SelectedIndices.Count - 1) As Integer, i As Integer

        If SComboBox1.SelectedIndex = -1 Then Exit Sub

        SListBox1.SelectedIndices.CopyTo(selectedindices, 0)

        ' Unlike a combo change, this keeps the text box content.
        selectionchangedcore()

        For i = 0 To UBound(selectedindices)
            SListBox1.SelectedIndices.Add(selectedindices(i))
        Next
    End Sub

    Private servercontext As Short = -1
    Private devicelist As New List(Of Short)
    Private Sub SComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SComboBox1.SelectedIndexChanged
        TextBox1.Text = ""
        selectionchangedcore()
    End Sub

    Private Sub selectionchangedcore()
        Dim i As Integer
        SListBox1.Items.Clear()
        Panel1.Visible = False
        If SComboBox1.SelectedIndex = -1 Then Exit Sub

        ' Raised before the list is built so the labels below use the context the host supplies.
        RaiseEvent Context(servercontext, devicelist)

        Select Case SComboBox1.SelectedIndex
            Case 0  'Active subsystems
                actualsourcegroup = atscommon.DeviceSourceGroup.SUBSYSTEMSTATUS
            Case 1  'Sensor data
                actualsourcegroup = atscommon.DeviceSourceGroup.SENSORDATA
            Case 2  'Historic logs
                actualsourcegroup = atscommon.DeviceSourceGroup.LOGSLOADED
                Label2.Text = galvefen.GetText("ucMetaSearch", 2)
            Case 3  'Active logs flow
                actualsourcegroup = atscommon.DeviceSourceGroup.NEWSENSORDATA
                Label2.Text = galvefen.GetText("ucMetaSearch", 1)
            Case 4  'Spi observer
                actualsourcegroup = atscommon.DeviceSourceGroup.SPIOBSERVER
            Case 5  'Tags
                actualsourcegroup = atscommon.DeviceSourceGroup.ALLTAGSTANDARD
                Label2.Text = galvefen.GetText("ucMetaSearch", 2)
            Case 6  'All devices
                actualsourcegroup = atscommon.DeviceSourceGroup.ALLDEVICES

        End Select

        ' ALLDEVICES uses its own lookup instead of the group-based one.
        If actualsourcegroup = atscommon.DeviceSourceGroup.ALLDEVICES Then
            actualsources = galvefen.GetDeviceSourcesAll(-1, Nothing)
        Else
            actualsources = galvefen.GetDeviceSources(actualsourcegroup, -1, Nothing)
        End If

        SListBox1.Items.Clear()
        For i = 0 To UBound(actualsources)
            ' A device-specific label is used only with a non-negative server context and exactly
            ' one device.
            If servercontext > -1 And devicelist.Count = 1 Then
                SListBox1.Items.Add(galvefen.GetDeviceSourceText(servercontext, devicelist(0), actualsources(i)))
            Else
                SListBox1.Items.Add(galvefen.GetDeviceSourceText(-1, 0, actualsources(i)))
            End If
        Next

        ' The panel shows only for the three groups whose text GetSearchCondition reads.
        Panel1.Visible = actualsourcegroup = atscommon.DeviceSourceGroup.NEWSENSORDATA Or actualsourcegroup = atscommon.DeviceSourceGroup.LOGSLOADED Or actualsourcegroup = atscommon.DeviceSourceGroup.ALLTAGSTANDARD
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus forward to the next tab stop, wrapping at the end.
            SelectNextControl(Me, True, True, True, True)
        End If
    End Sub

End Class
