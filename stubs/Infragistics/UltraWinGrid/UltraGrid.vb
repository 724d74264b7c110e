' Stand-in replacement, written from TELLERA.NET's callers: the data grid, built on DataGridView.
' It binds lists of objects, DataTables and DataSets, shows the filter row and the header-click
' sorting the designer files switch on, and answers the hit tests drag and drop relies on.
Namespace Infragistics.Win.UltraWinGrid

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
    End Class

    Public Class AfterSelectChangeEventArgs
        Inherits EventArgs
    End Class

    Public Class UltraGrid
        Inherits DataGridView

        Private ReadOnly _layout As UltraGridLayout
        Private _dataSource As Object
        Private ReadOnly _filterBoxes As New List(Of TextBox)

        ''' <summary>Raised each time a data source has been bound.</summary>
        Public Event InitializeLayout As EventHandler(Of InitializeLayoutEventArgs)
        ''' <summary>Raised when the selected rows or cells change.</summary>
        Public Event AfterSelectChange As EventHandler(Of AfterSelectChangeEventArgs)

        Public Sub New()
            _layout = New UltraGridLayout(Me)
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AutoGenerateColumns = True
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            MultiSelect = False
            BackgroundColor = SystemColors.Window
        End Sub

        Public ReadOnly Property DisplayLayout As UltraGridLayout
            Get
                Return _layout
            End Get
        End Property

        Public Shadows ReadOnly Property Rows As RowsCollection
            Get
                Return New RowsCollection(Me)
            End Get
        End Property

        Public ReadOnly Property Selected As Selected
            Get
                Return New Selected(Me)
            End Get
        End Property

        Friend ReadOnly Property GridRows As DataGridViewRowCollection
            Get
                Return MyBase.Rows
            End Get
        End Property

        ''' <summary>
        ''' A list (a List of objects, an array...), a DataTable or DataView, or a DataSet (its first
        ''' table is shown); Nothing empties the grid. Lists are shown through a BindingSource, so
        ''' deleting a row removes the item from the list itself.
        ''' </summary>
        Public Shadows Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                Dim bindable As Object = value
                Dim dataSet As DataSet = TryCast(value, DataSet)
                If dataSet IsNot Nothing Then
                    bindable = If(dataSet.Tables.Count > 0, dataSet.Tables(0), Nothing)
                ElseIf value IsNot Nothing AndAlso Not TypeOf value Is IBindingList AndAlso Not TypeOf value Is IListSource Then
                    Dim list As IList = TryCast(value, IList)
                    If list Is Nothing Then list = New ArrayList(DirectCast(value, IEnumerable).Cast(Of Object).ToArray)
                    bindable = New BindingSource(list, Nothing)
                End If
                MyBase.DataSource = bindable
                ' A freshly bound grid has no rows selected (the plain grid selects its first row).
                ClearSelection()
                ApplyLayout()
                If value IsNot Nothing Then RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs)
            End Set
        End Property

        Friend Shared Function CellText(cell As DataGridViewCell) As String
            If cell.Value Is Nothing OrElse TypeOf cell.Value Is DBNull Then Return ""
            Return Convert.ToString(cell.Value)
        End Function

        ''' <summary>Removes a row's item from the bound list or table.</summary>
        Friend Sub DeleteRow(row As DataGridViewRow)
            If MyBase.DataSource Is Nothing Then
                MyBase.Rows.Remove(row)
                Return
            End If
            Dim manager As CurrencyManager = TryCast(BindingContext(MyBase.DataSource, DataMember), CurrencyManager)
            Dim keep As List(Of DataGridViewRow) = SelectedRows.Cast(Of DataGridViewRow).Where(Function(other) other IsNot row).ToList
            manager.RemoveAt(row.Index)
            ' The rows left keep their own selection (the plain grid selects the row that becomes current).
            ClearSelection()
            keep.ForEach(Sub(other) other.Selected = True)
        End Sub

#Region "Layout"

        ''' <summary>Turns the DisplayLayout settings plain DataGridView has a notion for into its own.</summary>
        Private Sub ApplyLayout()
            Dim layout As UltraGridLayout = _layout
            Dim over As UltraGridOverride = layout.Override
            If layout.BorderStyle <> UIElementBorderStyle.Default Then MyBase.BorderStyle = BorderStyle.FixedSingle
            If layout.Appearance IsNot Nothing AndAlso Not layout.Appearance.BackColor.IsEmpty Then
                BackgroundColor = layout.Appearance.BackColor
            End If
            If over.BorderStyleCell <> UIElementBorderStyle.Default Then CellBorderStyle = DataGridViewCellBorderStyle.Single
            Dim cells As Appearance = over.CellAppearance
            If cells IsNot Nothing Then
                If Not cells.BorderColor.IsEmpty Then GridColor = cells.BorderColor
                ApplyColors(DefaultCellStyle, cells)
            End If
            If over.RowAppearance IsNot Nothing Then ApplyColors(RowsDefaultCellStyle, over.RowAppearance)
            Dim selectedRows As Appearance = over.SelectedRowAppearance
            If selectedRows IsNot Nothing Then
                If Not selectedRows.BackColor.IsEmpty Then DefaultCellStyle.SelectionBackColor = selectedRows.BackColor
                DefaultCellStyle.SelectionForeColor = If(selectedRows.ForeColor.IsEmpty,
                    If(DefaultCellStyle.ForeColor.IsEmpty, SystemColors.ControlText, DefaultCellStyle.ForeColor), selectedRows.ForeColor)
            End If
            Dim headers As Appearance = over.HeaderAppearance
            If headers IsNot Nothing Then
                If Not headers.BackColor.IsEmpty Then EnableHeadersVisualStyles = False
                ApplyColors(ColumnHeadersDefaultCellStyle, headers)
            End If
            If over.CellPadding > 0 Then DefaultCellStyle.Padding = New Padding(over.CellPadding)
            If over.RowSelectors <> DefaultableBoolean.Default Then RowHeadersVisible = over.RowSelectors = DefaultableBoolean.True
            If over.AllowUpdate <> DefaultableBoolean.Default Then [ReadOnly] = over.AllowUpdate = DefaultableBoolean.False
            If over.AllowDelete <> DefaultableBoolean.Default Then AllowUserToDeleteRows = over.AllowDelete = DefaultableBoolean.True
            MultiSelect = over.SelectTypeRow = SelectType.Extended
            If over.SelectTypeCell <> SelectType.None AndAlso over.CellClickAction <> CellClickAction.RowSelect Then
                SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            Else
                SelectionMode = DataGridViewSelectionMode.FullRowSelect
            End If
            ApplyColumns()
        End Sub

        Private Shared Sub ApplyColors(style As DataGridViewCellStyle, appearance As Appearance)
            If Not appearance.BackColor.IsEmpty Then style.BackColor = appearance.BackColor
            If Not appearance.ForeColor.IsEmpty Then style.ForeColor = appearance.ForeColor
            Dim alignment As DataGridViewContentAlignment = appearance.GetAlignment
            If alignment <> DataGridViewContentAlignment.NotSet Then style.Alignment = alignment
        End Sub

        ''' <summary>Sort modes of the current columns and the filter boxes over them.</summary>
        Private Sub ApplyColumns()
            Dim sortable As Boolean = _layout.Override.HeaderClickAction = HeaderClickAction.SortMulti
            Dim view As IBindingList = If(TryCast(MyBase.DataSource, IBindingList),
                                          TryCast(TryCast(MyBase.DataSource, IListSource)?.GetList, IBindingList))
            For Each column As DataGridViewColumn In Columns
                If Not sortable Then
                    column.SortMode = DataGridViewColumnSortMode.NotSortable
                ElseIf view IsNot Nothing AndAlso view.SupportsSorting Then
                    column.SortMode = DataGridViewColumnSortMode.Automatic
                Else
                    column.SortMode = DataGridViewColumnSortMode.Programmatic
                End If
            Next
            BuildFilterRow()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            ApplyLayout()
            ' A grid bound before it is shown has no rows selected either (the plain grid selects its first row here).
            ClearSelection()
        End Sub

        Protected Overrides Sub OnDataBindingComplete(e As DataGridViewBindingCompleteEventArgs)
            MyBase.OnDataBindingComplete(e)
            ApplyColumns()
            ApplyFilter()
        End Sub

#End Region

#Region "Sorting"

        ''' <summary>
        ''' Sorts a bound list that cannot sort itself: its items are put in order of the clicked
        ''' column, ascending first, then descending on the next click.
        ''' </summary>
        Protected Overrides Sub OnColumnHeaderMouseClick(e As DataGridViewCellMouseEventArgs)
            MyBase.OnColumnHeaderMouseClick(e)
            If e.Button <> MouseButtons.Left OrElse e.ColumnIndex < 0 Then Return
            Dim column As DataGridViewColumn = Columns(e.ColumnIndex)
            Dim source As BindingSource = TryCast(MyBase.DataSource, BindingSource)
            If column.SortMode <> DataGridViewColumnSortMode.Programmatic OrElse source Is Nothing Then Return
            Dim ascending As Boolean = column.HeaderCell.SortGlyphDirection <> SortOrder.Ascending
            Dim items As List(Of Object) = source.List.Cast(Of Object).ToList
            If items.Count = 0 Then Return
            Dim keyOf As Func(Of Object, Object) =
                Function(item) TypeDescriptor.GetProperties(item)(column.DataPropertyName)?.GetValue(item)
            Dim ordered As List(Of Object) = If(ascending, items.OrderBy(keyOf, Comparer(Of Object).Default),
                                                items.OrderByDescending(keyOf, Comparer(Of Object).Default)).ToList
            For i As Integer = 0 To ordered.Count - 1
                source.List(i) = ordered(i)
            Next
            source.ResetBindings(False)
            For Each other As DataGridViewColumn In Columns
                other.HeaderCell.SortGlyphDirection = SortOrder.None
            Next
            Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = If(ascending, SortOrder.Ascending, SortOrder.Descending)
        End Sub

#End Region

#Region "Filter row"

        Private Function FilterRowShown() As Boolean
            Return _layout.Override.FilterUIType = FilterUIType.FilterRow AndAlso
                _layout.Override.AllowRowFiltering = DefaultableBoolean.True
        End Function

        ''' <summary>
        ''' A text box under each column header: a row passes when every non-empty box's text starts
        ''' its cell's text (case ignored). The filter is applied as the text changes.
        ''' </summary>
        Private Sub BuildFilterRow()
            Dim wanted As List(Of DataGridViewColumn) =
                If(FilterRowShown(), Columns.Cast(Of DataGridViewColumn).ToList, New List(Of DataGridViewColumn))
            If wanted.SequenceEqual(_filterBoxes.Select(Function(box) DirectCast(box.Tag, DataGridViewColumn))) Then
                PlaceFilterBoxes()
                Return
            End If
            For Each box As TextBox In _filterBoxes
                Controls.Remove(box)
                box.Dispose()
            Next
            _filterBoxes.Clear()
            For Each column As DataGridViewColumn In wanted
                Dim box As New TextBox With {.Tag = column, .BorderStyle = BorderStyle.FixedSingle}
                AddHandler box.TextChanged, Sub() ApplyFilter()
                Controls.Add(box)
                _filterBoxes.Add(box)
            Next
            If _filterBoxes.Count > 0 Then
                ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                ColumnHeadersHeight = Font.Height + _filterBoxes(0).PreferredHeight + 8
            End If
            PlaceFilterBoxes()
        End Sub

        ''' <summary>With the filter row shown, header texts are drawn in the part above the boxes.</summary>
        Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            If e.Handled OrElse e.RowIndex <> -1 OrElse e.ColumnIndex < 0 OrElse _filterBoxes.Count = 0 Then Return
            e.PaintBackground(e.CellBounds, False)
            Dim bounds As Rectangle = e.CellBounds
            Dim textArea As New Rectangle(bounds.X + 3, bounds.Y + 2, bounds.Width - 6, bounds.Height - _filterBoxes(0).Height - 6)
            TextRenderer.DrawText(e.Graphics, Convert.ToString(e.FormattedValue), e.CellStyle.Font, textArea, e.CellStyle.ForeColor,
                                  TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            e.Handled = True
        End Sub

        Private Sub PlaceFilterBoxes()
            For Each box As TextBox In _filterBoxes
                Dim column As DataGridViewColumn = DirectCast(box.Tag, DataGridViewColumn)
                Dim rect As Rectangle = If(column.Index >= 0, GetCellDisplayRectangle(column.Index, -1, True), Rectangle.Empty)
                box.Visible = rect.Width > 4
                If box.Visible Then box.SetBounds(rect.X + 1, rect.Bottom - box.Height - 2, rect.Width - 3, box.Height)
            Next
        End Sub

        Friend Function PassesFilter(row As DataGridViewRow) As Boolean
            For Each box As TextBox In _filterBoxes
                If box.Text = "" Then Continue For
                Dim column As DataGridViewColumn = DirectCast(box.Tag, DataGridViewColumn)
                If Not CellText(row.Cells(column.Index)).StartsWith(box.Text, StringComparison.CurrentCultureIgnoreCase) Then
                    Return False
                End If
            Next
            Return True
        End Function

        Private Sub ApplyFilter()
            If _filterBoxes.Count = 0 Then Return
            Dim hide As Boolean = _layout.Override.RowFilterAction <> RowFilterAction.AppearancesOnly
            Dim rows As List(Of DataGridViewRow) = MyBase.Rows.Cast(Of DataGridViewRow).ToList
            Dim passes As List(Of Boolean) = rows.Select(Function(row) PassesFilter(row)).ToList
            If hide AndAlso MyBase.DataSource IsNot Nothing Then
                ' A bound grid refuses to hide the row its currency manager stands on: move it to
                ' a row that stays, if there is one.
                Dim manager As CurrencyManager = TryCast(BindingContext(MyBase.DataSource, DataMember), CurrencyManager)
                Dim keep As Integer = passes.IndexOf(True)
                If manager IsNot Nothing AndAlso keep >= 0 AndAlso manager.Position >= 0 AndAlso
                    manager.Position < passes.Count AndAlso Not passes(manager.Position) Then
                    CurrentCell = Nothing
                    manager.Position = keep
                End If
            End If
            For i As Integer = 0 To rows.Count - 1
                If Not hide Then
                    rows(i).DefaultCellStyle.ForeColor = If(passes(i), Color.Empty, SystemColors.GrayText)
                Else
                    If passes(i) AndAlso rows(i).HasDefaultCellStyle Then rows(i).DefaultCellStyle.ForeColor = Color.Empty
                    If rows(i).Visible = passes(i) Then Continue For
                    Try
                        rows(i).Visible = passes(i)
                    Catch ex As InvalidOperationException
                        ' Only the current row when no row passes: it stays shown, greyed.
                        rows(i).DefaultCellStyle.ForeColor = SystemColors.GrayText
                    End Try
                End If
            Next
        End Sub

        Protected Overrides Sub OnColumnWidthChanged(e As DataGridViewColumnEventArgs)
            MyBase.OnColumnWidthChanged(e)
            PlaceFilterBoxes()
        End Sub

        Protected Overrides Sub OnScroll(e As ScrollEventArgs)
            MyBase.OnScroll(e)
            PlaceFilterBoxes()
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            PlaceFilterBoxes()
        End Sub

#End Region

#Region "Events"

        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            MyBase.OnSelectionChanged(e)
            RaiseEvent AfterSelectChange(Me, New AfterSelectChangeEventArgs)
        End Sub

        ''' <summary>
        ''' A left press on a row of a selection of several rows keeps that selection, so the rows
        ''' can be dragged together.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Dim hit As HitTestInfo = HitTest(e.X, e.Y)
            Dim keep As List(Of DataGridViewRow) = Nothing
            If e.Button = MouseButtons.Left AndAlso hit.RowIndex >= 0 AndAlso SelectedRows.Count > 1 AndAlso
                MyBase.Rows(hit.RowIndex).Selected Then keep = SelectedRows.Cast(Of DataGridViewRow).ToList
            MyBase.OnMouseDown(e)
            If keep IsNot Nothing Then keep.ForEach(Sub(row) row.Selected = True)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            _layout.UIElement.TrackMouse(e.Location)
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _layout.UIElement.TrackMouse(Nothing)
            MyBase.OnMouseLeave(e)
        End Sub

#End Region

    End Class

End Namespace
