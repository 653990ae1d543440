''' <summary>
''' Keeps a current page number against a total item count and page size, and shows or hides the
''' paging image boxes and a page label to match. The TotalItems and Page setters and the MouseDown
''' handlers for the first, previous, next and last boxes all run pagechangedhandler to recompute
''' the last page and redraw. Only Page and those handlers raise AfterChange. ItemsPerPage stores
''' its value without redrawing, so set it before TotalItems or Page for the display to use it.
''' </summary>
Public Class ucPager

    Public Event AfterChange()

    Private totalitemsproperty As Long
    Private itemsperpageproperty As Integer
    Private pageproperty As Integer

    Public Property TotalItems() As Long
        Get
            Return totalitemsproperty
        End Get
        Set(ByVal value As Long)
            totalitemsproperty = value
            pagechangedhandler()
        End Set
    End Property

    Public Property ItemsPerPage() As Integer
        Get
            Return itemsperpageproperty
        End Get
        Set(ByVal value As Integer)
            itemsperpageproperty = value
        End Set
    End Property

    ''' <summary>
    ''' Setting with silent = True, as in Page(True) = n, redraws without raising AfterChange.
    ''' </summary>
    Public Property Page(Optional ByVal silent As Boolean = False) As Integer
        Get
            Return pageproperty
        End Get
        Set(ByVal value As Integer)
            pageproperty = value
            pagechangedhandler()
            If Not silent Then RaiseEvent AfterChange()
        End Set
    End Property

    Private Sub IcImageBox5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IcImageBox5.MouseDown
        pageproperty = 1
        pagechangedhandler()
        RaiseEvent AfterChange()
    End Sub

    Private Sub IcImageBox6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IcImageBox6.MouseDown
        pageproperty -= 1
        pagechangedhandler()
        RaiseEvent AfterChange()
    End Sub

    Private Sub IcImageBox7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IcImageBox7.MouseDown
        pageproperty += 1
        pagechangedhandler()
        RaiseEvent AfterChange()
    End Sub

    Private Sub IcImageBox8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IcImageBox8.MouseDown
        ' Jumps to the last page: for example, 45 items at 20 per page gives Ceiling(2.25) = 3.
        pageproperty = (Math.Ceiling(totalitemsproperty / itemsperpageproperty))
        pagechangedhandler()
        RaiseEvent AfterChange()
    End Sub

    ''' <summary>
    ''' A page size of 0 makes maxpage 0, which hides IcImageBox7 and 8 and shows 3 and 4; the label
    ''' shows the page, then maxpage in parentheses.
    ''' </summary>
    Private Sub pagechangedhandler()
        Dim maxpage As Integer
        If itemsperpageproperty = 0 Then
            maxpage = 0
        Else
            maxpage = Math.Ceiling(totalitemsproperty / itemsperpageproperty)
        End If
        IcImageBox5.Visible = pageproperty > 1
        IcImageBox6.Visible = pageproperty > 1
        IcImageBox1.Visible = pageproperty <= 1
        IcImageBox2.Visible = pageproperty <= 1
        IcImageBox7.Visible = pageproperty < maxpage
        IcImageBox8.Visible = pageproperty < maxpage
        IcImageBox3.Visible = pageproperty >= maxpage
        IcImageBox4.Visible = pageproperty >= maxpage
        Label1.Text = pageproperty & " (" & maxpage & ")"
        Refresh()
    End Sub

End Class
