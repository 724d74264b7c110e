' Handles clicks on UltraExplorerBar2 items, choosing what to do first by the clicked item's group
' caption and then by the item's position in that group. Settings items refresh units, report the
' default sender ID, or start or stop the DeliveryChecker process. History items open the outbox
' or sent-messages XML file, fill in three attributes on Message elements with XmlDocument, save
' the file, reload it with LINQ to XML and fill ListViewMain, setting form-level view flags as
' they go; other History items clear the list or open the history file browser. Contacts items
' open the phonebook or toggle a quick-contact tree that resizes the bar. All branches share one
' Try/Catch, and unless they leave early they end with a column resize and a cursor reset.
Imports System.IO
Imports Newtonsoft

Imports System.Security.Cryptography
Imports System.Xml
Imports System.Xml.Linq
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Office.Interop
Imports System.Web

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''ExplorerBar
    Public Sub UltraExplorerBar2_ItemClick(sender As Object, e As ItemEventArgs) Handles UltraExplorerBar2.ItemClick
        ' Every branch runs inside this one Try, so a failure from file I/O, XML parsing, a
        ' missing attribute or process inspection ends in the Catch at the bottom and nothing is
        ' retried. Branches that call Exit Sub skip the column auto-resize and cursor reset at the
        ' end of the handler.
        Try
' Holds the index of the next top-level tree node in the quick-list branch; as an Integer local it
' starts at 0 on every click, which matches the node indices after TreeView1.Nodes.Clear().
Dim counter As Integer
            ' Dispatch uses the group's caption text and then the item's index inside the group,
            ' so renaming a group or reordering its items changes which branch runs without any
            ' error.
            Select Case e.Item.Group.Text
                Case "Settings"
                    Select Case e.Item.Index
                        Case 0
                            ' Item 0 disables the send button, blanks the record-count label and
                            ' shows the wait cursor only for the duration of the getUnits call.
                            ToolStripSplitButtonSendSmS.Enabled = False
                            LabelCountList.Text = ""
                            Me.Cursor = Cursors.WaitCursor
                            ' The flag is set before getUnits is called, so getUnits sees it as
                            ' True.
                            boolUnitsRemaining = True
                            getUnits()
                            Me.Cursor = Cursors.Arrow
                            BoolOutboxDoubleClick = False

                        Case 1
                            ToolStripSplitButtonSendSmS.Enabled = False
                            LabelCountList.Text = ""
                            ' The account file is read before strDsenderID is checked; the message
                            ' shows that field as it stands after the call, and an empty string
                            ' selects the message for having no default.
                            CLSEVENT2.GetXMLAccount(strXMLAccountPath)

                            Dim strsend = strDsenderID
                            If strsend <> "" Then
                                MsgBox("Your Current Default SenderID is: " & strsend, MsgBoxStyle.Information, "Valsano Default SenderID")
                            Else
                                MsgBox("Your Currently doesnt have a Default SenderID ", MsgBoxStyle.Information, "Valsano Default SenderID")
                            End If
                            BoolOutboxDoubleClick = False
                        Case 2
                            ' The whole start/stop check is skipped when no file exists at
                            ' strDBparam; then only the button, label and flag resets below run.
                            If My.Computer.FileSystem.FileExists(strDBparam) Then
                                ' GetProcessesByName matches on the process name without the
                                ' ".exe" extension; under Mono the checker runs as mono-sgen and is
                                ' known by its loaded DeliveryChecker.exe module.
                                If Process.GetProcessesByName("DeliveryChecker").Concat(Process.GetProcessesByName("mono-sgen").Where(Function(p) p.Modules.Cast(Of ProcessModule)().Any(Function(m) m.ModuleName = "DeliveryChecker.exe"))).Count = 0 Then
                                    ' A failure to start the checker executable is caught here and
                                    ' only logged through StoreError, so no message box appears
                                    ' and the resets after this block still run.
                                    Try
                                        If MsgBox("Delivery Checker Stopped do you want run it ? ", MsgBoxStyle.YesNo, "Checking Status....") = MsgBoxResult.Yes Then
                                            Process.Start(strDeliveryReportChecker)
                                        Else
                                            ' Answering No leaves the handler before the
                                            ' send-button and label resets and before the column
                                            ' resize and cursor reset at the end.
                                            Exit Sub
                                        End If
                                    Catch ex As Exception
                                        StoreError("Delivery checker click " & ex.Message)
                                    End Try
                                Else
                                    If MsgBox("Delivery Checker is running do you want to stop it ? ", MsgBoxStyle.YesNo, "Checking Status....") = MsgBoxResult.Yes Then
                                        ' The sequence is built again rather than reused, and
                                        ' First() takes native DeliveryChecker processes ahead of
                                        ' mono-sgen ones, so one process is killed per click; if
                                        ' no match remains by this point, First() throws into the
                                        ' outer Catch.
                                        Process.GetProcessesByName("DeliveryChecker").Concat(Process.GetProcessesByName("mono-sgen").Where(Function(p) p.Modules.Cast(Of ProcessModule)().Any(Function(m) m.ModuleName = "DeliveryChecker.exe"))).First().Kill()
                                    Else
                                        Exit Sub
                                    End If
                                End If
                            End If
                            ToolStripSplitButtonSendSmS.Enabled = False
                            LabelCountList.Text = ""
                            BoolOutboxDoubleClick = False
                    End Select
                ' History items switch the form between inbox, outbox, sent and scheduled views
                ' through the booleanInbox, booleanOutbox and booleanSentMessages fields; items 0
                ' to 2 set all three so exactly one is True.
                Case "History"
                    Select Case e.Item.Index
                        Case 0
                            ToolStripSplitButtonSendSmS.Enabled = False
                            LabelCountList.Text = ""
                            ' Item 0 only sets flags; it neither clears nor fills ListViewMain, so
                            ' rows from the previous view remain.
                            booleanInbox = True
                            booleanOutbox = False
                            booleanSentMessages = False
                            BoolOutboxDoubleClick = False

                        Case 1
                            ' When the outbox file is missing, this item changes nothing but the
                            ' column resize at the end, and the list and flags keep their previous
                            ' state.
                            If My.Computer.FileSystem.FileExists(strXMLMessageOutboxPath) Then
                                Dim begtime1 As Long = Convert.ToInt64(DateTime.Now.ToString("yyyyMMddHHmmssfff"))
                                Dim xmlDoc_Out As New XmlDocument
                                ' The XmlDocument pass runs before the LINQ query because the
                                ' query reads CampaignID and MobileCount through .Value, which
                                ' throws on a missing attribute. DocumentElement("Messages") is
                                ' the first child element of that name under the root; if there is
                                ' none, the For Each throws.
                                xmlDoc_Out.Load(strXMLMessageOutboxPath)
                                ' Each child is cast to XmlElement, so a comment or processing
                                ' instruction directly under Messages raises an invalid cast.
                                ' Children that are not Message elements skip the Select and are
                                ' ignored.
                                For Each node As XmlElement In xmlDoc_Out.DocumentElement("Messages")
                                    Select Case node.LocalName
                                        Case "Message"
                                            ' The test is made only on the first Message element.
                                            ' If that element already has all three attributes,
                                            ' the loop ends and later Messages are not checked.
                                            If node.HasAttribute("CampaignID") And node.HasAttribute("MobileCount") And node.HasAttribute("MobileDelivery") Then
                                                Exit For
                                            Else
                                                Dim xmlNode As XmlNode

                                                ' When the first Message lacks any of the three,
                                                ' this loop walks every child of Messages and adds
                                                ' each missing attribute with an empty value. On the
                                                ' next pass of the outer loop, the following Message
                                                ' has all three and the loop exits.
                                                For Each xmlNode In node.ParentNode
                                                    ' Each missing attribute is created on the document
                                                    ' and inserted directly after ID. When all three are
                                                    ' missing they end up in the order ID,
                                                    ' MobileDelivery, MobileCount, CampaignID. If ID
                                                    ' itself is absent, InsertAfter with a Nothing
                                                    ' reference puts the new attribute first.
                                                    If xmlNode.Attributes("CampaignID") Is Nothing Then
                                                        Dim newatt_CampaignID As XmlAttribute = xmlDoc_Out.CreateAttribute("CampaignID")
                                                        xmlNode.Attributes.InsertAfter(newatt_CampaignID, xmlNode.Attributes("ID"))
                                                        xmlNode.Attributes("CampaignID").Value = ""
                                                    End If
                                                    If xmlNode.Attributes("MobileCount") Is Nothing Then
                                                        Dim newatt_MobileCount As XmlAttribute = xmlDoc_Out.CreateAttribute("MobileCount")
                                                        xmlNode.Attributes.InsertAfter(newatt_MobileCount, xmlNode.Attributes("ID"))
                                                        xmlNode.Attributes("MobileCount").Value = ""
                                                    End If
                                                    If xmlNode.Attributes("MobileDelivery") Is Nothing Then
                                                        Dim newatt_MobileDelivery As XmlAttribute = xmlDoc_Out.CreateAttribute("MobileDelivery")
                                                        xmlNode.Attributes.InsertAfter(newatt_MobileDelivery, xmlNode.Attributes("ID"))
                                                        xmlNode.Attributes("MobileDelivery").Value = ""
                                                    End If
                                                Next
                                            End If

                                    End Select


                                Next


                                ' The file is rewritten on every click of this item, even when the
                                ' first Message already had all three attributes.
                                xmlDoc_Out.Save(strXMLMessageOutboxPath)

                                ' boolClickSchedule goes False here. The scheduled item sets it
                                ' True at its start and clears it again in the same way when the
                                ' outbox file exists.
                                boolClickSchedule = False

                                Me.Cursor = Cursors.WaitCursor
                                ToolStripSplitButtonSendSmS.Enabled = False
                                LabelCountList.Text = ""
                                ' txtoutorsent carries "o" for outbox-based views and "s" for sent
                                ' messages. BoolOutboxDoubleClick ends up True only in the
                                ' outbox-based items (this one and the scheduled item), and every
                                ' other branch that sets it sets it False.
                                txtoutorsent.Text = "o"
                                booleanOutbox = True
                                BoolOutboxDoubleClick = True
                                booleanSentMessages = False
                                booleanInbox = False
                                ' Clearing the list before the fill keeps count equal to the index
                                ' of the row just added, because rows are addressed as
                                ' ListViewMain.Items(count).
                                ListViewMain.Items.Clear()

                                ' The file is read again with LINQ to XML after the save, so the
                                ' query sees the filled-in attributes.
                                ' Descendants.Elements("Message") yields Message elements whose
                                ' parent is any element of the document, not only Messages.
                                ' Fourteen attributes are read through .Value, so a Message
                                ' missing any of them makes ToList throw before a row is added,
                                ' leaving the list empty.
                                Dim xdoc_Out As XDocument = XDocument.Load(strXMLMessageOutboxPath)

                                '   '   '   'lista sto query
                                Dim messageIE = From xe In xdoc_Out.Descendants.Elements("Message") _
                                    Select _
                                ID = xe.Attribute("ID").Value, _
                                MessageID = xe.Attribute("MessageID").Value, _
                                Time = xe.Attribute("Time").Value, _
                                Mobile = xe.Attribute("Mobile").Value, _
                                Units = xe.Attribute("Units").Value, _
                                Notify = xe.Attribute("Notify").Value, _
                                SenderID = xe.Attribute("SenderID").Value, _
                                SmsType = xe.Attribute("SmsType").Value, _
                                Message = xe.Attribute("Message").Value, _
                                ScheduleDate = xe.Attribute("ScheduleDate").Value, _
                                Unicodee = xe.Attribute("UniCodee").Value, _
                                Personalize = xe.Attribute("Personalize").Value, _
                                CampaignID = xe.Attribute("CampaignID").Value, _
                                MobileCount = xe.Attribute("MobileCount").Value, _
                                DeliveryStatus = xe.Attribute("MobileDelivery")

                                ' Each Message becomes one ListViewItem with 15 columns in a fixed
                                ' order: ID, MessageID, Time, Mobile, Units, Notify, SenderID,
                                ' SmsType, Message, ScheduleDate, UniCodee, Personalize,
                                ' CampaignID, MobileCount, MobileDelivery. The ListView's column
                                ' headers line up only with this order. Every field except
                                ' SenderID is trimmed, so spaces around a sender ID are kept.
                                Dim count As Integer = 0
                                For Each messageXE In messageIE.ToList
                                    ListViewMain.Items.Add(Trim(messageXE.ID))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.MessageID))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Time))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Mobile))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Units))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Notify))
                                    ListViewMain.Items(count).SubItems.Add(messageXE.SenderID)
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.SmsType))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Message))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.ScheduleDate))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Unicodee))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Personalize))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.CampaignID))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.MobileCount))
                                    ' DeliveryStatus holds the XAttribute itself rather than its
                                    ' Value; it becomes text only through the conversion to String
                                    ' for Trim's parameter.
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.DeliveryStatus))
                                    count += 1
                                Next
                                ' The label uses the ListView's own row count. For example, an
                                ' outbox with 3 Message elements shows "3 Records".
                                LabelCountList.Text = CStr(ListViewMain.Items.Count) & " Records"
                                TextBoxFrom.Text = ""
                                TextBoxTo.Text = ""
                                TextBoxMsg.Text = ""
                                Me.Cursor = Cursors.Arrow
                            End If

                        Case 2
                            ' Sent messages go through the same steps as the outbox item (fill in
                            ' attributes, save, reload, fill the list), but use strXMLMessagePath,
                            ' set txtoutorsent to "s" and set BoolOutboxDoubleClick to False.
                            If My.Computer.FileSystem.FileExists(strXMLMessagePath) Then
                                Dim begtime1 As Long = Convert.ToInt64(DateTime.Now.ToString("yyyyMMddHHmmssfff"))
                                Dim xmlDoc_Out As New XmlDocument
                                xmlDoc_Out.Load(strXMLMessagePath)
                                For Each node As XmlElement In xmlDoc_Out.DocumentElement("Messages")
                                    Select Case node.LocalName
                                        Case "Message"
                                            If node.HasAttribute("CampaignID") And node.HasAttribute("MobileCount") And node.HasAttribute("MobileDelivery") Then
                                                Exit For
                                            Else
                                                Dim xmlNode As XmlNode

                                                ' As in the outbox item, every child of Messages
                                                ' gets each of the three attributes it lacks,
                                                ' inserted after ID with an empty value.
                                                For Each xmlNode In node.ParentNode
                                                    If xmlNode.Attributes("CampaignID") Is Nothing Then
                                                        Dim newatt_CampaignID As XmlAttribute = xmlDoc_Out.CreateAttribute("CampaignID")
                                                        xmlNode.Attributes.InsertAfter(newatt_CampaignID, xmlNode.Attributes("ID"))
                                                        xmlNode.Attributes("CampaignID").Value = ""
                                                    End If
                                                    If xmlNode.Attributes("MobileCount") Is Nothing Then
                                                        Dim newatt_MobileCount As XmlAttribute = xmlDoc_Out.CreateAttribute("MobileCount")
                                                        xmlNode.Attributes.InsertAfter(newatt_MobileCount, xmlNode.Attributes("ID"))
                                                        xmlNode.Attributes("MobileCount").Value = ""
                                                    End If
                                                    If xmlNode.Attributes("MobileDelivery") Is Nothing Then
                                                        Dim newatt_MobileDelivery As XmlAttribute = xmlDoc_Out.CreateAttribute("MobileDelivery")
                                                        xmlNode.Attributes.InsertAfter(newatt_MobileDelivery, xmlNode.Attributes("ID"))
                                                        xmlNode.Attributes("MobileDelivery").Value = ""
                                                    End If

                                                Next
                                            End If
                                    End Select


                                Next

                                ' The save has to come before the XDocument load below; otherwise
                                ' the load reads the file without the filled-in attributes and
                                ' .Value throws.
                                xmlDoc_Out.Save(strXMLMessagePath)
                                boolClickSchedule = False
                                Me.Cursor = Cursors.WaitCursor
                                ToolStripSplitButtonSendSmS.Enabled = False
                                LabelCountList.Text = ""
                                txtoutorsent.Text = "s"
                                booleanSentMessages = True
                                booleanOutbox = False
                                BoolOutboxDoubleClick = False
                                booleanInbox = False
                                ListViewMain.Items.Clear()

                                ' This query has the same shape as the outbox list. A Message
                                ' missing any attribute other than MobileDelivery makes ToList
                                ' throw before any row is added.
                                Dim xdoc_Out As XDocument = XDocument.Load(strXMLMessagePath)

                                '   '   '   'lista sto query
                                Dim messageIE = From xe In xdoc_Out.Descendants.Elements("Message") _
                                    Select _
                                ID = xe.Attribute("ID").Value, _
                                MessageID = xe.Attribute("MessageID").Value, _
                                Time = xe.Attribute("Time").Value, _
                                Mobile = xe.Attribute("Mobile").Value, _
                                Units = xe.Attribute("Units").Value, _
                                Notify = xe.Attribute("Notify").Value, _
                                SenderID = xe.Attribute("SenderID").Value, _
                                SmsType = xe.Attribute("SmsType").Value, _
                                Message = xe.Attribute("Message").Value, _
                                ScheduleDate = xe.Attribute("ScheduleDate").Value, _
                                Unicodee = xe.Attribute("UniCodee").Value, _
                                Personalize = xe.Attribute("Personalize").Value, _
                                CampaignID = xe.Attribute("CampaignID").Value, _
                                MobileCount = xe.Attribute("MobileCount").Value, _
                                DeliveryStatus = xe.Attribute("MobileDelivery")

                                ' The fill matches the outbox loop, except that Personalize is
                                ' added untrimmed here, as SenderID is.
                                Dim count As Integer = 0
                                For Each messageXE In messageIE.ToList
                                    ListViewMain.Items.Add(Trim(messageXE.ID))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.MessageID))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Time))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Mobile))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Units))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Notify))
                                    ListViewMain.Items(count).SubItems.Add(messageXE.SenderID)
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.SmsType))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Message))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.ScheduleDate))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Unicodee))
                                    ListViewMain.Items(count).SubItems.Add(messageXE.Personalize)
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.CampaignID))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.MobileCount))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.DeliveryStatus))
                                    count += 1
                                Next
                                LabelCountList.Text = CStr(ListViewMain.Items.Count) & " Records"
                                TextBoxFrom.Text = ""
                                TextBoxTo.Text = ""
                                TextBoxMsg.Text = ""
                                Me.Cursor = Cursors.Arrow
                            End If

                        ' Scheduled messages come from the outbox file, filtered on ScheduleDate.
                        ' boolGetSchedule and boolClickSchedule are set True before the file
                        ' check. If the file exists, boolClickSchedule returns to False and the
                        ' view flags are set as for the outbox item. If it is missing, both stay
                        ' True, the list is empty and the view flags are unchanged.
                        Case 3
                            BoolOutboxDoubleClick = False
                            ToolStripSplitButtonSendSmS.Enabled = False
                            Me.Cursor = Cursors.WaitCursor
                            boolGetSchedule = True
                            boolClickSchedule = True
                            ListViewMain.Items.Clear()
                            Me.Cursor = Cursors.WaitCursor
                            ' boolskip is reset to False on every click of this item, whether or
                            ' not the outbox file exists.
                            boolskip = False


                            If My.Computer.FileSystem.FileExists(strXMLMessageOutboxPath) Then
                                Dim begtime1 As Long = Convert.ToInt64(DateTime.Now.ToString("yyyyMMddHHmmssfff"))
                                Dim xmlDoc_Out As New XmlDocument
                                xmlDoc_Out.Load(strXMLMessageOutboxPath)
                                For Each node As XmlElement In xmlDoc_Out.DocumentElement("Messages")
                                    Select Case node.LocalName
                                        Case "Message"
                                            If node.HasAttribute("CampaignID") And node.HasAttribute("MobileCount") And node.HasAttribute("MobileDelivery") Then
                                                Exit For
                                            Else
                                                Dim xmlNode As XmlNode

                                                For Each xmlNode In node.ParentNode
                                                    If xmlNode.Attributes("CampaignID") Is Nothing Then
                                                        Dim newatt_CampaignID As XmlAttribute = xmlDoc_Out.CreateAttribute("CampaignID")
                                                        xmlNode.Attributes.InsertAfter(newatt_CampaignID, xmlNode.Attributes("ID"))
                                                        xmlNode.Attributes("CampaignID").Value = ""
                                                    End If
                                                    If xmlNode.Attributes("MobileCount") Is Nothing Then
                                                        Dim newatt_MobileCount As XmlAttribute = xmlDoc_Out.CreateAttribute("MobileCount")
                                                        xmlNode.Attributes.InsertAfter(newatt_MobileCount, xmlNode.Attributes("ID"))
                                                        xmlNode.Attributes("MobileCount").Value = ""
                                                    End If
                                                    If xmlNode.Attributes("MobileDelivery") Is Nothing Then
                                                        Dim newatt_MobileDelivery As XmlAttribute = xmlDoc_Out.CreateAttribute("MobileDelivery")
                                                        xmlNode.Attributes.InsertAfter(newatt_MobileDelivery, xmlNode.Attributes("ID"))
                                                        xmlNode.Attributes("MobileDelivery").Value = ""
                                                    End If
                                                Next
                                            End If

                                    End Select


                                Next
                                ' As in the outbox item, the save must come before the XDocument
                                ' load so the filter and the projection see the filled-in
                                ' attributes.
                                xmlDoc_Out.Save(strXMLMessageOutboxPath)

                                boolClickSchedule = False
                                Me.Cursor = Cursors.WaitCursor
                                ToolStripSplitButtonSendSmS.Enabled = False
                                LabelCountList.Text = ""
                                txtoutorsent.Text = "o"
                                booleanOutbox = True
                                BoolOutboxDoubleClick = True
                                booleanSentMessages = False
                                booleanInbox = False
                                ListViewMain.Items.Clear()

                                ' The Where clause compares ScheduleDate with the literal "none",
                                ' so only messages with some other value are listed. For example,
                                ' three messages with ScheduleDate "none", "none" and a date give
                                ' one row, and the label reads "1 Records". A Message without
                                ' ScheduleDate throws during filtering.
                                Dim xdoc_Out As XDocument = XDocument.Load(strXMLMessageOutboxPath)

                                '   '   '   'lista sto query
                                Dim messageIE = From xe In xdoc_Out.Descendants.Elements("Message") _
                            Where _
                        xe.Attribute("ScheduleDate").Value.ToString() <> "none" _
                            Select _
                        ID = xe.Attribute("ID").Value, _
                        MessageID = xe.Attribute("MessageID").Value, _
                        Time = xe.Attribute("Time").Value, _
                        Mobile = xe.Attribute("Mobile").Value, _
                        Units = xe.Attribute("Units").Value, _
                        Notify = xe.Attribute("Notify").Value, _
                        SenderID = xe.Attribute("SenderID").Value, _
                        SmsType = xe.Attribute("SmsType").Value, _
                        Message = xe.Attribute("Message").Value, _
                        ScheduleDate = xe.Attribute("ScheduleDate").Value, _
                        Unicodee = xe.Attribute("UniCodee").Value, _
                        Personalize = xe.Attribute("Personalize").Value, _
                        CampaignID = xe.Attribute("CampaignID").Value, _
                        MobileCount = xe.Attribute("MobileCount").Value, _
                        DeliveryStatus = xe.Attribute("MobileDelivery")

                                Dim count As Integer = 0
                                For Each messageXE In messageIE.ToList
                                    ListViewMain.Items.Add(Trim(messageXE.ID))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.MessageID))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Time))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Mobile))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Units))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Notify))
                                    ListViewMain.Items(count).SubItems.Add(messageXE.SenderID)
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.SmsType))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Message))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.ScheduleDate))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Unicodee))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.Personalize))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.CampaignID))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.MobileCount))
                                    ListViewMain.Items(count).SubItems.Add(Trim(messageXE.DeliveryStatus))
                                    count += 1
                                Next
                                LabelCountList.Text = CStr(ListViewMain.Items.Count) & " Records"
                                TextBoxFrom.Text = ""
                                TextBoxTo.Text = ""
                                TextBoxMsg.Text = ""
                                Me.Cursor = Cursors.Arrow
                            End If
                            Me.Cursor = Cursors.Arrow
                        Case 4
                            ToolStripSplitButtonSendSmS.Enabled = False
                            ' Item 4 only empties the list and the count label and clears the
                            ' outbox double-click flag; the view flags keep their values.
                            ListViewMain.Items.Clear()
                            LabelCountList.Text = ""
                            BoolOutboxDoubleClick = False
                        Case 5
                            ' The history form is shown and brought forward before its list is
                            ' cleared. The list is then refilled with bare file names from the
                            ' Files folder under the startup directory, keeping only names that
                            ' begin with "SmsHistory". StartsWith here is case-sensitive. A
                            ' missing Files folder makes GetFiles throw into the outer Catch.
                            FrmHistoryFiles.Show()
                            FrmHistoryFiles.BringToFront()
                            FrmHistoryFiles.LstviewHistory.Items.Clear()
                            For Each fil In Directory.GetFiles(Application.StartupPath.ToString & "\Files")
                                Dim result As String = Path.GetFileName(fil)
                                If result.StartsWith("SmsHistory") Then
                                    FrmHistoryFiles.LstviewHistory.Items.Add(Path.GetFileName(fil))
                                End If
                            Next

                    End Select

                ' The Mobile group does the same thing for every item: it only disables the send
                ' button.
                Case "Mobile"
                    ToolStripSplitButtonSendSmS.Enabled = False
                Case "Contacts"
                    Select Case e.Item.Index
                        Case 0
                            ToolStripSplitButtonSendSmS.Enabled = False
                            ' Item 0 shows the phonebook form. If the quick-list tree is open, it
                            ' closes the tree and restores the bar to 190×539 with its first two
                            ' groups expanded, the same layout that closing the tree through item
                            ' 1 restores.
                            FrmPhonebook.Show()
                            If TreeView1.Visible Then
                                UltraExplorerBar2.Size = New System.Drawing.Size(190, 539)
                                UltraExplorerBar2.Groups(0).Expanded = True
                                UltraExplorerBar2.Groups(1).Expanded = True
                                TreeView1.Visible = False
                            End If
                            BoolOutboxDoubleClick = False
                        Case 1
                            ToolStripSplitButtonSendSmS.Enabled = False
                            ' Item 1 toggles TreeView1. A hidden tree becomes visible; a visible
                            ' tree is hidden and the bar is restored to 190×539 with groups 0 and
                            ' 1 expanded.
                            If TreeView1.Visible <> True Then
                                TreeView1.Visible = True
                            Else
                                UltraExplorerBar2.Size = New System.Drawing.Size(190, 539)
                                UltraExplorerBar2.Groups(0).Expanded = True
                                UltraExplorerBar2.Groups(1).Expanded = True
                                TreeView1.Visible = False
                            End If
                            ' If the toggle just hid the tree, Exit Select leaves the Contacts
                            ' Select, so the tree is rebuilt only when it is being opened; control
                            ' then goes on to the column resize at the end.
                            If TreeView1.Visible <> True Then

                                Exit Select
                            End If
                            ' The tree is rebuilt from the strQuickExclude file each time it
                            ' opens. Each Contact element under QuickList becomes a top-level node
                            ' "FN LN" with one child holding Mobile. GetAttribute returns an empty
                            ' string for a missing attribute, so a contact without FN shows as "
                            ' LN". Other elements are skipped and do not advance counter.
                            TreeView1.Nodes.Clear()
                            Dim xmlDoc As New Xml.XmlDocument
                            xmlDoc.Load(strQuickExclude)
                            Dim xmlel As XmlElement
                            For Each xmlel In xmlDoc.DocumentElement("QuickList")
                                If xmlel.LocalName.Equals("Contact") Then
                                    TreeView1.Nodes.Add(xmlel.GetAttribute("FN").ToString + " " + xmlel.GetAttribute("LN").ToString)
                                    ' counter addresses the node just added. With two contacts,
                                    ' the first is node 0 with its mobile number as child, counter
                                    ' becomes 1, and the second is node 1. Expand() shows each
                                    ' number without a click.
                                    TreeView1.Nodes(counter).Nodes.Add(xmlel.GetAttribute("Mobile").ToString)
                                    TreeView1.Nodes(counter).Expand()
                                    counter = counter + 1
                                End If
                            Next

                            ' While the tree is open, the first two groups are collapsed and the
                            ' bar's height drops from 539 to 210; the 539 height set when the tree
                            ' closes undoes this.
                            UltraExplorerBar2.Groups(0).Expanded = False
                            UltraExplorerBar2.Groups(1).Expanded = False
                            UltraExplorerBar2.Size = New System.Drawing.Size(190, 210)


                            BoolOutboxDoubleClick = False
                    End Select
            End Select

                    ' Every branch that does not Exit Sub reaches this point, including branches
                    ' that never touched ListViewMain. HeaderSize sizes columns to their header
                    ' text rather than to the longest cell.
                    ListViewMain.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
                    Me.Cursor = Cursors.Arrow
        Catch ex As Exception


            ' This is the handler's only error path. The error text is shown, written through
            ' StoreError with a tag prefix, and the cursor is restored; the list and flags keep
            ' whatever state they had reached when the error occurred.
            MessageBox.Show(Err.Description)
            StoreError("<UltraExplorerBar1_ItemClick/frmmain> " & Err.Description)
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

End Class
