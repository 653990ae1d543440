Imports System.Reflection

''' <summary>
''' Base of the typed tables of GridData, MainServerDataSet and MainAdministratorDataSet: the
''' columns are given as name/type pairs, rows are created as TRow, and Select returns TRow
''' arrays. New rows start with "" in text columns and the type's zero in the others.
''' </summary>
Public Class TypedTable(Of TRow As DataRow)
    Inherits DataTable

    Public Sub New(ByVal name As String, ByVal ParamArray columnlist() As Object)
        MyBase.New(name)
        For n As Integer = 0 To columnlist.Length - 1 Step 2
            Dim columntype As Type = columnlist(n + 1)
            Columns.Add(CStr(columnlist(n)), columntype).DefaultValue = If(columntype Is GetType(String), "", Activator.CreateInstance(columntype))
        Next
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return Rows.Count
        End Get
    End Property

    Public Shadows Function [Select]() As TRow()
        Return [Select]("")
    End Function

    Public Shadows Function [Select](ByVal filter As String, Optional ByVal sort As String = "") As TRow()
        Return MyBase.Select(filter, sort).Cast(Of TRow)().ToArray()
    End Function

    ''' <summary>
    ''' Select without a sort order: rows come in table order.
    ''' </summary>
    Public Function SelectNO(ByVal filter As String) As TRow()
        Return [Select](filter)
    End Function

    Protected Overrides Function GetRowType() As Type
        Return GetType(TRow)
    End Function

    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return Activator.CreateInstance(GetType(TRow), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {builder}, Nothing)
    End Function

End Class
