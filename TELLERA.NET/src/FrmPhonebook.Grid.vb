Partial Public Class FrmPhonebook

    ''' <summary>
    ''' Fills DataGridPhonebook from PhoneBook.xml: every contact with CheckBoxDisplayAll, else the
    ''' contacts of the subgroup chosen in ComboBox1-8 under the group named by LabelGrp1-8 (with
    ''' several chosen, the contacts whose mobile is in more than one of them, as the Send job
    ''' takes them), else the free contacts. The 14 columns are in the order the callers index
    ''' them (0 first name, 1 last name, 2 mobile, 12 group, 13 subgroup).
    ''' </summary>
    Public Sub displaycontacts()
        Try
            DataGridPhonebook.DataSource = Nothing
            Dim xdoc As XDocument = XDocument.Load(strPhoneBookPath)
            Dim chosen As New List(Of String)
            Dim labels() As Label = {LabelGrp1, LabelGrp2, LabelGrp3, LabelGrp4, LabelGrp5, LabelGrp6, LabelGrp7, LabelGrp8}
            Dim combos() As ComboBox = {ComboBox1, ComboBox2, ComboBox3, ComboBox4, ComboBox5, ComboBox6, ComboBox7, ComboBox8}
            For i As Integer = 0 To 7
                If combos(i).Text <> "" And LCase(combos(i).Text) <> "none" Then chosen.Add(labels(i).Text & "/" & combos(i).Text)
            Next
            Dim contacts = (From xe In xdoc.Descendants().<Contact> _
                            Where CheckBoxDisplayAll.Checked Or chosen.Contains(xe.Parent.Parent.Name.LocalName & "/" & xe.Parent.Name.LocalName) _
                            Or (chosen.Count = 0 And xe.Parent.Name.LocalName = "FreeContacts")).ToList
            If Not CheckBoxDisplayAll.Checked And chosen.Count > 1 Then contacts = contacts.Where(Function(c) contacts.Where(Function(o) o.@Mobile = c.@Mobile).Count() > 1).ToList
            Dim query = From xe In contacts _
                        Select _
                            _FirstName = xe.Attribute("FN").Value, _
                            _LastName = xe.Attribute("LN").Value, _
                            _MobileNumber = xe.Attribute("Mobile").Value, _
                            _Title = xe.Attribute("Title").Value, _
                            Address = xe.Attribute("Address").Value, _
                            BusinessPhone = xe.Attribute("BusinessPhone").Value, _
                            Company = xe.Attribute("Company").Value, _
                            Country = xe.Attribute("Country").Value, _
                            DateofBirth = xe.Attribute("DoB").Value, _
                            Email = xe.Attribute("Email").Value, _
                            Fax = xe.Attribute("Fax").Value, _
                            Gender = xe.Attribute("Gender").Value, _
                            InGroup = xe.Attribute("InGroup").Value, _
                            InSubGroup = xe.Attribute("InSubGroup").Value
            DataGridPhonebook.DataSource = query.ToList
            LabelCountRecords.Text = DataGridPhonebook.Rows.Count & "  Record(s)"
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            StoreError("<displaycontacts/FrmPhonebook> " & ex.Message)
        End Try
    End Sub

    ''' <summary>The first eight groups of groups.xml name LabelGrp1-8; ComboBox1-8 get "None" and their subgroups.</summary>
    Private Sub FrmPhonebook_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim labels() As Label = {LabelGrp1, LabelGrp2, LabelGrp3, LabelGrp4, LabelGrp5, LabelGrp6, LabelGrp7, LabelGrp8}
            Dim combos() As ComboBox = {ComboBox1, ComboBox2, ComboBox3, ComboBox4, ComboBox5, ComboBox6, ComboBox7, ComboBox8}
            For i As Integer = 0 To 7
                combos(i).Items.Clear()
                combos(i).Items.Add("None")
                combos(i).Text = "None"
            Next
            Dim groups = XDocument.Load(CStr(strgroupsname)).Root.Element("Groups").Elements().Take(8).ToList
            For i As Integer = 0 To groups.Count - 1
                labels(i).Text = groups(i).Name.LocalName
                For Each xSub As XElement In groups(i).Elements()
                    If InStr(xSub.Name.LocalName, "Counter") = 0 Then combos(i).Items.Add(xSub.Name.LocalName)
                Next
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            StoreError("<FrmPhonebook_Load/FrmPhonebook> " & ex.Message)
        End Try
    End Sub

    Private Sub ComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged, ComboBox2.SelectedIndexChanged, ComboBox3.SelectedIndexChanged, ComboBox4.SelectedIndexChanged, ComboBox5.SelectedIndexChanged, ComboBox6.SelectedIndexChanged, ComboBox7.SelectedIndexChanged, ComboBox8.SelectedIndexChanged
        Dim labels() As Label = {LabelGrp1, LabelGrp2, LabelGrp3, LabelGrp4, LabelGrp5, LabelGrp6, LabelGrp7, LabelGrp8}
        Dim combos() As ComboBox = {ComboBox1, ComboBox2, ComboBox3, ComboBox4, ComboBox5, ComboBox6, ComboBox7, ComboBox8}
        ComboSelect(labels(Array.IndexOf(combos, sender)).Text, sender.Text)
    End Sub

    Private Sub DataGridPhonebook_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles DataGridPhonebook.AfterSelectChange
        LabelCountRecords.Text = DataGridPhonebook.Rows.Count & "  Record(s), " & DataGridPhonebook.Selected.Rows.Count & " Selected."
    End Sub

    ''' <summary>Captions for the query's keys, which the callers read cells by.</summary>
    Private Sub DataGridPhonebook_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles DataGridPhonebook.InitializeLayout
        Dim keys() As String = {"_FirstName", "_LastName", "_MobileNumber", "_Title", "BusinessPhone", "DateofBirth", "InGroup", "InSubGroup"}
        Dim captions() As String = {"First Name", "Last Name", "Mobile Number", "Title", "Business Phone", "Date of Birth", "Group", "Subgroup"}
        For i As Integer = 0 To keys.Length - 1
            DataGridPhonebook.DisplayLayout.Bands(0).Columns(keys(i)).Header.Caption = captions(i)
        Next
    End Sub

    ''' <summary>As FrmChangeGroup's GridDragOver: a drag of CSV rows may be dropped, anything else not.</summary>
    Private Sub DataGridPhonebook_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles DataGridPhonebook.DragOver
        e.Effect = If(e.Data.GetDataPresent(DataFormats.CommaSeparatedValue, True), DragDropEffects.Copy, DragDropEffects.None)
    End Sub

    Private Sub DataGridPhonebook_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles DataGridPhonebook.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
            deletecontacts()
        End If
    End Sub

    Private Sub DataGridPhonebook_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles DataGridPhonebook.KeyPress
        ' Ctrl+A (character code 1) selects every row the filter row lets through.
        If e.KeyChar = Convert.ToChar(1) Then
            DataGridPhonebook.Selected.Rows.AddRange(DataGridPhonebook.Rows.GetFilteredInNonGroupByRows)
            e.Handled = True
        End If
    End Sub

    ''' <summary>Search All Criterias: Enter, or each change with CheckBoxAutoComplete, keeps the displayed rows holding the text in any column.</summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SearchContacts()
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If CheckBoxAutoComplete.Checked Then SearchContacts()
    End Sub

    Private Sub SearchContacts()
        displaycontacts()
        Dim compare As CompareMethod = If(chkCaseSensitive.Checked, CompareMethod.Binary, CompareMethod.Text)
        For i As Integer = DataGridPhonebook.Rows.Count - 1 To 0 Step -1
            If Not DataGridPhonebook.Rows(i).Cells.Any(Function(c) InStr(1, c.Text, TextBox1.Text, compare) > 0) Then DataGridPhonebook.Rows(i).Delete(False)
        Next
        LabelCountRecords.Text = DataGridPhonebook.Rows.Count & "  Record(s)"
    End Sub

    ''' <summary>Select from / To: Enter selects the rows From to To; anything but a number is cleared.</summary>
    Private Sub TextBoxSelect_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBoxSelectFrom.KeyPress, TextBoxTo.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SelectGridRows(DataGridPhonebook, TextBoxSelectFrom, TextBoxTo)
        End If
    End Sub

    Private Sub TextBoxSelect_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSelectFrom.TextChanged, TextBoxTo.TextChanged
        If Not IsNumeric(sender.Text) Then sender.Text = ""
    End Sub

    ''' <summary>Selects rows From to To of a grid (1 is the first row, cut to the rows there are), and no others.</summary>
    Friend Shared Sub SelectGridRows(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal fromBox As TextBox, ByVal toBox As TextBox)
        If Not IsNumeric(fromBox.Text) Or Not IsNumeric(toBox.Text) Then Exit Sub
        grid.ClearSelection()
        For i As Integer = Math.Max(CInt(fromBox.Text), 1) - 1 To Math.Min(CInt(toBox.Text), grid.Rows.Count) - 1
            grid.Rows(i).Selected = True
        Next
    End Sub

    ''' <summary>Add to SMS List: the numbers of the selected rows, with first and last name, gender and title.</summary>
    Private Sub ToolStripButtonaddtosms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonaddtosms.Click
        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In DataGridPhonebook.Selected.Rows
            ListViewSMSList.Items.Add(New ListViewItem(New String() {row.Cells(2).Text, row.Cells(0).Text, row.Cells(1).Text, row.Cells(11).Text, row.Cells(3).Text}))
        Next
        display_sorting()
        LabelSMSlistcount.Text = ListViewSMSList.Items.Count & " " & "Records"
    End Sub
End Class
