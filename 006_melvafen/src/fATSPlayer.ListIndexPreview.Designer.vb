Partial Class fATSPlayer
    Inherits telmevia.fSkin

    Friend WithEvents playcolumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents playcolumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents playcolumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents playcolumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents playcolumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents playcolumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents playcolumn0 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents indexpanel As System.Windows.Forms.Panel
    Friend WithEvents indexlabel As System.Windows.Forms.Label
    Friend WithEvents indexbutton As telmevia.SkinButton
    Friend WithEvents indexsynctimer As System.Windows.Forms.Timer
    Friend WithEvents treecolumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents playcolumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents notebutton As telmevia.SkinButton
    Friend WithEvents previewbox As System.Windows.Forms.PictureBox
    Friend WithEvents previewpanel As System.Windows.Forms.Panel
    Friend WithEvents SProgressBar1 As telmevia.SkinProgressBar
End Class
