Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Infragistics.Win.UltraWinGrid
Imports Xunit

' The phonebook (FrmPhonebook, FrmCreateContact) and Change Group jobs. The forms are the program's
' default instances, shown on a UI thread of this class as FrmMain shows them, and driven through
' their buttons, menus and keys; the message boxes they raise are answered from the test thread.
<Collection("TELLERA.NET program")>
Public Class PhonebookTests
    Implements IDisposable

    Private Shared ReadOnly Program As Assembly = GetType(TELLERA.NET.FrmMain).Assembly
    ''' <summary>The data files of these tests, away from the Files folder other tests start the program on.</summary>
    Private Shared ReadOnly Files As String = Path.Combine(Path.GetTempPath(), "PhonebookTests" & Process.GetCurrentProcess().Id)
    Private Shared ReadOnly Pump As Control = StartUi()
    ''' <summary>Texts of the message boxes answered so far.</summary>
    Private ReadOnly Boxes As New List(Of String)

    Private Shared Function StartUi() As Control
        Dim pumpControl As Control = Nothing
        Dim ready As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 pumpControl = New Control()
                                 pumpControl.CreateControl()
                                 ready.Set()
                                 Application.Run()
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ready.WaitOne()
        Return pumpControl
    End Function

    ''' <summary>
    ''' Runs f on the UI thread and waits for it, pressing in each message box it raises the button
    ''' answer gives for the box's text ("OK" when answer is Nothing or gives Nothing).
    ''' </summary>
    Private Function Ui(f As Func(Of Object), Optional answer As Func(Of String, String) = Nothing) As Object
        Dim result As IAsyncResult = Pump.BeginInvoke(f)
        Dim deadline As Date = Date.Now.AddSeconds(60)
        Do Until result.IsCompleted OrElse Date.Now > deadline
            For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(o) o.GetType().Name.Contains("MessageBox")).ToList()
                Dim field As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Dim text As String = If(field Is Nothing, box.Text, CStr(field.GetValue(box)))
                Boxes.Add(text)
                Dim press As String = If(If(answer Is Nothing, Nothing, answer(text)), "OK")
                Dim button As Button = box.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = press)
                box.Invoke(New MethodInvoker(AddressOf button.PerformClick))
            Next
            Thread.Sleep(50)
        Loop
        Assert.True(result.IsCompleted, "The UI thread did not come back; message boxes: " & String.Join(" | ", Boxes))
        Return Pump.EndInvoke(result)
    End Function

    Private Sub Ui(a As Action, Optional answer As Func(Of String, String) = Nothing)
        Ui(Function()
               a()
               Return Nothing
           End Function, answer)
    End Sub

    ''' <summary>The program's default instance of a form (My.Forms), on the UI thread.</summary>
    Private Function DefaultForm(name As String) As Form
        Return CType(Ui(Function()
                            Dim forms As Object = Program.GetType("TELLERA.NET.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
                            Return forms.GetType().GetProperty(name).GetValue(forms)
                        End Function), Form)
    End Function

    ''' <summary>A control or tool strip item of a form by its designer name.</summary>
    Private Shared Function Part(form As Object, name As String) As Object
        Return form.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(form)
    End Function

    Private Shared Sub SetGlobal(name As String, value As Object)
        Program.GetType("TELLERA.NET.Module1").GetField(name).SetValue(Nothing, value)
    End Sub

    ''' <summary>Raises a control's event as the control itself does, through its On... method.</summary>
    Private Shared Sub Raise(target As Control, method As String, e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    Private Shared Function Enter() As KeyPressEventArgs
        Return New KeyPressEventArgs(Chr(13))
    End Function

    Private Shared Function Contact(fn As String, mobile As String, Optional grp As String = "NO", Optional subgrp As String = "NO") As XElement
        Return New XElement("Contact", New XAttribute("FN", fn), New XAttribute("LN", "L" & fn), New XAttribute("Mobile", mobile),
                            {"Email", "Country", "DoB", "Gender", "Title", "BusinessPhone", "Company", "Address", "Fax"}.Select(Function(a) New XAttribute(a, "")),
                            New XAttribute("InGroup", grp), New XAttribute("InSubGroup", subgrp), mobile)
    End Function

    Private Shared Function Phonebook() As XDocument
        Return XDocument.Load(Path.Combine(Files, "PhoneBook.xml"))
    End Function

    Private Shared Function Where(grp As String, subgrp As String) As String()
        Return Phonebook().Descendants("Contact").Where(Function(c) c.@InGroup = grp And c.@InSubGroup = subgrp And c.Parent.Name.LocalName = If(grp = "NO", "FreeContacts", subgrp)).Select(Function(c) c.@FN).ToArray()
    End Function

    ''' <summary>
    ''' groups.xml: Group1 (Friends, Family), Group2 (Work), Group3 to Group8. PhoneBook.xml: Ann and Ben
    ''' in Friends, Dad in Family, Ann and Eve in Work, Fay, Gus and the given contacts free. Empty
    ''' QuickExclude.xml; one rule (70, six digits, 961).
    ''' </summary>
    Private Shared Sub WriteFiles(ParamArray free() As XElement)
        Directory.CreateDirectory(Files)
        File.Delete(Path.Combine(Files, "CommonInGroups.xml"))
        Dim subs As New Dictionary(Of String, String()) From {{"Group1", {"Friends", "Family"}}, {"Group2", {"Work"}}}
        Dim members() As XElement = {Contact("Ann", "96170000011", "Group1", "Friends"), Contact("Ben", "96170000012", "Group1", "Friends"),
                                     Contact("Dad", "96170000021", "Group1", "Family"), Contact("Ann", "96170000011", "Group2", "Work"),
                                     Contact("Eve", "96170000031", "Group2", "Work")}
        Dim groups = Function(withContacts As Boolean) From i In Enumerable.Range(1, 8) Let g = "Group" & i
                                                       Select New XElement(g, New XElement(g & "Counter"),
                                                           If(subs.ContainsKey(g), subs(g), {}).Select(Function(s) New XElement(s, New XElement(s & "Counter"),
                                                               members.Where(Function(m) withContacts And m.@InGroup = g And m.@InSubGroup = s))))
        Call New XDocument(New XElement("Groupsname", New XElement("AllCounter", New XAttribute("Value", "")), New XElement("Groups", groups(False)))).Save(Path.Combine(Files, "groups.xml"))
        Call New XDocument(New XElement("Phonebook", New XElement("AllCounter"),
                                        New XElement("FreeContacts", New XElement("FreeContactsCounter"), Contact("Fay", "96170000041"), Contact("Gus", "96170000042"), free),
                                        New XElement("Groups", groups(True)))).Save(Path.Combine(Files, "PhoneBook.xml"))
        Call New XDocument(New XElement("List", New XElement("QuickList", New XElement("QuickListCounter", New XAttribute("Value", ""))),
                                        New XElement("ExcludeList", New XElement("ExcludeListCounter", New XAttribute("Value", ""))))).Save(Path.Combine(Files, "QuickExclude.xml"))
        Call New XDocument(New XElement("Rules", New XElement("Rule", New XAttribute("AreaCode", "70"), New XAttribute("Length", "6"), New XAttribute("InternationalCode", "961")))).Save(Path.Combine(Files, "Rules.xml"))
    End Sub

    ''' <summary>The program's own paths of the files these tests move, given back at the end of each test.</summary>
    Private ReadOnly Paths As New Dictionary(Of String, Object)

    Public Sub New()
        For Each name As String In {"strPhoneBookPath:PhoneBook", "strgroupsname:groups", "strQuickExclude:QuickExclude", "strRules:Rules", "strCommonInGroups:CommonInGroups"}
            Dim field As FieldInfo = Program.GetType("TELLERA.NET.Module1").GetField(name.Split(":"c)(0))
            Paths(field.Name) = field.GetValue(Nothing)
            field.SetValue(Nothing, Path.Combine(Files, name.Split(":"c)(1) & ".xml"))
        Next
        WriteFiles()
    End Sub

    ''' <summary>Closes the program's forms a test left open and gives the program its paths back.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui(Sub()
               For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(o) o.GetType().Assembly Is Program AndAlso Not o.InvokeRequired).ToList()
                   f.Dispose()
               Next
           End Sub)
        For Each saved As KeyValuePair(Of String, Object) In Paths
            SetGlobal(saved.Key, saved.Value)
        Next
    End Sub

    ''' <summary>FrmMain's Phonebook button: the default FrmPhonebook shown.</summary>
    Private Function OpenPhonebook() As Form
        Dim pb As Form = DefaultForm("FrmPhonebook")
        Ui(Sub() pb.Show())
        Return pb
    End Function

    ''' <summary>Picks the subgroups in ComboBox1-8 (Nothing keeps "None") and presses Display Contacts.</summary>
    Private Function Display(pb As Form, displayAll As Boolean, ParamArray subgroups() As String) As UltraGrid
        Ui(Sub()
               For i As Integer = 0 To 7
                   Part(pb, "ComboBox" & (i + 1)).Text = If(i < subgroups.Length AndAlso subgroups(i) IsNot Nothing, subgroups(i), "None")
               Next
               Part(pb, "CheckBoxDisplayAll").Checked = displayAll
               Part(pb, "ButtonDisplay").PerformClick()
           End Sub)
        Return CType(Part(pb, "DataGridPhonebook"), UltraGrid)
    End Function

    ''' <summary>Selects rows from-upTo with the From/To boxes and presses Delete; answer answers the boxes.</summary>
    Private Sub DeleteRange(pb As Form, from As String, upTo As String, answer As Func(Of String, String))
        Ui(Sub()
               Part(pb, "TextBoxSelectFrom").Text = from
               Part(pb, "TextBoxTo").Text = upTo
               Raise(Part(pb, "TextBoxTo"), "OnKeyPress", Enter())
               Part(pb, "ToolStripButtonDelete").PerformClick()
           End Sub, answer)
    End Sub

    Private Shared Function Column(grid As UltraGrid, index As Integer) As String()
        Return grid.Rows.Select(Function(r) r.Cells(index).Text).ToArray()
    End Function

    <Fact>
    Public Sub LoadAndDisplay_GroupLabelsCombosAndTheChosenContacts()
        Dim pb As Form = OpenPhonebook()
        Assert.Equal("Group1", Part(pb, "LabelGrp1").Text)
        Assert.Equal({"None", "Friends", "Family"}, CType(Part(pb, "ComboBox1"), ComboBox).Items.Cast(Of String)())
        Assert.Equal({"None"}, CType(Part(pb, "ComboBox8"), ComboBox).Items.Cast(Of String)())

        Assert.Equal({"Fay", "Gus"}, Column(Display(pb, False), 0))
        Dim grid As UltraGrid = Display(pb, False, "Friends")
        Assert.Equal({"Ann", "Ben"}, Column(grid, 0))
        Assert.Equal({"Group1", "Group1"}, Column(grid, 12))
        Assert.Equal("First Name", grid.Columns(0).HeaderText)
        Dim drag As New DragEventArgs(New DataObject(DataFormats.CommaSeparatedValue, "Ann"), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
        Ui(Sub() Raise(grid, "OnDragOver", drag))
        Assert.Equal(DragDropEffects.Copy, drag.Effect)
        Assert.Equal("2  Record(s)", Part(pb, "LabelCountRecords").Text)
        ' Two groups: the contacts they share, one row each.
        Assert.Equal({"Friends", "Work"}, Column(Display(pb, False, "Friends", "Work"), 13))
        ' Picking a subgroup copies its contacts into CommonInGroups.xml; Exit deletes it.
        Assert.Equal({"Ann", "Ben"}, XDocument.Load(Path.Combine(Files, "CommonInGroups.xml")).Root.Element("Group1").Element("Friends").Elements("Contact").Select(Function(c) c.@FN))
        Assert.Equal(7, Display(pb, True).Rows.Count)
        Ui(Sub() Part(pb, "ToolStripButtonExit").PerformClick())
        Assert.True(pb.IsDisposed)
        Assert.False(File.Exists(Path.Combine(Files, "CommonInGroups.xml")))
    End Sub

    <Fact>
    Public Sub SearchAndRangeSelect_FilterAndSelectRows()
        Dim pb As Form = OpenPhonebook()
        Dim grid As UltraGrid = Display(pb, True)
        Ui(Sub()
               Part(pb, "TextBox1").Text = "ann"
               Raise(Part(pb, "TextBox1"), "OnKeyPress", Enter())
           End Sub)
        Assert.Equal({"Ann", "Ann"}, Column(grid, 0))
        Ui(Sub()
               Part(pb, "chkCaseSensitive").Checked = True
               Raise(Part(pb, "TextBox1"), "OnKeyPress", Enter())
           End Sub)
        Assert.Equal(0, grid.Rows.Count)

        grid = Display(pb, True)
        Ui(Sub()
               Part(pb, "TextBoxSelectFrom").Text = "2"
               Part(pb, "TextBoxTo").Text = "4"
               Raise(Part(pb, "TextBoxTo"), "OnKeyPress", Enter())
           End Sub)
        Assert.Equal({"Gus", "Ann", "Ben"}, grid.Selected.Rows.Select(Function(r) r.Cells(0).Text))
        Assert.Equal("7  Record(s), 3 Selected.", Part(pb, "LabelCountRecords").Text)
    End Sub

    <Fact>
    Public Sub NewAndEditContact_SavedInTheirSubgroupAfterTheMobileRules()
        Dim pb As Form = OpenPhonebook()
        Ui(Sub() Part(pb, "ToolStripButtonNewContact").PerformClick())
        Dim cc As Form = DefaultForm("FrmCreateContact")
        Ui(Sub()
               Part(cc, "TextBoxFN").Text = "Zed"
               Part(cc, "TextBoxMobile").Text = "7012345"
               Part(cc, "ButtonSave").PerformClick()
           End Sub)
        Assert.Equal("The mobile number did not match your criteria Rules", Boxes.Last())
        Ui(Sub()
               Part(cc, "TextBoxMobile").Text = "70-123 456"
               Part(cc, "ComboBox2").Text = "Work"
               Part(cc, "ButtonSave").PerformClick()
           End Sub)
        Assert.Equal("96170123456", Phonebook().Descendants("Contact").Single(Function(c) c.@FN = "Zed").@Mobile)
        Assert.Equal({"Ann", "Eve", "Zed"}, Where("Group2", "Work"))

        Dim grid As UltraGrid = Display(pb, False, Nothing, "Work")
        Ui(Sub()
               grid.Rows(2).Selected = True
               Part(pb, "ToolStripButtonEdit").PerformClick()
           End Sub)
        cc = DefaultForm("FrmCreateContact")
        Ui(Sub()
               Assert.Equal("96170123456", Part(cc, "TextBoxMobile").Text)
               Part(cc, "TextBoxLN").Text = "Zee"
               Part(cc, "ComboBox2").Text = "None"
               Part(cc, "ButtonSave").PerformClick()
           End Sub)
        Assert.Equal({"Ann", "Eve"}, Where("Group2", "Work"))
        Assert.Equal("Zee", Phonebook().Descendants("Contact").Single(Function(c) c.@FN = "Zed" And c.@InGroup = "NO").@LN)
    End Sub

    <Fact>
    Public Sub NewContact_ListsTheRulesEachTimeItOpens()
        Dim pb As Form = OpenPhonebook()
        For Each time As Integer In {1, 2}
            Ui(Sub() Part(pb, "ToolStripButtonNewContact").PerformClick())
            Dim cc As Form = DefaultForm("FrmCreateContact")
            Assert.Equal({"70"}, Ui(Function() CType(Part(cc, "ListViewRules3"), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()))
            Ui(Sub() Part(cc, "ButtonCancel").PerformClick())
        Next
    End Sub

    <Fact>
    Public Sub Delete_ByButtonAndDelKey_AfterConfirming()
        Dim pb As Form = OpenPhonebook()
        Dim grid As UltraGrid = Display(pb, False, "Friends")
        Ui(Sub()
               grid.Rows(1).Selected = True
               Part(pb, "ToolStripButtonDelete").PerformClick()
           End Sub, Function(text) If(text.StartsWith("Are you sure"), "Yes", Nothing))
        Assert.Equal("Are you sure you want to delete these 1 selected record(s) from the list?", Boxes.Single())
        Assert.Equal({"Ann"}, Where("Group1", "Friends"))
        Assert.Equal({"Ann"}, Column(grid, 0))

        grid = Display(pb, False)
        Ui(Sub()
               grid.Rows(0).Selected = True
               Raise(grid, "OnKeyDown", New KeyEventArgs(Keys.Delete))
           End Sub, Function(text) "Yes")
        Assert.Equal({"Gus"}, Where("NO", "NO"))
    End Sub

    <Fact>
    Public Sub DeletePast400Rows_RebuildsThePhonebookFromTheRowsLeft()
        WriteFiles(Enumerable.Range(0, 450).Select(Function(i) Contact("F" & i, (96171000000L + i).ToString())).ToArray())
        Dim pb As Form = OpenPhonebook()
        Dim grid As UltraGrid = Display(pb, True)
        DeleteRange(pb, "3", "450", Function(text) "Yes")
        Assert.Equal("Are you sure you want to delete these 448 selected record(s) from the list?", Boxes.Single())
        ' Fay and Gus, the last two free rows and every group contact are written back in their places.
        Assert.Equal({"F449", "F448", "Gus", "Fay"}, Where("NO", "NO"))
        Assert.Equal({"Ben", "Ann"}, Where("Group1", "Friends"))
        Assert.Equal({"Eve", "Ann"}, Where("Group2", "Work"))
        Assert.Equal(9, grid.Rows.Count)

        ' A search lists only the rows holding its text: the contacts it leaves out (Gus, Work's Ann
        ' and Eve) stay in the phonebook.
        WriteFiles(Enumerable.Range(0, 450).Select(Function(i) Contact("F" & i, (96171000000L + i).ToString())).ToArray())
        grid = Display(pb, True)
        Ui(Sub()
               Part(pb, "chkCaseSensitive").Checked = True
               Part(pb, "TextBox1").Text = "F"
               Raise(Part(pb, "TextBox1"), "OnKeyPress", Enter())
           End Sub)
        DeleteRange(pb, "1", "450", Function(text) "Yes")
        Assert.Equal({"Gus", "F449"}, Where("NO", "NO"))
        Assert.Equal({"Ann", "Ben"}, Where("Group1", "Friends"))
        Assert.Equal({"Ann", "Eve"}, Where("Group2", "Work"))

        ' A kept contact with a comma in its address is written back whole.
        Dim hal As XElement = Contact("Hal", "96170000051")
        hal.@Address = "1, Main Street"
        WriteFiles(Enumerable.Range(0, 450).Select(Function(i) Contact("F" & i, (96171000000L + i).ToString())).Concat({hal}).ToArray())
        Ui(Sub() Part(pb, "TextBox1").Text = "")
        grid = Display(pb, True)
        Boxes.Clear()
        DeleteRange(pb, "3", "450", Function(text) If(text.StartsWith("Are you sure"), "Yes", Nothing))
        Assert.Equal(1, Boxes.Count)
        Assert.Equal({"Hal", "F449", "F448", "Gus", "Fay"}, Where("NO", "NO"))
        Assert.Equal("1, Main Street", Phonebook().Descendants("Contact").Single(Function(c) c.@FN = "Hal").@Address)
        Assert.Equal({"Ben", "Ann"}, Where("Group1", "Friends"))
        Assert.Equal({"Eve", "Ann"}, Where("Group2", "Work"))
    End Sub

    <Fact>
    Public Sub DeletePast400RowsOfASubgroup_KeepsTheSubgroupWhenTheRebuildFails()
        Dim book As XDocument = Phonebook()
        Dim work As XElement = book.Root.Element("Groups").Element("Group2").Element("Work")
        work.Add(Enumerable.Range(0, 450).Select(Function(i) Contact("W" & i, (96172000000L + i).ToString(), "Group2", "Work")))
        Dim hal As XElement = Contact("Hal", "96170000051", "Group2", "Work")
        hal.@Address = "1, Main Street"
        work.Add(hal)
        book.Save(Path.Combine(Files, "PhoneBook.xml"))
        Dim pb As Form = OpenPhonebook()
        Display(pb, False, Nothing, "Work")
        ' The rebuild's scratch file can't be written: the subgroup keeps every contact.
        Dim scratch As String = Path.Combine(Application.StartupPath, "Text.txt")
        File.Delete(scratch)
        Directory.CreateDirectory(scratch)
        Try
            DeleteRange(pb, "3", "450", Function(text) If(text.StartsWith("Are you sure"), "Yes", Nothing))
        Finally
            Directory.Delete(scratch)
        End Try
        Assert.Equal("Are you sure you want to delete these 448 selected record(s) from the list?", Boxes.First())
        Assert.Equal(2, Boxes.Count)
        Assert.Equal(453, Where("Group2", "Work").Length)
        ' Once it can, the kept rows come back, Hal with the comma in his address.
        Display(pb, False, Nothing, "Work")
        Boxes.Clear()
        DeleteRange(pb, "3", "450", Function(text) If(text.StartsWith("Are you sure"), "Yes", Nothing))
        Assert.Equal(1, Boxes.Count)
        Assert.Equal(5, Where("Group2", "Work").Length)
        Assert.Equal("1, Main Street", Phonebook().Descendants("Contact").Single(Function(c) c.@FN = "Hal").@Address)
    End Sub

    <Fact>
    Public Sub ListsAndSend_QuickExcludeSmsListThenFrmSendWithoutExcludedNumbers()
        Dim gateway As Process = StartGateway()
        Try
            SetGlobal("strUname", "test")
            SetGlobal("strPassW", "test123")
            Dim pb As Form = OpenPhonebook()
            Dim grid As UltraGrid = Display(pb, False)
            Ui(Sub()
                   grid.Rows(0).Selected = True
                   Part(pb, "QuickListToolStripMenuItem").PerformClick()
                   grid.ClearSelection()
                   grid.Rows(1).Selected = True
                   Part(pb, "ExcludeListToolStripMenuItem").PerformClick()
                   grid.Rows(0).Selected = True
                   Part(pb, "ToolStripButtonaddtosms").PerformClick()
               End Sub)
            Dim lists As XElement = XDocument.Load(Path.Combine(Files, "QuickExclude.xml")).Root
            Assert.Equal("Fay", lists.Element("QuickList").Element("Contact").@FN)
            Assert.Equal("96170000042", lists.Element("ExcludeList").Element("Contact").@Mobile)
            Assert.Equal({"96170000042", "96170000041"}, CType(Part(pb, "ListViewSMSList"), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))

            Dim sendTo As String() = Nothing, excluded As String() = Nothing
            Ui(Sub() Part(pb, "ToolStripButtonSend").PerformClick(),
               Function(text)
                   If text.EndsWith("excluded mobile number(s)") Then
                       excluded = XDocument.Load(Path.Combine(Files, "QuickExclude.xml")).Root.Element("ExcludeList").Elements("Contact").Select(Function(c) c.@Mobile & "|" & c.@SenderID).ToArray()
                   ElseIf text.StartsWith("Put your") Then
                       ' FrmSend closes itself after this notice when no sender ID is set up.
                       Dim send As Form = Application.OpenForms.Cast(Of Form)().First(Function(f) f.GetType().Name = "FrmSend")
                       sendTo = CType(Part(send, "ListViewSendToMobiles"), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
                   End If
                   Return Nothing
               End Function)
            ' The gateway's opt-outs for TESTSENDER joined the number excluded by hand.
            Assert.Equal({"96170000042|All", "96170000001|TESTSENDER", "96170000002|TESTSENDER"}, excluded)
            Assert.Equal({"96170000041"}, sendTo)
            Assert.True(pb.IsDisposed)
        Finally
            gateway.Kill()
        End Try
    End Sub

    ''' <summary>The gateway stand-in on a free port, set as the service address of the program's settings.</summary>
    Private Shared Function StartGateway() As Process
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(root, "stubs"))
            root = Path.GetDirectoryName(root)
        Loop
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Dim gateway As Process = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}""",
            Path.Combine(root, "stubs/SmsGateway/bin/Debug/net48/SmsGateway.exe"), port, Path.Combine(root, "stubs/SmsGateway/accounts.txt"))) With {.UseShellExecute = False})
        Dim settings As Object = Program.GetType("TELLERA.NET.My.MySettings").GetProperty("Default", BindingFlags.Public Or BindingFlags.Static).GetValue(Nothing)
        settings.Item("TELLERA_NET_ValsanorefUpdate_ValsanoService") = "http://127.0.0.1:" & port & "/Soap/service/gateway"
        For tries As Integer = 1 To 100
            Try
                Using probe As New TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As SocketException
                Thread.Sleep(100)
            End Try
        Next
        Return gateway
    End Function

    <Fact>
    Public Sub SendFromGroups_TakesTheNumbersTheChosenGroupsShare()
        Dim gateway As Process = StartGateway()
        Try
            Dim pb As Form = OpenPhonebook()
            Dim sendTo As String() = Nothing
            Ui(Sub()
                   Part(pb, "ComboBox1").Text = "Friends"
                   Part(pb, "ComboBox2").Text = "Work"
                   Part(pb, "ToolStripButtonSend").PerformClick()
               End Sub,
               Function(text)
                   If text.StartsWith("Put your") Then sendTo = CType(Part(Application.OpenForms.Cast(Of Form)().First(Function(f) f.GetType().Name = "FrmSend"), "ListViewSendToMobiles"), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
                   Return Nothing
               End Function)
            Assert.Equal({"96170000011"}, sendTo)
        Finally
            gateway.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub ChangeGroup_RangeSelectAndDragBetweenGrids_SavesTheMove()
        Dim pb As Form = OpenPhonebook()
        Ui(Sub() Part(pb, "ToolStripButtonChangeGroup").PerformClick())
        Dim cg As Form = DefaultForm("FrmChangeGroup")
        Dim top As UltraGrid = CType(Part(cg, "UltraGrid1"), UltraGrid)
        Dim bottom As UltraGrid = CType(Part(cg, "UltraGrid2"), UltraGrid)
        ' Group1 > Friends in the top grid, Group2 > Work in the bottom one, as the menus pick them.
        Ui(Sub()
               For Each pick In {Tuple.Create("Group1ToolStripMenuItemTop", 0), Tuple.Create("Group2ToolStripMenuItemBottom", 0)}
                   Dim menu As ToolStripMenuItem = CType(Part(cg, pick.Item1), ToolStripMenuItem)
                   menu.DropDownItems(pick.Item2).Select()
                   menu.DropDownItems(pick.Item2).PerformClick()
               Next
           End Sub)
        Assert.Equal({"Ann", "Ben"}, Column(top, 0))
        Assert.Equal({"Ann", "Eve"}, Column(bottom, 0))

        ' Ben and Ann from the top grid dropped on the bottom one: saved under Group2 > Work.
        Ui(Sub()
               Part(cg, "TextBoxSelectFromUltra1").Text = "1"
               Part(cg, "TextBoxToUltra1").Text = "2"
               Raise(Part(cg, "TextBoxToUltra1"), "OnKeyPress", Enter())
               Dim data As Object = cg.GetType().GetMethod("GetSelectedData", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(cg, New Object() {top})
               Raise(bottom, "OnDragDrop", New DragEventArgs(CType(data, IDataObject), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
           End Sub)
        Assert.Equal({"Ann", "Eve", "Ann", "Ben"}, Where("Group2", "Work"))
        Assert.Empty(Where("Group1", "Friends"))
        Assert.Empty(Column(top, 0))
        Assert.Equal(4, bottom.Rows.Count)

        ' Eve, selected with Ctrl+A in the bottom grid with the others, dragged back up.
        Ui(Sub()
               Raise(bottom, "OnKeyPress", New KeyPressEventArgs(Convert.ToChar(1)))
               Dim data As Object = cg.GetType().GetMethod("GetSelectedData", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(cg, New Object() {bottom})
               Raise(top, "OnDragDrop", New DragEventArgs(CType(data, IDataObject), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
           End Sub)
        Assert.Equal({"Ann", "Eve", "Ann", "Ben"}, Where("Group1", "Friends"))
        Assert.Empty(bottom.Rows)
    End Sub

    <Fact>
    Public Sub ExcludeList_StoresTheNumberAfterTheRulesOnce()
        WriteFiles(Contact("Hal", "070123456"))
        Dim pb As Form = OpenPhonebook()
        Dim grid As UltraGrid = Display(pb, False)
        For Each time As Integer In {1, 2}
            Ui(Sub()
                   grid.Rows(2).Selected = True
                   Part(pb, "ExcludeListToolStripMenuItem").PerformClick()
               End Sub)
        Next
        Assert.Equal("This number is duplicated", Boxes.Last())
        Assert.Equal({"96170123456"}, XDocument.Load(Path.Combine(Files, "QuickExclude.xml")).Root.Element("ExcludeList").Elements("Contact").Select(Function(c) c.@Mobile))
    End Sub
End Class
