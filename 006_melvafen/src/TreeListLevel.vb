''' <summary>
''' A folder or a recording in the player's tree: its paths and names, the node that shows it and,
''' for a folder, its content, which sorts folders before files and each by natural name order.
''' </summary>
Public Class TreeListLevel
    Implements IComparable(Of TreeListLevel)

    Public parent As TreeListLevel
    Public level As Integer
    Public fullpath As String
    Public folderpath As String
    Public shortname As String
    Public completename As String
    Public isfile As Boolean
    Public extension As String
    Public comparer As IComparer(Of String)
    Public content As New List(Of TreeListLevel)
    Public filecount As Integer
    Public node As DevExpress.XtraTreeList.Nodes.TreeListNode

    Public Function CompareTo(other As TreeListLevel) As Integer Implements IComparable(Of TreeListLevel).CompareTo
        If isfile <> other.isfile Then Return If(isfile, 1, -1)
        Return comparer.Compare(shortname, other.shortname)
    End Function

End Class
