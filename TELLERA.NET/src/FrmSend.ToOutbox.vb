' Builds one outbox record from the send form and appends it to the outbox XML file through
' CLSEVENT.SaveXMLMessage, and can also save every row of ListViewStrAll to that file. ToOutbox
' reads the file to derive the next record ID, collects the recipient numbers, computes a message
' count, picks the message text and its converted form by smstype, and joins all fields with
' globalSeparator. It relies on shared state set elsewhere: strXMLMessageOutboxPath, smstype,
' globalSeparator, booltimeoutTooutbox and boolsendpersonalize. ToOutboxSending calls Fill_Message
' first when ListViewStrAll is empty.
Imports System
Imports System.IO
Imports System.Xml
Imports Microsoft.Win32
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.VisualBasic

Partial Public Class FrmSend
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
#End Region
#Region "SendSMS"
    ''' <summary>
    ''' When the outbox file does not exist, no record is written and only the progress bar and
    ''' cursor are updated.
    ''' </summary>
    Sub ToOutbox()

        On Error GoTo Err
        'if outbox file is exist then make a new id for new record
        If My.Computer.FileSystem.FileExists(strXMLMessageOutboxPath) Then
            Dim objXMLdocMessageOutbox As New XmlDocument
            objXMLdocMessageOutbox.Load(strXMLMessageOutboxPath)
            Dim nodeXMLlastnodeOutboxSVC As XmlElement = objXMLdocMessageOutbox.DocumentElement.LastChild
            Dim dblLastNodeOutbox As Integer
            Dim intNextNodeOutbox As String = Nothing
            ' The ID is derived only when the root's last child is named "Messages": an empty
            ' element gives 1, and a last message with ID 7 gives 8. Otherwise intNextNodeOutbox
            ' stays Nothing and the record is saved with an empty ID.
            If nodeXMLlastnodeOutboxSVC.LocalName = "Messages" Then
                If nodeXMLlastnodeOutboxSVC.HasChildNodes = False Then
                    intNextNodeOutbox = 1
                Else
                    dblLastNodeOutbox = nodeXMLlastnodeOutboxSVC.LastChild.Attributes("ID").Value
                    intNextNodeOutbox = dblLastNodeOutbox + 1
                End If
            End If

            Dim strselectmobilenumber As String = Nothing
            ' After a timeout every listed number is taken and the flag is reset, so the next call
            ' uses the selection again. Otherwise only selected rows are taken, and each number is
            ' prefixed with a comma.
            If booltimeoutTooutbox = True Then
                For j As Integer = 0 To ListViewSendToMobiles.Items.Count - 1
                    strselectmobilenumber = strselectmobilenumber + "," + ListViewSendToMobiles.Items(j).Text
                Next
                booltimeoutTooutbox = False
            Else
                For i As Integer = 0 To ListViewSendToMobiles.Items.Count - 1
                    If ListViewSendToMobiles.Items(i).Selected = True Then
                        strselectmobilenumber = strselectmobilenumber + "," + ListViewSendToMobiles.Items(i).Text
                    End If
                Next
            End If
            'ADD WHEN Message Mobile Number Only ONE
            If ListViewSendToMobiles.Items.Count = 1 Then
                ' A single listed number is used even when it is not selected.
                strselectmobilenumber = ListViewSendToMobiles.Items(0).Text
            End If
            ' Commas become spaces so that Trim drops the leading separator, and then spaces
            ' become commas again: ",555,777" becomes "555 777" and then "555,777".
            strselectmobilenumber = Replace(strselectmobilenumber, ",", Chr(32))
            strselectmobilenumber = Trim(strselectmobilenumber)
            strselectmobilenumber = Replace(strselectmobilenumber, Chr(32), ",")
            If strselectmobilenumber = "" Then
                MsgBox("Please select mobile numbers to add to Outbox", MsgBoxStyle.Information, "Adding to Outbox...")
                Exit Sub
            End If

            Dim strXMLNodeOUT As String

            Dim Status As String = "0"
            Dim SenderID As String = Nothing
            Dim ScheduleDate As String = Nothing
            Dim Message As String = Nothing
            Dim UnicodeMessage As String = Nothing
            Dim strSMScount As String = Nothing
            SenderID = ComboBoxSenderID.Text

            'count the counters of valid Numbers
            Dim MobilesCount As Integer = CountWordInString(strselectmobilenumber, ",")
            ' The count is treated as the number of separators, so there are count + 1 recipients.
            ' Text over 160 characters counts as 4 messages per recipient, so three numbers with
            ' 200 characters give 12.
            If MobilesCount = 0 Then
                If Len(TextBoxMsg.Text) <= 160 Then
                    strSMScount = 1
                End If
                If Len(TextBoxMsg.Text) > 160 Then
                    strSMScount = 4
                End If
            Else
                If Len(TextBoxMsg.Text) <= 160 Then
                    strSMScount = CInt(1 * (MobilesCount + 1))
                End If
                If Len(TextBoxMsg.Text) > 160 Then
                    strSMScount = CInt(4 * (MobilesCount + 1))
                End If
            End If

            ' If smstype matches no branch, both message fields stay Nothing. The Arabic branch
            ' converts Module1.Message, not the textbox text.
            If smstype = "Normal" Or smstype = "NormalFlash" Then 'Normal Messages
                Message = TextBoxMsg.Text
                UnicodeMessage = TextBoxMsg.Text
            ElseIf smstype = "Arabic" Or smstype = "ArabicFlash" Then
                Message = TextBoxMsg.Text
                UnicodeMessage = CLSEVENT.GetUnicode(Module1.Message)
            ElseIf smstype = "Long" Then
                UnicodeMessage = CLSEVENT.GetLongMessage(TextBoxMsg.Text)
                Message = TextBoxMsg.Text
            ElseIf smstype = "LongArabic" Then
                UnicodeMessage = CLSEVENT.GetLongArabic(TextBoxMsg.Text)
                Message = TextBoxMsg.Text
            End If
            ' The schedule is year-month-day hour:minute, with the month and day padded, so day 5
            ' becomes 05. It is replaced by "none" when sending now.
            ScheduleDate = CStr(DTPicker.Value.Year) & "-" & Format(DTPicker.Value.Month, "0#") & "-" & Format(DTPicker.Value.Day, "0#") & " " & ComboHours.Text & ":" & ComboMinutes.Text
            If OptionSendNow.Checked = True Then
                ScheduleDate = "none"
            End If
            'end schedule time
            If boolsendpersonalize = True Then
                ' The field order is ID, today's date, numbers, count, status "0", sender ID,
                ' type, message, schedule and converted message. The final field is "P" for
                ' personalized sends and empty otherwise.
                strXMLNodeOUT = intNextNodeOutbox & globalSeparator & Today & globalSeparator & strselectmobilenumber & globalSeparator & strSMScount & globalSeparator & Status & globalSeparator & SenderID & globalSeparator & smstype & globalSeparator & Message & globalSeparator & ScheduleDate & globalSeparator & UnicodeMessage & globalSeparator & "P"
            Else
                strXMLNodeOUT = intNextNodeOutbox & globalSeparator & Today & globalSeparator & strselectmobilenumber & globalSeparator & strSMScount & globalSeparator & Status & globalSeparator & SenderID & globalSeparator & smstype & globalSeparator & Message & globalSeparator & ScheduleDate & globalSeparator & UnicodeMessage & globalSeparator & ""
            End If
            CLSEVENT.SaveXMLMessage(strXMLNodeOUT, strXMLMessageOutboxPath)
        End If

        ' From here on, errors from the progress bar or the cursor are ignored, so they never
        ' reach the handler below.
        On Error Resume Next
        My.Forms.FrmProgressBar.ProgressBarBrowser.Value = 8
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Exit Sub
' Any error before the save completes is shown to the user and logged with a tag naming the
' method.
Err:
        MessageBox.Show(Err.Description)
        StoreError("<ToOutbox_Click/frmsend> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Saves each row's text of ListViewStrAll as one outbox record.
    ''' </summary>
    Sub ToOutboxSending()
        Dim i As Integer
        If ListViewStrAll.Items.Count > 0 Then
            For i = 0 To ListViewStrAll.Items.Count - 1
                CLSEVENT.SaveXMLMessage(ListViewStrAll.Items(i).Text, strXMLMessageOutboxPath)
            Next
        Else
            ' When the list is empty, Fill_Message is given the outbox path, and then whatever
            ' rows the list holds are saved.
            Fill_Message(strXMLMessageOutboxPath)
            For i = 0 To ListViewStrAll.Items.Count - 1
                CLSEVENT.SaveXMLMessage(ListViewStrAll.Items(i).Text, strXMLMessageOutboxPath)
            Next
        End If
    End Sub
#End Region

End Class
