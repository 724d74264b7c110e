' Builds the delimited outbox rows for a scheduled SMS from the send form, and can split the
' recipient list into fixed-size batches. It also saves those rows to the outbox XML file when a
' send cannot go out directly. Fill_Message_sched loops with GoTo and adds one
' globalSeparator-joined row per batch to FrmSend.ListViewStrAll. It shares module-level state
' (CountRounds, CountNbreMessages, strTo, strto1, CntMobinString, nbofmsg, strId) and resets that
' state on entry. FillOutboxWhenConnectionTimedOut runs the filler for the current send mode, then
' saves the rows, using OutboxCompareKey to skip any that match the backup list. The last two
' routines create skeleton group and phone book XML files.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System
Imports System.Xml
Imports System.Xml.Linq
Imports System.IO

Partial Module Module1
    '____________________global variables_______________________
    Public Sub Fill_Message_sched(ByVal strPath As String)
        ' x carries the size of the batch collected in strto1 from one round to the next; as a
        ' local of this call it keeps its value across each GoTo Redo1.
        Dim x As Integer
        On Error GoTo L1
        ''''''''''' Fiiling strAll '''''''''''''''''''''''''''''''''
        FrmSend.ListViewStrAll.Items.Clear()
        ' These counters and recipient strings are module-level, so they are reset here, before
        ' Redo1, and not on each round.
        CountRounds = 0
        CountNbreMessages = 1
        strTo = Nothing
        strto1 = Nothing
        CntMobinString = 0

Redo1:
        Dim i As Integer
        Dim strLabelIdADS As String = ""

        If FrmSend.labidcamp.Text = "" Then
            strLabelIdADS = ""
        Else
            strLabelIdADS = FrmSend.labidcamp.Text
        End If
        If ((FrmSend.CheckBoxSplitMessagePerMobiles.Checked) And (FrmSend.ComboBoxNbMobilesPerMessage.Text <> "")) Then

            ' nbofmsg is a ceiling division of mobiles by batch size: 25 mobiles with 10 per
            ' message give 25 \ 10 = 2, remainder 5, so 3 messages.
            nbofmsg = FrmSend.ListViewSendToMobiles.Items.Count \ CLng(FrmSend.ComboBoxNbMobilesPerMessage.Text)
            remainder1 = FrmSend.ListViewSendToMobiles.Items.Count Mod CLng(FrmSend.ComboBoxNbMobilesPerMessage.Text)
            If remainder1 <> 0 Then
                nbofmsg = nbofmsg + 1
            End If
        End If
        ' The backup copy is made only in the first round. Later rounds blank its entries as they
        ' are used, so a blank text marks a mobile already placed in a batch.
        If CountRounds < 1 Then
            FrmSend.ListViewMobilesBackUp.Items.Clear()
            For i = 0 To FrmSend.ListViewSendToMobiles.Items.Count - 1
                FrmSend.ListViewMobilesBackUp.Items.Add((FrmSend.ListViewSendToMobiles.Items(i).Text))
            Next
        End If

        ' Without splitting, all recipients go into one comma-joined string, in reverse order
        ' because each is prepended. CountNbreMessages becomes 2 = nbofmsg + 1, so exactly one row
        ' is produced.
        If FrmSend.CheckBoxSplitMessagePerMobiles.Checked = False Then
            For i = 0 To FrmSend.ListViewSendToMobiles.Items.Count - 1
                strTo = FrmSend.ListViewSendToMobiles.Items(i).Text & "," & strTo
            Next
            ' check last ,
            If strTo.Substring(strTo.Length - 1, 1) = "," Then

                strTo = strTo.Substring(0, strTo.Length - 1)
            End If
            nbofmsg = 1
            CountNbreMessages = CountNbreMessages + 1
        Else
            ' First round of a split: the first N mobiles (or all, if fewer) become strTo and are
            ' blanked in the backup. CntMobinString counts them for the unit calculation.
            If FrmSend.CheckBoxSplitMessagePerMobiles.Checked And FrmSend.ComboBoxNbMobilesPerMessage.Text <> "" And CountNbreMessages = 1 Then
                For i = 0 To Math.Min(CLng(FrmSend.ComboBoxNbMobilesPerMessage.Text), FrmSend.ListViewMobilesBackUp.Items.Count) - 1

                    strTo = FrmSend.ListViewMobilesBackUp.Items(i).Text & "," & strTo
                    CntMobinString = CntMobinString + 1
                    FrmSend.ListViewMobilesBackUp.Items(i).Text = ""
                Next
                ' check last ,
                If strTo.Substring(strTo.Length - 1, 1) = "," Then

                    strTo = strTo.Substring(0, strTo.Length - 1)
                End If
                CountNbreMessages = CountNbreMessages + 1
            Else
                ' Later rounds take the batch prepared in strto1 during the previous round, and
                ' its size saved in x.
                If FrmSend.CheckBoxSplitMessagePerMobiles.Checked And FrmSend.ComboBoxNbMobilesPerMessage.Text <> "" And CountNbreMessages <> 1 Then
                    strTo = strto1
                    CountNbreMessages = CountNbreMessages + 1
                    CntMobinString = x
                    x = 0
                End If

            End If
            ' Prepare the next batch. Skip blanked entries, then take mobiles while the index is
            ' below N times CountNbreMessages. With N = 10, after the first round
            ' CountNbreMessages is 2, so indices 10 to 19 go into strto1. Running past the end of
            ' the list jumps to L.
            strto1 = ""
            For i = 0 To FrmSend.ListViewMobilesBackUp.Items.Count - 1
                While FrmSend.ListViewMobilesBackUp.Items(i).Text = ""
                    i = i + 1
                    If i >= FrmSend.ListViewMobilesBackUp.Items.Count Then
                        GoTo L
                    End If
                End While

                If (i < CLng(FrmSend.ComboBoxNbMobilesPerMessage.Text) * CountNbreMessages) Then
                    strto1 = FrmSend.ListViewMobilesBackUp.Items(i).Text & "," & strto1
                    x = x + 1

                    FrmSend.ListViewMobilesBackUp.Items(i).Text = ""
                Else
                    Exit For
                End If
                ' Because each number is prepended, only the first one added leaves a trailing
                ' comma; trimming it on each pass keeps strto1 free of it.
                If strto1.Substring(strto1.Length - 1, 1) = "," Then

                    strto1 = strto1.Substring(0, strto1.Length - 1)
                End If
            Next

        End If

L:

        ' The text is kept as typed in Message and, in strunicodeMsg, in the form produced for the
        ' chosen smstype. For Normal and NormalFlash the two are the same.
        If smstype = "Normal" Or smstype = "NormalFlash" Then

            Message = FrmSend.TextBoxMsg.Text

            strunicodeMsg = FrmSend.TextBoxMsg.Text


        Else
            If smstype = "Arabic" Or smstype = "ArabicFlash" Then

                Message = FrmSend.TextBoxMsg.Text
                strunicodeMsg = CLSEVENT1.GetUnicode(Message)
            Else
                If smstype = "Long" Then
                    strunicodeMsg = CLSEVENT1.GetLongMessage(FrmSend.TextBoxMsg.Text)
                    Message = FrmSend.TextBoxMsg.Text
                Else
                    If smstype = "LongArabic" Then
                        strunicodeMsg = CLSEVENT1.GetLongArabic(FrmSend.TextBoxMsg.Text)
                        Message = FrmSend.TextBoxMsg.Text

                    End If
                End If
            End If

        End If
        ''''''''''''''''''''' calculate strUnit''''''''''''
        strUnit = Nothing
        ' Units are message parts times recipients. For Normal, NormalFlash and Long, up to 160
        ' characters is one part; beyond that, parts hold 153, so a 200-character text gives
        ' Ceiling(200/153) = 2. A single message counts every mobile in the list, while a split
        ' message counts only its batch.
        If smstype = "Normal" Or smstype = "NormalFlash" Or smstype = "Long" Then
            Dim x1 As Double
            x1 = Math.Ceiling(Len(Message) / 153)
            If nbofmsg = 1 Then
                If Len(Message) <= 160 Then
                    strUnit = 1 * (FrmSend.ListViewSendToMobiles.Items.Count)
                End If
                If Len(Message) > 160 Then
                    strUnit = x1 * (FrmSend.ListViewSendToMobiles.Items.Count)
                End If
            Else
                If nbofmsg > 1 Then
                    If Len(Message) <= 160 Then
                        strUnit = 1 * CntMobinString
                    End If
                    If Len(Message) > 160 Then
                        strUnit = x1 * CntMobinString

                    End If

                End If
            End If
        Else

            ' Other types allow 70 characters in one part and 67 per part beyond that: a
            ' 100-character text gives Ceiling(100/67) = 2 units per recipient.
            Dim x2 As Double
            x2 = Math.Ceiling(Len(Message) / 67)
            If nbofmsg = 1 Then
                If Len(Message) <= 70 Then
                    strUnit = 1 * (FrmSend.ListViewSendToMobiles.Items.Count)
                End If
                If Len(Message) > 70 Then
                    strUnit = x2 * (FrmSend.ListViewSendToMobiles.Items.Count)
                End If
            Else
                If nbofmsg > 1 Then
                    If Len(Message) <= 70 Then
                        strUnit = 1 * CntMobinString
                    End If
                    If Len(Message) > 70 Then
                        strUnit = x2 * CntMobinString

                    End If
                End If
            End If
        End If


        strNot = "0"
        strSenderId = FrmSend.ComboBoxSenderID.Text
        strSource = "TELLERA"
        ' Only the first round reads the outbox file; later rounds in the same call number their
        ' rows consecutively from the ID just used.
        If CountRounds >= 1 Then

            strId = strId + 1
        Else

            If Not My.Computer.FileSystem.FileExists(strPath) Then
                strId = 1
            Else
                Dim xmlmessage As New System.Xml.XmlDocument
                Dim Root As XmlElement
                Dim position As Integer
                xmlmessage.Load(strPath)
                ' The ID follows the ID attribute of the last message, read when the root's last
                ' child is a Messages element. An empty Messages element or a missing file starts
                ' numbering at 1.
                Root = CType(xmlmessage.DocumentElement.LastChild, XmlElement)
                If (Root.LocalName = "Messages") Then
                    If Root.HasChildNodes = False Then
                        strId = 1
                    Else
                        position = Root.LastChild.Attributes("ID").Value
                        strId = position + 1
                    End If
                End If


            End If
        End If
        ' The schedule is the picker's date as yyyy-MM-dd, a space, then the hour and minute combo
        ' texts joined by a colon.
        strSchedDate = FrmSend.DTPicker.Value.ToString("yyyy-MM-dd") + " " + FrmSend.ComboHours.Text + ":" + FrmSend.ComboMinutes.Text

        ' FillOutboxWhenConnectionTimedOut compares every field except the ID, the date and the
        ' millisecond timestamp in its duplicate check.
        strAll = strId & globalSeparator & Today & globalSeparator & strTo & globalSeparator & strUnit & globalSeparator & strNot & globalSeparator & strSenderId & globalSeparator & smstype & globalSeparator & Message & globalSeparator & strSchedDate & globalSeparator & strunicodeMsg & globalSeparator & DateTime.Now.ToString("yyyyMMddHHmmssfff") & CountRounds & globalSeparator & FrmSend.TxtMsgStatus.Text & globalSeparator & "" & globalSeparator & strLabelIdADS & globalSeparator & CntMobinString & globalSeparator & "-"
        ' Field positions: ID 0, today's date 1, recipients 2, units 3, message 7, schedule 8.
        ' Field 10 is a millisecond timestamp with CountRounds appended, so rows from one call
        ' differ. OutboxCompareKey depends on these positions.
        FrmSend.ListViewStrAll.Items.Add(strAll)
        ' CountNbreMessages rises once per round, so 3 batches stop after the third row, when it
        ' reaches 4.
        If CountNbreMessages = nbofmsg + 1 Then
            Exit Sub
        Else

            CountRounds = CountRounds + 1
            GoTo Redo1

        End If

        Exit Sub
' Any runtime error ends the whole build; rows already added stay in ListViewStrAll.
L1:     MessageBox.Show(Err.Description)
        StoreError("<Fill_Message_sched>" & " " & Err.Description)

    End Sub 'Fill_Message_sched
    Public Sub FillOutboxWhenConnectionTimedOut()

        Dim rows, i As Integer
        Dim boolStrAllExt As Boolean


        On Error GoTo L1
        ' Nothing is built or saved unless the send form is open.
        If Not System.Windows.Forms.Application.OpenForms.OfType(Of Form)().Contains(FrmSend) Then

            Exit Sub
        End If

        ' ListViewStrAll is filled by the routine for the send mode; the Multi and Recurrent flags
        ' are set before their fillers run.
        If FrmSend.OptionSendNow.Checked Then

            Fill_Message(strXMLMessageOutboxPath)

        ElseIf FrmSend.ComboBoxChoseSchedType.Text = "Single" Then
            Fill_Message_sched(strXMLMessageOutboxPath)
        ElseIf FrmSend.ComboBoxChoseSchedType.Text = "Multi" Then
            boolOutboxMulti = True
            FrmSend.Fill_Message_sched_Multi(strXMLMessageOutboxPath)
        ElseIf FrmSend.ComboBoxChoseSchedType.Text = "Recurrent" Then
            boolOutboxRecurrent = True
            FrmSend.Fill_Message_sched_Recurrent(strXMLMessageOutboxPath)
        End If
        ' Rows whose fields, apart from the ID, date and timestamp, match a backup row are not
        ' saved again under a new ID.
        If FrmSend.ListViewstrAllBackup.Items.Count > 0 Then
            ' Each new row is compared against every backup row, and the first match stops it from
            ' being saved.
            For rows = 0 To FrmSend.ListViewStrAll.Items.Count - 1
                boolStrAllExt = False
                For i = 0 To FrmSend.ListViewstrAllBackup.Items.Count - 1
                    If (OutboxCompareKey(FrmSend.ListViewStrAll.Items(rows).Text) = OutboxCompareKey(FrmSend.ListViewstrAllBackup.Items(i).Text)) Then
                        boolStrAllExt = True
                        Exit For
                    End If
                Next
                If boolStrAllExt = False Then
                    CLSEVENT1.SaveXMLMessage(FrmSend.ListViewStrAll.Items(rows).Text, strXMLMessageOutboxPath)
                End If

            Next
        Else

            ' With no backup rows, every row is saved.
            For i = 0 To FrmSend.ListViewStrAll.Items.Count - 1

                CLSEVENT1.SaveXMLMessage(FrmSend.ListViewStrAll.Items(i).Text, strXMLMessageOutboxPath)
            Next
        End If
        Exit Sub
L1:
        MessageBox.Show(Err.Description)
        StoreError("< FillOutboxWhenConnectionTimedOut>" & " " & Err.Description)
    End Sub
    ''' <summary>
    ''' Blanks fields 0, 1 and 10, so records differing only in ID, date and timestamp give equal
    ''' keys. A record with 10 or fewer fields is compared whole. Example: two rows with IDs 5 and
    ''' 9, different dates and timestamps, but the same recipients and text produce the same key.
    ''' </summary>
    Private Function OutboxCompareKey(ByVal strRecord As String) As String
        Dim arrFields() As String = Split(strRecord, globalSeparator)
        If arrFields.Length > 10 Then
            arrFields(0) = ""
            arrFields(1) = ""
            arrFields(10) = ""
        End If
        Return Join(arrFields, globalSeparator)
    End Function
    ''' <summary>
    ''' Writes the group file skeleton only when str is non-empty and the file does not already
    ''' exist; an existing file is left as it is.
    ''' </summary>
    Public Sub WriteXMLgroup(ByVal str As String, ByVal strPath As String)
        Dim k As Integer
        Dim arr As Object
        Dim writer As XmlWriter

        On Error GoTo L0
        arr = Split(str, globalSeparator)
        If str <> "" Then
            If Not My.Computer.FileSystem.FileExists(strPath) Then

                Dim settings As XmlWriterSettings = New XmlWriterSettings()
                settings.Indent = True
                settings.NewLineOnAttributes = True
                writer = XmlWriter.Create(strPath, settings)
                writer.WriteStartDocument()
                writer.WriteStartElement("Groupsname")
                writer.WriteStartElement("AllCounter")
                writer.WriteStartAttribute("Value")
                writer.WriteEndAttribute()
                writer.WriteEndElement()

                writer.WriteStartElement("Groups")
                ' Eight fixed groups, Group1 to Group8, each holding an empty GroupNCounter child.
                For k = 1 To 8
                    writer.WriteStartElement("Group" & k)
                    writer.WriteStartElement("Group" & k & "Counter")
                    writer.WriteEndElement()


                    writer.WriteEndElement()
                Next

                ' WriteEndDocument also closes the still-open Groups and Groupsname elements.
                writer.WriteEndDocument()

                writer.Flush()
                writer.Close()

            End If

        End If

        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        StoreError("<WriteXMLPhoneBook>" & " " & Err.Description)
    End Sub
    ''' <summary>
    ''' Rebuilds the phone book from the group file by copying only the element names of each group
    ''' and its children, with no attributes or text. Errors are not trapped here and reach the
    ''' caller.
    ''' </summary>
    Public Sub WriteGroupsToPhoneBook()
        If My.Computer.FileSystem.FileExists(strgroupsname) Then
            Dim xmldoc As New XmlDocument
            xmldoc.Load(strgroupsname)
            Dim settings As XmlWriterSettings = New XmlWriterSettings()
            Dim writer As XmlWriter

            settings.Indent = True
            settings.NewLineOnAttributes = True
            ' XmlWriter.Create replaces any existing phone book file.
            writer = XmlWriter.Create(strPhoneBookPath, settings)

            writer.WriteStartDocument()
            writer.WriteStartElement("Phonebook")
            writer.WriteStartElement("AllCounter")
            writer.WriteEndElement()
            writer.WriteStartElement("FreeContacts")
            writer.WriteStartElement("FreeContactsCounter")
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteStartElement("Groups")


            ' Each child of Groups is reproduced by name, and its children are written as empty
            ' elements of the same names.
            For Each node As XmlElement In xmldoc.DocumentElement.Item("Groups")
                writer.WriteStartElement(node.LocalName)
                For Each childnode As XmlElement In xmldoc.DocumentElement.Item("Groups").Item(node.LocalName)

                    writer.WriteStartElement(childnode.LocalName)


                    writer.WriteEndElement()
                Next

                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.Flush()
            writer.Close()
        Else
            ' Without a group file, the phone book is written from strsample, and
            ' DeleteXMLContacts is then applied to its FreeContacts section.
            WriteXMLPhoneBook(strsample, strPhoneBookPath)
            CLSEVENT1.DeleteXMLContacts(strPhoneBookPath, "FreeContacts", "testvalsano", "testvalsano", "", "")
        End If
    End Sub
End Module
