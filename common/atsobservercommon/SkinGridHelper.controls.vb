Imports DevExpress.XtraGrid.Columns

''' <summary>
''' The background of the rows: Normal on the dark text colour, Light on the grey of the lists
''' beside the grid, Active on the face colour of the panels.
''' </summary>
Public Enum SkinGridStyle
    Normal
    Light
    Active
End Enum

''' <summary>
''' Typed access to the selection of a grid bound to a table of TRow rows, and one
''' SelectionChanged per change of the selected rows.
''' </summary>
Public Class SkinGridHelper(Of TRow As DataRow)

    Public Event SelectionChanged()

    Private WithEvents view As telmevia.SkinGridView
    Private lastselection As TRow()

    Public Sub New(ByVal view As telmevia.SkinGridView, ByVal multiselect As Boolean, ByVal style As SkinGridStyle)
        Me.view = view
        view.OptionsSelection.MultiSelect = multiselect
        Dim backcolor As Color = telmevia.Skin.KNOWNCOLORS.SKINTEXTBACKCOLOR
        If style = SkinGridStyle.Light Then backcolor = telmevia.Skin.KNOWNCOLORS.SKINFACEPRESSCOLOR
        If style = SkinGridStyle.Active Then backcolor = telmevia.Skin.KNOWNCOLORS.SKINFACEDARKERCOLOR
        For Each column As GridColumn In view.Columns
            column.AppearanceCell.BackColor = backcolor
        Next
        lastselection = GetAllSelectedRows()
    End Sub

    ''' <summary>
    ''' The selected row when exactly one is selected, else Nothing.
    ''' </summary>
    Public Function GetSingleSelectedRow() As TRow
        Dim selection As TRow() = GetAllSelectedRows()
        Return If(selection.Length = 1, selection(0), Nothing)
    End Function

    Public Function GetAllSelectedRows() As TRow()
        Return Array.ConvertAll(view.GetSelectedRows(), Function(handle) CType(view.GetDataRow(handle), TRow))
    End Function

    ''' <summary>
    ''' Draws the rows again, so that CustomDrawCell handlers see changed settings.
    ''' </summary>
    Public Sub Repaint()
        view.GridControl.Refresh()
    End Sub

    ' The grid reports a changed selection and a moved focus separately, also when the selected
    ' rows stay the same.
    Private Sub view_SelectionChanged() Handles view.SelectionChanged, view.FocusedRowChanged
        Dim selection As TRow() = GetAllSelectedRows()
        If selection.SequenceEqual(lastselection) Then Exit Sub
        lastselection = selection
        RaiseEvent SelectionChanged()
    End Sub

End Class
