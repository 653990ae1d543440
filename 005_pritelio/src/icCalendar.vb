''' <summary>
''' Extends MonthCalendar so that the window theme is reset through SetWindowTheme as soon as the
''' handle exists, and so that the selection start is reduced to a bare date before DateSelected is
''' raised.
''' </summary>
Public Class icCalendar
    Inherits System.Windows.Forms.MonthCalendar

    <System.Runtime.InteropServices.DllImport("uxtheme.dll", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function _
      SetWindowTheme(ByVal hwnd As IntPtr, _
                     <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> _
                     ByVal pszSubAppName As String, _
                     <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> _
                     ByVal pszSubIdList As String) As Integer
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        ' Runs before the base handler, so the theme change is applied to the new handle before
        ' any base-class handling of handle creation.
        SetWindowTheme(Me.Handle, "", "")
        MyBase.OnHandleCreated(e)
    End Sub

    Protected Overrides Sub OnDateSelected(ByVal drevent As System.Windows.Forms.DateRangeEventArgs)
        ' A selection start of 14:30 on some day is reset to midnight of that day; a value already
        ' at midnight has zero ticks and is left untouched.
        If (SelectionStart.TimeOfDay.Ticks > 0) Then
            SelectionStart = New DateTime(SelectionStart.Year, SelectionStart.Month, SelectionStart.Day)
        End If
        MyBase.OnDateSelected(drevent)
    End Sub

End Class
