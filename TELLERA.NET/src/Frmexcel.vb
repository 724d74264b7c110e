' Lets a user map columns of an Excel worksheet either to template variables or to phonebook
' contact fields, and imports the sheet's rows into an XML phonebook. Browsing opens the workbook
' through Excel interop only to list its sheet names. Choosing a sheet reads the header row over
' OLE DB, and a typed query can replace that column list. Checked pairs of field and column move
' into ListViewVarcol, the shared mapping that ButtonOk copies into FrmTemplate and ButtonImport
' uses to fill each row's contact record. The import deduplicates the target container by mobile
' number, rebuilds the phonebook file through temp files and reports imported and skipped counts.
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Data
Imports System.Data.DataTable
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Office
Imports System.Xml
Imports System.Data.Common
Imports System.ComponentModel
Imports System.Xml.Linq
Imports System.Xml.XPath
Imports System.Linq
Imports System.globalization
Imports System.Globalization.CultureInfo

''' <summary>
''' Handlers share the form-level fields below, so they expect this order: browse for a file, pick a
''' sheet, optionally test a query, map fields to columns, then press Ok or Import. Each handler
''' with an error label shows the message and passes it to StoreError, tagged with the handler name,
''' instead of letting it escape.
''' </summary>
Public Class Frmexcel

    ''' <summary>
    ''' Interop objects that DisplaySheets assigns; they stay referenced by the form after that
    ''' method returns.
    ''' </summary>
    Dim xlApp As Microsoft.Office.Interop.Excel.Application
    Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
    Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet

    ''' <summary>
    ''' Set True by ButtonRules_Click and set back to False by ButtonOkRules_Click, whichever answer
    ''' the user gives there.
    ''' </summary>
    Dim boolrulesExcel As Boolean
    ''' <summary>
    ''' Text of the one item each list keeps checked. The values persist between events, so an event
    ''' that finds no eligible checked item leaves the earlier text in place.
    ''' </summary>
    Dim VarItem1 As String, VarItem2 As String
    ''' <summary>
    ''' Provider string built when a sheet is chosen or a query is tested; ButtonOk writes it into
    ''' the template's variable rows.
    ''' </summary>
    Dim ConnectionStringTemplate As String
    ''' <summary>
    ''' Full-sheet query set only by the sheet handler; ButtonOk uses it when no custom query was
    ''' typed.
    ''' </summary>
    Dim ConnectionQueryTemplate As String
    ''' <summary>
    ''' Header text of the column mapped to "Mobile Number", stored by ButtonForward.
    ''' </summary>
    Dim strmobileexcel As String
    ''' <summary>
    ''' Query that ButtonImport executes, written by whichever handler ran last: the sheet handler
    ''' leaves a SELECT of the whole sheet, Cmdtest_Click leaves a top-1 SELECT.
    ''' </summary>
    Dim sourceexcel As String
    ''' <summary>
    ''' Index of the item whose check state raised the last ItemChecked event in each list.
    ''' </summary>
    Dim varindex1 As Integer
    Dim varindex2 As Integer
    ''' <summary>
    ''' Row count of ListViewVarcol, used by ButtonForward as the index of the row it has just
    ''' added. It is reset to 0 with the list when the sheet changes and decremented whenever a row
    ''' moves back, so it must stay equal to ListViewVarcol.Items.Count.
    ''' </summary>
    Dim k As Integer
    ''' <summary>
    ''' Group name, globalSeparator, subgroup name for the subgroup chosen in the combos, or empty
    ''' when all show "None". ButtonImport splits it to count the target container's contacts before
    ''' importing.
    ''' </summary>
    Dim strGroupSub As String
    Private Sub ButtonBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        On Error GoTo L0
        ' Clears the old names first so sheets of an earlier workbook are not mixed into the list
        ' for the new one.
        comboexcelsheet.Items.Clear()
        Dim fileDialog As New OpenFileDialog()
        fileDialog.Title = "C# Corner Open File Dialog"
        fileDialog.InitialDirectory = "c:\"
        fileDialog.Filter = "Excel Files (*.xls*)|*.xls*"
        fileDialog.FilterIndex = 2
        fileDialog.RestoreDirectory = True
        If fileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBoxFullPath.Text = fileDialog.FileName
        End If
        ' Only a non-empty path is passed on to DisplaySheets, which fills comboexcelsheet;
        ' otherwise the box is blanked.
        If Trim(TextBoxFullPath.Text) <> "" Then
            TextBoxFullPath.Text = fileDialog.FileName
            DisplaySheets(fileDialog.FileName)
        Else
            TextBoxFullPath.Text = ""
        End If
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        Call StoreError("<ButtonBrowse_Click/Frmexcel> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Starts a new Excel instance through interop, opens the file and adds every sheet name to
    ''' comboexcelsheet, read from the active workbook's sheet collection. It then kills one EXCEL
    ''' process chosen by start time, so the user is not left with a running instance after the
    ''' names are read. Errors are shown and logged and leave the list as far as it was filled.
    ''' </summary>
    Public Function DisplaySheets(ByVal strFileName As String) As Boolean
        On Error GoTo L0
        Dim p1 As System.Diagnostics.Process, myprcess() As System.Diagnostics.Process, strst As String, pStartTime As Date, pathtoexcel As Double, pid As Integer
        Dim Tempstartdate As Date

        xlApp = New Microsoft.Office.Interop.Excel.Application
        xlWorkBook = xlApp.Workbooks.Open(strFileName)
        ' Excel collections are 1-based, so the counter runs from 1 up to Count inclusive.
        For Counter As Integer = 1 To xlWorkBook.Application.Sheets.Count
            comboexcelsheet.Items.Add(xlWorkBook.Application.Sheets.Item(Counter).Name)
        Next
        p1 = New System.Diagnostics.Process
        myprcess = System.Diagnostics.Process.GetProcesses()

        Tempstartdate = Nothing
        pathtoexcel = Nothing
        pid = 0
        ' The first EXCEL process seen only sets the reference time; pid is taken from a later one
        ' only when its start time is newer than the newest seen so far. Example: seen in order
        ' 9:00 then 9:05, the 9:05 process is killed; seen as 9:05 then 9:00, or with only one
        ' Excel running, pid stays 0 and nothing is killed.
        For Each p1 In myprcess
            If UCase(p1.ProcessName) = "EXCEL" Then
                If Tempstartdate = Nothing Then Tempstartdate = p1.StartTime
                If Tempstartdate < p1.StartTime Then
                    Tempstartdate = p1.StartTime
                    pid = p1.Id
                End If
            End If
        Next
        ' For an Integer, Nothing is 0, so this tests pid <> 0.
        If pid <> Nothing Then
            Process.GetProcessById(pid).Kill()
        End If
        Exit Function
L0:
        MessageBox.Show(Err.Description)
        Call StoreError("<DisplaySheets/Frmexcel> " & Err.Description)
    End Function
    Private Sub Frmexcel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo L0
        ' Applies whichever colour scheme the global design flags select; if both were set, the
        ' blue scheme would be applied last.
        If boolGreyDesign = True Then
            Call SilverGrey()
        End If
        If boolOriginalDesign = True Then
            Call OriginalBlue()
        End If
        ' The query test stays disabled until txtquery holds text.
        Cmdtest.Enabled = False
        ' Import mode: the template's Ok and group Exit buttons are hidden and the list shows the
        ' fixed contact fields. Otherwise the list takes the template's variables.
        If boolImportExcel Then
            ButtonExit2.Visible = False 'its the exit command of the groups
            ButtonOk.Visible = False 'its the Ok command of the groups
            Label12.Visible = False
            txtquery.Visible = True
            ' These texts must match the placeholders ButtonImport puts in its record template and
            ' compares against, since mapping works by exact text.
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
            ' "None" is the combo's no-subgroup value; ButtonImport and the combo handlers test
            ' for this exact text.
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
            Dim Xdoc As New XmlDocument
            Dim xmlElem As XmlElement
            Dim strCompare1 As String
            ' strgroupsname is expected to name an XML file whose root has a Groups child holding
            ' one element per group and, under each, one element per subgroup.
            Xdoc.Load(strgroupsname)

            ' ix counts the group elements in document order. Only the first eight are bound to
            ' LabelGrp1 to LabelGrp8 and their combos; any further groups are not offered.
            Dim ix As Integer = 1
            For Each xmlElem In Xdoc.DocumentElement("Groups")
                If ix = 1 Then
                    LabelGrp1.Text = xmlElem.LocalName
                    For Each xmlElem1 In Xdoc.DocumentElement("Groups").Item(LabelGrp1.Text)
                        ' InStr returns the position as a number, stored in a String and compared
                        ' with 0 after conversion. A child whose name contains "Counter" anywhere
                        ' is left out, so only real subgroups are offered.
                        strCompare1 = InStr(1, xmlElem1.LocalName, "Counter")
                        If strCompare1 = 0 Then
                            ComboBox1.Items.Add(xmlElem1.LocalName)
                        End If
                    Next
                ElseIf ix = 2 Then
                    LabelGrp2.Text = xmlElem.LocalName
                    For Each xmlElem2 In Xdoc.DocumentElement("Groups").Item(LabelGrp2.Text)
                        strCompare1 = InStr(1, xmlElem2.LocalName, "Counter")
                        If strCompare1 = 0 Then
                            ComboBox2.Items.Add(xmlElem2.LocalName)
                        End If
                    Next
                ElseIf ix = 3 Then
                    LabelGrp3.Text = xmlElem.LocalName
                    For Each xmlElem3 In Xdoc.DocumentElement("Groups").Item(LabelGrp3.Text)
                        strCompare1 = InStr(1, xmlElem3.LocalName, "Counter")
                        If strCompare1 = 0 Then
                            ComboBox3.Items.Add(xmlElem3.LocalName)
                        End If
                    Next
                ElseIf ix = 4 Then
                    LabelGrp4.Text = xmlElem.LocalName
                    For Each xmlElem4 In Xdoc.DocumentElement("Groups").Item(LabelGrp4.Text)
                        strCompare1 = InStr(1, xmlElem4.LocalName, "Counter")
                        If strCompare1 = 0 Then
                            ComboBox4.Items.Add(xmlElem4.LocalName)
                        End If
                    Next
                ElseIf ix = 5 Then
                    LabelGrp5.Text = xmlElem.LocalName
                    For Each xmlElem5 In Xdoc.DocumentElement("Groups").Item(LabelGrp5.Text)
                        strCompare1 = InStr(1, xmlElem5.LocalName, "Counter")
                        If strCompare1 = 0 Then
                            ComboBox5.Items.Add(xmlElem5.LocalName)
                        End If
                    Next
                ElseIf ix = 6 Then
                    LabelGrp6.Text = xmlElem.LocalName
                    For Each xmlElem6 In Xdoc.DocumentElement("Groups").Item(LabelGrp6.Text)
                        strCompare1 = InStr(1, xmlElem6.LocalName, "Counter")
                        If strCompare1 = 0 Then
                            ComboBox6.Items.Add(xmlElem6.LocalName)
                        End If
                    Next
                ElseIf ix = 7 Then
                    LabelGrp7.Text = xmlElem.LocalName
                    For Each xmlElem7 In Xdoc.DocumentElement("Groups").Item(LabelGrp7.Text)
                        strCompare1 = InStr(1, xmlElem7.LocalName, "Counter")
                        If strCompare1 = 0 Then
                            ComboBox7.Items.Add(xmlElem7.LocalName)
                        End If
                    Next
                ElseIf ix = 8 Then
                    LabelGrp8.Text = xmlElem.LocalName
                    For Each xmlElem8 In Xdoc.DocumentElement("Groups").Item(LabelGrp8.Text)
                        strCompare1 = InStr(1, xmlElem8.LocalName, "Counter")
                        If strCompare1 = 0 Then
                            ComboBox8.Items.Add(xmlElem8.LocalName)
                        End If
                    Next
                End If
                ix = ix + 1
            Next
            ' The flag is cleared once the import layout is built, so the next opening of the form
            ' starts in template mode unless the flag is set again.
            boolImportExcel = False
        Else
            ' Template mode copies the item texts of FrmTemplate.ListViewLinkVar, which ButtonOk
            ' later matches by text.
            For i As Integer = 0 To FrmTemplate.ListViewLinkVar.Items.Count - 1
                ListViewVariables.Items.Add(FrmTemplate.ListViewLinkVar.Items.Item(i).Text)
            Next
        End If
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        Call StoreError("<Frmexcel/Frmexcel_Load> " & Err.Description)
    End Sub
    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub
    Private Sub txtquery_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtquery.TextChanged
        ' A typed query makes the sheet's column list outdated, so Ok is disabled until
        ' ButtonForward maps a mobile column or every variable again.
        If txtquery.Text <> "" Then
            Cmdtest.Enabled = True
            ButtonOk.Enabled = False
        Else
            Cmdtest.Enabled = False

        End If
    End Sub
    Private Sub cmbexcelsheet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboexcelsheet.SelectedIndexChanged
        On Error GoTo L0
        ' Picking a sheet discards any earlier mapping and resets k and the bar, because the old
        ' column names may not exist in the new sheet.
        ListViewColumns.Items.Clear()
        ListViewVarcol.Items.Clear()
        pbExcel.Value = 0
        k = 0
        ' Load sets boolImportExcel back to False, so the GroupBox1.Visible test is what lets a
        ' form opened in import mode rebuild its field list here.
        If boolImportExcel = True Or GroupBox1.Visible = True Then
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
        Dim PATH As String = TextBoxFullPath.Text
        Dim SheetName As String = comboexcelsheet.Text
        ' The Jet and ACE Excel providers address a worksheet as Name$, so the suffix is added
        ' unless the name already ends with it.
        If Not SheetName.EndsWith("$") Then SheetName = SheetName + "$"
        Dim xlloop As Integer
        Dim ConnectionString As String
        ' Any path containing "xlsx", in any case and anywhere, gets the ACE 12.0 provider, all
        ' others Jet 4.0. Example: C:\data\book.XLSX picks ACE, book.xls picks Jet, and a .xls
        ' file under a folder named xlsx also picks ACE.
        If InStr(TextBoxFullPath.Text, "xlsx", CompareMethod.Text) > 0 Then
            ' HDR=Yes makes the first sheet row the column names, which is what fills
            ' ListViewColumns; IMEX=1 makes the provider read mixed-type columns as text.
            ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & PATH & ";Extended Properties=""Excel 8.0;HDR=Yes;IMEX=1"""
        Else
            ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PATH & ";Extended Properties=""Excel 8.0;HDR=Yes;IMEX=1"";"
        End If
        ConnectionStringTemplate = ConnectionString
        ' A top-1 query is enough here, since only the field names of the result are needed.
        sourceexcel = "SELECT top 1 * FROM [" & SheetName & "]"
        Dim OleDbConnection1 As New OleDb.OleDbConnection(ConnectionString)
        Dim OleDbCommand1 As New OleDb.OleDbCommand(sourceexcel, OleDbConnection1)
        OleDbConnection1.Open()
        Dim OleDbDataReader1 As OleDb.OleDbDataReader
        OleDbDataReader1 = OleDbCommand1.ExecuteReader
        ' Each field name of the reader becomes one checkable column item, in sheet order.
        For xlloop = 0 To OleDbDataReader1.FieldCount - 1
            ListViewColumns.Items.Add(OleDbDataReader1.GetName(xlloop))
        Next
        sourceexcel = "SELECT * FROM [" & SheetName & "]"
        ' The full-sheet query is kept both for ButtonImport, through sourceexcel, and for
        ' ButtonOk, through ConnectionQueryTemplate.
        ConnectionQueryTemplate = sourceexcel
        OleDbDataReader1.Close()
        OleDbConnection1.Close()
        Dim p1 As System.Diagnostics.Process, myprcess() As System.Diagnostics.Process, strst As String, pStartTime As Date, pathtoexcel As Double, pid As Integer
        Dim Tempstartdate As Date
        p1 = New System.Diagnostics.Process
        myprcess = System.Diagnostics.Process.GetProcesses()

        Tempstartdate = Nothing
        pathtoexcel = Nothing
        pid = 0
        ' Same start-time selection as in DisplaySheets: an EXCEL process is killed only when a
        ' newer one is enumerated after the first one seen.
        For Each p1 In myprcess
            If UCase(p1.ProcessName) = "EXCEL" Then
                If Tempstartdate = Nothing Then Tempstartdate = p1.StartTime
                If Tempstartdate < p1.StartTime Then
                    Tempstartdate = p1.StartTime
                    pid = p1.Id
                End If
            End If
        Next
        If pid <> Nothing Then
            Process.GetProcessById(pid).Kill()
        End If
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        Call StoreError("< cmbexcelsheet_SelectedIndexChanged/Frmexcel> " & Err.Description)
    End Sub
    Private Sub ButtonForward_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonForward.Click
        On Error GoTo L0
        Dim searchindex1 As Integer
        Dim searchindex2 As Integer

        ' Without columns there is nothing to map to, so the click does nothing.
        If ListViewColumns.Items.Count > 0 Then
            ' Both lists are walked from the end because the matched variable item is removed
            ' inside the loop, and removing from the back keeps the indexes still to be visited
            ' valid.
            For searchindex1 = ListViewVariables.Items.Count - 1 To 0 Step -1
                If ListViewVariables.Items(searchindex1).Checked = True Then
                    For searchindex2 = ListViewColumns.Items.Count - 1 To 0 Step -1
                        If ListViewColumns.Items(searchindex2).Checked = True Then

                            ' Mapping the mobile field enables both Import and Ok, since
                            ' ButtonImport needs that column to build any contact.
                            If ListViewVariables.Items(searchindex1).Text = "Mobile Number" Then
                                ButtonImport.Enabled = True
                                strmobileexcel = ListViewColumns.Items(searchindex2).Text
                                ButtonOk.Enabled = True
                            End If
                            ' The new row holds the column name as its text and the variable name
                            ' as sub-item 1; SubItems.Add(0) creates that sub-item with text "0",
                            ' which the assignment then replaces. k must equal the row's index
                            ' here.
                            ListViewVarcol.Items.Add(ListViewColumns.Items(searchindex2).Text)
                            ListViewVarcol.Items.Item(k).SubItems.Add(0).Text = (ListViewVariables.Items(searchindex1).Text)
                            k = k + 1
                            ' The mapped variable leaves the list, so each variable can be mapped
                            ' only once; the column stays and may be mapped to another variable.
                            ListViewVariables.Items(searchindex1).Remove()
                            ' With every variable mapped, Ok is enabled even if no mobile field
                            ' exists, as in template mode.
                            If ListViewVariables.Items.Count = 0 Then
                                ButtonOk.Enabled = True
                            End If
                        End If
                    Next
                End If
            Next
        Else
            Exit Sub
        End If
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        Call StoreError("<ButtonForward_Click/Frmexcel> " & Err.Description)
    End Sub
    Private Sub ButtonBackward_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonBackward.Click
        On Error GoTo L0
        Dim searchindex As Integer
        If ListViewVarcol.Items.Count > 0 Then
            ' Rows to move back are chosen by selection, not by check box, and the loop runs
            ' backwards because rows are removed inside it.
            For searchindex = ListViewVarcol.Items.Count - 1 To 0 Step -1
                If ListViewVarcol.Items(searchindex).Selected = True Then
                    ' Sub-item 1 holds the variable name, so that text goes back to the variables
                    ' list to be mapped again.
                    ListViewVariables.Items.Add(ListViewVarcol.Items(searchindex).SubItems(1).Text)
                    ' Removing the mobile mapping disables Import, since no mobile column is left
                    ' to import.
                    If ListViewVarcol.Items(searchindex).SubItems(1).Text = "Mobile Number" Then
                        ButtonImport.Enabled = False
                    End If
                    ' Any unmapped variable disables Ok again.
                    If ListViewVariables.Items.Count > 0 Then ButtonOk.Enabled = False
                    ListViewVarcol.Items(searchindex).Remove()
                    ' Keeps k equal to the row count so ButtonForward indexes the next added row
                    ' correctly.
                    k = k - 1
                End If
            Next
        Else
            Exit Sub
        End If
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        Call StoreError("<ButtonBackward_Click/Frmexcel> " & Err.Description)
    End Sub
    Private Sub ListViewVariables_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewVariables.ItemChecked
        On Error GoTo L0
        varindex1 = e.Item.Index
        Dim i As Integer
        ' VarItem1 takes the text of the last checked item up to the one that raised the event,
        ' and keeps its old value when there is none. Only items with that text stay checked.
        For i = 0 To ListViewVariables.Items.Count - 1
            If ListViewVariables.Items(i).Checked = True Then
                If varindex1 < ListViewVariables.Items(i).Index Then
                Else
                    VarItem1 = ListViewVariables.Items(i).Text
                End If
            End If
        Next
        ' Unchecking an item here raises ItemChecked again for it, and that nested call finds the
        ' same kept item. Example: with C at index 2 checked, checking A at index 0 sets VarItem1
        ' to A, then C is unchecked, and the nested call for index 2 still finds A as the last
        ' checked item up to it.
        For i = 0 To ListViewVariables.Items.Count - 1

            If ListViewVariables.Items(i).Text <> VarItem1 Then
                ListViewVariables.Items(i).Checked = False
            End If
        Next
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        Call StoreError("<ListViewVariables_ItemChecked/Frmexcel> " & Err.Description)
    End Sub
    Private Sub ListViewColumns_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewColumns.ItemChecked
        On Error GoTo L0

        ' Same rule as the variables list, applied to column names through VarItem2: only items
        ' whose text equals VarItem2 stay checked, so two columns with the same header name could
        ' both stay checked.
        varindex2 = e.Item.Index
        Dim i As Integer
        For i = 0 To ListViewColumns.Items.Count - 1
            If ListViewColumns.Items(i).Checked = True Then
                If varindex2 < ListViewColumns.Items(i).Index Then
                Else
                    VarItem2 = ListViewColumns.Items(i).Text
                End If
            End If
        Next
        For i = 0 To ListViewColumns.Items.Count - 1
            If ListViewColumns.Items(i).Text <> VarItem2 Then
                ListViewColumns.Items(i).Checked = False
            End If
        Next
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        Call StoreError("<ListViewColumns_ItemChecked/Frmexcel> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Reads every row of the sheet through sourceexcel, turns each into a record by substituting
    ''' mapped cell values into a placeholder template, and adds contacts to FreeContacts or to the
    ''' chosen subgroup of the phonebook XML. The target container is then rebuilt with one contact
    ''' per distinct mobile number, written back through temp files and reported as imported and
    ''' skipped counts. Rejected and duplicated numbers can be saved to a text file. Any exception
    ''' ends the import in the Catch block.
    ''' </summary>
    Private Sub ButtonImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImport.Click
        Me.Cursor = Cursors.WaitCursor
        ' The bar starts at 1 and is raised per row up to 99; 100 is only set after the phonebook
        ' has been written.
        pbExcel.Value = 1
        Dim numberexist As String = ""
        Try
            Dim myprcess() As System.Diagnostics.Process
            Dim pathtoexcel As Double, pid As Integer
            Dim boolImport As Boolean

            Dim Tempstartdate As Date
            Dim Xdoc As XDocument
            Dim Counter As Long = 0, SourceCount As Long = 0, RowCount As Long = 0
            Dim ContactCount As Long
            Dim collapsedecryption As Object = Nothing
            Dim ImpostedContact As String
            Dim strDesignPath As String

            ImpostedContact = Nothing
            strDesignPath = Nothing

            Dim searchindex1 As Integer
            Dim searchindex2 As Integer
            Dim path As String = TextBoxFullPath.Text
            Dim sheetName As String = comboexcelsheet.Text
            If Not sheetName.EndsWith("$") Then sheetName = sheetName + "$"

            Dim ConnectionString As String
            ' Provider choice follows the same path test as the sheet handler.
            If InStr(TextBoxFullPath.Text, "xlsx", CompareMethod.Text) > 0 Then
                ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & path & ";Extended Properties=""Excel 8.0;HDR=Yes;IMEX=1"""
            Else
                ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path & ";Extended Properties=""Excel 8.0;HDR=Yes;IMEX=1"";"
            End If
            Dim OleDbConnection1 As New OleDb.OleDbConnection(ConnectionString)
            ' The query is not rebuilt here; it runs whatever sourceexcel last held, so after
            ' Cmdtest_Click only the first data row is read.
            Dim OleDbCommand1 As New OleDb.OleDbCommand(sourceexcel, OleDbConnection1)
            OleDbConnection1.Open()
            Dim OleDbDataReader1 As OleDb.OleDbDataReader
            OleDbDataReader1 = OleDbCommand1.ExecuteReader
            Dim p1 As New System.Diagnostics.Process
            myprcess = System.Diagnostics.Process.GetProcesses()

            Tempstartdate = Nothing
            pathtoexcel = Nothing
            pid = 0
            ' The Excel process to kill is chosen now, by the same start-time rule, but killed
            ' only after the phonebook has been written.
            For Each p1 In myprcess

                If UCase(p1.ProcessName) = "EXCEL" Then
                    If Tempstartdate = Nothing Then
                        Tempstartdate = p1.StartTime
                    End If
                    If Tempstartdate < p1.StartTime Then
                        Tempstartdate = p1.StartTime
                        pid = p1.Id
                    End If
                End If
            Next
            ' A first pass only counts rows, for the progress step and the skipped count in the
            ' final message.
            If OleDbDataReader1.HasRows Then
                While OleDbDataReader1.Read
                    SourceCount = SourceCount + 1
                End While
            End If
            OleDbDataReader1.Close()
            ' A data reader only moves forward, so the command runs again for the pass that builds
            ' the contacts.
            OleDbDataReader1 = OleDbCommand1.ExecuteReader
            ' strPhoneBookPath must hold a Phonebook root with FreeContacts and Groups children; a
            ' missing element makes the lookups below throw.
            Xdoc = XDocument.Load(strPhoneBookPath)
            Dim flagnumerotel As Boolean = False
            Dim COunterFreecontact As Long
            ' COunterFreecontact is the target container's child count before the import; a first
            ' child whose text contains "Counter" is not counted as a contact. Example:
            ' FreeContacts with a counter element and 10 contacts gives 11 - 1 = 10.
            If strGroupSub = "" Then
                COunterFreecontact = Xdoc.Document.Element("Phonebook").Element("FreeContacts").Elements.Count

                If Xdoc.Document.Element("Phonebook").Element("FreeContacts").HasElements Then
                    If InStr(Xdoc.Document.Element("Phonebook").Element("FreeContacts").FirstNode.ToString, "Counter") > 0 Then
                        COunterFreecontact = COunterFreecontact - 1
                    End If
                End If
            Else
                Dim gSeprator As Object
                ' Index 0 of the split is the group name and index 1 the subgroup name, as the
                ' combo handlers built them.
                gSeprator = Split(strGroupSub, globalSeparator)
                COunterFreecontact = Xdoc.Document.Element("Phonebook").Element("Groups").Element(gSeprator(0).ToString).Element(gSeprator(1).ToString).Elements.Count

                If Xdoc.Document.Element("Phonebook").Element("Groups").Element(gSeprator(0).ToString).Element(gSeprator(1).ToString).HasElements Then
                    If InStr(Xdoc.Document.Element("Phonebook").Element("Groups").Element(gSeprator(0).ToString).Element(gSeprator(1).ToString).FirstNode.ToString, "Counter") > 0 Then
                        COunterFreecontact = COunterFreecontact - 1
                    End If
                End If
            End If
            ' The record template lists 14 placeholder fields: first name, last name, mobile,
            ' email, country, DoB, gender, title, business phone, company, address and fax, then
            ' the group and the subgroup. With no subgroup chosen the last two are NO, which sends
            ' contacts to FreeContacts.
            If ComboBox1.Text = "None" And ComboBox2.Text = "None" And ComboBox3.Text = "None" And ComboBox4.Text = "None" And ComboBox5.Text = "None" And ComboBox6.Text = "None" And ComboBox7.Text = "None" And ComboBox8.Text = "None" Then

                ImpostedContact = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#" & "Address#?#Fax#?#NO#?#NO"

            Else
                ' The first combo not showing "None" supplies the group label and subgroup; the
                ' combo handlers disable the others, so normally only one can be set.
                If ComboBox1.Text <> "None" Then
                    ImpostedContact = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#" & "Address#?#Fax#?#" & LabelGrp1.Text & "#?#" & ComboBox1.Text
                ElseIf ComboBox2.Text <> "None" Then
                    ImpostedContact = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#" & "Address#?#Fax#?#" & LabelGrp2.Text & "#?#" & ComboBox2.Text
                ElseIf ComboBox3.Text <> "None" Then
                    ImpostedContact = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#" & "Address#?#Fax#?#" & LabelGrp3.Text & "#?#" & ComboBox3.Text
                ElseIf ComboBox4.Text <> "None" Then
                    ImpostedContact = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#" & "Address#?#Fax#?#" & LabelGrp4.Text & "#?#" & ComboBox4.Text
                ElseIf ComboBox5.Text <> "None" Then
                    ImpostedContact = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#" & "Address#?#Fax#?#" & LabelGrp5.Text & "#?#" & ComboBox5.Text
                ElseIf ComboBox6.Text <> "None" Then
                    ImpostedContact = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#" & "Address#?#Fax#?#" & LabelGrp6.Text & "#?#" & ComboBox6.Text
                ElseIf ComboBox7.Text <> "None" Then
                    ImpostedContact = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#" & "Address#?#Fax#?#" & LabelGrp7.Text & "#?#" & ComboBox7.Text
                ElseIf ComboBox8.Text <> "None" Then
                    ImpostedContact = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#" & "Address#?#Fax#?#" & LabelGrp8.Text & "#?#" & ComboBox8.Text
                End If
            End If
            ' Splitting the template now gives collapsedecryption its 14 fields even when the
            ' sheet has no data rows.
            collapsedecryption = Split(ImpostedContact, globalSeparator)
            ' listofnumber gets one filled record per row; listofnumberToaddToThePhonebook gets
            ' each accepted mobile number; listofnumberToaddToThePhonebook1 is what is finally
            ' written; ListofduplicatedNumber gets each rejected raw mobile value.
            Dim listofnumber As New List(Of String)
            Dim listofnumberToaddToThePhonebook As New List(Of String)
            Dim listofnumberToaddToThePhonebook1 As New List(Of String)
            Dim ListofduplicatedNumber As New List(Of String)
            If OleDbDataReader1.HasRows Then
                If IsNothing(listofnumberToaddToThePhonebook) = True Or listofnumberToaddToThePhonebook.Count = 0 Then
                    While OleDbDataReader1.Read
                        RowCount = RowCount + 1
                        ' Example: 250 source rows give Int(2.5) = 2, so the bar moves on every
                        ' second row until it reaches 99. Below 100 rows the divisor is 0, the
                        ' floating-point Mod yields NaN, the test fails and the bar stays at 1
                        ' until the end.
                        If RowCount Mod Int(SourceCount / 100) = 0 And pbExcel.Value < 99 Then pbExcel.Value = pbExcel.Value + 1
                        ' Each row starts from a fresh copy of the placeholder template.
                        strDesignPath = ImpostedContact


                        ' For every field of the row and every mapping, a cell whose column name
                        ' equals the mapped column replaces the placeholder text with its value.
                        ' Replace changes every occurrence of that text in the whole record,
                        ' including inside group names or values filled in earlier.
                        For searchindex1 = 0 To OleDbDataReader1.FieldCount - 1
                            For searchindex2 = 0 To ListViewVarcol.Items.Count - 1

                                ' Empty cells and unnamed columns are skipped, so their
                                ' placeholder text remains and becomes an empty attribute when the
                                ' contact is built.
                                If OleDbDataReader1.GetValue(searchindex1).ToString <> Nothing And OleDbDataReader1.GetName(searchindex1).ToString <> Nothing And OleDbDataReader1.GetName(searchindex1).ToString <> "" And OleDbDataReader1.GetValue(searchindex1).ToString <> "" Then
                                    If OleDbDataReader1.GetName(searchindex1) = ListViewVarcol.Items(searchindex2).Text Then
                                        strDesignPath = Replace(strDesignPath, ListViewVarcol.Items(searchindex2).SubItems(1).Text, OleDbDataReader1.GetValue(searchindex1))
                                    End If
                                End If
                            Next
                        Next
                        ' After the loop collapsedecryption holds the last row's fields. Only
                        ' indexes 12 and 13 are read from it below, and those are the same for
                        ' every row. With no data rows it keeps the template's fields.
                        collapsedecryption = Split(strDesignPath, globalSeparator)
                        listofnumber.Add(strDesignPath.ToString)
                        ' Field 2 is the mobile slot; it still holds the text "Mobile Number" when
                        ' no mapped cell filled it.
                        numberexist = collapsedecryption(2).ToString
                        ' An empty result from CheckMobileRules counts as a rejected number, which
                        ' is kept for the optional export; any other result is the number stored.
                        If CheckMobileRules(numberexist) <> "" Then
                            listofnumberToaddToThePhonebook.Add(CheckMobileRules(numberexist))
                        Else
                            ListofduplicatedNumber.Add(numberexist)
                        End If
                    End While
                    ' When CheckBox2 is checked only mobile numbers are imported, and numbers
                    ' already present anywhere in the phonebook are left out.
                    If CheckBox2.Checked Then
                        ' Takes the Mobile attribute of every Contact element that is a child of
                        ' any element, so contacts in FreeContacts and in every subgroup are
                        ' compared.
                        Dim XmlContactPhonebook = From c In Xdoc.Descendants.Elements("Contact") Select c.Attribute("Mobile").Value
                        Dim listofnumberTophonebookpre As List(Of String) = XmlContactPhonebook.ToList
                        ' Except removes numbers already in the phonebook and also returns each
                        ' remaining number once, so duplicates within the sheet collapse here.
                        listofnumberToaddToThePhonebook1 = listofnumberToaddToThePhonebook.Except(listofnumberTophonebookpre).ToList
                        ' A blank contact with all 14 attributes in the order the rebuild reads
                        ' them; each number below is written into a copy of it.
                        Dim Newcontact As New XElement("Contact")
                        Newcontact.Add(New XAttribute("FN", ""))
                        Newcontact.Add(New XAttribute("LN", ""))
                        Newcontact.Add(New XAttribute("Mobile", ""))
                        Newcontact.Add(New XAttribute("Email", ""))
                        Newcontact.Add(New XAttribute("Country", ""))
                        Newcontact.Add(New XAttribute("DoB", ""))
                        Newcontact.Add(New XAttribute("Gender", ""))
                        Newcontact.Add(New XAttribute("Title", ""))
                        Newcontact.Add(New XAttribute("BusinessPhone", ""))
                        Newcontact.Add(New XAttribute("Company", ""))
                        Newcontact.Add(New XAttribute("Address", ""))
                        Newcontact.Add(New XAttribute("Fax", ""))
                        Newcontact.Add(New XAttribute("InGroup", ""))
                        Newcontact.Add(New XAttribute("InSubGroup", ""))
                        ' Adding an empty string gives the element an empty text node.
                        Newcontact.Add("")
                        Dim XNcontact = Newcontact
                        For Each itm In listofnumberToaddToThePhonebook1
                            ' Each number gets its own copy of the blank contact.
                            XNcontact = New XElement(Newcontact)
                            XNcontact.SetAttributeValue("FN", "")
                            XNcontact.SetAttributeValue("LN", "")
                            XNcontact.SetAttributeValue("Mobile", itm)
                            XNcontact.SetAttributeValue("Email", "")
                            XNcontact.SetAttributeValue("Country", "")
                            XNcontact.SetAttributeValue("DoB", "")
                            XNcontact.SetAttributeValue("Gender", "")
                            XNcontact.SetAttributeValue("Title", "")
                            XNcontact.SetAttributeValue("BusinessPhone", "")
                            XNcontact.SetAttributeValue("Company", "")
                            XNcontact.SetAttributeValue("Address", "")
                            XNcontact.SetAttributeValue("Fax", "")
                            ' Fields 12 and 13 come from the last record split in the row loop, so
                            ' every new contact gets the same group and subgroup.
                            XNcontact.SetAttributeValue("InGroup", collapsedecryption(12))
                            XNcontact.SetAttributeValue("InSubGroup", collapsedecryption(13))
                            ' NO in field 12 means no subgroup was chosen, so the contact goes to
                            ' FreeContacts; otherwise it goes under Groups, then the group, then
                            ' the subgroup.
                            If collapsedecryption(12) = "NO" Then
                                Xdoc.Document.Element("Phonebook").Element("FreeContacts").Add(XNcontact)
                            Else
                                Xdoc.Document.Element("Phonebook").Element("Groups").Element(collapsedecryption(12).ToString).Element(collapsedecryption(13).ToString).Add(XNcontact)
                            End If

                            Counter = Counter + 1
                        Next
                        ' The numbers-only path skips the full-record loop and goes straight to
                        ' closing the reader and rebuilding.
                        GoTo ReleaseSource

                    Else
                        If CheckBox2.Checked = False Then
                            listofnumberToaddToThePhonebook1 = listofnumber
                        End If
                    End If
                End If

                ' Full-record path: every row's filled record becomes one Contact element, with
                ' leftover placeholder texts turned into empty attributes.
                For Each itm In listofnumberToaddToThePhonebook1

                    ' A new element per record, so every contact added to the document is a
                    ' separate node.
                    Dim Xnewcontact As New XElement("Contact")
                    Xnewcontact.Add(New XAttribute("FN", ""))
                    Xnewcontact.Add(New XAttribute("LN", ""))
                    Xnewcontact.Add(New XAttribute("Mobile", ""))
                    Xnewcontact.Add(New XAttribute("Email", ""))
                    Xnewcontact.Add(New XAttribute("Country", ""))
                    Xnewcontact.Add(New XAttribute("DoB", ""))
                    Xnewcontact.Add(New XAttribute("Gender", ""))
                    Xnewcontact.Add(New XAttribute("Title", ""))
                    Xnewcontact.Add(New XAttribute("BusinessPhone", ""))
                    Xnewcontact.Add(New XAttribute("Company", ""))
                    Xnewcontact.Add(New XAttribute("Address", ""))
                    Xnewcontact.Add(New XAttribute("Fax", ""))
                    Xnewcontact.Add(New XAttribute("InGroup", ""))
                    Xnewcontact.Add(New XAttribute("InSubGroup", ""))
                    Xnewcontact.Add("")
                    Dim xmlelemnewcontact As XElement
                    xmlelemnewcontact = Xnewcontact

                    ' The record splits into the same 14 fields as the template.
                    collapsedecryption = Split(itm, globalSeparator)
                    numberexist = collapsedecryption(2)
                    If collapsedecryption(0) <> "First Name" Then
                        xmlelemnewcontact.SetAttributeValue("FN", collapsedecryption(0))
                    Else
                        xmlelemnewcontact.SetAttributeValue("FN", "")
                    End If
                    If collapsedecryption(1) <> "Last Name" Then
                        xmlelemnewcontact.SetAttributeValue("LN", collapsedecryption(1))
                    Else
                        xmlelemnewcontact.SetAttributeValue("LN", "")
                    End If
                    ' Rows whose mobile value CheckMobileRules rejects jump to NumberEmpty at the
                    ' end of the loop body, so no contact is added for them.
                    If CheckMobileRules(numberexist) = "" Then
                        GoTo NumberEmpty
                    End If

                    ' The stored number is what CheckMobileRules returns, not the raw cell text.
                    numberexist = CheckMobileRules(numberexist)
                    If numberexist <> "MobileNumber" Or numberexist <> "Mobile Number" Then
                        ' The number must also be numeric and not "0"; otherwise the whole row is
                        ' skipped.
                        If IsNumeric(numberexist) And numberexist <> "0" Then
                            xmlelemnewcontact.SetAttributeValue("Mobile", numberexist)
                        Else
                            GoTo NumberEmpty
                        End If
                    Else
                        xmlelemnewcontact.SetAttributeValue("Mobile", "")
                    End If
                    If collapsedecryption(3) <> "Email" Then
                        xmlelemnewcontact.SetAttributeValue("Email", collapsedecryption(3))
                    Else
                        xmlelemnewcontact.SetAttributeValue("Email", "")
                    End If
                    If collapsedecryption(4) <> "Country" Then
                        xmlelemnewcontact.SetAttributeValue("Country", collapsedecryption(4))
                    Else
                        xmlelemnewcontact.SetAttributeValue("Country", "")
                    End If
                    If collapsedecryption(5) <> "DoB" Then
                        xmlelemnewcontact.SetAttributeValue("DoB", collapsedecryption(5))
                    Else
                        xmlelemnewcontact.SetAttributeValue("DoB", "")
                    End If
                    If collapsedecryption(6) <> "Gender" Then
                        xmlelemnewcontact.SetAttributeValue("Gender", collapsedecryption(6))
                    Else
                        xmlelemnewcontact.SetAttributeValue("Gender", "")
                    End If
                    If collapsedecryption(7) <> "Title" Then
                        xmlelemnewcontact.SetAttributeValue("Title", collapsedecryption(7))
                    Else
                        xmlelemnewcontact.SetAttributeValue("Title", "")
                    End If
                    If collapsedecryption(8) <> "Business Phone" Then
                        xmlelemnewcontact.SetAttributeValue("BusinessPhone", collapsedecryption(8))
                    Else
                        xmlelemnewcontact.SetAttributeValue("BusinessPhone", "")
                    End If
                    If collapsedecryption(9) <> "Company" Then
                        xmlelemnewcontact.SetAttributeValue("Company", collapsedecryption(9))
                    Else
                        xmlelemnewcontact.SetAttributeValue("Company", "")
                    End If
                    If collapsedecryption(10) <> "Address" Then
                        xmlelemnewcontact.SetAttributeValue("Address", collapsedecryption(10))
                    Else
                        xmlelemnewcontact.SetAttributeValue("Address", "")
                    End If
                    If collapsedecryption(11) <> "Fax" Then
                        xmlelemnewcontact.SetAttributeValue("Fax", collapsedecryption(11))
                    Else
                        xmlelemnewcontact.SetAttributeValue("Fax", "")
                    End If
                    ' Fields 12 and 13 are copied unless they equal the literal attribute names.
                    If collapsedecryption(12) <> "InGroup" Then
                        xmlelemnewcontact.SetAttributeValue("InGroup", collapsedecryption(12))
                    End If
                    If collapsedecryption(13) <> "InSubGroup" Then
                        xmlelemnewcontact.SetAttributeValue("InSubGroup", collapsedecryption(13))
                    End If
                    ' Setting Value replaces the element's content with the mobile number as text.
                    ' The rebuild below does not carry that content into the new elements.
                    xmlelemnewcontact.Value = numberexist
                    ' Routing uses field 12 of this record, so every contact goes to the container
                    ' chosen in the combos.
                    If collapsedecryption(12) = "NO" Then
                        Xdoc.Document.Element("Phonebook").Element("FreeContacts").Add(xmlelemnewcontact)
                    Else
                        Xdoc.Document.Element("Phonebook").Element("Groups").Element(collapsedecryption(12).ToString).Element(collapsedecryption(13).ToString).Add(xmlelemnewcontact)

                    End If
                    ' Counter counts the contacts added here; the final message uses container
                    ' sizes instead.
                    Counter = Counter + 1
' Target of the jump for rejected numbers; placed before Next, so the loop simply moves on to the
' next record.
NumberEmpty:
                Next
            End If
' Both the numbers-only path and the full-record path meet here to release the reader and
' connection before the files are rewritten.
ReleaseSource:
            OleDbCommand1 = Nothing
            OleDbDataReader1.Close()
            OleDbDataReader1 = Nothing
            OleDbConnection1.Close()
            OleDbConnection1 = Nothing
            RowCount = 0
            ' Lists each mobile number that appears more than once in FreeContacts, counted after
            ' the new contacts were added. Example: a number already stored and imported again
            ' appears once in BookContact. It feeds the optional export of duplicates.
            Dim BookContact = Xdoc.Document.Element("Phonebook").Element("FreeContacts").Elements("Contact").OfType(Of XElement)() _
                              .OrderBy(Function(contact1) contact1.Attribute("Mobile").Value) _
                              .GroupBy(Function(contact1) contact1.Attribute("Mobile").Value) _
                              .Where(Function(s) s.Count > 1) _
                              .Select(Function(xe) New With {.Mobile = xe.Attributes("Mobile").ToArray()(0).Value})
            BookContact = BookContact.ToList

            ' The container is rebuilt by the route the contacts took: NO rebuilds FreeContacts,
            ' any other value rebuilds the chosen subgroup.
            If collapsedecryption(12) = "NO" Then
                ' Builds a new Phonebook holding only FreeContacts, with one Contact per distinct
                ' non-empty Mobile. OrderBy keeps equal keys in their original order, so the first
                ' element of each group is the one that came first in the container, an existing
                ' contact before an imported one. Example: stored 0612 with FN A and imported 0612
                ' with FN B keeps A. Children not named Contact and contacts with an empty Mobile
                ' are dropped. A Contact missing any of the 14 attributes makes this throw, which
                ' ends the import before anything is saved.
                Dim Root As New XElement("Phonebook",
                                         New XElement("FreeContacts",
                                                      Xdoc.Document.Element("Phonebook").Element("FreeContacts").Elements.OfType(Of XElement)() _
                                                      .Where(Function(contact1) contact1.Name = "Contact") _
                                                      .Where(Function(contact1) contact1.Attribute("Mobile").Value <> "") _
                                                      .OrderBy(Function(contact1) contact1.Attribute("Mobile").Value) _
                                                      .GroupBy(Function(contact1) contact1.Attribute("Mobile").Value) _
                                                      .Select(Function(xe) New XElement("Contact",
                                                                          New XAttribute("FN", xe.ToArray()(0).Attribute("FN").Value),
                                                                          New XAttribute("LN", xe.ToArray()(0).Attribute("LN").Value),
                                                                          New XAttribute("Mobile", xe.ToArray()(0).Attribute("Mobile").Value),
                                                                          New XAttribute("Email", xe.ToArray()(0).Attribute("Email").Value),
                                                                          New XAttribute("Country", xe.ToArray()(0).Attribute("Country").Value),
                                                                          New XAttribute("DoB", xe.ToArray()(0).Attribute("DoB").Value),
                                                                          New XAttribute("Gender", xe.ToArray()(0).Attribute("Gender").Value),
                                                                          New XAttribute("Title", xe.ToArray()(0).Attribute("Title").Value),
                                                                          New XAttribute("BusinessPhone", xe.ToArray()(0).Attribute("BusinessPhone").Value),
                                                                          New XAttribute("Company", xe.ToArray()(0).Attribute("Company").Value),
                                                                          New XAttribute("Address", xe.ToArray()(0).Attribute("Address").Value),
                                                                          New XAttribute("Fax", xe.ToArray()(0).Attribute("Fax").Value),
                                                                          New XAttribute("InGroup", xe.ToArray()(0).Attribute("InGroup").Value),
                                                                          New XAttribute("InSubGroup", xe.ToArray()(0).Attribute("InSubGroup").Value)))))

                ' The declaration makes the saved temp file start with the XML header that is
                ' later copied into the merged file.
                Dim Xdoc2 As New XDocument(New XDeclaration("1.0", "utf-8", "no"), Root)
                ' ContactCount is the deduplicated size of FreeContacts, used in the final
                ' message.
                ContactCount = Xdoc2.Element("Phonebook").Element("FreeContacts").Elements.Count
                ' The full document, with the new contacts in place, is saved first because the
                ' Groups subtree is copied from this file next.
                Xdoc.Save(strPhoneBookPath)
                Xdoc = Nothing
                Xdoc2.Save(strPhoneBookPathTemp)
                Xdoc2 = Nothing
                ' Copies only the Groups element, with all its content, from the saved phonebook
                ' into strPhoneBookPathTemp1. The writer's default formatting adds no indentation.
                Dim xmlGroupsWriter As New XmlTextWriter(strPhoneBookPathTemp1.ToString, Nothing)
                Dim xmlReader1 As XmlReader = New XmlTextReader(strPhoneBookPath.ToString)
                While xmlReader1.Read()
                    Select Case xmlReader1.NodeType
                        Case XmlNodeType.Element
                            Select Case xmlReader1.Name
                                Case "Groups"
                                    xmlGroupsWriter.WriteNode(xmlReader1, False)
                            End Select
                    End Select
                End While
                xmlGroupsWriter.Close()
                xmlReader1.Close()
                xmlGroupsWriter = Nothing
                xmlReader1 = Nothing
                ' Copies the rebuilt FreeContacts file into strPhoneBookPathTemp2 up to its
                ' closing root tag, which is written as an empty line so Groups can be inserted
                ' before the root closes.
                Dim objStreamReader As StreamReader = File.OpenText(strPhoneBookPathTemp)
                ' The writer starts the file anew, so nothing left at strPhoneBookPathTemp2 from a
                ' failed import stays at the front of the result.
                Dim objStreamWriter As New StreamWriter(strPhoneBookPathTemp2, False)


                Dim recordTemp As String = ""
                recordTemp = objStreamReader.ReadLine()

                While Not (recordTemp Is Nothing)
                    ' The closing tag is matched as a whole line; XDocument.Save indents by
                    ' default, so the root's closing tag stands alone on the last line.
                    If recordTemp = "</Phonebook>" Then
                        objStreamWriter.WriteLine("")
                        Exit While
                    Else
                        objStreamWriter.WriteLine(recordTemp)
                        recordTemp = objStreamReader.ReadLine()
                    End If
                End While
                objStreamReader.Close()
                objStreamWriter.Close()


                ' The Groups copy is appended after the FreeContacts part and the root is closed
                ' again, giving a complete phonebook in strPhoneBookPathTemp2.
                Dim objStreamReader2 As StreamReader = File.OpenText(strPhoneBookPathTemp1)
                Dim record1 As String = ""
                Dim objStreamWriter1 As New StreamWriter(strPhoneBookPathTemp2, True)
                ' The loop starts with a line break as its first record, so a blank line separates
                ' the two parts.
                record1 = vbCrLf
                While Not (record1 Is Nothing)
                    If record1 <> "" Then
                        objStreamWriter1.WriteLine(record1)
                        record1 = objStreamReader2.ReadLine()
                    End If
                End While
                objStreamWriter1.WriteLine("</Phonebook>")
                objStreamReader2.Close()
                objStreamWriter1.Close()
                objStreamReader2 = Nothing
                objStreamWriter1 = Nothing
                objStreamReader = Nothing
                objStreamWriter1 = Nothing

                ' The old phonebook must be deleted before the rename, because Rename fails when
                ' the target file already exists; the two temp files are removed as well.
                Kill(strPhoneBookPathTemp1)
                Kill(strPhoneBookPathTemp)
                Kill(strPhoneBookPath)
                Rename(strPhoneBookPathTemp2, strPhoneBookPath)
                boolImport = True
                ' Forces a collection so released XML and stream objects are gone before the next
                ' import.
                GC.Collect()
                pbExcel.Value = 100
                Me.Cursor = Cursors.Arrow
            Else
                ' Same duplicate listing as above, limited to the chosen subgroup.
                BookContact = Xdoc.Document.Element("Phonebook").Element("Groups").Element(collapsedecryption(12).ToString).Element(collapsedecryption(13).ToString).Elements.OfType(Of XElement)() _
                              .Where(Function(contact1) contact1.Name = "Contact") _
                              .OrderBy(Function(contact1) contact1.Attribute("Mobile").Value) _
                              .GroupBy(Function(contact1) contact1.Attribute("Mobile").Value) _
                              .Where(Function(s1) s1.Count > 1) _
                              .Select(Function(xe) New With {.Mobile = xe.Attributes("Mobile").ToArray()(0).Value})
                BookContact = BookContact.ToList

                ' Builds Groups, then the group, then the subgroup, holding the same
                ' one-per-Mobile rebuild as the FreeContacts branch, with the same first-wins rule
                ' and the same dropped elements.
                Dim Root As New XElement("Groups",
                                         New XElement(collapsedecryption(12).ToString,
                                                      New XElement(collapsedecryption(13).ToString,
                                                                   Xdoc.Document.Element("Phonebook").Element("Groups").Element(collapsedecryption(12).ToString).Element(collapsedecryption(13).ToString).Elements.OfType(Of XElement)() _
                                                                   .Where(Function(contact1) contact1.Name = "Contact") _
                                                                   .Where(Function(contact1) contact1.Attribute("Mobile").Value <> "") _
                                                                   .OrderBy(Function(contact1) contact1.Attribute("Mobile").Value) _
                                                                   .GroupBy(Function(contact1) contact1.Attribute("Mobile").Value) _
                                                                   .Select(Function(xe) New XElement("Contact",
                                                                          New XAttribute("FN", xe.ToArray()(0).Attribute("FN").Value),
                                                                          New XAttribute("LN", xe.ToArray()(0).Attribute("LN").Value),
                                                                          New XAttribute("Mobile", xe.ToArray()(0).Attribute("Mobile").Value),
                                                                          New XAttribute("Email", xe.ToArray()(0).Attribute("Email").Value),
                                                                          New XAttribute("Country", xe.ToArray()(0).Attribute("Country").Value),
                                                                          New XAttribute("DoB", xe.ToArray()(0).Attribute("DoB").Value),
                                                                          New XAttribute("Gender", xe.ToArray()(0).Attribute("Gender").Value),
                                                                          New XAttribute("Title", xe.ToArray()(0).Attribute("Title").Value),
                                                                          New XAttribute("BusinessPhone", xe.ToArray()(0).Attribute("BusinessPhone").Value),
                                                                          New XAttribute("Company", xe.ToArray()(0).Attribute("Company").Value),
                                                                          New XAttribute("Address", xe.ToArray()(0).Attribute("Address").Value),
                                                                          New XAttribute("Fax", xe.ToArray()(0).Attribute("Fax").Value),
                                                                          New XAttribute("InGroup", xe.ToArray()(0).Attribute("InGroup").Value),
                                                                          New XAttribute("InSubGroup", xe.ToArray()(0).Attribute("InSubGroup").Value))))))

                ' The temp document is only a source of lines for the merge; its declaration and
                ' the Groups and group lines are passed over because only the subgroup block is
                ' read from it.
                Dim Xdoc2 As New XDocument(Root)
                ' ContactCount is the deduplicated size of the chosen subgroup.
                ContactCount = Xdoc2.Element("Groups").Element(collapsedecryption(12).ToString).Element(collapsedecryption(13).ToString).Elements.Count
                Xdoc2.Save(strPhoneBookPathTemp)
                ' Saved so the line merge below reads a phonebook that has the same layout as the
                ' temp file.
                Xdoc.Save(strPhoneBookPath)
                Xdoc = Nothing
                Xdoc2 = Nothing
                Dim objStreamReader As StreamReader = File.OpenText(strPhoneBookPath)
                Dim objStreamReader1 As StreamReader = File.OpenText(strPhoneBookPathTemp)
                ' The merged phonebook is written line by line into strPhoneBookPathTemp1.
                Dim objStreamWriter As New StreamWriter(strPhoneBookPathTemp1, True)


                Dim recordTemp As String = ""
                Dim record1 As String = ""
                ' True while the reader is between the chosen group's opening and closing tags, so
                ' a subgroup of the same name under another group is not matched.
                Dim ingroup As Boolean = False
                recordTemp = objStreamReader.ReadLine()
                ' The merge copies the phonebook line by line. At the first line equal to the
                ' subgroup opening tag between the group's own tags it writes the deduplicated
                ' block from the temp file instead, skips the old contacts up to the closing tag
                ' and writes that tag. Matching is by trimmed line text only, so the tags must
                ' stand alone on their lines without attributes. Another group may hold a
                ' subgroup of the same name; that one is left as it is.
                While Not (recordTemp Is Nothing)
                    If Trim(recordTemp) = "<" + collapsedecryption(12).ToString + ">" Then ingroup = True
                    If Trim(recordTemp) = "</" + collapsedecryption(12).ToString + ">" Then ingroup = False
                    If ingroup And Trim(recordTemp) = "<" + collapsedecryption(13).ToString + ">" Then
                        record1 = objStreamReader1.ReadLine()
                        While Not (record1 Is Nothing)
                            If Trim(record1) = "<" + collapsedecryption(13).ToString + ">" Then

                                objStreamWriter.WriteLine(record1)
                                While Not (record1 Is Nothing)
                                    record1 = objStreamReader1.ReadLine()
                                    If Trim(record1) = "</" + collapsedecryption(13).ToString + ">" Then
                                        flagnumerotel = True
                                        GoTo SubGroupCopied
                                    Else
                                        objStreamWriter.WriteLine(record1)
                                    End If
                                End While
                            End If
                            record1 = objStreamReader1.ReadLine()

                        End While
                    End If
SubGroupCopied:
                    ' After the subgroup was copied from the temp file, the old phonebook lines
                    ' are skipped up to the subgroup's closing tag, which the write below then
                    ' emits.
                    If (flagnumerotel) Then
                        While Not (Trim(recordTemp) = Trim("</" + collapsedecryption(13).ToString + ">"))
                            recordTemp = objStreamReader.ReadLine()
                        End While
                        flagnumerotel = False
                    End If

                    ' Every line not replaced is copied as read, including the closing tag reached
                    ' by the skip above.
                    objStreamWriter.WriteLine(recordTemp)
                    recordTemp = objStreamReader.ReadLine()
                End While

                objStreamReader.Close()
                objStreamReader1.Close()
                objStreamWriter.Close()
                objStreamReader = Nothing
                objStreamReader1 = Nothing
                objStreamWriter = Nothing
                ' The old phonebook is deleted before the rename, because Rename fails when the
                ' target already exists.
                Kill(strPhoneBookPath)
                Kill(strPhoneBookPathTemp)
                Rename(strPhoneBookPathTemp1, strPhoneBookPath)
                boolImport = True

                Me.Cursor = Cursors.Arrow
                GC.Collect()
                pbExcel.Value = 100
                Me.Cursor = Cursors.Arrow
            End If

            ' Kills the EXCEL process chosen at the start of the import, if any.
            If pid <> Nothing Then Process.GetProcessById(pid).Kill()
            collapsedecryption = Nothing
            ' Imported is the container's deduplicated size minus its size before the import, and
            ' skipped is the source rows minus that. Example: 10 contacts before, 25 after, 30
            ' rows gives 15 imported and 15 skipped.
            MsgBox(ContactCount - COunterFreecontact & " contacts have been imported successfully!" & vbCrLf & (SourceCount - (ContactCount - COunterFreecontact) & " duplicated/invalid contacts skipped!"), vbInformation, "Excel File...")
            Dim Key As String
            If MsgBox("Do You Want to export duplicated numbers to text file?", vbYesNo, "Import Rules") = vbYes Then
                ' The suggested file name carries the current date in long date format.
                Key = "Duplicate Numbers" & FormatDateTime(Now, DateFormat.LongDate)

                SaveFileDialog1.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
                SaveFileDialog1.FilterIndex = 1
                SaveFileDialog1.FileName = Key
                If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The writer appends, so choosing an existing file adds to its content.
                    Dim objWriter1 As New System.IO.StreamWriter(SaveFileDialog1.FileName, True)
                    ' Writes a heading line made of the desktop path, a fixed name and the date.
                    objWriter1.Write(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & " Duplicated Number.TXT" & FormatDateTime(Now, DateFormat.LongDate) & vbCrLf)
                    ' Rejected raw mobile values are written first, one per line, then each number
                    ' that BookContact found more than once.
                    For Each item In ListofduplicatedNumber.ToList
                        objWriter1.Write(item & vbCrLf)
                    Next
                    For Each itm5 In BookContact.ToList
                        objWriter1.Write(itm5.Mobile & vbCrLf)
                    Next
                    objWriter1.Close()
                End If
            End If

            ' Counters are reset so the next import starts from zero.
            BookContact = Nothing
            ContactCount = 0
            SourceCount = 0
            Counter = 0
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            MessageBox.Show(Err.Description)
            Call StoreError("<ButtonImport_Click/Frmexcel> " & Err.Description)
            Me.Cursor = Cursors.Arrow
            Exit Sub
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Choosing a subgroup makes it the only import target: it builds strGroupSub from the group
    ''' label and disables the seven other combos. Choosing "None" clears strGroupSub and enables
    ''' them all again.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Text <> "None" Then
            strGroupSub = LabelGrp1.Text & globalSeparator & ComboBox1.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same exclusive choice for the second group.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.Text <> "None" Then
            strGroupSub = LabelGrp2.Text & globalSeparator & ComboBox2.Text
            ComboBox1.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox1.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same exclusive choice for the third group.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If ComboBox3.Text <> "None" Then
            strGroupSub = LabelGrp3.Text & globalSeparator & ComboBox3.Text
            ComboBox2.Enabled = False
            ComboBox1.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox1.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same exclusive choice for the fourth group.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        If ComboBox4.Text <> "None" Then
            strGroupSub = LabelGrp4.Text & globalSeparator & ComboBox4.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox1.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox1.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same exclusive choice for the fifth group.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        If ComboBox5.Text <> "None" Then
            strGroupSub = LabelGrp5.Text & globalSeparator & ComboBox5.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox1.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox1.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Runs the typed query against the chosen sheet, shows the result in FrmDiplayquery and
    ''' replaces the column list with the result's column headers, so mappings can use query
    ''' columns.
    ''' </summary>
    Private Sub Cmdtest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmdtest.Click
        Dim dt As DataTable
        ListViewColumns.Clear()
        Dim path As String = TextBoxFullPath.Text
        Dim sheetName As String = comboexcelsheet.Text
        If Not sheetName.EndsWith("$") Then sheetName = sheetName + "$"
        Dim ConnectionString As String
        If InStr(TextBoxFullPath.Text, "xlsx", CompareMethod.Text) > 0 Then
            ' Provider keywords are not case sensitive, so the lower-case key works like the other
            ' handlers' strings.
            ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & path & ";Extended Properties=""Excel 8.0;HDR=Yes;IMEX=1"""
        Else
            ConnectionString = "provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path & ";Extended Properties=""Excel 8.0;HDR=Yes;IMEX=1"";"
        End If
        ConnectionStringTemplate = ConnectionString
        ' Leaves a top-1 query in sourceexcel; ButtonImport runs it next unless a sheet is chosen
        ' again.
        sourceexcel = "SElECT top 1 * FROM [" & sheetName & "]"
        Dim OleDbConnection1 As New OleDb.OleDbConnection(ConnectionString)
        ' Opening this connection first makes a bad path or provider fail before the adapter runs.
        ' It is closed again at once so the workbook is not left open.
        Dim OleDbCommand1 As New OleDb.OleDbCommand(txtquery.Text, OleDbConnection1)
        OleDbConnection1.Open()
        OleDbConnection1.Close()
        ' The adapter builds its own connection from ConnectionStringTemplate, and Fill opens and
        ' closes it itself.
        Dim oleDataAdapter1 As OleDbDataAdapter = New OleDbDataAdapter(txtquery.Text, ConnectionStringTemplate)
        Dim ds1 As DataSet = New DataSet()
        oleDataAdapter1.Fill(ds1)
        ' Only the first table of the result is shown and counted.
        Dim TotalRows As Long = ds1.Tables(0).Rows.Count
        FrmDiplayquery.DataGridView1.DataSource = ds1.Tables(0)
        FrmDiplayquery.DataGridView1.Refresh()
        FrmDiplayquery.Show()
        Me.Cursor = Cursors.Arrow
        FrmDiplayquery.LabelCountlvquery.Text = TotalRows & " Records"
        FrmDiplayquery.Show()
        ' Each grid column header becomes a checkable column item, replacing the sheet's headers.
        For column As Integer = 0 To FrmDiplayquery.DataGridView1.ColumnCount - 1
            ListViewColumns.Items.Add(FrmDiplayquery.DataGridView1.Columns.Item(column).HeaderText)
        Next column

        ' When every variable was already mapped, all mappings are moved back so they can be
        ' redone against the query's columns.
        If ListViewVarcol.Items.Count <> 0 And ListViewVariables.Items.Count = 0 Then
            Dim searchindex As Integer

            For searchindex = ListViewVarcol.Items.Count - 1 To 0 Step -1

                ListViewVariables.Items.Add(ListViewVarcol.Items(searchindex).SubItems(1).Text)
                If ListViewVarcol.Items(searchindex).SubItems(1).Text = "Mobile Number" Then
                    ButtonImport.Enabled = False
                End If
                If ListViewVariables.Items.Count > 0 Then ButtonOk.Enabled = False
                ListViewVarcol.Items(searchindex).Remove()
                k = k - 1

            Next

        End If
    End Sub
    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        If ComboBox6.Text <> "None" Then
            strGroupSub = LabelGrp6.Text & globalSeparator & ComboBox6.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox1.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox1.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub
    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        If ComboBox7.Text <> "None" Then
            strGroupSub = LabelGrp7.Text & globalSeparator & ComboBox7.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox1.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox1.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub
    Private Sub ComboBox8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        If ComboBox8.Text <> "None" Then
            strGroupSub = LabelGrp8.Text & globalSeparator & ComboBox8.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox1.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox1.Enabled = True
        End If
    End Sub
    Private Sub ButtonExit2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonExit2.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' For each template variable whose text equals a mapped variable, writes the source type
    ''' "Excel", the connection string, the query and the mapped column into sub-items 1 to 4 of its
    ''' row. It then closes the form and enables the template's Finish button.
    ''' </summary>
    Private Sub ButtonOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOk.Click
        On Error GoTo L0
        With FrmTemplate
            For searchindex = 0 To .ListViewLinkVar.Items.Count - 1
                For searchindex1 = 0 To ListViewVarcol.Items.Count - 1

                    If .ListViewLinkVar.Items(searchindex).Text = ListViewVarcol.Items(searchindex1).SubItems(1).Text Then
                        ' Without a typed query the stored full-sheet query is used.
                        If txtquery.Text = "" Then
                            If booleditTemplate = False Then
                                ' For a new template the four sub-items are appended; each Add(n)
                                ' creates a sub-item whose text is then overwritten.
                                .ListViewLinkVar.Items(searchindex).SubItems.Add(0).Text = "Excel"
                                .ListViewLinkVar.Items(searchindex).SubItems.Add(1).Text = ConnectionStringTemplate
                                .ListViewLinkVar.Items(searchindex).SubItems.Add(2).Text = ConnectionQueryTemplate
                                .ListViewLinkVar.Items(searchindex).SubItems.Add(3).Text = ListViewVarcol.Items(searchindex1).SubItems(0).Text
                            Else


                                ' When editing, sub-items 1 to 4 already exist and are overwritten
                                ' in place.
                                .ListViewLinkVar.Items(searchindex).SubItems(1).Text = "Excel"
                                .ListViewLinkVar.Items(searchindex).SubItems(2).Text = ConnectionStringTemplate
                                .ListViewLinkVar.Items(searchindex).SubItems(3).Text = ConnectionQueryTemplate
                                .ListViewLinkVar.Items(searchindex).SubItems(4).Text = ListViewVarcol.Items(searchindex1).SubItems(0).Text
                            End If
                        End If
                        ' A typed query replaces the full-sheet query in sub-item 3.
                        If txtquery.Text <> "" Then
                            If booleditTemplate = False Then
                                .ListViewLinkVar.Items(searchindex).SubItems.Add(0).Text = "Excel"
                                .ListViewLinkVar.Items(searchindex).SubItems.Add(1).Text = ConnectionStringTemplate
                                .ListViewLinkVar.Items(searchindex).SubItems.Add(2).Text = txtquery.Text
                                .ListViewLinkVar.Items(searchindex).SubItems.Add(3).Text = ListViewVarcol.Items(searchindex1).SubItems(0).Text
                            Else


                                .ListViewLinkVar.Items(searchindex).SubItems(1).Text = "Excel"
                                .ListViewLinkVar.Items(searchindex).SubItems(2).Text = ConnectionStringTemplate
                                .ListViewLinkVar.Items(searchindex).SubItems(3).Text = txtquery.Text
                                .ListViewLinkVar.Items(searchindex).SubItems(4).Text = ListViewVarcol.Items(searchindex1).SubItems(0).Text
                            End If
                        End If
                    End If
                Next
            Next
        End With

        Me.Close()
        FrmTemplate.ButtonFinish.Enabled = True
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        Call StoreError("<ButtonOk_Click/Frmexcel> " & Err.Description)
    End Sub
    ''' <summary>
    ''' No Handles clause attaches this handler in this code. It makes sure strRulesexcel exists,
    ''' creating it with an empty Rules root, or loads it and counts the root's children into i.
    ''' </summary>
    Private Sub ButtonRules_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim i As Integer
        boolrulesExcel = True
        If Not My.Computer.FileSystem.FileExists(strRulesexcel) Then
            Dim writerSettings As New XmlWriterSettings()
            writerSettings.Indent = True
            ' Indented output with one attribute per line keeps the rules file readable.
            writerSettings.NewLineOnAttributes = True

            Dim xmlRulesDoc As XmlWriter = XmlWriter.Create(strRulesexcel, writerSettings)

            xmlRulesDoc.WriteStartDocument()
            xmlRulesDoc.WriteStartElement("Rules")
            xmlRulesDoc.WriteEndElement()
            xmlRulesDoc.WriteEndDocument()
            xmlRulesDoc.Flush()
            xmlRulesDoc.Close()
        Else
            Dim xmlnewRulesDoc As New XmlDocument
            Dim xmlNewElem As XmlElement
            xmlnewRulesDoc.Load(strRulesexcel)

            For Each xmlNewElem In xmlnewRulesDoc.DocumentElement
                i = i + 1

            Next
        End If
        If boolrulesExcel Then
        Else
        End If


    End Sub
    ''' <summary>
    ''' After the user confirms, copies the Excel rules file over the default rules file; either
    ''' answer resets boolrulesExcel.
    ''' </summary>
    Private Sub ButtonOkRules_Click(ByVal sender As Object, ByVal e As EventArgs)
        If MsgBox("Do You Want to OverWrite the Default Rules?", vbYesNo, "Import Rules") = vbYes Then
            ' File.Copy without overwrite throws when the target exists, so an existing rules file
            ' is deleted first.
            If Not My.Computer.FileSystem.FileExists(strRules) Then
            Else
                Kill(strRules)
            End If
            File.Copy(strRulesexcel, strRules)
            Me.boolrulesExcel = False
        Else
            Me.boolrulesExcel = False
        End If

    End Sub
End Class
