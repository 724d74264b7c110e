' Lets the user match the values in the first line of a delimited text file against a list of
' field names, building pairs in ListViewVarcol. Load fills the field list, either with twelve
' fixed names plus eight group combo boxes read from an XML file, or with the items of
' FrmTemplate.ListViewLinkVar. Refresh lists the file's header values as columns. Forward pairs
' the checked field with the checked column, and Backward undoes selected pairs, while the two
' ItemChecked handlers keep at most one entry checked per list. The shared counter k must equal
' the row count of ListViewVarcol, because Forward uses it as the new row's index.
Imports System.IO
Imports System.Xml

Partial Public Class FrmText
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the header line and offers each separated value as a column, discarding all pairs made
    ''' so far and disabling Import and OK until new pairs are made.
    ''' </summary>
    Private Sub ButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefresh.Click
        ListViewColumns.Items.Clear()
        ListViewVarcol.Items.Clear()
        pbText.Value = 0
        ButtonImport.Enabled = False
        ButtonOK.Enabled = False
        ' k is reset together with clearing ListViewVarcol so that Forward's use of k as the index
        ' of the next added row stays correct.
        k = 0
        On Error GoTo L0
        Dim strFullPath As String
        Dim strSeperator As String

        strFullPath = TextBoxFullPath.Text
        strSeperator = TextBoxSeparator.Text

        ' Only the first line is read, and the reader is closed at once, so the rest of the file
        ' is not touched here.
        Dim sr As StreamReader = File.OpenText(strFullPath)

        Dim strline As String
        Dim i As Integer
        Dim wc As Integer
        Dim sItems As Object
        strline = sr.ReadLine()
        sr.Close()

        ' Refilling restores any names that Forward removed; in other cases the field list keeps
        ' its current contents.
        If boolImportText = True Or GroupBox1.Visible = True Then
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


        ' In Visual Basic, Nothing compares equal to "", so an empty file also exits here, and a
        ' line without the separator produces no columns.
        If strline = "" Then Exit Sub
        If InStr(strline, strSeperator, vbTextCompare) = 0 Then Exit Sub
        wc = CountWordInString(strline, strSeperator)
        sItems = Split(strline, strSeperator)
        ' For "Name;Phone;Mail" with ";", Split gives indexes 0 to 2, and each index from 0 to wc
        ' adds one column item; an index past the split array's end raises an error that is
        ' handled at L0.
        For i = 0 To wc
            ListViewColumns.Items.Add(sItems(i))
        Next
        Exit Sub
L0:
        ' sr is still Nothing if OpenText failed, so it is only closed when it was actually
        ' opened.
        If sr IsNot Nothing Then sr.Close()
        MessageBox.Show(Err.Description)
        StoreError("<ButtonRefresh/frmtext> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Applies the colour scheme, then fills the field list from one of two sources depending on
    ''' the boolImportText flag.
    ''' </summary>
    Private Sub FrmText_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GroupBoxrules.Visible = False
        If Module1.boolGreyDesign = True Then
            SilverGrey()
        End If
        If Module1.boolOriginalDesign = True Then
            OriginalBlue()
        End If
        On Error GoTo L0
        If boolImportText = True Then
            ButtonOK.Visible = False
            ButtonExit2.Visible = False

            'Fill the listview variables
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

            'Fill comboboxes with none so when grid can be refreshed
            ComboBox1.Items.Add("None")
            ' Each combo box starts with "None" selected, so a group that the XML file does not
            ' supply still shows a value.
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

            Dim i As Integer

            ' Create new XML Document
            Dim XMLDoc As XmlDocument = New XmlDocument()

            'Load file with ADDbook topics
            XMLDoc.Load(Module1.strgroupsname)

            'Fill comboboxes from XML file
            i = 1
            ' The i-th child of Groups sets label i and fills combo box i; children after the
            ' eighth are counted but ignored, and every child must be an element, or the cast
            ' fails and the error goes to L0.
            For Each element As XmlElement In XMLDoc.DocumentElement.Item("Groups")
                If i = 1 Then
                    LabelGrp1.Text = element.LocalName
                    ' The group is looked up again by the name just stored, so if two groups share
                    ' a name, both combo boxes receive the first group's entries.
                    For Each elem As XmlElement In XMLDoc.DocumentElement.Item("Groups").Item(LabelGrp1.Text)
                        ' Entries whose name contains "Counter" are left out of the combo box.
                        If InStr(1, elem.LocalName, "Counter") = 0 Then
                            ComboBox1.Items.Add(elem.LocalName)
                        End If
                    Next
                ElseIf i = 2 Then
                    LabelGrp2.Text = element.LocalName
                    For Each elem As XmlElement In XMLDoc.DocumentElement.Item("Groups").Item(LabelGrp2.Text)
                        If InStr(1, elem.LocalName, "Counter") = 0 Then
                            ComboBox2.Items.Add(elem.LocalName)
                        End If
                    Next
                ElseIf i = 3 Then
                    LabelGrp3.Text = element.LocalName
                    For Each elem As XmlElement In XMLDoc.DocumentElement.Item("Groups").Item(LabelGrp3.Text)
                        If InStr(1, elem.LocalName, "Counter") = 0 Then
                            ComboBox3.Items.Add(elem.LocalName)
                        End If
                    Next
                ElseIf i = 4 Then
                    LabelGrp4.Text = element.LocalName
                    For Each elem As XmlElement In XMLDoc.DocumentElement.Item("Groups").Item(LabelGrp4.Text)
                        If InStr(1, elem.LocalName, "Counter") = 0 Then
                            ComboBox4.Items.Add(elem.LocalName)
                        End If
                    Next
                ElseIf i = 5 Then
                    LabelGrp5.Text = element.LocalName
                    For Each elem As XmlElement In XMLDoc.DocumentElement.Item("Groups").Item(LabelGrp5.Text)
                        If InStr(1, elem.LocalName, "Counter") = 0 Then
                            ComboBox5.Items.Add(elem.LocalName)
                        End If
                    Next
                ElseIf i = 6 Then
                    LabelGrp6.Text = element.LocalName
                    For Each elem As XmlElement In XMLDoc.DocumentElement.Item("Groups").Item(LabelGrp6.Text)
                        If InStr(1, elem.LocalName, "Counter") = 0 Then
                            ComboBox6.Items.Add(elem.LocalName)
                        End If
                    Next
                ElseIf i = 7 Then
                    LabelGrp7.Text = element.LocalName
                    For Each elem As XmlElement In XMLDoc.DocumentElement.Item("Groups").Item(LabelGrp7.Text)
                        If InStr(1, elem.LocalName, "Counter") = 0 Then
                            ComboBox7.Items.Add(elem.LocalName)
                        End If
                    Next
                ElseIf i = 8 Then
                    LabelGrp8.Text = element.LocalName
                    For Each elem As XmlElement In XMLDoc.DocumentElement.Item("Groups").Item(LabelGrp8.Text)
                        If InStr(1, elem.LocalName, "Counter") = 0 Then
                            ComboBox8.Items.Add(elem.LocalName)
                        End If
                    Next
                End If
                i = i + 1
            Next
            ' Clearing the flag makes the next load of this form take the Else branch and copy its
            ' names from FrmTemplate instead.
            boolImportText = False
        Else
            'Fill the listview variables
            With FrmTemplate
                Dim j As Integer
                ' The field names are copied in the same order as the items of ListViewLinkVar.
                For j = 0 To .ListViewLinkVar.Items.Count - 1
                    ListViewVariables.Items.Add(.ListViewLinkVar.Items.Item(j).Text)
                Next
            End With
        End If
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        StoreError("<FrmText-load> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Moves the checked field, paired with the checked column, into ListViewVarcol as one row
    ''' holding the column text and the field name.
    ''' </summary>
    Private Sub ButtonForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonForward.Click
        On Error GoTo L0
        Dim i, j As Integer
        If ListViewColumns.Items.Count > 0 Then
            ' Both loops run from the end, so removing item i does not shift the indexes that are
            ' still to be visited.
            For i = ListViewVariables.Items.Count - 1 To 0 Step -1
                If ListViewVariables.Items(i).Checked Then
                    For j = ListViewColumns.Items.Count - 1 To 0 Step -1
                        If ListViewColumns.Items(j).Checked Then
                            ListViewVarcol.Items.Add(ListViewColumns.Items(j).Text)
                            ' k must equal the index of the row just added; Refresh and Backward
                            ' keep it in step with the row count.
                            ListViewVarcol.Items(k).SubItems.Add(0).Text = ListViewVariables.Items(i).Text
                            If ListViewVariables.Items(i).Text = "Mobile Number" Then
                                ButtonImport.Enabled = True
                            End If
                            k = k + 1
                            ' Only the field is removed; the column stays, so one column can be
                            ' paired with several fields.
                            ListViewVariables.Items(i).Remove()
                            If ListViewVariables.Items.Count = 0 Then
                                ButtonOK.Enabled = True
                            End If
                            ' Only the highest-index checked column is used for each field.
                            Exit For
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
        StoreError("<ButtonForward/frmtext> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Returns each selected pair's field name to the field list and removes that row, re-disabling
    ''' OK because at least one field is now unpaired.
    ''' </summary>
    Private Sub ButtonBackward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackward.Click
        On Error GoTo L0
        Dim i As Integer
        If ListViewVarcol.Items.Count > 0 Then
            For i = ListViewVarcol.Items.Count - 1 To 0 Step -1
                If ListViewVarcol.Items(i).Selected Then
                    ' SubItems(1) holds the field name that Forward stored in the row.
                    ListViewVariables.Items.Add(ListViewVarcol.Items(i).SubItems(1).Text)
                    If ListViewVariables.Items.Count > 0 Then
                        ButtonOK.Enabled = False
                    End If
                    ListViewVarcol.Items(i).Remove()
                    ' Import is turned off when the Mobile Number pair or the last pair is removed.
                    If ListViewVarcol.Items.Count = 0 Or ListViewVariables.Items(ListViewVariables.Items.Count - 1).Text = "Mobile Number" Then
                        ButtonImport.Enabled = False
                    End If
                    ' k drops with each removed row so that it still matches the row count of
                    ' ListViewVarcol.
                    k = k - 1
                End If
            Next
        Else
            Exit Sub
        End If
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonBackward/frmtext> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Keeps a single field checked, remembering its text in the shared VarItem1 field and
    ''' unchecking every other item.
    ''' </summary>
    Private Sub ListViewVariables_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewVariables.ItemChecked
        On Error GoTo L0
        Dim i As Integer
        varindex1 = e.Item.Index
        For i = 0 To ListViewVariables.Items.Count - 1
            If ListViewVariables.Items(i).Checked Then
                ' The last checked item at or before the changed index wins; for example, with
                ' item 3 checked and item 1 newly checked, VarItem1 becomes item 1's text and item
                ' 3 is then unchecked.
                If varindex1 < ListViewVariables.Items(i).Index Then
                Else
                    VarItem1 = ListViewVariables.Items(i).Text
                End If
            End If
        Next i
        For i = 0 To ListViewVariables.Items.Count - 1
            If ListViewVariables.Items(i).Text = VarItem1 Then
            Else
                ' Each uncheck raises ItemChecked again, re-entering this handler, which works
                ' from the same VarItem1 field.
                ListViewVariables.Items(i).Checked = False
            End If
        Next i
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        StoreError("<ListViewVariables_ItemChecked/frmtext> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Works like the field-list handler, but because it compares text, columns with identical
    ''' header text stay checked together.
    ''' </summary>
    Private Sub ListViewColumns_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewColumns.ItemChecked
        On Error GoTo L0
        Dim i As Integer
        varindex2 = e.Item.Index
        For i = 0 To ListViewColumns.Items.Count - 1
            If ListViewColumns.Items(i).Checked Then
                If varindex2 < ListViewColumns.Items(i).Index Then
                Else
                    VarItem2 = ListViewColumns.Items(i).Text
                End If
            End If
        Next i
        For i = 0 To ListViewColumns.Items.Count - 1
            If ListViewColumns.Items(i).Text = VarItem2 Then
            Else
                ListViewColumns.Items(i).Checked = False
            End If
        Next i
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        StoreError("<ListViewColumns_ItemChecked/frmtext> " & Err.Description)
    End Sub

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        ' Closing the form does not write any of the pairs anywhere.
        Close()
    End Sub

End Class
