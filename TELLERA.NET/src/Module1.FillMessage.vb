' Builds the outgoing SMS records for the send form: the recipients are cut into batches, and each
' batch becomes one separator-joined line added to FrmSend.ListViewStrAll. Each pass of the Début
' loop picks one batch of recipients, fills Message and strunicodeMsg according to smstype, counts
' billing units, assigns an ID and assembles strAll. Fields declared outside this method
' (CountRounds, CountNbreMessages, nbofmsg, strTo, strto1, CntMobinString) carry state from one
' pass to the next. The first ID continues from the XML file at strPath and later IDs count up by
' one, while any runtime error stops the run, shows the error and logs it.
Imports System.Collections.Specialized.StringCollection
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports System.Net.Mail
Imports System.Data.OleDb
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Xml
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinTabControl
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Web.HttpUtility
Imports System.Web
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Newtonsoft.Json
Partial Module Module1



    ''' <summary>
    ''' strPath is read only on the first pass, to find the next ID; recipients, batch size, sender
    ''' and text all come from FrmSend controls.
    ''' </summary>
    Public Sub Fill_Message(ByVal strPath As String)
        Dim i, n As Integer
        Dim result As Double
        Dim cntMobinString1 As Integer
        ' Each call rebuilds the record list from scratch.
        FrmSend.ListViewStrAll.Items.Clear()

        ' strTo starts as Nothing, so the first prepend yields "number," and the trailing comma is
        ' stripped afterwards.
        CountRounds = 0
        CountNbreMessages = 1
        strTo = Nothing
        strto1 = Nothing
        CntMobinString = 0


        ' Any failure, such as non-numeric batch-size text reaching CLng, jumps to L1 and ends the
        ' run.
        On Error GoTo L1

Début:

        Dim strlabidcamp As String = ""

        If (FrmSend.labidcamp.Text = "") Then
            strlabidcamp = ""
        Else
            strlabidcamp = FrmSend.labidcamp.Text
        End If

        ' Batch count and backup copy are set up on the first pass only.
        If (CountRounds < 1) Then

            If (FrmSend.CheckBoxSplitMessagePerMobiles.Checked = True And FrmSend.ComboBoxNbMobilesPerMessage.Text <> "") Then

                ' Ceiling division by batch size: 5 recipients in batches of 2 gives 2 remainder
                ' 1, so nbofmsg becomes 3.
                nbofmsg = FrmSend.ListViewSendToMobiles.Items.Count \ CLng(FrmSend.ComboBoxNbMobilesPerMessage.Text)
                remainder1 = FrmSend.ListViewSendToMobiles.Items.Count Mod CLng(FrmSend.ComboBoxNbMobilesPerMessage.Text)
                If remainder1 <> 0 Then
                    nbofmsg = nbofmsg + 1
                End If

            End If

            ' Entries are blanked in this copy as they are used, so ListViewSendToMobiles stays
            ' complete for the unit count.
            FrmSend.ListViewMobilesBackUp.Items.Clear()
            For i = 0 To FrmSend.ListViewSendToMobiles.Items.Count - 1
                FrmSend.ListViewMobilesBackUp.Items.Add(FrmSend.ListViewSendToMobiles.Items(i).Text)
            Next i

        End If

        ' Without splitting, all recipients go into one record in reverse order, because each
        ' number is prepended; CountNbreMessages becomes 2 = nbofmsg + 1, so the loop ends after
        ' this pass.
        If (FrmSend.CheckBoxSplitMessagePerMobiles.Checked = False) Then
            For i = 0 To FrmSend.ListViewSendToMobiles.Items.Count - 1
                strTo = FrmSend.ListViewSendToMobiles.Items(i).Text & "," & strTo
                CntMobinString = CntMobinString + 1
            Next i

            'To Eliminate Last comma from String
            If Len(strTo) > 0 Then

                If strTo.Substring(strTo.Length - 1, 1) = "," Then
                    strTo = strTo.Substring(0, strTo.Length - 1)
                End If

            End If

            nbofmsg = 1
            CountNbreMessages = CountNbreMessages + 1

        Else
            If (FrmSend.CheckBoxSplitMessagePerMobiles.Checked = True And FrmSend.ComboBoxNbMobilesPerMessage.Text <> "" And (CountNbreMessages = 1)) Then

                ' The first batch takes at most the batch size, and Math.Min covers lists shorter
                ' than one batch; each taken entry is blanked so later scans skip it.
                For i = 0 To Math.Min(CLng(FrmSend.ComboBoxNbMobilesPerMessage.Text), FrmSend.ListViewMobilesBackUp.Items.Count) - 1
                    strTo = FrmSend.ListViewMobilesBackUp.Items(i).Text & "," & strTo
                    CntMobinString = CntMobinString + 1
                    FrmSend.ListViewMobilesBackUp.Items(i).Text = ""

                Next i


                If strTo.Substring(strTo.Length - 1, 1) = "," Then
                    strTo = strTo.Substring(0, strTo.Length - 1)
                End If


                CountNbreMessages = CountNbreMessages + 1

            ElseIf (FrmSend.CheckBoxSplitMessagePerMobiles.Checked = True And FrmSend.ComboBoxNbMobilesPerMessage.Text <> "" And (CountNbreMessages <> 1)) Then
                ' Later passes reuse the batch and count prepared at the end of the previous pass.
                strTo = strto1
                CountNbreMessages = CountNbreMessages + 1
                CntMobinString = cntMobinString1
                cntMobinString1 = 0
            End If


            strto1 = ""

            ' Prepares the next batch, taking non-blank entries whose index is below batchSize ×
            ' CountNbreMessages (already incremented). With 5 recipients in batches of 2, the
            ' first pass sends m1,m0 and prepares m3,m2, the second prepares m4, and the third
            ' finds nothing, so strto1 stays empty.
            For i = 0 To FrmSend.ListViewMobilesBackUp.Items.Count - 1

                ' The While loop advances the For counter past blanked entries and leaves the loop
                ' when it runs off the end of the list.
                While (FrmSend.ListViewMobilesBackUp.Items(i).Text = "")
                    i = i + 1
                    If Not i < FrmSend.ListViewMobilesBackUp.Items.Count Then
                        Exit For

                    End If
                End While
                If i < CLng(FrmSend.ComboBoxNbMobilesPerMessage.Text) * CountNbreMessages Then


                    strto1 = FrmSend.ListViewMobilesBackUp.Items(i).Text & "," & strto1
                    cntMobinString1 = cntMobinString1 + 1
                    FrmSend.ListViewMobilesBackUp.Items(i).Text = ""
                Else
                    Exit For
                End If
                ' Trimming after every add keeps strto1 free of a trailing comma before the next
                ' number is prepended.
                If strto1.Substring(strto1.Length - 1, 1) = "," Then
                    strto1 = strto1.Substring(0, strto1.Length - 1)
                End If

            Next i
        End If


        'END FOR SPLITTED MESSAGES


        'FILL GLOBAL MESSAGE ITEM
        If smstype = "Normal" Or smstype = "NormalFlash" Then
            ' For plain types the unicode field is the raw text.
            Message = FrmSend.TextBoxMsg.Text
            strunicodeMsg = FrmSend.TextBoxMsg.Text
        ElseIf smstype = "Arabic" Or smstype = "ArabicFlash" Then
            Message = FrmSend.TextBoxMsg.Text
            'Message de type ANSI à convertir en unicode
            If CLSEVENT1.isGreek(Message) = True Then
                strunicodeMsg = CLSEVENT1.GetGreekUnicode(Message)
            Else
                strunicodeMsg = CLSEVENT1.GetUnicode(Message)
            End If

        ElseIf smstype = "Long" Then
            strunicodeMsg = CLSEVENT1.GetLongMessage(FrmSend.TextBoxMsg.Text)
            Message = FrmSend.TextBoxMsg.Text
        ElseIf smstype = "LongArabic" Then
            Message = FrmSend.TextBoxMsg.Text
            If CLSEVENT1.isGreek(Message) = True Then
                strunicodeMsg = CLSEVENT1.GetLongGreek(Message)

            Else
                strunicodeMsg = CLSEVENT1.GetLongArabic(FrmSend.TextBoxMsg.Text)
            End If


        End If

        strUnit = Nothing

        If smstype = "Normal" Or smstype = "NormalFlash" Or smstype = "Long" Then

            ' Plain text counts as 1 unit up to 160 characters, otherwise ceil(length / 153): 320
            ' characters gives ceil(2.09) = 3 units per recipient.
            result = Math.Ceiling(Len(Message) / 153)

            ' A single record is charged for the whole recipient list; a split record is charged
            ' only for the CntMobinString numbers it carries.
            If nbofmsg = 1 Then

                If (Len(Message) <= 160) Then
                    strUnit = 1 * FrmSend.ListViewSendToMobiles.Items.Count
                End If
                If (Len(Message) > 160) Then
                    strUnit = result * FrmSend.ListViewSendToMobiles.Items.Count
                End If


            ElseIf nbofmsg > 1 Then

                If (Len(Message) <= 160) Then
                    strUnit = 1 * CntMobinString
                End If

                If (Len(Message) > 160) Then
                    strUnit = result * CntMobinString
                End If


            End If

        Else
            ' Other types use 70 and 67 instead: 140 characters gives ceil(2.09) = 3 units per
            ' recipient.
            result = Math.Ceiling(Len(Message) / 67)
            If nbofmsg = 1 Then

                If (Len(Message) <= 70) Then
                    strUnit = 1 * FrmSend.ListViewSendToMobiles.Items.Count
                End If
                If (Len(Message) > 70) Then
                    strUnit = result * FrmSend.ListViewSendToMobiles.Items.Count
                End If


            ElseIf nbofmsg > 1 Then

                If (Len(Message) <= 70) Then
                    strUnit = 1 * CntMobinString
                End If

                If (Len(Message) > 70) Then
                    strUnit = result * CntMobinString
                End If


            End If

        End If

        strNot = "0"
        strSenderId = FrmSend.ComboBoxSenderID.Text
        strSource = "TELLERA"

        strSchedDate = "none"


        ' IDs continue from the ID attribute of the last child of the file's last "Messages"
        ' element, or start at 1 when there is no file or that element is empty.
        If (CountRounds < 1) Then
            If Not My.Computer.FileSystem.FileExists(strPath) Then
                strId = 1
            Else
                Dim xmlDoc As New XmlDocument()
                Dim Messages As XmlElement
                xmlDoc.Load(strPath)
                Messages = xmlDoc.DocumentElement.LastChild()


                If Messages.LocalName = "Messages" Then

                    If Not Messages.HasChildNodes Then
                        strId = 1
                    Else
                        ' A non-numeric ID attribute makes CInt fail and sends control to L1.
                        n = CInt(Messages.LastChild().Attributes("ID").Value)

                        strId = n + 1
                    End If
                End If
            End If
        Else
            ' Later records in the same run get consecutive IDs.
            strId = strId + 1
        End If


        If booloutboxtoformsend = True Then

            ' Both record layouts are the same except for the eleventh field. This one carries the
            ' outbox id, and the other a timestamp down to the millisecond and the batch number.
            strAll = strId & globalSeparator & Today() & globalSeparator & strTo & globalSeparator & strUnit & globalSeparator & strNot & globalSeparator & strSenderId & globalSeparator & smstype & globalSeparator & Message & globalSeparator & strSchedDate & globalSeparator & strunicodeMsg & globalSeparator & FrmSend.txtoutboxid.Text & globalSeparator & FrmSend.TxtMsgStatus.Text & globalSeparator & "" & globalSeparator & strlabidcamp & globalSeparator & CntMobinString & globalSeparator & "" & "-"
        Else
            ' CountRounds is appended directly to the timestamp, so pass 2 at 20240101120000123
            ' yields 202401011200001232.
            strAll = strId & globalSeparator & Today() & globalSeparator & strTo & globalSeparator & strUnit & globalSeparator & strNot & globalSeparator & strSenderId & globalSeparator & smstype & globalSeparator & Message & globalSeparator & strSchedDate & globalSeparator & strunicodeMsg & globalSeparator & Date.Now.ToString("yyyyMMddHHmmssfff") & CountRounds & globalSeparator & FrmSend.TxtMsgStatus.Text & globalSeparator & "" & globalSeparator & strlabidcamp & globalSeparator & CntMobinString & globalSeparator & "" & "-"
        End If
        FrmSend.ListViewStrAll.Items.Add(strAll)

        ' The run stops once CountNbreMessages passes nbofmsg; with 3 batches this happens on the
        ' third pass, when the counter reaches 4.
        If CountNbreMessages = (nbofmsg + 1) Then
            GoTo checkin
        End If
        CountRounds = CountRounds + 1
        ' The jump stays inside this call, so locals such as cntMobinString1 keep their values
        ' into the next pass.
        GoTo Début

checkin:




        Exit Sub
L1:
        ' Records added before the error remain in ListViewStrAll.
        MessageBox.Show(Err.Description)

        StoreError("<Fill_Message> " & Err.Description)
    End Sub


End Module
