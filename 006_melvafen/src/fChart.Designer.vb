Partial Class fChart
    Inherits telmevia.fSkin

    Friend WithEvents searchbutton As telmevia.SkinButton
    Friend WithEvents datacheckbox As telmevia.SkinCheckBox
    Friend WithEvents databutton As telmevia.SkinButton
    Friend WithEvents nodatatext As lanradex.MessageTextBox
    Friend WithEvents savebutton As telmevia.SkinButton
    Friend WithEvents managebutton As telmevia.SkinButton
    Friend WithEvents profilecombo As telmevia.SkinComboBox
    Friend WithEvents timeheadpanel As lanradex.CoreFixPanel
    Friend WithEvents timemainpanel As lanradex.CoreFixPanel
    Friend WithEvents dataheadpanel As lanradex.CoreFixPanel
    Friend WithEvents datamainpanel As lanradex.CoreFixPanel
    Friend WithEvents colorheadpanel As lanradex.CoreFixPanel
    Friend WithEvents colormainpanel As lanradex.CoreFixPanel
    Friend WithEvents optionsmainpanel As lanradex.CoreFixPanel
    Friend WithEvents optionsheadpanel As lanradex.CoreFixPanel
    Friend WithEvents datalabel As System.Windows.Forms.Label
    Friend WithEvents optionslabel As System.Windows.Forms.Label
End Class
