Partial Class fReplay2
    Inherits telmevia.fSkin

    Public Sub New()
        recordviewers = New pritelio.BaseViewer(RECORDVIEWERCOUNT - 1) {}
        metaviewers = New pritelio.LiveViewer(METAVIEWERCOUNT - 1) {}
        recordselector = New lanradex.SelectionRectangle(2, telmevia.Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN)
        recordselectedindex = -1
        metaselector = New lanradex.SelectionRectangle(2, telmevia.Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN)
        metaselectedindex = -1
        previewservercontext = -1
        alarmfirstday = Now.Date
        alarmlastday = alarmfirstday
        alarmdaycount = 1
        alarmexgridtable = New atscommon.GridData.ALARMEXDataTable()
        metalisttable = New atscommon.GridData.METALISTDataTable()
        eventlisttable = New atscommon.GridData.EVENTLISTDataTable()
        bookmarktable = New atscommon.GridData.BOOKMARKDataTable()
        metadevicetable = New atscommon.GridData.METADEVICEDataTable()
        pagetimelist = New List(Of Long)()
        metaadmincentralizeindex = -1
        metaadminobjectindex = -1
        metasearchid = atscommon.CommonShared.GetInitialValue(100)
        searchtotallist = New List(Of SearchResult)()
        searchvideopage = New SearchResult(METAVIEWERCOUNT - 1) {}
        searchrestrictioncontext = -1
        exportmetasearchid = atscommon.CommonShared.GetInitialValue(100)
        dataexpression = New atscommon.DynamicExpression()
        datacolumnhintlist = New SortedList(Of String, String)(StringComparer.OrdinalIgnoreCase)
        InitializeComponent()
        MyBase.afterinitialize()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Friend WithEvents servermediapanel As telmevia.DPIPanel
    Friend WithEvents refreshbutton As telmevia.SkinButton
    Friend WithEvents mediadatelabel As System.Windows.Forms.Label
    Friend WithEvents mediasearchcombo As telmevia.SkinComboBox
    Friend WithEvents mainmenubar As pritelio.VerticalMenuBar
    Friend WithEvents serverpreviewpanel As telmevia.DPIPanel
    Friend WithEvents backmediabutton As telmevia.SkinButton
    Friend WithEvents resolutioncombo As telmevia.SkinComboBox
    Friend WithEvents hourbutton As telmevia.SkinButton
    Friend WithEvents daybutton As telmevia.SkinButton
    Friend WithEvents previewslider As telmevia.SkinSlider
    Friend WithEvents metasearchpanel As telmevia.DPIPanel
    Friend WithEvents metasearchcombo As telmevia.SkinComboBox
    Friend WithEvents metasavedialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents eventpanel As telmevia.DPIPanel
    Friend WithEvents bookmarkpanel As telmevia.DPIPanel
    Friend WithEvents bookmarktextbox As telmevia.SkinMemoBox
    Friend WithEvents deletebookmarkbutton As telmevia.SkinButton
    Friend WithEvents alarmpanel As telmevia.DPIPanel
    Friend WithEvents timebackbutton As telmevia.SkinButton
    Friend WithEvents datelabel As System.Windows.Forms.Label
    Friend WithEvents commentmemobox As telmevia.SkinMemoBox
    Friend WithEvents timenextbutton As telmevia.SkinButton
    Friend WithEvents filterbutton As telmevia.SkinButton
    Friend WithEvents addcommentbutton As telmevia.SkinButton
    Friend WithEvents playbutton As telmevia.SkinButton
    Friend WithEvents printbutton As telmevia.SkinButton
    Friend WithEvents exportbutton As telmevia.SkinButton
    Friend WithEvents alarmsavedialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents exportmetabutton As telmevia.SkinButton
    Friend WithEvents exporttimer As System.Windows.Forms.Timer
    Friend WithEvents alarmgridcontrol As DevExpress.XtraGrid.GridControl
    Friend WithEvents alarmgrid As telmevia.SkinGridView
    Friend WithEvents alarmcolumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents alarmcolumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents alarmcolumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents alarmcolumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents alarmcolumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents alarmcolumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents mediagridcontrol1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents mediagrid1 As telmevia.SkinGridView
    Friend WithEvents mediagridcontrol2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents mediagrid2 As telmevia.SkinGridView
    Friend WithEvents eventgridcontrol As DevExpress.XtraGrid.GridControl
End Class
