Imports TELLERA.NET.ValsanorefUpdate
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Xml
Imports Newtonsoft.Json
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Web

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripSplitButtonSendSmS_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButtonSendSmS.ButtonClick
        If MsgBox("Are you sure you want this message(s) to be sent ?", MsgBoxStyle.YesNo, "Sending...") = MsgBoxResult.Yes Then
            Try
                StoreError("Click on Send SMS from formMain at " & DateTime.Now)
                boolsendfromlistviewmain = True
                Dim strALLMESSAGES As String = Nothing
                Dim strsms_type_id As String = Nothing
                Dim strApp As String = Nothing
                Dim strSmsType As String = Nothing
                Dim strAllport As String = Nothing
                Dim strAllGSM As String = Nothing
                Dim strAllNA As String = Nothing
                Dim strAllIDs As String = Nothing
                Dim strAllTimes As String = Nothing
                Dim strAllTexts As String = Nothing
                Dim strAllMessagesID As String = Nothing
                Dim strAllMobiles As String = Nothing
                Dim strAllUnicode As String = Nothing
                Dim strAllUnits As String = Nothing
                Dim strAllSenders As String = Nothing
                Dim strAllSmsTypes As String = Nothing
                Dim strAllNotify As String = Nothing
                Dim strAllScheduled As String = Nothing
                Dim strAllCampaign As String = Nothing
                Dim strNA As String = Nothing
                Dim strID As String = Nothing
                Dim strTime As String = Nothing
                Dim strMessage As String = Nothing
                Dim strMessageID As String = Nothing
                Dim strMobile As String = Nothing
                Dim strUnicode As String = Nothing
                Dim strUnitCount As String = Nothing
                Dim strSender As String = Nothing
                Dim strSmsTypeName As String = Nothing
                Dim strNotify As String = Nothing
                Dim strSchedule As String = Nothing
                Dim strCampaign As String = Nothing
                Dim strAllMobileCount As String = ""
                Dim strMobileCount As String = ""
                Dim intCounter As Integer = 0
                Dim intSubmitted As Integer = 0
                Dim intTotalNoOfSuccess As Integer = 0
                Dim intCurrentBalance As Integer = 0
                Dim intnumbero As Integer
                FrmSend.ListViewStrAll.Items.Clear()
                Dim intBulkNumber As Integer = inttemplatebulknumber
                FrmProgressBar.Show()
                FrmProgressBar.LabelProgressBar.Text = "Verifying Username and Password..."
                FrmProgressBar.ProgressBarBrowser.Value = 2
                Application.DoEvents()
                Dim RestSmsmain As New AuthHeader
                Dim vb As New ValsanoService
                System.Net.ServicePointManager.Expect100Continue = False
                Dim SmsOBJbroadcastmain As New ValsanorefUpdate.Sms()
                RestSmsmain.username = strUname
                RestSmsmain.password = strPassW
                vb.AuthHeaderValue = RestSmsmain
                Dim clientdetail As New appInput
                Dim query As IEnumerable(Of ListViewItem) = From a In ListViewMain.Items.OfType(Of ListViewItem)() Where a.Selected And InStr(a.SubItems(3).Text, ",") <= 0 And
                    a.SubItems(9).Text = "none" And a.SubItems(11).Text <> "Sent"
                Dim listItems As IEnumerable(Of ListViewItem) = From xe In query

                For Each objSample As ListViewItem In listItems.ToList
                    intnumbero = intnumbero + CInt(ListViewMain.Items(objSample.Index).SubItems(4).Text)
                Next
                boolSubmissionFailed = True

                Dim doc As XDocument = XDocument.Load(strXMLMessageOutboxPath)
                Dim query3 As IEnumerable(Of XElement) = From xe2 In doc.Descendants("Message") Where xe2.Attribute("Personalize").Value = "Sent" Select xe2

                For Each xMessage As XElement In query3
                    strALLMESSAGES = xMessage.Attribute("ID").Value & globalSeparator & xMessage.Attribute("Time").Value & globalSeparator & xMessage.Attribute("Mobile").Value & globalSeparator & xMessage.Attribute("Units").Value & globalSeparator & xMessage.Attribute("Notify").Value & globalSeparator & xMessage.Attribute("SenderID").Value & globalSeparator & xMessage.Attribute("SmsType").Value & globalSeparator & xMessage.Attribute("Message").Value & globalSeparator & xMessage.Attribute("ScheduleDate").Value & globalSeparator & xMessage.Attribute("UniCodee").Value & globalSeparator & xMessage.Attribute("MessageID").Value & globalSeparator & xMessage.Attribute("Personalize").Value & globalSeparator & "" & globalSeparator & xMessage.Attribute("CampaignID").Value & globalSeparator & xMessage.Attribute("MobileCount").Value & globalSeparator & xMessage.Attribute("MobileDelivery").Value
                    CLSEVENT2.SaveXMLMessage(strALLMESSAGES, strXMLMessagePath)
                Next

                Dim xdoc As XDocument = XDocument.Load(strXMLMessageOutboxPath)
                Dim deletedEls = From xe In xdoc.Descendants().Elements("Message") Where CStr(xe.Attribute("Personalize")) = "Sent"
                deletedEls.Remove()
                xdoc.Save(strXMLMessageOutboxPath)

                strAllNA = Nothing
                strALLMESSAGES = Nothing
                strAllIDs = Nothing
                strAllTimes = Nothing
                strAllTexts = Nothing
                strAllMessagesID = Nothing
                strAllMobiles = Nothing
                strAllUnicode = Nothing
                strAllUnits = Nothing
                strAllSenders = Nothing
                strAllSmsTypes = Nothing
                strAllNotify = Nothing
                strAllScheduled = Nothing
                strAllport = Nothing
                strAllGSM = Nothing
                strsms_type_id = Nothing
                intnumbero = 0

                For Each objSample As ListViewItem In listItems.ToList
                    intnumbero = intnumbero + CInt(ListViewMain.Items(objSample.Index).SubItems(4).Text)
                Next

                If strcheckproxy = "1" Then
                    Dim webProxy As New WebProxy("http://" & strproxyIP & ":" & CInt(strproxyPort), True)
                    vb.Proxy = webProxy
                    Dim proxyObject As New WebProxy(strproxyIP, CInt(strproxyPort))
                    Dim netCred As New NetworkCredential

                    If strCheckCR = "0" Then
                        netCred.UserName = strproxyUN
                        netCred.Password = strproxyPSW
                        webProxy.Credentials = netCred
                    Else
                        proxyObject.UseDefaultCredentials = True
                        vb.Proxy = proxyObject
                    End If
                End If

                Try
                    Try
                        Dim boolCheckMajorUpdate As Boolean
                        Dim boolCheckMinorUpdate As Boolean
                        clientdetail.appName = "TELLERA.NET"
                        clientdetail.appVersion = Application.ProductVersion
                        If IntPtr.Size = 8 Then
                            clientdetail.sysVersion = "64"
                        ElseIf IntPtr.Size = 4 Then
                            clientdetail.sysVersion = "32"
                        End If
                        vb.AuthHeaderValue = RestSmsmain
                        vb.Url = StrServerReference
                        strReturn = vb.checkAppDetails(clientdetail)
                        StrErrCode = strReturn.errCode
                        StrErrDescription = strReturn.errDescription
                        StrUnits = strReturn.units
                        StrSenderID = strReturn.senderId
                        StrIsSequential = strReturn.isSequential
                        IntMaxNoOfSeq = strReturn.maxNbOfSequences
                        StrisMajorUpdate = strReturn.majorUpdate
                        StrisMinorUpdate = strReturn.minorUpdate

                        StrUpdateUrl = strReturn.url

                        If StrErrCode <> 0 Then
                            MsgBox(StrErrDescription)
                            Exit Sub
                        End If
                        If StrErrCode = 0 Then
                            If StrisMajorUpdate = 1 Then
                                If MsgBox(StrErrDescription & ".A major update is available.Kindly click 'OK' to proceed with the installation", MsgBoxStyle.YesNo,
                                    "Updating...") = MsgBoxResult.Yes Then
                                    If IntPtr.Size = 8 Then
                                        StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                                    ElseIf IntPtr.Size = 4 Then
                                        StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                                    End If
                                    WebBrowser1.Navigate(StrUpdateUrl)
                                    If My.Computer.FileSystem.FileExists(StrDestination) Then
                                        My.Computer.FileSystem.DeleteFile(StrDestination)
                                    End If

                                    Dim webClientUpdateMajor As New System.Net.WebClient()
                                    webClientUpdateMajor.DownloadFile(StrUpdateUrl, StrDestination)

                                    Kill(Application.StartupPath.ToString & "\Files\SystemIPsProtocol.xml")
                                    Process.Start(StrDestination).WaitForExit()
                                    Label1.Text = "Updated succeeded"
                                    Threading.Thread.Sleep(3000)

                                    Application.ExitThread()
                                    Application.Restart()
                                Else
                                    boolCheckMajorUpdate = True
                                    Exit Sub
                                End If

                            ElseIf StrisMinorUpdate = 1 Then
                                If BoolCheckforMinorUpdate = False Then
                                    If MsgBox(StrErrDescription & ".A minor update is available!! " &
                                        "Do you want to proceed with the installation of the newest version ?", MsgBoxStyle.YesNo,
                                        "Updating...") = MsgBoxResult.Yes Then
                                        If IntPtr.Size = 8 Then
                                            StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                                        ElseIf IntPtr.Size = 4 Then
                                            StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                                        End If
                                        WebBrowser1.Navigate(StrUpdateUrl)
                                        If My.Computer.FileSystem.FileExists(StrDestination) Then
                                            My.Computer.FileSystem.DeleteFile(StrDestination)
                                        End If

                                        Dim webClientUpdateMinor As New System.Net.WebClient()
                                        webClientUpdateMinor.DownloadFile(StrUpdateUrl, StrDestination)

                                        Kill(Application.StartupPath.ToString & "\Files\SystemIPsProtocol.xml")
                                        Process.Start(StrDestination).WaitForExit()
                                        Threading.Thread.Sleep(3000)

                                        Application.ExitThread()
                                        Application.Restart()
                                    Else
                                        boolCheckMinorUpdate = True
                                        BoolCheckforMinorUpdate = True
                                    End If
                                End If
                            End If
                        End If

                    Catch ex As Exception
                        Me.Cursor = Cursors.Arrow
                        MsgBox(Err.Description)
                        StoreError(Err.Description)
                    End Try

                    'fill a new ip
                    If strReturn.ip <> Nothing Then
                        Dim ips() As String = Split(strReturn.ip, "|")
                        StrServerReference = ips(0)
                        StrServerProduction = ips(1)

                        intCurrentBalance = CInt(StrUnits)

                        Dim Crypto As New ClassEncryption(1290700)
                        Dim settings As New XmlWriterSettings()

                        settings.Indent = True
                        Dim writer As XmlWriter = XmlWriter.Create(strHttp, settings)

                        ' Begins writing the XML document
                        writer.WriteStartDocument()
                        writer.WriteStartElement("IPs")
                        writer.WriteElementString("IP1", StrServerReference)
                        For index As Integer = 1 To UBound(ips, 1)
                            writer.WriteElementString("IP" & index + 1, ips(index))
                        Next

                        writer.WriteEndElement()
                        writer.WriteEndDocument()
                        writer.Flush()
                        writer.Close()
                        If CInt(StrUnits) < intnumbero Then
                            MsgBox("You don't have enough units for this Transaction!;IP= " & StrServerReference)
                            StoreError("You don't have enough units for this Transaction!;IP= " & StrServerReference)
                            FrmProgressBar.Close()
                            Exit Sub
                        End If
                    End If

                Catch
                    Try
                        Try
                            Dim boolCheckMajorUpdate As Boolean
                            Dim boolCheckMinorUpdate As Boolean
                            clientdetail.appName = "TELLERA.NET"
                            clientdetail.appVersion = Application.ProductVersion
                            If IntPtr.Size = 8 Then
                                clientdetail.sysVersion = "64"
                            ElseIf IntPtr.Size = 4 Then
                                clientdetail.sysVersion = "32"
                            End If
                            vb.AuthHeaderValue = RestSmsmain
                            vb.Url = StrServerProduction
                            strReturn = vb.checkAppDetails(clientdetail)
                            StrErrCode = strReturn.errCode
                            StrErrDescription = strReturn.errDescription
                            StrUnits = strReturn.units
                            StrSenderID = strReturn.senderId
                            StrIsSequential = strReturn.isSequential
                            IntMaxNoOfSeq = strReturn.maxNbOfSequences
                            StrisMajorUpdate = strReturn.majorUpdate
                            StrisMinorUpdate = strReturn.minorUpdate

                            StrUpdateUrl = strReturn.url

                            If StrErrCode <> 0 Then
                                MsgBox(StrErrDescription)
                                Exit Sub
                            End If
                            If StrErrCode = 0 Then
                                If StrisMajorUpdate = 1 Then
                                    If MsgBox(StrErrDescription & ".A major update is available.Kindly click 'OK' to proceed with the installation", MsgBoxStyle.YesNo,
                                        "Updating...") = MsgBoxResult.Yes Then
                                        If IntPtr.Size = 8 Then
                                            StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                                        ElseIf IntPtr.Size = 4 Then
                                            StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                                        End If
                                        WebBrowser1.Navigate(StrUpdateUrl)
                                        If My.Computer.FileSystem.FileExists(StrDestination) Then
                                            My.Computer.FileSystem.DeleteFile(StrDestination)
                                        End If

                                        Dim webClientUpdateMajor As New System.Net.WebClient()
                                        webClientUpdateMajor.DownloadFile(StrUpdateUrl, StrDestination)

                                        Kill(Application.StartupPath.ToString & "\Files\SystemIPsProtocol.xml")
                                        Process.Start(StrDestination).WaitForExit()
                                        Label1.Text = "Updated succeeded"
                                        Threading.Thread.Sleep(3000)

                                        Application.ExitThread()
                                        Application.Restart()
                                    Else
                                        boolCheckMajorUpdate = True
                                        Exit Sub
                                    End If

                                ElseIf StrisMinorUpdate = 1 Then
                                    If BoolCheckforMinorUpdate = False Then
                                        If MsgBox(StrErrDescription & ".A minor update is available!! " &
                                            "Do you want to proceed with the installation of the newest version ?", MsgBoxStyle.YesNo,
                                            "Updating...") = MsgBoxResult.Yes Then
                                            If IntPtr.Size = 8 Then
                                                StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                                            ElseIf IntPtr.Size = 4 Then
                                                StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                                            End If
                                            WebBrowser1.Navigate(StrUpdateUrl)
                                            If My.Computer.FileSystem.FileExists(StrDestination) Then
                                                My.Computer.FileSystem.DeleteFile(StrDestination)
                                            End If

                                            Dim webClientUpdateMinor As New System.Net.WebClient()
                                            webClientUpdateMinor.DownloadFile(StrUpdateUrl, StrDestination)

                                            Kill(Application.StartupPath.ToString & "\Files\SystemIPsProtocol.xml")
                                            Process.Start(StrDestination).WaitForExit()
                                            Threading.Thread.Sleep(3000)

                                            Application.ExitThread()
                                            Application.Restart()
                                        Else
                                            boolCheckMinorUpdate = True
                                            BoolCheckforMinorUpdate = True
                                        End If
                                    End If
                                End If
                            End If

                        Catch ex As Exception
                            Me.Cursor = Cursors.Arrow
                            MsgBox(Err.Description)
                            StoreError(Err.Description)
                        End Try

                        'fill a new ip
                        If strReturn.ip <> Nothing Then
                            Dim ips() As String = Split(strReturn.ip, "|")
                            StrServerReference = ips(0)
                            StrServerProduction = ips(1)

                            intCurrentBalance = CInt(StrUnits)

                            Dim Crypto As New ClassEncryption(1290700)
                            Dim settings As New XmlWriterSettings()

                            settings.Indent = True
                            Dim writer As XmlWriter = XmlWriter.Create(strHttp, settings)

                            ' Begins writing the XML document
                            writer.WriteStartDocument()
                            writer.WriteStartElement("IPs")
                            writer.WriteElementString("IP1", StrServerReference)
                            For index As Integer = 1 To UBound(ips, 1)
                                writer.WriteElementString("IP" & index + 1, ips(index))
                            Next

                            writer.WriteEndElement()
                            writer.WriteEndDocument()
                            writer.Flush()
                            writer.Close()
                            If CInt(StrUnits) < intnumbero Then
                                MsgBox("You don't have enough units for this Transaction!;IP= " & StrServerReference)
                                StoreError("You don't have enough units for this Transaction!;IP= " & StrServerReference)
                                FrmProgressBar.Close()
                                Exit Sub
                            End If
                        End If

                        intCurrentBalance = CInt(StrUnits)

                    Catch
                        MsgBox(Err.Description & "ToolStripButtonSendSms\ButtonClick")
                        StoreError(Err.Description & "ToolStripButtonSendSms\ButtonClick")
                        FrmProgressBar.Close()
                        Exit Sub
                    End Try
                End Try

                FrmProgressBar.LabelProgressBar.Text = "Preparing message to send..."
                StoreError("1.1-Preparing message to send...")

                FrmProgressBar.LabelProgressBar.Text = "Sending message..."
                StoreError("2.1-Sending message...")
                FrmProgressBar.ProgressBarBrowser.Value = 5
                Application.DoEvents()

                strAllNA = Nothing
                strALLMESSAGES = Nothing
                strAllIDs = Nothing
                strAllTimes = Nothing
                strAllTexts = Nothing
                strAllMessagesID = Nothing
                strAllMobiles = Nothing
                strAllUnicode = Nothing
                strAllUnits = Nothing
                strAllSenders = Nothing
                strAllSmsTypes = Nothing
                strAllNotify = Nothing
                strAllScheduled = Nothing
                strAllport = Nothing
                strAllGSM = Nothing
                strsms_type_id = Nothing
                strSmsType = Nothing
                strAllCampaign = ""
                strAllMobileCount = ""

                'going through all the selected items
                Dim queryMain As IEnumerable(Of ListViewItem) = From a In ListViewMain.Items.OfType(Of ListViewItem)() Where a.Selected And InStr(a.SubItems(3).Text, ",") <= 0 And
                    a.SubItems(9).Text = "none" And a.SubItems(11).Text <> "Sent"
                Dim listMain As IEnumerable(Of ListViewItem) = From xe In queryMain
                Dim lngListviewCount As Long = listMain.Count

                For Each objSample As ListViewItem In listMain.ToList
                    strAllIDs = ListViewMain.Items(objSample.Index).Text & "!#!" & strAllIDs
                    strAllMessagesID = ListViewMain.Items(objSample.Index).SubItems(1).Text & "!#!" & strAllMessagesID
                    strAllTimes = ListViewMain.Items(objSample.Index).SubItems(2).Text & "!#!" & strAllTimes
                    strAllMobiles = ListViewMain.Items(objSample.Index).SubItems(3).Text & "!#!" & strAllMobiles
                    strAllUnits = ListViewMain.Items(objSample.Index).SubItems(4).Text & "!#!" & strAllUnits
                    strAllNotify = ListViewMain.Items(objSample.Index).SubItems(5).Text & "!#!" & strAllNotify
                    strAllSenders = ListViewMain.Items(objSample.Index).SubItems(6).Text & "!#!" & strAllSenders
                    strSmsType = ListViewMain.Items(objSample.Index).SubItems(7).Text
                    strAllSmsTypes = ListViewMain.Items(objSample.Index).SubItems(7).Text & "!#!" & strAllSmsTypes
                    strAllTexts = ListViewMain.Items(objSample.Index).SubItems(8).Text & "!#!" & strAllTexts
                    strAllScheduled = ListViewMain.Items(objSample.Index).SubItems(9).Text & "!#!" & strAllScheduled
                    strAllUnicode = ListViewMain.Items(objSample.Index).SubItems(10).Text & "!#!" & strAllUnicode
                    strAllCampaign = ListViewMain.Items(objSample.Index).SubItems(12).Text & "!#!" & strAllCampaign
                    strAllMobileCount = ListViewMain.Items(objSample.Index).SubItems(13).Text & "!#!" & strAllMobileCount
                    strAllNA = "n/a--n/a--n/a" & "!#!" & strAllNA
                    strAllport = "-1" & "!#!" & strAllport
                    If ListViewMain.Items(objSample.Index).SubItems(11).Text = "NotSent" Then
                        strAllGSM = "9" & "!#!" & strAllGSM
                    Else
                        strAllGSM = "0" & "!#!" & strAllGSM
                    End If
                    If strSmsType = "Normal" Then
                        strsms_type_id = "1" & "!#!" & strsms_type_id
                    ElseIf strSmsType = "Long" Then
                        strsms_type_id = "2" & "!#!" & strsms_type_id
                    ElseIf strSmsType = "Arabic" Then
                        strsms_type_id = "3" & "!#!" & strsms_type_id
                    ElseIf strSmsType = "LongArabic" Then
                        strsms_type_id = "4" & "!#!" & strsms_type_id
                    ElseIf strSmsType = "NormalFlash" Then
                        strsms_type_id = "5" & "!#!" & strsms_type_id
                    ElseIf strSmsType = "ArabicFlash" Then
                        strsms_type_id = "6" & "!#!" & strsms_type_id
                    End If

                    If intSubmitted >= IntNoOfTemplateByBatch - 1 Or intCounter = lngListviewCount - 1 Then '-1 to compensate there is no comma after the last mobile

                        Dim intBatchCount As Integer = CInt(CountWordInString(strAllIDs, "!#!"))

                        Dim dateMsgSubmitted As String = DateTime.Now.TimeOfDay.ToString
                        If strAllIDs.Substring(strAllIDs.Length - 3, 3) = "!#!" Then
                            strAllIDs = strAllIDs.Substring(0, strAllIDs.Length - 3)
                        End If
                        If strAllMessagesID.Substring(strAllMessagesID.Length - 3, 3) = "!#!" Then
                            strAllMessagesID = strAllMessagesID.Substring(0, strAllMessagesID.Length - 3)
                        End If
                        If strAllTimes.Substring(strAllTimes.Length - 3, 3) = "!#!" Then
                            strAllTimes = strAllTimes.Substring(0, strAllTimes.Length - 3)
                        End If
                        If strAllMobiles.Substring(strAllMobiles.Length - 3, 3) = "!#!" Then
                            strAllMobiles = strAllMobiles.Substring(0, strAllMobiles.Length - 3)
                        End If
                        If strAllUnits.Substring(strAllUnits.Length - 3, 3) = "!#!" Then
                            strAllUnits = strAllUnits.Substring(0, strAllUnits.Length - 3)
                        End If
                        If strAllNotify.Substring(strAllNotify.Length - 3, 3) = "!#!" Then
                            strAllNotify = strAllNotify.Substring(0, strAllNotify.Length - 3)
                        End If
                        If strAllSenders.Substring(strAllSenders.Length - 3, 3) = "!#!" Then
                            strAllSenders = strAllSenders.Substring(0, strAllSenders.Length - 3)
                        End If
                        If strAllSmsTypes.Substring(strAllSmsTypes.Length - 3, 3) = "!#!" Then
                            strAllSmsTypes = strAllSmsTypes.Substring(0, strAllSmsTypes.Length - 3)
                        End If
                        If strAllTexts.Substring(strAllTexts.Length - 3, 3) = "!#!" Then
                            strAllTexts = strAllTexts.Substring(0, strAllTexts.Length - 3)
                        End If
                        If strAllScheduled.Substring(strAllScheduled.Length - 3, 3) = "!#!" Then
                            strAllScheduled = strAllScheduled.Substring(0, strAllScheduled.Length - 3)
                        End If
                        If strAllUnicode.Substring(strAllUnicode.Length - 3, 3) = "!#!" Then
                            strAllUnicode = strAllUnicode.Substring(0, strAllUnicode.Length - 3)
                        End If
                        If strAllNA.Substring(strAllNA.Length - 3, 3) = "!#!" Then
                            strAllNA = strAllNA.Substring(0, strAllNA.Length - 3)
                        End If
                        If strAllCampaign.Substring(strAllCampaign.Length - 3, 3) = "!#!" Then
                            strAllCampaign = strAllCampaign.Substring(0, strAllCampaign.Length - 3)
                        End If
                        If strAllMobileCount.Substring(strAllMobileCount.Length - 3, 3) = "!#!" Then
                            strAllMobileCount = strAllMobileCount.Substring(0, strAllMobileCount.Length - 3)
                        End If
                        If strAllport.Substring(strAllport.Length - 3, 3) = "!#!" Then
                            strAllport = strAllport.Substring(0, strAllport.Length - 3)
                        End If
                        If strAllGSM.Substring(strAllGSM.Length - 3, 3) = "!#!" Then
                            strAllGSM = strAllGSM.Substring(0, strAllGSM.Length - 3)
                        End If
                        If strsms_type_id.Substring(strsms_type_id.Length - 3, 3) = "!#!" Then
                            strsms_type_id = strsms_type_id.Substring(0, strsms_type_id.Length - 3)
                        End If

                        strALLMESSAGES = strAllIDs & globalSeparator & strAllTimes & globalSeparator & strAllMobiles & globalSeparator &
                            strAllUnits & globalSeparator & strAllNotify & globalSeparator & strAllSenders & globalSeparator &
                            strAllSmsTypes & globalSeparator & strAllTexts & globalSeparator & strAllScheduled & globalSeparator &
                            strAllUnicode & globalSeparator & strAllMessagesID & globalSeparator & strAllGSM &
                            globalSeparator & "" & globalSeparator & strAllCampaign &
                            globalSeparator & strAllMobileCount & globalSeparator & "-"

                        If strAllCampaign <> "" And strAllCampaign <> "-" AndAlso Not strAllCampaign.Contains("!#!") Then

                            Dim NameValueColl_json As New Specialized.NameValueCollection
                            NameValueColl_json.Add("identifier", strAllMessagesID)
                            NameValueColl_json.Add("username", strUname)
                            NameValueColl_json.Add("password", strPassW)
                            NameValueColl_json.Add("senderId", strAllSenders)
                            NameValueColl_json.Add("campaignId", strAllCampaign)
                            NameValueColl_json.Add("message", strAllTexts)
                            NameValueColl_json.Add("numbers", "[" & strAllMobiles & "]")
                            Dim rest_json As New FrmCampaign.RestAPIRequest

                            rest_json.headers = Nothing

                            rest_json.requireAuthorization = True

                            rest_json.URL = My.Settings.RestApiBase & "sendSMS"

                            rest_json.methodType = "POST"

                            rest_json.contentType = "application/x-www-form-urlencoded"
                            Dim jsonString As New StringBuilder
                            For Each key As String In NameValueColl_json.Keys
                                jsonString.AppendFormat("{0}={1}&",
                                    HttpUtility.UrlEncode(key), HttpUtility.UrlEncode(NameValueColl_json(key)))
                            Next
                            jsonString.Length -= 1
                            rest_json.Body = jsonString.ToString()
                            If callWebService(rest_json) Then
                                Dim NameValueColl_json_status As New Specialized.NameValueCollection
                                NameValueColl_json_status.Add("username", strUname)
                                NameValueColl_json_status.Add("password", strPassW)
                                NameValueColl_json_status.Add("identifier", strAllMessagesID)
                                rest_json.headers = Nothing

                                rest_json.requireAuthorization = True

                                rest_json.URL = My.Settings.RestApiBase & "getSMSStatus"

                                rest_json.methodType = "POST"

                                rest_json.contentType = "application/x-www-form-urlencoded"
                                Dim jsonString_status As New StringBuilder
                                For Each key As String In NameValueColl_json_status.Keys
                                    jsonString_status.AppendFormat("{0}={1}&",
                                        HttpUtility.UrlEncode(key), HttpUtility.UrlEncode(NameValueColl_json_status(key)))
                                Next
                                jsonString_status.Length -= 1
                                rest_json.Body = jsonString_status.ToString()

                                FrmProgressBar.ListBoxProgressbar.Items.Add("Request sent succesfully :" & StrErrMessage)

                                If callWebServiceStatus(rest_json) Then
                                    Dim numberOfMobiles As Long = CountWordInString(strAllMobiles, ",")

                                    FrmProgressBar.ListBoxProgressbar.Items.Add("Message Sent Successully with " & (numberOfMobiles + 1) & " mobile number(s)!")

                                    FrmProgressBar.LabelRemainingUnits.Text = "Calculation..."
                                    FrmProgressBar.ProgressBarBrowser.Value = 5

                                    FlagSentMsgs(strAllIDs, strXMLMessageOutboxPath)
                                    boolSendfromOutbox = True

                                    CLSEVENT.SaveXMLMessage(strALLMESSAGES, strXMLMessagePath)

                                    CLSEVENT2.DeleteXMLNode(strXMLMessageOutboxPath, CInt(strAllIDs))
                                Else
                                    boolSubmissionFailed = True

                                    FrmProgressBar.ProgressBarBrowser.Value = 5

                                    CLSEVENT2.DeleteXMLNode(strXMLMessageOutboxPath, CInt(strAllIDs))
                                    CLSEVENT.SaveXMLMessage(strALLMESSAGES, strXMLMessageOutboxPath)

                                    If StrErrMessage = "" Then
                                        StrErrMessage = "Unknown error"
                                    End If
                                    FrmProgressBar.ListBoxProgressbar.Items.Add("Request failed with error message :" & StrErrMessage & " from the server:" & StrServerReference)

                                    FrmProgressBar.ListBoxProgressbar.Items.Add("Message(s) Not sent! They will be kept In your outbox!")
                                    FrmProgressBar.LabelRemainingUnits.Text = "Calculation..."

                                    FrmProgressBar.ListBoxProgressbar.Items.Add("Error message: " & StrErrMessage)
                                    StoreError(StrErrMessage)

                                    FrmProgressBar.ProgressBarBrowser.Value = 6

                                    FrmProgressBar.LabelRemainingUnits.Text = "N/A"

                                    FrmProgressBar.ButtonClose.Enabled = True

                                    clickoutbox()
                                    Exit Sub
                                End If

                            Else
                                boolSubmissionFailed = True

                                FrmProgressBar.ProgressBarBrowser.Value = 5

                                CLSEVENT2.DeleteXMLNode(strXMLMessageOutboxPath, CInt(strAllIDs))

                                CLSEVENT.SaveXMLMessage(strALLMESSAGES, strXMLMessageOutboxPath)

                                FrmProgressBar.ListBoxProgressbar.Items.Add("Request failed with error message :" & StrErrMessage & " from the server:" & StrServerReference)

                                FrmProgressBar.ListBoxProgressbar.Items.Add("Message(s) Not sent! They will be kept In your outbox!")
                                FrmProgressBar.LabelRemainingUnits.Text = "Calculation..."

                                FrmProgressBar.ListBoxProgressbar.Items.Add("Error message: " & StrErrMessage)
                                StoreError(StrErrMessage)

                                FrmProgressBar.ProgressBarBrowser.Value = 6

                                FrmProgressBar.LabelRemainingUnits.Text = "N/A"

                                FrmProgressBar.ButtonClose.Enabled = True

                                clickoutbox()
                                Exit Sub
                            End If

                        Else
                            Dim l As Integer = 0

                            Dim notifyDetails As String = Nothing

                            Dim timeDetails As String = Nothing

                            l = CInt(CountWordInString(strAllMobiles, "!#!"))
                            If l <> 0 Then
                                SmsOBJbroadcastmain.vbIdTime = strAllMessagesID
                            End If
                            If l <> 0 Then
                                For j As Integer = 0 To l - 1
                                    notifyDetails = "0" & "!#!" & notifyDetails
                                    timeDetails = "TELLERA" & "!#!" & timeDetails
                                Next
                                notifyDetails = notifyDetails + "0"
                                timeDetails = timeDetails + "TELLERA"
                            Else
                                timeDetails = "TELLERA"
                            End If

                            SmsOBJbroadcastmain.phoneNumber = strAllMobiles
                            SmsOBJbroadcastmain.notify = strAllNotify
                            SmsOBJbroadcastmain.senderId = strAllSenders
                            SmsOBJbroadcastmain.vbApp = timeDetails
                            SmsOBJbroadcastmain.vbIdTime = strAllMessagesID
                            SmsOBJbroadcastmain.destinationPort = strAllport
                            SmsOBJbroadcastmain.sms_type_id = strsms_type_id
                            SmsOBJbroadcastmain.message = strAllTexts
                            SmsOBJbroadcastmain.unicodeMessage = strAllUnicode
                            SmsOBJbroadcastmain.priority = strAllGSM
                            Dim soldBalance As String = ""
                            Try
                                Dim currencys As Object

                                vb.Url = StrServerReference

                                Try
                                    soldBalance = vb.templateSMS(SmsOBJbroadcastmain)
                                Catch ex As Exception
                                    FrmProgressBar.ListBoxProgressbar.Items.Add("Error in submission " & StrServerReference & "." & vbCrLf & "Switching Domain ")
                                    StoreError("1.1-Error in submission " & StrServerReference & "." & vbCrLf & " with priority :" & strAllGSM & " Error: & ex.Message")
                                    FrmProgressBar.ListBoxProgressbar.Items.Add("Sending failed")
                                End Try

                                currencys = Split(soldBalance, "#!#")

                                If currencys(0).ToString = "0" Then

                                    FrmProgressBar.LabelProgressBar.Text = "Message sent successfully!"

                                    FrmProgressBar.ListBoxProgressbar.Items.Add(intSubmitted + 1 & " message(s) sent successfully from  valsano server! " & StrServerReference)
                                    StoreError(intSubmitted + 1 & " message(s) sent successfully for multiunicast messages! for the retour: " & currencys(0).ToString & " With priority:" & strAllGSM &
                                        " server:" & StrServerReference)

                                    FrmProgressBar.ProgressBarBrowser.Value = 6

                                    'For the balance
                                    FrmProgressBar.LabelRemainingUnits.Text = currencys(1).ToString
                                    StoreError("before FlagSenMsgs function")

                                    FlagSentMsgs(strAllIDs, strXMLMessageOutboxPath)

                                    StoreError("After FlagSenMsgs function")
                                    intTotalNoOfSuccess = intTotalNoOfSuccess + (intSubmitted + 1)

                                    Dim strSplitipretour() As String = Split(currencys(2), "|")

                                    Dim Crypto As New ClassEncryption(1290700)
                                    Dim settings As New XmlWriterSettings()

                                    settings.Indent = True
                                    Dim writer As XmlWriter = XmlWriter.Create(strHttp, settings)

                                    ' Begins writing the XML document
                                    writer.WriteStartDocument()
                                    writer.WriteStartElement("IPs")

                                    For index As Integer = 0 To UBound(strSplitipretour, 1)
                                        writer.WriteElementString("IP" & index + 1, strSplitipretour(index))
                                    Next

                                    writer.WriteEndElement()
                                    writer.WriteEndDocument()
                                    writer.Flush()
                                    writer.Close()
                                    boolSubmissionFailed = False

                                Else
                                    If currencys(0).ToString = "1" Then
                                        FrmProgressBar.LabelProgressBar.Text = "Error Unknown!"
                                        StoreError("the return value: " & currencys(0).ToString & " for multiunicast messages using the server" & StrServerReference & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                    ElseIf currencys(0).ToString = "2" Then
                                        FrmProgressBar.LabelProgressBar.Text = "Login Failed!"
                                        StoreError("the return value: " & currencys(0).ToString & " for multiunicast messages using the server" & StrServerReference & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                    ElseIf currencys(0).ToString = "3" Then
                                        FrmProgressBar.LabelProgressBar.Text = "Not enough Credits!"
                                        StoreError("the return value: " & currencys(0).ToString & " for multiunicast messages using the server" & StrServerReference & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                    ElseIf currencys(0).ToString = "6" Then
                                        FrmProgressBar.LabelProgressBar.Text = "MultiCast error while sending!"
                                        StoreError("the return value: " & currencys(0).ToString & " for multiunicast messages using the server" & StrServerReference & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                    ElseIf currencys(0).ToString = "Invalid mobile format" Then
                                        FrmProgressBar.LabelProgressBar.Text = "Invalid mobile format!"
                                        StoreError("the return value: " & currencys(0).ToString & " for multiunicast messages using the server" & StrServerReference & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                    ElseIf currencys(0).ToString = "Invalid sender Id" Then
                                        FrmProgressBar.LabelProgressBar.Text = "Invalid sender Id!"
                                        StoreError("the return value: " & currencys(0).ToString & " for multiunicast messages using the server" & StrServerReference & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                    Else
                                        StoreError("the return value of(empty return): " & currencys(0).ToString & " for multiunicast messages using the server" & StrServerReference & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                    End If

                                    If MsgBox(intSubmitted + 1 & " message(s) Not sent!Do you want to resend them ?", MsgBoxStyle.YesNo,
                                          "Filtering...") = MsgBoxResult.Yes Then

                                        strAllGSM = strAllGSM.Replace("0", "10")
                                        SmsOBJbroadcastmain.priority = strAllGSM
                                        vb.Url = StrServerReference

                                        Try
                                            soldBalance = vb.templateSMS(SmsOBJbroadcastmain)
                                        Catch ex As Exception
                                            FrmProgressBar.ListBoxProgressbar.Items.Add("retrying second time Error in submission " & StrServerReference & "." & vbCrLf & "Switching Domain ")
                                            StoreError("1.1-Error in submission " & StrServerReference & "." & vbCrLf & " with priority :" & strAllGSM & " Error: & ex.Message")
                                            FrmProgressBar.ListBoxProgressbar.Items.Add("retrying second time...Sending failed")
                                        End Try

                                        currencys = Split(soldBalance, "#!#")

                                        If currencys(0).ToString = "0" Then

                                            StoreError(intSubmitted + 1 & " try to resend the messages")
                                            FrmProgressBar.ListBoxProgressbar.Items.Add(intSubmitted + 1 & " try to resend the messages")

                                            FrmProgressBar.LabelProgressBar.Text = "Message sent successfully!"

                                            FrmProgressBar.ListBoxProgressbar.Items.Add(intSubmitted + 1 & " message(s) sent successfully!")
                                            StoreError(intSubmitted + 1 & " message(s) sent successfully for multiunicast messages! for the retour: " & currencys(0).ToString & " With priority:" & strAllGSM)

                                            FrmProgressBar.ProgressBarBrowser.Value = 6

                                            'For the balance
                                            FrmProgressBar.LabelRemainingUnits.Text = currencys(1)
                                            StoreError("before FlagSenMsgs function")

                                            FlagSentMsgs(strAllIDs, strXMLMessageOutboxPath)

                                            StoreError("After FlagSenMsgs function")
                                            intTotalNoOfSuccess = intTotalNoOfSuccess + (intSubmitted + 1)

                                            Dim xdoc_Outbox As XDocument = XDocument.Load(strXMLMessageOutboxPath)
                                            Dim query_ToDelete = From xe2 In xdoc_Outbox.Descendants("Message")
                                                                 Where xe2.Attribute("Personalize").Value = "Sent" Select xe2

                                            For Each xMessage As XElement In query_ToDelete
                                                strALLMESSAGES = xMessage.Attribute("ID").Value & globalSeparator &
                                                    xMessage.Attribute("Time").Value & globalSeparator & xMessage.Attribute("Mobile").Value & globalSeparator & xMessage.Attribute("Units").Value & globalSeparator &
                                                    xMessage.Attribute("Notify").Value & globalSeparator & xMessage.Attribute("SenderID").Value & globalSeparator & xMessage.Attribute("SmsType").Value & globalSeparator &
                                                    xMessage.Attribute("Message").Value & globalSeparator & xMessage.Attribute("ScheduleDate").Value &
                                                    globalSeparator & xMessage.Attribute("UniCodee").Value & globalSeparator & xMessage.Attribute("MessageID").Value & globalSeparator &
                                                    xMessage.Attribute("Personalize").Value & globalSeparator & "" & globalSeparator & xMessage.Attribute("CampaignID").Value & globalSeparator & xMessage.Attribute("MobileCount").Value & globalSeparator & xMessage.Attribute("MobileDelivery").Value

                                                CLSEVENT2.SaveXMLMessage(strALLMESSAGES, strXMLMessagePath)

                                                CLSEVENT2.DeleteXMLNode(strXMLMessageOutboxPath, CInt(xMessage.Attribute("ID").Value))
                                            Next

                                        Else
                                            boolSubmissionFailed = True
                                            FlagIpdown(strAllIDs, strXMLMessageOutboxPath, StrServerReference)
                                            FrmProgressBar.ListBoxProgressbar.Items.Add(intSubmitted + 1 & " message(s) Not sent! They will be kept in your outbox!")

                                            StoreError(intSubmitted + 1 & " message(s) Not sent! They will be kept in your outbox! from multiunicast messages with priority " & strAllGSM)

                                            FrmProgressBar.ProgressBarBrowser.Value = 6

                                            FrmProgressBar.LabelRemainingUnits.Text = "N/A"
                                            StoreError("Before set flagnotsent")
                                            FlagNotSentMsgs(strAllIDs, strXMLMessageOutboxPath)
                                            StoreError("After set flagnotsent")

                                            MsgBox("The system could not connect to Valsano servers. Kindly contact Valsano.example for more information call us at 555-0100.")
                                            Dim soldBalance1 As String = ""
                                            vb.Url = StrServerProduction

                                            System.Diagnostics.Debug.Write("testing  " & DateTime.Now.TimeOfDay.ToString)

                                            strReturn = vb.checkAppDetails(clientdetail)
                                            Me.Cursor = Cursors.Arrow

                                            If strReturn.ip <> Nothing Then
                                                Dim ips() As String = Split(strReturn.ip, "|")
                                                StrServerReference = ips(1)
                                                StrServerProduction = ips(0)
                                                Dim Crypto As New ClassEncryption(1290700)
                                                Dim settings As New XmlWriterSettings()

                                                settings.Indent = True
                                                Dim writer As XmlWriter = XmlWriter.Create(strHttp, settings)

                                                ' Begins writing the XML document
                                                writer.WriteStartDocument()
                                                writer.WriteStartElement("IPs")
                                                writer.WriteElementString("IP1", StrServerReference)
                                                For index As Integer = 1 To UBound(ips, 1)
                                                    writer.WriteElementString("IP" & index + 1, ips(index))
                                                Next

                                                writer.WriteEndElement()
                                                writer.WriteEndDocument()
                                                writer.Flush()
                                                writer.Close()
                                            End If
                                        End If

                                    Else
                                        FrmProgressBar.ListBoxProgressbar.Items.Add(intSubmitted + 1 & " message(s) Not sent! They will be kept in your outbox!")

                                        StoreError(intSubmitted + 1 & " message(s) Not sent! They will be kept in your outbox! from multiunicast messages with priority " & strAllGSM)

                                        FrmProgressBar.ProgressBarBrowser.Value = 6

                                        FrmProgressBar.LabelRemainingUnits.Text = "N/A"
                                        StoreError("Before set flagnotsent")
                                        FlagNotSentMsgs(strAllIDs, strXMLMessageOutboxPath)
                                        StoreError("After set flagnotsent")
                                        GoTo SendingFinished
                                    End If
                                End If

                            Catch ex As Exception
                                StoreError("Before first catch set flagnotsent")
                                FlagNotSentMsgs(strAllIDs, strXMLMessageOutboxPath)
                                StoreError("After first catch set flagnotsent")
                                FrmProgressBar.LabelProgressBar.Text = "Connection Problem! Switching Domains..."
                                StoreError("First catch : Connection Problem! Switching Domains..." & StrServerProduction)

                                FrmProgressBar.ListBoxProgressbar.Items.Add(ListViewMain.SelectedItems.Count - intTotalNoOfSuccess &
                                    " message(s) Not sent! They will be kept in your outbox!")

                                StoreError("First catch : " & ListViewMain.SelectedItems.Count - intTotalNoOfSuccess &
                                    " message(s) Not sent! They will be kept in your outbox! " & StrServerProduction)

                                FrmProgressBar.ProgressBarBrowser.Value = 6

                                FrmProgressBar.LabelRemainingUnits.Text = "N/A"
                                Try
                                    Dim soldBalance1 As String = ""
                                    vb.Url = StrServerProduction

                                    System.Diagnostics.Debug.Write("testing  " & DateTime.Now.TimeOfDay.ToString)

                                    strReturn = vb.checkAppDetails(clientdetail)
                                    Me.Cursor = Cursors.Arrow
                                    If soldBalance1 <> Nothing Then
                                        Dim ips() As String = Split(strReturn.ip, "|")
                                        StrServerReference = ips(1)
                                        StrServerProduction = ips(0)
                                        Dim Crypto As New ClassEncryption(1290700)
                                        Dim settings As New XmlWriterSettings()

                                        settings.Indent = True
                                        Dim writer As XmlWriter = XmlWriter.Create(strHttp, settings)

                                        ' Begins writing the XML document
                                        writer.WriteStartDocument()
                                        writer.WriteStartElement("IPs")
                                        writer.WriteElementString("IP1", StrServerReference)
                                        For index As Integer = 1 To UBound(ips, 1)
                                            writer.WriteElementString("IP" & index + 1, ips(index))
                                        Next

                                        writer.WriteEndElement()
                                        writer.WriteEndDocument()
                                        writer.Flush()
                                        writer.Close()
                                        GoTo SendingFinished
                                    End If
                                Catch ex1 As Exception
                                    Me.Cursor = Cursors.Arrow
                                    MsgBox(Err.Description & "ToolStripButtonSendSms\ButtonClick")
                                    StoreError(Err.Description & "ToolStripButtonSendSms\ButtonClick")
                                    GoTo SendingFinished
                                End Try
                            End Try

                        End If

                        strAllNA = Nothing
                        strALLMESSAGES = Nothing
                        strApp = Nothing
                        strAllIDs = Nothing
                        strAllTimes = Nothing
                        strAllTexts = Nothing
                        strAllMessagesID = Nothing
                        strAllMobiles = Nothing
                        strAllUnicode = Nothing
                        strAllUnits = Nothing
                        strAllSenders = Nothing
                        strAllSmsTypes = Nothing
                        strAllNotify = Nothing
                        strAllScheduled = Nothing
                        strAllport = Nothing
                        strAllGSM = Nothing
                        strsms_type_id = Nothing
                        strAllCampaign = ""
                        strAllMobileCount = ""

                        intSubmitted = 0
                    Else
                        intSubmitted = intSubmitted + 1
                    End If
                    intCounter = intCounter + 1
                Next

                'Second path for the scheduled messages
                strApp = Nothing
                strID = Nothing
                strTime = Nothing
                strMessage = Nothing
                strMessageID = Nothing
                strMobile = Nothing
                strUnitCount = Nothing
                strSender = Nothing
                strUnicode = Nothing
                strNotify = Nothing
                strSchedule = Nothing
                strAllport = Nothing
                strAllGSM = Nothing
                strsms_type_id = Nothing
                intSubmitted = 0
                Dim strPorts As String = ""
                Dim intSubmitX As Integer = 0
                intCounter = 0

                Dim queryScheduled As IEnumerable(Of ListViewItem) = From a In ListViewMain.Items.OfType(Of ListViewItem)() Where a.Selected And InStr(a.SubItems(3).Text, ",") <= 0 And
                    a.SubItems(9).Text <> "none"
                Dim listScheduled As IEnumerable(Of ListViewItem) = From xe In queryScheduled
                lngListviewCount = listScheduled.Count

                For Each objSample As ListViewItem In listScheduled.ToList
                    strApp = "TELLERA" & "!#!" & strApp
                    strPorts = "-1" & "!#!" & strPorts
                    strID = ListViewMain.Items(objSample.Index).Text & "!#!" & strID
                    strMessageID = ListViewMain.Items(objSample.Index).SubItems(1).Text & "!#!" & strMessageID
                    strTime = ListViewMain.Items(objSample.Index).SubItems(2).Text & "!#!" & strTime
                    strMobile = ListViewMain.Items(objSample.Index).SubItems(3).Text & "!#!" & strMobile
                    strUnitCount = ListViewMain.Items(objSample.Index).SubItems(4).Text & "!#!" & strUnitCount
                    strNotify = ListViewMain.Items(objSample.Index).SubItems(5).Text & "!#!" & strNotify
                    strSender = ListViewMain.Items(objSample.Index).SubItems(6).Text & "!#!" & strSender
                    strSmsTypeName = ListViewMain.Items(objSample.Index).SubItems(7).Text
                    If strSmsTypeName = "Normal" Then
                        strsms_type_id = "1" & "!#!" & strsms_type_id
                    ElseIf strSmsTypeName = "Long" Then
                        strsms_type_id = "2" & "!#!" & strsms_type_id
                    ElseIf strSmsTypeName = "Arabic" Then
                        strsms_type_id = "3" & "!#!" & strsms_type_id
                    ElseIf strSmsTypeName = "LongArabic" Then
                        strsms_type_id = "4" & "!#!" & strsms_type_id
                    ElseIf strSmsTypeName = "NormalFlash" Then
                        strsms_type_id = "5" & "!#!" & strsms_type_id
                    ElseIf strSmsTypeName = "ArabicFlash" Then
                        strsms_type_id = "6" & "!#!" & strsms_type_id
                    End If
                    strMessage = ListViewMain.Items(objSample.Index).SubItems(8).Text & "!#!" & strMessage
                    strSchedule = ListViewMain.Items(objSample.Index).SubItems(9).Text & "!#!" & strSchedule
                    strUnicode = ListViewMain.Items(objSample.Index).SubItems(10).Text & "!#!" & strUnicode
                    If ListViewMain.Items(objSample.Index).SubItems(11).Text = "NotSent" Then
                        strAllGSM = "9" & "!#!" & strAllGSM
                    Else
                        strAllGSM = "0" & "!#!" & strAllGSM
                    End If

                    If intSubmitted >= IntNoOfTemplateByBatch - 1 Or intCounter = lngListviewCount - 1 Then '-1 to compensate there is no comma after the last mobile

                        intSubmitX = intSubmitX + 1
                        If strApp.Substring(strApp.Length - 3, 3) = "!#!" Then
                            strApp = strApp.Substring(0, strApp.Length - 3)
                        End If
                        If strMobile.Substring(strMobile.Length - 3, 3) = "!#!" Then
                            strMobile = strMobile.Substring(0, strMobile.Length - 3)
                        End If
                        If strTime.Substring(strTime.Length - 3, 3) = "!#!" Then
                            strTime = strTime.Substring(0, strTime.Length - 3)
                        End If
                        If strID.Substring(strID.Length - 3, 3) = "!#!" Then
                            strID = strID.Substring(0, strID.Length - 3)
                        End If

                        ' modification TELLERA' message lost due to repetition in a message
                        strMessageID = strMessageID.Replace(ListViewMain.Items(objSample.Index).SubItems(1).Text, ListViewMain.Items(objSample.Index).SubItems(1).Text + CStr(intSubmitX))

                        If strMessageID.Substring(strMessageID.Length - 3, 3) = "!#!" Then
                            strMessageID = strMessageID.Substring(0, strMessageID.Length - 3)
                        End If
                        If strUnitCount.Substring(strUnitCount.Length - 3, 3) = "!#!" Then
                            strUnitCount = strUnitCount.Substring(0, strUnitCount.Length - 3)
                        End If
                        If strNotify.Substring(strNotify.Length - 3, 3) = "!#!" Then
                            strNotify = strNotify.Substring(0, strNotify.Length - 3)
                        End If
                        If strSender.Substring(strSender.Length - 3, 3) = "!#!" Then
                            strSender = strSender.Substring(0, strSender.Length - 3)
                        End If
                        If strsms_type_id.Substring(strsms_type_id.Length - 3, 3) = "!#!" Then
                            strsms_type_id = strsms_type_id.Substring(0, strsms_type_id.Length - 3)
                        End If
                        If strMessage.Substring(strMessage.Length - 3, 3) = "!#!" Then
                            strMessage = strMessage.Substring(0, strMessage.Length - 3)
                        End If
                        If strSchedule.Substring(strSchedule.Length - 3, 3) = "!#!" Then
                            strSchedule = strSchedule.Substring(0, strSchedule.Length - 3)
                        End If
                        If strUnicode.Substring(strUnicode.Length - 3, 3) = "!#!" Then
                            strUnicode = strUnicode.Substring(0, strUnicode.Length - 3)
                        End If
                        If strAllGSM.Substring(strAllGSM.Length - 3, 3) = "!#!" Then
                            strAllGSM = strAllGSM.Substring(0, strAllGSM.Length - 3)
                        End If
                        If strPorts.Substring(strPorts.Length - 3, 3) = "!#!" Then
                            strPorts = strPorts.Substring(0, strPorts.Length - 3)
                        End If
                        strALLMESSAGES = strID & globalSeparator & strTime & globalSeparator & strMobile & globalSeparator & strUnitCount & globalSeparator & strNotify & globalSeparator & strSender & globalSeparator & strSmsTypeName & globalSeparator & strMessage & globalSeparator & strSchedule & globalSeparator & strUnicode & globalSeparator & strMessageID & globalSeparator & strAllGSM & globalSeparator & "" & globalSeparator & strCampaign & globalSeparator & strMobileCount & globalSeparator & "-"
                        SmsOBJbroadcastmain.destinationPort = strPorts
                        SmsOBJbroadcastmain.phoneNumber = strMobile
                        SmsOBJbroadcastmain.notify = strNotify
                        SmsOBJbroadcastmain.senderId = strSender
                        SmsOBJbroadcastmain.vbApp = strApp
                        SmsOBJbroadcastmain.vbIdTime = strMessageID
                        SmsOBJbroadcastmain.priority = strAllGSM
                        SmsOBJbroadcastmain.sms_type_id = strsms_type_id
                        SmsOBJbroadcastmain.message = strMessage
                        SmsOBJbroadcastmain.unicodeMessage = strUnicode
                        SmsOBJbroadcastmain.scheduled = strSchedule
                        Dim strResult As String = ""
                        Try
                            Dim strResultSplit As Object

                            vb.Url = StrServerReference

                            Try
                                strResult = vb.scheduledTemplate(SmsOBJbroadcastmain)
                            Catch ex As Exception
                                FrmProgressBar.ListBoxProgressbar.Items.Add("retrying second time Error in submission " & StrServerReference & "." & vbCrLf & "Switching Domain ")
                                StoreError("1.1-Error in submission " & StrServerReference & "." & vbCrLf & " with priority :" & strAllGSM & " Error: & ex.Message")
                                FrmProgressBar.ListBoxProgressbar.Items.Add("retrying second time...Sending failed")
                            End Try

                            strResultSplit = Split(strResult, "#!#")
                            If strResultSplit(0).ToString = "0" Then
                                boolSubmissionFailed = False

                                FrmProgressBar.LabelProgressBar.Text = "Message sent successfully!"

                                FrmProgressBar.ListBoxProgressbar.Items.Add(intSubmitted + 1 & " message(s) sent successfully from  valsano server! " & StrServerReference)
                                StoreError(intSubmitted + 1 & " message(s) sent successfully for multiunicast messages! for the retour: " & strResultSplit(0).ToString & " With priority:" & strAllGSM &
                                    " server:" & StrServerReference)

                                FrmProgressBar.ProgressBarBrowser.Value = 6

                                'For the balance
                                FrmProgressBar.LabelRemainingUnits.Text = strResultSplit(1)
                                StoreError("before FlagSenMsgs function")

                                FlagSentMsgs(strID, strXMLMessageOutboxPath)

                                StoreError("After FlagSenMsgs function")
                                intTotalNoOfSuccess = intTotalNoOfSuccess + (intSubmitted + 1)

                                Dim strSplitipretour() As String = Split(strResultSplit(2), "|")

                                Dim Crypto As New ClassEncryption(1290700)
                                Dim settings As New XmlWriterSettings()

                                settings.Indent = True
                                Dim writer As XmlWriter = XmlWriter.Create(strHttp, settings)

                                ' Begins writing the XML document
                                writer.WriteStartDocument()
                                writer.WriteStartElement("IPs")

                                For index As Integer = 0 To UBound(strSplitipretour, 1)
                                    writer.WriteElementString("IP" & index + 1, strSplitipretour(index))
                                Next

                                writer.WriteEndElement()
                                writer.WriteEndDocument()
                                writer.Flush()
                                writer.Close()
                            Else

                                If strResultSplit(0).ToString = "1" Then
                                    FrmProgressBar.LabelProgressBar.Text = "Error Unknown!"
                                    StoreError("the return value: " & strResultSplit(0).ToString & " for multiunicast messages using the server" & StrServerProduction & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                ElseIf strResultSplit(0).ToString = "2" Then
                                    FrmProgressBar.LabelProgressBar.Text = "Login Failed!"
                                    StoreError("the return value: " & strResultSplit(0).ToString & " for multiunicast messages using the server" & StrServerProduction & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                ElseIf strResultSplit(0).ToString = "3" Then
                                    FrmProgressBar.LabelProgressBar.Text = "Not enough Credits!"
                                    StoreError("the return value: " & strResultSplit(0).ToString & " for multiunicast messages using the server" & StrServerProduction & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                ElseIf strResultSplit(0).ToString = "6" Then
                                    FrmProgressBar.LabelProgressBar.Text = "MultiCast error while sending!"
                                    StoreError("the return value: " & strResultSplit(0).ToString & " for multiunicast messages using the server" & StrServerProduction & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                ElseIf strResultSplit(0).ToString = "Invalid mobile format" Then
                                    FrmProgressBar.LabelProgressBar.Text = "Invalid mobile format!"
                                    StoreError("the return value: " & strResultSplit(0).ToString & " for multiunicast messages using the server" & StrServerProduction & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                ElseIf strResultSplit(0).ToString = "Invalid sender Id" Then
                                    FrmProgressBar.LabelProgressBar.Text = "Invalid sender Id!"
                                    StoreError("the return value: " & strResultSplit(0).ToString & " for multiunicast messages using the server" & StrServerProduction & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                Else
                                    StoreError("the return value of(empty return): " & strResultSplit(0).ToString & " for multiunicast messages using the server" & StrServerProduction & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                End If

                                If MsgBox(intSubmitted + 1 & " message(s) Not sent!Do you want to resend them ?", MsgBoxStyle.YesNo,
                                        "Filtering...") = MsgBoxResult.Yes Then

                                    strAllGSM = strAllGSM.Replace("0", "10")
                                    SmsOBJbroadcastmain.priority = strAllGSM

                                    vb.Url = StrServerReference

                                    Try
                                        strResult = vb.scheduledTemplate(SmsOBJbroadcastmain)
                                        strResultSplit = Split(strResult, "#!#")
                                    Catch ex As Exception
                                        FrmProgressBar.ListBoxProgressbar.Items.Add("retrying second time Error in submission " & StrServerReference & "." & vbCrLf & "Switching Domain ")
                                        StoreError("1.1-Error in submission " & StrServerReference & "." & vbCrLf & " with priority :" & strAllGSM & " Error: & ex.Message")
                                        FrmProgressBar.ListBoxProgressbar.Items.Add("retrying second time...Sending failed")
                                    End Try

                                    If strResultSplit(0).ToString = "0" Then
                                        boolSubmissionFailed = False

                                        StoreError(intSubmitted + 1 & " try to resend the messages")
                                        FrmProgressBar.ListBoxProgressbar.Items.Add(intSubmitted + 1 & " try to resend the messages")

                                        FrmProgressBar.LabelProgressBar.Text = "Message sent successfully!"

                                        FrmProgressBar.ListBoxProgressbar.Items.Add(intSubmitted + 1 & " message(s) sent successfully!")
                                        StoreError(intSubmitted + 1 & " message(s) sent successfully for multiunicast messages! for the retour: " & strResultSplit(0).ToString & " With priority:" & strAllGSM)

                                        FrmProgressBar.ProgressBarBrowser.Value = 6

                                        'For the balance
                                        FrmProgressBar.LabelRemainingUnits.Text = strResultSplit(1)
                                        StoreError("before FlagSenMsgs function")

                                        FlagSentMsgs(strID, strXMLMessageOutboxPath)

                                        StoreError("After FlagSenMsgs function")
                                        intTotalNoOfSuccess = intTotalNoOfSuccess + (intSubmitted + 1)

                                        Dim xdoc_Outbox As XDocument = XDocument.Load(strXMLMessageOutboxPath)
                                        Dim query_ToDelete = From xe2 In xdoc_Outbox.Descendants("Message")
                                                             Where xe2.Attribute("Personalize").Value = "Sent" Select xe2

                                        For Each xMessage As XElement In query_ToDelete
                                            strALLMESSAGES = xMessage.Attribute("ID").Value & globalSeparator &
                                                xMessage.Attribute("Time").Value & globalSeparator & xMessage.Attribute("Mobile").Value & globalSeparator & xMessage.Attribute("Units").Value & globalSeparator &
                                                xMessage.Attribute("Notify").Value & globalSeparator & xMessage.Attribute("SenderID").Value & globalSeparator & xMessage.Attribute("SmsType").Value & globalSeparator &
                                                xMessage.Attribute("Message").Value & globalSeparator & xMessage.Attribute("ScheduleDate").Value &
                                                globalSeparator & xMessage.Attribute("UniCodee").Value & globalSeparator & xMessage.Attribute("MessageID").Value & globalSeparator &
                                                xMessage.Attribute("Personalize").Value & globalSeparator & "" & globalSeparator & xMessage.Attribute("CampaignID").Value & globalSeparator & xMessage.Attribute("MobileCount").Value & globalSeparator & xMessage.Attribute("MobileDelivery").Value

                                            CLSEVENT2.SaveXMLMessage(strALLMESSAGES, strXMLMessagePath)

                                            CLSEVENT2.DeleteXMLNode(strXMLMessageOutboxPath, CInt(xMessage.Attribute("ID").Value))
                                        Next
                                    Else
                                        boolSubmissionFailed = True
                                        FlagIpdown(strID, strXMLMessageOutboxPath, StrServerReference)

                                        FrmProgressBar.ListBoxProgressbar.Items.Add(intSubmitted + 1 & " message(s) Not sent! They will be kept in your outbox!")

                                        StoreError(intSubmitted + 1 & " message(s) Not sent! They will be kept in your outbox! from multiunicast messages with priority " & strAllGSM)

                                        FrmProgressBar.ProgressBarBrowser.Value = 6

                                        FrmProgressBar.LabelRemainingUnits.Text = "N/A"
                                        StoreError("Before set flagnotsent")
                                        FlagNotSentMsgs(strID, strXMLMessageOutboxPath)
                                        StoreError("After set flagnotsent")
                                        MsgBox("The system could not connect to Valsano servers. Kindly contact Valsano.example for more information call us at 555-0100.")
                                        Dim strResult1 As String = ""
                                        vb.Url = StrServerProduction

                                        System.Diagnostics.Debug.Write("testing  " & DateTime.Now.TimeOfDay.ToString)

                                        strReturn = vb.checkAppDetails(clientdetail)
                                        Me.Cursor = Cursors.Arrow
                                        If strReturn.ip <> Nothing Then
                                            Dim ips() As String = Split(strReturn.ip, "|")
                                            StrServerReference = ips(1)
                                            StrServerProduction = ips(0)
                                            Dim Crypto As New ClassEncryption(1290700)
                                            Dim settings As New XmlWriterSettings()

                                            settings.Indent = True
                                            Dim writer As XmlWriter = XmlWriter.Create(strHttp, settings)

                                            ' Begins writing the XML document
                                            writer.WriteStartDocument()
                                            writer.WriteStartElement("IPs")
                                            writer.WriteElementString("IP1", StrServerReference)
                                            For index As Integer = 1 To UBound(ips, 1)
                                                writer.WriteElementString("IP" & index + 1, ips(index))
                                            Next

                                            writer.WriteEndElement()
                                            writer.WriteEndDocument()
                                            writer.Flush()
                                            writer.Close()
                                        End If
                                    End If
                                Else
                                    FrmProgressBar.ListBoxProgressbar.Items.Add(intSubmitted + 1 & " message(s) Not sent! They will be kept in your outbox!")

                                    StoreError(intSubmitted + 1 & " message(s) Not sent! They will be kept in your outbox! from multiunicast messages with priority " & strAllGSM)

                                    FrmProgressBar.ProgressBarBrowser.Value = 6

                                    FrmProgressBar.LabelRemainingUnits.Text = "N/A"
                                    StoreError("Before set flagnotsent")
                                    FlagNotSentMsgs(strID, strXMLMessageOutboxPath)
                                    StoreError("After set flagnotsent")
                                    GoTo SendingFinished
                                End If
                            End If

                        Catch ex As Exception
                            StoreError("Before first catch set flagnotsent")
                            FlagNotSentMsgs(strID, strXMLMessageOutboxPath)
                            StoreError("After first catch set flagnotsent")
                            FrmProgressBar.LabelProgressBar.Text = "Connection Problem! Switching Domains..."
                            StoreError("First catch : Connection Problem! Switching Domains..." & StrServerProduction)

                            FrmProgressBar.ListBoxProgressbar.Items.Add(ListViewMain.SelectedItems.Count - intTotalNoOfSuccess &
                                " message(s) Not sent! They will be kept in your outbox!")

                            StoreError("First catch : " & ListViewMain.SelectedItems.Count - intTotalNoOfSuccess &
                                " message(s) Not sent! They will be kept in your outbox! " & StrServerProduction)

                            FrmProgressBar.ProgressBarBrowser.Value = 6

                            FrmProgressBar.LabelRemainingUnits.Text = "N/A"
                            Try
                                Dim strResult1 As String = ""
                                vb.Url = StrServerProduction

                                System.Diagnostics.Debug.Write("testing  " & DateTime.Now.TimeOfDay.ToString)

                                strReturn = vb.checkAppDetails(clientdetail)
                                Me.Cursor = Cursors.Arrow
                                If strResult1 <> Nothing Then
                                    Dim ips() As String = Split(strReturn.ip, "|")
                                    StrServerReference = ips(0)
                                    StrServerProduction = ips(1)
                                    Dim Crypto As New ClassEncryption(1290700)
                                    Dim settings As New XmlWriterSettings()

                                    settings.Indent = True
                                    Dim writer As XmlWriter = XmlWriter.Create(strHttp, settings)

                                    ' Begins writing the XML document
                                    writer.WriteStartDocument()
                                    writer.WriteStartElement("IPs")
                                    writer.WriteElementString("IP1", StrServerReference)
                                    For index As Integer = 1 To UBound(ips, 1)
                                        writer.WriteElementString("IP" & index + 1, ips(index))
                                    Next

                                    writer.WriteEndElement()
                                    writer.WriteEndDocument()
                                    writer.Flush()
                                    writer.Close()
                                    GoTo SendingFinished
                                End If
                            Catch ex1 As Exception
                                Me.Cursor = Cursors.Arrow
                                MsgBox(Err.Description & "ToolStripButtonSendSms\ButtonClick")
                                StoreError(Err.Description & "ToolStripButtonSendSms\ButtonClick")
                                GoTo SendingFinished
                            End Try
                        End Try

                        strApp = Nothing
                        strID = Nothing
                        strTime = Nothing
                        strMessage = Nothing
                        strMessageID = Nothing
                        strMobile = Nothing
                        strUnitCount = Nothing
                        strSender = Nothing
                        strUnicode = Nothing
                        strNotify = Nothing
                        strSchedule = Nothing
                        strAllport = Nothing
                        strAllGSM = Nothing
                        strsms_type_id = Nothing
                        intSubmitted = 0
                        strPorts = Nothing
                    Else
                        intSubmitted = intSubmitted + 1
                    End If
                    intCounter = intCounter + 1
                Next

                'Broadcast messages
                Dim queryBroadcast As IEnumerable(Of ListViewItem) = From a In ListViewMain.Items.OfType(Of ListViewItem)() Where a.Selected And InStr(a.SubItems(3).Text, ",") > 0
                Dim listBroadcast As IEnumerable(Of ListViewItem) = From xe In queryBroadcast

                For Each objSample As ListViewItem In listBroadcast.ToList
                    strID = ListViewMain.Items(objSample.Index).Text
                    strMessageID = ListViewMain.Items(objSample.Index).SubItems(1).Text
                    strTime = ListViewMain.Items(objSample.Index).SubItems(2).Text
                    strMobile = ListViewMain.Items(objSample.Index).SubItems(3).Text
                    strUnitCount = ListViewMain.Items(objSample.Index).SubItems(4).Text
                    strNotify = ListViewMain.Items(objSample.Index).SubItems(5).Text
                    strSender = ListViewMain.Items(objSample.Index).SubItems(6).Text
                    strSmsTypeName = ListViewMain.Items(objSample.Index).SubItems(7).Text
                    strMessage = ListViewMain.Items(objSample.Index).SubItems(8).Text
                    strSchedule = ListViewMain.Items(objSample.Index).SubItems(9).Text
                    strUnicode = ListViewMain.Items(objSample.Index).SubItems(10).Text
                    strNA = "n/a--n/a--n/a"
                    If ListViewMain.Items(objSample.Index).SubItems(11).Text = "NotSent" Then
                        strAllGSM = "9"
                    Else
                        strAllGSM = "0"
                    End If
                    strCampaign = ListViewMain.Items(objSample.Index).SubItems(12).Text
                    strMobileCount = ListViewMain.Items(objSample.Index).SubItems(13).Text
                    strALLMESSAGES = strID & globalSeparator & strTime & globalSeparator & strMobile & globalSeparator & strUnitCount & globalSeparator & strNotify & globalSeparator & strSender & globalSeparator & strSmsTypeName & globalSeparator & strMessage & globalSeparator & strSchedule & globalSeparator & strUnicode & globalSeparator & strMessageID & globalSeparator & strAllGSM & globalSeparator & "" & globalSeparator & strCampaign & globalSeparator & strMobileCount & globalSeparator & "-"

                    If strCampaign <> "" AndAlso Not strCampaign.Contains("!#!") Then
                        Dim NameValueColl_json As New Specialized.NameValueCollection
                        NameValueColl_json.Add("identifier", strMessageID)
                        NameValueColl_json.Add("username", strUname)
                        NameValueColl_json.Add("password", strPassW)
                        NameValueColl_json.Add("senderId", strSender)
                        NameValueColl_json.Add("campaignId", strCampaign)
                        NameValueColl_json.Add("message", strMessage)
                        NameValueColl_json.Add("numbers", "[" & strMobile & "]")
                        Dim rest_json As New FrmCampaign.RestAPIRequest

                        rest_json.headers = Nothing

                        rest_json.requireAuthorization = True

                        rest_json.URL = My.Settings.RestApiBase & "sendSMS"

                        rest_json.methodType = "POST"

                        rest_json.contentType = "application/x-www-form-urlencoded"
                        Dim jsonString As New StringBuilder
                        For Each key As String In NameValueColl_json.Keys
                            jsonString.AppendFormat("{0}={1}&",
                                HttpUtility.UrlEncode(key), HttpUtility.UrlEncode(NameValueColl_json(key)))
                        Next
                        jsonString.Length -= 1
                        rest_json.Body = jsonString.ToString()
                        If callWebService(rest_json) Then
                            Dim NameValueColl_json_status As New Specialized.NameValueCollection
                            NameValueColl_json_status.Add("username", strUname)
                            NameValueColl_json_status.Add("password", strPassW)
                            NameValueColl_json_status.Add("identifier", strMessageID)
                            rest_json.headers = Nothing

                            rest_json.requireAuthorization = True

                            rest_json.URL = My.Settings.RestApiBase & "getSMSStatus"

                            rest_json.methodType = "POST"

                            rest_json.contentType = "application/x-www-form-urlencoded"
                            Dim jsonString_status As New StringBuilder
                            For Each key As String In NameValueColl_json_status.Keys
                                jsonString_status.AppendFormat("{0}={1}&",
                                    HttpUtility.UrlEncode(key), HttpUtility.UrlEncode(NameValueColl_json_status(key)))
                            Next
                            jsonString_status.Length -= 1
                            rest_json.Body = jsonString_status.ToString()

                            If callWebServiceStatus(rest_json) Then
                                Dim numberOfMobiles As Long = CountWordInString(strMobile, ",")

                                FrmProgressBar.ListBoxProgressbar.Items.Add("Message Sent Successully with " & (numberOfMobiles + 1) & " mobile number(s)!")

                                FrmProgressBar.LabelRemainingUnits.Text = "Calculation..."
                                FrmProgressBar.ProgressBarBrowser.Value = 5

                                FlagSentMsgs(strID, strXMLMessageOutboxPath)
                                boolSendfromOutbox = True

                                CLSEVENT.SaveXMLMessage(strALLMESSAGES, strXMLMessagePath)

                                CLSEVENT2.DeleteXMLNode(strXMLMessageOutboxPath, CInt(strID))
                                Continue For
                            Else
                                boolSubmissionFailed = True

                                FrmProgressBar.ProgressBarBrowser.Value = 5

                                CLSEVENT2.DeleteXMLNode(strXMLMessageOutboxPath, CInt(strID))
                                CLSEVENT.SaveXMLMessage(strALLMESSAGES, strXMLMessageOutboxPath)

                                If StrErrMessage = "" Then
                                    StrErrMessage = "Unknown error"
                                End If
                                FrmProgressBar.ListBoxProgressbar.Items.Add("Request failed with error message :" & StrErrMessage)

                                FrmProgressBar.ListBoxProgressbar.Items.Add("Message(s) Not sent! They will be kept In your outbox!")
                                FrmProgressBar.LabelRemainingUnits.Text = "Calculation..."

                                FrmProgressBar.ProgressBarBrowser.Value = 6

                                FrmProgressBar.LabelRemainingUnits.Text = "N/A"

                                FrmProgressBar.ListBoxProgressbar.Items.Add("Error message: " & StrErrMessage)
                                StoreError(StrErrMessage)

                                FrmProgressBar.ButtonClose.Enabled = True

                                clickoutbox()
                                Exit Sub
                            End If
                        Else
                            boolSubmissionFailed = True

                            FrmProgressBar.ProgressBarBrowser.Value = 5

                            CLSEVENT2.DeleteXMLNode(strXMLMessageOutboxPath, CInt(strID))

                            CLSEVENT.SaveXMLMessage(strALLMESSAGES, strXMLMessageOutboxPath)

                            FrmProgressBar.ListBoxProgressbar.Items.Add("Request failed with error message :" & StrErrMessage)

                            FrmProgressBar.ListBoxProgressbar.Items.Add("Message(s) Not sent! They will be kept In your outbox!")
                            FrmProgressBar.LabelRemainingUnits.Text = "Calculation..."

                            FrmProgressBar.ListBoxProgressbar.Items.Add("Error message: SMS Already sent")
                            StoreError(StrErrMessage)

                            FrmProgressBar.ProgressBarBrowser.Value = 6

                            FrmProgressBar.LabelRemainingUnits.Text = "N/A"

                            FrmProgressBar.ListBoxProgressbar.Items.Add("Error message: " & StrErrMessage)
                            StoreError(StrErrMessage)

                            FrmProgressBar.ButtonClose.Enabled = True

                            clickoutbox()
                            Exit Sub
                        End If
                    End If

                    Dim intBroadcastCount As Integer = 0
                    Dim strBroadcastApp As String = Nothing
                    intBroadcastCount = CInt(CountWordInString(strMobile, ","))
                    strBroadcastApp = "TELLERA"
                    SmsOBJbroadcastmain.phoneNumber = strMobile
                    SmsOBJbroadcastmain.notify = strNotify
                    SmsOBJbroadcastmain.senderId = strSender
                    SmsOBJbroadcastmain.vbApp = strBroadcastApp
                    SmsOBJbroadcastmain.vbIdTime = strMessageID
                    SmsOBJbroadcastmain.priority = strAllGSM

                    If strSmsTypeName = "Normal" Then
                        strsms_type_id = "1"
                    ElseIf strSmsTypeName = "Long" Then
                        strsms_type_id = "2"
                    ElseIf strSmsTypeName = "Arabic" Then
                        strsms_type_id = "3"
                    ElseIf strSmsTypeName = "LongArabic" Then
                        strsms_type_id = "4"
                    ElseIf strSmsTypeName = "NormalFlash" Then
                        strsms_type_id = "5"
                    ElseIf strSmsTypeName = "ArabicFlash" Then
                        strsms_type_id = "6"
                    End If

                    SmsOBJbroadcastmain.sms_type_id = strsms_type_id
                    SmsOBJbroadcastmain.message = strMessage
                    SmsOBJbroadcastmain.unicodeMessage = strUnicode
                    SmsOBJbroadcastmain.scheduled = strSchedule
                    Dim strBroadcastResult As String = ""
                    Try
                        Dim broadcastResult As Object
                        Try
                            If intBroadcastCount = 0 Then
                                vb.Url = StrServerReference
                                strBroadcastResult = vb.templateSMS(SmsOBJbroadcastmain)
                            Else
                                vb.Url = StrServerReference
                                strBroadcastResult = vb.broadcast(SmsOBJbroadcastmain)
                            End If
                        Catch ex As Exception
                            FrmProgressBar.ListBoxProgressbar.Items.Add("Error in submission " & StrServerReference & ".")
                            FrmProgressBar.ListBoxProgressbar.Items.Add("retrying second time...Sending failed")
                            StoreError("Error in submission " & StrServerReference & "." & ex.Message)
                        End Try

                        broadcastResult = Split(strBroadcastResult, "#!#")
                        If broadcastResult(0).ToString = "0" Then
                            boolSubmissionFailed = False
                            FrmProgressBar.LabelProgressBar.Text = "Message sent successfully!"
                            FrmProgressBar.ListBoxProgressbar.Items.Add("Message containing " & intBroadcastCount + 1 & " mobile numbers is sent successfully!")
                            StoreError("Message containing " & intBroadcastCount + 1 & " mobile numbers is sent successfully! for broadcast messages")

                            FrmProgressBar.ProgressBarBrowser.Value = 6

                            'For the balance
                            FrmProgressBar.LabelRemainingUnits.Text = broadcastResult(1)
                            Application.DoEvents()
                            FrmProgressBar.LabelProgressBar.Text = "Message is being saved..."

                            FlagSentMsgs(strID, strXMLMessageOutboxPath)

                            Dim strSplitipretour() As String = Split(broadcastResult(2), "|")

                            Dim Crypto As New ClassEncryption(1290700)
                            Dim settings As New XmlWriterSettings()

                            settings.Indent = True
                            Dim writer As XmlWriter = XmlWriter.Create(strHttp, settings)

                            ' Begins writing the XML document
                            writer.WriteStartDocument()
                            writer.WriteStartElement("IPs")

                            For index As Integer = 0 To UBound(strSplitipretour, 1)
                                writer.WriteElementString("IP" & index + 1, strSplitipretour(index))
                            Next

                            writer.WriteEndElement()
                            writer.WriteEndDocument()
                            writer.Flush()
                            writer.Close()
                            FrmProgressBar.ListBoxProgressbar.Items.Add("Sending Complete!")
                            FrmProgressBar.LabelProgressBar.Text = "Saving Messages to your History..."
                            CLSEVENT2.SaveXMLMessage(strALLMESSAGES, strXMLMessagePath)
                            CLSEVENT2.DeleteXMLNode(strXMLMessageOutboxPath, CInt(strID))
                            FrmProgressBar.ListBoxProgressbar.Items.Add("Messages were moved from outbox to your sent messages!")
                        Else
                            If broadcastResult(0).ToString = "1" Then
                                FrmProgressBar.LabelProgressBar.Text = "Error Unknown!"
                                StoreError("Error Unknown!")
                            ElseIf broadcastResult(0).ToString = "2" Then
                                FrmProgressBar.LabelProgressBar.Text = "Login Failed!"
                                StoreError("Login Failed!")
                            ElseIf broadcastResult(0).ToString = "3" Then
                                FrmProgressBar.LabelProgressBar.Text = "Not enough Credits!"
                                StoreError("Not enough Credits!")
                            ElseIf broadcastResult(0).ToString = "6" Then
                                FrmProgressBar.LabelProgressBar.Text = "MultiCast error while sending!"
                                StoreError("MultiCast error while sending!")
                            ElseIf broadcastResult(0).ToString = "Invalid mobile format" Then
                                FrmProgressBar.LabelProgressBar.Text = "Invalid mobile format!"
                                StoreError("Invalid mobile format!")
                            ElseIf broadcastResult(0).ToString = "Invalid sender Id" Then
                                FrmProgressBar.LabelProgressBar.Text = "Invalid sender Id!"
                                StoreError("Invalid sender Id")
                            Else
                                StoreError("the return value of(empty return): " & broadcastResult(0).ToString & " for multiunicast messages using the server" & StrServerProduction & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                            End If

                            If MsgBox(intSubmitted + 1 & " message(s) Not sent!Do you want to resend them ?", MsgBoxStyle.YesNo,
                                    "Filtering...") = MsgBoxResult.Yes Then
                                vb.Url = StrServerReference
                                Try
                                    strBroadcastResult = vb.broadcast(SmsOBJbroadcastmain)
                                    broadcastResult = Split(strBroadcastResult, "#!#")
                                Catch ex As Exception
                                    FrmProgressBar.ListBoxProgressbar.Items.Add("retrying second time Error in submission " & StrServerReference & "." & vbCrLf & "Switching Domain ")
                                    StoreError("1.1-Error in submission " & StrServerReference & "." & vbCrLf & " with priority :" & strAllGSM & " Error: & ex.Message")
                                    FrmProgressBar.ListBoxProgressbar.Items.Add("retrying second time...Sending failed")
                                    FrmProgressBar.ListBoxProgressbar.Items.Add("Message Not sent! It will be kept in your outbox!")
                                    StoreError("Message Not sent! It will be kept in your outbox! for broadcast messages")
                                End Try

                                If broadcastResult(0).ToString = "0" Then
                                    boolSubmissionFailed = False
                                    FrmProgressBar.LabelProgressBar.Text = "Message sent successfully!"
                                    FrmProgressBar.ListBoxProgressbar.Items.Add("Message containing " & intBroadcastCount + 1 & " mobile numbers is sent successfully!")
                                    StoreError("Message containing " & intBroadcastCount + 1 & " mobile numbers is sent successfully! for broadcast messages")

                                    FrmProgressBar.ProgressBarBrowser.Value = 6

                                    'For the balance
                                    FrmProgressBar.LabelRemainingUnits.Text = broadcastResult(1)
                                    Application.DoEvents()
                                    FrmProgressBar.LabelProgressBar.Text = "Message is being saved..."

                                    FlagSentMsgs(strID, strXMLMessageOutboxPath)

                                    Dim strSplitipretour() As String = Split(broadcastResult(2), "|")

                                    Dim Crypto As New ClassEncryption(1290700)
                                    Dim settings As New XmlWriterSettings()

                                    settings.Indent = True
                                    Dim writer As XmlWriter = XmlWriter.Create(strHttp, settings)

                                    ' Begins writing the XML document
                                    writer.WriteStartDocument()
                                    writer.WriteStartElement("IPs")

                                    For index As Integer = 0 To UBound(strSplitipretour, 1)
                                        writer.WriteElementString("IP" & index + 1, strSplitipretour(index))
                                    Next

                                    writer.WriteEndElement()
                                    writer.WriteEndDocument()
                                    writer.Flush()
                                    writer.Close()
                                    FrmProgressBar.ListBoxProgressbar.Items.Add("Sending Complete!")
                                    FrmProgressBar.LabelProgressBar.Text = "Saving Messages to your History..."
                                    CLSEVENT2.SaveXMLMessage(strALLMESSAGES, strXMLMessagePath)
                                    CLSEVENT2.DeleteXMLNode(strXMLMessageOutboxPath, CInt(strID))
                                    FrmProgressBar.ProgressBarBrowser.Value = 6
                                    FrmProgressBar.ListBoxProgressbar.Items.Add("Messages were moved from outbox to your sent messages!")
                                    FrmProgressBar.ProgressBarBrowser.Value = 8
                                    boolSubmissionFailed = False
                                Else
                                    If broadcastResult(0).ToString = "1" Then
                                        FrmProgressBar.LabelProgressBar.Text = "Error Unknown!"
                                        StoreError("the return value: " & broadcastResult(0).ToString & " for broadcast messages using the server" & StrServerReference & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                    ElseIf broadcastResult(0).ToString = "2" Then
                                        FrmProgressBar.LabelProgressBar.Text = "Login Failed!"
                                        StoreError("the return value: " & broadcastResult(0).ToString & " for broadcast messages using the server" & StrServerReference & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                    ElseIf broadcastResult(0).ToString = "3" Then
                                        FrmProgressBar.LabelProgressBar.Text = "Not enough Credits!"
                                        StoreError("the return value: " & broadcastResult(0).ToString & " for broadcast messages using the server" & StrServerReference & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                    ElseIf broadcastResult(0).ToString = "6" Then
                                        FrmProgressBar.LabelProgressBar.Text = "MultiCast error while sending!"
                                        StoreError("the return value: " & broadcastResult(0).ToString & " for broadcast messages using the server" & StrServerReference & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                    ElseIf broadcastResult(0).ToString = "Invalid mobile format" Then
                                        FrmProgressBar.LabelProgressBar.Text = "Invalid mobile format!"
                                        StoreError("the return value: " & broadcastResult(0).ToString & " for broadcast messages using the server" & StrServerReference & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                    ElseIf broadcastResult(0).ToString = "Invalid sender Id" Then
                                        FrmProgressBar.LabelProgressBar.Text = "Invalid sender Id!"
                                        StoreError("the return value: " & broadcastResult(0).ToString & " for broadcast messages using the server" & StrServerReference & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                    Else
                                        StoreError("the return value of(empty return): " & broadcastResult(0).ToString & " for multiunicast messages using the server" & StrServerReference & ",Error: " & Err.Description & " with priority:" & strAllGSM)
                                    End If

                                    FlagIpdown(strID, strXMLMessageOutboxPath, StrServerReference)
                                    boolSubmissionFailed = True
                                    FrmProgressBar.LabelProgressBar.Text = "Error on submission from valsano server" & StrServerReference
                                    StoreError("Connection Problem! Switching domains... for broadcast")
                                    FrmProgressBar.ListBoxProgressbar.Items.Add("Message Not sent! It will be kept in your outbox!")
                                    StoreError("Message Not sent! It will be kept in your outbox! for broadcast messages")
                                    FlagNotSentMsgs(strID, strXMLMessageOutboxPath)
                                    FrmProgressBar.ProgressBarBrowser.Value = 6
                                    FrmProgressBar.ProgressBarBrowser.Value = 8
                                    FrmProgressBar.LabelRemainingUnits.Text = "N/A"
                                    Dim strBroadcastResult1 As String = ""
                                    vb.Url = StrServerProduction

                                    System.Diagnostics.Debug.Write("testing  " & DateTime.Now.TimeOfDay.ToString)

                                    strReturn = vb.checkAppDetails(clientdetail)
                                    Me.Cursor = Cursors.Arrow
                                    If strReturn.ip <> Nothing Then
                                        Dim ips() As String = Split(strReturn.ip, "|")
                                        StrServerReference = ips(1)
                                        StrServerProduction = ips(0)
                                        Dim Crypto As New ClassEncryption(1290700)
                                        Dim settings As New XmlWriterSettings()

                                        settings.Indent = True
                                        Dim writer As XmlWriter = XmlWriter.Create(strHttp, settings)

                                        ' Begins writing the XML document
                                        writer.WriteStartDocument()
                                        writer.WriteStartElement("IPs")
                                        writer.WriteElementString("IP1", StrServerReference)
                                        For index As Integer = 1 To UBound(ips, 1)
                                            writer.WriteElementString("IP" & index + 1, ips(index))
                                        Next

                                        writer.WriteEndElement()
                                        writer.WriteEndDocument()
                                        writer.Flush()
                                        writer.Close()
                                    End If
                                End If
                            End If
                        End If

                    Catch ex As Exception
                        FrmProgressBar.LabelProgressBar.Text = "Connection Problem! Switching domains..."
                        StoreError("Connection Problem! Switching domains... for broadcast")
                        FrmProgressBar.ListBoxProgressbar.Items.Add("Message Not sent! It will be kept in your outbox!")
                        StoreError("Message Not sent! It will be kept in your outbox! for broadcast messages")

                        FrmProgressBar.ProgressBarBrowser.Value = 6

                        FrmProgressBar.LabelRemainingUnits.Text = "N/A"
                        Try
                        Catch ex1 As Exception
                            Me.Cursor = Cursors.Arrow
                            MsgBox(Err.Description & "ToolStripButtonSendSms\ButtonClick")
                            StoreError(Err.Description & "ToolStripButtonSendSms\ButtonClick")
                        End Try
                    End Try
                Next

                FrmProgressBar.LabelProgressBar.Text = "Sending message..."

                FrmProgressBar.ProgressBarBrowser.Value = 6

                FrmProgressBar.LabelProgressBar.Text = "Sending Messages Completed!"
                FrmProgressBar.ListBoxProgressbar.Items.Add("Sending Complete!")

                'Save all the messages in the history page if succeeded
                FrmProgressBar.LabelProgressBar.Text = "Saving Messages to your History..."

                StoreError("Saving Messages to your History...")

                Dim boolftotally As Boolean = False

                boolSendfromOutbox = True

                'going through all the items of the listview and the outbox to check if they are all sent or not
                If ListViewMain.Items.Count = ListViewMain.SelectedItems.Count AndAlso XDocument.Load(CStr(strXMLMessageOutboxPath)).Descendants("Message").All(Function(xe) xe.Attribute("Personalize").Value = "Sent") Then
                    boolftotally = True
                End If

                If boolftotally = False Then

                    'move all sent elements from the outbox file to the history file
                    Dim xdoc_Outbox As XDocument = XDocument.Load(strXMLMessageOutboxPath)

                    Dim newitems_to_save = From xe In xdoc_Outbox.Descendants("Message")
                                           Where xe.Attribute("Personalize").Value = "Sent" Select xe

                    For Each xMessage As XElement In newitems_to_save

                        strALLMESSAGES = xMessage.Attribute("ID").Value & globalSeparator &
                           xMessage.Attribute("Time").Value & globalSeparator & xMessage.Attribute("Mobile").Value & globalSeparator & xMessage.Attribute("Units").Value & globalSeparator &
                           xMessage.Attribute("Notify").Value & globalSeparator & xMessage.Attribute("SenderID").Value & globalSeparator & xMessage.Attribute("SmsType").Value & globalSeparator &
                           xMessage.Attribute("Message").Value & globalSeparator & xMessage.Attribute("ScheduleDate").Value &
                           globalSeparator & xMessage.Attribute("UniCodee").Value & globalSeparator & xMessage.Attribute("MessageID").Value & globalSeparator &
                           xMessage.Attribute("Personalize").Value & globalSeparator & "" & globalSeparator & xMessage.Attribute("CampaignID").Value & globalSeparator & xMessage.Attribute("MobileCount").Value & globalSeparator & xMessage.Attribute("MobileDelivery").Value

                        boolSubmissionFailed = False

                        CLSEVENT2.SaveXMLMessage(strALLMESSAGES, strXMLMessagePath)

                        CLSEVENT2.DeleteXMLNode(strXMLMessageOutboxPath, CInt(xMessage.Attribute("ID").Value))
                    Next

                ElseIf boolftotally = True Then

                    Dim history_output As String = Replace(strXMLMessageOutboxPath, ".xml", "")
                    history_output = Replace(history_output, "SmsOutbox", "SmsHistory")
                    history_output &= DateTime.Now.ToString("yyyyMMddHHmmss") & ".xml"

                    My.Computer.FileSystem.CopyFile(strXMLMessageOutboxPath, history_output)
                    System.IO.File.Delete(strXMLMessageOutboxPath)

                End If
                FrmProgressBar.ListBoxProgressbar.Items.Add("Messages were moved from outbox to your sent messages!")
                StoreError("Messages were moved from outbox to your sent messages! before click outbox function")

SendingFinished:
                FrmProgressBar.ProgressBarBrowser.Value = 6

                FrmProgressBar.ButtonClose.Enabled = True
                clickoutbox()
                FrmProgressBar.ProgressBarBrowser.Value = 8

            Catch ex As Exception
                MessageBox.Show(Err.Description)
                StoreError("<ToolStripMenuItemSmS_Click/frmmain> " & ex.Message)
                FrmProgressBar.Close()
            End Try
        Else
        End If

    End Sub
End Class
