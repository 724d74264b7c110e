Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Xunit
Imports TELLERA.NET

' The Send SMS window as the program opens it (FrmMain, Send > Normal SMS), on the UI thread, against
' the gateway stand-in on a port of its own: account test/test123 (1000 units) and poor/poor123 (1 unit).
Public Class SendTests
    Implements IClassFixture(Of SendTests.GatewayStop)

    ''' <summary>Stops the gateway stand-in after the last test of the class and points the program back at its settings.</summary>
    Public Class GatewayStop
        Implements IDisposable
        Public Sub Dispose() Implements IDisposable.Dispose
            If gateway IsNot Nothing AndAlso Not gateway.HasExited Then gateway.Kill()
            Global.TELLERA.NET.My.MySettings.Default.Reload()
            StrServerReference = Global.TELLERA.NET.My.MySettings.Default.TELLERA_NET_ValsanorefUpdate_ValsanoService
            StrServerProduction = StrServerReference
        End Sub
    End Class

    Private Shared ReadOnly Files As String = Path.Combine(Application.StartupPath, "Files")
    Private Shared main As FrmMain
    Private Shared gateway As Process
    Private Shared url As String
    Private Shared ReadOnly Boxes As New List(Of String)

    Private Shared Sub Start()
        If main IsNot Nothing Then Return
        Dim port As Integer
        Dim l As New TcpListener(Net.IPAddress.Loopback, 0) : l.Start() : port = CType(l.LocalEndpoint, Net.IPEndPoint).Port : l.Stop()
        Dim data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "send-gateway.txt")
        File.WriteAllText(data, "account|test|test123|1000|TESTSENDER,INFO" & vbLf & "account|poor|poor123|1|TESTSENDER" & vbLf & "optout|test|TESTSENDER|96170000001,96170000002" & vbLf)
        gateway = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SmsGateway.exe") & """ " & port & " """ & data & """") With {.UseShellExecute = False})
        For i As Integer = 1 To 100
            Try
                Using c As New TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As SocketException
                Thread.Sleep(200)
            End Try
        Next
        url = "http://127.0.0.1:" & port & "/Soap/service/gateway"
        Global.TELLERA.NET.My.MySettings.Default("TELLERA_NET_ValsanorefUpdate_ValsanoService") = url
        Global.TELLERA.NET.My.MySettings.Default("RestApiBase") = "http://127.0.0.1:" & port & "/api/"
        ' The program may be running already (StartTests): then it only takes the account and the servers.
        main = Application.OpenForms.OfType(Of FrmMain)().FirstOrDefault()
        If main Is Nothing Then
            If Directory.Exists(Files) Then Directory.Delete(Files, True)
            Directory.CreateDirectory(Files)
        End If
        File.WriteAllText(Path.Combine(Files, "SystemIPsProtocol.xml"), "<IPs><IP1>" & url & "</IP1><IP2>" & url & "</IP2></IPs>")
        Account("test", "test123")
        If main IsNot Nothing Then
            StrServerReference = url : StrServerProduction = url
            OnUi(Function()
                     Call New ClassEvents().GetXMLAccount(strXMLAccountPath)
                     Return 0
                 End Function)
        Else
            Dim ui As New Thread(Sub() GetType(FrmMain).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}}))
            ui.IsBackground = True
            ui.SetApartmentState(ApartmentState.STA)
            ui.Start()
        End If
        ' Message boxes are answered (OK / Yes) and kept, whatever thread shows them.
        Dim closer As New Thread(Sub()
                                     Do
                                         ' A box whose window is not made yet, or a form list that changes while it
                                         ' is read, is left to the next pass instead of ending this thread.
                                         Try
                                             For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                 If f.GetType().Name.Contains("MessageBox") Then
                                                     Dim t As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                                     f.BeginInvoke(New MethodInvoker(Sub() CType(f.AcceptButton, Button).PerformClick()))
                                                     SyncLock Boxes : Boxes.Add(CStr(t.GetValue(f))) : End SyncLock
                                                 End If
                                             Next
                                         Catch ex As InvalidOperationException
                                         End Try
                                         Thread.Sleep(150)
                                     Loop
                                 End Sub)
        closer.IsBackground = True
        closer.Start()
        Dim deadline As Date = Date.Now.AddSeconds(60)
        Do While main Is Nothing And Date.Now < deadline
            main = Application.OpenForms.OfType(Of FrmMain)().FirstOrDefault()
            Thread.Sleep(200)
        Loop
        Thread.Sleep(3000)
    End Sub

    ''' <summary>Account.xml as Settings writes it, the password encrypted.</summary>
    Private Shared Sub Account(user As String, pwd As String)
        Dim sep As String = "#?#"
        Dim f As String() = {user, New ClassEncryption(1290700).EncryptData(pwd), "TESTSENDER", "1", "TESTSENDER!|!INFO", "Lebanon", "", "Numbers", "0", "", "", "0", "", "", "", "", "", "Qwerty", "1", "1"}
        Dim path As String = IO.Path.Combine(Files, "Account.xml")
        File.WriteAllText(path, "x")
        Call New ClassEvents().SaveXMLAccount(String.Join(sep, f), path)
    End Sub

    ''' <summary>Runs on the program's UI thread, where its default form instances live.</summary>
    Private Shared Function OnUi(Of T)(f As Func(Of T)) As T
        Return CType(main.Invoke(f), T)
    End Function

    Private Shared Function Messages(name As String) As List(Of XElement)
        Return XDocument.Load(Path.Combine(Files, name)).Descendants("Message").ToList()
    End Function

    ''' <summary>Opens Send > Normal SMS afresh and returns the window.</summary>
    Private Shared Function OpenSend() As FrmSend
        Start()
        SyncLock Boxes : Boxes.Clear() : End SyncLock
        Return OnUi(Function()
                        If Global.TELLERA.NET.My.MyProject.Forms.FrmSend.Visible Then Global.TELLERA.NET.My.MyProject.Forms.FrmSend.Close()
                        main.NormalSMSToolStripMenuItem.PerformClick()
                        Return Global.TELLERA.NET.My.MyProject.Forms.FrmSend
                    End Function)
    End Function

    Private Shared Sub TypeNumbers(s As FrmSend, numbers As String)
        s.TextBoxMobile.Text = numbers
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s.TextBoxMobile, {New KeyPressEventArgs(ChrW(13))})
    End Sub

    Private Shared Function Mobiles(s As FrmSend) As String()
        Return s.ListViewSendToMobiles.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub Numbers_ByHandFollowTheRulesAndFromTheGroupMenus()
        Dim s As FrmSend = OpenSend()
        File.WriteAllText(Path.Combine(Files, "PhoneBook.xml"), "<Phonebook><AllCounter Value=""1""/><FreeContacts/><Groups><Friends><Family><Contact FN=""Ann"" LN=""Lee"" Mobile=""71222333"" Gender=""female"" Title=""Mrs""/></Family></Friends></Groups></Phonebook>")
        Dim got = OnUi(Function()
                           TypeNumbers(s, "70123456,03123456,123,96170000001")
                           Dim typed = Mobiles(s)
                           Dim left As String = s.TextBoxMobile.Text
                           Dim grp As ToolStripMenuItem = s.Group1ToolStripMenuItem
                           grp.Text = "Friends" : grp.DropDownItems.Clear()
                           grp.DropDownItems.Add("Family").PerformClick()
                           Return Tuple.Create(typed, left, Mobiles(s), s.ListViewSendToMobiles.Items(2).SubItems(4).Text)
                       End Function)
        ' 8-digit numbers get 961; 123 breaks the rules and stays in the box; 96170000001 opted out of TESTSENDER.
        Assert.Equal({"96170123456", "9613123456"}, got.Item1)
        Assert.Equal("123", got.Item2)
        Assert.Equal({"96170123456", "9613123456", "96171222333"}, got.Item3)
        Assert.Equal("Mrs", got.Item4)
        Assert.Contains(Boxes, Function(b) b.Contains("Invalid mobile number(s): 123"))
    End Sub

    <Fact>
    Public Sub Message_CountsLatinArabicAndFlash()
        Dim s As FrmSend = OpenSend()
        Dim got = OnUi(Function()
                           Dim r As New List(Of String)
                           IntMaxNoOfSeq = 4
                           s.TextBoxMsg.Text = New String("a"c, 200)
                           r.Add(s.Label5.Text & "|" & s.Label12.Text & "|" & smstype)
                           s.TextBoxMsg.Text = "مرحبا"
                           r.Add(s.Label5.Text & "|" & smstype)
                           s.CheckBoxFlash.Checked = True
                           r.Add(smstype)
                           s.TextBoxMsg.Text = "Hi"
                           s.CheckBoxFlash.Checked = False : s.CheckBoxFlash.Checked = True
                           r.Add(smstype)
                           Return r
                       End Function)
        Assert.Equal({"200  Characters of 612|2 Units|Long", "5  Characters of 70|Arabic", "ArabicFlash", "NormalFlash"}, got)
    End Sub

    <Fact>
    Public Sub SendNow_OneBySplitAndScheduled_LandInHistoryAndTakeUnits()
        Dim s As FrmSend = OpenSend()
        Dim before As Integer = Messages("SmsHistory.xml").Count
        Dim units = OnUi(Function()
                             Dim r As New List(Of String)
                             TypeNumbers(s, "70123456")
                             s.TextBoxMsg.Text = "One"
                             s.ToolStripButtonSend.PerformClick()
                             r.Add(Global.TELLERA.NET.My.MyProject.Forms.FrmProgressBar.LabelRemainingUnits.Text)
                             main.NormalSMSToolStripMenuItem.PerformClick()
                             s = Global.TELLERA.NET.My.MyProject.Forms.FrmSend
                             TypeNumbers(s, "70111111,70222222,70333333")
                             s.TextBoxMsg.Text = "Split"
                             s.CheckBoxSplitMessagePerMobiles.Checked = True
                             s.ComboBoxNbMobilesPerMessage.Text = "2"
                             s.ToolStripButtonSend.PerformClick()
                             r.Add(Global.TELLERA.NET.My.MyProject.Forms.FrmProgressBar.LabelRemainingUnits.Text)
                             main.NormalSMSToolStripMenuItem.PerformClick()
                             s = Global.TELLERA.NET.My.MyProject.Forms.FrmSend
                             TypeNumbers(s, "70444444")
                             s.TextBoxMsg.Text = "Later"
                             s.OptionSendLater.Checked = True
                             s.DTPicker.Value = Today.AddDays(1) : s.ComboHours.Text = "10" : s.ComboMinutes.Text = "30"
                             s.ToolStripButtonSend.PerformClick()
                             r.Add(Global.TELLERA.NET.My.MyProject.Forms.FrmProgressBar.LabelRemainingUnits.Text)
                             Return r
                         End Function)
        ' One unit, then 3 numbers split 2 + 1, then one scheduled.
        Assert.Equal({CInt(units(0)) - 3, CInt(units(0)) - 4}, {CInt(units(1)), CInt(units(2))})
        Dim sent = Messages("SmsHistory.xml").Skip(before).ToList()
        Assert.Equal({"96170123456", "96170222222,96170111111", "96170333333", "96170444444"}, sent.Select(Function(m) m.@Mobile))
        Assert.Equal(Today.AddDays(1).ToString("yyyy-MM-dd") & " 10:30", sent(3).@ScheduleDate)
    End Sub

    <Fact>
    Public Sub Outbox_AddThenEditHandedOverByTheMainWindow()
        Dim s As FrmSend = OpenSend()
        OnUi(Function()
                 TypeNumbers(s, "70555555")
                 s.TextBoxMsg.Text = "مرحبا"
                 s.ToolStripButtonOutbox.PerformClick()
                 Return 0
             End Function)
        Dim queued As XElement = Messages("SmsOutbox.xml").Last()
        Assert.Equal(Tuple.Create("مرحبا", "Arabic", New ClassEvents().GetUnicode("مرحبا")), Tuple.Create(queued.@Message, queued.@SmsType, queued.@UniCodee))
        Dim got = OnUi(Function()
                           main.txtoutorsent.Text = "o"
                           main.clickoutbox()
                           main.ListViewMain.Items(main.ListViewMain.Items.Count - 1).Selected = True
                           GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main.ListViewMain, {EventArgs.Empty})
                           Dim f As FrmSend = Global.TELLERA.NET.My.MyProject.Forms.FrmSend
                           Return Tuple.Create(Mobiles(f), f.TextBoxMsg.Text, f.txtoutboxid.Text)
                       End Function)
        Assert.Equal({"96170555555"}, got.Item1)
        Assert.Equal("مرحبا", got.Item2)
        Assert.Equal(queued.@MessageID, got.Item3)
    End Sub

    <Fact>
    Public Sub OptOut_LoadKeepsOneCopyExcludeAddsClearAndCloseEmpty()
        OpenSend()
        ' A Quick List contact saved with the sender, as Settings saves one, stays.
        Call New ClassEvents().AddXMLContactQuickExclude(strQuickExclude, "96170123123", "Ann", "", "TESTSENDER", "QuickList")
        Dim s As FrmSend = OpenSend()
        Dim excluded = XDocument.Load(Path.Combine(Files, "QuickExclude.xml")).Descendants("ExcludeList").Elements("Contact")
        Assert.Equal(2, excluded.Count(Function(c) c.@SenderID = "TESTSENDER"))
        Assert.Contains(XDocument.Load(Path.Combine(Files, "QuickExclude.xml")).Root.Element("QuickList").Elements("Contact"), Function(c) c.@Mobile = "96170123123")
        Dim got = OnUi(Function()
                           TypeNumbers(s, "70666666")
                           s.ListViewSendToMobiles.Items(0).Selected = True
                           s.ToolStripButtonExclude.PerformClick()
                           s.BtnAddOptOut.PerformClick()
                           Dim optOut As String = s.TextBoxMsg.Text
                           s.ToolStripButtonClear.PerformClick()
                           TypeNumbers(s, "70666666")
                           Dim r = Tuple.Create(s.ListViewSendToMobiles.Items.Count, s.TextBoxMsg.Text & optOut)
                           s.ToolStripButtonClose.PerformClick()
                           Return Tuple.Create(r.Item1, r.Item2, s.IsDisposed)
                       End Function)
        ' The opt-out number of TESTSENDER (its originator id at the gateway) went into the message before Clear.
        Assert.Equal(Tuple.Create(0, " OptOut:1", True), got)
    End Sub

    <Theory>
    <InlineData("poor", "poor123", "70777777,70777778", "You don't have enough units for this Transaction!")>
    <InlineData("test", "wrong", "70777777", "Wrong Password")>
    Public Sub Errors_StopBeforeSending(user As String, pwd As String, number As String, shown As String)
        Dim s As FrmSend = OpenSend()
        Dim before As Integer = Messages("SmsHistory.xml").Count + Messages("SmsOutbox.xml").Count
        OnUi(Function()
                 TypeNumbers(s, number)
                 s.TextBoxMsg.Text = "Nope"
                 Module1.strUname = user : Module1.strPassW = pwd
                 s.ToolStripButtonSend.PerformClick()
                 Module1.strUname = "test" : Module1.strPassW = "test123"
                 Return 0
             End Function)
        Assert.Contains(Boxes, Function(b) b.Contains(shown))
        Assert.Equal(before, Messages("SmsHistory.xml").Count + Messages("SmsOutbox.xml").Count)
    End Sub

    <Fact>
    Public Sub Errors_InvalidMobileAndStoppedGateway_KeepTheMessageInTheOutbox()
        Dim s As FrmSend = OpenSend()
        Dim before As Integer = Messages("SmsOutbox.xml").Count
        Dim label = OnUi(Function()
                             TypeNumbers(s, "1234567890123456")
                             s.TextBoxMsg.Text = "Bad number"
                             s.ToolStripButtonSend.PerformClick()
                             Return Global.TELLERA.NET.My.MyProject.Forms.FrmProgressBar.LabelProgressBar.Text
                         End Function)
        Assert.Equal("Connection Problem! Switching Domains...", label)
        Assert.Equal("1234567890123456", Messages("SmsOutbox.xml").Last().@Mobile)
        ' A stopped gateway: both servers on a port nothing listens on.
        s = OpenSend()
        OnUi(Function()
                 Dim servers As String() = {StrServerReference, StrServerProduction}
                 StrServerReference = "http://127.0.0.1:9/Soap/service/gateway" : StrServerProduction = StrServerReference
                 TypeNumbers(s, "70888888")
                 s.TextBoxMsg.Text = "Nobody home"
                 s.ToolStripButtonSend.PerformClick()
                 StrServerReference = servers(0) : StrServerProduction = servers(1)
                 Return 0
             End Function)
        Assert.Contains(Boxes, Function(b) b.Contains("Unable to connect to the remote server"))
    End Sub
    <Fact>
    Public Sub Records_FillMessageAndMultiSchedule()
        Dim s As FrmSend = OpenSend()
        Dim arabic As String = String.Concat(Enumerable.Repeat("مرحبا ", 15))
        Dim row As String() = OnUi(Function()
                                       TypeNumbers(s, "70111111,70222222")
                                       IntMaxNoOfSeq = 4
                                       s.TextBoxMsg.Text = arabic
                                       Fill_Message(strXMLMessagePath)
                                       Return Split(s.ListViewStrAll.Items(0).Text, globalSeparator)
                                   End Function)
        ' 90 characters: 2 parts of 67 for each of 2 numbers; UDH-headed UCS-2 parts.
        Assert.Equal({"96170222222,96170111111", "4", "0", "TESTSENDER", "LongArabic", arabic, "none"}, row.Skip(2).Take(7))
        Assert.StartsWith("000040050003C80201", row(9))
        Assert.Equal("2", row(14))
        ' Multi: one message a day for each 2 numbers, into the outbox.
        Dim before As Integer = Messages("SmsOutbox.xml").Count
        OnUi(Function()
                 TypeNumbers(s, "70333333")
                 s.TextBoxMsg.Text = "Daily"
                 s.OptionSendLater.Checked = True
                 s.ComboBoxChoseSchedType.Text = "Multi"
                 s.DTPickerMulti.Value = Today.AddDays(1)
                 s.ComboBoxMultiSend.Text = "Daily" : s.ComboBoxMobperMess.Text = "2"
                 s.ComboBoxMultiHours.Text = "10" : s.ComboBoxMultiMinutes.Text = "30"
                 s.ToolStripButtonOutbox.PerformClick()
                 Return 0
             End Function)
        Dim queued = Messages("SmsOutbox.xml").Skip(before).ToList()
        Assert.Equal({"96170222222,96170111111", "96170333333"}, queued.Select(Function(m) m.@Mobile))
        Assert.Equal({Today.AddDays(1).ToString("yyyy-MM-dd") & " 10:30", Today.AddDays(2).ToString("yyyy-MM-dd") & " 10:30"}, queued.Select(Function(m) m.@ScheduleDate))
    End Sub
    Private Shared Sub Click(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub Personalize_QueuesOneMessagePerContact()
        Dim s As FrmSend = OpenSend()
        File.WriteAllText(Path.Combine(Files, "PhoneBook.xml"), "<Phonebook><AllCounter Value=""3""/><FreeContacts><Contact FN=""Ann"" LN=""Lee"" Mobile=""71222333"" Gender=""female"" Title=""Mrs""/><Contact FN=""Bob"" LN=""Ray"" Mobile=""71444555"" Gender=""male"" Title=""Mr""/><Contact FN=""Cy"" LN=""Ng"" Mobile=""71666777"" Gender=""unknown"" Title=""Dr""/></FreeContacts><Groups/></Phonebook>")
        Dim before As Integer = Messages("SmsOutbox.xml").Count
        Dim length = OnUi(Function()
                              s.ToolStripButtonSendtoGroup.PerformClick()
                              s.chkGroups.Checked = True
                              s.ButtonOK.PerformClick()
                              s.TextBoxMsg.Text = "welcome"
                              s.ToolStripButtonPersonalize.PerformClick()
                              s.Txtprefixe.Text = "3" : s.Txtfstname.Text = "10" : s.Txtlstname.Text = "10"
                              s.btnok.PerformClick()
                              Dim p As FrmPersonalize = Global.TELLERA.NET.My.MyProject.Forms.FrmPersonalize
                              p.texttitlemale.Text = "Dear" : p.texttitlefemale.Text = "Hello"
                              Click(p.Chekfirstname)
                              p.cmdok.PerformClick()
                              Dim r As String = p.Txtlenghtpersonnalise.Text & "|" & s.Label5.Text
                              p.Buttonsave.PerformClick()
                              Return r
                          End Function)
        ' Title (5) and first name (10), each with its space, before the 7 characters typed.
        Assert.StartsWith("17|", length)
        ' A gender other than male, female or blank, with a title, takes the male title.
        Assert.Equal({"Hello Ann welcome", "Dear Bob welcome", "Dear Cy welcome"}, Messages("SmsOutbox.xml").Skip(before).Select(Function(m) m.@Message))
    End Sub

    <Fact>
    Public Sub Campaign_OpensTheSendWindowThatSends()
        Start()
        Dim before As Integer = Messages("SmsHistory.xml").Count
        OnUi(Function()
                 Global.TELLERA.NET.My.MyProject.Forms.FrmSend.Close()
                 Dim c As New FrmCampaign()
                 c.Show()
                 c.TextBoxCampaignID.Text = "C42"
                 c.ButtonOK.PerformClick()
                 Dim s As FrmSend = Global.TELLERA.NET.My.MyProject.Forms.FrmSend
                 TypeNumbers(s, "70999999")
                 s.TextBoxMsg.Text = "Campaign"
                 s.ToolStripButtonSend.PerformClick()
                 Return 0
             End Function)
        Dim sent As XElement = Messages("SmsHistory.xml").Skip(before).Single()
        Assert.Equal(Tuple.Create("96170999999", "C42"), Tuple.Create(sent.@Mobile, sent.@CampaignID))
    End Sub

    ''' <summary>Campaign SMS on the open Send window (one number a message if asked); returns the progress lines.</summary>
    Private Shared Function SendCampaign(s As FrmSend, numbers As String, split As Boolean) As List(Of String)
        Return OnUi(Function()
                        main.CampaignSMSToolStripMenuItem.PerformClick()
                        Global.TELLERA.NET.My.MyProject.Forms.FrmCampaign.TextBoxCampaignID.Text = "CAMP43"
                        Global.TELLERA.NET.My.MyProject.Forms.FrmCampaign.ButtonOK.PerformClick()
                        TypeNumbers(s, numbers)
                        s.TextBoxMsg.Text = "Campaign"
                        If split Then s.CheckBoxSplitMessagePerMobiles.Checked = True : s.ComboBoxNbMobilesPerMessage.Text = "1"
                        s.ToolStripButtonSend.PerformClick()
                        Return Global.TELLERA.NET.My.MyProject.Forms.FrmProgressBar.ListBoxProgressbar.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToList()
                    End Function)
    End Function

    <Fact>
    Public Sub Campaign_SplitBatchesGoOutEachUnderItsOwnIdentifier()
        Dim s As FrmSend = OpenSend()
        Dim before As Integer = Messages("SmsHistory.xml").Count
        ' One number a message: eight batches built within a few milliseconds, all sent.
        SendCampaign(s, String.Join(",", Enumerable.Range(1, 8).Select(Function(i) "7011111" & i)), True)
        Assert.Equal(8, Messages("SmsHistory.xml").Skip(before).Select(Function(m) m.@MessageID).Distinct().Count())
        ' The same split kept in the outbox (To Outbox, 10 a message): one id a batch there too.
        s = OpenSend()
        Dim kept As Integer = Messages("SmsOutbox.xml").Count
        OnUi(Function()
                 TypeNumbers(s, String.Join(",", Enumerable.Range(10, 80).Select(Function(i) "702222" & i)))
                 s.TextBoxMsg.Text = "Kept"
                 s.CheckBoxSplitMessagePerMobiles.Checked = True : s.ComboBoxNbMobilesPerMessage.SelectedIndex = 0
                 s.ToolStripButtonOutbox.PerformClick()
                 Return 0
             End Function)
        Assert.Equal(8, Messages("SmsOutbox.xml").Skip(kept).Select(Function(m) m.@MessageID).Distinct().Count())
    End Sub

    <Fact>
    Public Sub Campaign_RefusedRequestShowsTheGatewaysError()
        Assert.Contains("Request failed with error message :Invalid mobile format", SendCampaign(OpenSend(), "1234567890123456", False))
    End Sub

    <Fact>
    Public Sub TemplateSms_OneMessagePerRowWithItsValues_BadMobileLeftOut()
        Start()
        Dim rows As String = Path.Combine(Files, "rows.txt")
        File.WriteAllText(rows, "Name;Code;Mobile" & vbLf & "Annabel;A1;70123456" & vbLf & "Bob;B2;123" & vbLf & "Cyd;C3;71222333" & vbLf)
        Dim link = Function(name As String, field As String) String.Format("<{0} {1}Source=""Text"" Connection=""{2}"" Command="";"" LinkField=""{3}""/>", name, If(name = "Mobile", "", "Length=""3"" "), rows, field)
        File.WriteAllText(Path.Combine(Files, "TemplateMessage.xml"), "<Template><Promo SenderID=""INFO"" SmsType=""Normal"" MessageText=""Hi [name], your code is [code]"" ScheduleDateandTime="""">" &
                          link("name", "Name") & link("code", "Code") & link("Mobile", "Mobile") & "</Promo></Template>")
        Dim vb As New ValsanorefUpdate.ValsanoService With {.Url = url, .AuthHeaderValue = New ValsanorefUpdate.AuthHeader With {.username = "test", .password = "test123"}}
        Dim before As Long = CLng(vb.testAccount("test"))
        Dim kept As Integer = Messages("SmsOutbox.xml").Count
        OnUi(Function()
                 main.TemplateSMSToolStripMenuItem.PerformClick()
                 Dim t As FrmTemplateSend = Global.TELLERA.NET.My.MyProject.Forms.FrmTemplateSend
                 t.ComboBoxTemplate.SelectedIndex = 0
                 t.ButtonSend.PerformClick()
                 Return 0
             End Function)
        Assert.Equal({"96170123456|Hi Ann, your code is A1|INFO|none", "96171222333|Hi Cyd, your code is C3|INFO|none"},
                     Messages("SmsOutbox.xml").Skip(kept).Select(Function(m) m.@Mobile & "|" & m.@Message & "|" & m.@SenderID & "|" & m.@ScheduleDate))
        ' The main window's Send SMS sends the selected outbox rows to the gateway: two units.
        OnUi(Function()
                 main.txtoutorsent.Text = "o"
                 main.clickoutbox()
                 For Each i As ListViewItem In main.ListViewMain.Items
                     i.Selected = i.SubItems(8).Text.StartsWith("Hi ")
                 Next
                 main.ToolStripSplitButtonSendSmS.PerformButtonClick()
                 Return 0
             End Function)
        Assert.Equal(2, before - CLng(vb.testAccount("test")))
    End Sub

    ' Fewer numbers than the chosen count per message (10): one message with them all.
    <Fact>
    Public Sub SingleSchedule_SplitTenPerMessageWithTwoNumbers_SendsOneMessage()
        Dim s As FrmSend = OpenSend()
        Dim before As Integer = Messages("SmsHistory.xml").Count
        OnUi(Function()
                 TypeNumbers(s, "70121212,70131313")
                 s.TextBoxMsg.Text = "Few"
                 s.CheckBoxSplitMessagePerMobiles.Checked = True : s.ComboBoxNbMobilesPerMessage.Text = "10"
                 s.OptionSendLater.Checked = True
                 s.DTPicker.Value = Today.AddDays(1) : s.ComboHours.Text = "10" : s.ComboMinutes.Text = "30"
                 s.ToolStripButtonSend.PerformClick()
                 Return 0
             End Function)
        Assert.Equal({"96170131313,96170121212"}, Messages("SmsHistory.xml").Skip(before).Select(Function(m) m.@Mobile))
    End Sub

    <Fact>
    Public Sub GreekMessage_AccentedLatinCurrencyAndTatweelKeepTheirCodes()
        Dim s As FrmSend = OpenSend()
        Dim text As String = "Γεια σου café £5 ـ"
        Dim row As String() = OnUi(Function()
                                       TypeNumbers(s, "70123456")
                                       s.TextBoxMsg.Text = text
                                       Fill_Message(strXMLMessagePath)
                                       Return Split(s.ListViewStrAll.Items(0).Text, globalSeparator)
                                   End Function)
        Assert.Equal("Arabic", row(6))
        Assert.Equal(New ClassEvents().GetUnicode(text), row(9))
    End Sub

    <Fact>
    Public Sub NewContact_SavedTwiceIsKeptOnce()
        Start()
        File.WriteAllText(Path.Combine(Files, "PhoneBook.xml"), "<Phonebook><AllCounter Value=""0""/><FreeContacts/><Groups/></Phonebook>")
        OnUi(Function()
                 For Each time As Integer In {1, 2}
                     main.NewContactToolStripMenuItem.PerformClick()
                     Dim c As FrmCreateContact = Global.TELLERA.NET.My.MyProject.Forms.FrmCreateContact
                     c.TextBoxFN.Text = "Ann" : c.TextBoxMobile.Text = "70454545"
                     c.ButtonSave.PerformClick()
                 Next
                 Return 0
             End Function)
        Assert.Single(XDocument.Load(Path.Combine(Files, "PhoneBook.xml")).Descendants("Contact"))
    End Sub
End Class
