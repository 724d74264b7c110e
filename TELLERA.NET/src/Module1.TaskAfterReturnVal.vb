' Handles the outcome of an account login by branching on ResultLogin, where 0 is success and 1 to
' 3 report registration, username and password failures. Shared flags steer each path:
' boolRefreshAccount chooses between reporting on the settings form and reporting in the progress
' window, while boolsendsmsfromformsend and boolsendfromlistviewmain choose which unit check runs
' before sending. On success the remaining units and marquee text are shown, and the account
' settings are saved with the password encrypted. On a failure outside a refresh, each item of
' FrmSend.ListViewStrAll is written to the outbox file. Any exception is shown and logged through
' StoreError.
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Web

Partial Module Module1

    Public Sub TaskAfterReturnVal()
        Try
            ' Set at entry; only the insufficient-unit exits below clear it again, so every other
            ' path, including an exception, leaves it True on return.
            boolTaskAfterReturnVal = True
            ' The send form's timeout timer is switched on, if it is not already running, before
            ' any result is handled.
            If FrmSend.TimerTimeOut.Enabled = False Then
                FrmSend.TimerTimeOut.Enabled = True
            End If


            ' Codes other than 0 to 3 match no Case, so nothing further happens for them.
            Select Case ResultLogin
                Case 0
                    If boolRefreshAccount = True Then
                        FrmSettings.LabelUnits.Text = "SenderIDs Loaded!"
                    Else
                        FrmSettings.LabelUnits.Text = "Authentication succeeded"
                    End If

                    ' The sender IDs from the site are copied into the list variable only on
                    ' success.
                    strSenderIdFromSiteList = strSenderIdFromSite


                    If boolsendsmsfromformsend = True Then
                        ' Latin messages up to 160 characters cost one unit per recipient, and
                        ' longer ones cost four. For example, 5 recipients with 12 units left pass
                        ' at 160 characters (5 needed) but fail at 161 (20 needed). VB And does
                        ' not short-circuit, so CInt(strUnitRemaining) is evaluated in each
                        ' condition, and a non-numeric value ends in the Catch.
                        If FrmSend.RadioButtonLatin.Checked = True And Len(FrmSend.TextBoxMsg.Text) <= 160 And CInt(strUnitRemaining) < FrmSend.ListViewSendToMobiles.Items.Count Then
                            MsgBox("No enough units for sending sms,your message(s) will be stored in your Outbox", MsgBoxStyle.Information, "sending SMS")
                            ' On a shortage the messages go to the outbox, both windows close, and
                            ' both flags are cleared, so a later call does not enter this branch
                            ' again.
                            FillOutboxWhenConnectionTimedOut()
                            FrmSend.Close()
                            FrmProgressBar.Close()
                            boolTaskAfterReturnVal = False
                            boolsendsmsfromformsend = False
                            Exit Sub
                        ElseIf FrmSend.RadioButtonLatin.Checked = True And Len(FrmSend.TextBoxMsg.Text) > 160 And CInt(strUnitRemaining) < FrmSend.ListViewSendToMobiles.Items.Count * 4 Then
                            MsgBox("No enough units for sending sms,your message(s) will be stored in your Outbox", MsgBoxStyle.Information, "sending SMS")
                            FillOutboxWhenConnectionTimedOut()
                            FrmSend.Close()
                            FrmProgressBar.Close()
                            boolTaskAfterReturnVal = False
                            boolsendsmsfromformsend = False
                            Exit Sub
                        ElseIf FrmSend.RadioButtonArabic.Checked = True And Len(FrmSend.TextBoxMsg.Text) <= 70 And CInt(strUnitRemaining) < FrmSend.ListViewSendToMobiles.Items.Count Then
                            MsgBox("No enough units for sending sms,your message(s) will be stored in your Outbox", MsgBoxStyle.Information, "sending SMS")
                            FillOutboxWhenConnectionTimedOut()
                            FrmSend.Close()
                            FrmProgressBar.Close()
                            boolTaskAfterReturnVal = False
                            boolsendsmsfromformsend = False
                            Exit Sub
                        ElseIf FrmSend.RadioButtonArabic.Checked = True And Len(FrmSend.TextBoxMsg.Text) > 70 And CInt(strUnitRemaining) < FrmSend.ListViewSendToMobiles.Items.Count * 4 Then
                            MsgBox("No enough units for sending sms,your message(s) will be stored in your Outbox", MsgBoxStyle.Information, "sending SMS")
                            FillOutboxWhenConnectionTimedOut()
                            FrmSend.Close()
                            FrmProgressBar.Close()
                            boolTaskAfterReturnVal = False
                            boolsendsmsfromformsend = False
                            Exit Sub
                        End If

                    ElseIf boolsendfromlistviewmain = True Then

                        Dim intCountForListViewMain As Integer
                        ' Only the selected rows of the main list are counted. The fourth column
                        ' (SubItems(3)) holds each row's unit cost and must parse as an integer;
                        ' two selected rows costing 2 and 3 need 5 units.
                        Dim list = From item As ListViewItem In FrmMain.ListViewMain.Items.OfType(Of ListViewItem)() Where item.Selected Select item
                        For Each item In list.ToList
                            intCountForListViewMain = intCountForListViewMain + CInt(item.SubItems(3).Text)
                        Next

                        ' strUnitRemaining is compared with the integer total through implicit
                        ' conversion. Unlike the send-form branch, this exit closes and disposes
                        ' only the progress window and leaves the send form open.
                        If strUnitRemaining < intCountForListViewMain Then
                            boolsendfromlistviewmain = False
                            MsgBox("You don't have enough units to send this message.")
                            FrmProgressBar.Close()
                            FrmProgressBar.Dispose()
                            boolTaskAfterReturnVal = False
                            Exit Sub
                        End If
                    End If

                    ' Reached on success when no shortage was found, or when neither send flag is
                    ' set.
                    FrmProgressBar.LabelRemainingUnits.Text = strUnitRemaining

                    FrmMain.Label6.Text = strMarquee

                    Dim strDataToSave As String
                    strDataToSave = Nothing
                    ' The field order fixes each value's position in the saved record, and
                    ' strSenderIdFromSite fills both the fifth and the seventh positions. Only the
                    ' password is encrypted, using the key passed to ClassEncryption.
                    Dim encrypt1 As New ClassEncryption(1290700)
                    strDataToSave = strUname & globalSeparator & encrypt1.EncryptData(strPassW) & globalSeparator & strDsenderID & globalSeparator & strSave & globalSeparator & strSenderIdFromSite & globalSeparator & strDefaultCountry & globalSeparator & strSenderIdFromSite & globalSeparator & strDisplayBy & globalSeparator & strCloseSendingWindow & globalSeparator & strDomainParameter & globalSeparator & strMarquee & globalSeparator & strKeyLayout

                    ' Saving happens on every success path that gets past the unit checks.
                    CLSEVENT1.SaveXMLAccount(strDataToSave, strXMLAccountPath)

                Case 1
                    ' During an account refresh, a failure leaves the settings form usable: the
                    ' sender ID list is reduced to one empty entry and both exit buttons are
                    ' re-enabled.
                    If boolRefreshAccount = True Then
                        FrmSettings.LabelUnits.Text = "Registration Incomplete, SenderIDs not loaded!"
                        FrmSettings.ComboBoxDefaultSenderID.Items.Clear()
                        FrmSettings.ComboBoxDefaultSenderID.Items.Add("")
                        FrmSettings.ButtonSaveandExit.Enabled = True
                        FrmSettings.ButtonCancelandExit.Enabled = True
                    Else
                        FrmSettings.LabelUnits.Text = "Registration Incomplete"
                        ' Outside a refresh, each pending item is appended to the outbox file, and
                        ' the progress window is put in a finished state, with Stop disabled and
                        ' Close enabled so the user can dismiss it.
                        Dim intLoop As Integer
                        For intLoop = 0 To FrmSend.ListViewStrAll.Items.Count - 1
                            CLSEVENT1.SaveXMLMessage(FrmSend.ListViewStrAll.Items(intLoop).Text, strXMLMessageOutboxPath)
                        Next
                        FrmProgressBar.LabelProgressBar.Text = "Registration is Incomplete"
                        ' The bar is set to the same fixed value of 8 on every failure path.
                        FrmProgressBar.ProgressBarBrowser.Value = 8
                        FrmProgressBar.ListBoxProgressbar.Items.Add("Your message(s) will be stored in your Outbox")
                        FrmProgressBar.ButtonStop.Enabled = False
                        FrmProgressBar.ButtonClose.Enabled = True
                    End If

                Case 2
                    ' Handled the same way as code 1; only the wording of the messages differs.
                    If boolRefreshAccount = True Then
                        FrmSettings.LabelUnits.Text = "Wrong Username, SenderIDs not loaded!"
                        FrmSettings.ComboBoxDefaultSenderID.Items.Clear()
                        FrmSettings.ComboBoxDefaultSenderID.Items.Add("")
                        FrmSettings.ButtonSaveandExit.Enabled = True
                        FrmSettings.ButtonCancelandExit.Enabled = True
                    Else
                        FrmSettings.LabelUnits.Text = "Wrong Username!"

                        Dim intLoop As Integer
                        For intLoop = 0 To FrmSend.ListViewStrAll.Items.Count - 1
                            CLSEVENT1.SaveXMLMessage(FrmSend.ListViewStrAll.Items(intLoop).Text, strXMLMessageOutboxPath)
                        Next
                        FrmProgressBar.LabelProgressBar.Text = "Wrong Username!"
                        FrmProgressBar.ProgressBarBrowser.Value = 8
                        FrmProgressBar.ListBoxProgressbar.Items.Add("Your message(s) will be stored in your Outbox")
                        FrmProgressBar.ButtonStop.Enabled = False
                        FrmProgressBar.ButtonClose.Enabled = True
                    End If

                Case 3
                    ' Handled the same way as code 1; only the wording of the messages differs.
                    If boolRefreshAccount = True Then
                        FrmSettings.LabelUnits.Text = "Wrong Password, SenderIDs not loaded!"
                        FrmSettings.ComboBoxDefaultSenderID.Items.Clear()
                        FrmSettings.ComboBoxDefaultSenderID.Items.Add("")
                        FrmSettings.ButtonSaveandExit.Enabled = True
                        FrmSettings.ButtonCancelandExit.Enabled = True
                    Else
                        FrmSettings.LabelUnits.Text = "Wrong Password!"

                        Dim intLoop As Integer
                        For intLoop = 0 To FrmSend.ListViewStrAll.Items.Count - 1
                            CLSEVENT1.SaveXMLMessage(FrmSend.ListViewStrAll.Items(intLoop).Text, strXMLMessageOutboxPath)
                        Next
                        FrmProgressBar.LabelProgressBar.Text = "Wrong Password!"
                        FrmProgressBar.ProgressBarBrowser.Value = 8
                        FrmProgressBar.ListBoxProgressbar.Items.Add("Your message(s) will be stored in your Outbox")
                        FrmProgressBar.ButtonStop.Enabled = False
                        FrmProgressBar.ButtonClose.Enabled = True
                    End If
            End Select
        Catch ex As Exception
            ' The error is both shown to the user and logged, prefixed with the method name so the
            ' log entry identifies its source.
            MessageBox.Show(Err.Description)
            StoreError("<TaskAfterReturnVal> " & Err.Description)

        End Try
    End Sub

End Module
