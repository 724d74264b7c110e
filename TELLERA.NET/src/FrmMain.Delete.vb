' Removes the messages selected in the main list from whichever view is active, chosen by the
' flags boolClickSchedule, booleanOutbox and booleanSentMessages, tested in that order. Scheduled
' messages are removed through the account service with one call per selected row, and then the
' schedule list is fetched again. Outbox and sent messages are kept in XML files. With 500 or
' fewer rows selected, each selected row's Message node is found by ID and removed together with
' the row; with more, the file is rebuilt from the unselected rows by way of a temporary text
' file, and the list is reloaded from the rebuilt file. The outbox path, the sent path and a No
' answer all end in a shared tail that updates the record label and clears the detail boxes, and
' any runtime error is passed to StoreError.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Collections.Generic
Imports System.Xml
Imports System.Xml.Linq
Imports System.Web

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the selected rows from the outbox or sent XML file after the user confirms. The
    ''' schedule view deletes them on the gateway (deleteScheduledTemplate). Every path then refreshes the
    ''' record count and clears the detail boxes.
    ''' </summary>
    Private Sub ToolStripButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDelete.Click
        ' Any runtime error below jumps to lbl, which logs it and leaves the sub; work finished
        ' before the error, such as a deleted or partly rebuilt file, is not undone.
        On Error GoTo lbl
        Dim doc As New XmlDocument
        ' With no resolver, loading this document does not fetch external DTDs or entities that
        ' the file refers to.
        doc.XmlResolver = Nothing
        ' Only Yes goes on; No skips all deletion and falls through to the record-count and
        ' text-box tail below.
        Dim Response As MsgBoxResult = MsgBox("Are you sure you want this message(s) to be deleted?", MsgBoxStyle.YesNo, "Deleting...")
        If Response = MsgBoxResult.Yes Then
            Dim i As Integer
            Dim totallistview As Integer

            ' The selected count, not the list size, picks the strategy below. For example, 600
            ' selected out of 1,000 rows takes the rebuild path, which writes back the 400
            ' unselected rows, while 20 selected out of 10,000 takes the node-by-node path.
            totallistview = ListViewMain.SelectedItems.Count
            ' Schedule view: no file is touched here; each selected message is deleted on the
            ' gateway by its MessageID, then the view is fetched again.
            If boolClickSchedule = True Then
                ' Both flags are shared form state; they are set before the gateway calls and
                ' before getScheduledMessages runs.
                boolGetSchedule = False

                boolDeleteSchedule = True
                ' Every row is walked by index; no row is removed in this loop, so the indexes
                ' stay valid throughout.
                For d As Integer = 0 To ListViewMain.Items.Count - 1
                    If ListViewMain.Items(d).Selected = True Then
                        ' strSMSIDz is overwritten for each selected row, so after the loop it
                        ' holds the first column of the last selected row.
                        strSMSIDz = ListViewMain.Items(d).Text
                        ' Subitem 1 is the column that the outbox and sent loaders fill with
                        ' MessageID; NewAccountService() is called again for each selected row.
                        NewAccountService().deleteScheduledTemplate(ListViewMain.Items(d).SubItems(1).Text)
                    End If
                Next
                ' Exit Sub returns before the shared tail, so the record label and text boxes are
                ' not updated by this method in the schedule view.
                getScheduledMessages()
                Me.Cursor = Cursors.Arrow
                Exit Sub
            Else
                If booleanOutbox = True Then
                    Me.Cursor = Cursors.WaitCursor
                    ' Above 500 selected rows, the file is written again from scratch from the
                    ' rows that stay, instead of having nodes removed one at a time.
                    If totallistview > 500 Then
                        ' The temp file sits in a Files folder under the program folder;
                        ' StreamWriter replaces any earlier Text.txt, and the folder must already
                        ' exist, or the writer raises an error that is handled at lbl.
                        Dim strTextFile As String = Application.StartupPath.ToString & "\Files\Text.txt"
                        Dim oDoc As New XmlDocument
                        oDoc.XmlResolver = Nothing
                        Dim output1 As String = ""
                        Dim oLine1 As String = ""

                        ' The old file is deleted first, and the next two calls rebuild it at the
                        ' same path. The result must have a Messages element under the root, or
                        ' the AppendChild below fails. Its messages are kept for their stored text.
                        Dim oldOutbox As XDocument = XDocument.Load(strXMLMessageOutboxPath)
                        Kill(strXMLMessageOutboxPath)
                        CLSEVENT2.SaveXMLMessage(strmessagesample, strXMLMessageOutboxPath)
                        CLSEVENT2.DeleteXMLNode(strXMLMessageOutboxPath, 1)
                        ' oDoc now holds the rebuilt skeleton, and every kept row is appended to
                        ' its Messages element.
                        oDoc.Load(strXMLMessageOutboxPath)

                        Dim sw As StreamWriter = Nothing
                        sw = New StreamWriter(strTextFile)
                        Dim c As Integer
                        ' Rows are written from the bottom of the list to the top, so the text
                        ' file, the rebuilt XML and the reloaded list hold the kept rows in
                        ' reverse of their earlier order; for example, kept rows A, B, C come back
                        ' as C, B, A.
                        For c = ListViewMain.Items.Count - 1 To 0 Step -1
                            ' Only unselected rows are written, so a selected row never reaches
                            ' the new file.
                            If ListViewMain.Items(c).Selected = False Then
                                ' Each row must have the item text plus subitems 1 to 14, giving
                                ' 15 fields in Split indexes 0 to 14.
                                output1 = ListViewMain.Items(c).Text & globalSeparator _
                            & ListViewMain.Items(c).SubItems.Item(1).Text & globalSeparator _
                            & ListViewMain.Items(c).SubItems.Item(2).Text & globalSeparator _
                            & ListViewMain.Items(c).SubItems.Item(3).Text & globalSeparator _
                            & ListViewMain.Items(c).SubItems.Item(4).Text & globalSeparator _
                            & ListViewMain.Items(c).SubItems.Item(5).Text & globalSeparator _
                            & ListViewMain.Items(c).SubItems.Item(6).Text & globalSeparator _
                            & ListViewMain.Items(c).SubItems.Item(7).Text & globalSeparator _
                            & ListViewMain.Items(c).SubItems.Item(8).Text & globalSeparator _
                            & ListViewMain.Items(c).SubItems.Item(9).Text & globalSeparator _
                            & ListViewMain.Items(c).SubItems.Item(10).Text & globalSeparator _
                            & ListViewMain.Items(c).SubItems.Item(11).Text & globalSeparator _
                            & ListViewMain.Items(c).SubItems.Item(12).Text & globalSeparator _
                            & ListViewMain.Items(c).SubItems.Item(13).Text & globalSeparator _
                            & ListViewMain.Items(c).SubItems.Item(14).Text
                                sw.WriteLine(output1)
                            End If
                        Next
                        ' Closing flushes the writer and releases the file, which must happen
                        ' before OpenText reads it back below.
                        sw.Close()

                        Dim readfile As StreamReader = System.IO.File.OpenText(strTextFile)
                        ' ReadLine returns Nothing at end of file, which ends the loop; with no
                        ' kept rows the file is empty, and the Messages element stays empty.
                        oLine1 = readfile.ReadLine()
                        While Not oLine1 Is Nothing
                            ' Split breaks on every occurrence of globalSeparator, so a field
                            ' whose text contains the separator would push later fields to higher
                            ' indexes. The String array it returns is held as Object and indexed
                            ' late-bound under Option Strict Off.
                            Dim strMsgDetails As Object = Split(oLine1, globalSeparator)

                            Dim node As XmlElement
                            ' Each element is created by oDoc so that it can be appended to oDoc's
                            ' tree.
                            node = oDoc.CreateElement("Message")
                            node.SetAttribute("ID", strMsgDetails(0))
                            node.SetAttribute("MessageID", strMsgDetails(1))
                            ' The list's time column holds the stored date and time unchanged.
                            node.SetAttribute("Time", strMsgDetails(2))
                            node.SetAttribute("Mobile", strMsgDetails(3))
                            node.SetAttribute("Units", strMsgDetails(4))
                            node.SetAttribute("Notify", strMsgDetails(5))
                            node.SetAttribute("SenderID", strMsgDetails(6))
                            node.SetAttribute("SmsType", strMsgDetails(7))
                            ' The list may show a message with "#@#" removed and trimmed, so the
                            ' stored text is taken from the old file.
                            node.SetAttribute("Message", oldOutbox.Descendants("Message").First(Function(m) m.Attribute("ID").Value = strMsgDetails(0)).Attribute("Message").Value)
                            node.SetAttribute("ScheduleDate", strMsgDetails(9))
                            node.SetAttribute("UniCodee", strMsgDetails(10))
                            node.SetAttribute("Personalize", strMsgDetails(11))
                            node.SetAttribute("CampaignID", strMsgDetails(12))
                            node.SetAttribute("MobileCount", strMsgDetails(13))
                            node.SetAttribute("MobileDelivery", strMsgDetails(14))

                            oDoc.DocumentElement("Messages").AppendChild(node)
                            oLine1 = readfile.ReadLine()
                        End While
                        ' The file is written once, after all rows are appended, so until this
                        ' Save the disk holds only the skeleton.
                        oDoc.Save(strXMLMessageOutboxPath)
                        oDoc = Nothing

                        ' The reader is closed before Kill because an open handle would block
                        ' deleting the temp file.
                        readfile.Close()
                        Kill(strTextFile)

                        Me.Cursor = Cursors.Arrow
                        boolDeleteOutbox = True
                        ' The list is cleared and refilled from the saved file rather than having
                        ' the selected rows removed, so it matches the file exactly, including the
                        ' reversed order.
                        ListViewMain.Items.Clear()
                        ' doc is loaded from the rebuilt file here and is saved again unchanged by
                        ' the doc.Save after this branch.
                        doc.Load(strXMLMessageOutboxPath)
                        Dim rowCounter As Integer = 0
                        Dim BaseNode As XmlElement
                        ' Only root children named Messages are read, and within them only Message
                        ' nodes; typing BaseNode as XmlElement requires each root child to be an
                        ' element.
                        For Each BaseNode In doc.DocumentElement
                            If BaseNode.LocalName = "Messages" Then
                                Dim Node As XmlNode
                                For Each Node In BaseNode
                                    If Node.LocalName = "Message" Then
                                        ListViewMain.Items.Add(Node.Attributes("ID").Value)
                                        ' rowCounter always equals the index of the item just
                                        ' added, because the list was cleared first and one item
                                        ' is added per Message. SubItems.Add takes a string, so
                                        ' the number is converted and then overwritten through
                                        ' .Text; the subitems land in order at indexes 1 to 14,
                                        ' which is the column layout the text file expects.
                                        ListViewMain.Items.Item(rowCounter).SubItems.Add(0).Text = (Node.Attributes("MessageID").Value)
                                        ListViewMain.Items.Item(rowCounter).SubItems.Add(1).Text = (Node.Attributes("Time").Value)
                                        ListViewMain.Items.Item(rowCounter).SubItems.Add(2).Text = (Node.Attributes("Mobile").Value)
                                        ListViewMain.Items.Item(rowCounter).SubItems.Add(3).Text = (Node.Attributes("Units").Value)
                                        ListViewMain.Items.Item(rowCounter).SubItems.Add(4).Text = (Node.Attributes("Notify").Value)
                                        ListViewMain.Items.Item(rowCounter).SubItems.Add(5).Text = (Node.Attributes("SenderID").Value)
                                        ListViewMain.Items.Item(rowCounter).SubItems.Add(6).Text = (Node.Attributes("SmsType").Value)
                                        ' This column shows the text with every "#@#" removed and
                                        ' the outer spaces trimmed; for example, " Hi#@#there " is
                                        ' displayed as "Hithere".
                                        ListViewMain.Items.Item(rowCounter).SubItems.Add(7).Text = Trim(Replace(Node.Attributes("Message").Value, "#@#", ""))
                                        ListViewMain.Items.Item(rowCounter).SubItems.Add(8).Text = (Node.Attributes("ScheduleDate").Value)
                                        ListViewMain.Items.Item(rowCounter).SubItems.Add(9).Text = (Node.Attributes("UniCodee").Value)
                                        ListViewMain.Items.Item(rowCounter).SubItems.Add(10).Text = (Node.Attributes("Personalize").Value)
                                        ListViewMain.Items.Item(rowCounter).SubItems.Add(11).Text = (Node.Attributes("CampaignID").Value)
                                        ListViewMain.Items.Item(rowCounter).SubItems.Add(12).Text = (Node.Attributes("MobileCount").Value)
                                        ListViewMain.Items.Item(rowCounter).SubItems.Add(13).Text = (Node.Attributes("MobileDelivery").Value)
                                        rowCounter = rowCounter + 1
                                    End If
                                Next
                            End If
                        Next
                    Else
                        ' The small path loads the file once, removes matching nodes in memory and
                        ' writes the file back once, at the Save after this branch.
                        doc.Load(strXMLMessageOutboxPath)
                        ' Going from the last index down means that Remove on row i shifts only
                        ' rows after it, and those have already been visited.
                        For i = ListViewMain.Items.Count - 1 To 0 Step -1
                            If ListViewMain.Items(i).Selected = True Then
                                Dim BaseNode As XmlElement
                                ' Each selected row scans the Messages children from the start
                                ' until an ID matches, so the work grows with the number of
                                ' selected rows times the number of messages.
                                For Each BaseNode In doc.DocumentElement("Messages")
                                    ' IDs are compared as exact strings against the row's first
                                    ' column; a selected row with no matching node stays in both
                                    ' the file and the list.
                                    If BaseNode.GetAttribute("ID").ToString = ListViewMain.Items(i).Text Then
                                        BaseNode.ParentNode.RemoveChild(BaseNode)
                                        ListViewMain.Items(i).Remove()
                                        ' Leaving the For Each right after RemoveChild stops
                                        ' enumeration over a collection that has just changed, and
                                        ' it also means only the first node with this ID is
                                        ' removed.
                                        GoTo exitif
                                    End If
                                Next
                            End If
' exitif sits on the Next of the row loop, so the jump goes on with the next lower row.
exitif:     Next
                    End If
                    ' Both outbox strategies reach this Save; on the rebuild path it writes the
                    ' reloaded document unchanged.
                    doc.Save(strXMLMessageOutboxPath)
                    doc = Nothing
                Else
                    ' When none of the three flags is set, nothing is deleted and only the tail
                    ' runs.
                    If booleanSentMessages = True Then
                        Me.Cursor = Cursors.WaitCursor
                        If totallistview > 500 Then
                            Dim strTextFile As String = Application.StartupPath.ToString & "\Files\Text.txt"
                            Dim oDoc As New XmlDocument
                            oDoc.XmlResolver = Nothing
                            Dim output1 As String = ""
                            Dim oLine1 As String = ""

                            ' Unlike the outbox path, the sent file is deleted without a copy
                            ' being kept first, so every field of the rebuilt nodes comes from the
                            ' list.
                            Kill(strXMLMessagePath)
                            CLSEVENT2.SaveXMLMessage(strmessagesample, strXMLMessagePath)
                            CLSEVENT2.DeleteXMLNode(strXMLMessagePath, 1)
                            oDoc.Load(strXMLMessagePath)

                            Dim sw As StreamWriter = Nothing
                            sw = New StreamWriter(strTextFile)
                            Dim c As Integer
                            For c = ListViewMain.Items.Count - 1 To 0 Step -1
                                If ListViewMain.Items(c).Selected = False Then
                                    output1 = ListViewMain.Items(c).Text & globalSeparator _
                                & ListViewMain.Items(c).SubItems.Item(1).Text & globalSeparator _
                                & ListViewMain.Items(c).SubItems.Item(2).Text & globalSeparator _
                                & ListViewMain.Items(c).SubItems.Item(3).Text & globalSeparator _
                                & ListViewMain.Items(c).SubItems.Item(4).Text & globalSeparator _
                                & ListViewMain.Items(c).SubItems.Item(5).Text & globalSeparator _
                                & ListViewMain.Items(c).SubItems.Item(6).Text & globalSeparator _
                                & ListViewMain.Items(c).SubItems.Item(7).Text & globalSeparator _
                                & ListViewMain.Items(c).SubItems.Item(8).Text & globalSeparator _
                                & ListViewMain.Items(c).SubItems.Item(9).Text & globalSeparator _
                                & ListViewMain.Items(c).SubItems.Item(10).Text & globalSeparator _
                                & ListViewMain.Items(c).SubItems.Item(11).Text & globalSeparator _
                                & ListViewMain.Items(c).SubItems.Item(12).Text & globalSeparator _
                                & ListViewMain.Items(c).SubItems.Item(13).Text & globalSeparator _
                                & ListViewMain.Items(c).SubItems.Item(14).Text
                                    sw.WriteLine(output1)
                                End If
                            Next
                            sw.Close()

                            Dim readfile As StreamReader = System.IO.File.OpenText(strTextFile)
                            oLine1 = readfile.ReadLine()
                            While Not oLine1 Is Nothing
                                Dim strMsgDetails As Object = Split(oLine1, globalSeparator)

                                Dim node As XmlElement
                                node = oDoc.CreateElement("Message")
                                node.SetAttribute("ID", strMsgDetails(0))
                                node.SetAttribute("MessageID", strMsgDetails(1))
                                ' The list's time column holds the stored date and time unchanged.
                                node.SetAttribute("Time", strMsgDetails(2))
                                node.SetAttribute("Mobile", strMsgDetails(3))
                                node.SetAttribute("Units", strMsgDetails(4))
                                node.SetAttribute("Notify", strMsgDetails(5))
                                node.SetAttribute("SenderID", strMsgDetails(6))
                                node.SetAttribute("SmsType", strMsgDetails(7))
                                ' Field 8 is the list's Message column as displayed, with "#@#"
                                ' removed and trimmed, as the reload below shows it.
                                node.SetAttribute("Message", strMsgDetails(8))
                                node.SetAttribute("ScheduleDate", strMsgDetails(9))
                                node.SetAttribute("UniCodee", strMsgDetails(10))
                                node.SetAttribute("Personalize", strMsgDetails(11))
                                node.SetAttribute("CampaignID", strMsgDetails(12))
                                node.SetAttribute("MobileCount", strMsgDetails(13))
                                node.SetAttribute("MobileDelivery", strMsgDetails(14))

                                oDoc.DocumentElement("Messages").AppendChild(node)
                                oLine1 = readfile.ReadLine()
                            End While
                            oDoc.Save(strXMLMessagePath)
                            oDoc = Nothing

                            readfile.Close()
                            Kill(strTextFile)

                            Me.Cursor = Cursors.Arrow
                            ' This is the same flag that the outbox rebuild sets.
                            boolDeleteOutbox = True
                            ListViewMain.Items.Clear()
                            ' The list is reloaded from the rebuilt sent file in the same way as
                            ' the outbox reload, so it keeps the reversed order.
                            doc.Load(strXMLMessagePath)
                            Dim rowCounter As Integer = 0
                            Dim BaseNode As XmlElement
                            For Each BaseNode In doc.DocumentElement
                                If BaseNode.LocalName = "Messages" Then
                                    Dim Node As XmlNode
                                    For Each Node In BaseNode
                                        If Node.LocalName = "Message" Then
                                            ListViewMain.Items.Add(Node.Attributes("ID").Value)
                                            ListViewMain.Items.Item(rowCounter).SubItems.Add(0).Text = (Node.Attributes("MessageID").Value)
                                            ListViewMain.Items.Item(rowCounter).SubItems.Add(1).Text = (Node.Attributes("Time").Value)
                                            ListViewMain.Items.Item(rowCounter).SubItems.Add(2).Text = (Node.Attributes("Mobile").Value)
                                            ListViewMain.Items.Item(rowCounter).SubItems.Add(3).Text = (Node.Attributes("Units").Value)
                                            ListViewMain.Items.Item(rowCounter).SubItems.Add(4).Text = (Node.Attributes("Notify").Value)
                                            ListViewMain.Items.Item(rowCounter).SubItems.Add(5).Text = (Node.Attributes("SenderID").Value)
                                            ListViewMain.Items.Item(rowCounter).SubItems.Add(6).Text = (Node.Attributes("SmsType").Value)
                                            ListViewMain.Items.Item(rowCounter).SubItems.Add(7).Text = Trim(Replace(Node.Attributes("Message").Value, "#@#", ""))
                                            ListViewMain.Items.Item(rowCounter).SubItems.Add(8).Text = (Node.Attributes("ScheduleDate").Value)
                                            ListViewMain.Items.Item(rowCounter).SubItems.Add(9).Text = (Node.Attributes("UniCodee").Value)
                                            ListViewMain.Items.Item(rowCounter).SubItems.Add(10).Text = (Node.Attributes("Personalize").Value)
                                            ListViewMain.Items.Item(rowCounter).SubItems.Add(11).Text = (Node.Attributes("CampaignID").Value)
                                            ListViewMain.Items.Item(rowCounter).SubItems.Add(12).Text = (Node.Attributes("MobileCount").Value)
                                            ListViewMain.Items.Item(rowCounter).SubItems.Add(13).Text = (Node.Attributes("MobileDelivery").Value)
                                            rowCounter = rowCounter + 1
                                        End If
                                    Next
                                End If
                            Next
                        Else
                            ' This is the same node-by-node removal as on the outbox path, applied
                            ' to the sent file.
                            doc.Load(strXMLMessagePath)
                            For i = ListViewMain.Items.Count - 1 To 0 Step -1
                                If ListViewMain.Items(i).Selected = True Then
                                    Dim BaseNode As XmlElement
                                    For Each BaseNode In doc.DocumentElement("Messages")
                                        If BaseNode.GetAttribute("ID").ToString = ListViewMain.Items(i).Text Then
                                            BaseNode.ParentNode.RemoveChild(BaseNode)
                                            ListViewMain.Items(i).Remove()
                                            GoTo para1
                                        End If
                                    Next
                                End If
' para1 does for this loop what exitif does for the outbox loop.
para1:      Next
                        End If
                        ' On the rebuild path this writes the reloaded sent document unchanged; on
                        ' the small path it writes the removals.
                        doc.Save(strXMLMessagePath)
                        doc = Nothing
                    End If
                End If
            End If
        End If
        ' The count is read after all removals; for example, deleting 3 of 10 rows gives "7
        ' Records", and on the rebuild path it is the number of Message nodes reloaded.
        LabelCountList.Text = CStr(ListViewMain.Items.Count) & " Records"
        ' The detail boxes are cleared on every path that reaches here, including a No answer.
        TextBoxFrom.Text = ""
        TextBoxTo.Text = ""
        TextBoxMsg.Text = ""

        If ListViewMain.Items.Count = 0 Then
            TextBoxFrom.Text = ""
            TextBoxTo.Text = ""
            TextBoxMsg.Text = ""
        End If
        Me.Cursor = Cursors.Arrow
        Exit Sub
lbl:
        ' Err.Description is prefixed with the handler's tag so that the log shows where the error
        ' came from; the sub ends here.
        StoreError("<ToolStripButtonDelete_Click/frmmain> " & Err.Description)
    End Sub
End Class
