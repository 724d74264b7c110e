' Wires both grids on the form to the same shared helpers (GridMouseDown, GridMouseMove,
' GridMouseUp, GridDragEnter, GridDragOver), so rows can be dragged between them with identical
' behaviour. A grid stops accepting drops from the moment the mouse is pressed on it until the
' button is released, then accepts drops again. Each grid also selects all filtered rows on
' Ctrl+A. Four range text boxes select rows by number when Enter is pressed, and the second grid
' keeps a label with its record and selection counts up to date.
Imports System.Windows.Forms

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Outlook = Microsoft.Office.Interop.Outlook

Partial Public Class FrmChangeGroup
    Inherits System.Windows.Forms.Form
    Implements System.Collections.IComparer

#Region "Ultragrid1 Event Handlers"
    Private Sub UltraGrid1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UltraGrid1.DragEnter
        GridDragEnter(e)
    End Sub
    Private Sub UltraGrid1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UltraGrid1.DragOver
        GridDragOver(sender, e)
    End Sub
    Private Sub UltraGrid1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles UltraGrid1.InitializeLayout
        ' Turns drop acceptance on when the layout is built; MouseDown and MouseUp then toggle it
        ' around each press.
        UltraGrid1.AllowDrop = True
    End Sub
    Private Sub UltraGrid1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles UltraGrid1.KeyPress
        ' KeyPress delivers Ctrl+A as character code 1. Filtered-out rows and group-by header rows
        ' are left out, and the rows are added to any selection already present.
        If e.KeyChar = Convert.ToChar(1) Then
            UltraGrid1.Selected.Rows.AddRange( _
                UltraGrid1.Rows.GetFilteredInNonGroupByRows)
            ' Marks the key as handled so the grid does no further processing of it.
            e.Handled = True
        End If
    End Sub
    Private Sub UltraGrid1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraGrid1.MouseDown
        GridMouseDown(e)
        ' While the button is held on this grid, it refuses drops, so a drag started here cannot
        ' land back on itself.
        UltraGrid1.AllowDrop = False
    End Sub
    Private Sub UltraGrid1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraGrid1.MouseMove
        Dim objUIElement As Infragistics.Win.UIElement = UltraGrid1.DisplayLayout.UIElement.LastElementEntered

        ' LastElementEntered is Nothing when the pointer has not entered any grid element, so
        ' there is nothing to act on.
        If objUIElement Is Nothing Then
            Exit Sub
        ElseIf TypeOf objUIElement Is RowUIElement OrElse objUIElement.GetAncestor(GetType(RowUIElement)) IsNot Nothing Then
            GridMouseMove(sender, e)
        End If
    End Sub
    Private Sub UltraGrid1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraGrid1.MouseUp
        GridMouseUp()
        ' Restores drop acceptance once the button is released, whether or not a drag took place.
        UltraGrid1.AllowDrop = True
    End Sub
#End Region

#Region "Ultragrid2 Event Handlers"
    Private Sub UltraGrid2_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles UltraGrid2.AfterSelectChange
        ' For example, with 40 rows of which 3 are selected, the label reads "40  Record(s), 3
        ' Selected." (note the two spaces).
        LabelRecordsUltra2.Text = UltraGrid2.Rows.Count & "  Record(s), " & UltraGrid2.Selected.Rows.Count & " Selected."
    End Sub
    Private Sub UltraGrid2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles UltraGrid2.InitializeLayout
        UltraGrid2.AllowDrop = True
    End Sub
    Private Sub UltraGrid2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraGrid2.MouseDown
        GridMouseDown(e)
        UltraGrid2.AllowDrop = False
    End Sub
    Private Sub UltraGrid2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraGrid2.MouseMove
        Dim objUIElement As Infragistics.Win.UIElement = UltraGrid2.DisplayLayout.UIElement.LastElementEntered

        If objUIElement Is Nothing Then
            Exit Sub
        ElseIf TypeOf objUIElement Is RowUIElement OrElse objUIElement.GetAncestor(GetType(RowUIElement)) IsNot Nothing Then
            GridMouseMove(sender, e)
        End If
    End Sub
    Private Sub UltraGrid2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraGrid2.MouseUp
        GridMouseUp()
        UltraGrid2.AllowDrop = True
    End Sub
    Private Sub UltraGrid2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UltraGrid2.DragEnter
        GridDragEnter(e)
    End Sub
    Private Sub UltraGrid2_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UltraGrid2.DragOver
        GridDragOver(sender, e)
    End Sub
    Private Sub UltraGrid2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles UltraGrid2.KeyPress
        ' Ctrl+A, as in the first grid.
        If e.KeyChar = Convert.ToChar(1) Then
            UltraGrid2.Selected.Rows.AddRange(UltraGrid2.Rows.GetFilteredInNonGroupByRows)
            e.Handled = True
        End If
    End Sub
#End Region

    ''' <summary>Select from / To over each grid: Enter selects those rows; anything but a number is cleared.</summary>
    Private Sub TextBoxSelectUltra_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxSelectFromUltra1.KeyPress, TextBoxToUltra1.KeyPress, TextBoxSelectFromUltra2.KeyPress, TextBoxToUltra2.KeyPress
        ' Chr(13) is the Enter key; suppressing it stops the text box from beeping or taking the
        ' character.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            ' Either box of the first pair routes to the first grid; any other sender is treated
            ' as belonging to the second grid.
            If sender Is TextBoxSelectFromUltra1 Or sender Is TextBoxToUltra1 Then
                FrmPhonebook.SelectGridRows(UltraGrid1, TextBoxSelectFromUltra1, TextBoxToUltra1)
            Else
                FrmPhonebook.SelectGridRows(UltraGrid2, TextBoxSelectFromUltra2, TextBoxToUltra2)
            End If
        End If
    End Sub

    Private Sub TextBoxSelectUltra_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSelectFromUltra1.TextChanged, TextBoxToUltra1.TextChanged, TextBoxSelectFromUltra2.TextChanged, TextBoxToUltra2.TextChanged
        ' The whole entry is cleared, not just the bad character, so typing "1a" leaves the box
        ' empty.
        If Not IsNumeric(sender.Text) Then sender.Text = ""
    End Sub

End Class
