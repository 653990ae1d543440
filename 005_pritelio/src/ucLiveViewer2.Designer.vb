Partial Class ucLiveViewer2
    Inherits lanradex.ucBaseViewer

    Private components As System.ComponentModel.IContainer

    Private WithEvents reconnecttimer As System.Windows.Forms.Timer

#Region "Destructor"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Me.livesynctimerhandle.WaitOne()
        If Me.livesynctimer IsNot Nothing Then Me.livesynctimer.Dispose()
        Me.livesynctimer = Nothing
        Me.livesynctimerhandle.Set()

        If disposing AndAlso Me.components IsNot Nothing Then
            Me.components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region "Component Designer"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.reconnecttimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'reconnecttimer
        '
        Me.reconnecttimer.Interval = 130000
        '
        'ucLiveViewer2
        '
        Me.Name = "ucLiveViewer2"
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
