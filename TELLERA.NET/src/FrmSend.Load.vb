' Prepares the send window when it loads and keeps its controls in step afterwards. Loading
' reloads the rule lists if the rules file exists, then fills the sender ID list and sets up the
' web service client with login and an optional proxy. It then syncs each sender's opted-out
' numbers into the ExcludeList of the exclude XML file and builds up to eight group menus from the
' groups XML. The handlers below keep the Send button's enabled state and the count label in line
' with the recipient list, the sender ID and the message text. They also copy selected recipients
' into the same XML file through CLSEVENT.AddXMLContactQuickExclude.
Imports System.Xml
Imports System.Web
Imports System.Net
Imports TELLERA.NET.ValsanorefUpdate
Imports System.Linq

Partial Public Class FrmSend
    Inherits System.Windows.Forms.Form

    Private Sub FrmSend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' When the rules file is missing, the three rule lists are left as they were and getRules
        ' is not called.
        If My.Computer.FileSystem.FileExists(strRules) Then

            ListViewRules2.Items.Clear()
            FrmSettings.ListViewRules.Items.Clear()
            FrmCreateContact.ListViewRules3.Items.Clear()

            getRules()
        End If


        ' DateTime.Today carries a midnight time part, so the picker starts at the start of the
        ' current day.
        DTPicker.Value = DateTime.Today


        Try
            Dim intCounter As Integer

            ' The flag is set before any work that can throw, and the outer Catch does not reset
            ' it, so it stays True even when loading fails partway.
            boolFormSendLoaded = True

            ' Both design flags are checked on their own, so if both are True, OriginalBlue runs
            ' after SilverGrey.
            If boolGreyDesign = True Then
                SilverGrey()
            End If
            If boolOriginalDesign = True Then
                OriginalBlue()
            End If


            If strDsenderID <> "" Then

                ComboBoxSenderID.Items.Clear()

                CLSEVENT.GetXMLAccount(strXMLAccountPath)

                ' strSenderIdsList is read right after CLSEVENT.GetXMLAccount and split on "!|!".
                ' For example, "A!|!B" fills the list with "", "A" and "B". The leading blank item
                ' lets the user pick no sender, which the Send-button handlers treat as not ready.
                Dim cy As Object = Split(strSenderIdsList, "!|!")
                ComboBoxSenderID.Items.Add("")

                For i As Integer = 0 To UBound(cy)
                    ComboBoxSenderID.Items.Add(cy(i).ToString)
                Next

                ComboBoxSenderID.Text = strDsenderID

            Else
                ' With no saved sender ID, the text falls back to the settings form's default. If
                ' that is blank as well, the check at the end of this method closes the form.
                ComboBoxSenderID.Text = FrmSettings.ComboBoxDefaultSenderID.Text
            End If

            ComboBoxNbMobilesPerMessage.Enabled = False
            LabelCountMobilesInLIst.Text = ListViewSendToMobiles.Items.Count & " Mobile(s)"

            Dim objAuthHeader As New AuthHeader()
            Dim Webserv As New ValsanoService()
            ' This is a process-wide ServicePointManager setting, so every later HTTP request
            ' sends its body without waiting for a 100-Continue reply.
            ServicePointManager.Expect100Continue = False
            Dim objSms As New Sms()
            Dim objelbStatus As New appInput

            objAuthHeader.username = strUname
            objAuthHeader.password = strPassW


            If strcheckproxy = "1" Then
                ' CInt throws on a non-numeric port. The outer Catch then reports it, and the
                ' opt-out sync, the group menus and the empty-sender check are all skipped.
                Dim myProxy As New WebProxy("http://" & strproxyIP & ":" & CInt(strproxyPort), True)
                Webserv.Proxy = myProxy
                Dim myProxy1 As New WebProxy(strproxyIP, CInt(strproxyPort))
                Dim Credentials As New NetworkCredential
                ' With "0" the explicit user name and password go on the service's proxy.
                ' Otherwise the service uses a proxy that sends the logged-on user's credentials.
                If strCheckCR = "0" Then
                    Credentials.UserName = strproxyUN
                    Credentials.Password = strproxyPSW
                    myProxy.Credentials = Credentials
                Else
                    myProxy1.UseDefaultCredentials = True
                    Webserv.Proxy = myProxy1
                End If
            End If

            Webserv.AuthHeaderValue = objAuthHeader
            Dim checkDataTable As New System.Data.DataTable


            checkDataTable.Columns.Add("FN")
            checkDataTable.Columns.Add("LN")
            checkDataTable.Columns.Add("Mobile")
            checkDataTable.Columns.Add("SenderId")

            objAuthHeader.username = strUname
            objAuthHeader.password = strPassW


            ' This call sits outside the inner Try, so a service failure also ends the load
            ' through the outer Catch. Failures while rewriting the XML further down are swallowed
            ' silently.
            Dim optOutResult = Webserv.optOutNumbers()
            Try
                ' SenderId and RejectedNumbers are paired by index, and nothing is synced when
                ' their lengths differ. For example, ("A","B") with ("123,456","789") gives sender
                ' A the numbers 123 and 456, and sender B the number 789.
                If optOutResult.SenderId.Count = optOutResult.RejectedNumbers.Count Then

                    For L As Integer = 0 To optOutResult.SenderId.Count - 1

                        ' Each comma-separated number is trimmed when it is added. An empty string
                        ' still splits into one empty entry.
                        Dim acontact2arr As Object = Split(optOutResult.RejectedNumbers(L).ToString, ",")

                        ' The file is reloaded on every pass so that it includes the contacts
                        ' AddXMLContactQuickExclude wrote for the previous sender before this
                        ' sender's entries are removed and saved.
                        Dim xdoc As XDocument = XDocument.Load(strQuickExclude)

                        ' Removing every ExcludeList entry for this sender ID before re-adding
                        ' means each load replaces that sender's opt-out list rather than growing
                        ' it; the Quick List is not touched. Entries saved with sender "All" are
                        ' left alone unless a sender ID is literally "All".
                        Dim qCheck = From Contact In xdoc.Descendants.<Contact> Where Contact.Parent.Name = "ExcludeList" And Contact.@SenderID = optOutResult.SenderId(L).ToString
                        ' The LINQ to XML Remove extension copies the matches into a list before
                        ' detaching them, so the deferred query is not changed while it is being
                        ' walked.
                        qCheck.Remove()
                        xdoc.Save(strQuickExclude)

                        For i As Integer = 0 To UBound(acontact2arr)
                            CLSEVENT.AddXMLContactQuickExclude(strQuickExclude, Trim(acontact2arr(i).ToString), "", "", optOutResult.SenderId(L).ToString, "ExcludeList")
                        Next
                    Next
                End If

            Catch ex As Exception

            End Try
            '=========================== Group Menus 
            '========================================================================================================================================================    
            Dim doc As New XmlDocument()
            ' The child elements of Groups fill menus 1 to 8 in document order. Any beyond the
            ' eighth are skipped, though the counter still advances. If the Groups element is
            ' absent, Item returns Nothing, the For Each throws, and the outer Catch handles it.
            doc.Load(strgroupsname)

            intCounter = 1

            For Each MyNode As XmlElement In doc.DocumentElement.Item("Groups")


                If intCounter = 1 Then
                    Group1ToolStripMenuItem.Text = MyNode.LocalName
                    ' The group element is looked up again by name, and Item returns the first
                    ' child with that name. Child names containing "Counter" are left out of the
                    ' drop-down. Items are appended without clearing what is already there.
                    For Each MyGroup1Node As XmlElement In doc.DocumentElement.Item("Groups").Item(Group1ToolStripMenuItem.Text)
                        If InStr(1, MyGroup1Node.LocalName, "Counter") = 0 Then
                            Group1ToolStripMenuItem.DropDownItems.Add(MyGroup1Node.LocalName)
                        End If
                    Next

                ElseIf intCounter = 2 Then
                    Group2ToolStripMenuItem.Text = MyNode.LocalName
                    For Each MyGroup2Node As XmlElement In doc.DocumentElement.Item("Groups").Item(Group2ToolStripMenuItem.Text)
                        If InStr(1, MyGroup2Node.LocalName, "Counter") = 0 Then
                            Group2ToolStripMenuItem.DropDownItems.Add(MyGroup2Node.LocalName)
                        End If
                    Next

                ElseIf intCounter = 3 Then
                    Group3ToolStripMenuItem.Text = MyNode.LocalName
                    For Each MyGroup3Node As XmlElement In doc.DocumentElement.Item("Groups").Item(Group3ToolStripMenuItem.Text)
                        If InStr(1, MyGroup3Node.LocalName, "Counter") = 0 Then
                            Group3ToolStripMenuItem.DropDownItems.Add(MyGroup3Node.LocalName)
                        End If
                    Next

                ElseIf intCounter = 4 Then
                    Group4ToolStripMenuItem.Text = MyNode.LocalName
                    For Each MyGroup4Node As XmlElement In doc.DocumentElement.Item("Groups").Item(Group4ToolStripMenuItem.Text)
                        If InStr(1, MyGroup4Node.LocalName, "Counter") = 0 Then
                            Group4ToolStripMenuItem.DropDownItems.Add(MyGroup4Node.LocalName)
                        End If
                    Next
                ElseIf intCounter = 5 Then
                    Group5ToolStripMenuItem.Text = MyNode.LocalName
                    For Each MyGroup5Node As XmlElement In doc.DocumentElement.Item("Groups").Item(Group5ToolStripMenuItem.Text)
                        If InStr(1, MyGroup5Node.LocalName, "Counter") = 0 Then
                            Group5ToolStripMenuItem.DropDownItems.Add(MyGroup5Node.LocalName)
                        End If
                    Next

                ElseIf intCounter = 6 Then
                    Group6ToolStripMenuItem.Text = MyNode.LocalName
                    For Each MyGroup6Node As XmlElement In doc.DocumentElement.Item("Groups").Item(Group6ToolStripMenuItem.Text)
                        If InStr(1, MyGroup6Node.LocalName, "Counter") = 0 Then
                            Group6ToolStripMenuItem.DropDownItems.Add(MyGroup6Node.LocalName)
                        End If
                    Next

                ElseIf intCounter = 7 Then
                    Group7ToolStripMenuItem.Text = MyNode.LocalName
                    For Each MyGroup7Node As XmlElement In doc.DocumentElement.Item("Groups").Item(Group7ToolStripMenuItem.Text)
                        If InStr(1, MyGroup7Node.LocalName, "Counter") = 0 Then
                            Group7ToolStripMenuItem.DropDownItems.Add(MyGroup7Node.LocalName)
                        End If
                    Next

                ElseIf intCounter = 8 Then
                    Group8ToolStripMenuItem.Text = MyNode.LocalName
                    For Each MyGroup8Node As XmlElement In doc.DocumentElement.Item("Groups").Item(Group8ToolStripMenuItem.Text)
                        If InStr(1, MyGroup8Node.LocalName, "Counter") = 0 Then
                            Group8ToolStripMenuItem.DropDownItems.Add(MyGroup8Node.LocalName)
                        End If
                    Next
                End If

                intCounter = intCounter + 1

            Next
            ' Closing from inside Load ends the form before it is used, because there is no sender
            ' ID to send with.
            If ComboBoxSenderID.Text = "" Then
                MsgBox("Put your valsano Username, Password, and default SenderID in Settings first!")
                Me.Close()
            End If
        Catch ex As Exception

            ' The user sees Err.Description, while the log gets ex.Message tagged with the method
            ' and form name.
            MessageBox.Show(Err.Description)
            StoreError("<FrmSend_Load/FrmSend> " & ex.Message)
        End Try

    End Sub

    Private Sub ListViewSendToMobiles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewSendToMobiles.KeyDown
        Dim intCounterforListViewSend As Integer
        ' Handled is set before the prompt, so the Delete key is consumed even when the user
        ' answers No.
        If e.KeyCode = Keys.Delete Then

            e.Handled = True

            If MsgBox("Are you sure you want to delete the selected number(s)?", MsgBoxStyle.YesNo, "Deleting...") = MsgBoxResult.Yes Then
                ' The loop walks backwards because a removal shifts later items down. For example,
                ' with items 1 and 2 of 3 selected, a forward loop would remove item 1, move the
                ' old item 2 to index 1, and then skip it.
                For intCounterforListViewSend = ListViewSendToMobiles.Items.Count - 1 To 0 Step -1
                    ' For each selected item.

                    If ListViewSendToMobiles.Items(intCounterforListViewSend).Selected Then

                        ListViewSendToMobiles.Items(intCounterforListViewSend).Remove()

                        If ListViewSendToMobiles.Items.Count = 0 Then
                            ToolStripButtonSend.Enabled = False

                        End If
                        LabelCountMobilesInLIst.Text = ListViewSendToMobiles.Items.Count & " Mobile(s)"
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub ListViewSendToMobiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewSendToMobiles.SelectedIndexChanged
        ' Send is enabled only when a sender, a message and at least one number are all present,
        ' and disabled when the list is empty. In any other case its state is left unchanged.
        If ComboBoxSenderID.Text <> "" And TextBoxMsg.Text <> "" And ListViewSendToMobiles.Items.Count > 0 Then
            ToolStripButtonSend.Enabled = True

        End If
        If ListViewSendToMobiles.Items.Count = 0 Then
            ToolStripButtonSend.Enabled = False
        End If

        ' The query is only run when ToList is called, so the selected count reflects the list at
        ' the moment the label is built.
        Dim selCount = From li In ListViewSendToMobiles.Items.OfType(Of ListViewItem)() Where li.Selected Select li

        LabelCountMobilesInLIst.Text = ListViewSendToMobiles.Items.Count & " Mobile(s), " & selCount.ToList().Count & " selected."

        ' The filter button is turned on here once the list has items, but this handler never
        ' turns it off.
        If ListViewSendToMobiles.Items.Count > 0 Then
            ToolStripSplitButtonFilter.Enabled = True
        End If
    End Sub

    Private Sub ComboBoxSenderID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSenderID.SelectedIndexChanged

        ' This uses the same readiness rule as the list handler, applied when the sender ID
        ' changes. Clearing the sender always disables Send.
        If Len(TextBoxMsg.Text) > 0 And ListViewSendToMobiles.Items.Count > 0 And ComboBoxSenderID.Text <> "" Then
            ToolStripButtonSend.Enabled = True
        End If

        If ComboBoxSenderID.Text = "" Then

            ToolStripButtonSend.Enabled = False

        End If

    End Sub

    Private Sub SentMessagesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SentMessagesToolStripMenuItem.Click
        boolFilterfromSentMessages = True
        ' Hide keeps this form instance and its recipient list, so they are still there when the
        ' form is shown again.
        Hide()
        FrmMain.Focus()
        MsgBox("Please choose the sent messages to be filtered from the list!", MsgBoxStyle.Information, "Filtering...")
    End Sub

    Private Sub ToolStripButtonExclude_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExclude.Click
        Try
            Dim lngCount As Integer

            Dim i As Integer = 0

            For i = 0 To ListViewSendToMobiles.Items.Count - 1

                If ListViewSendToMobiles.Items(i).Selected Then

                    ' Each selected number is saved with sender "All" and blank names under
                    ' ExcludeList. Entries saved this way are not cleared by the per-sender
                    ' opt-out sync in the load handler.
                    CLSEVENT.AddXMLContactQuickExclude(strQuickExclude, Trim(ListViewSendToMobiles.Items(i).Text), "", "", "All", "ExcludeList")
                    lngCount = lngCount + 1

                End If

            Next
            ' lngCount starts at 0 and counts add calls rather than confirmed additions. If
            ' nothing is selected, the message reports 0.
            MsgBox(lngCount & " mobile number(s) has been added to the Exclude List!", CType(MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground, MsgBoxStyle), "Adding to Exclude List...")


        Catch ex As Exception
            MessageBox.Show(Err.Description)
            StoreError("<ToolStripButtonExclude_Click/frmsend> " & Err.Description)
        End Try
    End Sub

    Private Sub ToolStripButtonQuick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonQuick.Click

        Try
            Dim i As Integer

            Dim lngCount As Integer
            For i = 0 To ListViewSendToMobiles.Items.Count - 1

                If ListViewSendToMobiles.Items(i).Selected Then

                    ' Subitems 1 and 2 are passed as the two name fields, with sender "All", under
                    ' QuickList. An item with fewer subitems throws, so the items before it are
                    ' already saved, but no count message is shown.
                    CLSEVENT.AddXMLContactQuickExclude(strQuickExclude, Trim(ListViewSendToMobiles.Items(i).Text), ListViewSendToMobiles.Items(i).SubItems(1).Text, ListViewSendToMobiles.Items(i).SubItems(2).Text, "All", "QuickList")
                    lngCount = lngCount + 1

                End If

            Next
            MsgBox(lngCount & " mobile number(s) has been added to the Quick List!", CType(MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground, MsgBoxStyle), "Adding to Quick List...")

        Catch ex As Exception

            MessageBox.Show(Err.Description)

            StoreError("< ToolStripButtonQuick_Click/frmsend> " & Err.Description)

        End Try

    End Sub


End Class
