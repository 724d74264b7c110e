' A Windows form that connects to a SQL Server, lists its databases and then its tables and views,
' reads the column names of one chosen table, and builds a select statement from the columns the
' user ticks. Control runs in a fixed order: the server step fills cmbDataBase, and choosing a
' database enables cmdTestCnx, which fills lstTables. cmdshow then fills Listfields, and
' ButtonForward1 moves checked columns into Lstfieldtable before calling GenerateQuery, which
' writes the query into txtquery. Each step rebuilds the shared ConnString from the current text
' boxes and radio buttons. In import mode, set by boolImportSql, the form also maps up to eight
' groups read from an XML file onto combo boxes. Every handler reports errors in a message box and
' passes them, tagged with the routine name, to StoreError.
Partial Public Class FrmSQL
    Inherits System.Windows.Forms.Form

    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonExit2 As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonRules As System.Windows.Forms.Button
    Friend WithEvents pbSQL As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBoxrules As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxInter1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLength1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxstarting1 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btndeleterules As System.Windows.Forms.Button
    Friend WithEvents btnaddrules As System.Windows.Forms.Button
    Friend WithEvents ButtonOkRules As System.Windows.Forms.Button
    Friend WithEvents lstviewsql As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ChkDupEntry As System.Windows.Forms.CheckBox

    Private Sub FrmSQL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GroupBoxrules.Visible = False
        ' The theme routines run before On Error is armed, so an exception from either of them is
        ' not caught by this procedure's handler.
        If boolGreyDesign = True Then SilverGrey()
        If boolOriginalDesign = True Then OriginalBlue()

        On Error GoTo Err_Handler

        ' A connection test needs a chosen database, so the button stays off until
        ' cmbDataBase_SelectedIndexChanged sees a non-empty selection.
        cmdTestCnx.Enabled = False



        ' In import mode the variable list is the fixed set of twelve contact fields. Otherwise it
        ' copies whatever FrmTemplate currently holds in ListViewLinkVar.
        If boolImportSql = True Then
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

            ' Each of the eight combo boxes gets "None" as its first and selected entry, ahead of
            ' the field names added from the XML below.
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

            Dim intgrpCount As Integer
            Dim xmldoc As New Xml.XmlDocument
            With xmldoc
                ' With the resolver cleared, Load does not fetch external resources such as DTDs
                ' or external entities that the file refers to.
                .XmlResolver = Nothing
                .Load(strgroupsname)
            End With

            ' The counter pairs the nth child of the Groups element with LabelGrpN and ComboBoxN.
            ' Children after the eighth still advance the counter, but no branch matches them, so
            ' they are ignored.
            intgrpCount = 1
            For Each nodeList As Xml.XmlElement In xmldoc.DocumentElement.Item("Groups")
                If intgrpCount = 1 Then
                    LabelGrp1.Text = nodeList.LocalName

                    ' The group is looked up again by name, and Item returns the first child with
                    ' that name. If two groups share a name, the second label receives the first
                    ' group's fields.
                    For Each nodeList2 As Xml.XmlElement In xmldoc.DocumentElement.Item("Groups").Item(LabelGrp1.Text)

                        'If counter exists; don't show
                        If (InStr(1, nodeList2.LocalName, "Counter") = 0) Then
                            ComboBox1.Items.Add(nodeList2.LocalName)
                        End If

                    Next
                ElseIf intgrpCount = 2 Then
                    LabelGrp2.Text = nodeList.LocalName

                    For Each nodeList2 As Xml.XmlElement In xmldoc.DocumentElement.Item("Groups").Item(LabelGrp2.Text)
                        'If counter exists; don't show
                        If (InStr(1, nodeList2.LocalName, "Counter") = 0) Then
                            ComboBox2.Items.Add(nodeList2.LocalName)
                        End If
                    Next

                ElseIf intgrpCount = 3 Then
                    LabelGrp3.Text = nodeList.LocalName
                    For Each nodeList2 As Xml.XmlElement In xmldoc.DocumentElement.Item("Groups").Item(LabelGrp3.Text)
                        'If counter exists; don't show
                        If (InStr(1, nodeList2.LocalName, "Counter") = 0) Then
                            ComboBox3.Items.Add(nodeList2.LocalName)
                        End If
                    Next
                ElseIf intgrpCount = 4 Then
                    LabelGrp4.Text = nodeList.LocalName
                    For Each nodeList2 As Xml.XmlElement In xmldoc.DocumentElement.Item("Groups").Item(LabelGrp4.Text)
                        'If counter exists; don't show
                        If (InStr(1, nodeList2.LocalName, "Counter") = 0) Then
                            ComboBox4.Items.Add(nodeList2.LocalName)
                        End If
                    Next
                ElseIf intgrpCount = 5 Then
                    LabelGrp5.Text = nodeList.LocalName
                    For Each nodeList2 As Xml.XmlElement In xmldoc.DocumentElement.Item("Groups").Item(LabelGrp5.Text)
                        'If counter exists; don't show
                        If (InStr(1, nodeList2.LocalName, "Counter") = 0) Then
                            ComboBox5.Items.Add(nodeList2.LocalName)
                        End If
                    Next
                ElseIf intgrpCount = 6 Then
                    LabelGrp6.Text = nodeList.LocalName
                    For Each nodeList2 As Xml.XmlElement In xmldoc.DocumentElement.Item("Groups").Item(LabelGrp6.Text)
                        'If counter exists; don't show
                        If (InStr(1, nodeList2.LocalName, "Counter") = 0) Then
                            ComboBox6.Items.Add(nodeList2.LocalName)
                        End If
                    Next
                ElseIf intgrpCount = 7 Then
                    LabelGrp7.Text = nodeList.LocalName
                    For Each nodeList2 As Xml.XmlElement In xmldoc.DocumentElement.Item("Groups").Item(LabelGrp7.Text)
                        'If counter exists; don't show
                        If (InStr(1, nodeList2.LocalName, "Counter") = 0) Then
                            ComboBox7.Items.Add(nodeList2.LocalName)
                        End If
                    Next
                ElseIf intgrpCount = 8 Then
                    LabelGrp8.Text = nodeList.LocalName
                    For Each nodeList2 As Xml.XmlElement In xmldoc.DocumentElement.Item("Groups").Item(LabelGrp8.Text)
                        'If counter exists; don't show
                        If (InStr(1, nodeList2.LocalName, "Counter") = 0) Then
                            ComboBox8.Items.Add(nodeList2.LocalName)
                        End If
                    Next
                End If

                intgrpCount += 1

            Next
            ' The flag is cleared once loading succeeds. cmdTestCnx's own import-mode refill
            ' therefore runs only if something sets the flag again. If an error jumps to
            ' Err_Handler, this line is skipped and the flag stays set.
            boolImportSql = False

        Else

            ' This reads the default instance of FrmTemplate, so the variables are whatever that
            ' form's list holds at the moment this form loads.
            Dim frm As FrmTemplate = FrmTemplate
            Dim i As Integer
            For i = 0 To frm.ListViewLinkVar.Items.Count - 1
                ListViewVariables.Items.Add(frm.ListViewLinkVar.Items(i).Text)

            Next
        End If

        Exit Sub

' Any failure above skips the rest of the load, so the lists and combo boxes may be only partly
' filled.
Err_Handler:
        MessageBox.Show(Err.Description)
        Call StoreError("<FrmSQL_Load/FrmSQL> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Windows authentication is chosen here: the credential boxes are disabled and shaded. The
    ''' handler does not read Checked, so it runs the same way on both check and uncheck events.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        txtusername.Enabled = False
        Txtpassword.Enabled = False
        txtusername.BackColor = Color.Beige
        Txtpassword.BackColor = Color.Beige
    End Sub

    ''' <summary>
    ''' SQL login is chosen here: the credential boxes are re-enabled with a white background.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        txtusername.Enabled = True
        Txtpassword.Enabled = True
        txtusername.BackColor = Color.White
        Txtpassword.BackColor = Color.White

    End Sub

    Private Sub cmdrefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdrefresh.Click
        ' The connection and command are created before On Error so that Err_Handler can always
        ' call Cnx1.Close. Close on a connection that never opened does nothing.
        Dim Cnx1 As New SqlClient.SqlConnection()
        Dim Cmd1 As New SqlClient.SqlCommand()

        cmbDataBase.Items.Clear()
        pbSQL.Value = 0
        ConnString = Nothing
        ' No Initial Catalog is given, so the query runs in the login's default database.
        ' sysdatabases still lists every database on the server.
        SQLStr = "select name from sysdatabases order by name"
        Dim rsdb As SqlClient.SqlDataReader

        On Error GoTo Err_Handler

        If txtservername.Text = "" Then
            MsgBox("Please put the database server name", MsgBoxStyle.Information, "Connecting to DB...")
            Exit Sub
        End If
        ' Credentials are rejected when SQL login has an empty password, or when the username is
        ' empty while the credential boxes are enabled. For example, SQL login with user "sa" and
        ' a blank password stops here.
        If (RadioButton2.Checked = True And Txtpassword.Text = "") Or (txtusername.Text = "" And Txtpassword.Enabled = True And txtusername.Enabled = True) Then
            MsgBox("Please put the correctly username and password", MsgBoxStyle.Information, "Connecting to DB...")
            Exit Sub
        End If
        If RadioButton1.Checked = True Then
            ' Trusted_Connection=yes signs in with the Windows account the application runs under.
            ConnString = "Server=" & txtservername.Text & ";Trusted_Connection=yes;"
            Cnx1.ConnectionString = ConnString
            Cnx1.Open()
            Cmd1.Connection = Cnx1
            Cmd1.CommandText = SQLStr
            rsdb = Cmd1.ExecuteReader()

            ' The outer loop moves through every result set the reader returns. This single query
            ' yields one, so the inner loop does all the work.
            Do
                Do While rsdb.Read()
                    cmbDataBase.Items.Add(rsdb.Item("name"))
                Loop
            Loop Until Not rsdb.NextResult()
            rsdb.Close()

            Cnx1.Close()
            MsgBox("Connected to MS SQL", MsgBoxStyle.Information, "Connecting...")
        ElseIf RadioButton2.Checked = True Then
            ConnString = "server=" & txtservername.Text & ";User ID=" & txtusername.Text & ";Password= " & Txtpassword.Text
            Cnx1.ConnectionString = ConnString
            Cnx1.Open()
            Cmd1.Connection = Cnx1
            Cmd1.CommandText = SQLStr
            rsdb = Cmd1.ExecuteReader()

            Do
                Do While rsdb.Read()
                    cmbDataBase.Items.Add(rsdb.Item("name"))
                Loop
            Loop Until Not rsdb.NextResult()
            rsdb.Close()

            Cnx1.Close()

            MsgBox("Connected to MS SQL", MsgBoxStyle.Information, "Connecting...")
        End If
        Exit Sub

Err_Handler:
        MessageBox.Show(Err.Description)
        Call StoreError("<cmdrefresh/FrmSQL> " & Err.Description)
        ' rsdb is still Nothing if the failure came before ExecuteReader, hence the check before
        ' closing it.
        If rsdb IsNot Nothing Then rsdb.Close()
        Cnx1.Close()
    End Sub


    Private Sub cmbDataBase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDataBase.SelectedIndexChanged
        If cmbDataBase.Text <> "" Then
            ' The button is only ever enabled here. Clearing the combo's text later does not
            ' disable it again.
            cmdTestCnx.Enabled = True
        End If
    End Sub

    Private Sub cmdTestCnx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestCnx.Click
        ' Picking a new database invalidates every earlier table, field and query choice, so all
        ' downstream lists and the query box are emptied first.
        lstTables.Enabled = True
        pbSQL.Value = 0
        ListViewVarcol.Items.Clear()
        ListViewColumns.Items.Clear()
        Listfields.Items.Clear()
        Lstfieldtable.Items.Clear()
        lstTables.Items.Clear()
        txtquery.Text = ""

        ' The twelve fixed contact fields are restored only while the import flag is still set.
        ' FrmSQL_Load normally clears it.
        If boolImportSql = True Then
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

        On Error GoTo Err_Handler

        Dim strss As String
        ' In sysobjects, xtype 'U' marks user tables and 'V' marks views, so both appear in
        ' lstTables.
        strss = "select name from sysobjects where xtype='U' or xtype='V' order by name"

        ConnString = Nothing
        If RadioButton1.Checked = True Then
            ' Integrated Security=True is the same Windows-account sign-in as Trusted_Connection
            ' in cmdrefresh, now scoped to the chosen database.
            ConnString = "Data Source=" & txtservername.Text & ";Initial Catalog=" & cmbDataBase.Text & ";Integrated Security=True"
        ElseIf RadioButton2.Checked = True Then
            ConnString = "server=" & txtservername.Text & ";User ID=" & txtusername.Text & ";Password= " & Txtpassword.Text & ";Initial Catalog=" & cmbDataBase.Text
        End If


        ' Cnx1 and rsdb stay Nothing until these lines run. That is why Err_Handler tests both for
        ' Nothing before closing them.
        Dim Cnx1 As New SqlClient.SqlConnection()
        Dim Cmd1 As New SqlClient.SqlCommand()
        Cnx1.ConnectionString = ConnString
        Cnx1.Open()
        Cmd1.Connection = Cnx1
        Cmd1.CommandText = strss
        Dim rsdb As SqlClient.SqlDataReader
        rsdb = Cmd1.ExecuteReader()

        Do While rsdb.Read()
            lstTables.Items.Add(rsdb.Item("Name"))
        Loop
        ' cmdshow becomes usable only after the table list has loaded without error.
        cmdshow.Enabled = True
        rsdb.Close()
        Cnx1.Close()

        Exit Sub

Err_Handler:
        MessageBox.Show(Err.Description)
        Call StoreError("<cmdTestCnx/FrmSQL> " & Err.Description)
        If rsdb IsNot Nothing Then rsdb.Close()
        If Cnx1 IsNot Nothing Then Cnx1.Close()
    End Sub

    Private Sub cmdshow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdshow.Click
        Dim j As Integer
        ConnString = Nothing
        Listfields.Items.Clear()
        On Error GoTo Err_Handler
        pbSQL.Value = 0
        ' Only the first selected table is read. The Exit Sub after it ends the loop even when
        ' several rows are selected.
        For j = 0 To lstTables.Items.Count - 1
            If lstTables.Items.Item(j).Selected Then
                Dim i As Integer
                If Trim(lstTables.Items.Item(j).Text) <> "" And lstTables.Items.Item(j).Selected Then
                    If RadioButton1.Checked = True Then
                        ConnString = "Data Source=" & txtservername.Text & ";Initial Catalog=" & cmbDataBase.Text & ";Integrated Security=True"
                    ElseIf RadioButton1.Checked = False Then
                        ConnString = "server=" & txtservername.Text & ";User ID=" & txtusername.Text & ";Password= " & Txtpassword.Text & ";Initial Catalog=" & cmbDataBase.Text
                    End If
                    Dim strss As String
                    Dim Cnx1 As New SqlClient.SqlConnection()
                    Dim Cmd1 As New SqlClient.SqlCommand()
                    Cnx1.ConnectionString = ConnString
                    Cmd1.Connection = Cnx1
                    ' "top 1 *" is used only to get the column metadata. Closing brackets are
                    ' doubled so the name stays one identifier; for example, table a]b becomes
                    ' [a]]b].
                    strss = "select top 1 * from [" & Replace(lstTables.Items.Item(j).Text, "]", "]]") & "]"
                    Cmd1.CommandText = strss
                    Cnx1.Open()
                    Dim rsDR As SqlClient.SqlDataReader
                    rsDR = Cmd1.ExecuteReader()
                    ' The header of the first column holds the table name. ButtonForward1 and
                    ' GenerateQuery read it back as the prefix for field names.
                    Listfields.Columns.Item(0).Text = Trim(lstTables.Items.Item(j).Text)

                    ' GetName comes from the result schema, so column names are listed even when
                    ' the table has no rows.
                    For i = 0 To rsDR.FieldCount - 1
                        Listfields.Items.Add(rsDR.GetName(i))
                    Next
                    rsDR.Close()
                    Cnx1.Close()
                End If
                Exit Sub
            End If
        Next j
        Exit Sub

Err_Handler:
        MessageBox.Show(Err.Description)
        Call StoreError("<cmdshow/FrmSQL> " & Err.Description)


    End Sub
    Private Sub ButtonForward1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonForward1.Click
        Dim temp As String
        Dim Idx As Integer
        Dim i As Integer
        temp = ""


        On Error GoTo Err_Handler

        If Listfields.Items.Count < 1 Then Exit Sub

        ' The loop runs downward because checked items are removed inside it. Removing item i
        ' shifts only the items above it, and those have already been visited.
        For i = Listfields.Items.Count - 1 To 0 Step -1
            If Listfields.Items(i).Checked = True Then
                For Idx = 0 To Lstfieldtable.Items.Count - 1
                    ' The compare ignores case and surrounding spaces on "Table.Field". A column
                    ' already in Lstfieldtable is skipped and stays checked in Listfields.
                    If LCase(Trim(Listfields.Columns(0).Text & "." & Trim(Listfields.Items(i).Text))) = Trim(LCase(Lstfieldtable.Items(Idx).Text)) Then
                        GoTo NetxStep1
                    End If
                Next
                ' Entries are stored as "Table.Field" using the current header. GenerateQuery
                ' later strips that prefix by length.
                Lstfieldtable.Items.Add(Listfields.Columns(0).Text & "." & Listfields.Items(i).Text)

                temp = temp & "," & Listfields.Columns(0).Text & "." & Listfields.Items(i).Text
                Listfields.Items(i).Remove()
            End If
NetxStep1:
        Next i

        i = 0
        For Idx = 0 To Lstfieldtable.Items.Count - 1
            If Lstfieldtable.Items(Idx).SubItems(0).Text = " " Then Exit For
            i = i + 1
        Next

        ' The whole query is rebuilt from every entry in Lstfieldtable, not only from the columns
        ' just added.
        txtquery.Text = GenerateQuery()
        ' Once any field has been chosen, the table list is locked. This keeps the selected table
        ' consistent with the prefix stored in the entries; cmdTestCnx unlocks it and clears those
        ' entries.
        If Lstfieldtable.Items.Count <> 0 Then
            lstTables.Enabled = False
        End If

        Exit Sub

Err_Handler:
        MessageBox.Show(Err.Description)
        Call StoreError("ButtonForward1/FrmSQL> " & Err.Description)

    End Sub

    ''' <summary>
    ''' Builds "select [T].[f1], [T].[f2] from [T]" from Lstfieldtable and the selected table. It
    ''' returns an empty string when either part is missing, and Nothing if an error is raised.
    ''' </summary>
    Private Function GenerateQuery() As String
        Dim Idx As Integer

        Dim strSelFields As String = ""
        Dim SelTables As String = ""

        On Error GoTo Err_Handler

        For Idx = 0 To Lstfieldtable.Items.Count - 1
            If Trim(Lstfieldtable.Items(Idx).SubItems(0).Text) <> "" Then
                ' The field name is what follows the "Table." prefix. For example, with header
                ' "Orders" and entry "Orders.Id", Mid starts at Len("Orders") + 2 = 8 and gives
                ' "Id", which becomes "[Orders].[Id]".
                strSelFields = strSelFields & ", " & QuoteName(Listfields.Columns(0).Text) & "." & QuoteName(Mid(Lstfieldtable.Items(Idx).Text, Len(Listfields.Columns(0).Text) + 2))

            End If
        Next

        ' If several tables are selected, the first one in list order becomes the FROM table.
        For Idx = 0 To lstTables.Items.Count - 1
            If lstTables.Items(Idx).Selected Then
                SelTables = lstTables.Items(Idx).Text
                Exit For
            End If
        Next


        SelTables = Trim(SelTables)
        ' A FROM table and at least one field are both needed. If either is missing, the query box
        ' is cleared rather than given a partial statement.
        If SelTables <> "" And strSelFields <> "" Then
            ' Drop the leading ", " left by the loop. For example, ", [Tbl].[a], [Tbl].[b]" becomes
            ' "[Tbl].[a], [Tbl].[b]" and the result is "select [Tbl].[a], [Tbl].[b] from [Tbl]".
            strSelFields = strSelFields.Substring(2)

            strSelFields = "select " & strSelFields & " from " & QuoteName(SelTables)
            GenerateQuery = strSelFields
        Else
            GenerateQuery = ""
        End If

        ' TextBox1 shows the chosen table name even when no query could be built.
        TextBox1.Text = SelTables

        Exit Function

' The function value is never assigned on this path, so the caller receives Nothing. Assigning
' Nothing to txtquery.Text leaves the box empty.
Err_Handler:
        MessageBox.Show(Err.Description)
        Call StoreError("<GenerateQuery/FrmSQL> " & Err.Description)

    End Function

    ''' <summary>
    ''' Wraps a name in brackets and doubles any closing bracket. For example, My]Tab becomes
    ''' [My]]Tab].
    ''' </summary>
    Private Function QuoteName(ByVal strName As String) As String
        QuoteName = "[" & Replace(strName, "]", "]]") & "]"
    End Function

    Private Sub txtQuery_Change()
        ' Because of Trim, text made only of spaces counts as empty and leaves cmdtest disabled.
        If Trim(txtquery.Text) <> "" Then
            cmdtest.Enabled = True
        Else
            cmdtest.Enabled = False
        End If
    End Sub
End Class
