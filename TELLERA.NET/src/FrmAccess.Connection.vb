' Lets the user pick an Access database file, lists its user tables, shows the columns of a chosen
' table and builds a select query from the columns the user moves into a selection list.
' testConnection fills ListViewAccess and leaves the shared connection object set up, and
' cmdshow_Click reuses that object, so tables must be listed before fields can be shown. The
' forward and backward buttons move "Table.Field" entries between Listfields and Lstfieldtable,
' and each move calls GenerateQuery to rebuild txtquery from the selection. On load the variable
' list is filled either from a fixed set plus group combos read from an XML file, or from
' FrmTemplate's linked variables. Most handlers here show a failure in a message box and pass it
' to StoreError.
Imports System
Imports System.Data
Imports System.ComponentModel
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Xml
Imports System.Linq
Imports System.Windows.Forms.Form
Imports System.Data.oledb

Partial Public Class FrmAccess
    Inherits System.Windows.Forms.Form

    Private Sub testconnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdtestconnection.Click

        On Error GoTo Err_testconnection_Click

        ' Resets every list and the query so nothing from a previously opened database stays on
        ' screen, and unlocks the table list that ButtonForward1_Click may have disabled.
        ListViewAccess.Enabled = True
        Listfields.Items.Clear()
        Lstfieldtable.Items.Clear()
        ListViewColumns.Items.Clear()
        ListViewVarcol.Items.Clear()
        pbAccess.Value = 0
        txtquery.Text = ""
        
        ' testConnection returns False both when the open fails and when its own error handler
        ' runs, because the function result is never assigned on that path.
        If (testConnection()) Then
          
        Else
            MsgBox("Connection failed with DB", MsgBoxStyle.Information, "Connecting to DB...")
        End If
        ' The show button is enabled only when at least one user table was found.
        If ListViewAccess.Items.Count <> 0 Then
            cmdshow.Enabled = True
        End If
Exit_testconnection_Click:
        Exit Sub

Err_testconnection_Click:
        MsgBox(Err.Description)
        StoreError("<testconnection_Click/frmaccess> " & Err.Description)
        Resume Exit_testconnection_Click

    End Sub

    Function testConnection() As Boolean
        On Error GoTo Err_testConnection
        Dim Boolresult As Boolean = False
        ListViewAccess.Items.Clear()
        Dim Mdbvarfullpath As String
        Mdbvarfullpath = TextBoxFullPath.Text
        connection = New OleDbConnection()
        ' InStr returns the match position, so any nonzero position counts as True; a path
        ' containing "accdb" anywhere, in any letter case, gets the newer provider, and every
        ' other path (.mdb, .mde) gets the older one.
        If InStr(TextBoxFullPath.Text, "accdb", CompareMethod.Text) Then
            connection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Mdbvarfullpath & ";Persist Security Info=False;"
        Else
            connection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Mdbvarfullpath & ";User Id=admin;Password=;"
        End If

        ' The connection is kept in the shared field and closed again below; cmdshow_Click reopens
        ' this same object for its query.
        connection.Open()
        Dim dt As New DataTable
        dt = connection.GetSchema("Tables")
        Dim row As DataRow

        For Each row In dt.Rows
            ' In the OLE DB "Tables" schema, column 2 is TABLE_NAME and column 3 is TABLE_TYPE;
            ' only rows of type "TABLE" are listed, so views and system tables are left out.
            If row(3) = "TABLE" Then
                ListViewAccess.Items.Add(row(2))
            End If
        Next
        ' The result becomes True only when the open and the schema read both succeed, even if no
        ' user tables are found.
        Boolresult = True
        connection.Close()
        dt.Dispose()
        dt = Nothing
        Return Boolresult
Exit_TestConnection:
        Exit Function
Err_TestConnection:
        MessageBox.Show(Err.Description)
        StoreError("<testConnection/frmaccess> " & Err.Description)
        Resume Exit_TestConnection
    End Function

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()

    End Sub

    Private Sub ButtonBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        On Error GoTo Err_ButtonBrowse_Click

        Dim OpenFileDialog1 As New OpenFileDialog()

        OpenFileDialog1.Title = "C# Corner Open File Dialog"
        OpenFileDialog1.InitialDirectory = "c:\"
        OpenFileDialog1.Filter = "Access Files (*.mde)|*.mde|Access files (*.mdb)|*.MDB|Access 2007 files (*.accdb)|*.accdb"
        ' FilterIndex is 1-based, so 2 makes the .mdb filter the default choice.
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Only the path text changes here; nothing connects until the test connection button
            ' is pressed.
            TextBoxFullPath.Text = OpenFileDialog1.FileName
        End If
Exit_ButtonBrowse_Click:
        Exit Sub
Err_ButtonBrowse_Click:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonBrowse_Click/frmaccess> " & Err.Description)
        Resume Exit_ButtonBrowse_Click
    End Sub

    Private Sub FrmAccess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo Err_frmAccess_Load
        ' The rules group is hidden at start and stays hidden unless other code shows it.
        GroupBoxrules.SendToBack()
        GroupBoxrules.Visible = False
        ' this is for all changes
        If boolGreyDesign = True Then
            SilverGrey()
        End If

        If boolOriginalDesign = True Then
            OriginalBlue()
        End If


        ' The import branch runs once per raised flag, because the flag is cleared at the end of
        ' the branch and the next load falls to the template branch.
        If boolImportAccess = True Then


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
            ' Each of the eight group combos starts with "None" selected, so a group with no
            ' elements still has a valid choice.
            ComboBox1.Items.Add("None") : ComboBox1.Text = "None"
            ComboBox2.Items.Add("None") : ComboBox2.Text = "None"
            ComboBox3.Items.Add("None") : ComboBox3.Text = "None"
            ComboBox4.Items.Add("None") : ComboBox4.Text = "None"
            ComboBox5.Items.Add("None") : ComboBox5.Text = "None"
            ComboBox6.Items.Add("None") : ComboBox6.Text = "None"
            ComboBox7.Items.Add("None") : ComboBox7.Text = "None"
            ComboBox8.Items.Add("None") : ComboBox8.Text = "None"

            Dim i As Integer


            Dim xmldoc As New XmlDocument
            ' With no resolver, loading the XML file does not fetch external entities or DTDs.
            xmldoc.XmlResolver = Nothing
            xmldoc.Load(strgroupsname)


            Dim xmlElements As System.Xml.XmlElement
            i = 1
            ' Each child of the Groups element is one group, and i counts them from 1; the n-th
            ' group names LabelGrpn and fills ComboBoxn, and any groups after the eighth are
            ' ignored.
            For Each xmlElements In xmldoc.DocumentElement("Groups")
                If i = 1 Then
                    LabelGrp1.Text = xmlElements.LocalName
                    Dim groupelement As System.Xml.XmlElement
                    ' Item looks up the group by the name just put on the label, so with two
                    ' groups of the same name the first one's elements are listed for both.
                    For Each groupelement In xmldoc.DocumentElement("Groups").Item(LabelGrp1.Text)


                        ' Element names containing "Counter" are not offered as choices; every
                        ' other child element name of the group is added.
                        If InStr(1, groupelement.LocalName, "Counter") = 0 Then


                            ComboBox1.Items.Add(groupelement.LocalName)
                        End If
                    Next
                ElseIf i = 2 Then
                    LabelGrp2.Text = xmlElements.LocalName
                    Dim groupelement As System.Xml.XmlElement
                    For Each groupelement In xmldoc.DocumentElement("Groups").Item(LabelGrp2.Text)
                        If InStr(1, groupelement.LocalName, "Counter") = 0 Then
                            ComboBox2.Items.Add(groupelement.LocalName)
                        End If
                    Next
                ElseIf i = 3 Then
                    LabelGrp3.Text = xmlElements.LocalName
                    Dim groupelement As System.Xml.XmlElement
                    For Each groupelement In xmldoc.DocumentElement("Groups").Item(LabelGrp3.Text)
                        If InStr(1, groupelement.LocalName, "Counter") = 0 Then

                            ComboBox3.Items.Add(groupelement.LocalName)
                        End If
                    Next
                ElseIf i = 4 Then
                    LabelGrp4.Text = xmlElements.LocalName
                    Dim groupelement As System.Xml.XmlElement
                    For Each groupelement In xmldoc.DocumentElement("Groups").Item(LabelGrp4.Text)
                        If InStr(1, groupelement.LocalName, "Counter") = 0 Then
                            ComboBox4.Items.Add(groupelement.LocalName)
                        End If
                    Next
                ElseIf i = 5 Then
                    LabelGrp5.Text = xmlElements.LocalName
                    Dim groupelement As System.Xml.XmlElement
                    For Each groupelement In xmldoc.DocumentElement("Groups").Item(LabelGrp5.Text)
                        If InStr(1, groupelement.LocalName, "Counter") = 0 Then
                            ComboBox5.Items.Add(groupelement.LocalName)
                        End If
                    Next

                ElseIf i = 6 Then
                    LabelGrp6.Text = xmlElements.LocalName
                    Dim groupelement As System.Xml.XmlElement
                    For Each groupelement In xmldoc.DocumentElement("Groups").Item(LabelGrp6.Text)
                        If InStr(1, groupelement.LocalName, "Counter") = 0 Then
                            ComboBox6.Items.Add(groupelement.LocalName)
                        End If
                    Next

                ElseIf i = 7 Then
                    LabelGrp7.Text = xmlElements.LocalName
                    Dim groupelement As System.Xml.XmlElement
                    For Each groupelement In xmldoc.DocumentElement("Groups").Item(LabelGrp7.Text)
                        If InStr(1, groupelement.LocalName, "Counter") = 0 Then
                            ComboBox7.Items.Add(groupelement.LocalName)
                        End If
                    Next

                ElseIf i = 8 Then
                    LabelGrp8.Text = xmlElements.LocalName
                    Dim groupelement As System.Xml.XmlElement
                    For Each groupelement In xmldoc.DocumentElement("Groups").Item(LabelGrp8.Text)
                        If InStr(1, groupelement.LocalName, "Counter") = 0 Then
                            ComboBox8.Items.Add(groupelement.LocalName)
                        End If
                    Next

                End If

                i = i + 1

            Next
            boolImportAccess = False
        Else
            'add template variables
            With FrmTemplate
                ' Without an import, the variables are copied one by one from the template form's
                ' linked variable list.
                For i As Integer = 0 To .ListViewLinkVar.Items.Count - 1
                    ListViewVariables.Items.Add(.ListViewLinkVar.Items(i).Text)
                Next
            End With

        End If
Exit_frmAccess_Load:
        Exit Sub

Err_frmAccess_Load:
        MessageBox.Show(Err.Description)
        StoreError("<FrmAccess/FrmAccess_Load> " & Err.Description)
        Resume Exit_frmAccess_Load

    End Sub

    Private Sub cmdshow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdshow.Click
        Dim i As Integer
        Dim m As Integer
        Dim strquery As String
        Dim strconnect As String

        On Error GoTo Err_cmdshow_Click

        Listfields.Items.Clear()
        Dim Mdbvarfullpath As String
        Mdbvarfullpath = TextBoxFullPath.Text

        ' Only the first selected table is used; Exit For stops the loop after it.
        For i = 0 To ListViewAccess.Items.Count - 1
            If ListViewAccess.Items.Item(i).Selected Then


                If Trim(ListViewAccess.Items.Item(i).Text) <> "" And _
             ListViewAccess.Items.Item(i).Selected = True Then

                    If InStr(TextBoxFullPath.Text, "accdb", CompareMethod.Text) Then
                        strconnect = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Mdbvarfullpath & ";Persist Security Info=False;"
                    Else
                        strconnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Mdbvarfullpath & ";User Id=admin;Password=;"
                    End If

                    ' Brackets let table names with spaces or reserved words work; "top 1" keeps
                    ' the read small, since only the column names are wanted.
                    strquery = "select top 1 * from [" & ListViewAccess.Items.Item(i).Text & "]"

                    Dim command As New OleDbCommand(strquery, connection)

                    connection.Open()
                    sourceReader = command.ExecuteReader()
                    ' The field list header is set to the table name, and ButtonForward1_Click
                    ' reads it back to prefix each field as "Table.Field".
                    Listfields.Columns.Item(0).Text = Trim(ListViewAccess.Items.Item(i).Text)
                    For m = 0 To sourceReader.FieldCount - 1
                        Listfields.Items.Add(sourceReader.GetName(m))
                    Next m
                End If
                connection.Close()
                sourceReader.Close()
                Exit For
            End If
        Next

        GoTo Exit_cmdshow_Click
Err_cmdshow_Click:
        ' On error the connection is closed before reporting, so the next click can open it again.
        connection.Close()
        MessageBox.Show(Err.Description)
        StoreError("<cmdshow_Click/frmaccess> " & Err.Description)
Exit_cmdshow_Click:
    End Sub

    Private Sub ButtonForward1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonForward1.Click
        Dim value As String
        Dim counter As Integer
        Dim i, j, k As Integer

        On Error GoTo Err_ButtonForward1_Click

        value = ""

        'assign the selected items to the selection listview
        If Listfields.Items.Count < 1 Then Exit Sub

        ' Walking backwards means removing item j shifts only items that were already visited.
        For j = Listfields.Items.Count - 1 To 0 Step -1  'reverse loop
            If Listfields.Items.Item(j).Checked Then
                'Move to destination listview
                'check to make sure item does not already occur in destination listview
                For i = 0 To Lstfieldtable.Items.Count - 1
                    ' Match is case-insensitive and ignores surrounding spaces; a field already
                    ' selected is skipped and stays checked in Listfields.
                    If (LCase(Trim(Listfields.Columns.Item(0).Text & "." & Trim(Listfields.Items(j).Text))) = Trim(LCase(Lstfieldtable.Items.Item(i).Text))) Then
                        GoTo nextitem
                    End If
                Next
                Lstfieldtable.Items.Add(Listfields.Columns.Item(0).Text & "." & Listfields.Items.Item(j).Text)
                value = value & "," & Listfields.Columns.Item(0).Text & "." & Listfields.Items.Item(j).Text
                Listfields.Items(j).Remove()
            End If
nextitem:
        Next j

        counter = 0
        For k = 0 To Lstfieldtable.Items.Count - 1
            If Lstfieldtable.Items.Item(k).SubItems(0).Text = " " Then Exit For
            counter = counter + 1
        Next k

        txtquery.Text = GenerateQuery()
        ' Once any field is selected the table list is locked, so every selected field comes from
        ' the same table that GenerateQuery reads as the selected one.
        If Lstfieldtable.Items.Count <> 0 Then
            ListViewAccess.Enabled = False
        End If
Exit_ButtonForward1_Click:
        Exit Sub
Err_ButtonForward1_Click:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonForward1_Click/frmaccess> " & Err.Description)
        Resume Exit_ButtonForward1_Click
    End Sub

    Private Function GenerateQuery() As String
        Dim fieldnames As String
        Dim tablename As String
        Dim i As Integer
        On Error GoTo Err_GenerateQuery
        fieldnames = ""
        tablename = ""
        For i = 0 To Lstfieldtable.Items.Count - 1
            If Trim(Lstfieldtable.Items.Item(i).SubItems(0).Text) <> "" Then
                ' Replace with start 1 and count 1 changes only the first dot, so "Contacts.Name"
                ' becomes "[Contacts].[Name]" and "Sales.Q1.Total" becomes "[Sales].[Q1.Total]".
                fieldnames = fieldnames & ", [" & Replace(Lstfieldtable.Items.Item(i).Text, ".", "].[", 1, 1) & "]"
            End If
        Next i
        'get selected table
        For i = 0 To ListViewAccess.Items.Count - 1
            If ListViewAccess.Items.Item(i).Selected = True Then
                ' If more than one table is selected, the first one in list order is used.
                tablename = ListViewAccess.Items.Item(i).Text
                Exit For
            End If
        Next i
        tablename = Trim(tablename)
        ' An empty string comes back when no table is selected or no field is listed, which leaves
        ' txtquery blank.
        If tablename <> "" And fieldnames <> "" Then
            ' Each field was added with a leading ", ", so the first two characters are dropped.
            ' For example, Contacts.Name and Contacts.Email give "select [Contacts].[Name],
            ' [Contacts].[Email] from [Contacts]".
            fieldnames = Mid(fieldnames, 3)
            fieldnames = "select " & fieldnames & " from [" & tablename & "]"
            GenerateQuery = fieldnames
        Else
            GenerateQuery = ""
        End If

        ' The chosen table name is also shown in TextBox1, even when it is empty.
        TextBox1.Text = tablename
Exit_GenerateQuery:
        Exit Function
Err_GenerateQuery:
        MessageBox.Show(Err.Description)
        StoreError("<GenerateQuery/frmaccess> " & Err.Description)
        Resume Exit_GenerateQuery
    End Function

    Private Sub txtQuery_Change()
        ' The test button is usable only while the query holds something other than spaces.
        If Trim(txtquery.Text) <> "" Then
            cmdtest.Enabled = True
        Else
            cmdtest.Enabled = False
        End If
    End Sub

    Private Sub ButtonBackward1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackward1.Click
        Dim i, k, j, startpos As Integer

        On Error GoTo Err_ButtonBackward1_Click

TryagainPrimary:

        ' For each checked field, any matching primary key entry is removed first, so the combo
        ' never offers a field that is no longer selected.
        For i = 0 To Lstfieldtable.Items.Count - 1
            'if a destination item is checked
            If Lstfieldtable.Items.Item(i).Checked Then
                'check that the item has no link/primary key relationships
                For j = 0 To Cmbprimarykey.Items.Count - 1
                    If Lstfieldtable.Items.Item(i).Text = Cmbprimarykey.Items.Item(j).ToString Then
                        Cmbprimarykey.Items.RemoveAt(j)
                        ' RemoveAt shifts the later combo items, and the For bounds were fixed
                        ' when the loop began, so the scan restarts from the top after each
                        ' removal.
                        GoTo TryagainPrimary         'try again
                    End If
                Next j
            End If
        Next i
TryagainVariable:

        For i = 0 To Lstfieldtable.Items.Count - 1
            'if a destination item is checked
            If Lstfieldtable.Items.Item(i).Checked Then
                'check that the item has no link/ linked variable relationships
                For j = 0 To cmbvariablefield.Items.Count - 1
                    ' The same restart pattern clears matching entries from the variable field
                    ' combo.
                    If Lstfieldtable.Items.Item(i).Text = cmbvariablefield.Items.Item(j).ToString Then
                        cmbvariablefield.Items.RemoveAt(j)
                        GoTo TryagainVariable     'try again
                    End If
                Next j
            End If
        Next i
        ' Walking backwards keeps the indices of unvisited items valid while checked items are
        ' removed.
        For i = Lstfieldtable.Items.Count - 1 To 0 Step -1  'reverse loop
            If Lstfieldtable.Items.Item(i).Checked Then
                ' Everything after the first dot is moved back, so "Contacts.Name" has startpos 9
                ' and returns "Name" to Listfields without its table prefix.
                startpos = InStr(Lstfieldtable.Items.Item(i).Text, ".", CompareMethod.Text)
                Listfields.Items.Add(Mid$(Lstfieldtable.Items.Item(i).Text, startpos + 1))
                Listfields.Refresh()
                Lstfieldtable.Items.Item(i).Remove()
                GoTo nextitem
            End If
nextitem:
        Next i

        txtquery.Text = GenerateQuery()
        ' When the selection is empty the table list is unlocked again, so a different table can
        ' be chosen.
        If Lstfieldtable.Items.Count = 0 Then
            ListViewAccess.Enabled = True
        End If
Exit_ButtonBackward1_Click:
        Exit Sub
Err_ButtonBackward1_Click:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonBackward1_Click/frmaccess> " & Err.Description)
        Resume Exit_ButtonBackward1_Click
    End Sub


End Class
