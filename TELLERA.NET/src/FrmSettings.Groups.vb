' Manages the groups, subgroups and quick list on the settings form. The two list views are filled
' from the groups XML file (strgroupsname), and each change is written through CLSEVENT3 to both
' that file and the phone book file (strPhoneBookPath). A rename takes two steps: the Rename
' button sets boolG or boolS, opens PanelNewName and blanks the selected item; OK then checks the
' typed name, runs the same rename routine again, renames the XML elements and updates the
' contacts' attributes; Cancel puts oldGroupText back. The handlers share form fields: groupclick,
' oldGroupText, newGroupText and the pending flags. On the quick list tab, a mobile number is
' reshaped by the rows in ListViewRules and saved to the quick-exclude file, and the grid is then
' reloaded.
Imports Infragistics.Win.UltraWinGrid
Imports aiTaskList.CSettingsNamevalue
Imports aiTaskList.CUserNamevalue
Imports Newtonsoft.Json

Partial Public Class FrmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts a group rename. boolG marks the rename as pending for ButtonOk_Click and
    ''' ButtonCancel_Click. The text box is emptied so that the first pass of ButtonRenameG blanks
    ''' the selected item instead of writing a name into it.
    ''' </summary>
    Private Sub ButtonRenameGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRenameGroup.Click
        If ListViewGroups.SelectedItems.Count = 0 Then
            MsgBox("Select a group before choosing to Rename!")
        Else
            TextBoxNewName.Text = ""
            boolG = True
            Call ButtonRenameG()
            TextBoxNewName.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Runs twice for each rename. From the Rename button it saves the selected group's current
    ''' name in oldGroupText, opens the panel and blanks the item. From ButtonOk_Click it writes the
    ''' typed name into the item, which is still selected, and copies that name to newGroupText. On
    ''' the second pass oldGroupText becomes the blank text, which is why ButtonOk_Click saves
    ''' oldGroupTextbackup first. Errors are shown, logged through StoreError, and leave the list as
    ''' it was.
    ''' </summary>
    Sub ButtonRenameG()
        On Error GoTo errorHandler
        Dim i As Integer
        ' The duplicate check runs while a group rename is pending. On the Rename button's pass the
        ' new name is still empty and matches no group; on OK's pass a clash leaves newGroupText empty.
        If boolG Then
            For i = 0 To ListViewGroups.Items.Count - 1
                If TextBoxNewName.Text = ListViewGroups.Items.Item(i).Text Then
                    MsgBox("This Group already exists, choose a different one!")
                    Exit Sub
                End If
            Next
        End If
        ' Only the first selected item is renamed, because each branch ends with Exit For.
        For i = 0 To ListViewGroups.Items.Count - 1
            If boolG AndAlso ListViewGroups.Items.Item(i).Selected Then
                ' While a group rename is pending, the selected item is the one renamed, also when
                ' it has a placeholder name of six characters beginning with Group, such as Group1.
                If ListViewGroups.Items.Item(i).Text.Length = 6 Then
                    If ListViewGroups.Items.Item(i).Text.Substring(0, 5) = "Group" Then
                        oldGroupText = ListViewGroups.Items.Item(i).Text
                        PanelNewName.Visible = True
                        PanelNewName.Focus()
                        ListViewGroups.Items.Item(i).Text = TextBoxNewName.Text
                        ListViewGroups.Items.Item(i).Selected = True
                        newGroupText = ListViewGroups.Items.Item(i).Text
                        TextBoxNewName.Text = ""
                        Exit For
                    End If
                End If
            End If
            If ListViewGroups.Items.Item(i).Selected Then
                oldGroupText = ListViewGroups.Items.Item(i).Text
                PanelNewName.Visible = True
                PanelNewName.Focus()
                ' On the first pass TextBoxNewName is empty, so the item shows blank while the
                ' panel is open. ButtonOk_Click looks for blank items to restore when a name is
                ' refused.
                ListViewGroups.Items.Item(i).Text = TextBoxNewName.Text
                newGroupText = ListViewGroups.Items.Item(i).Text
                TextBoxNewName.Text = ""
                Exit For
            End If
        Next
        Exit Sub
errorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonRenameG()/frmsettings> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Finishes a pending rename. The name must not be empty and must begin with a letter. A
    ''' refused name returns with the panel still open and boolG or boolS still set, so the user can
    ''' type again. For example, "9Sales" is refused and "Sales9" goes on to AdjustGroupNodeToXML.
    ''' </summary>
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Cursor = Cursors.WaitCursor
        If TextBoxNewName.Text = "" OrElse Not Char.IsLetter(CType(TextBoxNewName.Text.Substring(0, 1), Char)) Then
            MsgBox("The Field's name must start with an alphabetical character!" & vbCrLf & _
                    "Please rename correctly!", MsgBoxStyle.Information, "Wrong naming...")
            TextBoxNewName.Text = ""
            Cursor = Cursors.Arrow
            Exit Sub
        End If
        TextBoxNewName.Text = CLSEVENT3.AdjustGroupNodeToXML(TextBoxNewName.Text)

        ' Here oldGroupText still holds the original name. The second pass of ButtonRenameG or
        ' ButtonRenameS overwrites it with the blank item text, so the XML renames and the restore
        ' below use this backup.
        oldGroupTextbackup = oldGroupText
        ' boolG is tested first, so if both flags were set, only the group rename would run.
        If boolG Then
            Call ButtonRenameG()
        ElseIf boolS Then
            Call ButtonRenameS()
        End If
        ' In VB a String compared with Nothing is compared with "", so an empty new name, as a
        ' refused one is, takes the Else branch, where the blanked list item gets its old name back.
        If newGroupText <> Nothing Then
            ' Both files are renamed so that the phone book and the groups file keep the same
            ' element names. The new name is passed before the old one.
            CLSEVENT3.RenameXMLElement(strPhoneBookPath, newGroupText, oldGroupTextbackup)
            CLSEVENT3.RenamegroupXMLElement(strgroupsname, newGroupText, oldGroupTextbackup)
        Else
            Dim intgroups As Integer
            For intgroups = 0 To ListViewGroups.Items.Count - 1
                If ListViewGroups.Items.Item(intgroups).Text = "" Then
                    ListViewGroups.Items.Item(intgroups).Text = oldGroupTextbackup
                End If
            Next
        End If

        ' The group list is rebuilt from the groups file, with one item for each child element of
        ' Groups. It therefore shows what was saved, not the edited items, and the previous
        ' selection is gone.
        Dim xmlgroups As New Xml.XmlDocument
        xmlgroups.XmlResolver = Nothing
        xmlgroups.Load(strgroupsname)
        ListViewGroups.Items.Clear()
        For Each xel As Xml.XmlElement In xmlgroups.DocumentElement.Item("Groups")
            ListViewGroups.Items.Add(xel.LocalName)
        Next

        ' A refused name left newGroupText empty: nothing was renamed, so no contact is changed.
        If newGroupText = Nothing Then boolG = False : boolS = False
        ' After a group rename, the contacts under each subgroup shown in ListViewSubgroups are
        ' looked up under the renamed group element, and any non-empty InGroup attribute is set to
        ' the new name. The subgroup list holds what the group list handlers last loaded, because
        ' those handlers do nothing while the panel is open.
        If boolG Then
            Dim xmlcontact As New Xml.XmlDocument
            xmlcontact.XmlResolver = Nothing
            xmlcontact.Load(strPhoneBookPath)
            For j As Integer = 0 To ListViewSubgroups.Items.Count - 1
                For Each xel As Xml.XmlElement In xmlcontact.DocumentElement.Item("Groups").Item(newGroupText).Item(ListViewSubgroups.Items.Item(j).Text)
                    If xel.GetAttribute("InGroup") <> "" Then
                        xel.SetAttribute("InGroup", newGroupText)
                    End If
                Next
            Next
            xmlcontact.Save(strPhoneBookPath)
            ' groupclick follows the new name, so later subgroup operations address the renamed
            ' element.
            groupclick = newGroupText
            boolG = False
        End If
        ' After a subgroup rename, the children of the renamed element under the parent group in
        ' groupclick have any non-empty InSubGroup attribute set to the new name.
        If boolS Then
            Dim xmlcontact As New Xml.XmlDocument
            xmlcontact.XmlResolver = Nothing
            xmlcontact.Load(strPhoneBookPath)
            ' groupclick names the parent group; it is set by the group list's click and selection
            ' handlers, and by a group rename.
            For Each xel As Xml.XmlElement In xmlcontact.DocumentElement.Item("Groups").Item(groupclick).Item(newGroupText)
                If xel.GetAttribute("InSubGroup") <> "" Then
                    xel.SetAttribute("InSubGroup", newGroupText)
                End If
            Next
            xmlcontact.Save(strPhoneBookPath)
            boolS = False
        End If

        ' Hiding the panel ends the pending state, which the group list handlers check through
        ' PanelNewName.Visible. The subgroup list, disabled by ButtonRenameS, is enabled again.
        PanelNewName.Visible = False
        ListViewGroups.Enabled = True
        ListViewSubgroups.Enabled = True
        Cursor = Cursors.Arrow

        Exit Sub
    End Sub


    ''' <summary>
    ''' After confirmation, deletes every selected subgroup of the group in groupclick from both XML
    ''' files and from the list.
    ''' </summary>
    Private Sub ButtonDeleteSub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteSub.Click
        On Error GoTo errorHandler

        If ListViewSubgroups.SelectedItems.Count = 0 Then
            MsgBox("Select a subgroups before choosing to Delete!")
        Else
            Dim msgboxprompt As MsgBoxResult = MsgBox("Are you sure you want to delete this item from the list?", MsgBoxStyle.OkCancel, _
                                                        "Deleting...")
            If msgboxprompt = MsgBoxResult.Ok Then

                Dim i As Integer
                Dim implodestrct As String = strsample
                ' The loop walks backwards so that removing item i does not shift the indices of
                ' items not yet visited.
                For i = ListViewSubgroups.Items.Count - 1 To 0 Step -1
                    If ListViewSubgroups.Items.Item(i).Selected Then
                        ' groupclick must name the parent group. It was set when a group was last
                        ' selected.
                        CLSEVENT3.DeleteXMLElementSubGroup(strPhoneBookPath, groupclick, ListViewSubgroups.Items.Item(i).Text)
                        CLSEVENT3.DeleteXMLElementSubGroup(strgroupsname, groupclick, ListViewSubgroups.Items.Item(i).Text)
                        ListViewSubgroups.Items.Item(i).Remove()

                        implodestrct = Replace(implodestrct, "NO", groupclick)

                        boolcountphonebookafterdeletesubgrp = True
                        boolcountphonebookafterdeletesubgrp = False
                    End If
                Next
            End If
        End If
        Exit Sub
errorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonDeleteSub_Click/frmsettings> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Loads the subgroups of the first selected group from the groups file and records that group
    ''' in groupclick. It returns at once while PanelNewName is open, so a pending rename keeps its
    ''' groupclick and subgroup list. With no selection, the subgroup list is left empty.
    ''' </summary>
    Private Sub ListViewGroups_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewGroups.Click
        If PanelNewName.Visible = True Then Exit Sub
        On Error GoTo errorHandler
        Dim i As Integer
        ListViewSubgroups.Items.Clear()
        Dim strgroupsubset As New Xml.XmlDocument
        strgroupsubset.XmlResolver = Nothing
        strgroupsubset.Load(strgroupsname)
        For i = 0 To ListViewGroups.Items.Count - 1
            If ListViewGroups.Items.Item(i).Selected Then
                groupclick = ListViewGroups.Items.Item(i).Text
                For Each xel As Xml.XmlElement In strgroupsubset.DocumentElement.Item("Groups").Item(ListViewGroups.Items.Item(i).Text)
                    ' Counter elements added alongside each subgroup are hidden; any child whose
                    ' name contains Counter is left out of the list.
                    If InStr(1, xel.LocalName, "Counter") = 0 Then
                        ListViewSubgroups.Items.Add(xel.LocalName)
                    End If
                Next
                Exit For
            End If
        Next
        Exit Sub
errorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<ListViewGroups_Click/frmsettings> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Does the same work as ListViewGroups_Click whenever the selection changes. If a change
    ''' leaves nothing selected, the subgroup list is emptied and groupclick keeps its previous
    ''' value.
    ''' </summary>
    Private Sub ListViewGroups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewGroups.SelectedIndexChanged
        If PanelNewName.Visible = True Then Exit Sub
        On Error GoTo errorHandler
        Dim i As Integer
        ListViewSubgroups.Items.Clear()
        Dim strgroupsubset As New Xml.XmlDocument
        strgroupsubset.XmlResolver = Nothing
        strgroupsubset.Load(strgroupsname)
        For i = 0 To ListViewGroups.Items.Count - 1
            If ListViewGroups.Items.Item(i).Selected Then
                groupclick = ListViewGroups.Items.Item(i).Text
                For Each xel As Xml.XmlElement In strgroupsubset.DocumentElement.Item("Groups").Item(ListViewGroups.Items.Item(i).Text)
                    If InStr(1, xel.LocalName, "Counter") = 0 Then
                        ListViewSubgroups.Items.Add(xel.LocalName)
                    End If
                Next
                Exit For
            End If
        Next
        Exit Sub
errorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<ListViewGroups_SelectedIndexChanged/frmsettings> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Both a subgroup and a group must be selected, because ButtonOk_Click later uses groupclick
    ''' as the parent element. boolS then marks the subgroup rename as pending.
    ''' </summary>
    Private Sub ButtonRenameSub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRenameSub.Click
        If ListViewSubgroups.SelectedItems.Count = 0 Then
            MsgBox("You must choose a Subgroup to rename!")
        Else
            If ListViewGroups.SelectedItems.Count = 0 Then
                MsgBox("You must choose a Group and its Subgroup to rename!")
                Exit Sub
            End If
            boolS = True
            Call ButtonRenameS()
        End If
    End Sub
    ''' <summary>
    ''' The subgroup counterpart of ButtonRenameG, called once from the Rename button and again from
    ''' ButtonOk_Click. It disables the subgroup list while the panel is open so the selected item
    ''' cannot change. It saves the original name in oldGroupText only while boolS is set.
    ''' </summary>
    Sub ButtonRenameS()
        On Error GoTo errorHandler
        Dim i As Integer
        ' The duplicate check runs while a subgroup rename is pending, as for groups. On a clash,
        ' blanked items get oldGroupTextbackup back.
        If boolS Then
            For i = 0 To ListViewSubgroups.Items.Count - 1
                If TextBoxNewName.Text = ListViewSubgroups.Items.Item(i).Text Then
                    MsgBox("This SubGroup already exists, choose a different Name!")
                    For ii As Integer = 0 To ListViewSubgroups.Items.Count - 1
                        If ListViewSubgroups.Items.Item(ii).Text = "" Then
                            ListViewSubgroups.Items.Item(ii).Text = oldGroupTextbackup
                        End If
                    Next
                    Exit Sub
                End If
            Next
        End If
        For i = 0 To ListViewSubgroups.Items.Count - 1
            If ListViewSubgroups.Items.Item(i).Selected Then
                If boolS Then
                    oldGroupText = ListViewSubgroups.Items.Item(i).Text
                End If
                PanelNewName.Visible = True
                PanelNewName.Focus()
                ListViewSubgroups.Enabled = False
                ListViewSubgroups.Items.Item(i).Text = TextBoxNewName.Text
                newGroupText = ListViewSubgroups.Items.Item(i).Text
                TextBoxNewName.Text = ""
                Exit For
            End If
        Next
        Exit Sub
errorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonRenameS/frmsettings> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Adds a subgroup and a Counter element for it under the selected group in both XML files, and
    ''' adds a sort template for the subgroup to the stylesheet.
    ''' </summary>
    Private Sub ButtonAddSub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddSub.Click
        Cursor = Cursors.WaitCursor
        Dim i As Integer
        Dim xmlcountphonebook As New Xml.XmlDocument
        xmlcountphonebook.XmlResolver = Nothing
        xmlcountphonebook.Load(strgroupsname)
        ' This first check scans every group's children, so a subgroup name must be unique across
        ' all groups, not only within the selected one. It compares the text as typed, before
        ' AdjustGroupNodeToXML runs.
        For Each xnode As Xml.XmlNode In xmlcountphonebook.DocumentElement.Item("Groups")
            For Each xelc As Xml.XmlElement In xmlcountphonebook.DocumentElement.Item("Groups").Item(xnode.LocalName)
                If xelc.LocalName = TextBoxNewSub.Text Then
                    MsgBox("Subgroup name already exist ")
                    Cursor = Cursors.Arrow
                    Exit Sub
                End If
            Next
        Next
        If TextBoxNewSub.Text = "" OrElse Not Char.IsLetter(CType(TextBoxNewSub.Text.Substring(0, 1), Char)) Then
            MsgBox("The Field's name must start with an alphabetical character!" & vbCrLf & _
                   "Please rename correctly!", MsgBoxStyle.Information, "Wrong naming...")
            TextBoxNewSub.Text = ""
            Cursor = Cursors.Arrow
            Exit Sub
        End If
        ' The message does not end the method. With no group selected, the loop below finds
        ' nothing, so no element is added and the text box is only cleared.
        If ListViewGroups.SelectedItems.Count = 0 Then
            MsgBox("You must select a Group in the list to add to!")
        End If

        TextBoxNewSub.Text = CLSEVENT3.AdjustGroupNodeToXML(TextBoxNewSub.Text)
        boolSubadd = True
        On Error GoTo errorHandler

        ' This second check compares the adjusted name with the subgroups shown for the selected
        ' group.
        For i = 0 To ListViewSubgroups.Items.Count - 1
            If ListViewSubgroups.Items.Item(i).Text = TextBoxNewSub.Text Then
                MsgBox("This Subgroup already exists in this Group!")
                TextBoxNewSub.Text = ""
                TextBoxNewSub.Focus()
                Cursor = Cursors.Arrow
                Exit Sub
            End If
        Next

        For i = 0 To ListViewGroups.Items.Count - 1
            If ListViewGroups.Items.Item(i).Selected Then
                If TextBoxNewSub.Text = "" Then
                    Exit Sub
                End If

                ' The first template matches Groups/group/subgroup, for example
                ' match="Groups/Friends/Work". It copies that element with its attributes and
                ' sorts its Contact children by the Mobile attribute as numbers, in descending
                ' order. The second template copies every other node unchanged.
                Dim strsort As String = "<xsl:template match=" & Chr(34) & "Groups/" & ListViewGroups.Items.Item(i).Text & "/" & TextBoxNewSub.Text & Chr(34) & ">" & vbCrLf & _
                                        "<xsl:copy>" & vbCrLf & _
                                        "<xsl:apply-templates select=" & Chr(34) & "@*" & Chr(34) & "/>" & vbCrLf & _
                                        "<xsl:apply-templates select=" & Chr(34) & "Contact" & Chr(34) & ">" & vbCrLf & _
                                        "    <xsl:sort select=" & Chr(34) & "@Mobile" & Chr(34) & " order=" & Chr(34) & "descending" & Chr(34) & " data-type=" & Chr(34) & "number" & Chr(34) & "/>" & vbCrLf & _
                                        "</xsl:apply-templates>" & vbCrLf & _
                                        "</xsl:copy>" & vbCrLf & _
                                        "</xsl:template>" & vbCrLf & _
                                        "<xsl:template match=" & Chr(34) & "@* | node()" & Chr(34) & ">" & vbCrLf & _
                                        "    <xsl:copy>" & vbCrLf & _
                                        "        <xsl:apply-templates select=" & Chr(34) & "@* | node()" & Chr(34) & "/>" & vbCrLf & _
                                        "    </xsl:copy>" & vbCrLf & _
                                        "</xsl:template>" & vbCrLf & _
                                        "</xsl:stylesheet>"

                ' The closing tag of strxsl is replaced by this text, which ends with its own
                ' closing tag, so the templates land inside the stylesheet. The whole stylesheet
                ' is then written over the strsorting file; False means the file is not appended
                ' to.
                strxsl = Replace(strxsl, "</xsl:stylesheet>", strsort)

                My.Computer.FileSystem.WriteAllText(strsorting, strxsl, False)

                CLSEVENT3.AddXMLElementGroup(strPhoneBookPath, TextBoxNewSub.Text, ListViewGroups.Items.Item(i).Text, "")
                CLSEVENT3.AddXMLElementGroup(strgroupsname, TextBoxNewSub.Text, ListViewGroups.Items.Item(i).Text, "")
                ' boolSubadd is cleared and boolSubaddCounter is set between the subgroup adds and
                ' the Counter adds, so each flag is set only around its own pair of calls.
                boolSubaddCounter = True
                boolSubadd = False
                ' The Counter element is named after the subgroup plus "Counter", for example
                ' WorkCounter, and receives the subgroup name as its last argument. The group list
                ' handlers hide it because of that suffix.
                CLSEVENT3.AddXMLElementGroup(strPhoneBookPath, TextBoxNewSub.Text & "Counter", ListViewGroups.Items.Item(i).Text, TextBoxNewSub.Text)
                CLSEVENT3.AddXMLElementGroup(strgroupsname, TextBoxNewSub.Text & "Counter", ListViewGroups.Items.Item(i).Text, TextBoxNewSub.Text)
                boolSubaddCounter = False
                ListViewSubgroups.Items.Add(TextBoxNewSub.Text)

                Exit For
            End If
        Next

        TextBoxNewSub.Text = ""
        Cursor = Cursors.Arrow

        Exit Sub
errorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonAddSub_Click/frmsettings> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Undoes a pending rename by writing oldGroupText back into the first selected item, which the
    ''' first rename pass blanked, and clears that rename's flag. Only one flag is handled per
    ''' click, and the subgroup flag is checked first. Hiding the panel and enabling the lists lets
    ''' the group list handlers run again.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        PanelNewName.Visible = False
        Dim i As Integer
        If boolS Then
            boolS = False
            For i = 0 To ListViewSubgroups.Items.Count - 1
                If ListViewSubgroups.Items.Item(i).Selected Then
                    ListViewSubgroups.Items.Item(i).Text = oldGroupText
                    Exit For
                End If
            Next
        ElseIf boolG Then
            boolG = False
            For i = 0 To ListViewGroups.Items.Count - 1
                If ListViewGroups.Items.Item(i).Selected Then
                    ListViewGroups.Items.Item(i).Text = oldGroupText
                    Exit For
                End If
            Next
        End If
        ListViewGroups.Enabled = True
        ListViewSubgroups.Enabled = True
    End Sub
    ''' <summary>
    ''' Runs on every tab selection but acts only for the quick list tab, where it reloads the grid
    ''' and shows its row count.
    ''' </summary>
    Private Sub TabQuickList_Enter(ByVal sender As Object, ByVal e As TabControlEventArgs) Handles TabControl1.Selected
        If e.TabPage IsNot TabQuickList Then Exit Sub
        loadgridquicklist()

        LabelQuickRecords.Text = UltraGridQuickList.Rows.Count & "  Record(s)"
    End Sub
    Private Sub ButtonPanelQuickCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPanelQuickCancel.Click
        TextBoxQuickFN.Text = ""
        TextBoxQuickLN.Text = ""
        TextBoxQuickMobile.Text = ""
        PanelQuick.Visible = False
    End Sub
    ''' <summary>
    ''' Fills the sender ID box before opening the add panel: "All" comes first, then each entry of
    ''' the account file's SenderIDs text split on "!|!". For example, "A!|!B" gives All, A and B.
    ''' If the file is missing or the text is empty, the box stays empty, but the panel still opens.
    ''' </summary>
    Private Sub ButtonAddQuick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddQuick.Click
        Dim arrstring() As String
        Dim strsendername As String = Nothing
        Dim xmlloadsms As New Xml.XmlDocument
        xmlloadsms.XmlResolver = Nothing
        CmbSenderID.Items.Clear()
        If My.Computer.FileSystem.FileExists(strXMLAccountPath) Then
            xmlloadsms.Load(strXMLAccountPath)
            If xmlloadsms.DocumentElement.Item("SenderIDs").InnerText <> Nothing Or _
xmlloadsms.DocumentElement.Item("SenderIDs").InnerText <> "" Then
                strsendername = xmlloadsms.DocumentElement.Item("SenderIDs").InnerText
                arrstring = Split(strsendername, "!|!")

                CmbSenderID.Items.Add("All")

                For intcount As Integer = 0 To UBound(arrstring)
                    CmbSenderID.Items.Add(arrstring(intcount))
                Next
            End If
        End If
        PanelQuick.Visible = True
    End Sub

    ''' <summary>
    ''' Reshapes the typed mobile number with the rules in ListViewRules. It then stores the number,
    ''' the names and the sender ID in the quick-exclude file with the tag QuickList, and reloads
    ''' the grid.
    ''' </summary>
    Private Sub ButtonPanelQuickOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPanelQuickOk.Click
        On Error GoTo errorHandler
        Dim mobnum As String = Trim(TextBoxQuickMobile.Text)
        ' Each rule row holds a prefix, the length of the rest of the number, and a number to put
        ' in front. All three go through CInt, so a non-numeric cell raises an error, which the
        ' handler shows and logs. Rules run in list order on the number as already changed. For
        ' example, "+0512345678" becomes "512345678"; the rule 5, 8, 12 matches because 8 + 1 = 9,
        ' giving "12512345678".
        For intcount As Integer = 0 To ListViewRules.Items.Count - 1
            ' The leading + and 0 characters are stripped inside the rule loop, so with no rules
            ' the number keeps them. After the first pass these loops find nothing more to strip.
            Do While mobnum.StartsWith("+")
                mobnum = mobnum.Substring(1, Len(mobnum) - 1)
            Loop
            Do While mobnum.StartsWith("0")
                mobnum = mobnum.Substring(1, Len(mobnum) - 1)
            Loop
            ' CInt drops leading zeros from the prefix cell, so a prefix of "05" is tested as "5".
            ' The length test still uses the cell's text, which counts 2 characters.
            If mobnum.StartsWith(CInt(ListViewRules.Items(intcount).Text)) Then
                If (Len(mobnum) = (CInt(ListViewRules.Items(intcount).SubItems(1).Text) + Len((ListViewRules.Items(intcount).Text)))) Then
                    mobnum = CInt(ListViewRules.Items(intcount).SubItems(2).Text) & mobnum
                End If
            End If
        Next

        ' A number shorter than 10 characters after the rules is refused. The panel stays open and
        ' only the mobile box is cleared.
        If mobnum = "" Or Len(mobnum) < 10 Then
            MsgBox("Your mobile number did not match your criteria Rules", MsgBoxStyle.Information, "Saving Mobile...")
            TextBoxQuickMobile.Clear()
            Exit Sub
        End If
        CLSEVENT3.AddXMLContactQuickExclude(strQuickExclude, Trim(mobnum), Trim(TextBoxQuickFN.Text), Trim(TextBoxQuickLN.Text), CmbSenderID.Text, "QuickList")

        MsgBox("Contact has been added successfully to Quick List!", MsgBoxStyle.Information, "Adding to Quick List...")

        TextBoxQuickFN.Text = ""
        TextBoxQuickLN.Text = ""
        TextBoxQuickMobile.Text = ""

        PanelQuick.Visible = False
        ' The grid is unbound before loadgridquicklist runs again, and the record label then
        ' counts the reloaded rows.
        UltraGridQuickList.DataSource = Nothing
        Call loadgridquicklist()

        LabelQuickRecords.Text = UltraGridQuickList.Rows.Count & "  Record(s)"
        Exit Sub
errorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonPanelQuickOk_Click/frmsettings> " & Err.Description)
    End Sub
End Class
