Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Math
Imports System.Xml
Imports System.IO
Imports System.Text
Imports System.Net
Imports System.Web

Partial Public Class FrmSend
    Inherits System.Windows.Forms.Form

    ' send SMS Now ====================================================================
    Function sendSMS() As Boolean

        Try
            Dim StrErrCode As String = ""
            Dim StrErrDesc As String = ""
            Dim StrUnits As String = ""
            Dim StrSenderId As String = ""
            Dim StrSequential As String = ""
            Dim StrMajorUpdate As String = ""
            Dim StrMinorUpdate As String = ""
            Dim StrUrlupdate As String = ""
            Dim autores As Object = Nothing
            sendSMS = False
            boolSendfromOutbox = False
            FrmProgressBar.ProgressBarBrowser.Value = 2
            Dim StrListphones As String = ""
            Dim longcALL As Long = 0
            Dim longcNMBRS As Long = 0
            Dim StrCountMobilesInList As String = ""
            Dim objElba As New ValsanorefUpdate.AuthHeader
            Dim refElba As New ValsanorefUpdate.ValsanoService
            ServicePointManager.Expect100Continue = False
            Dim credSend As New ValsanorefUpdate.Sms
            Dim appVerObj As New ValsanorefUpdate.appInput()
            objElba.username = strUname
            objElba.password = strPassW
            refElba.AuthHeaderValue = objElba

            If strcheckproxy = "1" Then
                Dim proxyObject As New WebProxy("http://" & strproxyIP & ":" & CInt(strproxyPort), True)
                refElba.Proxy = proxyObject
                Dim proxy As New WebProxy(strproxyIP, CInt(strproxyPort))
                Dim credential As New NetworkCredential
                If strCheckCR = "0" Then
                    credential.UserName = strproxyUN 'setting up the credentials with NetworkCredentials Domain\\UserName
                    credential.Password = strproxyPSW 'setting up the credentials with NetworkCredentials Password
                    proxyObject.Credentials = credential 'setting up the credentials to the service's proxy object.
                Else
                    proxy.UseDefaultCredentials = True
                    refElba.Proxy = proxy
                End If
            End If
            Try
                refElba.Url = StrServerReference
                Try
                    appVerObj.appName = "TELLERA.NET"
                    appVerObj.appVersion = Application.ProductVersion
                    If IntPtr.Size = 8 Then
                        appVerObj.sysVersion = "64"
                    ElseIf IntPtr.Size = 4 Then
                        appVerObj.sysVersion = "32"
                    End If
                    refElba.AuthHeaderValue = objElba
                    refElba.Url = StrServerReference
                    Try
                        autores = refElba.checkAppDetails(appVerObj)
                    Catch ex1 As Exception
                        MsgBox("Unable to connect to the remote server:" & StrServerReference)
                        refElba.Url = StrServerProduction
                        autores = refElba.checkAppDetails(appVerObj)
                    End Try
                    StrErrCode = autores.errCode
                    StrErrDesc = autores.errDescription
                    StrUnits = autores.units
                    StrSenderId = autores.senderId
                    StrSequential = autores.isSequential
                    IntMaxNoOfSeq = autores.maxNbOfSequences
                    StrMajorUpdate = autores.majorUpdate
                    StrMinorUpdate = autores.minorUpdate
                    StrUrlupdate = autores.url
                    autores = refElba.checkAppDetails(appVerObj)
                    If StrErrCode <> 0 Then
                        MsgBox(StrErrDesc)
                        Exit Function
                    End If
                    If StrErrCode = 0 Then
                        If StrMajorUpdate = 1 Then
                            If MsgBox(StrErrDesc & ".A major update is available.Kindly click 'OK' to proceed with the installation", MsgBoxStyle.YesNo, "Updating...") = MsgBoxResult.Yes Then
                                If IntPtr.Size = 8 Then
                                    StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                                ElseIf IntPtr.Size = 4 Then
                                    StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                                End If
                                WebBrowser1.Navigate(StrUrlupdate)
                                If My.Computer.FileSystem.FileExists(StrDestination) Then
                                    My.Computer.FileSystem.DeleteFile(StrDestination)
                                End If
                                Dim client As New WebClient()
                                client.DownloadFile(StrUrlupdate, StrDestination)
                                System.Diagnostics.Process.Start(StrDestination).WaitForExit()
                                Label1.Text = "Updated succeeded"
                                System.Threading.Thread.Sleep(3000)
                                System.Windows.Forms.Application.ExitThread()
                                System.Windows.Forms.Application.Restart()
                            Else
                                Exit Function
                            End If
                        ElseIf StrMinorUpdate = 1 Then
                            If Not BoolCheckforMinorUpdate Then
                                If MsgBox(StrErrDesc & ".A minor update is available!! Do you want to proceed with the installation of the newest version ?", MsgBoxStyle.YesNo, "Updating...") = MsgBoxResult.Yes Then
                                    If IntPtr.Size = 8 Then
                                        StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                                    ElseIf IntPtr.Size = 4 Then
                                        StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                                    End If
                                    WebBrowser1.Navigate(StrUrlupdate)
                                    If My.Computer.FileSystem.FileExists(StrDestination) Then
                                        My.Computer.FileSystem.DeleteFile(StrDestination)
                                    End If
                                    Dim client As New WebClient()
                                    client.DownloadFile(StrUrlupdate, StrDestination)
                                    System.Diagnostics.Process.Start(StrDestination).WaitForExit()
                                    System.Threading.Thread.Sleep(3000)
                                    System.Windows.Forms.Application.ExitThread()
                                    System.Windows.Forms.Application.Restart()
                                Else
                                    BoolCheckforMinorUpdate = True
                                End If
                            End If
                        End If
                    End If
                Catch exM As Exception
                    Me.Cursor = Cursors.Arrow
                    MsgBox(Err.Description)
                    StoreError(Err.Description)
                    Exit Function
                End Try
                longcNMBRS = CLng(StrUnits)
                If StrSequential <> "" Then
                    If StrSequential = "0" Then
                        BoolUserSeq = False
                    Else
                        BoolUserSeq = True
                    End If
                End If
                If autores.ip <> Nothing Then
                    Dim arrIP As String()
                    arrIP = Split(autores.ip, "|")
                    StrServerReference = arrIP(0)
                    StrServerProduction = arrIP(1)
                    Dim encryptTemp As New ClassEncryption(1290700)
                    Dim settings As New XmlWriterSettings()
                    settings.Indent = True
                    Dim doS As XmlWriter = XmlWriter.Create(strHttp, settings)
                    doS.WriteStartDocument()
                    doS.WriteStartElement("IPs")
                    doS.WriteElementString("IP1", StrServerReference)
                    Dim arrind2 As Integer = UBound(arrIP)
                    For i As Integer = 1 To arrind2 Step 1
                        doS.WriteElementString("IP" & i + 1, arrIP(i))
                    Next
                    doS.WriteEndElement()
                    doS.WriteEndDocument()
                    doS.Flush()
                    doS.Close()
                    If BoolUserSeq = False Then
                        If smstype = "Normal" Or smstype = "Arabic" Or smstype = "NormalFlash" Or smstype = "ArabicFlash" Then
                            If StrUnits >= ListViewSendToMobiles.Items.Count Then
                            Else
                                MsgBox("You don't have enough units for this Transaction!")
                                FrmProgressBar.Close()
                                Exit Function
                            End If
                        ElseIf smstype = "Long" Or smstype = "LongArabic" Then
                            If StrUnits >= ListViewSendToMobiles.Items.Count * 4 Then
                            Else
                                MsgBox("You don't have enough units for this Transaction!")
                                FrmProgressBar.Close()
                                Exit Function
                            End If
                        End If
                    ElseIf BoolUserSeq = True Then
                        If smstype = "Normal" Or smstype = "Arabic" Or smstype = "NormalFlash" Or smstype = "ArabicFlash" Then
                            If StrUnits >= ListViewSendToMobiles.Items.Count Then
                            Else
                                MsgBox("You don't have enough units for this Transaction!")
                                FrmProgressBar.Close()
                                Exit Function
                            End If
                        ElseIf smstype = "Long" Then
                            strUnit = Math.Ceiling(TextBoxMsg.Text.Length / 153)
                            If StrUnits >= CInt(ListViewSendToMobiles.Items.Count * CInt(strUnit)) Then
                            Else
                                MsgBox("You don't have enough units for this Transaction!")
                                FrmProgressBar.Close()
                                Exit Function
                            End If
                        ElseIf smstype = "LongArabic" Then
                            strUnit = Math.Ceiling(TextBoxMsg.Text.Length / 67)
                            If CInt(StrUnits) >= CInt(ListViewSendToMobiles.Items.Count * CInt(strUnit)) Then
                            Else
                                MsgBox("You don't have enough units for this Transaction!")
                                FrmProgressBar.Close()
                                Exit Function
                            End If
                        End If
                    End If
                End If ' NOT IS NOTHING ==========================================================================
            Catch ex As Exception
                MsgBox("The system could not connect to Valsano servers. Kindly contact Valsano.com for more information." & vbCrLf & ex.Message & " in frmsend\sendSMS button")
                StoreError(ex.Message & "frmsend\sendSMS button")
                FrmProgressBar.Close()
                Exit Function
            End Try
            FrmProgressBar.LabelProgressBar.Text = "Sending message..."
            FrmProgressBar.ProgressBarBrowser.Value = 3
            ListViewStrAll.Items.Clear()
            Application.DoEvents()
            If OptionSendNow.Checked = True Then
                Fill_Message(strXMLMessagePath)
            Else
                If ComboBoxChoseSchedType.Text = "Single" Then
                    Fill_Message_sched(strXMLMessagePath)
                ElseIf ComboBoxChoseSchedType.Text = "Multi" Then
                    Fill_Message_sched_Multi(strXMLMessagePath)
                ElseIf ComboBoxChoseSchedType.Text = "Recurrent" Then
                    Fill_Message_sched_Recurrent(strXMLMessagePath)
                End If
            End If ' end if Opt send now-------------------------------------------------------------------------------
            FrmProgressBar.ProgressBarBrowser.Value = 4
            Dim intProg As Integer = ListViewStrAll.Items.Count - 1
            For l As Integer = 0 To CInt(intProg)
                Dim maSTR As Object = Split(ListViewStrAll.Items(l).Text, globalSeparator)
                Dim memsg As Integer = 0
                Dim strZeroInStr As String = Nothing
                Dim strAppInStr As String = Nothing
                memsg = CountWordInString(maSTR(6), "!#!")

                Dim IDV1 As Boolean = If(String.IsNullOrEmpty(labidcamp.Text), False, True)
                If IDV1 = True Then
                    Dim data As New Specialized.NameValueCollection()
                    Dim campaignId As String = labidcamp.Text
                    FrmProgressBar.ListBoxProgressbar.Items.Add("Request sent succesfully " & FrmMain.StrErrMessage)
                    data.Add("identifier", maSTR(10))
                    data.Add("username", strUname)
                    data.Add("password", strPassW)
                    data.Add("senderId", maSTR(5))
                    data.Add("campaignId", campaignId)
                    data.Add("message", maSTR(7))
                    data.Add("numbers", "[" & maSTR(2) & "]")
                    Dim theRestAPIRequest As New FrmCampaign.RestAPIRequest
                    With theRestAPIRequest
                        .headers = Nothing
                        .requireAuthorization = True
                        .URL = My.Settings.RestApiBase & "sendSMS"
                        .methodType = "POST"
                        .contentType = "application/x-www-form-urlencoded"
                        Dim body As New StringBuilder()
                        For Each key As String In data.Keys
                            body.AppendFormat("{0}={1}&", HttpUtility.UrlEncode(key), HttpUtility.UrlEncode(data(key)))
                        Next
                        body.Length -= 1
                        .Body = body.ToString
                    End With
                    If FrmMain.callWebService(theRestAPIRequest) = True Then
                        Dim status As New Specialized.NameValueCollection()
                        status.Add("username", strUname)
                        status.Add("password", strPassW)
                        status.Add("identifier", maSTR(10))
                        With theRestAPIRequest
                            .headers = Nothing
                            .requireAuthorization = True
                            .URL = My.Settings.RestApiBase & "getSMSStatus"
                            .methodType = "POST"
                            .contentType = "application/x-www-form-urlencoded"
                            Dim body As New StringBuilder()
                            For Each key As String In status.Keys
                                body.AppendFormat("{0}={1}&", HttpUtility.UrlEncode(key), HttpUtility.UrlEncode(status(key)))
                            Next
                            body.Length -= 1
                        End With
                        If FrmMain.callWebServiceStatus(theRestAPIRequest) = True Then
                            Dim countEnvoi As Long = CountWordInString(maSTR(2), ",")
                            FrmProgressBar.ListBoxProgressbar.Items.Add("Message Sent Successully with " & countEnvoi + 1 & " mobile number(s)!")
                            FrmProgressBar.LabelRemainingUnits.Text = "Calculation..."
                            longcALL += (countEnvoi + 1)
                            FrmProgressBar.ProgressBarBrowser.Value = 6
                            CLSEVENT.SaveXMLMessage(ListViewStrAll.Items(l).Text, strXMLMessagePath)
                            FrmProgressBar.ButtonClose.Enabled = True
                            Continue For
                        Else
                            boolSubmissionFailed = True
                            FrmProgressBar.ProgressBarBrowser.Value = 6
                            CLSEVENT.SaveXMLMessage(ListViewStrAll.Items(l).Text, strXMLMessageOutboxPath)
                            Dim countEnvoi As Long = CountWordInString(maSTR(2), ",")
                            If FrmMain.StrErrMessage = "" Then
                                FrmMain.StrErrMessage = "Unknown error"
                            End If
                            FrmProgressBar.ListBoxProgressbar.Items.Add("Request failed with error message :" & FrmMain.StrErrMessage)
                            FrmProgressBar.ListBoxProgressbar.Items.Add("Message(s) Not sent! They will be kept In your outbox!")
                            FrmProgressBar.ListBoxProgressbar.Items.Add("Message kept in Outbox with " & countEnvoi + 1 & " mobile number(s)!")
                            FrmProgressBar.LabelRemainingUnits.Text = "Calculation..."
                            longcALL += (countEnvoi + 1)
                            FrmProgressBar.ListBoxProgressbar.Items.Add("Error message: " & FrmMain.StrErrMessage)
                            StoreError(FrmMain.StrErrMessage)
                            FrmProgressBar.ButtonClose.Enabled = True
                            Continue For
                        End If
                    Else
                        boolSubmissionFailed = True
                        'if submission failed, save message in Outbox
                        FrmProgressBar.ProgressBarBrowser.Value = 6
                        CLSEVENT.SaveXMLMessage(ListViewStrAll.Items(l).Text, strXMLMessageOutboxPath)
                        Dim countEnvoi As Long = CountWordInString(maSTR(2), ",")
                        FrmProgressBar.ListBoxProgressbar.Items.Add("Request failed with error message :" & FrmMain.StrErrMessage)
                        FrmProgressBar.ListBoxProgressbar.Items.Add("Message(s) Not sent! They will be kept In your outbox!")
                        FrmProgressBar.ListBoxProgressbar.Items.Add("Message kept in Outbox with " & countEnvoi + 1 & " mobile number(s)!")

                        FrmProgressBar.LabelRemainingUnits.Text = "Calculation..."
                        longcALL += (countEnvoi + 1)
                        FrmProgressBar.ListBoxProgressbar.Items.Add("Error message: " & FrmMain.StrErrMessage)
                        StoreError(FrmMain.StrErrMessage)
                        FrmProgressBar.ButtonClose.Enabled = True
                        Continue For
                    End If
                Else
                    If memsg <> 0 Then
                        credSend.vbIdTime = maSTR(10)
                    End If
                    If memsg <> 0 Then
                        For z As Integer = 0 To memsg - 1
                            strZeroInStr = "0" & "!#!" & strZeroInStr
                            strAppInStr = "TELLERA" & "!#!" & strAppInStr
                        Next
                        strZeroInStr = strZeroInStr & "0"
                        strAppInStr = strAppInStr & "TELLERA"
                    Else
                        strAppInStr = "TELLERA"
                    End If
                End If
                credSend.phoneNumber = maSTR(2)
                credSend.notify = maSTR(4)
                credSend.senderId = maSTR(5)
                credSend.vbApp = strAppInStr
                credSend.vbIdTime = maSTR(10)
                credSend.scheduled = maSTR(8)
                If maSTR(11).ToString = "NotSent" Then
                    credSend.priority = "9"
                Else
                    credSend.priority = maSTR(4)
                End If
                If maSTR(6) = "Normal" Then
                    credSend.sms_type_id = "1"
                    credSend.message = maSTR(7)
                    credSend.unicodeMessage = maSTR(9)
                ElseIf maSTR(6) = "Long" Then
                    credSend.sms_type_id = "2"
                    credSend.message = maSTR(7)
                    credSend.unicodeMessage = maSTR(9)
                ElseIf maSTR(6) = "Arabic" Then
                    credSend.sms_type_id = "3"
                    credSend.message = maSTR(7)
                    credSend.unicodeMessage = maSTR(9)
                ElseIf maSTR(6) = "LongArabic" Then
                    credSend.sms_type_id = "4"
                    credSend.message = maSTR(7)
                    credSend.unicodeMessage = maSTR(9)
                ElseIf maSTR(6) = "NormalFlash" Then
                    credSend.sms_type_id = "5"
                    credSend.message = maSTR(7)
                    credSend.unicodeMessage = maSTR(9)
                ElseIf maSTR(6) = "ArabicFlash" Then
                    credSend.sms_type_id = "6"
                    credSend.message = maSTR(7)
                    credSend.unicodeMessage = maSTR(9)
                End If
                Dim retvar As String = ""

                Try
                    FrmProgressBar.LabelProgressBar.Text = "Submitting message..."
                    FrmProgressBar.ProgressBarBrowser.Value = 4
                    StrListphones = maSTR(2)
                    refElba.Url = StrServerReference
                    FrmProgressBar.ListBoxProgressbar.Items.Add("connecting to valsano server: " & StrServerReference & ".")
                    Try
                        If InStr(maSTR(2), ",") > 0 Then
                            retvar = refElba.broadcast(credSend)
                        ElseIf InStr(maSTR(2), ",") <= 0 And OptionSendNow.Checked = True Then
                            retvar = refElba.templateSMS(credSend)
                        ElseIf InStr(maSTR(2), ",") <= 0 And OptionSendNow.Checked = False Then
                            retvar = refElba.broadcast(credSend)
                        End If
                    Catch ex As Exception
                        FrmProgressBar.ListBoxProgressbar.Items.Add("Error in submission " & StrServerReference & ".")
                        refElba.Url = StrServerReference

                        FrmProgressBar.ListBoxProgressbar.Items.Add(ex.Message)

                        FrmProgressBar.ListBoxProgressbar.Items.Add("Error in submission " & StrServerReference & ".")
                        StoreError("Error in submission " & StrServerReference & ".")
                    End Try
                    Dim strTab As String() = Split(retvar, "#!#")
                    If strTab(0) = 0 Then 'ok
                        FrmProgressBar.LabelProgressBar.Text = "Message sent successfully!"
                        Dim countEnvoi As Long = CountWordInString(StrListphones, ",")
                        FrmProgressBar.ListBoxProgressbar.Items.Add("Message Sent Successully with " & countEnvoi + 1 & " mobile number(s)!")
                        longcALL += countEnvoi + 1
                        FrmProgressBar.ProgressBarBrowser.Value = 5
                        FrmProgressBar.LabelRemainingUnits.Text = strTab(1)
                        CLSEVENT.SaveXMLMessage(ListViewStrAll.Items(l).Text, strXMLMessagePath)
                        sendSMS = True

                        Dim arrIP As String()
                        arrIP = Split(strTab(2), "|")
                        Dim encryptTemp As New ClassEncryption(1290700)
                        Dim settings As New XmlWriterSettings()
                        settings.Indent = True
                        Dim doS As XmlWriter = XmlWriter.Create(strHttp, settings)
                        doS.WriteStartDocument()
                        doS.WriteStartElement("IPs")
                        doS.WriteElementString("IP1", StrServerReference)
                        Dim arrind2 As Integer = UBound(arrIP)
                        For i As Integer = 1 To arrind2 Step 1
                            doS.WriteElementString("IP" & i + 1, arrIP(i))
                        Next
                        doS.WriteEndElement()
                        doS.WriteEndDocument()
                        doS.Flush()
                        doS.Close()
                    Else
                        If strTab(0) = 1 Then
                            FrmProgressBar.LabelProgressBar.Text = "Error Unknown!"
                        ElseIf strTab(0) = 2 Then
                            FrmProgressBar.LabelProgressBar.Text = "Login Failed!"
                        ElseIf strTab(0) = 3 Then
                            FrmProgressBar.LabelProgressBar.Text = "Not enough Credits!"
                        ElseIf strTab(0) = 6 Then
                            FrmProgressBar.LabelProgressBar.Text = "MultiCast error while sending!"
                        ElseIf strTab(0) = "Invalid mobile format" Then
                            FrmProgressBar.LabelProgressBar.Text = "Invalid mobile format!"
                        ElseIf strTab(0) = "Invalid sender Id" Then
                            FrmProgressBar.LabelProgressBar.Text = "Invalid sender Id!"
                        End If
                        FrmProgressBar.ListBoxProgressbar.Items.Add("Retry to send the message from the same server: " & StrServerReference & ".")
                        refElba.Url = StrServerReference
                        Try
                            retvar = refElba.broadcast(credSend)
                            strTab = Split(retvar, "#!#")
                        Catch ex As Exception
                            FrmProgressBar.ListBoxProgressbar.Items.Add("retrying second time Error in submission " & StrServerReference & "." & vbCrLf & "Switching Domain ")
                            StoreError("1.1-Error in submission " & StrServerReference & "." & vbCrLf & " Error:" & ex.Message)
                            FrmProgressBar.ListBoxProgressbar.Items.Add("retrying second time...Sending failed")
                            FrmProgressBar.ListBoxProgressbar.Items.Add("Message Not sent! It will be kept in your outbox!")
                            StoreError("Message Not sent! It will be kept in your outbox! for broadcast messages")
                        End Try

                        If strTab(0) = 0 Then 'ok
                            FrmProgressBar.LabelProgressBar.Text = "Message sent successfully!"
                            Dim countEnvoi As Long = CountWordInString(StrListphones, ",")
                            FrmProgressBar.ListBoxProgressbar.Items.Add("Message Sent Successully with " & countEnvoi + 1 & " mobile number(s)!")
                            longcALL += (countEnvoi + 1)
                            FrmProgressBar.ProgressBarBrowser.Value = 5
                            FrmProgressBar.LabelRemainingUnits.Text = strTab(1)
                            CLSEVENT.SaveXMLMessage(ListViewStrAll.Items(l).Text, strXMLMessagePath)
                            sendSMS = True
                            Continue For
                        ElseIf strTab(0).ToString = "1" Then
                            FrmProgressBar.LabelProgressBar.Text = "Error Unknown!"
                            StoreError("the return value: " & strTab(0).ToString & " for broadcast messages using the server" & StrServerReference & ",Error: " & Err.Description)
                        ElseIf strTab(0).ToString = "2" Then
                            FrmProgressBar.LabelProgressBar.Text = "Login Failed!"
                            StoreError("the return value: " & strTab(0).ToString & " for broadcast messages using the server" & StrServerReference & ",Error: " & Err.Description)
                        ElseIf strTab(0).ToString = "3" Then
                            FrmProgressBar.LabelProgressBar.Text = "Not enough Credits!"
                            StoreError("the return value: " & strTab(0).ToString & " for broadcast messages using the server" & StrServerReference & ",Error: " & Err.Description)
                        ElseIf strTab(0).ToString = "6" Then
                            FrmProgressBar.LabelProgressBar.Text = "MultiCast error while sending!"
                            StoreError("the return value: " & strTab(0).ToString & " for broadcast messages using the server" & StrServerReference & ",Error: " & Err.Description)
                        ElseIf strTab(0).ToString = "Invalid mobile format" Then
                            FrmProgressBar.LabelProgressBar.Text = "Invalid mobile format!"
                            StoreError("the return value: " & strTab(0).ToString & " for broadcast messages using the server" & StrServerReference & ",Error: " & Err.Description)
                        ElseIf strTab(0).ToString = "Invalid sender Id" Then
                            FrmProgressBar.LabelProgressBar.Text = "Invalid sender Id!"
                            StoreError("the return value: " & strTab(0).ToString & " for broadcast messages using the server" & StrServerReference & ",Error: " & Err.Description)
                        Else
                            StoreError("the return value of(empty return): " & strTab(0).ToString & " for broadcast messages using the server" & StrServerReference & ",Error: " & Err.Description)
                        End If

                        FlagIpdown(maSTR(10), strXMLMessageOutboxPath, StrServerReference)
                        sendSMS = False
                        FrmProgressBar.ProgressBarBrowser.Value = 5
                        FrmProgressBar.LabelRemainingUnits.Text = strTab(1)
                        boolSendfromOutbox = True
                        FrmProgressBar.ListBoxProgressbar.Items.Add("Message not sent!")
                        FrmProgressBar.ListBoxProgressbar.Items.Add("Message will be stored in your outbox!")
                        boolSubmissionFailed = True

                        CLSEVENT.SaveXMLMessage(ListViewStrAll.Items(l).Text, strXMLMessageOutboxPath)
                        autores = refElba.checkAppDetails(appVerObj)

                        refElba.Url = StrServerProduction
                        Dim arrIP As String()
                        arrIP = Split(autores.ip, "|")
                        StrServerReference = arrIP(0)
                        StrServerProduction = arrIP(1)

                        Dim encryptTemp As New ClassEncryption(1290700)

                        Dim settings As New XmlWriterSettings()
                        settings.Indent = True
                        Dim doS As XmlWriter = XmlWriter.Create(strHttp, settings)
                        doS.WriteStartDocument()
                        doS.WriteStartElement("IPs")
                        doS.WriteElementString("IP1", StrServerReference)
                        Dim arrind2 As Integer = UBound(arrIP)
                        For i As Integer = 1 To arrind2 Step 1
                            doS.WriteElementString("IP" & i + 1, arrIP(i))
                        Next
                        doS.WriteEndElement()
                        doS.WriteEndDocument()
                        doS.Flush()
                        doS.Close()
                        Continue For
                    End If
                Catch ex As Exception
                    boolSendfromOutbox = True
                    For i As Integer = ListViewStrAll.Items(l).Index To ListViewStrAll.Items.Count - 1
                        boolSubmissionFailed = True

                        CLSEVENT.SaveXMLMessage(ListViewStrAll.Items(l).Text, strXMLMessageOutboxPath)
                        l += 1
                    Next

                    sendSMS = False
                    Dim arrCount As Object = Split(LabelCountMobilesInLIst.Text, " ")
                    FrmProgressBar.ListBoxProgressbar.Items.Add((CLng(arrCount(0)) - longcALL) & " Message(s) will be stored in your outbox!")
                    FrmProgressBar.LabelProgressBar.Text = "Connection Problem! Switching Domains..."
                    FrmProgressBar.ProgressBarBrowser.Value = 5
                    FrmProgressBar.LabelRemainingUnits.Text = "N/A"
                    autores = refElba.checkAppDetails(appVerObj)
                    refElba.Url = StrServerReference
                    Dim arrIP As String()
                    arrIP = Split(autores.ip, "|")
                    StrServerReference = arrIP(0)
                    StrServerProduction = arrIP(1)
                    Dim encryptTemp As New ClassEncryption(1290700)
                    Dim settings As New XmlWriterSettings()
                    settings.Indent = True
                    Dim doS As XmlWriter = XmlWriter.Create(strHttp, settings)
                    doS.WriteStartDocument()
                    doS.WriteStartElement("IPs")
                    doS.WriteElementString("IP1", StrServerReference)
                    Dim arrind2 As Integer = UBound(arrIP)
                    For i As Integer = 1 To arrind2 Step 1
                        doS.WriteElementString("IP" & i + 1, arrIP(i))
                    Next
                    doS.WriteEndElement()
                    doS.WriteEndDocument()
                    doS.Flush()
                    doS.Close()
                    StoreError(Err.Description & "frmsend\sendSMS button")
                    FrmProgressBar.ButtonClose.Enabled = True
                    Exit Function
                End Try
            Next l
            FrmProgressBar.ListBoxProgressbar.Items.Add(longcALL & " Message(s) sent successfully!")
            Me.Close()

            FrmProgressBar.ButtonStop.Enabled = True
            FrmProgressBar.ButtonClose.Enabled = True
            FrmProgressBar.ProgressBarBrowser.Value = 7
            FrmMain.TextBoxFrom.Text = ""
            FrmMain.TextBoxTo.Text = ""
            FrmMain.TextBoxMsg.Text = ""
            booloutboxtoformsend = False
            FrmProgressBar.ProgressBarBrowser.Value = 8

        Catch ex As Exception
            StoreError(ex.Message & " frmsend\sendSMS button end function")
            FrmProgressBar.ListBoxProgressbar.Items.Add(ex.Message)
            Exit Function
        End Try
    End Function
End Class
