' Lets the user map contact fields to the columns of one database table reached through an OLE DB
' connection, builds a SELECT from those pairs and previews its rows in FrmDiplayquery. Load fills
' the field list, either with twelve fixed names plus rule combos read from the groups XML file,
' or with the link variables copied from FrmTemplate. cmdrefresh lists the tables, choosing a
' table lists its columns, ButtonForward pairs one checked field with one checked column into
' ListViewVarcol, ButtonBackward2 undoes pairs, and GenerateQuery rebuilds the query text after
' each change. The handlers share the fields myConnection, myCommand, dr, strsql and h, and each
' handler opens and closes its own connection.
Imports System.Data.SqlClient
Imports System.Xml
Imports System.Data.OleDb

Partial Public Class Frmoracle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per form load. The boolimportOracle flag picks the branch: when it is set, the
    ''' fixed field list and the rule combos are built and the flag is cleared; otherwise only
    ''' FrmTemplate's link variables are copied in.
    ''' </summary>
    Private Sub Frmoracle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'open rules groupbox
        GroupBoxrules.SendToBack()
        GroupBoxrules.Visible = False

        ' Any failure below jumps to err_handler, which shows and logs the message and skips the
        ' rest of the load.
        On Error GoTo err_handler

        ' Both theme flags are tested separately, so if both are set the blue design is applied
        ' last and wins.
        If boolGreyDesign = True Then
            SilverGrey()
        End If

        If boolOriginalDesign = True Then
            OriginalBlue()
        End If

        If boolimportOracle = True Then

            ' Set buttons
            Me.ButtonExit2.Visible = False
            Me.ButtonOK.Visible = False


            ' Populate VariableList listview
            Me.ListViewVariables.Items.Add("First Name")
            Me.ListViewVariables.Items.Add("Last Name")
            Me.ListViewVariables.Items.Add("Mobile Number")
            Me.ListViewVariables.Items.Add("Email")
            Me.ListViewVariables.Items.Add("Country")
            Me.ListViewVariables.Items.Add("Address")
            Me.ListViewVariables.Items.Add("Title")
            Me.ListViewVariables.Items.Add("Gender")
            Me.ListViewVariables.Items.Add("DoB")
            Me.ListViewVariables.Items.Add("Business Phone")
            Me.ListViewVariables.Items.Add("Company")
            Me.ListViewVariables.Items.Add("Fax")

            ' populate rules combobox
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

            'Populate rules combo boxes
            Dim leftGroup = 1
            Dim xmlDoc As New XmlDocument
            xmlDoc.Load(strgroupsname)

            For Each itm As XmlElement In xmlDoc.DocumentElement("Groups")

                If leftGroup = 1 Then
                    Me.LabelGrp1.Text = itm.LocalName
                    ' Looks the group up again by the name just stored in the label and adds each
                    ' child element name that does not contain "Counter"; for children "Gold" and
                    ' "GoldCounter" only "Gold" is listed.
                    For Each grp As XmlElement In xmlDoc.DocumentElement("Groups")(Me.LabelGrp1.Text)
                        If InStr(1, grp.LocalName, "Counter") = 0 Then
                            Me.ComboBox1.Items.Add(grp.LocalName)
                        End If
                    Next
                ElseIf leftGroup = 2 Then
                    Me.LabelGrp2.Text = itm.LocalName
                    For Each grp As XmlElement In xmlDoc.DocumentElement("Groups")(Me.LabelGrp2.Text)
                        If InStr(1, grp.LocalName, "Counter") = 0 Then
                            Me.ComboBox2.Items.Add(grp.LocalName)
                        End If
                    Next
                ElseIf leftGroup = 3 Then
                    Me.LabelGrp3.Text = itm.LocalName
                    For Each grp As XmlElement In xmlDoc.DocumentElement("Groups")(Me.LabelGrp3.Text)
                        If InStr(1, grp.LocalName, "Counter") = 0 Then
                            Me.ComboBox3.Items.Add(grp.LocalName)
                        End If
                    Next
                ElseIf leftGroup = 4 Then
                    Me.LabelGrp4.Text = itm.LocalName
                    For Each grp As XmlElement In xmlDoc.DocumentElement("Groups")(Me.LabelGrp4.Text)
                        If InStr(1, grp.LocalName, "Counter") = 0 Then
                            Me.ComboBox4.Items.Add(grp.LocalName)
                        End If
                    Next
                ElseIf leftGroup = 5 Then
                    Me.LabelGrp5.Text = itm.LocalName
                    For Each grp As XmlElement In xmlDoc.DocumentElement("Groups")(Me.LabelGrp5.Text)
                        If InStr(1, grp.LocalName, "Counter") = 0 Then
                            Me.ComboBox5.Items.Add(grp.LocalName)
                        End If
                    Next
                ElseIf leftGroup = 6 Then
                    Me.LabelGrp6.Text = itm.LocalName
                    For Each grp As XmlElement In xmlDoc.DocumentElement("Groups")(Me.LabelGrp6.Text)
                        If InStr(1, grp.LocalName, "Counter") = 0 Then
                            Me.ComboBox6.Items.Add(grp.LocalName)
                        End If
                    Next
                ElseIf leftGroup = 7 Then
                    Me.LabelGrp7.Text = itm.LocalName
                    For Each grp As XmlElement In xmlDoc.DocumentElement("Groups")(Me.LabelGrp7.Text)
                        If InStr(1, grp.LocalName, "Counter") = 0 Then
                            Me.ComboBox7.Items.Add(grp.LocalName)
                        End If
                    Next
                ElseIf leftGroup = 8 Then
                    Me.LabelGrp8.Text = itm.LocalName
                    For Each grp As XmlElement In xmlDoc.DocumentElement("Groups")(Me.LabelGrp8.Text)
                        If InStr(1, grp.LocalName, "Counter") = 0 Then
                            Me.ComboBox8.Items.Add(grp.LocalName)
                        End If
                    Next
                End If
                leftGroup = leftGroup + 1
            Next
            ' Cleared so the next load of this form takes the FrmTemplate branch unless the caller
            ' sets the flag again.
            boolimportOracle = False
        Else
            With FrmTemplate
                ' Copies the text of each FrmTemplate link variable, in order, as the fields to
                ' map.
                For vr As Integer = 0 To .ListViewLinkVar.Items.Count - 1
                    ListViewVariables.Items.Add(.ListViewLinkVar.Items(vr).Text)
                Next
            End With
        End If

        Exit Sub

err_handler:
        MessageBox.Show(Err.Description)
        StoreError("< Frmoracle_Load/Frmoracle> " & Err.Description)

    End Sub

    Private Sub txtusername_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtusername.TextChanged
        ' Only ever enables the test button; clearing the text does not disable it.
        If Len(txtusername.Text) > 0 Then
            cmdtest.Enabled = True
        End If
    End Sub

    Private Sub Txtpassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txtpassword.TextChanged
        If Len(Txtpassword.Text) > 0 Then
            cmdtest.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps one field checked at a time. The first loop picks the text of the checked item with
    ''' the highest index not above the changed item; the second unchecks every item whose text
    ''' differs. With item 2 checked, checking item 5 picks item 5 and unchecks item 2; checking
    ''' item 2 while item 5 is checked skips item 5, picks item 2 and unchecks item 5. Because the
    ''' test is by text, items with equal text stay checked together.
    ''' </summary>
    Private Sub ListViewVariables_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewVariables.ItemChecked

        On Error GoTo err_handler
        varindex1 = e.Item.Index
        For i = 0 To ListViewVariables.Items.Count - 1
            If ListViewVariables.Items(i).Checked = True Then
                If varindex1 < ListViewVariables.Items(i).Index Then
                    Continue For
                End If
                VarItem1 = ListViewVariables.Items(i).Text
            End If
        Next
        For i = 0 To ListViewVariables.Items.Count - 1
            If ListViewVariables.Items(i).Text <> VarItem1 Then
                ListViewVariables.Items(i).Checked = False
            End If
        Next

        Exit Sub

err_handler:
        MessageBox.Show(Err.Description)
        StoreError("<ListViewVariables_ItemChecked/Frmoracle> " & Err.Description)

    End Sub

    ''' <summary>
    ''' Same single-check rule as for the field list, applied to the columns through varindex2 and
    ''' VarItem2.
    ''' </summary>
    Private Sub ListViewColumns_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewColumns.ItemChecked
        On Error GoTo err_handler
        varindex2 = e.Item.Index
        For i = 0 To ListViewColumns.Items.Count - 1
            If ListViewColumns.Items(i).Checked = True Then
                If varindex2 < ListViewColumns.Items(i).Index Then
                    Continue For
                End If
                VarItem2 = ListViewColumns.Items(i).Text
            End If
        Next
        For i = 0 To ListViewColumns.Items.Count - 1
            If ListViewColumns.Items(i).Text <> VarItem2 Then
                ListViewColumns.Items(i).Checked = False
            End If
        Next
        Exit Sub

err_handler:
        MessageBox.Show(Err.Description)
        StoreError("<ListViewColumns_ItemChecked/Frmoracle> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Resets the mapping state and the progress bar, then connects and fills cmbDataBase with the
    ''' first field of each row returned from "tab", which the user picks a table from.
    ''' </summary>
    Private Sub cmdrefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdrefresh.Click
        myCommand = New OleDbCommand
        txtquery.Text = ""
        pbOracle.Value = 0
        cmbDataBase.Enabled = True

        ListViewVarcol.Items.Clear()
        ListViewColumns.Items.Clear()
        cmbDataBase.Items.Clear()
        h = 0

        On Error GoTo err_handler

        If cmbDataBase.Text <> "" Then
            cmbDataBase.Items.Clear()
        End If

        ' Stops only when both boxes are blank; one filled box is enough to attempt the
        ' connection.
        If Trim(Txtpassword.Text) = "" And Trim(txtusername.Text) = "" Then
            MsgBox("Enter Username and/or Password", MsgBoxStyle.Information, "Connecting to DB...")
            Exit Sub
        End If

        strsql = "Select * From tab"

        ' The provider, user, server and password all come from the text boxes; the same string is
        ' rebuilt in each handler that connects.
        myConnection = New OleDbConnection("Provider=OraOLEDB.Oracle;User ID=" & Trim(txtusername.Text) & ";data source=" & txtservername.Text & "; password=" & Txtpassword.Text & ";OLEDB.NET=True")

        myConnection.Open()
        myCommand.Connection = myConnection
        myCommand.CommandText = strsql
        dr = myCommand.ExecuteReader()

        Do While dr.Read()
            ' The loop covers index 0 only, so just the first field of each row is listed.
            For i = 0 To 0
                cmbDataBase.Items.Add(dr(i))
            Next
        Loop

        MsgBox("Connection Succeeded!", MsgBoxStyle.Information, "Connecting to DB...")

        myConnection.Close()
        dr = Nothing
        myCommand = Nothing

        Exit Sub

err_handler:
        MessageBox.Show(Err.Description)
        StoreError("<cmdrefresh_Click/Frmoracle> " & Err.Description)

    End Sub

    ''' <summary>
    ''' Choosing a table reads its column names into ListViewColumns, lowercased and trimmed, and
    ''' clears the query text.
    ''' </summary>
    Private Sub cmbDataBase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDataBase.SelectedIndexChanged
        On Error GoTo err_handler
        Me.pbOracle.Value = 0
        h = 0
        cmdrefresh.Enabled = True

        myCommand = New OleDbCommand
        ' The table name is the combo's text; the ROWNUM condition keeps the result to one row,
        ' since only the column names are needed.
        strsql = "select * from " & cmbDataBase.Text & " WHERE ROWNUM < 2"

        myConnection = New OleDbConnection("Provider=OraOLEDB.Oracle;User ID=" & Trim(txtusername.Text) & ";data source=" & txtservername.Text & "; password=" & Txtpassword.Text & ";OLEDB.NET=True")

        myConnection.Open()
        myCommand.Connection = myConnection
        myCommand.CommandText = strsql
        dr = myCommand.ExecuteReader()
        ' In import mode, or while GroupBox1 is shown, the field list is restored to the twelve
        ' fixed names so mapping starts over for the new table.
        If boolimportOracle = True Or GroupBox1.Visible = True Then
            Me.ListViewVariables.Items.Clear()
            ' POpulate VariableList listview
            Me.ListViewVariables.Items.Add("First Name")
            Me.ListViewVariables.Items.Add("Last Name")
            Me.ListViewVariables.Items.Add("Mobile Number")
            Me.ListViewVariables.Items.Add("Email")
            Me.ListViewVariables.Items.Add("Country")
            Me.ListViewVariables.Items.Add("Address")
            Me.ListViewVariables.Items.Add("Title")
            Me.ListViewVariables.Items.Add("Gender")
            Me.ListViewVariables.Items.Add("DoB")
            Me.ListViewVariables.Items.Add("Business Phone")
            Me.ListViewVariables.Items.Add("Company")
            Me.ListViewVariables.Items.Add("Fax")

        End If
        Me.ListViewColumns.Items.Clear()
        Me.txtquery.Text = ""

        ' FieldCount and GetName give the columns without reading any row.
        For cnt = 0 To dr.FieldCount - 1
            'populate columnlist listview
            Me.ListViewColumns.Items.Add(Trim(LCase(dr.GetName(cnt))))
        Next
        dr = Nothing
        Me.myConnection.Close()
        myCommand = Nothing
        Exit Sub

err_handler:
        MessageBox.Show(Err.Description)
        StoreError("< cmbDataBase_SelectedIndexChanged/Frmoracle> " & Err.Description)
        If myConnection IsNot Nothing Then myConnection.Close()

    End Sub

    ''' <summary>
    ''' Scans fields and columns from the bottom up. For each checked field it takes the lowest
    ''' checked column, adds a ListViewVarcol row holding the column with the field as its subitem,
    ''' and removes the field from the list. Scanning backwards keeps the remaining indexes valid
    ''' after Remove. With the single-check handlers this normally makes one pair per click.
    ''' </summary>
    Private Sub ButtonForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonForward.Click
        On Error GoTo err_handler
        cmdtest.Enabled = True
        If ListViewColumns.Items.Count > 0 Then
            For i = Me.ListViewVariables.Items.Count - 1 To 0 Step -1
                If ListViewVariables.Items(i).Checked = True Then
                    For j = Me.ListViewColumns.Items.Count - 1 To 0 Step -1
                        If Me.ListViewColumns.Items(j).Checked = True Then
                            ' Mapping Mobile Number enables import and records its column in
                            ' strMobileCol; OK is enabled only if it was the last field left.
                            If Me.ListViewVariables.Items(i).Text = "Mobile Number" Then
                                ButtonImport.Enabled = True
                                strMobileCol = ListViewColumns.Items(j).Text
                                ButtonOK.Enabled = (ListViewVariables.Items.Count = 1)
                            End If

                            'add Columns item to ListViewVarcol
                            ListViewVarcol.Items.Add(ListViewColumns.Items(j).Text)

                            'add variable selected to first ColumnHeader
                            ListViewVarcol.Items(h).SubItems.Add(0).Text = Me.ListViewVariables.Items(i).Text

                            h = h + 1

                            'remove variable item
                            Me.ListViewVariables.Items(i).Remove()

                            If Me.ListViewVariables.Items.Count = 0 Then
                                Me.ButtonOK.Enabled = True
                            End If
                            ' Leaves the column scan after the first match so a field is paired
                            ' with one column at most.
                            Exit For
                        End If
                    Next
                End If

            Next
        Else
            Exit Sub
        End If


        Me.txtquery.Text = GenerateQuery()

        If Me.ListViewVariables.Items.Count = 0 Then
            Me.ButtonImport.Enabled = True
            cmdtest.Enabled = True
        End If
        ' The table choice is locked while any pair exists, because the query reads every pair
        ' from the one selected table.
        If Me.ListViewVarcol.Items.Count <> 0 Then
            Me.cmbDataBase.Enabled = False
        Else
            Me.cmbDataBase.Enabled = True
        End If

        Exit Sub

err_handler:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonForward_Click/Frmoracle> " & Err.Description)

    End Sub

    ''' <summary>
    ''' Builds a column list from every ListViewVarcol row and the selected table. Rows "first_nm"
    ''' and "mob" with table " CUST " give ", first_nm, mob"; commas become spaces, double spaces
    ''' are collapsed twice, the text is trimmed, and the remaining spaces become commas, giving
    ''' "select first_nm,mob from CUST". With no rows both parts stay empty and "" is returned.
    ''' </summary>
    Private Function GenerateQuery() As String
        Dim Count As Integer
        Dim tblnme As String = ""
        Dim field As String = ""
        On Error GoTo err_handler
        If Me.ListViewVarcol.Items.Count > 0 Then
            For Count = 0 To Me.ListViewVarcol.Items.Count - 1
                field = field & ", " & Me.ListViewVarcol.Items(Count).Text
            Next
            tblnme = Me.cmbDataBase.Text
        End If

        If tblnme <> "" Or field <> "" Then
            tblnme = Trim(tblnme)
            field = Replace(field, ",", " ")
            field = Replace(field, "  ", " ")
            field = Replace(field, "  ", " ")
            field = Trim(field)
            field = Replace(field, " ", ",")
            field = "select " & field & " from " & tblnme
        Else
            Return ""
        End If

        Return field

err_handler:
        MessageBox.Show(Err.Description)
        StoreError("< GenerateQuery/Frmoracle> " & Err.Description)

    End Function

    ''' <summary>
    ''' Edits typed into the query box also enable the test, since cmdtest runs the box's text as it
    ''' stands.
    ''' </summary>
    Private Sub txtQuery_textChanged() Handles txtquery.TextChanged
        If Len(txtquery.Text) > 0 Then
            cmdtest.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Moves each selected pair back: the field name from SubItems(1) is appended to the field list
    ''' and the row is removed, scanning backwards so removals do not shift rows still to be
    ''' checked. h is reset to the row count and decremented per removal so it stays equal to the
    ''' count that ButtonForward relies on.
    ''' </summary>
    Private Sub ButtonBackward2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackward2.Click
        Dim i As Integer
        h = Me.ListViewVarcol.Items.Count
        On Error GoTo err_handler
        If Me.ListViewVarcol.Items.Count > 0 Then
            For i = Me.ListViewVarcol.Items.Count - 1 To 0 Step -1

                If ListViewVarcol.Items(i).Selected Then
                    Me.ListViewVariables.Items.Add(Me.ListViewVarcol.Items(i).SubItems(1).Text)
                    ' Removing the Mobile Number pair disables import; with a field back in the
                    ' list, OK is disabled too.
                    If Me.ListViewVarcol.Items(i).SubItems(1).Text = "Mobile Number" Then
                        ButtonImport.Enabled = False
                    End If

                    If Me.ListViewVariables.Items.Count > 0 Then
                        Me.ButtonOK.Enabled = False
                    End If
                    Me.ListViewVarcol.Items(i).Remove()
                    h = h - 1
                End If

            Next

        Else
            Exit Sub
        End If
        ' With no pairs left the import and test buttons are disabled and the table can be chosen
        ' again.
        If Me.ListViewVarcol.Items.Count = 0 Then
            Me.ButtonImport.Enabled = False
            cmdtest.Enabled = False
        End If
        If Me.ListViewVarcol.Items.Count = 0 Then
            Me.cmbDataBase.Enabled = True
        End If

        Me.txtquery.Text = GenerateQuery()

        Exit Sub

err_handler:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonBackward2_Click/Frmoracle> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Saves the connection string in ConnectionStringTemplate, runs the query box's text through a
    ''' data adapter and binds the first result table to the grid in FrmDiplayquery. If the box is
    ''' blank, the connection is only opened and closed, and the preview is still shown with its
    ''' current grid.
    ''' </summary>
    Private Sub cmdtest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdtest.Click
        myCommand = New OleDbCommand
        dr = Nothing
        On Error GoTo err_handler
        Me.pbOracle.Value = 0
        ConnectionStringTemplate = "Provider=OraOLEDB.Oracle;User ID=" & Trim(txtusername.Text) & ";data source=" & txtservername.Text & "; password=" & Txtpassword.Text & ";OLEDB.NET=True"
        myConnection = New OleDbConnection("Provider=OraOLEDB.Oracle;User ID=" & Trim(txtusername.Text) & ";data source=" & txtservername.Text & "; password=" & Txtpassword.Text & ";OLEDB.NET=True")

        myConnection.Open()

        strsql = Trim(txtquery.Text)


        myCommand.Connection = myConnection
        myCommand.CommandText = strsql

        If txtquery.Text <> "" Then
            Dim da As New OleDbDataAdapter(txtquery.Text, myConnection)
            Dim ds As New DataSet
            Dim rcount As Long
            da.Fill(ds)
            rcount = ds.Tables(0).Rows.Count
            FrmDiplayquery.DataGridView1.DataSource = ds.Tables(0)
            FrmDiplayquery.DataGridView1.Refresh()
            FrmDiplayquery.Show()
        End If

        myConnection.Close()

        ' The record label is the grid's row count minus one; a grid of eleven rows shows "10
        ' Record(s)".
        FrmDiplayquery.LabelCountlvquery.Text = FrmDiplayquery.DataGridView1.Rows.Count - 1 & " Record(s)"

        FrmDiplayquery.Show()


        Exit Sub

err_handler:
        MessageBox.Show(Err.Description)
        StoreError("<cmdtest_Click/Frmoracle> " & Err.Description)
        If myConnection IsNot Nothing Then myConnection.Close()


    End Sub

    ''' <summary>
    ''' Clears the import flag after closing, so the next load takes the FrmTemplate branch unless
    ''' the flag is set again.
    ''' </summary>
    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
        boolimportOracle = False
    End Sub

End Class
