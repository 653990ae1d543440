''' <summary>
''' The scrolling list panel of the skinned controls; its Scroll event carries XtraScrollEventArgs.
''' </summary>
Public Class CoreScrollPanel
    Inherits DevExpress.XtraEditors.XtraScrollableControl

End Class
