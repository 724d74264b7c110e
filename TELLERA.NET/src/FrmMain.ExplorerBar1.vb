' Routes clicks in the explorer bar to actions grouped by group caption and item index: it shows
' settings, fills the main list from the outbox or sent-messages XML files, loads scheduled
' messages, and shows or hides a tree of quick-send contacts. Most branches first disable the send
' split button and reset mode flags such as booleanInbox, booleanOutbox, booleanSentMessages and
' BoolOutboxDoubleClick, which other code can read to tell which list is on screen. The contact
' tree built by the item-click handler is what the tree's double-click handler relies on. That
' handler expects each top node to have its mobile number as child 0, and it pushes the chosen
' number into FrmSend's recipient list. The remaining menu handlers open other forms, some after
' setting a shared flag.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Private vars"


#End Region

#Region "Explorer bar"

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick

        ' Any runtime error in this handler, such as a missing file, element or attribute, jumps
        ' to ex. There the cursor is reset, the error text is shown, and it is logged, so the list
        ' may be left partly filled.
        On Error GoTo ex

        ' One-shot guard: when boolDeleteOutbox is set, exactly one click is ignored and the flag
        ' is cleared, so the next click is handled normally.
        If boolDeleteOutbox = True Then
            boolDeleteOutbox = False
            Exit Sub
        End If

        ' Branches on the group's caption text, so renaming a group in the designer silently
        ' disables its branch; within a group the item's position picks the action.
        Select Case e.Item.Group.Text
            Case "Settings"
                ' Each inner Exit Select leaves only this inner Select; the outer Exit Select that
                ' follows then leaves the group branch.
                Select Case e.Item.Index
                    Case 0  ' Units
                        ToolStripSplitButtonSendSmS.Enabled = False
                        Me.LabelCountList.Text = ""
                        ' The flag is set before getUnits is called, so that routine sees it set
                        ' while it runs.
                        boolUnitsRemaining = True
                        BoolOutboxDoubleClick = False
                        Call getUnits()
                        Exit Select
                    Case 1  'Default Sender ID
                        ToolStripSplitButtonSendSmS.Enabled = False
                        Me.LabelCountList.Text = ""
                        ' The account file at strXMLAccountPath is read before strDsenderID is
                        ' checked, and an empty value shows the no-sender message instead.
                        CLSEVENT2.GetXMLAccount(strXMLAccountPath)
                        Dim strsenderid As String = strDsenderID
                        If strsenderid <> "" Then
                            MsgBox("Your Current Default SenderID is: " & strsenderid, MsgBoxStyle.Information, "Valsano Default SenderID")
                        Else
                            MsgBox("Your Currently doesnt have a Default SenderID ", MsgBoxStyle.Information, "Valsano Default SenderID")
                        End If
                        BoolOutboxDoubleClick = False
                        Exit Select
                    Case 2 ' email to sms
                        ToolStripSplitButtonSendSmS.Enabled = False
                        Me.LabelCountList.Text = ""
                        BoolOutboxDoubleClick = False
                        Exit Select
                End Select
                Exit Select
            Case "History"
                Select Case e.Item.Index
                    Case 0  'Inbox
                        ToolStripSplitButtonSendSmS.Enabled = False
                        Me.LabelCountList.Text = ""
                        booleanInbox = True
                        booleanOutbox = False
                        booleanSentMessages = False
                        BoolOutboxDoubleClick = False
                        Exit Select
                    Case 1 'Outbox 
                        ' If the outbox file does not exist, nothing happens: the list, flags and
                        ' labels keep their previous state.
                        If My.Computer.FileSystem.FileExists(strXMLMessageOutboxPath) Then
                            Me.Cursor = Cursors.WaitCursor
                            ToolStripSplitButtonSendSmS.Enabled = False
                            Me.LabelCountList.Text = ""
                            booleanOutbox = True
                            ' Outbox is the only view that sets BoolOutboxDoubleClick to True,
                            ' marking the list as outbox rows.
                            BoolOutboxDoubleClick = True
                            booleanSentMessages = False
                            booleanInbox = False
                            Me.ListViewMain.Items.Clear()

                            Dim docOutbox As New Xml.XmlDocument
                            ' With XmlResolver set to Nothing, the document resolves no external
                            ' entities or DTDs while loading.
                            docOutbox.XmlResolver = Nothing
                            docOutbox.Load(strXMLMessageOutboxPath)
                            Dim intCounteroutbox As Integer
                            intCounteroutbox = 0

                            ' Only Message children of Messages elements directly under the root
                            ' become rows; other elements are skipped.
                            For Each ele As Xml.XmlElement In docOutbox.DocumentElement
                                If ele.LocalName = "Messages" Then
                                    For Each subnode As Xml.XmlNode In ele
                                        If subnode.LocalName = "Message" Then

                                            ' The ID attribute becomes the item's first column.
                                            ' intCounteroutbox then tracks that item's index,
                                            ' which matches because the list was cleared first and
                                            ' one item is added per Message.
                                            ListViewMain.Items.Add(subnode.Attributes("ID").Value)
                                            ' SubItems.Add(0) creates a sub-item whose text is the
                                            ' number as a string, and Text immediately replaces
                                            ' it. Column order therefore comes from the order of
                                            ' these calls, not from the numbers passed. A missing
                                            ' attribute makes Attributes(...) return Nothing, so
                                            ' .Value raises an error.
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(0).Text = subnode.Attributes("MessageID").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(1).Text = subnode.Attributes("Time").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(2).Text = subnode.Attributes("Mobile").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(3).Text = subnode.Attributes("Units").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(4).Text = subnode.Attributes("Notify").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(5).Text = subnode.Attributes("SenderID").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(6).Text = subnode.Attributes("SmsType").Value

                                            ' Outbox text drops every "#@#" marker and then trims,
                                            ' so "Hi#@# there " becomes "Hi there". The sent view
                                            ' shows Message unchanged.
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(7).Text = Trim(Replace(subnode.Attributes("Message").Value, "#@#", ""))
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(8).Text = subnode.Attributes("ScheduleDate").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(9).Text = subnode.Attributes("UniCodee").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(10).Text = subnode.Attributes("Personalize").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(11).Text = subnode.Attributes("CampaignID").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(12).Text = subnode.Attributes("MobileCount").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(13).Text = subnode.Attributes("MobileDelivery").Value

                                            intCounteroutbox = intCounteroutbox + 1
                                        End If
                                    Next

                                End If
                            Next
                            ' The count is taken from the list itself, so three Message nodes give
                            ' "3 Records".
                            LabelCountList.Text = Me.ListViewMain.Items.Count & " Records"
                            Me.TextBoxFrom.Text = "" : Me.TextBoxTo.Text = "" : Me.TextBoxMsg.Text = ""
                            Me.Cursor = Cursors.Arrow
                        End If
                        Exit Select
                    Case 2  'Sent Messages
                        ' Same loading as the outbox, but from strXMLMessagePath and without
                        ' setting BoolOutboxDoubleClick. If the file is missing, nothing changes.
                        If My.Computer.FileSystem.FileExists(strXMLMessagePath) Then
                            Me.Cursor = Cursors.WaitCursor
                            ToolStripSplitButtonSendSmS.Enabled = False
                            Me.LabelCountList.Text = ""
                            booleanSentMessages = True
                            booleanOutbox = False
                            BoolOutboxDoubleClick = False
                            booleanInbox = False
                            Me.ListViewMain.Items.Clear()
                            Dim docOutbox As New Xml.XmlDocument
                            docOutbox.XmlResolver = Nothing
                            docOutbox.Load(strXMLMessagePath)
                            Dim intCounteroutbox As Integer
                            intCounteroutbox = 0

                            For Each ele As Xml.XmlElement In docOutbox.DocumentElement
                                If ele.LocalName = "Messages" Then
                                    For Each subnode As Xml.XmlNode In ele
                                        If subnode.LocalName = "Message" Then
                                            ListViewMain.Items.Add(subnode.Attributes("ID").Value)
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(0).Text = subnode.Attributes("MessageID").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(1).Text = subnode.Attributes("Time").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(2).Text = subnode.Attributes("Mobile").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(3).Text = subnode.Attributes("Units").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(4).Text = subnode.Attributes("Notify").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(5).Text = subnode.Attributes("SenderID").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(6).Text = subnode.Attributes("SmsType").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(7).Text = subnode.Attributes("Message").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(8).Text = subnode.Attributes("ScheduleDate").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(9).Text = subnode.Attributes("UniCodee").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(10).Text = subnode.Attributes("Personalize").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(11).Text = subnode.Attributes("CampaignID").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(12).Text = subnode.Attributes("MobileCount").Value
                                            Me.ListViewMain.Items(intCounteroutbox).SubItems.Add(13).Text = subnode.Attributes("MobileDelivery").Value
                                            intCounteroutbox = intCounteroutbox + 1
                                        End If
                                    Next
                                End If
                            Next
                            LabelCountList.Text = Me.ListViewMain.Items.Count & " Records"
                            Me.TextBoxFrom.Text = "" : Me.TextBoxTo.Text = "" : Me.TextBoxMsg.Text = ""
                            Me.Cursor = Cursors.Arrow
                        End If
                        Exit Select
                    Case 3 'Scheduled Messages

                        BoolOutboxDoubleClick = False
                        ToolStripSplitButtonSendSmS.Enabled = False
                        Me.Cursor = Cursors.WaitCursor
                        ' Both schedule flags are set and boolskip is cleared before
                        ' getScheduledMessages runs, so that routine sees these values.
                        boolGetSchedule = True
                        boolClickSchedule = True
                        ListViewMain.Items.Clear()
                        Me.Cursor = Cursors.WaitCursor
                        boolskip = False
                        Call getScheduledMessages()
                        Me.Cursor = Cursors.Arrow
                        Exit Select
                    ' Clears the list and count label without loading anything.
                    Case 4
                        BoolOutboxDoubleClick = False
                        ToolStripSplitButtonSendSmS.Enabled = False
                        Me.LabelCountList.Text = ""
                        ListViewMain.Items.Clear()
                        Exit Select
                End Select
                Exit Select
            Case "Mobile"
                ' Every item in this group, whatever its index, only disables the send button.
                ToolStripSplitButtonSendSmS.Enabled = False
                Exit Select
            Case "Contacts"
                Select Case e.Item.Index
                    Case 0
                        ToolStripSplitButtonSendSmS.Enabled = False
                        BoolOutboxDoubleClick = False

                        FrmPhonebook.Show()
                        Exit Select
                    Case 1
                        ToolStripSplitButtonSendSmS.Enabled = False
                        ' Each click flips the tree's visibility, so it is rebuilt only on clicks
                        ' that show it.
                        If TreeView1.Visible = False Then
                            TreeView1.Visible = True
                        Else
                            TreeView1.Visible = False
                        End If

                        If TreeView1.Visible Then
                            Dim i As Integer = 0
                            Me.TreeView1.Nodes.Clear()
                            Dim docQuickSendRead As New Xml.XmlDocument
                            docQuickSendRead.XmlResolver = Nothing
                            docQuickSendRead.Load(strQuickExclude)
                            ' Reads contacts from the QuickList element of the file at
                            ' strQuickExclude; if that element is missing, the loop raises an
                            ' error and goes to ex.
                            For Each ele As Xml.XmlElement In docQuickSendRead.DocumentElement.Item("QuickList")
                                If ele.LocalName = "Contact" Then
                                    ' Each contact gives a top node "FN LN" with its mobile as the
                                    ' only child, so child 0 is always the number. A missing
                                    ' attribute gives an empty string from GetAttribute, making a
                                    ' node such as " Smith". The counter i stays equal to the new
                                    ' node's index because the tree was cleared.
                                    TreeView1.Nodes.Add(ele.GetAttribute("FN").ToString & " " & ele.GetAttribute("LN").ToString)
                                    TreeView1.Nodes(i).Nodes.Add(ele.GetAttribute("Mobile").ToString)
                                    TreeView1.Nodes(i).Expand()
                                    i = i + 1
                                End If
                            Next
                            ' Shrinks the explorer bar to 190 by 200 pixels while the contact tree
                            ' is visible; hiding the tree does not restore the size.
                            Me.UltraExplorerBar1.Size = New Size(190, 200)
                            BoolOutboxDoubleClick = False
                        End If
                        Exit Select
                End Select
                Exit Select
        End Select
        ' Runs after every branch that did not exit or fail, sizing columns to their header text.
        Me.ListViewMain.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        Exit Sub

ex:
        Me.Cursor = Cursors.Arrow
        MessageBox.Show(Err.Description)
        StoreError("<UltraExplorerBar1_ItemClick/frmmain> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Only opens the template-creation form.
    ''' </summary>
    Private Sub CreateTemplateMessageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateTemplateMessageToolStripMenuItem.Click
        FrmTemplate.Show()
    End Sub
    Private Sub TemplateSMSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TemplateSMSToolStripMenuItem.Click
        FrmTemplateSend.Show()
    End Sub


    ''' <summary>
    ''' Sends the selected quick contact's number to FrmSend, refusing numbers in the exclude list.
    ''' It has no error handler, so a load or lookup error is not caught here.
    ''' </summary>
    Private Sub TreeView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TreeView1.DoubleClick

        Dim i As Integer
        Dim docQuickSendRead As New Xml.XmlDocument
        docQuickSendRead.XmlResolver = Nothing
        ' Reloads the file on every double-click so that exclude-list changes made since the tree
        ' was built take effect.
        docQuickSendRead.Load(strQuickExclude)
        For i = 0 To (TreeView1.Nodes.Count - 1)
            ' A contact counts as chosen if either its name node or its number node is selected.
            ' Child 0 is assumed to exist, as built by the item-click handler.
            If (TreeView1.Nodes(i).IsSelected = True) Or (TreeView1.Nodes(i).Nodes(0).IsSelected = True) Then
                For Each ele As Xml.XmlNode In docQuickSendRead.DocumentElement.Item("ExcludeList")
                    If ele.LocalName = "Contact" Then
                        ' An exclude entry matches when its Mobile attribute equals the trimmed
                        ' tree number exactly. A match stops the whole handler, so FrmSend is
                        ' neither updated nor shown.
                        If ele.Attributes("Mobile").Value = Trim(TreeView1.Nodes(i).Nodes(0).Text) Then
                            MsgBox("this number is in your Exclude List! Please delete it from your Exclude List before sending it a message", MsgBoxStyle.Critical, "Mobile Number Restricted")
                            Exit Sub
                        End If
                    End If
                Next
                With FrmSend
                    .ListViewSendToMobiles.Items.Add(TreeView1.Nodes(i).Nodes(0).Text)
                    .LabelCountMobilesInLIst.Text = .ListViewSendToMobiles.Items.Count & " Mobile(s)"
                End With
                ' Only the first chosen contact is added.
                Exit For
            End If
        Next

        ' Rebuilds the recipient list without duplicates. Numbers are grouped by their text, the
        ' first of each group is kept, and the list is refilled in sorted order. For example,
        ' "0712", "0711", "0712" becomes "0711", "0712". The refilled items hold only the number
        ' text.
        Dim lis = From ele As ListViewItem In FrmSend.ListViewSendToMobiles.Items
                  Select New With {.MobileNumber = ele.SubItems(0).Text}
        Dim lis2 = (From ele In lis.ToList Order By ele.MobileNumber Group By ele.MobileNumber Into gr = Group Select New With {.MobileNumber = gr.ToArray(0).MobileNumber})

        FrmSend.ListViewSendToMobiles.Items.Clear()
        For Each li In lis2.ToList
            FrmSend.ListViewSendToMobiles.Items.Add(Trim(li.MobileNumber))
        Next
        ' FrmSend is shown even when no node was selected and nothing was added.
        FrmSend.Show()

    End Sub

    Private Sub OutlookToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutlookToolStripMenuItem.Click
        ' The flag is set before FrmOutlook is shown, so that form can see it was opened for
        ' import.
        boolimportoutlook = True
        FrmOutlook.Show()
    End Sub
    Private Sub SearchContactToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchContactToolStripMenuItem.Click
        FrmPhonebook.Show()
    End Sub

    Private Sub ToolStripSplitButtonSendSmS_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripSplitButtonSendSmS.DropDownOpening
        ' Sets boolTemplateReturn each time the send button's drop-down opens.
        boolTemplateReturn = True
    End Sub

    Private Sub OLDEMSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OLDEMSToolStripMenuItem.Click
        FrmOldTellera.Show()
        ' BringToFront raises the form even if it was already open behind others.
        FrmOldTellera.BringToFront()
    End Sub
#End Region
End Class
