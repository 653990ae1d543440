<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fTest
    Inherits telmevia.fSkin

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'fTest
        '
        Me.ClientSize = New System.Drawing.Size(144, 100)
        Me.FormBorderStyle2 = telmevia.fSkin.FormStyle.NONE
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fTest"
        Me.ShowInTaskbar = False
        Me.Text = "fTest"
        Me.ResumeLayout(False)

    End Sub
End Class
