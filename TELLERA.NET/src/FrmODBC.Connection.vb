' Connects to an ODBC data source named in the form, lists one table's columns, lets the user pick
' columns into a SELECT query, and previews the rows in FrmDiplayquery. The steps run in order.
' cmdrefresh_Click tests the connection and enables the next controls. cmdshow_Click fills
' Listfields with column names. ButtonForward1_Click and ButtonBackward1_Click move columns into
' and out of Lstfieldtable as "table.column" entries and rebuild txtquery through GenerateQuery.
' cmdtest_Click runs that query. Form load fills ListViewVariables either from fixed contact
' fields plus XML group combos, or from FrmTemplate's linked variables.
Imports System.Data.Odbc
Imports Microsoft.Office.Interop
Imports System.Data.oledb

Partial Public Class FrmODBC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets every list, the progress bar and the query, then opens a connection only to prove the
    ''' credentials work and closes it at once; each later handler opens its own. If Open fails, the
    ''' handler reports it and txtTableName stays cleared and disabled, because that happened before
    ''' the attempt.
    ''' </summary>
    Private Sub cmdrefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdrefresh.Click

        On Error GoTo errhandler
        txtTableName.Text = Nothing
        txtTableName.Enabled = False
        Lstfieldtable.Items.Clear()
        ListViewVarcol.Items.Clear()
        Listfields.Items.Clear()
        ListViewColumns.Items.Clear()
        pbODBC.Value = 0
        txtquery.Text = Nothing
        ' For server "Sales", user "u" and password "p" this gives "DSN=Sales;Uid=u;Pwd=p".
        ' cmdshow_Click and cmdtest_Click build the same string, so the three must stay in step.
        Dim strcnstring As String = "DSN=" & txtservername.Text & ";Uid=" & txtusername.Text & ";Pwd=" & Txtpassword.Text
        Dim objOdbcconnect As New OdbcConnection()
        objOdbcconnect.ConnectionString = strcnstring
        objOdbcconnect.Open()
        MsgBox("connection succeeded", MsgBoxStyle.Information, "Connecting to DB...")
        cmdshow.Enabled = True
        ButtonImport.Enabled = True
        txtTableName.Enabled = True
        objOdbcconnect.Close()
        Exit Sub
errhandler:
        MessageBox.Show(Err.Description)
        StoreError("< cmdrefresh/FrmODBC> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Hides the rules group and applies the design flags; when both flags are set, both theme
    ''' routines run, grey first. cmdtest stays disabled until columns have been chosen.
    ''' </summary>
    Private Sub FrmODBC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error GoTo errhandler
        GroupBoxrules.SendToBack()
        GroupBoxrules.Visible = False

        If boolGreyDesign Then
            SilverGrey()
        End If

        If boolOriginalDesign Then
            OriginalBlue()
        End If
        cmdtest.Enabled = False

        ' Import mode offers twelve fixed contact fields and eight group combos, each seeded with
        ' "None". The flag is cleared at the end of this branch, so the next load takes the
        ' FrmTemplate branch unless the flag is set again.
        If boolImportODBC Then
            ButtonExit2.Visible = False
            ButtonOK.Visible = False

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

            ComboBox1.Items.Add("None")
            ComboBox1.Text = "None"
            ComboBox2.Items.Add("None")
            ComboBox2.Text = "None"
            ComboBox3.Items.Add("None")
            ComboBox3.Text = "None"
            ComboBox4.Items.Add("None")
            ComboBox4.Text = "None"
            ComboBox5.Items.Add("None")
            ComboBox5.Text = "None"
            ComboBox6.Items.Add("None")
            ComboBox6.Text = "None"
            ComboBox7.Items.Add("None")
            ComboBox7.Text = "None"
            ComboBox8.Items.Add("None")
            ComboBox8.Text = "None"

            ' strvar counts group elements from 1; a ninth or later group matches no branch, so it
            ' is walked past without filling any label or combo.
            Dim strvar As Integer
            Dim xmlDoc As New Xml.XmlDocument
            xmlDoc.XmlResolver = Nothing
            ' strgroupsname must name a loadable XML file whose root holds a "Groups" element; if
            ' that element is missing, the For Each below fails and the error handler reports it.
            ' Every child must be an element, because the loop variable is typed XmlElement.
            xmlDoc.Load(strgroupsname)
            strvar = 1
            For Each ParentNode As Xml.XmlElement In xmlDoc.DocumentElement("Groups")
                If strvar = 1 Then
                    LabelGrp1.Text = ParentNode.LocalName
                    ' The group is looked up again by its own name, and Item returns the first
                    ' child of that name. If two groups share a name, the second label's combo
                    ' receives the first group's children.
                    For Each IndVariableNode As Xml.XmlElement In xmlDoc.DocumentElement("Groups").Item(LabelGrp1.Text)
                        ' Children whose names contain "Counter", such as "VisitCounter", are left
                        ' out of the combo.
                        If InStr(1, IndVariableNode.LocalName, "Counter") = 0 Then
                            ComboBox1.Items.Add(IndVariableNode.LocalName)
                        End If
                    Next
                ElseIf strvar = 2 Then
                    LabelGrp2.Text = ParentNode.LocalName
                    For Each IndVariableNode As Xml.XmlElement In xmlDoc.DocumentElement("Groups").Item(LabelGrp2.Text)
                        If InStr(1, IndVariableNode.LocalName, "Counter") = 0 Then
                            ComboBox2.Items.Add(IndVariableNode.LocalName)
                        End If
                    Next
                ElseIf strvar = 3 Then
                    LabelGrp3.Text = ParentNode.LocalName
                    For Each IndVariableNode As Xml.XmlElement In xmlDoc.DocumentElement("Groups").Item(LabelGrp3.Text)
                        If InStr(1, IndVariableNode.LocalName, "Counter") = 0 Then
                            ComboBox3.Items.Add(IndVariableNode.LocalName)
                        End If
                    Next
                ElseIf strvar = 4 Then
                    LabelGrp4.Text = ParentNode.LocalName
                    For Each IndVariableNode As Xml.XmlElement In xmlDoc.DocumentElement("Groups").Item(LabelGrp4.Text)
                        If InStr(1, IndVariableNode.LocalName, "Counter") = 0 Then
                            ComboBox4.Items.Add(IndVariableNode.LocalName)
                        End If
                    Next
                ElseIf strvar = 5 Then
                    LabelGrp5.Text = ParentNode.LocalName
                    For Each IndVariableNode As Xml.XmlElement In xmlDoc.DocumentElement("Groups").Item(LabelGrp5.Text)
                        If InStr(1, IndVariableNode.LocalName, "Counter") = 0 Then
                            ComboBox5.Items.Add(IndVariableNode.LocalName)
                        End If
                    Next
                ElseIf strvar = 6 Then
                    LabelGrp6.Text = ParentNode.LocalName
                    For Each IndVariableNode As Xml.XmlElement In xmlDoc.DocumentElement("Groups").Item(LabelGrp6.Text)
                        If InStr(1, IndVariableNode.LocalName, "Counter") = 0 Then
                            ComboBox6.Items.Add(IndVariableNode.LocalName)
                        End If
                    Next
                ElseIf strvar = 7 Then
                    LabelGrp7.Text = ParentNode.LocalName
                    For Each IndVariableNode As Xml.XmlElement In xmlDoc.DocumentElement("Groups").Item(LabelGrp7.Text)
                        If InStr(1, IndVariableNode.LocalName, "Counter") = 0 Then
                            ComboBox7.Items.Add(IndVariableNode.LocalName)
                        End If
                    Next
                ElseIf strvar = 8 Then
                    LabelGrp8.Text = ParentNode.LocalName
                    For Each IndVariableNode As Xml.XmlElement In xmlDoc.DocumentElement("Groups").Item(LabelGrp8.Text)
                        If InStr(1, IndVariableNode.LocalName, "Counter") = 0 Then
                            ComboBox8.Items.Add(IndVariableNode.LocalName)
                        End If
                    Next
                End If
                strvar = strvar + 1
            Next
            boolImportODBC = False
        Else
            ' Outside import mode the variable list is copied item by item, by text only, from the
            ' FrmTemplate form's ListViewLinkVar.
            Dim intI As Integer
            For intI = 0 To FrmTemplate.ListViewLinkVar.Items.Count - 1
                Me.ListViewVariables.Items.Add(FrmTemplate.ListViewLinkVar.Items(intI).Text)
            Next

        End If
        Exit Sub
errhandler:
        MessageBox.Show(Err.Description)
        StoreError("<FrmODBC_Load/FrmODBC> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Runs "select * from" the typed table only to read its column names from the reader, without
    ''' fetching rows into the lists. The reader is kept in dr, which is not local to this method.
    ''' </summary>
    Private Sub cmdshow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdshow.Click
        Dim strSql As String
        Dim intI As Integer

        Dim objOdbcconnect As OdbcConnection
        Dim objOdbcCommand As OdbcCommand

        On Error GoTo errhandler
        Lstfieldtable.Items.Clear()
        ListViewVarcol.Items.Clear()
        Listfields.Items.Clear()
        ListViewColumns.Items.Clear()
        txtquery.Text = Nothing
        objOdbcconnect = New OdbcConnection
        objOdbcCommand = New OdbcCommand
        Dim strcnstring As String = "DSN=" & txtservername.Text & ";Uid=" & txtusername.Text & ";Pwd=" & Txtpassword.Text
        objOdbcconnect.ConnectionString = strcnstring
        objOdbcconnect.Open()
        ' With a blank table name the connection is opened and closed and the lists stay empty.
        If Trim(txtTableName.Text) <> "" Then
            Listfields.Items.Clear()
            strSql = "select * from " & txtTableName.Text

            objOdbcCommand.CommandText = strSql
            objOdbcCommand.Connection = objOdbcconnect
            dr = objOdbcCommand.ExecuteReader
            ' This header text becomes the "table." prefix that ButtonForward1_Click adds to each
            ' column and that ButtonBackward1_Click strips off again.
            Listfields.Columns(0).Text = txtTableName.Text
            For intI = 0 To dr.FieldCount - 1
                Listfields.Items.Add(dr.GetName(intI))
            Next
            dr.Close()
            dr = Nothing
        End If
        objOdbcconnect.Close()
        objOdbcCommand = Nothing

        Exit Sub
errhandler:
        If objOdbcconnect IsNot Nothing Then objOdbcconnect.Close()
        MessageBox.Show(Err.Description)
        StoreError("< cmdshow_Click/FrmODBC> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Keeps at most one checked variable. The first loop picks the last checked item at or before
    ''' the changed index; the second unchecks every item with other text. Example: item 2 is
    ''' checked and the user checks item 5, so VarItem1 becomes item 5's text and item 2 is
    ''' unchecked. If the user checks item 1 while item 5 is checked, item 5 is skipped and
    ''' unchecked. Each uncheck raises this event again in a nested call. Items sharing the same
    ''' text can stay checked together.
    ''' </summary>
    Private Sub ListViewVariables_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewVariables.ItemChecked
        Dim intI As Integer
        On Error GoTo errhandler
        varindex1 = e.Item.Index
        For intI = 0 To ListViewVariables.Items.Count - 1
            If ListViewVariables.Items.Item(intI).Checked = True Then
                If varindex1 < ListViewVariables.Items.Item(intI).Index Then Continue For
                VarItem1 = ListViewVariables.Items.Item(intI).Text
            End If
        Next
        For intI = 0 To ListViewVariables.Items.Count - 1
            If ListViewVariables.Items.Item(intI).Text <> VarItem1 Then
                ListViewVariables.Items.Item(intI).Checked = False
            End If
        Next

        Exit Sub
errhandler:
        MessageBox.Show(Err.Description)
        StoreError("<ListViewVariables_ItemChecked/FrmODBC> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Same single-check rule as ListViewVariables_ItemChecked, applied to the result columns with
    ''' varindex2 and VarItem2.
    ''' </summary>
    Private Sub ListViewColumns_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewColumns.ItemChecked
        Dim intI As Integer
        On Error GoTo errhandler
        varindex2 = e.Item.Index
        For intI = 0 To ListViewColumns.Items.Count - 1
            If ListViewColumns.Items.Item(intI).Checked = True Then
                If varindex2 < ListViewColumns.Items.Item(intI).Index Then Continue For
                VarItem2 = ListViewColumns.Items.Item(intI).Text

            End If
        Next
        For intI = 0 To ListViewColumns.Items.Count - 1
            If ListViewColumns.Items.Item(intI).Text <> VarItem2 Then
                ListViewColumns.Items.Item(intI).Checked = False
            End If
        Next

        Exit Sub
errhandler:
        MessageBox.Show(Err.Description)
        StoreError("<ListViewColumns_ItemChecked/FrmODBC> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Moves checked columns from Listfields into Lstfieldtable. Header "Customers" with item
    ''' "Name" becomes "Customers.Name". The loop runs backwards so that Remove does not shift
    ''' indexes not yet visited.
    ''' </summary>
    Private Sub ButtonForward1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonForward1.Click
        Dim intI, intJ As Integer
        Dim strfield As String = ""

        ListViewColumns.Items.Clear()
        On Error GoTo errhandler
        If Listfields.Items.Count < 1 Then Exit Sub
        For intI = Listfields.Items.Count - 1 To 0 Step -1
            If Listfields.Items.Item(intI).Checked = True Then
                For intJ = 0 To Lstfieldtable.Items.Count - 1
                    ' Duplicates are found after trimming and lower-casing, so "customers.name"
                    ' matches "Customers.Name". A duplicate is neither added nor removed; it stays
                    ' checked in Listfields.
                    If LCase(Trim(Listfields.Columns(0).Text & "." & Trim(Listfields.Items.Item(intI).Text))) = Trim(LCase(Lstfieldtable.Items.Item(intJ).Text)) Then GoTo nextfield
                Next
                Lstfieldtable.Items.Add(Listfields.Columns(0).Text & "." & Listfields.Items.Item(intI).Text)
                strfield = strfield & "," & Listfields.Columns(0).Text & "." & Listfields.Items.Item(intI).Text
                Listfields.Items.Item(intI).Remove()
            End If
nextfield:
        Next
        intI = 0
        For intJ = 0 To Lstfieldtable.Items.Count - 1
            If Lstfieldtable.Items(intJ).SubItems(0).Text = " " Then
                Exit For
            End If
            intI = intI + 1
        Next
        ' The query is rebuilt from the whole of Lstfieldtable, not only from the columns just
        ' moved.
        txtquery.Text = GenerateQuery()

        ' The table name is locked once any column is chosen, because GenerateQuery takes the FROM
        ' part from txtTableName while the chosen columns keep their old prefix.
        If Lstfieldtable.Items.Count <> 0 Then
            txtTableName.Enabled = False
        End If
        cmdtest.Enabled = True

        Exit Sub
errhandler:
        MessageBox.Show(Err.Description)
        StoreError("< ButtonForward1_Click/FrmODBC> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Joins every non-blank Lstfieldtable text after ", " and drops the first two characters.
    ''' Items "Customers.Name" and "Customers.Email" with table "Customers" give "select
    ''' Customers.Name, Customers.Email from Customers". It returns "" when either the table or the
    ''' column list is blank. On an error it returns Nothing, which leaves txtquery empty.
    ''' </summary>
    Private Function GenerateQuery() As String
        Dim intI As Integer
        Dim strColumns As String
        Dim strtables As String

        strColumns = ""
        strtables = ""
        On Error GoTo errhandler
        For intI = 0 To Lstfieldtable.Items.Count - 1
            If Trim(Lstfieldtable.Items(intI).SubItems(0).Text) <> "" Then
                strColumns = strColumns & ", " & Lstfieldtable.Items.Item(intI).Text
            End If
        Next intI

        strtables = txtTableName.Text

        strtables = Trim(strtables)
        If strtables <> "" And strColumns <> "" Then

            strColumns = strColumns.Substring(2)

            strColumns = "select " & strColumns & " from " & strtables

            GenerateQuery = strColumns
        Else
            GenerateQuery = ""
        End If
        ' TextBox1 mirrors the trimmed table name each time the query is rebuilt.
        TextBox1.Text = strtables

        Exit Function
errhandler:
        MessageBox.Show(Err.Description)
        StoreError("<GenerateQuery/FrmODBC> " & Err.Description)
    End Function

    Private Sub txtQuery_Change()
        If Trim(txtquery.Text) <> "" Then
            cmdtest.Enabled = True
        Else
            cmdtest.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Removes the checked Lstfieldtable entries from Cmbprimarykey and cmbvariablefield, then
    ''' moves them back to Listfields.
    ''' </summary>
    Private Sub ButtonBackward1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackward1.Click
        Dim intI, intJ, intK As Integer

        On Error GoTo errhandler
        ListViewColumns.Items.Clear()

        If Lstfieldtable.Items.Count <> 0 Then
            cmdtest.Enabled = True
        End If

' The For bound is fixed on entry and RemoveAt shifts later indexes, so after each removal the
' scan restarts from the top until no checked entry matches.
firstlistdeleted:
        For intI = 0 To Lstfieldtable.Items.Count - 1
            If Lstfieldtable.Items.Item(intI).Checked = True Then
                For intJ = 0 To Cmbprimarykey.Items.Count - 1
                    If Lstfieldtable.Items.Item(intI).Text = Cmbprimarykey.Items(intJ).ToString() Then
                        Cmbprimarykey.Items.RemoveAt(intJ)
                        GoTo firstlistdeleted
                    End If
                Next
            End If
        Next

secondlistdeleted:
        For intI = 0 To Lstfieldtable.Items.Count - 1
            If Lstfieldtable.Items.Item(intI).Checked = True Then
                For intJ = 0 To Me.cmbvariablefield.Items.Count - 1
                    If Lstfieldtable.Items.Item(intI).Text = Me.cmbvariablefield.Items(intJ).ToString() Then
                        Me.cmbvariablefield.Items.RemoveAt(intJ)
                        GoTo secondlistdeleted
                    End If
                Next
            End If
        Next

thirdlistdeleted:
        For intI = Lstfieldtable.Items.Count - 1 To 0 Step -1
            If Lstfieldtable.Items.Item(intI).Checked = True Then
                ' Only the part after the first dot goes back, so "Customers.Name" returns as
                ' "Name". Text without a dot gives 0 here, and Mid from position 1 returns it
                ' whole.
                intK = InStr(Lstfieldtable.Items.Item(intI).Text, ".", CompareMethod.Text)
                Listfields.Items.Add(Mid(Lstfieldtable.Items.Item(intI).Text, intK + 1))
                Listfields.Refresh()
                Lstfieldtable.Items.Item(intI).Remove()
                GoTo thirdlistdeleted
            End If
        Next
        txtquery.Text = GenerateQuery()

        ' Once no columns are left, the table name can be edited again.
        If Lstfieldtable.Items.Count = 0 Then
            txtTableName.Enabled = True
        End If
        Exit Sub
errhandler:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonBackward1_Click/FrmODBC> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Runs the built query and shows its rows in FrmDiplayquery. It refills ListViewColumns with
    ''' the bare column names and, in import mode or when GroupBox1 is visible, resets
    ''' ListViewVariables to the fixed contact fields. That gives the two lists the checked items
    ''' pair up.
    ''' </summary>
    Private Sub cmdtest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdtest.Click
        Dim objOdbcconnect As New OdbcConnection()
        Dim objOdbcCommand As New OdbcCommand()
        Dim objOdbcdataadapter As OdbcDataAdapter
        Dim strcnstring As String
        Dim objDataset As DataSet
        Dim strSql As String = ""
        Dim strheader1, strheader2 As String
        Dim intJ, intK As Integer
        Dim datacolumn As Object
        Dim Records As Long

        On Error GoTo errhandler
        strheader2 = ", "
        strheader1 = ""
        intK = 0
        pos = 0
        pbODBC.Value = 0

        ListViewColumns.Items.Clear()
        ListViewVarcol.Items.Clear()
        If boolImportODBC = True Or GroupBox1.Visible = True Then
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
        If txtquery.Text <> "" Then

            For intJ = 0 To Lstfieldtable.Items.Count - 1
                datacolumn = Split(Lstfieldtable.Items(intJ).Text, ".")
                ' Each entry must be in "table.column" form; element 1 of the split is the column,
                ' so "Customers.Name" adds "Name".
                ListViewColumns.Items.Add(datacolumn(1))
            Next intJ

            strcnstring = "DSN=" & txtservername.Text & ";Uid=" & txtusername.Text & ";Pwd=" & Txtpassword.Text
            ' The working connection string is kept in ConnectionStringTemplate for use after this
            ' form.
            ConnectionStringTemplate = strcnstring
            strSql = Trim(txtquery.Text)
            objOdbcconnect.ConnectionString = strcnstring
            objOdbcdataadapter = New OdbcDataAdapter(txtquery.Text, objOdbcconnect)

            objDataset = New DataSet
            ' Fill opens the closed connection itself, reads every row into a new table and closes
            ' it again.
            objOdbcdataadapter.Fill(objDataset)

            Records = objDataset.Tables(0).Rows.Count

            FrmDiplayquery.DataGridView1.DataSource = objDataset.Tables(0)

            FrmDiplayquery.DataGridView1.Refresh()
            FrmDiplayquery.Show()

            objOdbcconnect.Close()
            objOdbcCommand = Nothing
            ' Subtracts one from the grid's row count, which assumes the grid shows its blank
            ' new-row line. For 10 fetched rows with that line shown, the label reads "10
            ' Record(s)".
            FrmDiplayquery.LabelCountlvquery.Text = CStr(FrmDiplayquery.DataGridView1.Rows.Count - 1) & "  Record(s)"
            FrmDiplayquery.Show()
            ' Disabled after a run, so the query runs again only after the column selection
            ' changes.
            cmdtest.Enabled = False

        End If
        Exit Sub
errhandler:
        MessageBox.Show(Err.Description)
        StoreError("<cmdtest_Click/FrmODBC> " & Err.Description)
    End Sub


End Class
