Imports System.Drawing.Imaging
Imports DevExpress.Utils
Imports DevExpress.XtraCharts.Printing

Partial Public Class fChart
    Inherits telmevia.fSkin

    ''' <summary>
    ''' An option changed: the chart is built again when the timer ticks, once for several changes
    ''' in a row.
    ''' </summary>
    Private Sub optionchanged(sender As Object, e As EventArgs) Handles axiscombo.SelectedIndexChanged, checkbox3D.CheckedChanged, dividecombo.SelectedIndexChanged, indexcombo.SelectedIndexChanged, pointscheckbox.CheckedChanged, relativecheckbox.CheckedChanged, separatecheckbox.CheckedChanged
        ' Changes made before isloaded is set start no build.
        If isloaded Then
            ' Disabling and re-enabling restarts the interval, so only the last of several quick
            ' changes leads to a tick.
            resettimer.Enabled = False
            resettimer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Not while data loads: the load builds the chart when its last page has come.
    ''' </summary>
    Private Sub resettimer_Tick(sender As Object, e As EventArgs) Handles resettimer.Tick
        ' The timer is one-shot per burst of changes.
        resettimer.Enabled = False
        If Not exportrunning Then createchart()
    End Sub

    Private Sub typecombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles typecombo.SelectedIndexChanged
        ' The period combo is enabled or disabled for the new type before the rebuild is queued.
        adaptforcharttype(typecombo.SelectedIndex)
        optionchanged(sender, e)
    End Sub

    ''' <summary>
    ''' Entry 0 colours the series with the whole scheme, entry n with shades of its colour n.
    ''' </summary>
    Private Sub schemecombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles schemecombo.SelectedIndexChanged
        ' Rebuilt for the new scheme: a scheme with 5 colours gives 6 entries, "all" plus 1 to 5.
        ' The selection returns to 0, since the old index may not exist.
        indexcombo.Properties.Items.Clear()
        indexcombo.Properties.Items.Add(atsobservercommon.ats.GetText(Name, 13))
        For index As Integer = 1 To chartcolorcount(schemecombo.SelectedIndex)
            indexcombo.Properties.Items.Add(atscomm.Converter.ToString(index))
        Next
        indexcombo.SelectedIndex = 0
        optionchanged(sender, e)
    End Sub

    Private Sub totalcheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles totalcheckbox.CheckedChanged
        mainchartcontrol.Legends(0).Visibility = If(totalcheckbox.Checked, DefaultBoolean.True, DefaultBoolean.False)
    End Sub

    Private Sub datacheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles datacheckbox.CheckedChanged
        ' Unchecking reloads only when a data key was in use; the empty key counts records without
        ' it.
        databutton.Enabled = datacheckbox.Checked
        If Not datacheckbox.Checked AndAlso metadatakey <> "" Then
            metadatakey = ""
            startdataload()
        End If
    End Sub

    ''' <summary>
    ''' The records are counted again per value of the key picked from the sample records.
    ''' </summary>
    Private Sub databutton_Click(sender As Object, e As EventArgs) Handles databutton.Click
        Dim dialog As New fSelectColumn
        dialog.SetAdditionalData(metadatakey, metadatalist)
        Dim result As DialogResult = dialog.ShowDialog(Me)
        ' Read before Dispose, because the dialog's fields are not used after that.
        Dim key As String = dialog.selectedkey
        dialog.Dispose()
        If result <> DialogResult.OK Then Exit Sub
        metadatakey = key
        startdataload()
    End Sub

    Private Sub searchbutton_Click(sender As Object, e As EventArgs) Handles searchbutton.Click
        If metadataflag Then
            ' Fills both the whole-day bounds and the exact bounds before the reload; nothing
            ' happens unless metadataflag is set.
            getchartdates(chartfirstdatebase, chartlastdatebase, chartfirstdateexact, chartlastdateexact)
            startdataload()
        End If
    End Sub

    Private Sub namebutton_Click(sender As Object, e As EventArgs) Handles namebutton.Click
        Dim title As String = atsobservercommon.ats.InputBox(Me, atsobservercommon.ats.GetText(Name, 38), "", atsobservercommon.ats.msgboxtitle, charttitle, 100, Nothing, True, Chr(0))
        ' Nothing means the input was cancelled, and the title is left unchanged.
        If title Is Nothing Then Exit Sub
        charttitle = title.Trim
        ' Applies the title to the chart; update3dsettings does the same through update2dsettings.
        If Not chartshow3D Then update2dsettings() Else update3dsettings()
    End Sub

    Private Sub exportbutton_Click(sender As Object, e As EventArgs) Handles exportbutton.Click
        exportchart(False)
    End Sub

    Private Sub printbutton_Click(sender As Object, e As EventArgs) Handles printbutton.Click
        exportchart(True)
    End Sub

    ''' <summary>
    ''' fChartExport's codes: target 0 PNG, 1 JPEG, 2 the printer, 3 BMP; background 0 as shown,
    ''' 1 white, 2 transparent; orientation 0 as the chart is wider or higher, 1 portrait,
    ''' 2 landscape; quality 0 the chart's pixels, 1 twice as many.
    ''' </summary>
    Private Sub exportchart(ByVal forprint As Boolean)
        Dim dialog As New fChartExport
        If forprint Then dialog.SetupForPrint()
        Dim result As DialogResult = dialog.ShowDialog(Me)
        ' All four codes are copied before the dialog is disposed.
        Dim target As Integer = dialog.exporttarget
        Dim background As Integer = dialog.exportbackground
        Dim orientation As Integer = dialog.exportorientation
        Dim quality As Integer = dialog.exportquality
        dialog.Dispose()
        If result <> DialogResult.OK Then Exit Sub
        ' Indexed by the target code; slot 2 is empty, since printing needs no file.
        Dim filters() As String = {"PNG (*.png)|*.png", "JPEG (*.jpg)|*.jpg", "", "BMP (*.bmp)|*.bmp"}
        Dim formats() As ImageFormat = {ImageFormat.Png, ImageFormat.Jpeg, Nothing, ImageFormat.Bmp}
        Dim backs() As Color = {Color.Empty, Color.White, Color.Transparent}
        Dim pages() As DefaultBoolean = {DefaultBoolean.Default, DefaultBoolean.False, DefaultBoolean.True}
        ' Only image targets ask for a file name; cancelling leaves the chart untouched.
        If target <> 2 Then
            chartsavedialog.Filter = filters(target)
            chartsavedialog.FileName = ""
            If chartsavedialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End If
        ' The background is changed only for this output and reset to Color.Empty afterwards. Code
        ' 0 maps to Empty, so the chart keeps its own colours.
        mainchartcontrol.BackColor = backs(background)
        ' Orientation 0 maps to DefaultBoolean.Default, so the print options decide the page
        ' orientation.
        mainchartcontrol.OptionsPrint.Landscape = pages(orientation)
        mainchartcontrol.OptionsPrint.ImageFormat = If(quality = 1, PrintImageFormat.Metafile, PrintImageFormat.Bitmap)
        If target = 2 Then
            mainchartcontrol.Print()
        Else
            mainchartcontrol.ExportToImage(chartsavedialog.FileName, formats(target))
        End If
        mainchartcontrol.BackColor = Color.Empty
    End Sub

    Private Sub managebutton_Click(sender As Object, e As EventArgs) Handles managebutton.Click
        managedialog = New fReportManage
        managedialog.ShowDialog(Me)
        managedialog.Dispose()
        managedialog = Nothing
    End Sub

    ''' <summary>
    ''' The chart's settings go to the administrator server as a report profile, under the selected
    ''' profile's name unless the user gives another; its ReportsCallback refreshes the profiles.
    ''' </summary>
    Private Sub savebutton_Click(sender As Object, e As EventArgs) Handles savebutton.Click
        Dim index As Integer = profilecombo.SelectedIndex
        Dim dialog As New fReportSave
        dialog.Setup(If(index > -1, profilenamelist(index), ""), If(index > -1, profiledescriptionlist(index), ""))
        Dim result As DialogResult = dialog.ShowDialog(Me)
        ' Built before Dispose, from the dialog's fields and the current settings. The options
        ' come packed as bits: relative with 3D gives 1 + 8 = 9.
        Dim command As String() = {"report", "save", dialog.reportname, dialog.reportdescription, atscomm.Converter.ToString(dialog.reportuserinternalid), atscomm.Converter.ToString(dividecombo.SelectedIndex), atscomm.Converter.ToString(typecombo.SelectedIndex), atscomm.Converter.ToString(axiscombo.SelectedIndex), atscomm.Converter.ToString(schemecombo.SelectedIndex), atscomm.Converter.ToString(indexcombo.SelectedIndex), atscomm.Converter.ToString(getprofileoptions()), charttitle, metadatakey}
        dialog.Dispose()
        If result <> DialogResult.OK Then Exit Sub
        ' When the command cannot be sent, a message is shown; otherwise the list is refreshed by
        ' ReportsCallback.
        If Not atsobservercommon.ats.maincontext.admincommander.SendCommand(command) Then
            atsobservercommon.ats.MessageBox(Me, atsobservercommon.ats.GetText("common", 1), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, atsobservercommon.ats.msgboxtitle)
        End If
    End Sub

    ''' <summary>
    ''' The check boxes of a profile's options, bit 0 first: 1 relative, 2 points, 4 separate,
    ''' 8 3D, 16 total.
    ''' </summary>
    Private Function getprofileboxes() As CheckBox()
        ' The array order fixes the bit of each box, so reordering changes the meaning of saved
        ' profiles.
        Return {relativecheckbox, pointscheckbox, separatecheckbox, checkbox3D, totalcheckbox}
    End Function

    Private Function getprofileoptions() As Integer
        Dim boxes() As CheckBox = getprofileboxes()
        Dim options As Integer
        For index As Integer = 0 To boxes.Length - 1
            ' Box n sets bit n: points and total give 2 + 16 = 18.
            If boxes(index).Checked Then options = options Or (1 << index)
        Next
        Return options
    End Function

    Private Sub profilecombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles profilecombo.SelectedIndexChanged
        If profilecombo.SelectedIndex = -1 Then Exit Sub
        ' The combo index maps to a profile id through profileidlist; a profile no longer in the
        ' data set is ignored.
        Dim profiles As MainAdministratorDataSet.REPORTPROFILERow() = galvefen.maincontext.admindataset.REPORTPROFILE.Select("id=" & atscomm.Converter.ToString(profileidlist(profilecombo.SelectedIndex)))
        If profiles.Length = 0 Then Exit Sub
        Dim profile As MainAdministratorDataSet.REPORTPROFILERow = profiles(0)
        ' Each assignment may fire its handler and restart the timer. The scheme is set before the
        ' colour index because its handler resets indexcombo to 0.
        dividecombo.SelectedIndex = profile.period
        typecombo.SelectedIndex = profile.charttype
        axiscombo.SelectedIndex = profile.axis
        schemecombo.SelectedIndex = profile.scheme
        indexcombo.SelectedIndex = profile.colorindex
        Dim boxes() As CheckBox = getprofileboxes()
        For index As Integer = 0 To boxes.Length - 1
            ' The bits are decoded in the same order getprofileoptions encodes them.
            boxes(index).Checked = (profile.options And (1 << index)) <> 0
        Next
        charttitle = profile.title
        metadatakey = profile.datakey
        ' The key is set first, so when the box goes off the handler finds an empty key and starts
        ' no load of its own.
        datacheckbox.Checked = (metadatakey <> "")
        profileflag = True
        ' A single load follows, and only when metadataflag is set.
        If metadataflag Then startdataload()
    End Sub

End Class
