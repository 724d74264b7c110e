' Stand-in replacement, written from TELLERA.NET's callers: hit testing on the grid. The root element
' asks the DataGridView what lies under a point and answers with a cell element (its context the
' cell) inside a RowUIElement (its context the row), a header element, or itself.
Namespace Infragistics.Win.UltraWinGrid

    ''' <summary>The element of a whole row; cells are its children.</summary>
    Public Class RowUIElement
        Inherits UIElement

        Friend Sub New(parent As UIElement, rect As Rectangle, row As UltraGridRow)
            MyBase.New(parent, rect, row)
        End Sub
    End Class

    ''' <summary>The element covering the whole grid.</summary>
    Public Class UltraGridUIElement
        Inherits UIElement

        Private ReadOnly _grid As UltraGrid
        Private _lastEntered As UIElement

        Friend Sub New(grid As UltraGrid)
            MyBase.New(Nothing, Rectangle.Empty, grid)
            _grid = grid
        End Sub

        ''' <summary>The element the mouse pointer was last over, Nothing once it has left the grid.</summary>
        Public ReadOnly Property LastElementEntered As UIElement
            Get
                Return _lastEntered
            End Get
        End Property

        Friend Sub TrackMouse(point As Point?)
            _lastEntered = If(point.HasValue, ElementFromPoint(point.Value), Nothing)
        End Sub

        ''' <summary>The deepest element under a point given in the grid's client coordinates.</summary>
        Public Overrides Function ElementFromPoint(point As Point) As UIElement
            If Not _grid.ClientRectangle.Contains(point) Then
                ' The border lies outside the client area but is still the grid's.
                Return If(Rectangle.Inflate(_grid.ClientRectangle, 3, 3).Contains(point), Me, Nothing)
            End If
            Dim hit As DataGridView.HitTestInfo = _grid.HitTest(point.X, point.Y)
            Select Case hit.Type
                Case DataGridViewHitTestType.Cell, DataGridViewHitTestType.RowHeader
                    If hit.RowIndex < 0 Then Exit Select
                    Dim row As New UltraGridRow(_grid, _grid.GridRows(hit.RowIndex))
                    Dim rowElement As New RowUIElement(Me, _grid.GetRowDisplayRectangle(hit.RowIndex, False), row)
                    If hit.Type = DataGridViewHitTestType.RowHeader OrElse hit.ColumnIndex < 0 Then Return rowElement
                    Return New UIElement(rowElement, _grid.GetCellDisplayRectangle(hit.ColumnIndex, hit.RowIndex, False),
                                         row.Cells(hit.ColumnIndex))
                Case DataGridViewHitTestType.ColumnHeader
                    If hit.ColumnIndex < 0 Then Exit Select
                    Return New UIElement(Me, _grid.GetCellDisplayRectangle(hit.ColumnIndex, -1, False),
                                         New UltraGridColumn(_grid.Columns(hit.ColumnIndex)))
            End Select
            Return Me
        End Function
    End Class

End Namespace
