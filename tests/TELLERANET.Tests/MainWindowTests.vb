Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports TELLERA.NET
Imports Xunit


''' <summary>TELLERA.NET started through its entry point (or the one already started), the gateway
''' stand-in on a free port, account test/test123 in Files\Account.xml, design Original.</summary>
Public Class MainWindowFixture
    Implements IDisposable

    Public ReadOnly Files As String = Path.Combine(Application.StartupPath, "Files")
    Public ReadOnly Port As Integer
    Public Main As FrmMain
    Private gateway As Process
    Private saved As Object()
    Private ReadOnly Module1 As Type = GetType(FrmMain).Assembly.GetType("TELLERA.NET.Module1")
    Private ReadOnly Settings As Object = GetType(FrmMain).Assembly.GetType("TELLERA.NET.My.MySettings").GetProperty("Default").GetValue(Nothing)

    Public Sub New()
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        StartGateway()
        Main = Application.OpenForms.OfType(Of FrmMain)().FirstOrDefault()
        If Main Is Nothing Then
            If Directory.Exists(Files) Then Directory.Delete(Files, True)
            Dim program As Assembly = GetType(FrmMain).Assembly
            Dim ui As New Thread(Sub() program.EntryPoint.Invoke(Nothing, New Object() {New String() {}}))
            ui.IsBackground = True
            ui.SetApartmentState(ApartmentState.STA)
            ui.Start()
            Dim deadline As Date = Date.Now.AddSeconds(60)
            Do While Date.Now < deadline AndAlso (Main Is Nothing OrElse Not File.Exists(Path.Combine(Files, "SystemIPsProtocol.xml")))
                Pump(Nothing, New List(Of String), New HashSet(Of Form))
                Main = Application.OpenForms.OfType(Of FrmMain)().FirstOrDefault()
                Thread.Sleep(200)
            Loop
            Thread.Sleep(1000)
        End If
        Account("test", "test123")
        saved = {Module1.GetField("StrServerReference").GetValue(Nothing), Module1.GetField("StrServerProduction").GetValue(Nothing), Settings("RestApiBase")}
        Servers("http://127.0.0.1:" & Port & "/Soap/service/gateway")
        Settings("RestApiBase") = "http://127.0.0.1:" & Port & "/api/"
        Run(Sub() MainWindowTests.C(Main, "OriginalToolStripMenuItem").PerformClick())
    End Sub

    Public Sub StartGateway()
        Dim data As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(MainWindowFixture).Assembly.CodeBase).LocalPath), "gateway.txt")
        File.WriteAllText(data, "account|test|test123|1000|TESTSENDER,INFO" & vbLf & "account|poor|poor123|0|TESTSENDER" & vbLf & "version|1.0.0.0|http://127.0.0.1/TELLERA.exe" & vbLf)
        Dim exe As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(MainWindowFixture).Assembly.CodeBase).LocalPath), "SmsGateway.exe")
        gateway = Process.Start(New ProcessStartInfo("sh", "-c 'exec mono """ & exe & """ " & Port & " """ & data & """ >> gateway.log 2>&1'") With {.UseShellExecute = False, .WorkingDirectory = Path.GetDirectoryName(New Uri(GetType(MainWindowFixture).Assembly.CodeBase).LocalPath)})
        For i As Integer = 1 To 100
            Try
                Using c As New TcpClient("127.0.0.1", Port)
                    Exit For
                End Using
            Catch ex As SocketException
                Thread.Sleep(200)
            End Try
        Next
    End Sub

    Public Sub StopGateway()
        If gateway IsNot Nothing AndAlso Not gateway.HasExited Then gateway.Kill() : gateway.WaitForExit()
    End Sub

    ''' <summary>Account.xml as the settings save it, read back into the program's globals.</summary>
    Public Sub Account(user As String, password As String)
        Dim pw As String = New ClassEncryption(1290700).EncryptData(password)
        Dim path As String = IO.Path.Combine(Files, "Account.xml")
        Dim ev As New ClassEvents
        ev.SaveXMLAccount(String.Join("#?#", {user, pw, "TESTSENDER", "1", "TESTSENDER!|!INFO", "961", "", "", "", "", "", "0", "", "", "0", "", "", "Qwerty", "", "1"}), path)
        ev.GetXMLAccount(path)
    End Sub

    ''' <summary>Both servers of the program (Module1.StrServerReference/StrServerProduction).</summary>
    Public Sub Servers(url As String)
        Module1.GetField("StrServerReference").SetValue(Nothing, url)
        Module1.GetField("StrServerProduction").SetValue(Nothing, url)
        File.WriteAllText(Path.Combine(Files, "SystemIPsProtocol.xml"), New XElement("IPs", New XElement("IP1", url), New XElement("IP2", url)).ToString())
    End Sub

    ''' <summary>Runs a job on FrmMain's thread; answers its message boxes Yes (else OK), closes the print
    ''' and page setup dialogs, and returns the texts of the boxes.</summary>
    Public Function Run(job As Action) As List(Of String)
        Dim done As New ManualResetEventSlim
        Dim failure As Exception = Nothing
        Main.BeginInvoke(New MethodInvoker(Sub()
                                               Try
                                                   job()
                                               Catch ex As Exception
                                                   failure = ex
                                               Finally
                                                   done.Set()
                                               End Try
                                           End Sub))
        Dim shown As New List(Of String)
        Dim seen As New HashSet(Of Form)
        Dim deadline As Date = Date.Now.AddSeconds(120)
        Do Until done.Wait(200)
            Pump(Main, shown, seen)
            If Date.Now > deadline Then Throw New TimeoutException(String.Join(" | ", shown))
        Loop
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        Return shown
    End Function

    Private Shared Sub Pump(main As Form, shown As List(Of String), seen As HashSet(Of Form))
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If seen.Contains(f) Then Continue For
            If f.GetType().Name.Contains("MessageBox") Then
                seen.Add(f)
                Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                shown.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
                f.BeginInvoke(New MethodInvoker(Sub()
                                                    Dim buttons = f.Controls.OfType(Of Button)().ToList()
                                                    Dim b As Button = If(buttons.FirstOrDefault(Function(x) x.Text.Replace("&", "") = "Yes"), buttons.FirstOrDefault(Function(x) x.Text.Replace("&", "") = "OK"))
                                                    If b Is Nothing Then f.Close() Else b.PerformClick()
                                                End Sub))
            ElseIf f.GetType().Namespace = "System.Windows.Forms" Then
                seen.Add(f)
                f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
            End If
        Next
    End Sub

    ''' <summary>The program's servers as they were, for the next start in this process.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Module1.GetField("StrServerReference").SetValue(Nothing, saved(0))
        Module1.GetField("StrServerProduction").SetValue(Nothing, saved(1))
        Settings("RestApiBase") = saved(2)
        StopGateway()
    End Sub
End Class

Public Class MainWindowTests
    Implements IClassFixture(Of MainWindowFixture)

    Private ReadOnly fx As MainWindowFixture
    Private ReadOnly main As FrmMain
    Private ReadOnly outbox As String
    Private ReadOnly history As String

    Public Sub New(fixture As MainWindowFixture)
        fx = fixture
        main = fx.Main
        outbox = Path.Combine(fx.Files, "SmsOutbox.xml")
        history = Path.Combine(fx.Files, "SmsHistory.xml")
        For Each f As String In Directory.GetFiles(fx.Files, "SmsHistory*").Concat(Directory.GetFiles(fx.Files, "SmsOutbox*"))
            File.Delete(f)
        Next
        fx.Account("test", "test123")
    End Sub

    ''' <summary>A member of a form (its controls are Friend), by name.</summary>
    Public Shared Function C(o As Object, name As String) As Object
        Const all As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance
        Dim p As PropertyInfo = o.GetType().GetProperty(name, all)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(name, all).GetValue(o))
    End Function

    ''' <summary>The program's default instance of a form (My.Forms), on the calling thread.</summary>
    Private Shared Function D(name As String) As Form
        Dim myProject As Type = GetType(FrmMain).Assembly.GetType("TELLERA.NET.My.MyProject")
        Dim forms As Object = myProject.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return CType(C(forms, name), Form)
    End Function

    Private Shared Function Texts(list As Object) As List(Of String)
        Return CType(list, ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToList()
    End Function

    ''' <summary>A message as the program stores it (15 attributes).</summary>
    Private Shared Function Msg(id As Integer, mobile As String, Optional schedule As String = "none", Optional campaign As String = "") As XElement
        Return New XElement("Message", New XAttribute("ID", id), New XAttribute("MessageID", "2026" & id.ToString("D6")), New XAttribute("Time", "12/15/2026 10:00:00"),
            New XAttribute("Mobile", mobile), New XAttribute("Units", mobile.Split(","c).Length), New XAttribute("Notify", "0"), New XAttribute("SenderID", "TESTSENDER"),
            New XAttribute("SmsType", "Normal"), New XAttribute("Message", "hello " & id), New XAttribute("ScheduleDate", schedule), New XAttribute("UniCodee", "hello " & id),
            New XAttribute("Personalize", "NotSent"), New XAttribute("CampaignID", campaign), New XAttribute("MobileCount", mobile.Split(","c).Length), New XAttribute("MobileDelivery", "-"))
    End Function

    Private Shared Sub Save(path As String, messages As IEnumerable(Of XElement))
        Dim list = messages.ToList()
        Call New XDocument(New XElement("Sms", New XElement("Counter", New XAttribute("Value", list.Count)), New XElement("Messages", list))).Save(path)
    End Sub

    Private Shared Function Ids(path As String, Optional status As String = Nothing) As List(Of String)
        If Not File.Exists(path) Then Return New List(Of String)
        Return XDocument.Load(path).Descendants("Message").Where(Function(m) status Is Nothing OrElse CStr(m.Attribute("Personalize")) = status).Select(Function(m) CStr(m.Attribute("MessageID"))).ToList()
    End Function

    ''' <summary>Raises a control's event as a user action does (OnClick, OnDoubleClick, OnKeyDown…).</summary>
    Private Shared Sub Raise(target As Object, method As String, e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    ''' <summary>Clicks the explorer-bar item with this caption.</summary>
    Private Sub Item(bar As Control, caption As String)
        Raise(bar.Controls.OfType(Of Button)().First(Function(b) b.Text = caption), "OnClick", EventArgs.Empty)
    End Sub

    Private Function Units() As Long
        Dim vb As New ValsanorefUpdate.ValsanoService With {.Url = "http://127.0.0.1:" & fx.Port & "/Soap/service/gateway",
            .AuthHeaderValue = New ValsanorefUpdate.AuthHeader With {.username = "test", .password = "test123"}}
        Return CLng(vb.testAccount("test"))
    End Function

    <Fact>
    Public Sub Views_PreviewEditSelectAllAndDelete()
        Save(outbox, {Msg(1, "96171000001"), Msg(2, "96171000002"), Msg(3, "96171000003", "2030-01-01 10:00")})
        Save(history, {Msg(4, "96171000004"), Msg(5, "96171000005")})
        fx.Run(Sub()
                   Item(main.UltraExplorerBar2, "Outbox")
                   Assert.Equal(3, C(main, "ListViewMain").Items.Count)
                   Assert.Equal(15, C(main, "ListViewMain").Items(0).SubItems.Count)
                   C(main, "ListViewMain").Items(0).Selected = True
                   Raise(C(main, "ListViewMain"), "OnClick", EventArgs.Empty)
                   Assert.Equal("hello 1", C(main, "TextBoxMsg").Text)
                   Raise(C(main, "ListViewMain"), "OnDoubleClick", EventArgs.Empty)
               End Sub)
        fx.Run(Sub()
                   Assert.Equal("hello 1", C(D("FrmSend"), "TextBoxMsg").Text)
                   D("FrmSend").Close()
                   Raise(C(main, "ListViewMain"), "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.A))
                   Assert.Equal(3, C(main, "ListViewMain").SelectedItems.Count)
                   C(main, "ListViewMain").Items(0).Selected = False
                   C(main, "ListViewMain").Items(2).Selected = False
                   Raise(C(main, "ListViewMain"), "OnKeyDown", New KeyEventArgs(Keys.Delete))
               End Sub)
        Assert.Equal({"2026000001", "2026000003"}, Ids(outbox))
        fx.Run(Sub()
                   Item(main.UltraExplorerBar2, "Scheduled Messages")
                   Assert.Equal({"3"}, Texts(C(main, "ListViewMain")))
                   Item(main.UltraExplorerBar2, "Sent Messages")
                   C(main, "ListViewMain").Items(0).Selected = True
                   C(main, "ToolStripButtonDelete").PerformClick()
               End Sub)
        Assert.Single(Ids(history))
    End Sub

    <Fact>
    Public Sub ScheduledView_DeleteGoesToTheGateway()
        Dim later As String = Date.Now.AddDays(1).ToString("yyyy-MM-dd HH:mm")
        Save(history, {Msg(7, "96171000007", later)})
        Dim vb As New ValsanorefUpdate.ValsanoService With {.Url = "http://127.0.0.1:" & fx.Port & "/Soap/service/gateway",
            .AuthHeaderValue = New ValsanorefUpdate.AuthHeader With {.username = "test", .password = "test123"}}
        vb.scheduledTemplate(New ValsanorefUpdate.Sms With {.phoneNumber = "96171000007", .notify = "0", .senderId = "TESTSENDER", .vbApp = "TELLERA",
            .vbIdTime = "2026000007", .sms_type_id = "1", .message = "hello 7", .unicodeMessage = "hello 7", .priority = "0", .scheduled = later})
        Try
            fx.Run(Sub()
                       C(main, "SilverGreyToolStripMenuItem").PerformClick()
                       Item(main.UltraExplorerBar1, "Scheduled Messages")
                       Assert.Equal(1, C(main, "ListViewMain").Items.Count)
                       C(main, "ListViewMain").Items(0).Selected = True
                       C(main, "ToolStripButtonDelete").PerformClick()
                       Assert.Equal(0, C(main, "ListViewMain").Items.Count)
                   End Sub)
            Assert.DoesNotContain("2026000007", If(vb.listScheduledTemplate(), New String() {}))
        Finally
            fx.Run(Sub() C(main, "OriginalToolStripMenuItem").PerformClick())
        End Try
    End Sub

    <Fact>
    Public Sub SendFromList_SendsEveryKindAndMovesThemToHistory()
        Save(outbox, {Msg(11, "96171000011"), Msg(16, "96171000017,96171000018", campaign:="C2"), Msg(12, "96171000012,96171000013"),
                      Msg(13, "96171000014", Date.Now.AddDays(1).ToString("yyyy-MM-dd HH:mm")), Msg(14, "96171000015", campaign:="C1"), Msg(15, "96171000016")})
        Dim before As Long = Units()
        ' A campaign row goes through the REST API, and the rows selected with it still go out after
        ' it: a lone campaign row with a scheduled one, then a campaign broadcast ahead of a broadcast.
        For Each selected As String() In {New String() {"14", "13"}, New String() {"16", "12", "11"}}
            fx.Run(Sub()
                       Item(main.UltraExplorerBar2, "Outbox")
                       For Each i As ListViewItem In C(main, "ListViewMain").Items
                           i.Selected = selected.Contains(i.Text)
                       Next
                       C(main, "ToolStripSplitButtonSendSmS").PerformButtonClick()
                       D("FrmProgressBar").Close()
                   End Sub)
        Next
        Assert.Equal(7, before - Units())
        Assert.Equal({"2026000015"}, Ids(outbox, "NotSent"))
        Dim sent = Directory.GetFiles(fx.Files, "SmsHistory*").SelectMany(Function(f) Ids(f)).Concat(Ids(outbox, "Sent"))
        Assert.Subset(New HashSet(Of String)(sent), New HashSet(Of String)({"2026000011", "2026000012", "2026000013", "2026000014", "2026000016"}))
    End Sub

    <Fact>
    Public Sub ReplyCodes_WrongAccountTooFewUnitsStoppedGateway_LeaveTheMessageInTheOutbox()
        Dim sendRow = Function(id As String) fx.Run(Sub()
                                                        Item(main.UltraExplorerBar2, "Outbox")
                                                        CType(C(main, "ListViewMain"), ListView).Items.Cast(Of ListViewItem)().First(Function(i) i.Text = id).Selected = True
                                                        C(main, "ToolStripSplitButtonSendSmS").PerformButtonClick()
                                                        D("FrmProgressBar").Close()
                                                    End Sub)
        Dim send = Function() As String
                       Save(outbox, {Msg(21, "96171000021"), Msg(22, "96171000022")})
                       Dim boxes = sendRow("21")
                       Assert.True(Ids(outbox, "NotSent").Contains("2026000021"), String.Join(" | ", boxes) & File.ReadAllText(outbox))
                       Return String.Join(" | ", boxes)
                   End Function
        fx.Account("test", "wrong")
        Assert.Matches("Wrong Password", send())
        fx.Account("poor", "poor123")
        Assert.Matches("You don't have enough units", send())
        ' A broadcast is not weighed against the units first: the gateway refuses it, and again on the
        ' agreed retry. It stays in the outbox, sent with another row left unselected or as the only row.
        For Each rows As XElement() In {New XElement() {Msg(21, "96171000021"), Msg(23, "96171000023,96171000024")}, New XElement() {Msg(23, "96171000023,96171000024")}}
            Save(outbox, rows)
            Dim boxes = sendRow("23")
            Assert.Equal({"Are you sure you want this message(s) to be sent ?", "1 message(s) Not sent!Do you want to resend them ?"}, boxes)
            Assert.True(Ids(outbox, "NotSent").Contains("2026000023"), String.Join(" | ", boxes))
            Assert.DoesNotContain("2026000023", Directory.GetFiles(fx.Files, "SmsHistory*").SelectMany(Function(f) Ids(f)))
        Next
        fx.Account("test", "test123")
        fx.StopGateway()
        Try
            Assert.Matches("ConnectFailure", send())
        Finally
            fx.StartGateway()
        End Try
    End Sub

    <Fact>
    Public Sub Delete_Over500Rows_RebuildsTheOutboxWithTheRest()
        Dim messages = Enumerable.Range(1, 1004).Select(Function(i) Msg(i, "9617" & i.ToString("D7"), campaign:=If(i = 7, "C7", ""))).ToList()
        messages(7).SetAttributeValue("Message", "hello 8#@#")
        Save(outbox, messages)
        Dim deleteRows As Action(Of Func(Of ListViewItem, Boolean)) = Sub(picked)
                                                                         For Each i As ListViewItem In C(main, "ListViewMain").Items
                                                                             i.Selected = picked(i)
                                                                         Next
                                                                         C(main, "ToolStripButtonDelete").PerformClick()
                                                                     End Sub
        fx.Run(Sub()
                   Item(main.UltraExplorerBar2, "Outbox")
                   deleteRows(Function(i) CInt(i.Text) > 503)
               End Sub)
        ' The list reloaded after that bulk delete shows message 8 without its "#@#" marker; the file keeps it.
        fx.Run(Sub() deleteRows(Function(i) i.Text <> "7" AndAlso i.Text <> "8"))
        Dim rest = XDocument.Load(outbox).Descendants("Message").ToList()
        Assert.Equal({"2026000007|C7|12/15/2026 10:00:00|hello 7", "2026000008||12/15/2026 10:00:00|hello 8#@#"},
                     rest.Select(Function(m) m.Attribute("MessageID").Value & "|" & m.Attribute("CampaignID").Value & "|" & m.Attribute("Time").Value & "|" & m.Attribute("Message").Value).OrderBy(Function(x) x))
        Assert.Equal(2, C(main, "ListViewMain").Items.Count)
    End Sub

    <Fact>
    Public Sub Search_ListsTheMatchingSentOrOutboxMessages()
        Save(history, {Msg(31, "96171000031"), Msg(32, "96171000032")})
        Save(outbox, {Msg(33, "96171000033")})
        fx.Run(Sub()
                   ' A click in the middle of the box (140 pixels wide) lands in it, to type there.
                   Dim box As ToolStripItem = C(main, "ToolStripTextBoxSearch")
                   Assert.Same(box, box.Owner.GetItemAt(box.Bounds.X + 70, box.Bounds.Y + 10))
                   C(main, "ToolStripTextBoxSearch").Text = "HELLO 32"
                   C(main, "ToolStripComboBoxSearch").Text = "Sent Messages"
                   C(main, "ToolStripButtonSearch").PerformClick()
                   Assert.Equal({"32"}, Texts(C(main, "ListViewMain")))
                   Assert.Equal(15, C(main, "ListViewMain").Items(0).SubItems.Count)
                   C(main, "ToolStripTextBoxSearch").Text = "000033"
                   C(main, "ToolStripComboBoxSearch").Text = "Outbox"
                   C(main, "ToolStripButtonSearch").PerformClick()
                   Assert.Equal({"33"}, Texts(C(main, "ListViewMain")))
               End Sub)
    End Sub

    <Fact>
    Public Sub Filter_RemovesTheSelectedSentNumbersFromTheSendList()
        Save(history, {Msg(71, "96171000071"), Msg(72, "96171000072,96171000073")})
        Dim boxes = fx.Run(Sub()
                               D("FrmSend").Show()
                               For Each n As String In {"96171000071", "96171000072", "96171000074"}
                                   C(D("FrmSend"), "ListViewSendToMobiles").Items.Add(n)
                               Next
                               C(D("FrmSend"), "SentMessagesToolStripMenuItem").PerformClick()
                               Item(main.UltraExplorerBar2, "Sent Messages")
                               CType(C(main, "ListViewMain"), ListView).Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "72").Selected = True
                               Raise(C(main, "ListViewMain"), "OnClick", EventArgs.Empty)
                               C(main, "ToolStripButtonFilter").PerformClick()
                           End Sub)
        Assert.Contains("2 number(s) remain in your original message!", boxes)
        fx.Run(Sub()
                   Assert.Equal({"96171000071", "96171000074"}, Texts(C(D("FrmSend"), "ListViewSendToMobiles")))
                   D("FrmSend").Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Print_DrawsTheSelectedRows()
        Save(history, {Msg(41, "96171000041"), Msg(42, "96171000042")})
        Dim page As New Bitmap(800, 600)
        fx.Run(Sub()
                   Item(main.UltraExplorerBar2, "Sent Messages")
                   C(main, "ListViewMain").Items(1).Selected = True
                   C(main, "PrintToolStripMenuItem").PerformClick()
                   Using g As Graphics = Graphics.FromImage(page)
                       g.Clear(Color.White)
                       Dim args As New PrintPageEventArgs(g, New Rectangle(0, 0, 800, 600), New Rectangle(0, 0, 800, 600), New PageSettings())
                       Raise(C(main, "PrintDocument1"), "OnPrintPage", args)
                   End Using
               End Sub)
        ' Something is drawn below the header line, where the one selected row goes.
        Dim inked = Enumerable.Range(26, 20).Any(Function(y) Enumerable.Range(0, 800).Any(Function(x) page.GetPixel(x, y).R < 128))
        Assert.True(inked)
    End Sub

    <Fact>
    Public Sub DoubleClick_SecondMessage_ReplacesTheNumbersInTheOpenSendForm()
        Save(outbox, {Msg(81, "96171000081"), Msg(82, "96171000082")})
        fx.Run(Sub()
                   Item(main.UltraExplorerBar2, "Outbox")
                   For Each i As Integer In {0, 1}
                       C(main, "ListViewMain").Items(1 - i).Selected = False
                       C(main, "ListViewMain").Items(i).Selected = True
                       Raise(C(main, "ListViewMain"), "OnDoubleClick", EventArgs.Empty)
                   Next
               End Sub)
        fx.Run(Sub()
                   Assert.Equal({"96171000082"}, Texts(C(D("FrmSend"), "ListViewSendToMobiles")))
                   D("FrmSend").Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub MixedOldHistoryFile_KeepsTheStoredCampaign()
        For Each show As Action In {Sub() Item(main.UltraExplorerBar2, "Sent Messages"),
                                    Sub()
                                        C(main, "HistoryReportToolStripMenuItem").PerformClick()
                                        C(D("FrmHistoryFiles"), "LstviewHistory").Items(0).Checked = True
                                        C(D("FrmHistoryFiles"), "BtnDisplay").PerformClick()
                                    End Sub}
            ' Messages stored by two older versions: the first lacks MobileDelivery, the second CampaignID.
            Dim first As XElement = Msg(91, "96171000091", campaign:="C91"), second As XElement = Msg(92, "96171000092")
            first.Attribute("MobileDelivery").Remove()
            second.Attribute("CampaignID").Remove()
            Save(history, {first, second})
            fx.Run(show)
            Assert.Equal({"C91", ""}, XDocument.Load(history).Descendants("Message").Select(Function(m) CStr(m.Attribute("CampaignID"))))
        Next
    End Sub

    <Fact>
    Public Sub ExplorerBar_UnitsSenderAndQuickList()
        File.WriteAllText(Path.Combine(fx.Files, "QuickExclude.xml"), "<List><QuickList><Contact FN=""Ann"" LN=""Lee"" Mobile=""96171000051"" /></QuickList><ExcludeList /></List>")
        Dim boxes = fx.Run(Sub()
                               Item(main.UltraExplorerBar2, "Units")
                               Item(main.UltraExplorerBar2, "Default Sender ID")
                               Item(main.UltraExplorerBar2, "Quick List")
                               main.TreeView1.SelectedNode = main.TreeView1.Nodes(0)
                               Raise(main.TreeView1, "OnDoubleClick", EventArgs.Empty)
                           End Sub)
        Assert.Contains("Your remaining units are: " & Units(), boxes)
        Assert.Contains(boxes, Function(b) b.Contains("TESTSENDER"))
        fx.Run(Sub()
                   Assert.Contains("96171000051", Texts(C(D("FrmSend"), "ListViewSendToMobiles")))
                   D("FrmSend").Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Menus_BalanceCampaignHistoryReportUpdateAndDeliveryStatus()
        Save(history, {Msg(61, "96171000061")})
        File.WriteAllText(Path.Combine(fx.Files, "DeliveryReport" & Date.Now.ToString("yyyyMMdd") & ".xml"),
            "<DeliveryInfo><DeliveryRecord MessageId=""2026000061"" Mobile=""96171000061"" Status=""DELIVERED"" SentAt="""" DeliveryAt="""" Description="""" /></DeliveryInfo>")
        Dim boxes = fx.Run(Sub()
                               C(main, "CalculateBalanceToolStripMenuItem").PerformClick()
                               C(main, "CampaignSMSToolStripMenuItem").PerformClick()
                               Assert.True(D("FrmCampaign").Visible)
                               D("FrmCampaign").Close()
                               C(main, "HistoryReportToolStripMenuItem").PerformClick()
                               Assert.Equal({"SmsHistory.xml"}, Texts(C(D("FrmHistoryFiles"), "LstviewHistory")))
                               D("FrmHistoryFiles").Close()
                               C(main, "CheckForUpdateToolStripMenuItem").PerformClick()
                               C(D("FrmCheckForUpdate"), "ButtonCheck").PerformClick()
                               Assert.Equal("You have the latest version.", C(D("FrmCheckForUpdate"), "LabelResult").Text)
                               D("FrmCheckForUpdate").Close()
                               C(main, "DeliveryStatusToolStripMenuItem").PerformClick()
                               Assert.Equal("DELIVERED", C(D("FrmDeliveryStatus"), "ListViewDelivery").Items(0).SubItems(2).Text)
                               D("FrmDeliveryStatus").Close()
                           End Sub)
        Assert.Contains("Your remaining units are: " & Units(), boxes)
    End Sub
End Class
