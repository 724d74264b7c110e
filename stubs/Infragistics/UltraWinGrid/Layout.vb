' Stand-in replacement, written from TELLERA.NET's callers: the grid's layout settings the designer
' files set. UltraGrid.ApplyLayout turns the ones plain DataGridView has a notion for into its
' properties; the rest are kept and have no effect.
Namespace Infragistics.Win.UltraWinGrid

    Public Enum CellClickAction
        [Default]
        CellSelect
        EditAndSelectText
        RowSelect
    End Enum

    Public Enum FilterClearButtonLocation
        [Default]
        RowAndCell
    End Enum

    Public Enum FilterEvaluationTrigger
        [Default]
        OnCellValueChange
    End Enum

    Public Enum FilterOperatorLocation
        [Default]
        WithOperand
        Hidden
    End Enum

    Public Enum FilterUIType
        [Default]
        FilterRow
    End Enum

    Public Enum FixedRowIndicator
        [Default]
        Button
    End Enum

    Public Enum FixedRowSortOrder
        [Default]
        Sorted
    End Enum

    Public Enum HeaderClickAction
        [Default]
        SortMulti
    End Enum

    Public Enum RowFilterAction
        [Default]
        HideFilteredOutRows
        AppearancesOnly
    End Enum

    Public Enum RowFilterMode
        [Default]
        AllRowsInBand
    End Enum

    Public Enum RowSelectorHeaderStyle
        [Default]
        ColumnChooserButton
    End Enum

    Public Enum ScrollBounds
        [Default]
        ScrollToLastItem
        ScrollToFill
    End Enum

    Public Enum ScrollStyle
        [Default]
        Immediate
    End Enum

    Public Enum ViewStyleBand
        [Default]
        OutlookGroupBy
    End Enum

    Public Enum SelectType
        [Default]
        None
        SingleAutoDrag
        Extended
    End Enum

    ''' <summary>The grid-wide layout: look, borders, the default settings of every band.</summary>
    Public Class UltraGridLayout
        Private ReadOnly _override As New UltraGridOverride
        Private ReadOnly _groupByBox As New GroupByBox
        Private ReadOnly _uiElement As UltraGridUIElement
        Private ReadOnly _grid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            _uiElement = New UltraGridUIElement(grid)
            _grid = grid
        End Sub

        ''' <summary>BackColor colours the area behind the rows.</summary>
        Public Property Appearance As Appearance
        ''' <summary>Solid or Dotted draw a single-line border (dots are drawn solid).</summary>
        Public Property BorderStyle As UIElementBorderStyle
        ''' <summary>Kept only: the grid shows no caption.</summary>
        Public Property CaptionVisible As DefaultableBoolean
        Public Property MaxColScrollRegions As Integer
        Public Property MaxRowScrollRegions As Integer
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
        ''' <summary>Kept only: rows are never grouped.</summary>
        Public Property ViewStyleBand As ViewStyleBand

        Public ReadOnly Property Override As UltraGridOverride
            Get
                Return _override
            End Get
        End Property

        Public ReadOnly Property GroupByBox As GroupByBox
            Get
                Return _groupByBox
            End Get
        End Property

        ''' <summary>The bands of the bound data: one, Bands(0), as rows are never nested here.</summary>
        Public ReadOnly Property Bands As UltraGridBand()
            Get
                Return {New UltraGridBand(_grid)}
            End Get
        End Property

        ''' <summary>The root of the grid's element tree, for hit testing.</summary>
        Public ReadOnly Property UIElement As UltraGridUIElement
            Get
                Return _uiElement
            End Get
        End Property
    End Class

    ''' <summary>The box rows are grouped through; kept only, it is not shown.</summary>
    Public Class GroupByBox
        Public Property Appearance As Appearance
        Public Property BandLabelAppearance As Appearance
        Public Property BorderStyle As UIElementBorderStyle
        Public Property PromptAppearance As Appearance
    End Class

    ''' <summary>Behaviour and look of rows, cells and headers.</summary>
    Public Class UltraGridOverride
        Public Property ActiveCellAppearance As Appearance
        Public Property ActiveRowAppearance As Appearance
        Public Property CardAreaAppearance As Appearance
        ''' <summary>BackColor, ForeColor and BorderColor (grid lines) of every cell.</summary>
        Public Property CellAppearance As Appearance
        Public Property FixedRowAppearance As Appearance
        Public Property FixedRowSelectorAppearance As Appearance
        Public Property GroupByRowAppearance As Appearance
        ''' <summary>BackColor, ForeColor and TextHAlignAsString of the column headers.</summary>
        Public Property HeaderAppearance As Appearance
        ''' <summary>BackColor and ForeColor of the rows.</summary>
        Public Property RowAppearance As Appearance
        Public Property SelectedCellAppearance As Appearance
        ''' <summary>BackColor and ForeColor of selected rows.</summary>
        Public Property SelectedRowAppearance As Appearance
        Public Property TemplateAddRowAppearance As Appearance

        ''' <summary>True lets the Delete key remove the selected rows.</summary>
        Public Property AllowDelete As DefaultableBoolean
        ''' <summary>True, with FilterUIType FilterRow, shows a filter box over each column.</summary>
        Public Property AllowRowFiltering As DefaultableBoolean
        ''' <summary>False makes the cells read-only.</summary>
        Public Property AllowUpdate As DefaultableBoolean
        ''' <summary>Solid or Dotted draw single lines between cells (dots are drawn solid).</summary>
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        ''' <summary>RowSelect selects the whole row a cell is clicked in.</summary>
        Public Property CellClickAction As CellClickAction
        ''' <summary>Space in pixels around each cell's text.</summary>
        Public Property CellPadding As Integer
        Public Property FilterClearButtonLocation As FilterClearButtonLocation
        Public Property FilterEvaluationTrigger As FilterEvaluationTrigger
        Public Property FilterOperatorLocation As FilterOperatorLocation
        Public Property FilterUIType As FilterUIType
        Public Property FixedRowIndicator As FixedRowIndicator
        Public Property FixedRowSortOrder As FixedRowSortOrder
        ''' <summary>SortMulti sorts on a header click (one column at a time here).</summary>
        Public Property HeaderClickAction As HeaderClickAction
        ''' <summary>Kept only: headers keep the system look unless HeaderAppearance colours them.</summary>
        Public Property HeaderStyle As HeaderStyle
        ''' <summary>HideFilteredOutRows hides rows the filter row rejects; AppearancesOnly greys them.</summary>
        Public Property RowFilterAction As RowFilterAction
        Public Property RowFilterMode As RowFilterMode
        Public Property RowSelectorHeaderStyle As RowSelectorHeaderStyle
        ''' <summary>False hides the row selector column.</summary>
        Public Property RowSelectors As DefaultableBoolean
        Public Property SelectTypeCell As SelectType
        Public Property SelectTypeCol As SelectType
        ''' <summary>Extended allows several selected rows; the other values one.</summary>
        Public Property SelectTypeRow As SelectType
    End Class

End Namespace
