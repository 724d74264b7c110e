' Settings-form handlers for two contact lists, a quick list and an exclude list, kept as Contact
' elements in one XML file at strQuickExclude, plus account fields, group-name boxes and
' mobile-number rules. Grids are filled by reading the file again each time. Adding or deleting
' writes to the file first, and the grid is then reloaded or has the matching row removed. The
' mobile-number rules shown in ListViewRules rewrite a typed exclude number into international
' form before it is saved. Sender IDs for the exclude panel are read from the account XML file
' each time the panel opens.
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.FileIO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Drawing.Drawing2D

Partial Public Class FrmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads QuickList contacts into the grid by reading the file again. The anonymous type's
    ''' property order (FirstName, LastName, MobileNumber, SenderID) sets the grid columns, and the
    ''' delete handlers rely on it by reading cells 0, 1 and 2.
    ''' </summary>
    Public Sub loadgridquicklist()
        Try

            ' The source is cleared first, so a failed load leaves the grid empty instead of
            ' showing stale rows.
            UltraGridQuickList.DataSource = Nothing
            Dim xDoc As XDocument = XDocument.Load(strQuickExclude)
            ' Any Contact element whose direct parent is named QuickList is taken, wherever it
            ' sits in the file. A contact missing one of the four attributes makes .Value throw,
            ' which ends in the message box and log below.
            Dim res = xDoc.Descendants.Elements("Contact") _
                          .Where(Function(xe) xe.Parent.Name = "QuickList") _
                          .Select(Function(xe) New With { _
                                                .FirstName = xe.Attribute("FN").Value, _
                                                .LastName = xe.Attribute("LN").Value, _
                                                .MobileNumber = xe.Attribute("Mobile").Value, _
                                                .SenderID = xe.Attribute("SenderID").Value _
                                                })

            UltraGridQuickList.DataSource = res.ToList
        Catch
            MessageBox.Show(Err.Description)
            StoreError("<loadgridquicklist/frmsettings> " & Err.Description)
        End Try


    End Sub
    ''' <summary>
    ''' Same as loadgridquicklist but for contacts whose parent is ExcludeList; the column order
    ''' matters to ButtonDeleteExclude_Click in the same way.
    ''' </summary>
    Public Sub loadgridexcludelist()
        Try
            UltraGridExcludeList.DataSource = Nothing
            Dim xDoc As XDocument = XDocument.Load(strQuickExclude)
            Dim res = xDoc.Descendants.Elements("Contact") _
                          .Where(Function(xe) xe.Parent.Name = "ExcludeList") _
                          .Select(Function(xe) New With {
                                                .FirstName = xe.Attribute("FN").Value, _
                                                .LastName = xe.Attribute("LN").Value, _
                                                .MobileNumber = xe.Attribute("Mobile").Value, _
                                                .SenderID = xe.Attribute("SenderID").Value _
                                                })

            UltraGridExcludeList.DataSource = res.ToList
        Catch
            MessageBox.Show(Err.Description)
            StoreError("<loadgridexcludelist/frmsettings> " & Err.Description)
        End Try


    End Sub

    Private Sub TextBoxQuickMobile_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxQuickMobile.KeyPress
        ' Only digits 0–9, backspace and the period are accepted; every other key is swallowed.
        ' Pasted text is not filtered here.
        If (e.KeyChar < Chr(48) OrElse e.KeyChar > Chr(57)) AndAlso e.KeyChar <> vbBack AndAlso e.KeyChar <> Chr(46) Then e.Handled = True

    End Sub

    Private Sub ButtonDeleteQuick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteQuick.Click

        On Error GoTo Err_Handler

        If UltraGridQuickList.Rows.Count = 0 Then MsgBox("No rows to delete from the grid!")

        If MsgBox("Are you sure you want to delete the selected record(s) from the list?", MsgBoxStyle.YesNo, "Deleting...") = MsgBoxResult.Yes Then
            ' Walks backwards because deleting a row shifts the indexes of later rows, and a
            ' forward loop would skip the row after each one deleted.
            For n = UltraGridQuickList.Rows.Count - 1 To 0 Step -1
                If UltraGridQuickList.Rows(n).Selected Then
                    ' Removes the contact from the XML file, matching on mobile (cell 2), first
                    ' name (cell 0) and last name (cell 1) to match the column order from
                    ' loadgridquicklist. The grid row is removed afterwards, and False stops the
                    ' grid from asking again after the confirmation above.
                    DeleteContactQuickExclude("QuickList", UltraGridQuickList.Rows(n).Cells(2).Text, UltraGridQuickList.Rows(n).Cells(0).Text, UltraGridQuickList.Rows(n).Cells(1).Text)
                    UltraGridQuickList.Rows(n).Delete(False)
                End If
            Next
            ' The count is taken after every selected row is gone.
            LabelQuickRecords.Text = UltraGridQuickList.Rows.Count & "  Record(s)"
        End If

Exit_Handler:
            Exit Sub

Err_Handler:
            MessageBox.Show(Err.Description)
            StoreError("<ButtonDeleteQuick_Click/frmsettings> " & Err.Description)
            Resume Exit_Handler
                           
    End Sub

    Private Sub TextBoxExcludeMobile_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExcludeMobile.KeyPress
        ' Same key filter as the quick-list mobile box.
        If (e.KeyChar < Chr(48) OrElse e.KeyChar > Chr(57)) AndAlso e.KeyChar <> vbBack AndAlso e.KeyChar <> Chr(46) Then e.Handled = True

    End Sub

    Private Sub ButtonDeleteExclude_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteExclude.Click


        On Error GoTo Err_Handler

        If UltraGridExcludeList.Rows.Count = 0 Then MsgBox("No rows to delete from the grid!")

        If MsgBox("Are you sure you want to delete the selected record(s) from the list?", MsgBoxStyle.YesNo, "Deleting...") = MsgBoxResult.Yes Then
            For n = UltraGridExcludeList.Rows.Count - 1 To 0 Step -1
                If UltraGridExcludeList.Rows(n).Selected Then
                    ' The file entry is removed before the grid row. Both are matched on mobile,
                    ' first name and last name, so only one file entry goes per selected row even
                    ' when duplicates exist.
                    DeleteContactQuickExclude("ExcludeList", UltraGridExcludeList.Rows(n).Cells(2).Text, UltraGridExcludeList.Rows(n).Cells(0).Text, UltraGridExcludeList.Rows(n).Cells(1).Text)
                    UltraGridExcludeList.Rows(n).Delete(False)
                End If
            Next
            LabelExcludeRecords.Text = UltraGridExcludeList.Rows.Count & "  Record(s)"
        End If

Exit_Handler:
            Exit Sub

Err_Handler:
            MessageBox.Show(Err.Description)
            StoreError("<ButtonDeleteExclude_Click/frmsettings> " & Err.Description)
            Resume Exit_Handler
    End Sub

    Private Sub ButtonAddExclude_Click(sender As Object, e As EventArgs) Handles ButtonAddExclude.Click
        Dim xDoc As New XmlDocument
        Dim strSender As String = Nothing

        ' Cleared on every open so sender IDs do not pile up across repeated opens; if the account
        ' file is missing the combo stays empty.
        CmbSendID.Items.Clear()

        If My.Computer.FileSystem.FileExists(strXMLAccountPath) Then
            xDoc.Load(strXMLAccountPath)
            If xDoc.DocumentElement.Item("SenderIDs").InnerText <> Nothing Or xDoc.DocumentElement.Item("SenderIDs").InnerText <> "" Then
                strSender = xDoc.DocumentElement.Item("SenderIDs").InnerText
                ' Sender IDs are stored as one string separated by "!|!", so "A!|!B" gives the
                ' entries All, A, B; a limit of -1 means no cap on the number of pieces.
                Dim Senders() As String = Split(strSender, "!|!", -1, CompareMethod.Binary)
                CmbSendID.Items.Add("All")
                For sd = 0 To UBound(Senders)
                    CmbSendID.Items.Add(Senders(sd))
                Next

            End If
        End If

        PanelExclude.Visible = True
        
    End Sub


    Private Sub ButtonPanelExcludeCancel_Click(sender As Object, e As EventArgs) Handles ButtonPanelExcludeCancel.Click
        TextBoxExcludeFN.Text = ""
        TextBoxExcludeLN.Text = ""
        TextBoxExcludeMobile.Text = ""
        PanelExclude.Visible = False
        
    End Sub

    Private Sub ButtonPanelExcludeOk_Click(sender As Object, e As EventArgs) Handles ButtonPanelExcludeOk.Click

        On Error GoTo Err_handler
        ' Spaces are trimmed here, but separators inside the number are not removed.
        Dim strNewMobile As String = Trim(TextBoxExcludeMobile.Text)

        ' Each rule in ListViewRules is tried in turn. With no rules the loop never runs, so the
        ' number is kept as typed, including any plus sign or leading zeros.
        For tx2 = 0 To ListViewRules.Items.Count - 1
            ' Every leading plus sign and then every leading zero is removed, so "+0071234"
            ' becomes "71234". Zeros placed before a plus sign are left alone.
            If strNewMobile.StartsWith("+") Then
                While strNewMobile.StartsWith("+")
                    strNewMobile = strNewMobile.Substring(1, Len(strNewMobile) - 1)
                End While
            End If
            If strNewMobile.StartsWith("0") Then
                While strNewMobile.StartsWith("0")
                    strNewMobile = strNewMobile.Substring(1, Len(strNewMobile) - 1)
                End While
            End If

            ' The area code passes through CInt, so a rule text of "07" is compared as "7".
            ' Non-numeric rule text throws and goes to the error handler.
            If strNewMobile.StartsWith(CStr(CInt(ListViewRules.Items(tx2).Text))) Then
                ' The expected length counts the area code without leading zeros, the same way
                ' the number was stripped.
                If Len(strNewMobile) = CInt(ListViewRules.Items(tx2).SubItems(1).Text) + Len(CStr(CInt(ListViewRules.Items(tx2).Text))) Then
                    ' Example: rule area code 7, length 9, international code 44 with input
                    ' "07123456789". Stripping gives "7123456789" (10 characters), 9 + 1 = 10
                    ' matches, and the result is "447123456789".
                    strNewMobile = CInt(ListViewRules.Items(tx2).SubItems(2).Text) & strNewMobile
                End If
            End If

        Next tx2

        ' Numbers shorter than 10 characters after normalization are refused and the box is
        ' cleared, so the user must type it again.
        If strNewMobile = "" Or Len(strNewMobile) < 10 Then
            MsgBox("Your mobile number did not match your criteria Rules", MsgBoxStyle.Information, "Saving Mobile...")
            TextBoxExcludeMobile.Clear()
            Exit Sub
        End If

        ' The typed number is kept here so only the sender ID has to be chosen.
        If CmbSendID.Text = "" Then
            MsgBox("Select the SenderId !!", MsgBoxStyle.Information, "Saving Mobile...")
            Exit Sub
        End If

        Dim xDoc As New XmlDocument
        xDoc.Load(strQuickExclude)
        Dim ns As XmlNodeList

        ' GetElementsByTagName searches the whole document, so a number already present in either
        ' list counts as a duplicate. The search repeats once per child of ExcludeList and does
        ' not run at all if that list has no children.
        For Each all As XmlElement In xDoc.DocumentElement.Item("ExcludeList")
            ns = xDoc.GetElementsByTagName("Contact")
            For Each node As XmlElement In ns
                If node.GetAttribute("Mobile") = strNewMobile Then
                    MsgBox("This number is duplicated")
                    TextBoxExcludeFN.Text = ""
                    TextBoxExcludeLN.Text = ""
                    TextBoxExcludeMobile.Text = ""
                    PanelExclude.Visible = False
                    UltraGridExcludeList.DataSource = Nothing
                    loadgridexcludelist()
                    Exit Sub
                End If
            Next
        Next


        ' The normalized number, trimmed names, chosen sender ID and target list name go to
        ' CLSEVENT3. The grid is then reloaded from the file, so it shows whatever that call
        ' stored.
        CLSEVENT3.AddXMLContactQuickExclude(strQuickExclude, Trim(strNewMobile), Trim(TextBoxExcludeFN.Text), Trim(TextBoxExcludeLN.Text), CmbSendID.Text, "ExcludeList")

        MsgBox("Contact has been added successfully to Exclude List!", MsgBoxStyle.Information, "Adding to Exclude List...")
        TextBoxExcludeFN.Text = ""
        TextBoxExcludeLN.Text = ""
        TextBoxExcludeMobile.Text = ""
        PanelExclude.Visible = False
        UltraGridExcludeList.DataSource = Nothing
        loadgridexcludelist()
        LabelExcludeRecords.Text = UltraGridExcludeList.Rows.Count & "  Record(s)"

Exit_Handler:
        Exit Sub

Err_handler:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonPanelExcludeOk_Click/frmsettings> " & Err.Description)

    End Sub

    Private Sub TabExcludeList_Enter(sender As Object, e As TabControlEventArgs) Handles TabControl1.Selected
        ' Handles selection of any tab in TabControl1 and acts only for the exclude tab, reloading
        ' from disk on every visit.
        If e.TabPage IsNot TabExcludeList Then Exit Sub
        loadgridexcludelist()
        LabelExcludeRecords.Text = UltraGridExcludeList.Rows.Count & "  Record(s)"
    End Sub

    ''' <summary>
    ''' Removes one contact from the named list element ("QuickList" or "ExcludeList") and saves the
    ''' file. All three of mobile, first name and last name must match. Only the first match is
    ''' removed, so exact duplicates need one call each. If the list element is missing, the loop
    ''' over Nothing raises an error that is shown and logged, and nothing is saved.
    ''' </summary>
    Public Sub DeleteContactQuickExclude(list As String, mobile As String, FN As String, LN As String)

        On Error GoTo Err_Handler

        Dim xdoc As New XmlDocument
        xdoc.Load(strQuickExclude)
        For Each all As XmlElement In xdoc.DocumentElement.Item(list)
            If all.LocalName = "Contact" Then
                If all.GetAttribute("Mobile").ToString = mobile And all.GetAttribute("FN").ToString = FN And all.GetAttribute("LN").ToString = LN Then
                    Dim tnode = all.ParentNode
                    tnode.RemoveChild(all)
                    ' Leaving straight after RemoveChild also keeps the loop from going on over a
                    ' collection that has just changed.
                    Exit For
                End If
            End If
        Next

        For Each all As XmlElement In xdoc.DocumentElement.Item(list)
            ' Only the first child of the list is checked, because of Exit For. If it is the
            ' counter element, its Value becomes the child count minus one for the counter itself;
            ' a counter followed by three contacts gives 3.
            If all.LocalName = list & "Counter" Then
                all.SetAttribute("Value", all.ParentNode.ChildNodes.Count - 1)
            End If
            Exit For
        Next

        xdoc.Save(strQuickExclude)
        xdoc = Nothing

Exit_Handler:
        Exit Sub

Err_Handler:
        MessageBox.Show(Err.Description)
        StoreError("<DeleteContactQuickExclude/frmsettings> " & Err.Description)


    End Sub

    Private Sub ComboBoxDefaultSenderID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxDefaultSenderID.SelectedIndexChanged
        Cursor = Cursors.Default
    End Sub

    Private Sub ButtonSave2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave2.Click
        SaveExit()
    End Sub

    Private Sub ButtonCancel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel2.Click
        CancelExit()
    End Sub

    Private Sub TextUserName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextUserName.KeyPress
        ' Any keystroke marks the account as changed and blanks LabelUnits, so a value shown for
        ' the earlier credentials does not stay on screen.
        boolAccountChanged = True
        LabelUnits.Text = ""
    End Sub

    Private Sub TextUserName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextUserName.TextChanged
        ' The shared user name follows every edit, and save-and-exit is disabled on each change.
        strUname = TextUserName.Text
        ButtonSaveandExit.Enabled = False
    End Sub

    Private Sub TextPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextPassword.KeyPress
        boolAccountChanged = True
        LabelUnits.Text = ""
    End Sub

    Private Sub TextPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextPassword.TextChanged
        ' Same as the user-name box: the shared password is updated and save-and-exit disabled.
        strPassW = TextPassword.Text
        ButtonSaveandExit.Enabled = False
    End Sub

    Private Sub TextBoxNewName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxNewName.KeyPress
        ' Enter (code 13) acts as a click on OK, but only when there is text and OK is already
        ' enabled.
        If e.KeyChar = Chr(13) And TextBoxNewName.TextLength > 0 And ButtonOk.Enabled = True Then ButtonOk_Click(sender, e)
    End Sub

    Private Sub TextBoxNewName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNewName.TextChanged
        If TextBoxNewName.Text <> "" Then ButtonOk.Enabled = True
        If TextBoxNewName.Text = "" Then ButtonOk.Enabled = False
    End Sub

    '--- NEW SUBGROUP NAME
    Private Sub TextBoxNewSub_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxNewSub.KeyPress
        ' Enter adds the subgroup under the same conditions that enable the add button.
        If e.KeyChar = Chr(13) And TextBoxNewSub.TextLength > 0 And ButtonAddSub.Enabled = True Then ButtonAddSub_Click(sender, e)
    End Sub


    '--- ENABLE BUTTON ADDSUB ONLY IF TEXTBOX NOT EMPTY
    Private Sub TextBoxNewSub_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNewSub.TextChanged
        If TextBoxNewSub.Text <> "" And ListViewGroups.SelectedItems.Count > 0 Then
            ' A selected group whose text contains "Group" (any case) and is exactly six
            ' characters long, for example "Group1", cannot take subgroups. The box is cleared,
            ' which raises this handler again with empty text. "Groups2" is seven characters and
            ' is allowed.
            If InStr(ListViewGroups.SelectedItems(0).Text, "Group", CompareMethod.Text) > 0 And ListViewGroups.SelectedItems(0).Text.Length = 6 Then
                ButtonAddSub.Enabled = False
                TextBoxNewSub.Text = ""
            Else
                ButtonAddSub.Enabled = True
            End If
        End If
        ' An empty box always disables the button, whatever group is selected.
        If TextBoxNewSub.Text = "" Then ButtonAddSub.Enabled = False


    End Sub

    Private Sub TextBoxExcludeMobile_TextChanged(sender As Object, e As EventArgs) Handles TextBoxExcludeMobile.TextChanged
        ' OK stays disabled while the mobile box is empty; the length and rule checks run only on
        ' click.
        If TextBoxExcludeMobile.Text <> "" Then ButtonPanelExcludeOk.Enabled = True
        If TextBoxExcludeMobile.Text = "" Then ButtonPanelExcludeOk.Enabled = False
    End Sub

    Private Sub TextBoxQuickMobile_TextChanged(sender As Object, e As EventArgs) Handles TextBoxQuickMobile.TextChanged
        If TextBoxQuickMobile.Text <> "" Then ButtonPanelQuickOk.Enabled = True
        If TextBoxQuickMobile.Text = "" Then ButtonPanelQuickOk.Enabled = False
    End Sub

    '--- DOUBLE CLICK ON LISTVIEWS
    Private Sub ListViewGroups_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewGroups.DoubleClick
        ' A double-click renames only when an item is selected; clicks on empty space do nothing.
        For i = 0 To ListViewGroups.Items.Count - 1
            If ListViewGroups.Items(i).Selected Then
                ButtonRenameGroup_Click(sender, e)
                Exit For
            End If
        Next
    End Sub

    Private Sub ListViewSubgroups_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewSubgroups.Click
        If PanelNewName.Visible = True Then
        End If

    End Sub

    Private Sub ListViewSubgroups_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewSubgroups.DoubleClick
        ' Same as the group list, but opens the subgroup rename.
        For i = 0 To ListViewSubgroups.Items.Count - 1
            If ListViewSubgroups.Items(i).Selected Then
                ButtonRenameSub_Click(sender, e)
                Exit For
            End If
        Next
    End Sub


    Private Sub ButtonRules_Click(sender As Object, e As EventArgs)
        Rules.Show()
    End Sub

    Private Sub ButtonAddRule_Click(sender As Object, e As EventArgs) Handles ButtonAddRule.Click
        Rules.Show()
    End Sub

    Private Sub ButtonDeleteRule_Click(sender As Object, e As EventArgs) Handles ButtonDeleteRule.Click
        ' Each selected rule row removes the first Rule element whose AreaCode, Length and
        ' InternationalCode text all equal the row's cells, and the file is saved after every
        ' removal. The row leaves the list even if no matching element was found. Rows are walked
        ' backwards so removals do not shift the indexes still to be visited.
        If My.Computer.FileSystem.FileExists(strRules) Then
            Dim xDoc As New XmlDocument
            xDoc.Load(strRules)
            For row = ListViewRules.Items.Count - 1 To 0 Step -1
                If ListViewRules.Items(row).Selected = True Then
                    For Each all As Xml.XmlElement In xDoc.DocumentElement
                        If all.LocalName = "Rule" Then
                            If all.GetAttribute("AreaCode").ToString = ListViewRules.Items(row).Text And all.GetAttribute("Length").ToString = ListViewRules.Items(row).SubItems(1).Text And all.GetAttribute("InternationalCode").ToString = ListViewRules.Items(row).SubItems(2).Text Then
                                Dim tnode = all.ParentNode
                                tnode.RemoveChild(all)
                                xDoc.Save(strRules)
                                Exit For
                            End If
                        End If
                    Next
                    ListViewRules.Items(row).Remove()
                End If
            Next
            xDoc = Nothing

        End If
    End Sub


    Private Sub RadioButtonAzerty_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonAzerty.CheckedChanged
        ' CheckedChanged fires both when the button is checked and when it is unchecked, so this
        ' layout is applied on either change.
        KbLayout.SetKbLayout("0000040C")
    End Sub



End Class
