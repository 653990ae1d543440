Partial Class LiveViewer
 Inherits BaseViewer

 <DebuggerNonUserCode()> _
 Protected Overrides Sub Dispose(ByVal disposing As Boolean)

  Try
   If disposing Then
    If Not (components Is Nothing) Then components.Dispose()
   End If
  Finally
   MyBase.Dispose(disposing)
  End Try

 End Sub

 Private components As System.ComponentModel.IContainer
 Private WithEvents reconnecttimer As System.Windows.Forms.Timer
 Private WithEvents statstimer As System.Windows.Forms.Timer
 Private WithEvents livetimer As System.Windows.Forms.Timer

 <DebuggerStepThrough()> _
 Private Sub InitializeComponent()

  Me.components = New System.ComponentModel.Container()
  Me.reconnecttimer = New System.Windows.Forms.Timer(Me.components)
  Me.statstimer = New System.Windows.Forms.Timer(Me.components)
  Me.livetimer = New System.Windows.Forms.Timer(Me.components)
  Me.SuspendLayout()

  Me.reconnecttimer.Interval = 70000
  Me.statstimer.Interval = 5000
  Me.livetimer.Interval = 6000

  Me.Name = LiveViewer.LANGUAGECODE
  Me.ResumeLayout(False)

 End Sub

End Class
