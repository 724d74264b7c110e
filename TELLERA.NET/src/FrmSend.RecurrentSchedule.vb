' Turns the recurrent-schedule fields of the send form into message records, one or more for each
' occurrence between the start and end dates. It also keeps the related date, hour, minute and
' count inputs within range. Fill_Message_sched_Recurrent walks the occurrences and splits the
' recipients in ListViewSendToMobiles into batches of at most 10000, working through a copy in
' ListViewMobilesBackUp. For each batch it prices the charge in units and joins the fields into
' one separator-delimited string. That string goes to the outbox file through
' CLSEVENT.SaveXMLMessage when boolOutboxRecurrent is set, and into ListViewStrAll otherwise. The
' event handlers strip non-digit input and reset dates and times that fall before now or outside
' the start–end range.
Imports System
Imports System.Xml
Imports System.Data.OleDb
Imports Microsoft
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json

Partial Public Class FrmSend
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when ComboBoxChoseSchedType reads "Recurrent"; a missing date, hour, minute or
    ''' frequency ends in a message box with no records made. strpath is the XML file whose last
    ''' message ID seeds the numbering. Any runtime error jumps to error1.
    ''' </summary>
    Public Sub Fill_Message_sched_Recurrent(ByVal strpath As String)
        Dim icount As Integer
        Dim intRecord As Integer 'counts the records of this call, for their message ids
        On Error GoTo error1

        ListViewStrAll.Items.Clear() 'initialise str tab () to save all xml elements
        Dim schedDate As DateTime
        Dim endDate As DateTime
        If ComboBoxChoseSchedType.Text = "Recurrent" Then
            If (DTPickerRecuStart.Text <> "" And DTPickerRecuEnd.Text <> "") Then
                If (ComboBoxRecuHours.Text <> "" And ComboBoxRecuMinutes.Text <> "" And ComboBoxRecuSend.Text <> "") Then
                    ' Start and end both take the chosen hour and minute, so an occurrence on the
                    ' end date itself is still made. For example, Daily from one day to two days
                    ' later at 09:30 gives three occurrences. CDate parses the picker text with
                    ' the current culture.
                    schedDate = CDate(DTPickerRecuStart.Text & " " & ComboBoxRecuHours.Text & ":" & ComboBoxRecuMinutes.Text)
                    endDate = CDate(DTPickerRecuEnd.Text & " " & ComboBoxRecuHours.Text & ":" & ComboBoxRecuMinutes.Text)
                    Dim boolwhile As Boolean 'while schedule date is smaller then rec end date
                    ' These are form fields shared across passes. CountRounds counts records
                    ' within one occurrence, CountNbreMessages counts batches, and CntMobinString
                    ' holds how many numbers the current record carries.
                    CountRounds = 0
                    CountNbreMessages = 1 'initialise count of messages to know they are less or bigger then 10000
                    strTo = Nothing
                    strto1 = Nothing
                    CntMobinString = 0
                    ' Each pass writes one record. An occurrence with fewer than 10000 recipients
                    ' takes one pass; a larger list takes one pass per batch. The schedule moves
                    ' on only when a pass prepares no further batch (icount = 0).
                    While True
                        ' This is the normal exit. boolOutboxRecurrent is cleared on the way
                        ' out, so each call must set it again to write to the outbox.
                        If schedDate <= endDate Then
                            boolwhile = True
                        Else
                            boolOutboxRecurrent = False
                            boolwhile = False
                            Exit Sub
                        End If
                        Dim intEachNbMob As Integer
                        Dim idcamp As String = ""
                        If labidcamp.Text = "" Then
                            idcamp = ""
                        Else
                            idcamp = labidcamp.Text
                        End If
                        Dim intAddMsg As Integer

                        ' nbofmsg is the batch count rounded up: 25000 recipients gives 25000 \
                        ' 10000 = 2 with remainder 5000, so 3.
                        nbofmsg = ListViewSendToMobiles.Items.Count \ 10000 'nbre of all message
                        intAddMsg = ListViewSendToMobiles.Items.Count Mod 10000 'if is there remainder of mob in lstview which less the 10000
                        If intAddMsg <> 0 Then
                            nbofmsg = nbofmsg + 1
                        End If
                        ' The backup list is refilled only on the first pass of each occurrence.
                        ' Later passes blank out the numbers they take, so empty entries mark
                        ' numbers already used.
                        If CountRounds >= 1 Then 'if number of round greater then backup mobiles items gets that more then one round from backup listview
                        Else
                            ListViewMobilesBackUp.Items.Clear()
                            For intEachNbMob = 0 To ListViewSendToMobiles.Items.Count - 1 'copy all mobiles to the backup listview
                                ListViewMobilesBackUp.Items.Add(ListViewSendToMobiles.Items(intEachNbMob).Text)
                            Next
                        End If

                        ' Numbers are prepended, so the string lists them in reverse order: A, B,
                        ' C becomes "C,B,A," and the trailing comma is then removed.
                        If ListViewSendToMobiles.Items.Count < 10000 Then
                            strTo = ""
                            For intEachNbMob = 0 To ListViewSendToMobiles.Items.Count - 1 'add each mobile in one string
                                'eg 100,111,...
                                strTo = ListViewSendToMobiles.Items(intEachNbMob).Text & "," & strTo
                            Next
                            If strTo.Substring(strTo.Length - 1, 1) = "," Then
                                strTo = strTo.Substring(0, strTo.Length - 1)
                            End If
                            nbofmsg = 1
                            CountNbreMessages = CountNbreMessages + 1
                        Else
                            ' The first pass of a large list copies backup indices 0 to 9999
                            ' straight into strTo. Later passes send strto1 instead, which is the
                            ' batch prepared at the end of the previous pass, and take its size
                            ' from icount.
                            If ListViewSendToMobiles.Items.Count >= 10000 And CountNbreMessages = 1 Then
                                For intEachNbMob = 0 To 9999 'add items 10000 in first round to each mobile in one string
                                    'eg 100,111,...
                                    strTo = ListViewMobilesBackUp.Items(intEachNbMob).Text & "," & strTo
                                    CntMobinString = CntMobinString + 1
                                    ListViewMobilesBackUp.Items(intEachNbMob).Text = ""
                                Next
                                If strTo.Substring(strTo.Length - 1, 1) = "," Then
                                    strTo = strTo.Substring(0, strTo.Length - 1)
                                End If
                                CountNbreMessages = CountNbreMessages + 1
                                boolwhile = True
                            ElseIf ListViewSendToMobiles.Items.Count >= 10000 And CountNbreMessages <> 1 Then

                                strTo = ""
                                strTo = strto1
                                CountNbreMessages = CountNbreMessages + 1
                                CntMobinString = icount
                                icount = 0
                            End If
                            ' Prepares the next batch. Blank entries are skipped, and collection
                            ' stops at index 10000 * CountNbreMessages, which after the increment
                            ' above is the end of the following batch. With 25000 numbers, pass
                            ' one prepares indices 10000–19999 and pass two prepares 20000–24999
                            ' (icount 5000). Pass three finds nothing, so icount stays 0.
                            strto1 = ""
                            For intEachNbMob = 0 To ListViewMobilesBackUp.Items.Count - 1
                                While ListViewMobilesBackUp.Items(intEachNbMob).Text = ""
                                    intEachNbMob = intEachNbMob + 1
                                    If intEachNbMob >= ListViewMobilesBackUp.Items.Count Then Exit For
                                End While
                                If intEachNbMob >= 10000 * CountNbreMessages Then
                                    Exit For
                                ElseIf intEachNbMob < 10000 * CountNbreMessages Then
                                    strto1 = ListViewMobilesBackUp.Items(intEachNbMob).Text & "," & strto1
                                    icount = icount + 1
                                    ListViewMobilesBackUp.Items(intEachNbMob).Text = ""
                                Else
                                    Exit For
                                End If
                                ' Only the first number added leaves a trailing comma, because
                                ' later numbers are prepended in front of it. This check removes
                                ' that comma and changes nothing afterwards.
                                If strto1.Substring(strto1.Length - 1, 1) = "," Then
                                    strto1 = strto1.Substring(0, strto1.Length - 1)
                                End If
                            Next
                        End If
                        ' Message always keeps the typed text. strunicodeMsg carries the encoded
                        ' form from CLSEVENT for the Arabic and long types. Any other smstype
                        ' leaves both fields as they were.
                        If smstype = "Normal" Or smstype = "NormalFlash" Then
                            Message = TextBoxMsg.Text
                            strunicodeMsg = TextBoxMsg.Text
                        ElseIf smstype = "Arabic" Or smstype = "ArabicFlash" Then
                            Message = TextBoxMsg.Text
                            strunicodeMsg = CLSEVENT.GetUnicode(Message)
                        ElseIf smstype = "Long" Then
                            strunicodeMsg = CLSEVENT.GetLongMessage(TextBoxMsg.Text)
                            Message = TextBoxMsg.Text
                        ElseIf smstype = "LongArabic" Then
                            strunicodeMsg = CLSEVENT.GetLongArabic(TextBoxMsg.Text)
                            Message = TextBoxMsg.Text
                        End If
                        ' strUnit is the charge for this record: recipients times parts. A
                        ' single-batch list counts every number in ListViewSendToMobiles, a
                        ' multi-batch list only CntMobinString. Arabic types allow 70 characters
                        ' per unit and the others 160, measured on the typed text rather than the
                        ' encoded one.
                        strUnit = Nothing
                        ' Without user sequence, any message over the limit costs a flat 4 units
                        ' per number, so 200 Latin characters sent to 3 numbers gives 12.
                        If BoolUserSeq = False Then
                            If smstype = "Arabic" Or smstype = "ArabicFlash" Or smstype = "LongArabic" Then
                                If nbofmsg = 1 Then

                                    If Len(Message) <= 70 Then
                                        strUnit = 1 * ListViewSendToMobiles.Items.Count
                                    End If
                                    If Len(Message) > 70 Then
                                        strUnit = 4 * ListViewSendToMobiles.Items.Count
                                    End If
                                ElseIf nbofmsg > 1 Then
                                    If Len(Message) <= 70 Then
                                        strUnit = 1 * CntMobinString
                                    End If
                                    If Len(Message) > 70 Then
                                        strUnit = 4 * CntMobinString
                                    End If
                                End If
                            Else
                                If nbofmsg = 1 Then

                                    If Len(Message) <= 160 Then
                                        strUnit = 1 * ListViewSendToMobiles.Items.Count
                                    End If
                                    If Len(Message) > 160 Then
                                        strUnit = 4 * ListViewSendToMobiles.Items.Count
                                    End If
                                ElseIf nbofmsg > 1 Then
                                    If Len(Message) <= 160 Then
                                        strUnit = 1 * CntMobinString
                                    End If
                                    If Len(Message) > 160 Then
                                        strUnit = 4 * CntMobinString
                                    End If
                                End If
                            End If

                        ElseIf BoolUserSeq = True Then

                            ' With user sequence, the parts are counted as the length divided by
                            ' 67 for Arabic types or 153 for the others, rounded up. 200 Latin
                            ' characters to 3 numbers gives ceiling(200/153) = 2 parts, so 6
                            ' units; 150 Arabic characters give 3 units per number.
                            If smstype = "Arabic" Or smstype = "ArabicFlash" Or smstype = "LongArabic" Then
                                If nbofmsg = 1 Then
                                    If Len(Message) <= 70 Then
                                        strUnit = 1 * ListViewSendToMobiles.Items.Count
                                    Else
                                        'Arabic user sequence
                                        strUnit = Math.Ceiling(Message.Length / 67) * ListViewSendToMobiles.Items.Count
                                    End If
                                ElseIf nbofmsg > 1 Then
                                    If Len(Message) <= 70 Then
                                        strUnit = 1 * CntMobinString
                                    Else
                                        'Arabic user sequence
                                        strUnit = Math.Ceiling(Message.Length / 67) * CntMobinString
                                    End If
                                End If
                            Else
                                If nbofmsg = 1 Then
                                    If Len(Message) <= 160 Then
                                        strUnit = 1 * ListViewSendToMobiles.Items.Count
                                    Else
                                        'long user sequence
                                        strUnit = Math.Ceiling(Message.Length / 153) * ListViewSendToMobiles.Items.Count
                                    End If
                                ElseIf nbofmsg > 1 Then
                                    If Len(Message) <= 160 Then
                                        strUnit = 1 * CntMobinString
                                    Else
                                        'long user sequence
                                        strUnit = Math.Ceiling(Message.Length / 153) * CntMobinString
                                    End If

                                End If
                            End If
                        End If
                        strNot = "0"
                        strSenderId = ComboBoxSenderID.Text
                        strSource = "TELLERA"
                        ' IDs count upward within an occurrence. The first pass of each occurrence
                        ' re-reads strpath and continues from the ID attribute of the last child
                        ' of a final Messages element, or starts at 1 when the file or its
                        ' messages are absent. If the document's last child is not Messages, strId
                        ' keeps its current value.
                        If CountRounds >= 1 Then 'if one mob list to count rounds
                            strId = strId + 1
                        Else
                            If Not My.Computer.FileSystem.FileExists(strpath) Then
                                strId = 1
                            Else
                                Dim MSGDocCount As New XmlDocument
                                Dim intstrId As Integer
                                Dim xmlnod1 As XmlElement
                                ' With no resolver, Load fetches no external DTDs or entities.
                                MSGDocCount.XmlResolver = Nothing
                                MSGDocCount.Load(strpath)
                                xmlnod1 = MSGDocCount.DocumentElement.LastChild
                                If xmlnod1.LocalName = "Messages" Then
                                    If xmlnod1.HasChildNodes() = False Then
                                        strId = 1
                                    Else
                                        intstrId = xmlnod1.LastChild.Attributes("ID").Value
                                        strId = intstrId + 1
                                    End If
                                End If
                            End If
                        End If
                        ' Every pass of one occurrence carries the same scheduled time, in
                        ' yyyy-MM-dd HH:mm form.
                        If CountRounds = 0 Then
                            strSchedDate = schedDate.ToString("yyyy-MM-dd HH:mm")
                        End If
                        ' Fields are identified only by position, so adding or moving one shifts
                        ' every later field. The creation stamp goes down to milliseconds and
                        ' is followed by the record's number, as occurrences restart CountRounds.
                        strAll = strId & globalSeparator & Today & globalSeparator & strTo & globalSeparator _
                        & strUnit & globalSeparator & strNot & globalSeparator & strSenderId & globalSeparator & smstype _
                         & globalSeparator & Message _
                         & globalSeparator & strSchedDate _
                         & globalSeparator & strunicodeMsg _
                         & globalSeparator & Date.Now.ToString("yyyyMMddHHmmssfff") & intRecord _
                         & globalSeparator & TxtMsgStatus.Text _
                            & globalSeparator & "" _
                            & globalSeparator & idcamp _
                            & globalSeparator & CntMobinString _
                            & globalSeparator & "-"
                        ' boolOutboxRecurrent picks the destination. When set, the record goes to
                        ' the outbox file through CLSEVENT.SaveXMLMessage; otherwise it goes to
                        ' ListViewStrAll, which was emptied at the start of the call.
                        If boolOutboxRecurrent = True Then
                            CLSEVENT.SaveXMLMessage(strAll, strXMLMessageOutboxPath)
                        Else
                            ListViewStrAll.Items.Add(strAll)
                        End If
                        ' intRecord counts records across the whole call. Appended to the creation
                        ' stamp, it keeps stamps distinct when several records are made in the
                        ' same millisecond.
                        intRecord = intRecord + 1
                        If boolwhile = False Then
                            Exit While
                        Else
                            CountRounds = CountRounds + 1
                            ' An icount of 0 means no further batch was prepared, so the
                            ' occurrence is complete. The batch state is reset for the next date,
                            ' and the next pass recopies the backup list.
                            If icount = 0 Then
                                boolwhile = False
                                CountRounds = 0
                                strTo = ""
                                strto1 = ""
                                CntMobinString = 0
                                CountNbreMessages = 1
                                ' Only these four values move schedDate, and the loop ends
                                ' once schedDate passes endDate; any other value ends it here.
                                If ComboBoxRecuSend.Text = "Hourly" Then
                                    schedDate = schedDate.AddHours(1)
                                    strSchedDate = schedDate.ToString("yyyy-MM-dd HH:mm")
                                ElseIf ComboBoxRecuSend.Text = "Daily" Then
                                    schedDate = schedDate.AddDays(1)
                                    strSchedDate = schedDate.ToString("yyyy-MM-dd HH:mm")
                                ElseIf ComboBoxRecuSend.Text = "Weekly" Then
                                    schedDate = schedDate.AddDays(7)
                                    strSchedDate = schedDate.ToString("yyyy-MM-dd HH:mm")
                                ElseIf ComboBoxRecuSend.Text = "Monthly" Then
                                    ' AddMonths clamps to the last day of a shorter month. Each
                                    ' step starts from the previous result, so a start on the 31st
                                    ' keeps the smaller day in all later months.
                                    schedDate = schedDate.AddMonths(1)
                                    strSchedDate = schedDate.ToString("yyyy-MM-dd HH:mm")
                                Else
                                    boolOutboxRecurrent = False
                                    Exit Sub
                                End If
                            End If
                        End If
                    End While
                Else
                    MsgBox("Fill Hours and Minutes and Type of Sending!", MsgBoxStyle.OkOnly)
                End If
            Else
                MsgBox("Fill start and end dates!", MsgBoxStyle.OkOnly)
            End If
        End If


        Exit Sub
' Errors from anywhere above land here and are shown and logged with the method name. This path
' does not clear boolOutboxRecurrent.
error1:
        MessageBox.Show(Err.Description)
        StoreError("<Fill_Message_sched_Recurrent> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Lets only digits and backspace (ChrW(8)) through by marking every other key as handled.
    ''' Pasted text never passes through here; the TextChanged handler cleans it.
    ''' </summary>
    Private Sub ComboBoxMobperMess_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBoxMobperMess.KeyPress
        If e.KeyChar < "0" OrElse e.KeyChar > "9" Then
            If e.KeyChar <> ChrW(8) Then
                e.Handled() = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Strips every non-digit, keeps the caret at the end and clamps the number of mobiles per
    ''' message. Zero, or more than the recipient count, becomes the recipient count; after that,
    ''' anything over 10000 becomes 10000. With 50 recipients, 80 becomes 50; with 20000 recipients,
    ''' 15000 becomes 10000.
    ''' </summary>
    Private Sub ComboBoxMobperMess_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxMobperMess.TextChanged

        If boolCheckComboMulti = True Then Exit Sub
        Dim strText As String = ComboBoxMobperMess.Text
        Dim strClean As String = Nothing
        Dim tend As Integer

        For tend = 0 To strText.Length - 1
            If strText(tend) >= "0" AndAlso strText(tend) <= "9" Then
                boolCheckComboMulti = True
                strClean += strText(tend)
                boolCheckComboMulti = False
            End If
        Next
        ComboBoxMobperMess.Text = strClean
        ComboBoxMobperMess.SelectionStart = ComboBoxMobperMess.Text.Length
        If (ComboBoxMobperMess.Text) <> "" Then

            If CLng(ComboBoxMobperMess.Text) > ListViewSendToMobiles.Items.Count Or CLng(ComboBoxMobperMess.Text) = 0 Then ComboBoxMobperMess.Text = CStr(ListViewSendToMobiles.Items.Count)
            If CLng(ComboBoxMobperMess.Text) > 10000 Then ComboBoxMobperMess.Text = "10000"
        End If
    End Sub
    ''' <summary>
    ''' Keeps only digits and commas, so numbers can be typed as a list such as 100,111. Text is
    ''' reassigned only when something was removed, so the event raised by that assignment finds
    ''' nothing to strip and stops there.
    ''' </summary>
    Private Sub TextBoxMobile_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxMobile.TextChanged

        If boolCheckNumbers = True Then Exit Sub
        Dim strtext As String = TextBoxMobile.Text
        Dim strclean As String = Nothing
        Dim tes As Integer

        For tes = 0 To strtext.Length - 1
            If Not (strtext(tes) < "0" OrElse strtext(tes) > "9") OrElse strtext(tes) = "," Then
                boolCheckNumbers = True
                strclean += strtext(tes)
                boolCheckNumbers = False
            End If
        Next
        If TextBoxMobile.Text <> strclean Then TextBoxMobile.Text = strclean
        TextBoxMobile.SelectionStart = TextBoxMobile.TextLength
    End Sub

    ''' <summary>
    ''' When the chosen day is today, an hour already past is refused and replaced by the current
    ''' hour; later days accept any hour. Only the date part of the picker is compared.
    ''' </summary>
    Private Sub ComboBoxMultiHours_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxMultiHours.SelectedIndexChanged
        If CDate(DTPickerMulti.Value.Date) = CDate(Now.Date) Then
            If CInt(ComboBoxMultiHours.Text) < Hour(Now) Then
                MsgBox("Hour value must be greater then NOW!", MsgBoxStyle.OkOnly)
                ComboBoxMultiHours.Text = Now.Hour
            End If
        End If
    End Sub

    ''' <summary>
    ''' On today's date within the current hour, a minute already past is replaced by the current
    ''' minute, which is first added to the item list. Earlier hours are left to the hour handler.
    ''' </summary>
    Private Sub ComboBoxMultiMinutes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxMultiMinutes.SelectedIndexChanged
        If CDate(DTPickerMulti.Value.Date) = CDate(Now.Date) And CInt(ComboBoxMultiHours.Text) >= Now.Hour Then
            If CInt(ComboBoxMultiMinutes.Text) < Minute(Now) And CInt(ComboBoxMultiHours.Text) = Hour(Now) Then
                MsgBox("Minutes value must be greater then NOW!", MsgBoxStyle.OkOnly)
                ComboBoxMultiMinutes.Items.Add(Now.Minute)
                ComboBoxMultiMinutes.Text = Now.Minute
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the multi hour check, but keyed on DTPickerRecuStart's date.
    ''' </summary>
    Private Sub ComboBoxRecuHours_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxRecuHours.SelectedIndexChanged
        ' The check runs only when an hour is picked, so moving DTPickerRecuStart to today
        ' afterwards does not run it again.
        If CDate(DTPickerRecuStart.Value.Date) = CDate(Now.Date) Then
            If CInt(ComboBoxRecuHours.Text) < Hour(Now) Then
                MsgBox("Hour value must be greater then NOW!", MsgBoxStyle.OkOnly)
                ComboBoxRecuHours.Text = Now.Hour
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the minute rule to the recurrent start: on today's date and in the current hour, a
    ''' past minute becomes the current minute. It runs only when a minute is picked, so a later
    ''' change of hour or date does not re-check it.
    ''' </summary>
    Private Sub ComboBoxRecuMinutes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxRecuMinutes.SelectedIndexChanged
        If CDate(DTPickerRecuStart.Value.Date) = CDate(Now.Date) And CInt(ComboBoxRecuHours.Text) >= Now.Hour Then
            If CInt(ComboBoxRecuMinutes.Text) < Minute(Now) And CInt(ComboBoxRecuHours.Text) = Hour(Now) Then
                MsgBox("Minutes value must be greater then NOW!", MsgBoxStyle.OkOnly)
                ComboBoxRecuMinutes.Items.Add(Now.Minute)
                ComboBoxRecuMinutes.Text = Now.Minute
            End If
        End If
    End Sub

    ''' <summary>
    ''' A past date is reset to today only while the picker is enabled, so values assigned while it
    ''' is disabled are left alone.
    ''' </summary>
    Private Sub DTPickerMulti_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTPickerMulti.ValueChanged
        If CDate(DTPickerMulti.Value.Date) < CDate(Now.Date) And (DTPickerMulti.Enabled = True) Then
            MsgBox("You must choose a date greater or equal to today!", MsgBoxStyle.Information, "Wrong Date chosen...")
            DTPickerMulti.Value = Now.Date
        End If
    End Sub
    ''' <summary>
    ''' Runs two checks in order. First, a past start becomes today while the picker is enabled.
    ''' Then a start after the end date also becomes today, whether or not the picker is enabled.
    ''' For example, with the end two days ahead, moving the start five days ahead reverts it to
    ''' today.
    ''' </summary>
    Private Sub DTPickerRecuStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTPickerRecuStart.ValueChanged
        If CDate(DTPickerRecuStart.Value.Date) < CDate(Now.Date) And (DTPickerRecuStart.Enabled = True) Then
            MsgBox("You must choose a date greater or equal to today!", MsgBoxStyle.Information, "Wrong Date chosen...")
            DTPickerRecuStart.Value = Now.Date
        End If
        If CDate(DTPickerRecuStart.Value.Date) > CDate(DTPickerRecuEnd.Value.Date) Then
            MsgBox("You must choose a date greater or equal to today!", MsgBoxStyle.Information, "Wrong Date chosen...")
            DTPickerRecuStart.Value = Now.Date
        End If
    End Sub
    ''' <summary>
    ''' A past end becomes today while enabled. Then, while enabled, an end before the start takes
    ''' the start's value, so the range covers at least the start day. Assigning Value raises this
    ''' handler again, and that second run passes both checks.
    ''' </summary>
    Private Sub DTPickerRecuEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTPickerRecuEnd.ValueChanged
        If CDate(DTPickerRecuEnd.Value.Date) < CDate(Now.Date) And (DTPickerRecuEnd.Enabled = True) Then
            MsgBox("You must choose a date greater or equal to today!", MsgBoxStyle.Information, "Wrong Date chosen...")
            DTPickerRecuEnd.Value = Now.Date
        End If
        If (DTPickerRecuEnd.Enabled = True) Then
            If CDate(DTPickerRecuEnd.Value.Date) < CDate(DTPickerRecuStart.Value.Date) Then
                MsgBox("You must choose a date greater or equal to today!", MsgBoxStyle.Information, "Wrong Date chosen...")
                DTPickerRecuEnd.Value = DTPickerRecuStart.Value
            End If
        End If
    End Sub
End Class
