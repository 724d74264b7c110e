' Lets the user drag contacts from one of the form's two UltraGrids to the other, and moves them
' in the phone book XML file at strPhoneBookPath. A left press sets c_blnGrid1LeftMouseDown. A
' move while it is set starts DoDragDrop with the CSV DataObject built by GetSelectedData, and a
' mouse up clears it; the drop targets accept only CSV data. GridDragDrop reads that CSV line by
' line, finds each contact by four attributes, moves its element under the group and subgroup
' named by the target grid's labels, saves once and reloads the bound grids. Compare orders
' selected cells for GetSelectedData, and the Load handler fills the group menus from the same
' file.
Imports System.Xml
Imports System.Text

Partial Public Class FrmChangeGroup
    Inherits System.Windows.Forms.Form
    Implements IComparer

    '----------------------------------------------------------------------------------------
    ' NAME:         GridInitializeLayout
    '
    ' PURPOSE:      Set AllowDrop to True on the UltraGrid control.
    ' PARAMETERS:   ByVal sender As Object - the sender object.
    '               e As InitializeLayoutEventArgs - event arguments.
    ' RETURNS:      None
    Private Sub GridInitializeLayout(ByVal sender As Object, _
        ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)

        Dim ugData As Infragistics.Win.UltraWinGrid.UltraGrid

        ' sender is converted implicitly, so this handler expects to be raised by an UltraGrid;
        ' without AllowDrop the grid raises none of the drag events handled below.
        ugData = sender
        ugData.AllowDrop = True

    End Sub 'GridInitializeLayout()


    '----------------------------------------------------------------------------------------
    ' NAME:         GridMouseDown
    '
    ' PURPOSE:      Set internal flags based on which mouse button was pressed. This routine
    '               is called by the various mouse down events.
    ' PARAMETERS:   e As MouseEventArgs - event arguments.
    ' RETURNS:      None

    Private Sub GridMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Only the left button arms a drag; presses of other buttons leave the flag as it was.
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                c_blnGrid1LeftMouseDown = True

        End Select

    End Sub 'GridMouseDown()


    '----------------------------------------------------------------------------------------
    ' NAME:         GridMouseMove
    '
    ' PURPOSE:      Initiates a drag from the grid (sender) if the left mouse is down.
    ' PARAMETERS:   ByVal sender As Object - the grid the mouse moves over.
    '               e As MouseEventArgs - event arguments.
    ' RETURNS:      None

    Private Sub GridMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                ' The flag is checked as well as e.Button, so a drag starts only if GridMouseDown
                ' recorded a left press that GridMouseUp has not yet cleared.
                If c_blnGrid1LeftMouseDown Then
                    ' DoDragDrop is called late-bound on sender and does not return until the drop
                    ' completes or is cancelled, so any drop handling has already run when it
                    ' returns. Only Copy is offered, which matches the effect the drop handlers
                    ' set.
                    sender.DoDragDrop(GetSelectedData(sender), Windows.Forms.DragDropEffects.Copy)
                End If

        End Select

    End Sub 'GridMouseMove()


    '----------------------------------------------------------------------------------------
    ' NAME:         GridMouseUp
    '
    ' PURPOSE:      Set internal flags to False. This routine is called by the various
    '               mouse up events.
    ' PARAMETERS:   None
    ' RETURNS:      None

    Private Sub GridMouseUp()

        ' Clearing the flag stops further mouse moves from starting another drag until the next
        ' left press.
        c_blnGrid1LeftMouseDown = False

    End Sub 'GridMouseUp()


    '----------------------------------------------------------------------------------------
    ' NAME:         GridDragEnter
    '
    ' PURPOSE:      Enables item to be dropped into another grid if the drag data implements
    '               the CSV clipboard format.
    ' PARAMETERS:   e As DragEventArgs - event arguments.
    ' RETURNS:      None

    Private Sub GridDragEnter(ByVal e As System.Windows.Forms.DragEventArgs)

        Dim doData As Windows.Forms.DataObject

        ' e.Data is assigned to a DataObject variable, so the drag data must be a DataObject
        ' instance; the True argument lets GetDataPresent also accept data convertible to CSV.
        doData = e.Data
        ' When CSV is absent Effect is not changed here; GridDragOver sets None explicitly on each
        ' move.
        If doData.GetDataPresent(Windows.Forms.DataFormats.CommaSeparatedValue, True) Then
            e.Effect = Windows.Forms.DragDropEffects.Copy
        End If

    End Sub 'GridDragEnter()


    '----------------------------------------------------------------------------------------
    ' NAME:         GridDragOver
    '
    ' PURPOSE:      Enables item to be dropped anywhere on the grid if the drag data
    '               implements the CSV clipboard format.
    ' PARAMETERS:   e As DragEventArgs - event arguments.
    ' RETURNS:      None

    Private Sub GridDragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        Dim doData As Windows.Forms.DataObject

        doData = e.Data
        ' This is re-evaluated on every pointer move, so the grid shows the no-drop cursor for any
        ' non-CSV data.
        If doData.GetDataPresent(Windows.Forms.DataFormats.CommaSeparatedValue, True) Then
            e.Effect = DragDropEffects.Copy
        Else
            ' Not CSV data.
            e.Effect = DragDropEffects.None
        End If

    End Sub 'GridDragOver()


    '----------------------------------------------------------------------------------------
    ' NAME:         GridDragDrop
    '
    ' PURPOSE:      Takes the comma-separated rows dragged from the other grid and moves those
    '               contacts in PhoneBook.xml to the group and subgroup shown over the grid
    '               they are dropped on (FreeContacts when its captions are blank), then
    '               reloads both grids.
    ' PARAMETERS:   e As DragEventArgs - event arguments.
    ' RETURNS:      None

    Private Sub GridDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UltraGrid1.DragDrop, UltraGrid2.DragDrop

        Dim doData As Windows.Forms.DataObject

        doData = e.Data
        Try
            If doData.GetDataPresent(Windows.Forms.DataFormats.CommaSeparatedValue, True) Then
                Dim msDrop As System.IO.MemoryStream
                ' Label1 and Label2 caption the group and subgroup of UltraGrid1, and Label3 and
                ' Label4 those of UltraGrid2, so the drop moves contacts to whatever the target
                ' grid currently shows.
                Dim grp As String = If(sender Is UltraGrid1, Label1.Text, Label3.Text)
                Dim subgrp As String = If(sender Is UltraGrid1, Label2.Text, Label4.Text)

                ' The CSV arrives as the MemoryStream that GetSelectedData stored; its bytes are
                ' UTF-8, which StreamReader reads by default.
                msDrop = doData.GetData(DataFormats.CommaSeparatedValue, True)
                Dim sr As New System.IO.StreamReader(msDrop)
                Dim strLine As String
                ' All edits happen on this in-memory copy and reach the file only at the Save
                ' after the loop, so an exception inside the loop leaves the file as it was.
                Dim xdoc As XDocument = XDocument.Load(strPhoneBookPath)
                ' A blank group caption selects the root's FreeContacts element. Otherwise grp and
                ' subgrp are used as element names under Groups, so they must be valid XML names
                ' and the path must exist, or an exception lands in the Catch before anything is
                ' saved. Example: captions "Family" and "Cousins" target Groups/Family/Cousins.
                Dim xTarget As XElement = If(grp = "", xdoc.Root.Element("FreeContacts"), xdoc.Root.Element("Groups").Element(grp).Element(subgrp))

                strLine = sr.ReadLine
                Dim objCSV As New clsCSV

                ' GetSelectedData ends its text with Chr(0) after the last line break.
                Do Until strLine Is Nothing OrElse strLine = Chr(0)
                    ' A row line holds the 14 columns, each followed by a comma: 0 first name,
                    ' 2 mobile, 12 group and 13 subgroup of the contact as it is now.
                    Dim fields As New List(Of String)
                    ' The loop ends only when strLine becomes empty, so it relies on GetNextField
                    ' taking each field off the front of strLine.
                    Do While strLine <> ""
                        fields.Add(objCSV.GetNextField(strLine))
                    Loop
                    ' Lines with any other field count are skipped without notice.
                    If fields.Count = 14 Then
                        ' The match uses the columns DisplaySubgrpInUltraGrid1 binds at positions
                        ' 0, 2, 12 and 13 and takes the first hit, so two contacts sharing first
                        ' name, mobile, group and subgroup cannot be told apart. A missing
                        ' attribute yields Nothing, which VB string comparison treats as an empty
                        ' string.
                        Dim xContact As XElement = (From xe In xdoc.Descendants("Contact") _
                                                    Where xe.@FN = fields(0) And xe.@Mobile = fields(2) And xe.@InGroup = fields(12) And xe.@InSubGroup = fields(13)).FirstOrDefault
                        If xContact IsNot Nothing Then
                            ' Remove detaches the element from its current parent before it is
                            ' re-added, so the contact is moved rather than copied. Add appends it
                            ' as the last child of xTarget, which also reorders it when it is
                            ' dropped back on its own subgroup.
                            xContact.Remove()
                            ' Dropping on the FreeContacts view marks both attributes "NO";
                            ' otherwise they take the target captions, e.g. InGroup "Family" and
                            ' InSubGroup "Cousins".
                            xContact.@InGroup = If(grp = "", "NO", grp)
                            xContact.@InSubGroup = If(grp = "", "NO", subgrp)
                            xTarget.Add(xContact)
                        End If
                    End If
                    strLine = sr.ReadLine
                Loop
                ' Save runs even when no line matched, writing back the document as loaded.
                xdoc.Save(strPhoneBookPath)

                ' Grids with no DataSource are not reloaded. The reload passes the subgroup
                ' caption first and the group caption second, matching the display method's
                ' parameter order.
                If UltraGrid1.DataSource IsNot Nothing Then DisplaySubgrpInUltraGrid1(Label2.Text, Label1.Text)
                If UltraGrid2.DataSource IsNot Nothing Then DisplaySubgrpInUltraGrid2(Label4.Text, Label3.Text)
                ' Counts are refreshed for both grids even when only one was reloaded.
                LabelRecordsUltra1.Text = UltraGrid1.Rows.Count & " Records."
                LabelRecordsUltra2.Text = UltraGrid2.Rows.Count & " Records."
            End If
        Catch
            ' Any failure, from reading the drag data to the reload, ends up here and is shown and
            ' logged with the method name; if it came before Save, the file is unchanged.
            MessageBox.Show(Err.Description)
            StoreError("<GridDragDrop> " & Err.Description)
        End Try

    End Sub 'GridDragDrop()


    ''' <summary>
    ''' Packs the grid's selection into a DataObject holding CSV text in a MemoryStream. A cell
    ''' selection takes priority over a row selection; with neither, the text is only Chr(0). Each
    ''' line ends in a line break and the text ends with Chr(0), which GridDragDrop uses to stop
    ''' reading.
    ''' </summary>
    Private Function GetSelectedData(ByVal ugData As Infragistics.Win.UltraWinGrid.UltraGrid) As DataObject

        ' Variables needed for finding selected items.
        Dim sb As New System.Text.StringBuilder

        ' Variables needed to package selected data.
        Dim byteArray() As Byte
        Dim ms As System.IO.MemoryStream
        Dim doData As Windows.Forms.DataObject

        ' Variables needed for processing block of cells.
        Dim cdArray() As CellData
        Dim ugCell As Infragistics.Win.UltraWinGrid.UltraGridCell
        Dim intCount As Long
        Dim intCol As Long

        If ugData.Selected.Cells.Count > 0 Then ' Handle cell selection.
            Dim lngMinCol As Long
            Dim lngMaxCol As Long

            ' There is one slot per selected cell; intCount, starting at zero, indexes the slot
            ' being filled.
            ReDim cdArray(ugData.Selected.Cells.Count - 1) ' Size array.
            lngMinCol = Long.MaxValue
            lngMaxCol = 0
            For Each ugCell In ugData.Selected.Cells
                ' Save cell data.
                cdArray(intCount).RowIndex = ugCell.Row.Index
                cdArray(intCount).ColIndex = ugCell.Column.Index
                ' Only String and Decimal columns get text; a cell of any other type is left
                ' without assigned Text but still holds its column position.
                Select Case ugCell.Column.DataType.ToString
                    Case GetType(String).ToString
                        cdArray(intCount).Text = ugCell.Value
                    Case GetType(Decimal).ToString
                        Dim dblValue As Decimal

                        dblValue = ugCell.Value
                        cdArray(intCount).Text = dblValue.ToString
                End Select

                ' Keep track of lowest and highest columns.
                If cdArray(intCount).ColIndex < lngMinCol Then
                    lngMinCol = cdArray(intCount).ColIndex
                End If
                If cdArray(intCount).ColIndex > lngMaxCol Then
                    lngMaxCol = cdArray(intCount).ColIndex
                End If
                intCount += 1
            Next ugCell

            ' Sort cell array.
            For intCount = cdArray.GetLowerBound(0) To cdArray.GetUpperBound(0)
                System.Console.WriteLine(cdArray(intCount).RowIndex.ToString & " " & cdArray(intCount).ColIndex.ToString & " " & cdArray(intCount).Text)
            Next intCount
            System.Console.WriteLine()
            ' Me is passed as the IComparer, so cells end up in row order and then in column order
            ' within a row, which is the order the loop below needs.
            Array.Sort(cdArray, Me)
            For intCount = cdArray.GetLowerBound(0) To cdArray.GetUpperBound(0)
                System.Console.WriteLine(cdArray(intCount).RowIndex.ToString & " " & cdArray(intCount).ColIndex.ToString & " " & cdArray(intCount).Text)
            Next intCount

            ' Add cell data to StringBuilder.
            ' Set row and column count of the first cell.
            Dim intLastRow As Integer
            Dim intLastCol As Integer

            intLastRow = cdArray(0).RowIndex
            intLastCol = lngMinCol
            ' Commas are inserted for columns missing between selected cells, so each field keeps
            ' its position relative to lngMinCol. Example: cells (row 0, col 1, "A"), (row 0, col
            ' 3, "B") and (row 1, col 1, "C") with lngMinCol 1 give "A,,B" and then "C", each
            ' followed by a line break.
            For intCount = cdArray.GetLowerBound(0) To cdArray.GetUpperBound(0)
                ' Add comma and carriage return as necessary.
                If cdArray(intCount).RowIndex <> intLastRow Then
                    ' Drops the comma after the last cell of the previous row before starting a
                    ' new line.
                    sb.Remove(sb.Length - 1, 1)
                    sb.Append(System.Environment.NewLine)
                    intLastRow = cdArray(intCount).RowIndex
                    intLastCol = lngMinCol
                End If
                ' Gaps are filled only between cells; columns missing at the end of a row add
                ' nothing, so lines can differ in length.
                If intLastCol < cdArray(intCount).ColIndex Then
                    For intCol = 1 To (cdArray(intCount).ColIndex - intLastCol)
                        intLastCol += 1
                        sb.Append(",")
                    Next intCol
                End If
                sb.Append(cdArray(intCount).Text & ",")
                intLastCol += 1
            Next intCount
            ' Unlike lines from the row branch, cell lines carry no trailing comma after their
            ' last field.
            sb.Remove(sb.Length - 1, 1)
            sb.Append(System.Environment.NewLine)

        ElseIf ugData.Selected.Rows.Count > 0 Then ' Handle row selection.
            Dim ugRow As Infragistics.Win.UltraWinGrid.UltraGridRow
            Dim ugCellSel As Infragistics.Win.UltraWinGrid.UltraGridCell

            ' Each selected row becomes one line, with every String or Decimal cell followed by a
            ' comma. Cells of other types are left out entirely, which shifts the later fields.
            ' The grids bound by DisplaySubgrpInUltraGrid1 have 14 String columns, giving the 14
            ' fields GridDragDrop expects.
            For Each ugRow In ugData.Selected.Rows

                ' Traverse all cells in row.
                For Each ugCellSel In ugRow.Cells
                    Select Case ugCellSel.Column.DataType.ToString
                        Case GetType(String).ToString
                            sb.Append(ugCellSel.Value + ",")
                        Case GetType(Decimal).ToString
                            Dim dblValue As Decimal

                            dblValue = ugCellSel.Value
                            sb.Append(dblValue.ToString & ",")
                    End Select
                Next ugCellSel

                sb.Append(System.Environment.NewLine)
            Next ugRow
        End If
        ' Add CSV to data object.
        sb.Append(Chr(0))
        System.Console.WriteLine(sb.ToString)

        ' Package for export.
        byteArray = System.Text.Encoding.UTF8.GetBytes(sb.ToString)
        ' The UTF-8 bytes back a MemoryStream stored under the CSV format; the True argument in
        ' SetData lets receivers ask for convertible formats.
        ms = New System.IO.MemoryStream(byteArray)
        doData = New Windows.Forms.DataObject

        doData.SetData(DataFormats.CommaSeparatedValue, True, ms)

        Return doData

    End Function 'GetSelectedData()


    ''' <summary>
    ''' Orders CellData values by RowIndex and then by ColIndex, returning 0 only for the same row
    ''' and column. Example: (2,5) sorts before (3,0), and (3,1) before (3,4).
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

        Dim cdX As CellData
        Dim cdY As CellData

        cdX = CType(x, CellData)
        cdY = CType(y, CellData)
        If cdX.RowIndex < cdY.RowIndex Then
            Return -1
        ElseIf cdX.RowIndex = cdY.RowIndex Then
            If cdX.ColIndex < cdY.ColIndex Then
                Return -1
            ElseIf cdX.ColIndex = cdY.ColIndex Then
                Return 0
            Else
                Return 1
            End If
        Else
            Return 1
        End If

    End Function 'Compare()

    Private Sub FrmChangeGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim doc As XmlDocument

        ' Assign colours
        If boolGreyDesign = True Then
            ' Both schemes can run; when both flags are set, OriginalBlue is applied after
            ' SilverGrey.
            Call SilverGrey()
        End If
        If boolOriginalDesign = True Then
            Call OriginalBlue()
        End If

        ' Populate menu items with group names
        doc = New XmlDocument
        doc.Load(strPhoneBookPath)
        ' i counts the children of Groups, so the first eight groups in document order fill the
        ' Group1 to Group8 top and bottom menus and any further groups are not shown. With fewer
        ' than eight groups, the remaining menu items keep their text.
        Dim i As Integer = 1
        For Each groupElement As System.Xml.XmlElement In doc.DocumentElement.Item("Groups")
            If i = 1 Then ' Group1
                Group1ToolStripMenuItemTop.Text = groupElement.LocalName
                Group1ToolStripMenuItemBottom.Text = groupElement.LocalName
                ' The group is looked up again by the name just written to the menu, so with two
                ' groups of the same name the first one's children are listed. Children whose
                ' names contain "Counter" are skipped, and the rest become drop-down items of both
                ' menus.
                For Each subElement As System.Xml.XmlElement In doc.DocumentElement.Item("Groups").Item(Group1ToolStripMenuItemTop.Text)
                    If InStr(1, subElement.LocalName, "Counter") = 0 Then
                        Group1ToolStripMenuItemTop.DropDownItems.Add(subElement.LocalName)
                        Group1ToolStripMenuItemBottom.DropDownItems.Add(subElement.LocalName)
                    End If
                Next
            ElseIf i = 2 Then
                Group2ToolStripMenuItemBottom.Text = groupElement.LocalName
                Group2ToolStripMenuItemTop.Text = groupElement.LocalName
                For Each subElement As System.Xml.XmlElement In doc.DocumentElement.Item("Groups").Item(Group2ToolStripMenuItemTop.Text)
                    If InStr(1, subElement.LocalName, "Counter") = 0 Then
                        Group2ToolStripMenuItemTop.DropDownItems.Add(subElement.LocalName)
                        Group2ToolStripMenuItemBottom.DropDownItems.Add(subElement.LocalName)
                    End If
                Next
            ElseIf i = 3 Then
                Group3ToolStripMenuItemBottom.Text = groupElement.LocalName
                Group3ToolStripMenuItemTop.Text = groupElement.LocalName
                For Each subElement As System.Xml.XmlElement In doc.DocumentElement.Item("Groups").Item(Group3ToolStripMenuItemTop.Text)
                    If InStr(1, subElement.LocalName, "Counter") = 0 Then
                        Group3ToolStripMenuItemTop.DropDownItems.Add(subElement.LocalName)
                        Group3ToolStripMenuItemBottom.DropDownItems.Add(subElement.LocalName)
                    End If
                Next
            ElseIf i = 4 Then
                Group4ToolStripMenuItemBottom.Text = groupElement.LocalName
                Group4ToolStripMenuItemTop.Text = groupElement.LocalName
                For Each subElement As System.Xml.XmlElement In doc.DocumentElement.Item("Groups").Item(Group4ToolStripMenuItemTop.Text)
                    If InStr(1, subElement.LocalName, "Counter") = 0 Then
                        Group4ToolStripMenuItemTop.DropDownItems.Add(subElement.LocalName)
                        Group4ToolStripMenuItemBottom.DropDownItems.Add(subElement.LocalName)
                    End If
                Next
            ElseIf i = 5 Then
                Group5ToolStripMenuItemBottom.Text = groupElement.LocalName
                Group5ToolStripMenuItemTop.Text = groupElement.LocalName
                For Each subElement As System.Xml.XmlElement In doc.DocumentElement.Item("Groups").Item(Group5ToolStripMenuItemTop.Text)
                    If InStr(1, subElement.LocalName, "Counter") = 0 Then
                        Group5ToolStripMenuItemTop.DropDownItems.Add(subElement.LocalName)
                        Group5ToolStripMenuItemBottom.DropDownItems.Add(subElement.LocalName)
                    End If
                Next
            ElseIf i = 6 Then
                Group6ToolStripMenuItemBottom.Text = groupElement.LocalName
                Group6ToolStripMenuItemTop.Text = groupElement.LocalName
                For Each subElement As System.Xml.XmlElement In doc.DocumentElement.Item("Groups").Item(Group6ToolStripMenuItemTop.Text)
                    If InStr(1, subElement.LocalName, "Counter") = 0 Then
                        Group6ToolStripMenuItemTop.DropDownItems.Add(subElement.LocalName)
                        Group6ToolStripMenuItemBottom.DropDownItems.Add(subElement.LocalName)
                    End If
                Next
            ElseIf i = 7 Then
                Group7ToolStripMenuItemBottom.Text = groupElement.LocalName
                Group7ToolStripMenuItemTop.Text = groupElement.LocalName
                For Each subElement As System.Xml.XmlElement In doc.DocumentElement.Item("Groups").Item(Group7ToolStripMenuItemTop.Text)
                    If InStr(1, subElement.LocalName, "Counter") = 0 Then
                        Group7ToolStripMenuItemTop.DropDownItems.Add(subElement.LocalName)
                        Group7ToolStripMenuItemBottom.DropDownItems.Add(subElement.LocalName)
                    End If
                Next
            ElseIf i = 8 Then
                Group8ToolStripMenuItemBottom.Text = groupElement.LocalName
                Group8ToolStripMenuItemTop.Text = groupElement.LocalName
                For Each subElement As System.Xml.XmlElement In doc.DocumentElement.Item("Groups").Item(Group8ToolStripMenuItemTop.Text)
                    If InStr(1, subElement.LocalName, "Counter") = 0 Then
                        Group8ToolStripMenuItemTop.DropDownItems.Add(subElement.LocalName)
                        Group8ToolStripMenuItemBottom.DropDownItems.Add(subElement.LocalName)
                    End If
                Next
            End If
            i += 1
        Next
    End Sub

    Private Sub ToolStripButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExit.Click
        Me.Close()
    End Sub

    ' Display group in UltraGrid1 
    Private Sub DisplaySubgrpInUltraGrid1(ByVal subgrp As String, ByVal grp As String)
        ' Rebinds UltraGrid1 either to one subgroup or to FreeContacts. DataSource is cleared
        ' first, so if the load or query fails the grid stays unbound and GridDragDrop will not
        ' reload it.
        Try
            UltraGrid1.DataSource = Nothing

            Dim xdoc As XDocument = XDocument.Load(strPhoneBookPath)

            ' A blank group or subgroup, or the subgroup name "FreeContacts", falls through to the
            ' free-contacts view.
            If subgrp <> "" And grp <> "" And subgrp <> "FreeContacts" Then
                ' Contacts are matched by parent and grandparent names, so subgrp "Cousins" and
                ' grp "Family" select Contact children of any Cousins element whose parent is
                ' named Family. The property order here fixes the column positions GridDragDrop
                ' reads: 0 first name, 2 mobile, 12 group and 13 subgroup.
                Dim query = From xe In xdoc.Descendants().<Contact> _
                            Where xe.Parent.Name = subgrp And xe.Parent.Parent.Name = grp _
                            Select _
                                _FirstName = xe.Attribute("FN").Value, _
                                _LastName = xe.Attribute("LN").Value, _
                                _MobileNumber = xe.Attribute("Mobile").Value, _
                                Email = xe.Attribute("Email").Value, _
                                Country = xe.Attribute("Country").Value, _
                                DateofBirth = xe.Attribute("DoB").Value, _
                                Gender = xe.Attribute("Gender").Value, _
                                _Title = xe.Attribute("Title").Value, _
                                BusinessPhone = xe.Attribute("BusinessPhone").Value, _
                                Company = xe.Attribute("Company").Value, _
                                Address = xe.Attribute("Address").Value, _
                                Fax = xe.Attribute("Fax").Value, _
                                InGroup = xe.Attribute("InGroup").Value, _
                                InSubGroup = xe.Attribute("InSubGroup").Value

                ' ToList runs the query at this point; a Contact missing any of the fourteen
                ' attributes throws on .Value and lands in the Catch.
                UltraGrid1.DataSource = query.ToList

                xdoc.Save(strPhoneBookPath)

            Else
                ' Clearing the captions makes FreeContacts the drop target for this grid, since
                ' GridDragDrop treats a blank Label1 as that case.
                Label1.Text = ""
                Label2.Text = ""
                Dim query = From xe In xdoc.Descendants().<Contact> _
                            Where xe.Parent.Name = "FreeContacts" _
                            Select _
                                _FirstName = xe.Attribute("FN").Value, _
                                _LastName = xe.Attribute("LN").Value, _
                                _MobileNumber = xe.Attribute("Mobile").Value, _
                                Email = xe.Attribute("Email").Value, _
                                Country = xe.Attribute("Country").Value, _
                                DateofBirth = xe.Attribute("DoB").Value, _
                                Gender = xe.Attribute("Gender").Value, _
                                _Title = xe.Attribute("Title").Value, _
                                BusinessPhone = xe.Attribute("BusinessPhone").Value, _
                                Company = xe.Attribute("Company").Value, _
                                Address = xe.Attribute("Address").Value, _
                                Fax = xe.Attribute("Fax").Value, _
                                InGroup = xe.Attribute("InGroup").Value, _
                                InSubGroup = xe.Attribute("InSubGroup").Value

                UltraGrid1.DataSource = query.ToList

                xdoc.Save(strPhoneBookPath)

            End If
        Catch
            ' Errors are shown and logged with the method name, and Exit Sub leaves the grid
            ' unbound.
            MessageBox.Show(Err.Description)
            StoreError("<DisplaySubgrpInUltraGrid1> " & Err.Description)
            Exit Sub
        End Try
    End Sub
End Class
