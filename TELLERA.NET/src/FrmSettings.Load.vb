Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Collections.Generic
Imports Microsoft.Office.Interop

Imports System.Xml
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Net
Imports System.Net.Mail
Imports System.Security.Principal

Partial Public Class FrmSettings
    Inherits System.Windows.Forms.Form

    Function getsenders() As String
        Me.Cursor = Cursors.WaitCursor
        Dim AutHeader As New ValsanorefUpdate.AuthHeader
        Dim MyWebService As New ValsanorefUpdate.ValsanoService
        Dim SendMessagess As New ValsanorefUpdate.Sms
        Dim AppInput As New ValsanorefUpdate.appInput
        AutHeader.username = strUname
        AutHeader.password = strPassW

        Dim strResults As String = ""
        System.Net.ServicePointManager.Expect100Continue = False
        Dim proxyObject As WebProxy, proxy As WebProxy, Networkcredent As NetworkCredential
        Dim proxyPort As Integer
        If chkProxy.Checked = True AndAlso Integer.TryParse(Trim(txtproxyPort.Text), proxyPort) Then
            proxyObject = New WebProxy("http://" + Trim(txtproxyIP.Text) + ":" + CStr(proxyPort), True)
            MyWebService.Proxy = proxyObject
            proxy = New WebProxy(Trim(txtproxyIP.Text), proxyPort)
            Networkcredent = New NetworkCredential
            If chkProxyCr.Checked = True Then
                proxy.UseDefaultCredentials = True
                MyWebService.Proxy = proxy
            Else
                Networkcredent.UserName = Trim(txtproxyUN.Text)
                Networkcredent.Password = Trim(txtproxyPWD.Text)
                proxyObject.Credentials = Networkcredent
            End If
        Else
            MyWebService.Proxy = WebProxy.GetDefaultProxy
            MyWebService.UseDefaultCredentials = True
        End If

        Try
            MyWebService.AuthHeaderValue = AutHeader
            Try
                AppInput.appName = "TELLERA.NET"
                AppInput.appVersion = Application.ProductVersion
                If System.IntPtr.Size = 8 Then
                    AppInput.sysVersion = "64"
                ElseIf System.IntPtr.Size = 4 Then
                    AppInput.sysVersion = "32"
                End If
                MyWebService.AuthHeaderValue = AutHeader
                MyWebService.Url = StrServerReference
                Try
                    strReturn = MyWebService.checkAppDetails(AppInput)
                Catch ex As Exception
                    MsgBox("Unable to connect to the remote server:" + StrServerReference)
                    MyWebService.Url = StrServerProduction
                    strReturn = MyWebService.checkAppDetails(AppInput)
                End Try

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
                    Me.Cursor = Cursors.Arrow
                    Exit Function
                End If

                If StrErrCode = 0 Then
                    If StrisMajorUpdate = 1 Then
                        If MsgBox(StrErrDescription + ".A major update is available.Kindly click 'OK' to proceed with the installation", MsgBoxStyle.YesNo, "Updating...") = MsgBoxResult.Yes Then
                            If IntPtr.Size = 8 Then
                                StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                            ElseIf IntPtr.Size = 4 Then
                                StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                            End If
                            WebBrowser1.Navigate(StrUpdateUrl)
                            If My.Computer.FileSystem.FileExists(StrDestination) Then
                                My.Computer.FileSystem.DeleteFile(StrDestination)
                            End If
                            Dim Client As New System.Net.WebClient()
                            Client.DownloadFile(StrUpdateUrl, StrDestination)
                            Process.Start(StrDestination).WaitForExit()
                            Label1.Text = "Updated succeeded"
                            Threading.Thread.Sleep(3000)
                            Application.ExitThread()
                            Application.Restart()
                        Else
                            Me.Cursor = Cursors.Arrow
                            Exit Function
                        End If

                    ElseIf StrisMinorUpdate = 1 Then
                        If BoolCheckforMinorUpdate = 0 Then
                            If MsgBox(StrErrDescription + ".A minor update is available!! Do you want to proceed with the installation of the newest version ?", MsgBoxStyle.YesNo, "Updating...") = MsgBoxResult.Yes Then

                                If IntPtr.Size = 8 Then
                                    StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                                ElseIf IntPtr.Size = 4 Then
                                    StrDestination = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TELLERA.exe")
                                End If
                                WebBrowser1.Navigate(StrUpdateUrl)
                                If My.Computer.FileSystem.FileExists(StrDestination) Then
                                    My.Computer.FileSystem.DeleteFile(StrDestination)
                                End If
                                Dim Client As New System.Net.WebClient()
                                Client.DownloadFile(StrUpdateUrl, StrDestination)
                                Process.Start(StrDestination).WaitForExit()
                                Threading.Thread.Sleep(3000)
                                Application.ExitThread()
                                Application.Restart()
                            Else
                                Exit Try
                            End If

                        End If
                    End If
                End If

            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                MsgBox(ex.Message)

                StoreError(Err.Description)
                Return StrSenderID
            End Try
            If StrIsSequential = "0" Then

                BoolUserSeq = False
            Else
                BoolUserSeq = True

            End If

            strIPs = strReturn.ip
            If strReturn.ip <> Nothing Then
                Dim texttoberead() As String = Split(strReturn.ip, "|")
                StrServerReference = texttoberead(0)
                StrServerProduction = texttoberead(1)

                Dim Encrypt8 As New ClassEncryption(1290700)
                Dim XmlShw As New System.Xml.XmlWriterSettings
                Dim xmlIPscrypted As XmlWriter

                XmlShw.Indent = True
                xmlIPscrypted = XmlWriter.Create(strHttp, XmlShw)
                xmlIPscrypted.WriteStartDocument()
                xmlIPscrypted.WriteStartElement("IPs")
                xmlIPscrypted.WriteElementString("IP1", StrServerReference)
                For u As Integer = 1 To UBound(texttoberead)
                    xmlIPscrypted.WriteElementString("IP" & CStr(u + 1), CStr(texttoberead(u)))
                Next u
                xmlIPscrypted.WriteEndElement()
                xmlIPscrypted.WriteEndDocument()
                xmlIPscrypted.Flush()
                xmlIPscrypted.Close()
            End If
            Me.Cursor = Cursors.Arrow
            Return StrSenderID

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MsgBox(ex.Message + "FrmSettings\getsenders")
            StoreError(ex.Message + "FrmSettings\getsenders")

        End Try
        Return StrSenderID
    End Function

    Private Sub FrmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If boolGreyDesign = True Then
            SilverGrey()
        End If
        If boolOriginalDesign = True Then
            OriginalBlue()
        End If
        On Error GoTo ErrorHandler

        LabelUnits.Text = ""

        If IntNoOfTemplateByBatch = 0 Then
            TxtNbOfTemplte.Text = 500
        End If
        If My.Computer.FileSystem.FileExists(strRules) Then
            FrmSend.ListViewRules2.Items.Clear()
            ListViewRules.Items.Clear()
            FrmCreateContact.ListViewRules3.Items.Clear()
            getRules()

        End If

        If (My.Computer.FileSystem.FileExists(strXMLAccountPath) = False) Then
            Dim strcountries As String = "Afghanistan 93?&?Albania 355?&?Algeria 213?&?American Samoa 684?&?Andorra 376?&?Angola 244?&?Antarctica 672?&?Argentina 54?&?Armenia 374?&?Aruba 297?&?Ascension 247?&?Australia 61?&?Austria 43?&?Azerbaijan 994?&?Bahrain 973?&?Bangladesh 880?&?Belarus 375?&?Belgium 32?&?Belize 501?&?Benin 229?&?Bhutan 975?&?Bolivia 591?&?Bosnia & Herzegovina 387?&?Botswana 267?&?Brazil 55?&?Brunei Darussalam 673?&?Bulgaria 359?&?Burkina Faso 226?&?Burundi    257?&?Cambodia 855?&?Cameroon 237?&?Canada 1?&?Cape Verde Islands 238?&?Central African Republic 236?&?Chad 235?&?Chatham Island  New Zealand 64?&?Chile 56?&?China  PRC 86?&?Christmas Island 53?&?Cocos-Keeling Islands 61?&?Colombia 57?&?Comoros 269?&?Congo 242?&?Congo Dem Rep of former Zaire 243?&?Cook Islands 682?&?Costa Rica 506?&?Côte d'Ivoire 225?&?Croatia 385?&?Cuba 53?&?Cuba Guantanamo Bay 5399?&?Curaçao 599?&?Cyprus 357?&?Czech Republic 420?&?Denmark 45?&?Diego Garcia 246?&?Djibouti 253?&?East Timor 670?&?Easter Island 56?&?Ecuador 593?&?Egypt 20?&?El Salvador 503?&?EMSAT Mobile Satellite 88213?&?Equatorial Guinea 240?&?Eritrea 291?&?Estonia 372?&?Ethiopia 251?&?Falkland Islands Malvinas 500?&?Faroe Islands 298?&?FijiIslands 679?&?Finland 358?&?France 33?&?French Antilles 596?&?French Guiana 594?&?French Polynesia 689?&?Gabonese Republic 241?&?Gambia 220?&?Georgia 995?&?Germany 49?&?Ghana 233?&?Gibraltar 350?&?Greece 30?&?Greenland 299?&?Guadeloupe 590?&?Guantanamo Bay 5399?&?Guatemala 502?&?Guinea-Bissau 245?&?Guinea 224?&?Guyana 592?&?Haiti 509?&?Honduras 504?&?Hong Kong 852?&?Hungary 36?&?Iceland 354?&?India 91?&?Indonesia 62?&?Inmarsat Atlantic Ocean-East 871?&?Inmarsat Atlantic Ocean-West 874?&?Inmarsat Indian-Ocean 873?&?Inmarsat Pacific-Ocean 872?&?Inmarsat SNAC 870?&?International Freephone-Service 800?&?International Shared-Cost-Service-ISCS 808?&?Iran 98?&?Iraq 964?&?Ireland 353?&?Italy 39?&?Japan 81?&?Jordan 962?&?Kazakhstan 7?&?Kenya 254?&?Kiribati 686?&?Korea North 850?&?Korea South 82?&?Kuwait 965?&?Kyrgyz Republic 996?&?Laos 856?&?Latvia 371?&?Lebanon 961?&?Lesotho 266?&?Liberia 231?&?Libya 218?&?Liechtenstein 423?&?Lithuania 370?&?Luxembourg 352?&?Macao 853?&?Macedonia Former-Yugoslav 389?&?Madagascar 261?&?Malawi 265?&?Malaysia 60?&?Maldives 960?&?Mali Republic 223?&?Malta 356?&?Marshall Islands 692?&?Martinique 596?&?Mauritania 222?&?Mauritius 230?&?Mayotte Island 269?&?Mexico 52?&?Micronesia Federal States 691?&?Moldova 373?&?Monaco 377?&?Mongolia 976?&?Morocco 212?&?Mozambique 258?&?Myanmar 95?&?Namibia 264?&?Nauru 674?&?Nepal 977?&?Netherlands 31?&?Netherlands Antilles 599?&?New Caledonia 687?&?New Zealand 64?&?Nicaragua 505?&?Niger 227?&?Nigeria 234?&?Niue 683?&?Norfolk Island 672?&?Norway 47?&?Oman 968?&?Pakistan 92?&?Palau 680?&?Palestinian Settlements 970?&?Panama 507?&?Papua New Guinea 675?&?Paraguay 595?&?Peru 51?&?Philippines 63?&?Poland 48?&?Portugal 351?&?Qatar 974?&?Réunion Island 262?&?Romania 40?&?Russia 7?&?Rwandese Republic 250?&?St.Helena 290?&?St.Pierre&Miquelon 508?&?San Marino 378?&?São Tomé and Principe 239?&?Saudi Arabia 966?&?Senegal 221?&?Serbia and Montenegro 381?&?Seychelles Republic 248?&?Sierra Leone 232?&?Singapore 65?&?Slovak Republic 421?&?Slovenia 386?&?Solomon Islands 677?&?Somali Democratic Republic 252?&?South Africa 27?&?Spain 34?&?SriLanka 94?&?Sudan 249?&?Suriname 597?&?Swaziland 268?&?Sweden 46?&?Switzerland 41?&?Syria 963?&?Taiwan 886?&?Tajikistan 992?&?Tanzania 255?&?Thailand 66?&?Thuraya Mobile Satellite service 88216?&?Togolese Republic 228?&?Tokelau 690?&?Tonga Islands 676?&?Tunisia 216?&?Turkey 90?&?Turkmenistan 993?&?Tuvalu 688?&?Uganda 256?&?Ukraine 380?&?United Arab Emirates 971?&?United Kingdom 44?&?Universal Personal Telecommunications 878?&?Uruguay 598?&?Uzbekistan 998?&?Vanuatu 678?&?Venezuela 58?&?Vietnam 84?&?Wake Island 808?&?Wallis and Futuna Islands 681?&?Western Samoa 685?&?Yemen 967?&?Zambia 260?&?Zanzibar 255?&?Zimbabwe 263"
            Dim texttoberead = Split((strcountries), "?&?")
            ComboBoxCountry.Items.Add("")
            For i As Integer = 0 To UBound(texttoberead)
                ComboBoxCountry.Items.Add(texttoberead(i))
            Next i
        End If
        If TextUserName.Text = "" Then

            CLSEVENT3.GetXMLAccount(strXMLAccountPath)
            SubmitAccountCredentiels(strUname, strPassW, strDsenderID, strSave, strSenderIdsList, strDefaultCountry, strcheckproxy, strproxyIP, strproxyPort, strCheckCR, strproxyUN, strproxyPSW, IntNoOfTemplateByBatch)
        End If


        If strKeyLayout <> "" Or strKeyLayout <> Nothing Then
            If strKeyLayout = "Qwerty" Then
                RadioButtonQwerty.Checked = True
            Else
                RadioButtonAzerty.Checked = True
            End If
        End If

        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<FrmSettings_Load/frmsettings> " & Err.Description)
    End Sub


    Private Sub TabGroups_Enter(ByVal sender As System.Object, ByVal e As TabControlEventArgs) Handles TabControl1.Selected
        If e.TabPage IsNot TabGroups Then Exit Sub
        On Error GoTo ErrorHandler

        ListViewGroups.Items.Clear()
        If My.Computer.FileSystem.FileExists(strPhoneBookPath) Then
            If My.Computer.FileSystem.FileExists(strPhoneBookPathTemp) = False Then
                File.Copy(strPhoneBookPath, strPhoneBookPathTemp)
            Else
                Kill(strPhoneBookPathTemp)
                File.Copy(strPhoneBookPath, strPhoneBookPathTemp)
            End If
        End If


        If My.Computer.FileSystem.FileExists(strgroupsname) Then
            If My.Computer.FileSystem.FileExists(strgroupsnametemp) = False Then
                File.Copy(strgroupsname, strgroupsnametemp)
            Else
                Kill(strgroupsnametemp)
                File.Copy(strgroupsname, strgroupsnametemp)
            End If
        End If

        Dim XmlDocument As New XmlDocument
        XmlDocument.Load(strgroupsname)
        For Each XmlElement1 As XmlElement In XmlDocument.DocumentElement("Groups")
            ListViewGroups.Items.Add(XmlElement1.LocalName)
        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<TabGroups_Enter/frmsettings> " & Err.Description)
    End Sub

    Private Sub ButtonDeleteGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteGroup.Click
        Dim groupnumber As Integer
        On Error GoTo ErrorHandler

        If ListViewGroups.SelectedItems.Count = 0 Then
            MsgBox("Select a group before choosing to Delete!")
            Exit Sub
        End If

        If MsgBox("Are you sure you want to delete this item from the list?", MsgBoxStyle.OkCancel, "Deleting...") = MsgBoxResult.Ok Then
            Dim strsampletemp As String = strsample
            For j As Integer = ListViewGroups.Items.Count - 1 To 0 Step -1
                If ListViewGroups.Items.Item(j).Text.Length = 6 Then
                    If ListViewGroups.Items.Item(j).Text.Substring(0, 5) = "Group" Then
                        groupnumber = j

                    End If
                End If
                If groupnumber = 0 Then
                    groupnumber = 8
                End If
                If ListViewGroups.Items.Item(j).Selected = True Then
                    If InStr(1, ListViewGroups.Items.Item(j).Text, "Group") = 0 Then
                        Countergroupnode = ""
                        CLSEVENT3.DeleteXMLElementGroup(strPhoneBookPath, ListViewGroups.Items.Item(j).Text)
                        CLSEVENT3.DeleteXMLElementGroup(strgroupsname, ListViewGroups.Items.Item(j).Text)
                        CLSEVENT3.AddXMLElementGroup(strPhoneBookPath, "Group" & groupnumber, "", "")
                        CLSEVENT3.AddXMLElementGroup(strgroupsname, "Group" & groupnumber, "", "")
                        Countergroupnode = "Group" & groupnumber
                        CLSEVENT3.AddXMLElementGroup(strPhoneBookPath, "Group" & groupnumber & "Counter", "", "")
                        CLSEVENT3.AddXMLElementGroup(strgroupsname, "Group" & groupnumber & "Counter", "", "")
                        ListViewGroups.Items.Add("Group" & groupnumber)
                        ListViewSubgroups.Items.Clear()
                        strsampletemp = Replace(strsampletemp, "NO", "Group" & CStr(groupnumber))
                        boolcountphonebookafterdeletesubgrp = True
                        boolcountphonebookafterdeletesubgrp = False
                        Exit For

                    End If
                End If
            Next

            Dim XmlDocument As New XmlDocument
            XmlDocument.Load(strgroupsname)
            ListViewGroups.Items.Clear()
            For Each XmlElement1 As XmlElement In XmlDocument.DocumentElement("Groups")
                ListViewGroups.Items.Add(XmlElement1.LocalName)
            Next
        End If

        ListViewGroups.Items(0).Selected = True
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonDeleteGroup_Click/frmsettings> " & Err.Description)

    End Sub

End Class
