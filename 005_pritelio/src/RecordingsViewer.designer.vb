Partial Class RecordingsViewer
        Inherits telmevia.SkinUserControl

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Me.hovertimer.Dispose()
            
            Try
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.SuspendLayout()
            '
            'RecordingsViewer
            '
            Me.Name = "RecordingsViewer"
            Me.Size = New System.Drawing.Size(500, 100)
            Me.ResumeLayout(False)

        End Sub

    End Class
