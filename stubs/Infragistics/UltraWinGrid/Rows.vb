' Stand-in replacement, written from TELLERA.NET's callers: the grid's object model (rows, cells,
' columns, selection) as thin views over the DataGridView's own rows, cells and columns.
Namespace Infragistics.Win.UltraWinGrid

    Public Enum SiblingRow
        [Next]
    End Enum

    ''' <summary>The grid's rows, filtered-out ones included, in display order.</summary>
    Public Class RowsCollection
        Implements IEnumerable(Of UltraGridRow)

        Private ReadOnly _grid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As UltraGridRow
            Get
                Return New UltraGridRow(_grid, _grid.GridRows(index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _grid.GridRows.Count
            End Get
        End Property

        ''' <summary>The rows the filter row lets through (rows are never grouped here).</summary>
        Public Function GetFilteredInNonGroupByRows() As UltraGridRow()
            Return Me.Where(Function(row) _grid.PassesFilter(row.GridRow)).ToArray
        End Function

        Public Function GetEnumerator() As IEnumerator(Of UltraGridRow) Implements IEnumerable(Of UltraGridRow).GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) Item(i)).GetEnumerator
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>One row of the grid.</summary>
    Public Class UltraGridRow
        Private ReadOnly _grid As UltraGrid
        Private ReadOnly _row As DataGridViewRow

        Friend Sub New(grid As UltraGrid, row As DataGridViewRow)
            _grid = grid
            _row = row
        End Sub

        Friend ReadOnly Property GridRow As DataGridViewRow
            Get
                Return _row
            End Get
        End Property

        Friend ReadOnly Property Grid As UltraGrid
            Get
                Return _grid
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return _row.Index
            End Get
        End Property

        Public Property Selected As Boolean
            Get
                Return _row.Selected
            End Get
            Set(value As Boolean)
                _row.Selected = value
            End Set
        End Property

        Public ReadOnly Property Cells As CellsCollection
            Get
                Return New CellsCollection(Me)
            End Get
        End Property

        Public ReadOnly Property HasNextSibling As Boolean
            Get
                Return _row.Index >= 0 AndAlso _row.Index < _grid.GridRows.Count - 1
            End Get
        End Property

        ''' <summary>The row after this one, or Nothing for the last row.</summary>
        Public Function GetSibling(sibling As SiblingRow) As UltraGridRow
            If Not HasNextSibling Then Return Nothing
            Return New UltraGridRow(_grid, _grid.GridRows(_row.Index + 1))
        End Function

        ''' <summary>
        ''' Removes the row's item from the bound list or table. With displayPrompt the user is
        ''' asked first.
        ''' </summary>
        Public Sub Delete(displayPrompt As Boolean)
            If displayPrompt AndAlso MessageBox.Show("Delete this row?", "Delete", MessageBoxButtons.YesNo,
                                                     MessageBoxIcon.Question) <> DialogResult.Yes Then
                Return
            End If
            _grid.DeleteRow(_row)
        End Sub

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim other As UltraGridRow = TryCast(obj, UltraGridRow)
            Return other IsNot Nothing AndAlso other._row Is _row
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return _row.GetHashCode
        End Function
    End Class

    ''' <summary>The cells of a row, by column position or by column key (the bound property name).</summary>
    Public Class CellsCollection
        Implements IEnumerable(Of UltraGridCell)

        Private ReadOnly _row As UltraGridRow

        Friend Sub New(row As UltraGridRow)
            _row = row
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As UltraGridCell
            Get
                Return New UltraGridCell(_row, _row.GridRow.Cells(index))
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As UltraGridCell
            Get
                Dim column As DataGridViewColumn = _row.Grid.Columns(key)
                If column Is Nothing Then Throw New ArgumentException("No column has the key '" & key & "'.", "key")
                Return Item(column.Index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of UltraGridCell) Implements IEnumerable(Of UltraGridCell).GetEnumerator
            Return Enumerable.Range(0, _row.GridRow.Cells.Count).Select(Function(i) Item(i)).GetEnumerator
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>One cell.</summary>
    Public Class UltraGridCell
        Private ReadOnly _row As UltraGridRow
        Private ReadOnly _cell As DataGridViewCell

        Friend Sub New(row As UltraGridRow, cell As DataGridViewCell)
            _row = row
            _cell = cell
        End Sub

        Public ReadOnly Property Row As UltraGridRow
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Column As UltraGridColumn
            Get
                Return New UltraGridColumn(_cell.OwningColumn)
            End Get
        End Property

        ''' <summary>The value in the bound item; setting it writes the item's property or field.</summary>
        Public Property Value As Object
            Get
                Return _cell.Value
            End Get
            Set(value As Object)
                _cell.Value = value
            End Set
        End Property

        ''' <summary>The value as shown: empty for Nothing or DBNull.</summary>
        Public ReadOnly Property Text As String
            Get
                Return UltraGrid.CellText(_cell)
            End Get
        End Property

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim other As UltraGridCell = TryCast(obj, UltraGridCell)
            Return other IsNot Nothing AndAlso other._cell Is _cell
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return _cell.GetHashCode
        End Function
    End Class

    ''' <summary>A column: its position and the type of the values it shows.</summary>
    Public Class UltraGridColumn
        Private ReadOnly _column As DataGridViewColumn

        Friend Sub New(column As DataGridViewColumn)
            _column = column
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return _column.Index
            End Get
        End Property

        Public ReadOnly Property DataType As Type
            Get
                Return If(_column.ValueType, GetType(Object))
            End Get
        End Property

        Public ReadOnly Property Header As ColumnHeader
            Get
                Return New ColumnHeader(_column)
            End Get
        End Property
    End Class

    ''' <summary>A column's header: Caption is the text it shows (the column's key until set).</summary>
    Public Class ColumnHeader
        Private ReadOnly _column As DataGridViewColumn

        Friend Sub New(column As DataGridViewColumn)
            _column = column
        End Sub

        Public Property Caption As String
            Get
                Return _column.HeaderText
            End Get
            Set(value As String)
                _column.HeaderText = value
            End Set
        End Property
    End Class

    ''' <summary>A band: the rows of one level of the bound data, and their columns.</summary>
    Public Class UltraGridBand
        Private ReadOnly _grid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub

        Public ReadOnly Property Columns As ColumnsCollection
            Get
                Return New ColumnsCollection(_grid)
            End Get
        End Property
    End Class

    ''' <summary>A band's columns, by key (the bound property name).</summary>
    Public Class ColumnsCollection
        Private ReadOnly _grid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub

        Default Public ReadOnly Property Item(key As String) As UltraGridColumn
            Get
                Dim column As DataGridViewColumn = _grid.Columns(key)
                If column Is Nothing Then Throw New ArgumentException("No column has the key '" & key & "'.", "key")
                Return New UltraGridColumn(column)
            End Get
        End Property
    End Class

    ''' <summary>What is selected in the grid.</summary>
    Public Class Selected
        Private ReadOnly _grid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub

        Public ReadOnly Property Rows As SelectedRowsCollection
            Get
                Return New SelectedRowsCollection(_grid)
            End Get
        End Property

        Public ReadOnly Property Cells As SelectedCellsCollection
            Get
                Return New SelectedCellsCollection(_grid)
            End Get
        End Property
    End Class

    ''' <summary>The selected rows, in display order.</summary>
    Public Class SelectedRowsCollection
        Implements IEnumerable(Of UltraGridRow)

        Private ReadOnly _grid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _grid.SelectedRows.Count
            End Get
        End Property

        ''' <summary>Selects the given rows too.</summary>
        Public Sub AddRange(rows As UltraGridRow())
            For Each row As UltraGridRow In rows
                row.Selected = True
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of UltraGridRow) Implements IEnumerable(Of UltraGridRow).GetEnumerator
            Return _grid.SelectedRows.Cast(Of DataGridViewRow).OrderBy(Function(row) row.Index) _
                .Select(Function(row) New UltraGridRow(_grid, row)).ToList.GetEnumerator
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>Cells selected on their own, not as part of a selected row, in row then column order.</summary>
    Public Class SelectedCellsCollection
        Implements IEnumerable(Of UltraGridCell)

        Private ReadOnly _grid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub

        Private Function Cells() As List(Of DataGridViewCell)
            Return _grid.SelectedCells.Cast(Of DataGridViewCell) _
                .Where(Function(cell) cell.RowIndex >= 0 AndAlso Not cell.OwningRow.Selected) _
                .OrderBy(Function(cell) cell.RowIndex).ThenBy(Function(cell) cell.ColumnIndex).ToList
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Cells.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of UltraGridCell) Implements IEnumerable(Of UltraGridCell).GetEnumerator
            Return Cells.Select(Function(cell) New UltraGridCell(New UltraGridRow(_grid, cell.OwningRow), cell)) _
                .ToList.GetEnumerator
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace
