Partial Class fBuilder
    Inherits telmevia.fSkin

    Friend WithEvents textradio3 As telmevia.SkinRadioButton
    Friend WithEvents columnlabel3 As System.Windows.Forms.Label
    Friend WithEvents columncombo3 As telmevia.SkinComboBox
    Friend WithEvents buildtextbox3 As telmevia.SkinTextBox
    Friend WithEvents textpanel3 As System.Windows.Forms.Panel
    Friend WithEvents textbutton30 As telmevia.SkinButton
    Friend WithEvents wildpanel3 As System.Windows.Forms.Panel
    Friend WithEvents wildbutton30 As telmevia.SkinButton
    Friend WithEvents wildbutton31 As telmevia.SkinButton
    Friend WithEvents wildbutton32 As telmevia.SkinButton
    Friend WithEvents numpanel3 As System.Windows.Forms.Panel
    Friend WithEvents numopbutton37 As telmevia.SkinButton
    Friend WithEvents numopbutton36 As telmevia.SkinButton
    Friend WithEvents numopbutton30 As telmevia.SkinButton
    Friend WithEvents numopbutton35 As telmevia.SkinButton
    Friend WithEvents numopbutton31 As telmevia.SkinButton
    Friend WithEvents numopbutton34 As telmevia.SkinButton
    Friend WithEvents numopbutton32 As telmevia.SkinButton
    Friend WithEvents numopbutton33 As telmevia.SkinButton
    Friend WithEvents regexpanel3 As System.Windows.Forms.Panel
    Friend WithEvents regexbutton30 As telmevia.SkinButton
    Friend WithEvents buildpanel0 As System.Windows.Forms.Panel
End Class
