' Splits the send form's recipient list into batches of a chosen size. Each batch becomes one
' scheduled message record, and the batches' send times are spaced by an hourly, daily, weekly or
' monthly step. Fill_Message_sched_Multi repeats through GoTo jumps. It uses up a backup copy of
' the recipients and relies on form-level counters, plus strto1, to pass the next batch from one
' round to the next. Each record is saved to the outbox XML or added to ListViewStrAll. The tree
' handlers keep group parents and children checked consistently, and the schedule-type combo shows
' the matching panel.
Imports System.Web
Imports System.Math
Imports System.Xml
Imports System.ComponentModel
Imports System.Web.Mail
Imports System.Web.HttpUtility


Partial Public Class FrmSend
    Inherits System.Windows.Forms.Form


#Region " Dealing with MultiSend "

    ''' <summary>
    ''' Builds one record per batch of recipients, reading the next free message ID from the XML
    ''' file at strpath. It only acts when the schedule type is "Multi", a start date is picked, and
    ''' a frequency and batch size are chosen; otherwise it does nothing or shows a prompt.
    ''' </summary>
    Public Sub Fill_Message_sched_Multi(ByVal strpath As String)

        ' Any runtime error, such as a batch size that is not a number or a date that will not
        ' parse, jumps to err, which shows and logs the message.
        On Error GoTo err

        ListViewStrAll.Items.Clear()

        Dim nbreitems As Long
        Dim remItems As Integer
        Dim strAddress As String = ""
        Dim length As Double

        ' These counters and strto1 are form fields that persist between calls, so they must be
        ' reset before a new series starts.
        CountRounds = 0
        CountNbreMessages = 1

        strAddress = Nothing
        strto1 = Nothing 'variable used for multi

        Dim Num As Long = 0
        Dim num1 As Integer
        If ComboBoxChoseSchedType.Text = "Multi" Then
            If (DTPickerMulti.Text <> "") Then


                If ComboBoxMultiSend.Text <> "" And ComboBoxMobperMess.Text <> "" Then

' Each round jumps back here. A Dim without an initializer below this label keeps its value across
' the jump, which is how millcurrday carries the previous round's date forward.
addrec:             Dim i As Integer

                    Dim CampaignId As String = ""

                    If labidcamp.Text = "" Then
                        CampaignId = "" 'this is for normal campaign or campaign from groups
                    Else
                        CampaignId = labidcamp.Text 'this is a campaign from excel
                    End If

                    ' Number of batches, rounded up. For example, 5 recipients with 2 per message
                    ' gives 5 \ 2 = 2, remainder 1, so 3 batches.
                    nbreitems = (ListViewSendToMobiles.Items.Count) \ (ComboBoxMobperMess.Text)
                    remItems = (ListViewSendToMobiles.Items.Count) Mod CLng(ComboBoxMobperMess.Text)
                    If remItems <> 0 Then
                        nbreitems = nbreitems + 1
                    End If

                    'create the strall

                    If (CountRounds < 1) Then 'here when the round is the first

                        ' The backup copy is used up by blanking each entry as it is taken, so
                        ' ListViewSendToMobiles itself stays intact for the unit counts below.
                        ListViewMobilesBackUp.Items.Clear()

                        For i = 0 To (ListViewSendToMobiles.Items.Count) - 1
                            ListViewMobilesBackUp.Items.Add(ListViewSendToMobiles.Items(i).Text)
                        Next
                    End If


                    ' When the batch size equals the list size, every recipient goes into a single
                    ' record and the series ends after one round.
                    If (CLng(ComboBoxMobperMess.Text) = ListViewSendToMobiles.Items.Count) Then

                        For i = 0 To (ListViewSendToMobiles.Items.Count) - 1
                            ' Prepending reverses the order, so recipients m1, m2, m3 produce
                            ' "m3,m2,m1,", and the trailing comma is cut on the next line.
                            strAddress = ListViewSendToMobiles.Items(i).Text & "," & strAddress
                        Next
                        If strAddress.Substring(strAddress.Length - 1, 1) = "," Then strAddress = strAddress.Substring(0, strAddress.Length - 1)
                        nbreitems = 1
                        CountNbreMessages = CountNbreMessages + 1

                    Else

                        ' First round of a split list: take up to one batch from the front of the
                        ' backup and blank those entries. A batch size larger than the list takes
                        ' the whole list.
                        If ((CLng(ComboBoxMobperMess.Text) <> ListViewSendToMobiles.Items.Count) And (CountNbreMessages = 1)) Then

                            For i = 0 To Min(CInt(ComboBoxMobperMess.Text), ListViewMobilesBackUp.Items.Count) - 1
                                strAddress = ListViewMobilesBackUp.Items(i).Text & "," & strAddress
                                Num = Num + 1

                                ListViewMobilesBackUp.Items(i).Text = ""
                            Next
                            If strAddress.Substring(strAddress.Length - 1, 1) = "," Then strAddress = strAddress.Substring(0, strAddress.Length - 1)
                            CountNbreMessages = CountNbreMessages + 1

                        ElseIf ((CLng(ComboBoxMobperMess.Text) <> ListViewSendToMobiles.Items.Count) And (CountNbreMessages <> 1)) Then

                            ' Later rounds reuse the batch that the previous round collected in
                            ' strto1, along with its size in num1.
                            strAddress = strto1
                            CountNbreMessages = CountNbreMessages + 1
                            Num = num1
                            num1 = 0
                        End If

                        strto1 = "" 'clean tout
                        ' Pre-collects the next batch. Taken entries are blank, so the scan skips
                        ' them and takes entries whose index is below batch size ×
                        ' CountNbreMessages. With 5 recipients, 2 per message and
                        ' CountNbreMessages = 2, indices 2 and 3 are taken.
                        For i = 0 To (ListViewMobilesBackUp.Items.Count) - 1

                            ' When every remaining entry is blank there is no further batch, and
                            ' control jumps straight to building the record.
                            While (ListViewMobilesBackUp.Items(i).Text = "")
                                i = i + 1
                                If Not (i < ListViewMobilesBackUp.Items.Count) Then GoTo ended
                            End While
                            If (i < CLng(ComboBoxMobperMess.Text) * CountNbreMessages) Then
                                strto1 = ListViewMobilesBackUp.Items(i).Text & "," & strto1
                                num1 = num1 + 1
                                ListViewMobilesBackUp.Items(i).Text = ""
                            Else : Exit For
                            End If

                            If strto1.Substring(strto1.Length - 1, 1) = "," Then strto1 = strto1.Substring(0, strto1.Length - 1)
                        Next
                    End If
ended:
                    ' Message keeps the raw text, while strunicodeMsg holds the form that CLSEVENT
                    ' produces for the chosen SMS type.
                    If (smstype = "Normal" Or smstype = "NormalFlash") Then

                        Message = TextBoxMsg.Text
                        strunicodeMsg = TextBoxMsg.Text

                    ElseIf (smstype = "Arabic" Or smstype = "ArabicFlash") Then

                        Message = TextBoxMsg.Text
                        strunicodeMsg = CLSEVENT.GetUnicode(Message)

                    ElseIf (smstype = "Long") Then

                        strunicodeMsg = CLSEVENT.GetLongMessage(TextBoxMsg.Text)
                        Message = TextBoxMsg.Text

                    ElseIf (smstype = "LongArabic") Then

                        strunicodeMsg = CLSEVENT.GetLongArabic(TextBoxMsg.Text)
                        Message = TextBoxMsg.Text
                    End If

                    strUnit = Nothing
                    If (smstype = "Normal" Or smstype = "NormalFlash" Or smstype = "Long") Then

                        ' Normal and long texts are billed at 1 unit up to 160 characters and
                        ' otherwise at ceil(length / 153). A 200-character text in a batch of 2
                        ' costs 2 × 2 = 4 units.
                        length = Ceiling((Len(Message)) / 153)

                        ' A single batch is billed against the whole recipient list, while split
                        ' batches are billed against Num, the size of the current batch.
                        If (nbreitems = 1) Then
                            If (Len(Message) <= 160) Then strUnit = 1 * ListViewSendToMobiles.Items.Count
                            If (Len(Message) > 160) Then strUnit = ((length) * ListViewSendToMobiles.Items.Count)
                        ElseIf (nbreitems > 1) Then
                            If (Len(Message) <= 160) Then strUnit = 1 * Num
                            If (Len(Message) > 160) Then strUnit = ((length) * Num)
                        End If

                    Else

                        ' Unicode texts are billed at 1 unit up to 70 characters and otherwise at
                        ' ceil(length / 67), so a 150-character text costs 3 units per recipient.
                        length = Ceiling((Len(Message)) / 67)

                        If (nbreitems = 1) Then
                            If (Len(Message) <= 70) Then strUnit = 1 * ListViewSendToMobiles.Items.Count
                            If (Len(Message) > 70) Then strUnit = ((length) * ListViewSendToMobiles.Items.Count)
                        ElseIf (nbreitems > 1) Then
                            If (Len(Message) <= 70) Then strUnit = 1 * Num
                            If (Len(Message) > 70) Then strUnit = ((length) * Num)
                        End If

                    End If

                    strNot = "0"
                    strSenderId = ComboBoxSenderID.Text
                    strSource = "TELLERA"

                    ' Only the first round reads the file; later rounds just take the next number
                    ' after the previous record's ID.
                    If (CountRounds >= 1) Then

                        strId = strId + 1

                    Else 'here when the round is the first
                        If Not My.Computer.FileSystem.FileExists(strpath) Then
                            strId = 1
                        Else

                            Dim lastId As Integer

                            Dim doc As New XmlDocument
                            doc.Load(strpath)

                            Dim curr As XmlElement

                            curr = doc.DocumentElement.LastChild
                            ' The ID comes from the last child of the last "Messages" element plus
                            ' 1. If the last element has another name, strId keeps its previous
                            ' value.
                            If curr.LocalName = "Messages" Then
                                If Not curr.HasChildNodes Then
                                    strId = 1
                                Else
                                    lastId = CType(curr.LastChild.Attributes("ID").Value, Integer)
                                    strId = lastId + 1
                                End If
                            End If
                        End If

                    End If

                    'if it is the first time to take the date if not increase the date depending of the frequency

                    Dim millcurrday As Date
                    ' The picker date and combo time are joined as text and parsed with the
                    ' current culture, so an unparsable result falls into the error handler.
                    If CountRounds = 0 Then
                        millcurrday = CType((DTPickerMulti.Text & " " & ComboBoxMultiHours.Text & ":" & ComboBoxMultiMinutes.Text), Date)
                        strSchedDate = millcurrday.ToString("yyyy-MM-dd") & " " & ComboBoxMultiHours.Text & ":" & ComboBoxMultiMinutes.Text
                    End If

                    ' Each later round adds one step to the prior round's date, so a Weekly series
                    ' lands at start, +7, +14 and +21 days.
                    If (CountRounds <> 0) Then

                        If (ComboBoxMultiSend.Text = "Hourly") Then
                            millcurrday = millcurrday.AddHours(1)
                            strSchedDate = millcurrday.ToString("yyyy-MM-dd HH:mm")
                        ElseIf (ComboBoxMultiSend.Text = "Daily") Then
                            millcurrday = millcurrday.AddDays(1)
                            strSchedDate = millcurrday.ToString("yyyy-MM-dd HH:mm")
                        ElseIf (ComboBoxMultiSend.Text = "Weekly") Then
                            millcurrday = millcurrday.AddDays(7)
                            strSchedDate = millcurrday.ToString("yyyy-MM-dd HH:mm")
                        ElseIf (ComboBoxMultiSend.Text = "Monthly") Then
                            millcurrday = millcurrday.AddMonths(1)
                            strSchedDate = millcurrday.ToString("yyyy-MM-dd HH:mm")
                        End If

                    End If

                    ' The record is separator-joined. The token field is a millisecond timestamp
                    ' followed by the round number, so records built in the same millisecond still
                    ' differ. An empty field sits between the status and the campaign ID.
                    strAll = strId & globalSeparator & Today _
                                             & globalSeparator & strAddress & globalSeparator & strUnit _
                                             & globalSeparator & strNot & globalSeparator & strSenderId _
                                             & globalSeparator & smstype & globalSeparator & Message _
                                             & globalSeparator & strSchedDate & globalSeparator & strunicodeMsg _
                                             & globalSeparator & DateTime.Now.ToString("yyyyMMddHHmmssfff") & CountRounds _
                                             & globalSeparator & TxtMsgStatus.Text & globalSeparator _
                                             & globalSeparator & CampaignId & globalSeparator & Num _
                                             & globalSeparator & "-"


                    ' boolOutboxMulti selects whether the record is saved straight to the outbox
                    ' XML or listed for the caller to process.
                    If boolOutboxMulti = True Then ' if the function is called from the outbox
                        CLSEVENT.SaveXMLMessage(strAll, strXMLMessageOutboxPath)
                    Else
                        ListViewStrAll.Items.Add(strAll)
                    End If

                    ' CountNbreMessages starts at 1 and rises once per round, so it reaches
                    ' nbreitems + 1 exactly after the last batch has been recorded.
                    If (CountNbreMessages = nbreitems + 1) Then
                        GoTo ende
                    Else
                        CountRounds = CountRounds + 1
                        GoTo addrec
                    End If
ende:

                    ' The flag is cleared here so the next call defaults to filling
                    ' ListViewStrAll.
                    boolOutboxMulti = False ' this keep it always false
                    Exit Sub

                Else : MsgBox("Fill Credentials first")
                End If

            Else : MsgBox("Chose a starting date!")
            End If
        End If

        Exit Sub

' Logs with the method name as a prefix so stored errors can be traced to this routine.
err:
        MessageBox.Show(Err.Description)
        StoreError("<Fill_Message_sched_Multi> " & Err.Description)

    End Sub

    ''' <summary>
    ''' Handles a two-level tree whose parents are root nodes. Checking a parent copies its state to
    ''' all children, and checking a child sets the parent to checked when any sibling is checked.
    ''' </summary>
    Private Sub trGroups_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trGroups.AfterCheck

        If e.Node.Parent Is Nothing Then

            If boolNodeChecking = True Then
                Exit Sub 'if the check changed by the code, do not accure the function
            Else
                ' Setting the children raises AfterCheck for each one; this flag makes those
                ' nested calls return at once instead of recomputing the parent.
                boolParentNodeChecking = True
                For i = 0 To trGroups.Nodes(e.Node.Index).Nodes.Count - 1
                    trGroups.Nodes(e.Node.Index).Nodes(i).Checked = e.Node.Checked
                Next
                boolParentNodeChecking = False
            End If

        Else
            If boolParentNodeChecking = True Then
                Exit Sub
            Else
                Dim boolchecked As Boolean = False
                ' Setting the parent's Checked below raises AfterCheck for the parent; this flag
                ' stops that call from pushing the state back down to all children.
                boolNodeChecking = True
                For i = 0 To trGroups.Nodes(e.Node.Parent.Index).Nodes.Count - 1
                    If trGroups.Nodes(e.Node.Parent.Index).Nodes(i).Checked = True Then
                        boolchecked = True
                    End If
                Next

                ' One checked child is enough to check the parent, and the parent is unchecked
                ' only when no child is checked.
                If boolchecked = True Then
                    trGroups.Nodes(e.Node.Parent.Index).Checked = True
                    boolchecked = False
                Else
                    trGroups.Nodes(e.Node.Parent.Index).Checked = False
                End If
                boolNodeChecking = False
            End If
        End If

    End Sub

    Private Sub chkGroups_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGroups.CheckedChanged
        Dim nodeIndex As Integer

        ' Each change also cascades to the children through AfterCheck.
        For nodeIndex = 0 To trGroups.Nodes.Count - 1
            trGroups.Nodes(nodeIndex).Checked = chkGroups.Checked
        Next

    End Sub

    Private Sub ComboBoxChoseSchedType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxChoseSchedType.SelectedIndexChanged
        'for hiding the panels from individual to recurrent

        If ComboBoxChoseSchedType.Text = "Single" Then
            Panelsingle.Enabled = True
            Panelsingle.Visible = True
            ' Each panel's date pickers are reset to today whenever its type is chosen, so a Multi
            ' series starts from today unless the picker is changed afterwards.
            DTPicker.Value = Today
            PanelMulti.Enabled = False
            PanelMulti.Visible = False
            PanelRecurrent.Enabled = False
            PanelRecurrent.Visible = False
        ElseIf ComboBoxChoseSchedType.Text = "Multi" Then
            Panelsingle.Enabled = False
            Panelsingle.Visible = False
            PanelMulti.Enabled = True
            PanelMulti.Visible = True
            DTPickerMulti.Value = Today
            PanelRecurrent.Enabled = False
            PanelRecurrent.Visible = False
        ElseIf ComboBoxChoseSchedType.Text = "Recurrent" Then
            Panelsingle.Enabled = False
            Panelsingle.Visible = False
            PanelMulti.Enabled = False
            PanelMulti.Visible = False
            PanelRecurrent.Enabled = True
            PanelRecurrent.Visible = True
            DTPickerRecuEnd.Value = Today
            DTPickerRecuStart.Value = Today
        End If

    End Sub

#End Region

End Class
