' Handles the phonebook form's toolbar and menu actions. These cover copying a subgroup's contacts
' into the common-groups XML file, loading a selected grid row into the contact form for editing,
' and adding selected rows to the quick list or the exclude list in the quick/exclude XML file.
' ComboSelect reads Contact nodes from the phonebook XML and appends them under the matching group
' and subgroup of the common-groups file. Choosing None clears that group again, but only after a
' real subgroup was chosen first. Each handler routes runtime errors through On Error to a message
' box and StoreError.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Imports Infragistics.Win.UltraWinGrid

Partial Public Class FrmPhonebook
    Inherits System.Windows.Forms.Form

    Private Sub ComboSelect(ByVal labelgroup As String, ByVal combo As String)

        On Error GoTo Err_Renamed
        '---If selected group is not None---'

        If combo <> "None" Then
            ' Records that a real subgroup was picked, which is what later lets a None selection
            ' clear the group.
            boolCombonotNone = True
            '---If file doesnot exist then first create the file

            If My.Computer.FileSystem.FileExists(CStr(strCommonInGroups)) = False Then

                'create strCommonInGroups if does not exist

                CLSEVENT5.CreateXMLFile(CStr(strCommonInGroups), combo, labelgroup)

            Else

                '---Create element if does not exist---'
                If CLSEVENT5.VerifyXMLElementExists(CStr(strCommonInGroups), combo, labelgroup) Then
                    ' When the group/subgroup element already exists, the method returns before
                    ' copying anything, so contacts are imported only when the pair is first
                    ' added.
                    Exit Sub
                Else
                    CLSEVENT5.AddXMLElement(CStr(strCommonInGroups), combo, labelgroup)
                End If
            End If


            Dim varXmlTextReader1 As New XmlTextReader(strPhoneBookPath.ToString())
            Dim xml1 As XmlDocument = New XmlDocument
            xml1.Load(varXmlTextReader1)
            varXmlTextReader1.Close()

            ' The common-groups file is read fully and its reader closed before the writer below
            ' opens the same path, because creating the XmlTextWriter truncates the file.
            Dim varXmlTextReader2 As New XmlTextReader(strCommonInGroups.ToString())
            Dim xml2 As XmlDocument = New XmlDocument
            xml2.Load(varXmlTextReader2)
            varXmlTextReader2.Close()

            Dim xnl As XmlNodeList
            ' The group and subgroup names go straight into the XPath as element names, so a name
            ' that is not a valid XML name makes SelectNodes throw into the error handler.
            xnl = xml1.DocumentElement.SelectNodes("/Phonebook/Groups/" & labelgroup & "/" & combo & "/Contact")

            Dim xn1 As XmlNode
            Dim svwriter = New XmlTextWriter(strCommonInGroups.ToString(), System.Text.Encoding.UTF8)
            svwriter.Formatting = Formatting.Indented

            ' Item returns Nothing if either element is missing, and the AppendChild below then
            ' fails into the error handler.
            Dim xn3 As XmlNode = xml2.DocumentElement.Item(labelgroup).Item(combo)

            For Each xn1 In xnl

                ' ImportNode makes a deep copy owned by xml2; appending xn1 directly would throw,
                ' because it belongs to the phonebook document.
                Dim xn2 As XmlNode = xml2.ImportNode(xn1, True)
                xn3.AppendChild(xn2)
            Next

            ' The whole updated document is written back, replacing the previous file content.
            xml2.WriteTo(svwriter)
            svwriter.Close()

        Else
            ' A None choice clears entries only if a non-None subgroup was selected earlier, as
            ' recorded by boolCombonotNone.
            If combo = "None" And boolCombonotNone = True Then
                ' If selected group is None
                Dim XDoc2 As XmlDocument
                XDoc2 = New XmlDocument

                XDoc2.Load(strCommonInGroups)

                For Each Objxndnode2 As XmlElement In XDoc2.DocumentElement

                    If Objxndnode2.LocalName = labelgroup Then
                        ' RemoveAll drops the group element's children and attributes but keeps
                        ' the element itself, so later subgroups can still be added under it.
                        XDoc2.DocumentElement.Item(Objxndnode2.LocalName).RemoveAll()
                        Exit For
                    End If
                Next

                XDoc2.Save(strCommonInGroups)

                XDoc2 = Nothing
            End If
        End If
        Exit Sub
Err_Renamed:
        ' Shows the error and logs it with the method name as a prefix.
        MessageBox.Show(Err.Description)
        StoreError("< ComboSelect/frmphonebook> " & Err.Description)
    End Sub

    Private Sub ToolStripButtonChangeGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonChangeGroup.Click
        FrmChangeGroup.Show()
    End Sub

    Private Sub GridToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GridToolStripMenuItem.Click
        ' Unbinding the grid empties it, so the label that follows reflects the cleared grid.
        DataGridPhonebook.DataSource = Nothing
        LabelCountRecords.Text = DataGridPhonebook.Rows.Count & "  Record(s)"
    End Sub

    Private Sub ListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListToolStripMenuItem.Click
        ListViewSMSList.Items.Clear()
        LabelSMSlistcount.Text = ListViewSMSList.Items.Count & " " & "Records"
    End Sub

    Private Sub ListViewSMSList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ListViewSMSList.KeyDown
        On Error GoTo Err_Renamed
        If e.KeyCode = Keys.Delete Then

            ' Marks the key as handled so the list view does no further processing of Delete.
            e.Handled = True

            Dim i As Integer
            ' The loop walks backwards so that removing an item only shifts indices already
            ' checked; with items 0 to 4 and item 3 removed, item 4 has already been visited.
            For i = ListViewSMSList.Items.Count - 1 To 0 Step -1

                If ListViewSMSList.Items(i).Selected = True Then
                    ListViewSMSList.Items(i).Remove()
                End If
            Next

            LabelSMSlistcount.Text = ListViewSMSList.Items.Count & " " & "Records"
        End If
        Exit Sub
Err_Renamed:
        MessageBox.Show(Err.Description)
        StoreError("<ListViewSMSList_KeyDown/frmphonebook> " & Err.Description)
    End Sub

    Private Sub ListViewSMSList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewSMSList.SelectedIndexChanged
        ' Only sets the flag; nothing here deletes items.
        boolSMSlistDelete = True
    End Sub

    Private Sub ToolStripButtonNewContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonNewContact.Click
        FrmCreateContact.Show()
    End Sub

    Private Sub QuickListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QuickListToolStripMenuItem.Click
        Dim i As Integer
        On Error GoTo Err_Renamed
        Dim c As Integer
        ' Column 2 is passed as the mobile number, unchanged, unlike the normalisation done for
        ' the exclude list; i counts the rows added.
        For c = 0 To DataGridPhonebook.Rows.Count - 1
            If DataGridPhonebook.Rows(c).Selected Then
                CLSEVENT5.AddXMLContactQuickExclude(CStr(strQuickExclude), DataGridPhonebook.Rows.Item(c).Cells(2).Text, DataGridPhonebook.Rows.Item(c).Cells(0).Text, DataGridPhonebook.Rows.Item(c).Cells(1).Text, "All", "QuickList")
                i = i + 1
            End If
        Next
        MsgBox(i & " contacts has been added to the Quick List", MsgBoxStyle.Exclamation, "Adding to Quick List...")
        Exit Sub
Err_Renamed:
        MessageBox.Show(Err.Description)
        StoreError("<QuickListToolStripMenuItem_Click/frmphonebook> " & Err.Description)
    End Sub

    Private Sub ExcludeListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExcludeListToolStripMenuItem.Click
        Dim i As Integer
        On Error GoTo Err_Renamed
        Dim c As Integer
        Dim xdoc As New XmlDataDocument
        Dim xdoc2 As New XmlDocument
        xdoc.Load(strPhoneBookPath)
        Dim strMobile As String
        For c = 0 To DataGridPhonebook.Rows.Count - 1
            If DataGridPhonebook.Rows(c).Selected Then
                strMobile = Trim(DataGridPhonebook.Rows.Item(c).Cells(2).Text)
                ' The rules file is reloaded for every selected row.
                xdoc2.Load(strRules)
                For Each node As XmlElement In xdoc2.DocumentElement
                    ' Leading plus signs and zeros are stripped; e.g. "+0712345678" becomes
                    ' "712345678".
                    Do While strMobile.StartsWith("+")
                        strMobile = strMobile.Substring(1, Len(strMobile) - 1)
                    Loop
                    Do While strMobile.StartsWith("0")
                        strMobile = strMobile.Substring(1, Len(strMobile) - 1)
                    Loop

                    ' The CInt round trip drops leading zeros from AreaCode, and a non-numeric
                    ' attribute throws into the error handler. Continuing the example, with
                    ' AreaCode 7 and Length 8 the length 9 equals 8 + 1, so InternationalCode 44
                    ' gives "44712345678".
                    If strMobile.StartsWith(CStr(CInt(node.GetAttribute("AreaCode").ToString()))) Then

                        If Len(strMobile) = CInt(node.GetAttribute("Length").ToString()) + Len(CStr(CInt(node.GetAttribute("AreaCode").ToString()))) Then
                            strMobile = CInt(node.GetAttribute("InternationalCode").ToString()) & strMobile
                        End If

                    End If
                Next
                ' Any number shorter than 10 characters after normalisation ends the whole method,
                ' so later selected rows are skipped and no count is shown.
                If strMobile = "" Or Len(strMobile) < 10 Then
                    MsgBox("Your mobile number did not match your criteria Rules", MsgBoxStyle.Information, "Saving Mobile...")
                    Exit Sub
                End If
                xdoc2 = New XmlDocument
                xdoc2.Load(strQuickExclude)
                ' The inner search uses GetElementsByTagName on the whole document, so a Contact
                ' with the same Mobile and SenderID All anywhere in the file, not only under
                ' ExcludeList, counts as a duplicate and ends the method.
                For Each node As XmlElement In xdoc2.DocumentElement.Item("ExcludeList")
                    Dim childlist As Xml.XmlNodeList
                    childlist = xdoc2.GetElementsByTagName("Contact")
                    For Each childnode As XmlElement In childlist

                        If childnode.GetAttribute("Mobile") = strMobile And childnode.GetAttribute("SenderID") = "All" Then
                            MsgBox("This number is duplicated")
                            Exit Sub
                        End If
                    Next
                Next
                ' The normalised number is stored here, the same value the duplicate check above
                ' compared.
                CLSEVENT5.AddXMLContactQuickExclude(CStr(strQuickExclude), strMobile, DataGridPhonebook.Rows.Item(c).Cells(0).Text, DataGridPhonebook.Rows.Item(c).Cells(1).Text, "All", "ExcludeList")
                i = i + 1
            End If
        Next
        MsgBox(i & " contacts has been added to the Exclude List", MsgBoxStyle.Exclamation, "Adding to Exclude List...")
        Exit Sub
Err_Renamed:
        MessageBox.Show(Err.Description)
        StoreError("<ExcludeListToolStripMenuItem_Click/frmphonebook> " & Err.Description)
    End Sub

    Private Sub ToolStripButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonEdit.Click
        ' The edit flag is set before the loop, whether or not any row is selected.
        booleditcontact = True
        On Error GoTo Err_Renamed
        Dim ContactGroup As String
        For c = 0 To DataGridPhonebook.Rows.Count - 1
            If DataGridPhonebook.Rows(c).Selected = True Then
                ' Every selected row refills the same form, so with several rows selected the last
                ' one's values remain.
                FrmCreateContact.Show()
                With FrmCreateContact
                    .TextBoxFN.Text = DataGridPhonebook.Rows.Item(c).Cells("_FirstName").Text
                    .TextBoxLN.Text = DataGridPhonebook.Rows.Item(c).Cells("_LastName").Text
                    .TextBoxMobile.Text = DataGridPhonebook.Rows.Item(c).Cells("_MobileNumber").Text
                    .TextBoxEmail.Text = DataGridPhonebook.Rows.Item(c).Cells("Email").Text
                    .TextBoxFax.Text = DataGridPhonebook.Rows.Item(c).Cells("Fax").Text
                    .TextBoxCompany.Text = DataGridPhonebook.Rows.Item(c).Cells("Company").Text
                    .TextBoxBusinessPhone.Text = DataGridPhonebook.Rows.Item(c).Cells("BusinessPhone").Text
                    .TextBoxAddress.Text = DataGridPhonebook.Rows.Item(c).Cells("Address").Text
                    ' The country is added to the items first, so the combo can show it even when
                    ' it is not already in the list.
                    .ComboBoxCountry.Items.Add(DataGridPhonebook.Rows.Item(c).Cells("Country").Text)
                    .ComboBoxCountry.Text = DataGridPhonebook.Rows.Item(c).Cells("Country").Text
                    .ComboBoxTitle.Text = DataGridPhonebook.Rows.Item(c).Cells("_Title").Text
                    ContactGroup = DataGridPhonebook.Rows.Item(c).Cells("InGroup").Text
                    ' The subgroup goes into whichever group combo has a label matching the
                    ' contact's group; if no label matches, no subgroup combo is set.
                    If ContactGroup = .LabelGrp1.Text Then
                        .ComboBox1.Text = DataGridPhonebook.Rows.Item(c).Cells("InSubGroup").Text
                    End If
                    If ContactGroup = .LabelGrp2.Text Then
                        .ComboBox2.Text = DataGridPhonebook.Rows.Item(c).Cells("InSubGroup").Text
                    End If
                    If ContactGroup = .LabelGrp3.Text Then
                        .ComboBox3.Text = DataGridPhonebook.Rows.Item(c).Cells("InSubGroup").Text
                    End If
                    If ContactGroup = .LabelGrp4.Text Then
                        .ComboBox4.Text = DataGridPhonebook.Rows.Item(c).Cells("InSubGroup").Text
                    End If
                    If ContactGroup = .LabelGrp5.Text Then
                        .ComboBox5.Text = DataGridPhonebook.Rows.Item(c).Cells("InSubGroup").Text
                    End If
                    If ContactGroup = .LabelGrp6.Text Then
                        .ComboBox6.Text = DataGridPhonebook.Rows.Item(c).Cells("InSubGroup").Text
                    End If
                    If ContactGroup = .LabelGrp7.Text Then
                        .ComboBox7.Text = DataGridPhonebook.Rows.Item(c).Cells("InSubGroup").Text
                    End If
                    If ContactGroup = .LabelGrp8.Text Then
                        .ComboBox8.Text = DataGridPhonebook.Rows.Item(c).Cells("InSubGroup").Text
                    End If
                    ' Captures the form's values right after loading them, joined by
                    ' globalSeparator in a fixed field order. The day, month and year combos and
                    ' strradiobutton are included as they currently stand, since this method does
                    ' not set them.
                    strcontactEdit = .TextBoxFN.Text & globalSeparator & .TextBoxLN.Text & globalSeparator & Trim(.TextBoxMobile.Text) & globalSeparator & Trim(.TextBoxEmail.Text) & globalSeparator & .ComboBoxCountry.Text & globalSeparator & .ComboBoxDay.Text & "-" & .ComboBoxMonth.Text & "-" & .ComboBoxYear.Text & globalSeparator & strradiobutton & globalSeparator & .ComboBoxTitle.Text & globalSeparator & .TextBoxBusinessPhone.Text & globalSeparator & .TextBoxCompany.Text & globalSeparator & .TextBoxAddress.Text & globalSeparator & .TextBoxFax.Text & globalSeparator & ContactGroup & globalSeparator & DataGridPhonebook.Rows.Item(c).Cells("InSubGroup").Text
                End With
            End If
        Next
        FrmCreateContact.Focus()
        Exit Sub
Err_Renamed:
        MessageBox.Show(Err.Description)
        StoreError("<ToolStripButtonEdit_Click/frmphonebook> " & Err.Description)
    End Sub

End Class
