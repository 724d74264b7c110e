' Lets the user build a SQL Server query from table columns, run it, and map the result columns
' onto a fixed list of contact fields. ButtonBackward1 takes checked "table.column" entries back
' out of the selection and regenerates the query text through GenerateQuery. cmdtest builds a
' connection string from the authentication radio buttons, runs the query into a DataSet, shows it
' in FrmDiplayquery and reloads the column and field lists. ButtonForward2 and ButtonBackward2
' pair and unpair one checked field with one checked column in ListViewVarcol, and the counter h
' must stay equal to that list's row count. Handler errors are shown in a message box and logged
' through StoreError.
Imports System.Data.OleDb
Imports System.Data.Common
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Partial Public Class FrmSQL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection string built by cmdtest_Click; it stays Nothing if neither authentication radio
    ''' button is checked.
    ''' </summary>
    Dim ConnString As String
    ''' <summary>
    ''' Form-level copy of the last connection string, so it outlives the handler that built it.
    ''' </summary>
    Dim ConnectionStringTemplate As String
    ''' <summary>
    ''' Result column paired with "Mobile Number", recorded in ButtonForward2_Click.
    ''' </summary>
    Dim strMobileCol As String
    ''' <summary>
    ''' Text of the single item left checked by the ItemChecked handlers; items are matched by text,
    ''' not by index.
    ''' </summary>
    Dim VarItem1, VarItem2 As String
    Dim varindex1, varindex2 As Integer
    ''' <summary>
    ''' Row count of ListViewVarcol, used as the index of the row just added; reset in
    ''' cmdtest_Click, raised in ButtonForward2_Click and lowered in ButtonBackward2_Click.
    ''' </summary>
    Dim h As Integer
    Dim SQLStr As String
    Dim SQLCmd As SqlCommand
    Dim SQLdr As SqlDataReader
    Dim strGroupSub As String
    Dim boolrulessql As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Takes every checked entry of Lstfieldtable back out of the query: drops it from the key and
    ''' variable combos, returns it to Listfields and rebuilds the query text.
    ''' </summary>
    Private Sub ButtonBackward1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackward1.Click
        On Error GoTo 3
        Dim k, y As Integer
' Each match removes one combo item and restarts the scan, so the loop ends once no checked entry
' has a match left.
restart:
        For k = Lstfieldtable.Items.Count - 1 To 0 Step -1
            If Lstfieldtable.Items(k).Checked Then


                For y = Cmbprimarykey.Items.Count - 1 To 0 Step -1

                    If Lstfieldtable.Items(k).Text = Cmbprimarykey.Items(y).ToString() Then

                        Cmbprimarykey.Items.RemoveAt(y)

                        GoTo restart
                    End If
                Next
            End If
        Next
' Same restart pattern; an entry found in cmbvariablefield is also added to Listfields under its
' full qualified text.
restart2:
        For k = Lstfieldtable.Items.Count - 1 To 0 Step -1
            If Lstfieldtable.Items(k).Checked Then


                For y = cmbvariablefield.Items.Count - 1 To 0 Step -1

                    If Lstfieldtable.Items(k).Text = cmbvariablefield.Items(y).ToString() Then

                        cmbvariablefield.Items.RemoveAt(y)

                        Listfields.Items.Add(Lstfieldtable.Items(k).Text)

                        GoTo restart2
                    End If

                Next
            End If
        Next
        Dim u As Integer
' Each pass removes one checked item, so the restart ends when none remain checked.
restart3:
        For k = Lstfieldtable.Items.Count - 1 To 0 Step -1
            If Lstfieldtable.Items(k).Checked Then
                ' For "Customers.Phone" InStr gives 10 and Mid from 11 gives "Phone"; with no dot
                ' InStr gives 0 and the whole text is kept.
                u = InStr(Lstfieldtable.Items(k).Text, ".", CompareMethod.Text)
                Listfields.Items.Add(Mid(Lstfieldtable.Items(k).Text, u + 1))
                Listfields.Refresh()
                Lstfieldtable.Items(k).Remove()
                GoTo restart3
            End If
        Next

        ' The query is regenerated only after the lists reach their final state.
        txtquery.Text = GenerateQuery()
        ' With no fields left, the user may pick a different table again.
        If Lstfieldtable.Items.Count = 0 Then
            lstTables.Enabled = True
        End If

        Exit Sub

3:      MessageBox.Show(Err.Description)
        StoreError("<ButtonBackward1/FrmSQL> " & Err.Description)

    End Sub

    ''' <summary>
    ''' Runs the query text against the chosen server, shows the rows in FrmDiplayquery and resets
    ''' the column-to-field mapping for a new pass.
    ''' </summary>
    Private Sub cmdtest_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdtest.Click
        Dim Sqlstr As String
        Dim objFields As Object
        Dim objConnection As SqlConnection
        Dim objCommand As SqlCommand
        Dim i As Integer
        If txtquery.TextLength = 0 Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ConnString = Nothing
        Dim arr As Object
        Dim delimeter As String
        Dim strtxt As String
        delimeter = ", "
        strtxt = ""
        ' The mapping restarts empty, so the row counter must go back to zero along with
        ' ListViewVarcol.
        h = 0
        ListViewVarcol.Items.Clear()
        pbSQL.Value = 0

        ' In import mode the twelve contact fields are reloaded so every field can be mapped
        ' again.
        If boolImportSql Or GroupBox1.Visible = True Then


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
        Dim v, p As Integer
        v = 0
        ListViewColumns.Items.Clear()
        On Error GoTo 5
        If txtquery.Text = "" Then
            Exit Sub

        End If


        ' Fills ListViewColumns with the part after the first dot of each selected entry;
        ' "Orders.Total" gives "Total". An entry without a dot has no arr(1), which jumps to the
        ' error handler.
        For p = 0 To Lstfieldtable.Items.Count - 1

            arr = Split(Lstfieldtable.Items.Item(p).Text, ".")
            ListViewColumns.Items.Add(arr(1))
        Next

        ' RadioButton1 selects Windows integrated security; RadioButton2 passes the typed login
        ' and password.
        If RadioButton1.Checked = True Then
            ConnString = "Data Source=" & txtservername.Text & ";Initial Catalog=" & cmbDataBase.Text & ";Integrated Security=True"
            ConnectionStringTemplate = ConnString
        ElseIf RadioButton2.Checked = True Then

            ConnString = "server=" & txtservername.Text & ";User ID=" & txtusername.Text & ";Password= " & Txtpassword.Text & ";Initial Catalog=" & cmbDataBase.Text
            ConnectionStringTemplate = ConnString
        End If
        Dim tmpStr, strtmp As String

        tmpStr = Trim(txtquery.Text)
        objConnection = New SqlConnection
        objCommand = New SqlCommand
        objConnection.ConnectionString = ConnString
        objCommand.Connection = objConnection
        objConnection.Open()

        Dim da As SqlDataAdapter ' declare the SqlDataAdapter first
        Dim ds As DataSet             ' declare the DataSet object
        ' The adapter runs the raw query text; Fill loads only the first result set into
        ' ds.Tables(0).
        da = New SqlDataAdapter(txtquery.Text, objConnection) ' init the SqlDataAdapter
        ds = New Data.DataSet
        da.Fill(ds)
        objConnection.Close()

        Dim intcount As Long
        ' The row count is taken before the grid is bound, for the record label.
        intcount = ds.Tables(0).Rows.Count
        FrmDiplayquery.DataGridView1.DataSource = ds.Tables(0)
        FrmDiplayquery.DataGridView1.Refresh()
        FrmDiplayquery.Show()

        Me.Cursor = Cursors.Arrow

        FrmDiplayquery.LabelCountlvquery.Text() = (intcount & " Record(s)")
        FrmDiplayquery.Show()


        Exit Sub
5:      Me.Cursor = Cursors.Arrow
        ' The handler runs after any failure, so the cursor is restored and the connection closed
        ' before the message is shown.
        If objConnection IsNot Nothing Then objConnection.Close()
        MessageBox.Show(Err.Description)
        StoreError("<cmdtest_Click/FrmSQL> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Pairs the checked contact field with the checked result column, moving both into one
    ''' ListViewVarcol row.
    ''' </summary>
    Private Sub ButtonForward2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonForward2.Click
        On Error GoTo 4

        If ListViewColumns.Items.Count > 0 Then
            Dim i, z As Integer

            For z = ListViewVariables.Items.Count - 1 To 0 Step -1
                If ListViewVariables.Items(z).Checked = True Then



                    For i = ListViewColumns.Items.Count - 1 To 0 Step -1
                        If ListViewColumns.Items(i).Checked = True Then
                            If ListViewVariables.Items(z).Text = "Mobile Number" Then
                                ButtonImport.Enabled = True
                                strMobileCol = ListViewColumns.Items(i).Text
                                ' OK becomes usable here only when "Mobile Number" is the last
                                ' unmapped field.
                                ButtonOK.Enabled = (ListViewVariables.Items.Count = 1)
                            End If


                            ListViewVarcol.Items.Add(ListViewColumns.Items(i).Text)
                            ListViewColumns.Items(i).Remove()
                            ' Items(h) is the row just added because h equals the row count;
                            ' SubItems(1) then holds the field name that ButtonBackward2_Click
                            ' reads back.
                            ListViewVarcol.Items(h).SubItems.Add(0).Text = ListViewVariables.Items(z).Text
                            h += 1

                            ListViewVariables.Items.Item(z).Remove()
                            ' OK is enabled once every contact field has been mapped.
                            If ListViewVariables.Items.Count = 0 Then
                                ButtonOK.Enabled = True

                            End If
                            ' Only one column is paired per field.
                            Exit For
                        End If
                    Next
                End If


            Next

        Else
            Exit Sub
        End If

        Exit Sub
4:      MessageBox.Show(Err.Description)
        StoreError("< ButtonForward2_Click/FrmSQL> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Keeps at most one field checked: picks the last checked item at or before the changed index,
    ''' then unchecks all items with other text.
    ''' </summary>
    Private Sub ListViewVariables_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewVariables.ItemChecked
        On Error GoTo 7
        Dim j As Integer

        varindex1 = e.Item.Index

        For j = 0 To ListViewVariables.Items.Count - 1
            If ListViewVariables.Items(j).Checked = True Then
                ' Checking item 1 while 5 is checked picks item 1, since 5 lies past the changed
                ' index; 5 is then unchecked.
                If varindex1 < ListViewVariables.Items(j).Index Then
                Else
                    VarItem1 = ListViewVariables.Items(j).Text
                End If
            End If

        Next

        For j = 0 To ListViewVariables.Items.Count - 1
            If ListViewVariables.Items(j).Text = VarItem1 Then
            Else
                ' Unchecking raises this event again; the nested call finds the same remaining
                ' item, so the choice does not change.
                ListViewVariables.Items(j).Checked = False
            End If
        Next

        Exit Sub
7:      MessageBox.Show(Err.Description)
        StoreError("<ListViewVariables_ItemChecked/FrmSQL> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Same single-check rule as ListViewVariables_ItemChecked, applied to the result columns.
    ''' </summary>
    Private Sub ListViewColumns_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewColumns.ItemChecked
        On Error GoTo 6
        Dim i, t As Integer

        varindex2 = e.Item.Index

        For i = 0 To ListViewColumns.Items.Count - 1
            If ListViewColumns.Items(i).Checked = True Then
                If varindex2 < ListViewColumns.Items(i).Index Then
                Else
                    VarItem2 = ListViewColumns.Items(i).Text
                End If
            End If

        Next

        For t = 0 To ListViewColumns.Items.Count - 1
            If ListViewColumns.Items(t).Text = VarItem2 Then
            Else
                ListViewColumns.Items(t).Checked = False
            End If
        Next
        Exit Sub

6:      MessageBox.Show(Err.Description)
        StoreError("<ListViewColumns_ItemChecked/FrmSQL> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Undoes mappings for selected (not checked) ListViewVarcol rows, returning the field and the
    ''' column to their own lists.
    ''' </summary>
    Private Sub ButtonBackward2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackward2.Click
        On Error GoTo 4


        If ListViewVarcol.Items.Count > 0 Then
            Dim i As Integer
            For i = ListViewVarcol.Items.Count - 1 To 0 Step -1
                If ListViewVarcol.Items(i).Selected Then

                    ListViewVariables.Items.Add(ListViewVarcol.Items(i).SubItems(1).Text)


                    If ListViewVarcol.Items(i).SubItems(1).Text = "Mobile Number" Then
                        ButtonImport.Enabled = False

                    End If
                    ListViewColumns.Items.Add(ListViewVarcol.Items(i).SubItems(0).Text)

                    ' A field has just been returned, so the list is non-empty and OK is disabled
                    ' until it is mapped again.
                    If ListViewVariables.Items.Count > 0 Then
                        ButtonOK.Enabled = False
                    End If
                    ListViewVarcol.Items.Item(i).Remove()
                    ' Keeps h equal to the ListViewVarcol row count for the next
                    ' ButtonForward2_Click.
                    h = h - 1
                End If
            Next

        Else
            Exit Sub
        End If
        Exit Sub
4:      MessageBox.Show(Err.Description)
        StoreError("<ButtonBackward2/FrmSQL> " & Err.Description)
    End Sub

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub

End Class
