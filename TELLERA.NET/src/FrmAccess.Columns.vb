' Runs a user's query against an Access file, lists the columns of the chosen fields, and lets the
' user pair those columns with contact fields such as Mobile Number and Email. cmdtest_Click picks
' the provider from the file name, fills ListViewColumns and shows the query result in
' FrmDiplayquery. The two ItemChecked handlers keep at most one item checked in each list.
' ButtonForward2 moves the checked field and column into ListViewVarcol as a pair, and
' ButtonBackward2 returns selected pairs. The shared counter h must equal ListViewVarcol's row
' count, because ButtonForward2 writes the new row by that index.
Imports System.Data.OleDb

Partial Public Class FrmAccess
    Inherits System.Windows.Forms.Form

    Private Sub cmdtest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdtest.Click
        On Error GoTo eh
        Me.Cursor = Cursors.WaitCursor

        ' Clearing the mapping list and resetting h together keeps h equal to ListViewVarcol's row
        ' count.
        ListViewVarcol.Items.Clear()
        h = 0
        pbAccess.Value = 0

        Dim strQuery As String
        Dim myndate As String
        Dim dbn As String
        Dim strPath As String = TextBoxFullPath.Text
        Dim a As Integer
        Dim strSelectedTable As String

        Dim tmpConnectionString As String

        dbn = ""
        myndate = ", "
        strQuery = ""
        ListViewColumns.Items.Clear()
        a = 0
        ' The twelve contact fields are reloaded only in import mode or when GroupBox1 is shown,
        ' and reloading drops any earlier mappings.
        If Module1.boolImportAccess = True Or GroupBox1.Visible = True Then
            ListViewVariables.Items.Clear()
            ListViewVariables.Items.Add("First Name")
            ListViewVariables.Items.Add("Last Name")
            ListViewVariables.Items.Add("Mobile Number")
            ListViewVariables.Items.Add("Email")
            ListViewVariables.Items.Add("Country")
            ListViewVariables.Items.Add("Address")
            ListViewVariables.Items.Add("Title")
            ListViewVariables.Items.Add("Gender")
            ListViewVariables.Items.Add("DoB")
            ListViewVariables.Items.Add("Business Phone")
            ListViewVariables.Items.Add("Company")
            ListViewVariables.Items.Add("Fax")
        End If
        ' With no query text, the columns list stays empty and nothing is opened.
        If txtquery.Text = "" Then
            Me.Cursor = Cursors.Arrow
            Exit Sub
        End If
        Dim k As Integer
        For k = 0 To Lstfieldtable.Items.Count - 1
            ' Keeps the text after the first dot, so "Customers.Email" is listed as "Email". An
            ' entry without a dot raises an index error that jumps to eh.
            Dim myarray As Object = Split(Lstfieldtable.Items(k).Text, ".")
            ListViewColumns.Items.Add(myarray(1))
        Next

        ' The test is case-insensitive and matches anywhere in the path. A path containing "accdb"
        ' uses the ACE 12.0 provider, and any other path uses Jet 4.0.
        If InStr(TextBoxFullPath.Text, "accdb", CompareMethod.Text) Then
            'Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\AccessTest\myAccess2007file.accdb;Persist Security Info=False;
            tmpConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strPath & ";Persist Security Info=False;"
        Else
            'Provider=Microsoft.Jet.OLEDB.4.0;Data Source=c:\test\northwind.mdb;User Id=admin;Password=;
            tmpConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strPath & ";User Id=admin;Password=;"
        End If

        ConnectionStringTemplate = tmpConnectionString
        strSelectedTable = Trim(txtquery.Text)
        ' The reader is opened and closed at once on the shared connection, so a bad query fails
        ' here before the adapter loads any rows.
        Dim cmd As New OleDbCommand(strSelectedTable, connection)
        connection.Open()
        sourceReader = cmd.ExecuteReader()
        sourceReader.Close()
        Dim sql As String
        sql = txtquery.Text

        Dim da As OleDbDataAdapter = New OleDbDataAdapter(sql, connection)
        Dim ds As New DataSet()
        ' Fill loads every row of the result into memory, and only the first table is bound to the
        ' grid.
        da.Fill(ds)
        Dim sRowCount As Long

        sRowCount = ds.Tables(0).Rows.Count()

        FrmDiplayquery.DataGridView1.DataSource = ds.Tables(0)

        FrmDiplayquery.DataGridView1.Refresh()

        FrmDiplayquery.Show()
        connection.Close()
        sourceReader.Close()
        Me.Cursor = Cursors.Arrow

        FrmDiplayquery.Show()
        FrmDiplayquery.Focus()
        FrmDiplayquery.LabelCountlvquery.Text = (CStr(FrmDiplayquery.DataGridView1.Rows.Count() - 1) & " Record(s)")

        Exit Sub
eh:
        Me.Cursor = Cursors.Arrow
        ' The reader and connection are closed only if they exist, so the handler also works when
        ' the error came before either was created.
        If sourceReader IsNot Nothing Then sourceReader.Close()
        If connection IsNot Nothing Then connection.Close()
        MessageBox.Show(Err.Description)
        StoreError("<cmdtest_Click/frmaccess> " & Err.Description)
    End Sub

    Private Sub ButtonForward2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonForward2.Click
        On Error GoTo eh
        Dim j As Integer
        Dim i As Integer

        If ListViewColumns.Items.Count > 0 Then
            ' Walking backward means that removing a mapped field does not shift the indexes still
            ' to be visited.
            For i = ListViewVariables.Items.Count - 1 To 0 Step -1
                If ListViewVariables.Items(i).Checked = True Then

                    For j = ListViewColumns.Items.Count - 1 To 0 Step -1
                        If ListViewColumns.Items(j).Checked = True Then
                            If ListViewVariables.Items(i).Text = "Mobile Number" Then
                                ButtonImport.Enabled = True
                                strMobileCol = ListViewColumns.Items(j).Text
                                ' OK is enabled here only when Mobile Number was the last unmapped
                                ' field. Otherwise it stays off until the list below is found
                                ' empty.
                                ButtonOK.Enabled = (ListViewVariables.Items.Count = 1)
                            End If

                            ' The column becomes the row text and the field name becomes subitem
                            ' 1, which ButtonBackward2 reads back. The "0" is overwritten at once.
                            ' Items(h) addresses the new row only while h equals the row count.
                            ListViewVarcol.Items.Add(ListViewColumns.Items(j).Text)
                            ListViewVarcol.Items(h).SubItems.Add(CStr(0)).Text = ListViewVariables.Items(i).Text
                            h = h + 1
                            ListViewVariables.Items(i).Remove()

                            ' OK becomes available once every contact field is mapped.
                            If ListViewVariables.Items.Count = 0 Then
                                ButtonOK.Enabled = True
                            End If
                            ' Only the highest-index checked column is used. Columns are not
                            ' removed, so one column can be paired with several fields.
                            Exit For

                        End If
                    Next

                End If
            Next
        Else
            Exit Sub
        End If
        Exit Sub
eh:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonForward2_Click/frmaccess> " & Err.Description)
    End Sub

    Private Sub ListViewVariables_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewVariables.ItemChecked
        On Error GoTo eh

        ' Index of the item whose check state just changed.
        varindex1 = e.Item.Index

        Dim i As Integer = 0

        ' VarItem1 becomes the text of the last checked item at or before that index. Example:
        ' item 1 is checked and the user checks item 3. Both qualify, VarItem1 takes item 3's
        ' text, and the next loop unchecks item 1.
        For i = 0 To ListViewVariables.Items.Count - 1
            If ListViewVariables.Items.Item(i).Checked Then
                If varindex1 < ListViewVariables.Items(i).Index Then
                Else
                    VarItem1 = ListViewVariables.Items(i).Text
                End If
            End If
        Next

        ' Matching is by text, so items with equal text stay checked together. Each uncheck raises
        ' ItemChecked again, and that nested call leaves VarItem1 on the newly checked item.
        For i = 0 To ListViewVariables.Items.Count - 1
            If ListViewVariables.Items(i).Text <> VarItem1 Then
                'uncheck all other checkboxes for demographics
                ListViewVariables.Items.Item(i).Checked = False
            End If
        Next

        Exit Sub
eh:
        MessageBox.Show(Err.Description)
        StoreError("<ListViewVariables_ItemChecked/frmaccess> " & Err.Description)
    End Sub

    Private Sub ListViewColumns_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewColumns.ItemChecked
        On Error GoTo eh

        ' This applies the same single-check rule to the columns list, using varindex2 and
        ' VarItem2.
        varindex2 = e.Item.Index

        Dim i As Integer = 0

        For i = 0 To ListViewColumns.Items.Count - 1
            If ListViewColumns.Items.Item(i).Checked Then
                If varindex2 < ListViewColumns.Items(i).Index Then
                Else
                    VarItem2 = ListViewColumns.Items(i).Text
                End If
            End If
        Next

        ' Columns of the same name from two tables stay checked together. ButtonForward2 then uses
        ' the later one.
        For i = 0 To ListViewColumns.Items.Count - 1
            If ListViewColumns.Items(i).Text <> VarItem2 Then
                'uncheck all other checkboxes for demographics
                ListViewColumns.Items.Item(i).Checked = False
            End If
        Next

        Exit Sub
eh:
        MessageBox.Show(Err.Description)
        StoreError("<ListViewColumns_ItemChecked/frmaccess> " & Err.Description)
    End Sub

    Private Sub ButtonBackward2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackward2.Click
        On Error GoTo eh

        Dim i As Integer

        If ListViewVarcol.Items.Count > 0 Then
            ' The backward walk keeps removals from skipping the next selected row.
            For i = ListViewVarcol.Items.Count - 1 To 0 Step -1
                If ListViewVarcol.Items.Item(i).Selected = True Then
                    ' The field name comes back from subitem 1 and is added at the end of the
                    ' list, not at its old position.
                    ListViewVariables.Items.Add(ListViewVarcol.Items(i).SubItems.Item(1).Text)

                    If ListViewVarcol.Items(i).SubItems.Item(1).Text = "Mobile Number" Then
                        ButtonImport.Enabled = False
                    End If

                    ' After the add the list is never empty, so OK is always disabled here.
                    If ListViewVariables.Items.Count > 0 Then
                        ButtonOK.Enabled = False
                    End If

                    ListViewVarcol.Items.Item(i).Remove()
                    ' The decrement keeps h equal to the row count that ButtonForward2 relies on.
                    h = (h - 1)
                End If
            Next
        Else
            Exit Sub

        End If
        Exit Sub
eh:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonBackward2_Click/frmaccess> " & Err.Description)
    End Sub

End Class
