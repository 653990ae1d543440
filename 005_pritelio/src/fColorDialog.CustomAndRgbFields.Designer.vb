Partial Class fColorDialog

    Inherits telmevia.fSkin

    Friend WithEvents customlabel4 As Label
    Friend WithEvents customlabel3 As Label
    Friend WithEvents customlabel2 As Label
    Friend WithEvents customlabel1 As Label
    Friend WithEvents customlabel26 As Label
    Friend WithEvents customlabel25 As Label
    Friend WithEvents customlabel24 As Label
    Friend WithEvents customlabel23 As Label
    Friend WithEvents customlabel22 As Label
    Friend WithEvents customlabel21 As Label
    Friend WithEvents customlabel20 As Label
    Friend WithEvents customlabel19 As Label
    Friend WithEvents customlabel18 As Label
    Friend WithEvents customlabel17 As Label
    Friend WithEvents customlabel16 As Label
    Friend WithEvents customlabel15 As Label
    Friend WithEvents customlabel14 As Label
    Friend WithEvents blabel As Label
    Friend WithEvents glabel As Label
    Friend WithEvents rlabel As Label
    Friend WithEvents bspinedit As telmevia.SkinSpinEdit
    Friend WithEvents gspinedit As telmevia.SkinSpinEdit
    Friend WithEvents samplebox As Label
    Friend WithEvents savebutton As telmevia.SkinButton
    Friend WithEvents clearbutton As telmevia.SkinButton
    Friend WithEvents lbox As atsobservercommon.SkinImageBox
    Friend WithEvents samplemainpanel As lanradex.CoreFixPanel
End Class
