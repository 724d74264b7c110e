' Adds the message composed on this form to the XML outbox file, then shows the refreshed outbox
' in the main window. The click handler first picks the SMS type and the per-recipient unit cost
' from the message options. It then writes Message elements under the root's last child in one of
' three ways: fixed batches of 10000 numbers, batches of the size picked in
' ComboBoxNbMobilesPerMessage, or one element for the whole list. When booleditoutbox is set, the
' first batch goes through CLSEVENT.Editxmloutbox instead of being appended. After that the
' Counter element is updated, the document is saved, ListViewMain on FrmMain is refilled from the
' saved file and the form closes; Multi and Recurrent schedules are handed to their own fill
' routines before any of this.
Imports System.Xml
Partial Public Class FrmSend
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripButtonOutbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOutbox.Click
        ' Any run-time error jumps to err_modif at the end, including a missing or malformed
        ' outbox file. No statement after the failing one runs, so the file may not be saved.
        On Error GoTo err_modif
        Dim intCount As Integer
        Dim unit As String
        Dim notify As String
        Dim senderID As String

        Dim cpt As Integer
        Dim objXML As New XmlDocument
        Dim intCountMobile As Integer

        Dim SeparatedBy As String
        Dim strNewData As String
        Dim strNewMessage As String
        Dim strNewScheduleDate As String
        Dim strNewUnicode As String
        Dim strNewMobileCount As String
        Dim strNewMessageID As String
        Dim strNewCampagnID As String
        Dim strNewID As String
        Dim nbMobiles_per_message As Integer

        ' smstype is a field kept outside this handler. Flash messages take a flash type whatever
        ' their length; otherwise Latin text over 160 characters becomes Long and Arabic text over
        ' 70 becomes LongArabic. If neither script button is checked, none of these conditions
        ' hold and smstype keeps its previous value.
        If CheckBoxFlash.Checked = True And RadioButtonLatin.Checked = True Then
            smstype = "NormalFlash"
        End If
        If CheckBoxFlash.Checked = True And RadioButtonArabic.Checked = True Then
            smstype = "ArabicFlash"
        End If
        If CheckBoxFlash.Checked = False And RadioButtonLatin.Checked = True And Len(TextBoxMsg.Text) <= 160 Then
            smstype = "Normal"
        End If
        If CheckBoxFlash.Checked = False And RadioButtonLatin.Checked = True And Len(TextBoxMsg.Text) > 160 Then
            smstype = "Long"
        End If
        If CheckBoxFlash.Checked = False And RadioButtonArabic.Checked = True And Len(TextBoxMsg.Text) <= 70 Then
            smstype = "Arabic"
        End If
        If CheckBoxFlash.Checked = False And RadioButtonArabic.Checked = True And Len(TextBoxMsg.Text) > 70 Then
            smstype = "LongArabic"
        End If

        'LOAD MESSAGES SCHEDULED
        If OptionSendLater.Checked = True Then
            If ComboBoxChoseSchedType.Text <> "Single" Then
                If ComboBoxChoseSchedType.Text = "Multi" Then
                    boolOutboxMulti = True
                    Fill_Message_sched_Multi(strXMLMessageOutboxPath)
                    MsgBox("Message(s) sucessfully added to outbox!", MsgBoxStyle.Information, "Sending to outbox...")

                    Exit Sub
                ElseIf ComboBoxChoseSchedType.Text = "Recurrent" Then
                    boolOutboxRecurrent = True
                    Fill_Message_sched_Recurrent(strXMLMessageOutboxPath)
                    MsgBox("Message(s) sucessfully added to outbox!", MsgBoxStyle.Information, "Sending to outbox...")

                    Exit Sub
                End If
            End If
        End If
        strNewMessageID = Nothing
        strNewData = Nothing
        Me.Cursor = Cursors.WaitCursor
        If TextBoxMsg.Text = "" Or TextBoxMsg.Text = Nothing Then
            MsgBox("Please write a message first!")
            Me.Cursor = Cursors.Arrow

            Exit Sub
        End If
        Dim customer_group As XmlElement
        Dim Newmessage As XmlElement
        Dim xmlData As XmlNode

        Dim nbMobiles As Integer
        Dim idcount As Integer
        Dim strTime As String

        ' Load runs before the FileExists test, so a missing outbox file fails here and goes to
        ' err_modif rather than skipping the block below.
        objXML.Load(strXMLMessageOutboxPath)
        If My.Computer.FileSystem.FileExists(strXMLMessageOutboxPath) Then
            ' Without per-message splitting, lists above 10000 numbers are cut into batches of
            ' 10000, and each batch becomes its own Message element. For 25000 numbers, cpt takes
            ' 0, 10000 and 20000, giving batches of 10000, 10000 and 5000.
            If CheckBoxSplitMessagePerMobiles.Checked = False And ListViewSendToMobiles.Items.Count > 10000 Then
                For cpt = 0 To ListViewSendToMobiles.Items.Count - 1 Step 10000
                    strNewData = ""
                    'scan of messages in XML and set new ID
                    customer_group = objXML.DocumentElement.LastChild
                    If customer_group.LocalName = "Messages" Then
                        If customer_group.HasChildNodes = False Then
                            strNewMessageID = 1
                        Else
                            idcount = customer_group.LastChild.Attributes("ID").Value
                            strNewMessageID = idcount + 1
                        End If
                    End If
                    '1. SELECTION OF MOBILES
                    For k As Integer = 0 To 9999 Step 1
                        ' intCount is the running list index across all batches: it starts at 0
                        ' and is never reset. k only caps the batch at 10000 entries, and the loop
                        ' leaves early once intCount passes the last item.
                        strNewData = strNewData & "," & ListViewSendToMobiles.Items.Item(intCount).Text
                        intCount = intCount + 1
                        If intCount > ListViewSendToMobiles.Items.Count - 1 Then
                            Exit For
                        End If

                    Next
                    If ListViewSendToMobiles.Items.Count = 1 Then
                        strNewData = ListViewSendToMobiles.Items(0).Text
                    End If
                    ' Commas are swapped for spaces, the result is trimmed and spaces are swapped
                    ' back, which strips the leading comma the loop adds. ",A,B" becomes " A B",
                    ' then "A B", then "A,B". Any space inside a list item also ends up as a
                    ' comma.
                    strNewData = Replace(strNewData, ",", " ")
                    strNewData = Trim(strNewData)
                    strNewData = Replace(strNewData, " ", ",")
                    ' An empty result means no usable numbers were found, and the handler returns
                    ' without writing anything to the file.
                    If strNewData = "" Then
                        MsgBox("Please select mobile numbers to add to Outbox", MsgBoxStyle.Information, "Adding to Outbox...")

                        Exit Sub
                    End If
                    '2. GET NOTIFY
                    notify = "0"

                    '3. SENDER ID
                    senderID = ComboBoxSenderID.Text

                    '6. GET UNITS BASED ON THE MESSAGE
                    nbMobiles = CountWordInString(strNewData, ",")

                    unit = Nothing
                    ' strNewMobileCount, unit and the MobileCount attribute all take
                    ' CountWordInString's result plus one as the recipient count.
                    strNewMobileCount = nbMobiles + 1
                    ' unit is a string holding the total cost. Normal, Arabic and their flash
                    ' forms cost one unit per recipient. The long types cost one unit per started
                    ' part of 153 Latin or 67 Arabic characters, times the recipients.
                    ' strNewMessage keeps the text as typed, while strNewUnicode gets the text
                    ' itself or the CLSEVENT helper's result for the type.
                    If smstype = "Normal" Or smstype = "NormalFlash" Then
                        unit = 1 * (nbMobiles + 1)
                        strNewMessage = TextBoxMsg.Text
                        strNewUnicode = TextBoxMsg.Text
                    Else
                        If smstype = "Arabic" Or smstype = "ArabicFlash" Then
                            unit = 1 * (nbMobiles + 1)
                            strNewMessage = TextBoxMsg.Text
                            strNewUnicode = CLSEVENT.GetUnicode(TextBoxMsg.Text)
                        Else
                            If smstype = "Long" Then
                                ' Example: 320 characters give 320 / 153 = 2.09, rounded up to 3
                                ' parts. Math.Ceiling's Double is stored as the string "3" and
                                ' CInt turns it back, so 4 recipients cost 12 units.
                                unit = Math.Ceiling(TextBoxMsg.Text.Length / 153)
                                unit = CInt(unit) * (nbMobiles + 1)

                                strNewUnicode = CLSEVENT.GetLongMessage(TextBoxMsg.Text)
                                strNewMessage = TextBoxMsg.Text
                            Else
                                If smstype = "LongArabic" Then
                                    ' Same scheme with 67-character parts: 150 Arabic characters
                                    ' give 150 / 67 = 2.24, so 3 parts per recipient.
                                    unit = Math.Ceiling(TextBoxMsg.Text.Length / 67)
                                    unit = CInt(unit) * (nbMobiles + 1)
                                    strNewUnicode = CLSEVENT.GetLongArabic(TextBoxMsg.Text)
                                    strNewMessage = TextBoxMsg.Text
                                End If
                            End If
                        End If
                    End If

                    ' An empty campaign label leaves CampaignID as an empty string.
                    If labidcamp.Text <> Nothing Then
                        strNewCampagnID = labidcamp.Text
                    Else
                        strNewCampagnID = ""
                    End If
                    ' The schedule is the picker's date as yyyy-MM-dd, followed by the hour and
                    ' minute combo texts joined by a colon. Sending now replaces it with "none".
                    strNewScheduleDate = DTPicker.Value.ToString("yyyy-MM-dd") & " " & ComboHours.Text & ":" & ComboMinutes.Text

                    If OptionSendNow.Checked = True Then
                        strNewScheduleDate = "none"
                        ' MessageID is the current time to the millisecond. It is taken again just
                        ' before the element is built, followed there by the batch's first index.
                        strNewID = (DateTime.Now.ToString("yyyyMMddHHmmssfff"))
                        SeparatedBy = strNewMessageID & globalSeparator & Today & globalSeparator & strNewData & globalSeparator _
                        & unit & globalSeparator & notify & globalSeparator & senderID _
                        & globalSeparator & smstype & globalSeparator & strNewMessage _
                        & globalSeparator & strNewScheduleDate & globalSeparator & strNewUnicode & globalSeparator & strNewID _
                        & globalSeparator & ""
                    End If

                    ' Normally a new Message element is built from the values above. Its MessageID
                    ' is the current time to the millisecond with cpt appended, so batches written
                    ' in the same millisecond still differ through suffixes such as 0, 10000 and
                    ' 20000.
                    If booleditoutbox = False Then
                        strNewID = (DateTime.Now.ToString("yyyyMMddHHmmssfff")) & cpt

                        'IF "NEW MESSAGE DATA" PROCEED WHITH CORRESPONDING SCHEMA
                        Newmessage = objXML.CreateElement("Message")


                        'set attribut of message and adding it to the XML
                        Newmessage.SetAttribute("ID", strNewMessageID)
                        Newmessage.SetAttribute("MessageID", strNewID)

                        ' Time records when the entry was added, as the short date plus the long
                        ' time of day.
                        strTime = FormatDateTime(Now.Date, DateFormat.ShortDate) & " " & FormatDateTime(TimeOfDay, DateFormat.LongTime)
                        Newmessage.SetAttribute("Time", strTime)

                        Newmessage.SetAttribute("Mobile", strNewData)
                        Newmessage.SetAttribute("Units", unit)
                        Newmessage.SetAttribute("Notify", notify)
                        Newmessage.SetAttribute("SenderID", senderID)
                        Newmessage.SetAttribute("SmsType", smstype)
                        Newmessage.SetAttribute("Message", strNewMessage)
                        Newmessage.SetAttribute("ScheduleDate", strNewScheduleDate)
                        Newmessage.SetAttribute("UniCodee", strNewUnicode)
                        Newmessage.SetAttribute("Personalize", "")
                        Newmessage.SetAttribute("CampaignID", strNewCampagnID)
                        ' MobileCount holds the recipient count; MobileDelivery starts as "-" and
                        ' Personalize is always empty here.
                        Newmessage.SetAttribute("MobileCount", nbMobiles + 1)
                        Newmessage.SetAttribute("MobileDelivery", "-")
                        ' The element goes under the root's last child whatever its name, the same
                        ' node the ID was read from.
                        objXML.DocumentElement.LastChild.AppendChild(Newmessage)
                        intCountMobile = intCountMobile + 1

                    Else
                        ' In edit mode, the entry identified by idcount, the ID last read from the
                        ' file, is rewritten through CLSEVENT.Editxmloutbox with these values
                        ' instead of adding a new element.
                        strNewID = (DateTime.Now.ToString("yyyyMMddHHmmssfff")) & cpt

                        CLSEVENT.Editxmloutbox(idcount, FormatDateTime(Now.Date, DateFormat.ShortDate) & " " & FormatDateTime(TimeOfDay, DateFormat.LongTime), strNewData, unit, notify, senderID, smstype, strNewMessage, strNewScheduleDate, strNewUnicode, strNewID, "", strNewCampagnID, strNewMobileCount)
                        ' The flag is cleared at once, so only the first batch edits and every
                        ' later batch in this loop appends. objXML is then reloaded, so the next
                        ' batch reads its ID from the file as it now stands on disk.
                        booleditoutbox = False
                        objXML.Load(strXMLMessageOutboxPath)

                    End If

                Next
                ' One confirmation is shown after all batches; the save and the list refresh come
                ' after the branches.
                MsgBox("Message(s) sucessfully added to outbox!", MsgBoxStyle.Information, "Sending to outbox...")

            ElseIf CheckBoxSplitMessagePerMobiles.Checked = True Then


                ' The batch size is the selected combo item converted to Integer; with no item
                ' selected, ToString fails and the handler goes to err_modif. For 25 numbers at 10
                ' per message, cpt takes 0, 10 and 20, giving elements of 10, 10 and 5 numbers.
                nbMobiles_per_message = ComboBoxNbMobilesPerMessage.SelectedItem.ToString()
                For cpt = 0 To ListViewSendToMobiles.Items.Count - 1 Step nbMobiles_per_message

                    strNewData = ""


                    'SCAN MESSAGES IN XML AND SET NEW ID
                    customer_group = objXML.DocumentElement.LastChild
                    If customer_group.LocalName = "Messages" Then
                        If customer_group.HasChildNodes = False Then
                            strNewMessageID = 1
                        Else
                            idcount = customer_group.LastChild.Attributes("ID").Value
                            strNewMessageID = idcount + 1
                        End If
                    End If

                    '1. SELECTION OF MOBILES

                    For k As Integer = 0 To nbMobiles_per_message - 1 Step 1
                        ' k caps the batch at the chosen size, while intCount walks the whole list
                        ' across passes.
                        strNewData = strNewData & "," & ListViewSendToMobiles.Items.Item(intCount).Text
                        intCount = intCount + 1
                        If intCount > ListViewSendToMobiles.Items.Count - 1 Then
                            Exit For
                        End If
                    Next
                    If ListViewSendToMobiles.Items.Count = 1 Then
                        strNewData = ListViewSendToMobiles.Items(0).Text
                    End If

                    ' Same normalization as above: the leading comma goes and the items end up
                    ' joined by commas.
                    strNewData = Replace(strNewData, ",", " ")
                    strNewData = Trim(strNewData)
                    strNewData = Replace(strNewData, " ", ",")
                    If strNewData = "" Then

                        MsgBox("Please select mobile numbers to add to Outbox", MsgBoxStyle.Information, "Adding to Outbox...")
                        Exit Sub
                    End If
                    '2. GET NOTIFY
                    notify = "0"

                    '3. SENDER ID PROCESSUS

                    senderID = ComboBoxSenderID.Text

                    '6. GET UNITS BASED ON THE MESSAGE
                    nbMobiles = CountWordInString(strNewData, ",")
                    strNewMobileCount = nbMobiles + 1
                    unit = Nothing
                    ' Units are worked out as in the 10000-number batches, but only for this
                    ' batch's recipients.
                    If smstype = "Normal" Or smstype = "NormalFlash" Then
                        unit = 1 * (nbMobiles + 1)
                        strNewMessage = TextBoxMsg.Text
                        strNewUnicode = TextBoxMsg.Text
                    Else
                        If smstype = "Arabic" Or smstype = "ArabicFlash" Then
                            unit = 1 * (nbMobiles + 1)
                            strNewMessage = TextBoxMsg.Text
                            strNewUnicode = CLSEVENT.GetUnicode(TextBoxMsg.Text)
                        Else
                            If smstype = "Long" Then
                                unit = Math.Ceiling(TextBoxMsg.Text.Length / 153)
                                unit = CInt(unit) * (nbMobiles + 1)
                                strNewUnicode = CLSEVENT.GetLongMessage(TextBoxMsg.Text)
                                strNewMessage = TextBoxMsg.Text

                            Else
                                If smstype = "LongArabic" Then
                                    unit = Math.Ceiling(TextBoxMsg.Text.Length / 67)
                                    unit = CInt(unit) * (nbMobiles + 1)
                                    strNewUnicode = CLSEVENT.GetLongArabic(TextBoxMsg.Text)
                                    strNewMessage = TextBoxMsg.Text

                                End If
                            End If
                        End If
                    End If


                    'PROCESS OF SCHEDULE_DATE 
                    strNewScheduleDate = DTPicker.Value.ToString("yyyy-MM-dd") & " " & ComboHours.Text & ":" & ComboMinutes.Text
                    If OptionSendNow.Checked = True Then
                        strNewScheduleDate = "none"
                        strNewID = (DateTime.Now.ToString("yyyyMMddHHmmssfff"))
                        SeparatedBy = strNewMessageID & globalSeparator & Today & globalSeparator & strNewData & globalSeparator _
                        & unit & globalSeparator & notify & globalSeparator & senderID _
                        & globalSeparator & smstype & globalSeparator & strNewMessage _
                        & globalSeparator & strNewScheduleDate & globalSeparator & strNewUnicode & globalSeparator & strNewID _
                        & globalSeparator & ""
                    End If
                    'CAMPAGN ID OF THE MESSAGE
                    If labidcamp.Text <> Nothing Then
                        strNewCampagnID = labidcamp.Text
                    Else
                        strNewCampagnID = ""
                    End If
                    If booleditoutbox = False Then
                        ' Each batch's MessageID ends with its starting index cpt, which keeps
                        ' batches made in the same millisecond apart.
                        strNewID = (DateTime.Now.ToString("yyyyMMddHHmmssfff")) & cpt

                        'IF "NEW MESSAGE DATA" PROCEED WHITH CORRESPONDING SCHEMA
                        Newmessage = objXML.CreateElement("Message")

                        'set attribut of message and adding it to the XML
                        Newmessage.SetAttribute("ID", strNewMessageID)
                        Newmessage.SetAttribute("MessageID", strNewID)

                        strTime = FormatDateTime(Now.Date, DateFormat.ShortDate) & " " & FormatDateTime(TimeOfDay, DateFormat.LongTime)
                        Newmessage.SetAttribute("Time", strTime)

                        Newmessage.SetAttribute("Mobile", strNewData)
                        Newmessage.SetAttribute("Units", unit)
                        Newmessage.SetAttribute("Notify", notify)
                        Newmessage.SetAttribute("SenderID", senderID)
                        Newmessage.SetAttribute("SmsType", smstype)
                        Newmessage.SetAttribute("Message", strNewMessage)
                        Newmessage.SetAttribute("ScheduleDate", strNewScheduleDate)
                        Newmessage.SetAttribute("UniCodee", strNewUnicode)
                        Newmessage.SetAttribute("Personalize", "")
                        Newmessage.SetAttribute("CampaignID", strNewCampagnID)
                        Newmessage.SetAttribute("MobileCount", nbMobiles + 1)
                        Newmessage.SetAttribute("MobileDelivery", "-")
                        objXML.DocumentElement.LastChild.AppendChild(Newmessage)

                        intCountMobile = intCountMobile + 1


                    Else
                        strNewID = (DateTime.Now.ToString("yyyyMMddHHmmssfff")) & cpt

                        ' The recipient count is passed as nbMobiles + 1, the same value held in
                        ' strNewMobileCount.
                        CLSEVENT.Editxmloutbox(idcount, FormatDateTime(Now.Date, DateFormat.ShortDate) & " " & FormatDateTime(TimeOfDay, DateFormat.LongTime), strNewData, unit, notify, senderID, smstype, strNewMessage, strNewScheduleDate, strNewUnicode, strNewID, "", strNewCampagnID, nbMobiles + 1)
                        booleditoutbox = False

                        ' With the flag now off, the remaining batches append new elements to the
                        ' reloaded document.
                        objXML.Load(strXMLMessageOutboxPath)

                    End If
                Next
                MsgBox("Message(s) sucessfully added to outbox!", MsgBoxStyle.Information, "Sending to outbox...")

            Else
                ' This branch is reached only with splitting off and at most 10000 numbers, so
                ' every number goes into a single element.
                If CheckBoxSplitMessagePerMobiles.Checked = False And ListViewSendToMobiles.Items.Count <= 10000 Then


                    'SCAN MESSAGES IN XML AND SET NEW ID

                    customer_group = objXML.DocumentElement.LastChild
                    If customer_group.LocalName = "Messages" Then
                        If customer_group.HasChildNodes = False Then
                            strNewMessageID = 1
                        Else
                            idcount = customer_group.LastChild.Attributes("ID").Value
                            strNewMessageID = idcount + 1
                        End If
                    End If

                    '1. SELECTION OF MOBILES
                    For k As Integer = 0 To ListViewSendToMobiles.Items.Count - 1 Step 1
                        ' k indexes the list directly because there is only one pass; intCount is
                        ' not used here.
                        strNewData = strNewData & "," & ListViewSendToMobiles.Items.Item(k).Text
                    Next
                    If ListViewSendToMobiles.Items.Count = 1 Then
                        strNewData = ListViewSendToMobiles.Items(0).Text
                    End If




                    strNewData = Replace(strNewData, ",", " ")
                    strNewData = Trim(strNewData)
                    strNewData = Replace(strNewData, " ", ",")

                    If strNewData = "" Then
                        MsgBox("Please select mobile numbers to add to Outbox", MsgBoxStyle.Information, "Adding to Outbox...")
                        Me.Cursor = Cursors.Arrow

                        Exit Sub
                    End If

                    '2. GET NOTIFY
                    notify = "0"


                    '3. SENDER ID PROCESS
                    senderID = ComboBoxSenderID.Text


                    '6. GET UNITS BASED ON THE MESSAGE
                    nbMobiles = CountWordInString(strNewData, ",")

                    unit = Nothing
                    strNewMobileCount = nbMobiles + 1
                    If smstype = "Normal" Or smstype = "NormalFlash" Then
                        unit = 1 * (nbMobiles + 1)
                        strNewMessage = TextBoxMsg.Text
                        strNewUnicode = TextBoxMsg.Text
                    Else
                        If smstype = "Arabic" Or smstype = "ArabicFlash" Then
                            unit = 1 * (nbMobiles + 1)
                            strNewMessage = TextBoxMsg.Text
                            strNewUnicode = CLSEVENT.GetUnicode(TextBoxMsg.Text)
                        Else
                            If smstype = "Long" Then
                                unit = Math.Ceiling(TextBoxMsg.Text.Length / 153)
                                unit = CInt(unit) * (nbMobiles + 1)
                                strNewUnicode = CLSEVENT.GetLongMessage(TextBoxMsg.Text)
                                strNewMessage = TextBoxMsg.Text

                            Else
                                If smstype = "LongArabic" Then
                                    unit = Math.Ceiling(TextBoxMsg.Text.Length / 67)
                                    unit = CInt(unit) * (nbMobiles + 1)
                                    strNewUnicode = CLSEVENT.GetLongArabic(TextBoxMsg.Text)
                                    strNewMessage = TextBoxMsg.Text


                                End If
                            End If
                        End If
                    End If

                    strNewScheduleDate = DTPicker.Value.ToString("yyyy-MM-dd") & " " & ComboHours.Text & ":" & ComboMinutes.Text
                    If labidcamp.Text <> Nothing Then
                        strNewCampagnID = labidcamp.Text
                    Else
                        strNewCampagnID = ""
                    End If
                    If OptionSendNow.Checked = True Then
                        strNewScheduleDate = "none"
                        strNewID = (DateTime.Now.ToString("yyyyMMddHHmmssfff"))
                        SeparatedBy = strNewMessageID & globalSeparator & Today & globalSeparator & strNewData & globalSeparator _
                        & unit & globalSeparator & notify & globalSeparator & senderID _
                        & globalSeparator & smstype & globalSeparator & strNewMessage _
                        & globalSeparator & strNewScheduleDate & globalSeparator & strNewUnicode & globalSeparator & strNewID _
                        & globalSeparator & ""
                    End If
                    If booleditoutbox = False Then
                        ' No cpt suffix is added, since only one element is written.
                        strNewID = (DateTime.Now.ToString("yyyyMMddHHmmssfff"))

                        'IF "NEW MESSAGE DATA" PROCEED WHITH CORRESPONDING SCHEMA
                        Newmessage = objXML.CreateElement("Message")

                        'set attribut of message and adding it to the XML
                        Newmessage.SetAttribute("ID", strNewMessageID)
                        Newmessage.SetAttribute("MessageID", strNewID)

                        strTime = FormatDateTime(Now.Date, DateFormat.ShortDate) & " " & FormatDateTime(TimeOfDay, DateFormat.LongTime)
                        Newmessage.SetAttribute("Time", strTime)
                        Newmessage.SetAttribute("Mobile", strNewData)
                        Newmessage.SetAttribute("Units", unit)
                        Newmessage.SetAttribute("Notify", notify)
                        Newmessage.SetAttribute("SenderID", senderID)
                        Newmessage.SetAttribute("SmsType", smstype)
                        Newmessage.SetAttribute("Message", strNewMessage)
                        Newmessage.SetAttribute("ScheduleDate", strNewScheduleDate)
                        Newmessage.SetAttribute("UniCodee", strNewUnicode)
                        Newmessage.SetAttribute("Personalize", "")
                        Newmessage.SetAttribute("CampaignID", strNewCampagnID)
                        Newmessage.SetAttribute("MobileCount", nbMobiles + 1)
                        Newmessage.SetAttribute("MobileDelivery", "-")
                        objXML.DocumentElement.LastChild.AppendChild(Newmessage)
                        intCountMobile = intCountMobile + 1

                        ' This confirmation appears before the common save and refresh below, so
                        ' the user sees it before the file is written.
                        MsgBox("Message(s) sucessfully added to outbox!", MsgBoxStyle.Information, "Sending to outbox...")

                    Else
                        strNewID = (DateTime.Now.ToString("yyyyMMddHHmmssfff"))
                        ' In edit mode the existing entry is rewritten, and this branch refreshes
                        ' the main list and closes the form by itself. It returns before the
                        ' Counter update and the save below, so objXML itself is never saved on
                        ' this path.
                        CLSEVENT.Editxmloutbox(idcount, FormatDateTime(Now.Date, DateFormat.ShortDate) & " " & FormatDateTime(TimeOfDay, DateFormat.LongTime), strNewData, unit, notify, senderID, smstype, strNewMessage, strNewScheduleDate, strNewUnicode, strNewID, "", strNewCampagnID, nbMobiles + 1)

                        If My.Computer.FileSystem.FileExists(strXMLMessageOutboxPath) Then
                            ' FrmMain is switched to the outbox: its send button is disabled, its
                            ' outbox flag set, its inbox and sent-messages flags cleared, and
                            ' ListViewMain emptied before refilling.
                            boolClickSchedule = False
                            Me.Cursor = Cursors.WaitCursor
                            FrmMain.ToolStripSplitButtonSendSmS.Enabled = False
                            FrmMain.LabelCountList.Text = ""
                            FrmMain.booleanOutbox = True
                            BoolOutboxDoubleClick = True
                            FrmMain.booleanSentMessages = False
                            FrmMain.booleanInbox = False
                            FrmMain.ListViewMain.Items.Clear()

                            Dim xmldoc As New XmlDocument
                            ' A fresh document is loaded, so the list shows the file on disk
                            ' rather than objXML.
                            xmldoc.Load(strXMLMessageOutboxPath)
                            Dim intCountMessage As Integer = 0
                            ' Only Message elements under children named Messages are listed.
                            ' intCountMessage tracks the row just added, so its subitems go to the
                            ' right item.
                            For Each customer_group In xmldoc.DocumentElement
                                If customer_group.LocalName = "Messages" Then
                                    For Each xmlData In customer_group
                                        If xmlData.LocalName = "Message" Then

                                            FrmMain.ListViewMain.Items.Add(xmlData.Attributes("ID").Value)
                                            ' Each SubItems.Add appends a column whose initial
                                            ' text, the number passed in, is replaced at once by
                                            ' the attribute value. The column order is therefore
                                            ' the order of these calls, and the gap at 11 has no
                                            ' effect.
                                            FrmMain.ListViewMain.Items.Item(intCountMessage).SubItems.Add(0).Text = xmlData.Attributes("MessageID").Value
                                            FrmMain.ListViewMain.Items.Item(intCountMessage).SubItems.Add(1).Text = xmlData.Attributes("Time").Value
                                            FrmMain.ListViewMain.Items.Item(intCountMessage).SubItems.Add(2).Text = xmlData.Attributes("Mobile").Value
                                            FrmMain.ListViewMain.Items.Item(intCountMessage).SubItems.Add(3).Text = xmlData.Attributes("Units").Value
                                            FrmMain.ListViewMain.Items.Item(intCountMessage).SubItems.Add(4).Text = xmlData.Attributes("Notify").Value
                                            FrmMain.ListViewMain.Items.Item(intCountMessage).SubItems.Add(5).Text = xmlData.Attributes("SenderID").Value
                                            FrmMain.ListViewMain.Items.Item(intCountMessage).SubItems.Add(6).Text = xmlData.Attributes("SmsType").Value
                                            FrmMain.ListViewMain.Items.Item(intCountMessage).SubItems.Add(7).Text = xmlData.Attributes("Message").Value
                                            FrmMain.ListViewMain.Items.Item(intCountMessage).SubItems.Add(8).Text = xmlData.Attributes("ScheduleDate").Value
                                            FrmMain.ListViewMain.Items.Item(intCountMessage).SubItems.Add(9).Text = xmlData.Attributes("UniCodee").Value
                                            FrmMain.ListViewMain.Items.Item(intCountMessage).SubItems.Add(10).Text = xmlData.Attributes("Personalize").Value
                                            FrmMain.ListViewMain.Items.Item(intCountMessage).SubItems.Add(12).Text = xmlData.Attributes("CampaignID").Value
                                            FrmMain.ListViewMain.Items.Item(intCountMessage).SubItems.Add(13).Text = xmlData.Attributes("MobileCount").Value
                                            FrmMain.ListViewMain.Items.Item(intCountMessage).SubItems.Add(14).Text = xmlData.Attributes("MobileDelivery").Value
                                            intCountMessage = intCountMessage + 1
                                        End If

                                    Next
                                End If
                            Next
                            ' The count label shows the total rows, and the From and To boxes and
                            ' the message text are cleared.
                            FrmMain.LabelCountList.Text = FrmMain.ListViewMain.Items.Count & " Records"
                            FrmMain.TextBoxFrom.Text = ""
                            FrmMain.TextBoxTo.Text = ""
                            TextBoxMsg.Text = ""
                            Me.Cursor = Cursors.Arrow

                        End If
                        booleditoutbox = False

                        Me.Cursor = Cursors.Arrow

                        MsgBox("Message(s) sucessfully added to outbox!", MsgBoxStyle.Information, "Sending to outbox...")

                        ' Exit Sub keeps the edit path from reaching the Counter update and save
                        ' below.
                        Me.Close()
                        Exit Sub
                    End If

                End If


            End If
        End If


        ' The Counter element's Value becomes the number of child nodes of its parent, the root
        ' element, not the number of messages. Every child of the root must be an element, because
        ' the loop variable is typed XmlElement and a text or comment node there raises an error.
        For Each customer_group In objXML.DocumentElement
            If customer_group.LocalName = "Counter" Then
                customer_group.SetAttribute("Value", customer_group.ParentNode.ChildNodes.Count)
                objXML.Save(strXMLMessageOutboxPath)
                Exit For
            End If
        Next
        ' This save writes the new elements even when no Counter element exists, since the save
        ' inside the loop runs only when one is found.
        objXML.Save(strXMLMessageOutboxPath)

        ' The main list is rebuilt from a second load of the saved file, in the same way as on the
        ' edit path.
        If My.Computer.FileSystem.FileExists(strXMLMessageOutboxPath) Then

            boolClickSchedule = False
            Me.Cursor = Cursors.WaitCursor
            FrmMain.ToolStripSplitButtonSendSmS.Enabled = False
            FrmMain.LabelCountList.Text = ""
            FrmMain.booleanOutbox = True
            BoolOutboxDoubleClick = True
            FrmMain.booleanSentMessages = False
            FrmMain.booleanInbox = False
            FrmMain.ListViewMain.Items.Clear()

            Dim xmldoc2 As New XmlDocument
            xmldoc2.Load(strXMLMessageOutboxPath)
            Dim intCountMessage2 As Integer = 0
            For Each customer_group In xmldoc2.DocumentElement
                If customer_group.LocalName = "Messages" Then
                    For Each xmlData In customer_group
                        If xmlData.LocalName = "Message" Then

                            FrmMain.ListViewMain.Items.Add(xmlData.Attributes("ID").Value)
                            ' As above, each appended subitem's placeholder text is overwritten by
                            ' the attribute value, in call order.
                            FrmMain.ListViewMain.Items.Item(intCountMessage2).SubItems.Add(0).Text = xmlData.Attributes("MessageID").Value
                            FrmMain.ListViewMain.Items.Item(intCountMessage2).SubItems.Add(1).Text = xmlData.Attributes("Time").Value
                            FrmMain.ListViewMain.Items.Item(intCountMessage2).SubItems.Add(2).Text = xmlData.Attributes("Mobile").Value
                            FrmMain.ListViewMain.Items.Item(intCountMessage2).SubItems.Add(3).Text = xmlData.Attributes("Units").Value
                            FrmMain.ListViewMain.Items.Item(intCountMessage2).SubItems.Add(4).Text = xmlData.Attributes("Notify").Value
                            FrmMain.ListViewMain.Items.Item(intCountMessage2).SubItems.Add(5).Text = xmlData.Attributes("SenderID").Value
                            FrmMain.ListViewMain.Items.Item(intCountMessage2).SubItems.Add(6).Text = xmlData.Attributes("SmsType").Value
                            FrmMain.ListViewMain.Items.Item(intCountMessage2).SubItems.Add(7).Text = xmlData.Attributes("Message").Value
                            FrmMain.ListViewMain.Items.Item(intCountMessage2).SubItems.Add(8).Text = xmlData.Attributes("ScheduleDate").Value
                            FrmMain.ListViewMain.Items.Item(intCountMessage2).SubItems.Add(9).Text = xmlData.Attributes("UniCodee").Value
                            FrmMain.ListViewMain.Items.Item(intCountMessage2).SubItems.Add(10).Text = xmlData.Attributes("Personalize").Value
                            FrmMain.ListViewMain.Items.Item(intCountMessage2).SubItems.Add(12).Text = xmlData.Attributes("CampaignID").Value
                            FrmMain.ListViewMain.Items.Item(intCountMessage2).SubItems.Add(13).Text = xmlData.Attributes("MobileCount").Value
                            FrmMain.ListViewMain.Items.Item(intCountMessage2).SubItems.Add(14).Text = xmlData.Attributes("MobileDelivery").Value
                            intCountMessage2 = intCountMessage2 + 1
                        End If

                    Next
                End If
            Next
            FrmMain.LabelCountList.Text = FrmMain.ListViewMain.Items.Count & " Records"
            FrmMain.TextBoxFrom.Text = ""
            FrmMain.TextBoxTo.Text = ""
            TextBoxMsg.Text = ""
            Me.Cursor = Cursors.Arrow

        End If
        ' The edit flag is cleared again, so a later click adds rather than edits.
        booleditoutbox = False

        Me.Cursor = Cursors.Arrow

        ' The form closes after every successful add on this path.
        Me.Close()


        ' Without this Exit Sub, control would fall into err_modif and run its report and log
        ' after a successful add.
        Exit Sub
err_modif:
        ' The error text is shown to the user, then logged with a prefix naming this handler.
        MessageBox.Show(Err.Description)
        StoreError("<ToOutbox_Click/frmsend> " & Err.Description)
    End Sub

End Class
