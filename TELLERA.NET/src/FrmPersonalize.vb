' Lets the user put a greeting title and chosen name parts in front of the message typed on
' FrmSend, then writes one personalised message per listed recipient into the XML outbox. Each
' checkbox click rebuilds the sample greeting in Label3 and enables cmdok only when a title or
' name part is chosen. cmdok only works out the length of the personal part and returns editing to
' FrmSend. Buttonsave reads the recipient rows, title boxes and length boxes on FrmSend and builds
' the messages. It asks for confirmation once, appends the messages to the outbox file, updates
' its Counter element, then closes both forms.
Imports System.Data.SqlClient
Imports System.IO

Public Class FrmPersonalize
    ''' <summary>
    ''' Used only in Buttonsave, where GetLongMessage is called for any personalised message over
    ''' 160 characters; its result goes into the UniCodee attribute.
    ''' </summary>
    Dim CLSEVENT7 As New ClassEvents
    ''' <summary>
    ''' Holds the sample greeting without its "Example : " label. cmdok_Click sets it and
    ''' cmdclear_Click empties it.
    ''' </summary>
    Dim strpersonalize As String

    Private Sub Chkprefix_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chkprefix.Click
        ' The preview is rebuilt from scratch on every click, so unticking a box removes its part.
        ' The same code runs in all three checkbox handlers, which differ only in the tag written
        ' by StoreError, so a change must be made in all three.
        On Error GoTo L0
        cmdok.Enabled = False
        If texttitlefemale.Text <> "" Or texttitlemale.Text <> "" Then
            Label3.Text = "Example : Dear "
        Else
            Label3.Text = "Example : "
        End If
        ' With a title typed and prefix plus last name ticked, the preview reads "Example : Dear
        ' Mr Smith"; the sample names are fixed text.
        If Chkprefix.Checked = True Then Label3.Text = Label3.Text & "Mr "
        If Chekfirstname.Checked = True Then Label3.Text = Label3.Text & "John "
        If Chklastname.Checked = True Then Label3.Text = Label3.Text & "Smith"

        ' cmdok was disabled above and is enabled again only when at least one part or title is
        ' set.
        If Chkprefix.Checked = True Or Chekfirstname.Checked = True Or Chklastname.Checked = True Or texttitlefemale.Text <> "" Or texttitlemale.Text <> "" Then
            cmdok.Enabled = True
        End If
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        StoreError("<Chkprefix_Click/Frmpersonalize> " & Err.Description)
    End Sub

    Private Sub Chekfirstname_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chekfirstname.Click
        ' Works exactly like Chkprefix_Click.
        On Error GoTo L0
        cmdok.Enabled = False
        If texttitlefemale.Text <> "" Or texttitlemale.Text <> "" Then
            Label3.Text = "Example : Dear "
        Else
            Label3.Text = "Example : "
        End If
        If Chkprefix.Checked = True Then Label3.Text = Label3.Text & "Mr "
        If Chekfirstname.Checked = True Then Label3.Text = Label3.Text & "John "
        If Chklastname.Checked = True Then Label3.Text = Label3.Text & "Smith"

        If Chkprefix.Checked = True Or Chekfirstname.Checked = True Or Chklastname.Checked = True Or texttitlefemale.Text <> "" Or texttitlemale.Text <> "" Then
            cmdok.Enabled = True
        End If
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        StoreError("<Chekfirstname_Click/Frmpersonalize> " & Err.Description)
    End Sub

    Private Sub Chklastname_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chklastname.Click
        ' Works exactly like Chkprefix_Click, apart from the spelling in its error tag.
        On Error GoTo L0
        cmdok.Enabled = False
        If texttitlefemale.Text <> "" Or texttitlemale.Text <> "" Then
            Label3.Text = "Example : Dear "
        Else
            Label3.Text = "Example : "
        End If
        If Chkprefix.Checked = True Then Label3.Text = Label3.Text & "Mr "
        If Chekfirstname.Checked = True Then Label3.Text = Label3.Text & "John "
        If Chklastname.Checked = True Then Label3.Text = Label3.Text & "Smith"

        If Chkprefix.Checked = True Or Chekfirstname.Checked = True Or Chklastname.Checked = True Or texttitlefemale.Text <> "" Or texttitlemale.Text <> "" Then
            cmdok.Enabled = True
        End If
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        StoreError("<Cheklastname_Click/Frmpersonalize> " & Err.Description)
    End Sub


    ''' <summary>
    ''' Counts the personal part in FrmSend's message (the longer title and each ticked part at the
    ''' length set on FrmSend, each with its space) and hands editing back; the recipients are the
    ''' listed contacts, so the mobile box stays off until Clear.
    ''' </summary>
    Private Sub cmdok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdok.Click
        ' Example: titles "Dear" (4) and "Hello" (5) give 5 + 1 = 6. A ticked prefix with length 3
        ' adds 4, making 10. Val returns 0 for a blank length box, so a ticked part then adds only
        ' its space.
        Dim intLength As Integer = Math.Max(Len(Trim(texttitlemale.Text)), Len(Trim(texttitlefemale.Text))) + 1
        If Chkprefix.Checked Then intLength += Val(FrmSend.Txtprefixe.Text) + 1
        If Chekfirstname.Checked Then intLength += Val(FrmSend.Txtfstname.Text) + 1
        If Chklastname.Checked Then intLength += Val(FrmSend.Txtlstname.Text) + 1
        Txtlenghtpersonnalise.Text = intLength
        ' "Example : " is 10 characters, so Mid from position 11 keeps only the sample greeting.
        strpersonalize = Mid(Label3.Text, Len("Example : ") + 1)
        ' Stays disabled until cmdclear_Click turns it back on.
        FrmSend.TextBoxMobile.Enabled = False
        FrmSend.TextBoxMsg.Enabled = True
    End Sub



    Private Sub cmdclear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdclear.Click
        texttitlemale.Text = ""
        texttitlefemale.Text = ""
        Chkprefix.Checked = False
        Chekfirstname.Checked = False
        Chklastname.Checked = False
        strpersonalize = ""
        ' Resets the preview and gives back the mobile box that cmdok disabled; cmdok's enabled
        ' state is left as it was.
        Label3.Text = "Example : Dear "
        FrmSend.TextBoxMobile.Enabled = True
    End Sub

    Private Sub cmdclose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Buttonsave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Buttonsave.Click

        ' At least one non-blank title is required; otherwise nothing is written.
        If Trim(texttitlefemale.Text) = "" And Trim(texttitlemale.Text) = "" Then Exit Sub

        boolpersonalize = False

        Dim strchk As String = ""
        Dim objMsgBox As MsgBoxResult
        Dim i, count, intID, numbmessage As Integer
        Dim strScheduleDate, strNotify, strMobileCount, strMobileDelivery As String
        Dim msgBod As String
        Dim strPerson, strSmscounter As String
        Dim arLongMessageCollection As New ArrayList
        Dim strs As StreamWriter
        Dim sMessageID As String = ""
        Dim oError As Object = ""
        Dim sErrorCode As String
        Dim longmessage As String = Nothing
        Dim strPersonalText As String = ""
        Dim wPreFix As String = ""
        Dim fName As String = ""
        Dim lName As String = ""
        Dim PersoMessage As String = ""
        Dim intMaxID As Integer

        Dim xmlDoc As New Xml.XmlDocument
        ' With no resolver, loading the outbox does not fetch external resources referenced inside
        ' the file.
        xmlDoc.XmlResolver = Nothing
        Me.Cursor = Cursors.WaitCursor
        msgBod = FrmSend.TextBoxMsg.Text

        xmlDoc.Load(strXMLMessageOutboxPath)

        ' In each row, Text is the mobile number, SubItems(1) the first name, (2) the last name,
        ' (3) the gender and (4) the prefix, as used below.
        For i = 0 To FrmSend.ListViewSendToMobiles.Items.Count - 1
            strPersonalText = ""
            ' Gender is compared in lower case. "male" uses the male title and "female" the female
            ' title; blank or any other value also uses the male title. The name parts are built
            ' the same way in all four branches.
            If LCase(FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(3).Text) = "male" Then
                'titlemale
                If Chkprefix.Checked = True And FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(4).Text <> "" Then
                    ' Mid keeps the first n characters, so a prefix "Doctor" with length 2 gives
                    ' "Do ". CInt raises an error if the length box on FrmSend is blank or not
                    ' numeric.
                    strPersonalText = strPersonalText & Mid(FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(4).Text, 1, CInt(FrmSend.Txtprefixe.Text)) & " "
                End If
                If Chekfirstname.Checked = True And FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(1).Text <> "" Then
                    strPersonalText = strPersonalText & Mid(FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(1).Text, 1, CInt(FrmSend.Txtfstname.Text)) & " "
                End If
                If Chklastname.Checked = True And FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(2).Text <> "" Then
                    strPersonalText = strPersonalText & Mid(FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(2).Text, 1, CInt(FrmSend.Txtlstname.Text)) & " "
                End If

                ' Example: title "Dear" and first name "Jonathan" with length 4 give "Dear Jona".
                ' With no name parts, the result is the title followed by a space.
                strPersonalText = texttitlemale.Text & " " & Trim(strPersonalText)

            ElseIf LCase(FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(3).Text) = "female" Then
                'titlefemale
                If Chkprefix.Checked = True And FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(4).Text <> "" Then
                    strPersonalText = strPersonalText & Mid(FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(4).Text, 1, CInt(FrmSend.Txtprefixe.Text)) & " "
                End If
                If Chekfirstname.Checked = True And FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(1).Text <> "" Then
                    strPersonalText = strPersonalText & Mid(FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(1).Text, 1, CInt(FrmSend.Txtfstname.Text)) & " "
                End If
                If Chklastname.Checked = True And FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(2).Text <> "" Then
                    strPersonalText = strPersonalText & Mid(FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(2).Text, 1, CInt(FrmSend.Txtlstname.Text)) & " "
                End If

                strPersonalText = texttitlefemale.Text & " " & Trim(strPersonalText)

            ElseIf LCase(FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(3).Text) = "" Then
                'gender
                If Chkprefix.Checked = True And FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(4).Text <> "" Then
                    strPersonalText = strPersonalText & Mid(FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(4).Text, 1, CInt(FrmSend.Txtprefixe.Text)) & " "
                End If
                If Chekfirstname.Checked = True And FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(1).Text <> "" Then
                    strPersonalText = strPersonalText & Mid(FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(1).Text, 1, CInt(FrmSend.Txtfstname.Text)) & " "
                End If
                If Chklastname.Checked = True And FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(2).Text <> "" Then
                    strPersonalText = strPersonalText & Mid(FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(2).Text, 1, CInt(FrmSend.Txtlstname.Text)) & " "
                End If

                strPersonalText = texttitlemale.Text & " " & Trim(strPersonalText)

            Else
                'title notfilled
                If Chkprefix.Checked = True And FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(4).Text <> "" Then
                    strPersonalText = strPersonalText & Mid(FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(4).Text, 1, CInt(FrmSend.Txtprefixe.Text)) & " "
                End If
                If Chekfirstname.Checked = True And FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(1).Text <> "" Then
                    strPersonalText = strPersonalText & Mid(FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(1).Text, 1, CInt(FrmSend.Txtfstname.Text)) & " "
                End If
                If Chklastname.Checked = True And FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(2).Text <> "" Then
                    strPersonalText = strPersonalText & Mid(FrmSend.ListViewSendToMobiles.Items.Item(i).SubItems(2).Text, 1, CInt(FrmSend.Txtlstname.Text)) & " "
                End If

                strPersonalText = texttitlemale.Text & " " & Trim(strPersonalText)
            End If
            ' If the message starts with a comma, the trailing space is trimmed so "Dear Jona" and
            ' ",hello" join as "Dear Jona,hello". Otherwise a single space separates them.
            If msgBod.StartsWith(",") Then
                PersoMessage = RTrim(strPersonalText) & msgBod
            Else
                PersoMessage = strPersonalText & " " & msgBod
            End If

            ' Over 160 characters the message is Long. Units are then the character count divided
            ' by 153, rounded up, so 320 characters gives 3 units. A Normal message is 1 unit.
            If Len(PersoMessage) > 160 Then
                smstype = "Long"
                longmessage = CLSEVENT7.GetLongMessage(PersoMessage)
            Else
                smstype = "Normal"
                longmessage = ""
            End If

            If smstype = "Normal" Then
                longmessage = ""
                strSmscounter = 1
            ElseIf smstype = "Long" Then
                longmessage = CLSEVENT7.GetLongMessage(PersoMessage)
                strSmscounter = Math.Ceiling(Len(PersoMessage) / 153)
            End If

            ' Only the first recipient's message is shown for confirmation. Label12 is included
            ' only when visible. Answering No leaves before anything is appended, and the file is
            ' saved only after the loop, so it stays unchanged.
            If i = 0 Then
                If FrmSend.Label12.Visible = True Then
                    objMsgBox = MsgBox("Your message is: " & vbNewLine & vbNewLine _
                                            & PersoMessage & vbNewLine & vbNewLine & FrmSend.Label12.Text & vbNewLine & FrmSend.Label5.Text & vbNewLine & vbNewLine & "Proceed ?", MsgBoxStyle.YesNo, "Confirm message")
                Else
                    objMsgBox = MsgBox("Your message is: " & vbNewLine & vbNewLine _
                                            & PersoMessage & vbNewLine & vbNewLine & FrmSend.Label5.Text & vbNewLine & vbNewLine & "Proceed ?", MsgBoxStyle.YesNo, "Confirm message")
                End If

                If objMsgBox = vbNo Then
                    strPersonalText = ""
                    PersoMessage = ""
                    Me.Cursor = Cursors.Arrow
                    Exit Sub
                End If
            End If


            ' The new ID is one more than the ID of the last message under the root's last child,
            ' or 1 if it has none. Messages are appended to that same node, so each pass reads the
            ' previous pass's ID and IDs go up by one per recipient. If the last child is not
            ' named Messages, intMaxID keeps its previous value.
            Dim rootel As Xml.XmlElement = xmlDoc.DocumentElement.LastChild
            If rootel.LocalName = "Messages" Then
                If rootel.HasChildNodes = False Then
                    intMaxID = 1
                Else
                    intID = CInt(rootel.LastChild.Attributes("ID").Value)
                    intMaxID = intID + 1
                End If
            End If

            Dim strMobileNumber As String
            Dim strSenderID As String
            Dim strSmstype As String
            Dim strMessage As String
            Dim strScheduleNow As String
            Dim mEmt = xmlDoc.CreateElement("Message")

            strMobileNumber = FrmSend.ListViewSendToMobiles.Items.Item(i).Text
            strSenderID = FrmSend.ComboBoxSenderID.Text
            strNotify = "0"
            If FrmSend.OptionSendNow.Checked = True Then
                strScheduleNow = "none"
            Else
                ' Builds a year, two-digit month and two-digit day, followed by the hour and
                ' minute combo texts joined with a colon. "none" marks a send-now message.
                strScheduleNow = FrmSend.DTPicker.Value.Year & "-" & Format(FrmSend.DTPicker.Value.Month, "0#") & "-" & Format(FrmSend.DTPicker.Value.Day, "0#") & " " & FrmSend.ComboHours.Text & ":" & FrmSend.ComboMinutes.Text
            End If

            strMessage = PersoMessage

            mEmt.SetAttribute("ID", intMaxID)
            ' The timestamp goes down to seven fractional-second digits. The loop waits until it
            ' differs from the previous recipient's, so no two messages in one run share a
            ' MessageID.
            Dim sNewMessageID As String = Date.Now.ToString("yyyyMMddHHmmssfffffff")
            Do While sNewMessageID = sMessageID
                sNewMessageID = Date.Now.ToString("yyyyMMddHHmmssfffffff")
            Loop
            sMessageID = sNewMessageID
            mEmt.SetAttribute("MessageID", sMessageID)
            ' Written in the current culture's short date and long time formats.
            mEmt.SetAttribute("Time", FormatDateTime(Now.Date, DateFormat.ShortDate) & " " & FormatDateTime(TimeOfDay, DateFormat.LongTime))
            mEmt.SetAttribute("Mobile", strMobileNumber)
            mEmt.SetAttribute("Units", strSmscounter)
            mEmt.SetAttribute("Notify", strNotify)
            mEmt.SetAttribute("SenderID", strSenderID)
            mEmt.SetAttribute("SmsType", smstype)
            mEmt.SetAttribute("Message", strMessage)
            mEmt.SetAttribute("ScheduleDate", strScheduleNow)
            ' Holds the GetLongMessage result for Long messages and is empty for Normal ones.
            mEmt.SetAttribute("UniCodee", longmessage)
            mEmt.SetAttribute("Personalize", "")
            mEmt.SetAttribute("CampaignID", "")
            mEmt.SetAttribute("MobileCount", "")
            mEmt.SetAttribute("MobileDelivery", "")
            ' Appended to the same last child that the ID lookup reads.
            xmlDoc.DocumentElement.LastChild.AppendChild(mEmt)

            count = count + 1
        Next
        ' After saving, the first root child named Counter gets Value set to the number of child
        ' nodes under the document element, counting Counter itself. The file is then saved again.
        xmlDoc.Save(strXMLMessageOutboxPath)
        For Each xEl As Xml.XmlElement In xmlDoc.DocumentElement
            If xEl.LocalName = "Counter" Then
                xEl.SetAttribute("Value", xEl.ParentNode.ChildNodes.Count)
                xmlDoc.Save(strXMLMessageOutboxPath)
                Exit For
            End If
        Next
        xmlDoc = Nothing

        ' count is the number of Message elements appended in the loop.
        MsgBox(count & " message(s) have been sent to Outbox", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Personalise...")
        Me.Cursor = Cursors.Arrow
        Me.Close()
        ' Disposes the FrmSend default instance, so its entries and recipient list are gone after
        ' saving.
        FrmSend.Dispose()
    End Sub

    Private Sub Btnclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btnclose.Click
        ' Cancels without writing anything: the message box on FrmSend is enabled and focused
        ' again, and the shared personalise flag is cleared.
        FrmSend.TextBoxMsg.Enabled = True
        FrmSend.TextBoxMsg.Focus()
        boolpersonalize = False
        Me.Close()
    End Sub

    Private Sub texttitlemale_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles texttitlemale.TextChanged
        ' Each title handler looks only at its own box, so blanking one title disables Save even
        ' if the other still has text. Buttonsave checks both boxes again.
        If Trim(texttitlemale.Text) <> "" Then
            Buttonsave.Enabled = True
        Else
            Buttonsave.Enabled = False
        End If
    End Sub

    Private Sub texttitlefemale_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles texttitlefemale.TextChanged
        If Trim(texttitlefemale.Text) <> "" Then
            Buttonsave.Enabled = True
        Else
            Buttonsave.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Nothing runs on load, so the controls start in their designer state.
    ''' </summary>
    Private Sub FrmPersonalize_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
