Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports TELLERA.NET
Imports Xunit

' Settings and templates: each job run in TELLERA.NET started as it starts itself, through its menus
' and buttons, against the gateway stand-in (stubs/SmsGateway, built; account test/test123 with
' sender ids TESTSENDER and INFO and two opt-out numbers).
<Collection("TELLERA.NET program")>
Public Class SettingsTests
    Private Shared ReadOnly Files As String = Path.Combine(Application.StartupPath, "Files")
    Private Shared ReadOnly Program As New Lazy(Of FrmMain)(AddressOf StartProgram)

    Private Shared Function StartProgram() As FrmMain
        If Directory.Exists(Files) Then Directory.Delete(Files, True)
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(root, "stubs", "SmsGateway"))
            root = Path.GetDirectoryName(root.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Dim gw As String = Path.Combine(root, "stubs", "SmsGateway")
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim gateway As Process = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}""", Path.Combine(gw, "bin", "Debug", "net48", "SmsGateway.exe"), port, Path.Combine(gw, "accounts.txt"))) With {.UseShellExecute = False})
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() gateway.Kill()
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() gateway.Kill()

        Dim ui As New Thread(Sub() GetType(FrmMain).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}}))
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Dim main As FrmMain = Nothing
        Dim deadline As Date = Date.Now.AddSeconds(60)
        Do Until main IsNot Nothing AndAlso File.Exists(Path.Combine(Files, "SystemIPsProtocol.xml"))
            If Date.Now > deadline Then Throw New TimeoutException("FrmMain did not start")
            Answer("OK")
            main = Application.OpenForms.OfType(Of FrmMain)().FirstOrDefault()
            Thread.Sleep(200)
        Loop
        Thread.Sleep(1000)
        Answer("OK")
        ' Both servers at the stand-in, as SystemIPsProtocol.xml would name them.
        Dim url As String = "http://127.0.0.1:" & port & "/Soap/service/gateway"
        main.Invoke(New MethodInvoker(Sub()
                                          ' No colour theme: it builds every form, and under Mono FrmAccess's OleDb
                                          ' message box then disables FrmSettings, whose hidden WebBrowser throws.
                                          SetGlobal("boolOriginalDesign", False)
                                          SetGlobal("boolGreyDesign", False)
                                          SetGlobal("StrServerReference", url)
                                          SetGlobal("StrServerProduction", url)
                                          ' The service's own default address (Save and Exit's opt-out call).
                                          Dim settings As Type = GetType(FrmMain).Assembly.GetType("TELLERA.NET.My.MySettings")
                                          settings.GetProperty("Item", {GetType(String)}).SetValue(settings.GetProperty("Default").GetValue(Nothing), url, {"TELLERA_NET_ValsanorefUpdate_ValsanoService"})
                                      End Sub))
        Return main
    End Function

    ''' <summary>Presses the button named reply on each open message box; returns their texts.</summary>
    Private Shared Function Answer(ByVal reply As String) As List(Of String)
        Dim texts As New List(Of String)
        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
            If box.Tag IsNot Nothing Then Continue For
            box.Tag = "answered"
            Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            texts.Add(If(text Is Nothing, box.Text, CStr(text.GetValue(box))))
            Dim button As Button = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = reply)
            box.BeginInvoke(New MethodInvoker(Sub() If button IsNot Nothing Then button.PerformClick() Else box.Close()))
        Next
        Return texts
    End Function

    ''' <summary>Runs a user's action on the program's thread, answering its message boxes.</summary>
    Private Shared Function Run(ByVal action As Action, Optional ByVal reply As String = "OK") As List(Of String)
        Dim done As New ManualResetEventSlim()
        Dim failure As Exception = Nothing
        Program.Value.BeginInvoke(New MethodInvoker(Sub()
                                                        Try
                                                            action()
                                                        Catch ex As Exception
                                                            failure = ex
                                                        End Try
                                                        done.Set()
                                                    End Sub))
        Dim texts As New List(Of String)
        Dim deadline As Date = Date.Now.AddSeconds(60)
        Do Until done.Wait(100)
            texts.AddRange(Answer(reply))
            If Date.Now > deadline Then Throw New TimeoutException(String.Join(" | ", texts) & " / open: " & String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(Function(f) f.GetType().Name & "=" & f.Text & "/" & CStr(f.Tag))))
        Loop
        Thread.Sleep(300)
        texts.AddRange(Answer(reply))
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
        Return texts
    End Function

    ''' <summary>A Friend member (control, menu item) of a form, as its own code reads it.</summary>
    Private Shared Function M(Of T)(ByVal owner As Object, ByVal name As String) As T
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim p As PropertyInfo = owner.GetType().GetProperty(name, flags)
        Return CType(If(p IsNot Nothing, p.GetValue(owner), owner.GetType().GetField(name, flags).GetValue(owner)), T)
    End Function

    Private Shared Function ModuleField(ByVal name As String) As FieldInfo
        Return GetType(FrmMain).Assembly.GetType("TELLERA.NET.Module1").GetField(name, BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)
    End Function

    Private Shared Function GetGlobal(ByVal name As String) As Object
        Return ModuleField(name).GetValue(Nothing)
    End Function

    Private Shared Sub SetGlobal(ByVal name As String, ByVal value As Object)
        ModuleField(name).SetValue(Nothing, value)
    End Sub

    Private Shared Function Ui(Of T)(ByVal read As Func(Of T)) As T
        Return CType(Program.Value.Invoke(read), T)
    End Function

    Private Shared Function Open(Of T As Form)(ByVal menu As Func(Of FrmMain, ToolStripItem)) As T
        Run(Sub()
                Program.Value.Activate()
                menu(Program.Value).PerformClick()
            End Sub)
        Dim form As T = Ui(Function() Application.OpenForms.OfType(Of T)().Last())
        ' As a user's first click there makes it the active window.
        Run(AddressOf form.Activate)
        Return form
    End Function

    ''' <summary>Brings a settings tab to the front, as a click on its header does.</summary>
    Private Shared Sub ShowTab(ByVal s As FrmSettings, ByVal name As String)
        Run(Sub() M(Of TabControl)(s, "TabControl1").SelectedTab = M(Of TabPage)(s, name))
    End Sub

    ''' <summary>A click on a button: its Click event, whichever tab the button is on.</summary>
    Private Shared Sub Click(ByVal button As Button)
        button.Focus()
        Raise(button, "OnClick")()
    End Sub

    Private Shared Function Raise(ByVal control As Control, ByVal name As String) As Action
        Return Sub() GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, New Object() {EventArgs.Empty})
    End Function

    Private Shared Function Doc(ByVal name As String) As XElement
        Return XDocument.Load(Path.Combine(Files, name)).Root
    End Function

    ''' <summary>Signs in as a user does: user name and password, the sender-ID box, Save and Exit.</summary>
    Private Shared Function SignIn(ByVal password As String) As List(Of String)
        Dim s As FrmSettings = Open(Of FrmSettings)(Function(f) M(Of ToolStripItem)(f, "SettingsToolStripMenuItem"))
        Dim boxes As List(Of String) = Run(Sub()
                                               M(Of TextBox)(s, "TextUserName").Text = "test"
                                               M(Of TextBox)(s, "TextPassword").Text = password
                                               s.ComboBoxDefaultSenderID_Click(M(Of ComboBox)(s, "ComboBoxDefaultSenderID"), EventArgs.Empty)
                                           End Sub)
        If Not Ui(Function() M(Of Button)(s, "ButtonSaveandExit").Enabled) Then
            Run(AddressOf s.CancelExit)
            Return boxes
        End If
        boxes.AddRange(Run(Sub()
                               M(Of ComboBox)(s, "ComboBoxDefaultSenderID").Text = "TESTSENDER"
                               M(Of ComboBox)(s, "ComboBoxCountry").Text = "United Kingdom 44"
                               M(Of CheckBox)(s, "CheckSave").Checked = True
                               Click(M(Of Button)(s, "ButtonSaveandExit"))
                           End Sub))
        Return boxes
    End Function

    Private Shared Sub EnsureSignedIn()
        If Program.Value IsNot Nothing AndAlso Doc("Account.xml").Element("UserName").Value = "" Then SignIn("test123")
    End Sub

    <Fact>
    Public Sub Account_SignInPicksSenderAndCountry_SaveAndExitWritesAccountXml()
        Program.Value.ToString()
        ' A wrong password is refused and Save and Exit stays off.
        Dim boxes As List(Of String) = SignIn("wrong")
        Assert.Contains("Wrong Password", boxes)
        Assert.Empty(Application.OpenForms.OfType(Of FrmSettings)())

        boxes = SignIn("test123")
        Assert.Contains("Your Default SenderID is: TESTSENDER.", boxes)
        Dim account As XElement = Doc("Account.xml")
        ' Both sender IDs in one field; the fields after it keep their places.
        Assert.Equal("INFO!|!TESTSENDER", account.Element("SenderIDs").Value)
        Assert.Equal("TESTSENDER", account.Element("DefaultsenderID").Value)
        Assert.Equal("United Kingdom 44", account.Element("DefaultCountry").Value)
        Assert.NotEqual("test123", account.Element("Password").Value)
        Assert.Equal("test123", New ClassEncryption(1290700).DecryptData(account.Element("Password").Value))
        ' The gateway's opt-out numbers are in the exclude list, and the program uses the new values.
        Assert.Contains(Doc("QuickExclude.xml").Element("ExcludeList").Elements("Contact"), Function(c) c.@Mobile = "96170000001" AndAlso c.@SenderID = "TESTSENDER")
        Assert.Equal("TESTSENDER", Ui(Function() GetGlobal("strDsenderID")))
    End Sub

    <Fact>
    Public Sub Account_SaveWritesTheBackupSenderIDsFromTheirOwnField()
        ' The account record's 20 fields, the backup sender IDs (field 6) other than the list (field 4).
        Dim f As String() = {"test", "", "TESTSENDER", "1", "INFO!|!TESTSENDER", "", "TESTSENDER", "Numbers", "False", "", "", "0", "", "", "0", "", "", "Qwerty", "10", "500"}
        Dim saved As String = Path.GetTempFileName()
        Try
            Call New ClassEvents().SaveXMLAccount(String.Join("#?#", f), saved)
            Dim account As XElement = XDocument.Load(saved).Root
            Assert.Equal("INFO!|!TESTSENDER", account.Element("SenderIDs").Value)
            Assert.Equal("TESTSENDER", account.Element("SenderIDsBackup").Value)
            Assert.Equal("Numbers", account.Element("DisplayBy").Value)
        Finally
            File.Delete(saved)
        End Try
    End Sub

    <Fact>
    Public Sub Account_StoredDomainListSwitchesTheDomainBothWays()
        Program.Value.ToString()
        ' The account's domain list (its strDomain element), encrypted as the account file keeps it.
        Dim stored As Object = GetGlobal("strDomainParameter")
        Try
            SetGlobal("strDomainParameter", New ClassEncryption(1290700).EncryptData("first.example|second.example"))
            SetGlobal("strDomain", "first.example")
            Run(AddressOf SwitchDomain)
            Assert.Equal("second.example", GetGlobal("strDomain"))
            Run(AddressOf SwitchDomain)
            Assert.Equal("first.example", GetGlobal("strDomain"))
        Finally
            SetGlobal("strDomainParameter", stored)
            SetGlobal("strDomain", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub MobileRules_AddRuleOpensRules_DeleteRule()
        Program.Value.ToString()
        Dim s As FrmSettings = Open(Of FrmSettings)(Function(f) M(Of ToolStripItem)(f, "SettingsToolStripMenuItem"))
        ShowTab(s, "TabAppSettings")
        Run(Sub() Click(M(Of Button)(s, "ButtonAddRule")))
        Dim r As Rules = Ui(Function() Application.OpenForms.OfType(Of Rules)().Single())
        Run(Sub()
                M(Of TextBox)(r, "TextBoxstarting1").Text = "07"
                M(Of TextBox)(r, "TextBoxLength1").Text = "9"
                M(Of TextBox)(r, "TextBoxInter1").Text = "+44"
                Click(M(Of Button)(r, "ButtonAdd"))
            End Sub)
        Dim rule As Predicate(Of XElement) = Function(x) x.@AreaCode = "7" AndAlso x.@Length = "9" AndAlso x.@InternationalCode = "44"
        Assert.Contains(Doc("Rules.xml").Elements("Rule"), rule)
        Run(Sub()
                M(Of ListView)(s, "ListViewRules").Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "7").Selected = True
                Click(M(Of Button)(s, "ButtonDeleteRule"))
            End Sub)
        Assert.DoesNotContain(Doc("Rules.xml").Elements("Rule"), rule)
        Assert.Equal(Doc("Rules.xml").Elements("Rule").Count(), Ui(Function() M(Of ListView)(s, "ListViewRules").Items.Count))
        Run(AddressOf s.CancelExit)
    End Sub

    <Fact>
    Public Sub Groups_RenameAddDeleteThenCancelRestoresBothFiles()
        Program.Value.ToString()
        Dim before As String() = {File.ReadAllText(Path.Combine(Files, "groups.xml")), File.ReadAllText(Path.Combine(Files, "PhoneBook.xml"))}
        Dim s As FrmSettings = Open(Of FrmSettings)(Function(f) M(Of ToolStripItem)(f, "SettingsToolStripMenuItem"))
        ShowTab(s, "TabGroups")
        ' As a user's mouse does, each pick and click moves the focus within the tab.
        Dim pick As Action(Of ListView, String) = Sub(list, name)
                                                      list.Focus()
                                                      list.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = name).Selected = True
                                                  End Sub
        Dim inBoth As Func(Of String, Boolean) = Function(xpath) {"groups.xml", "PhoneBook.xml"}.All(Function(f) Doc(f).Element("Groups").Elements().Any(Function(g) xpath = g.Name.LocalName OrElse g.Elements().Any(Function(x) xpath = g.Name.LocalName & "/" & x.Name.LocalName)))

        Run(Sub()
                pick(M(Of ListView)(s, "ListViewGroups"), "Group1")
                Click(M(Of Button)(s, "ButtonRenameGroup"))
                M(Of TextBox)(s, "TextBoxNewName").Text = "Friends"
                Click(M(Of Button)(s, "ButtonOk"))
            End Sub)
        Assert.True(inBoth("Friends"))
        Assert.False(inBoth("Group1"))

        Run(Sub()
                pick(M(Of ListView)(s, "ListViewGroups"), "Friends")
                For Each name As String In {"Family", "Kids"}
                    M(Of TextBox)(s, "TextBoxNewSub").Text = name
                    Click(M(Of Button)(s, "ButtonAddSub"))
                Next
            End Sub)
        Assert.True(inBoth("Friends/Family"))
        Assert.True(inBoth("Friends/Kids"))

        ' Two subgroups deleted one after the other, the group picked once.
        Run(Sub()
                M(Of ListView)(s, "ListViewGroups").SelectedItems.Clear()
                pick(M(Of ListView)(s, "ListViewGroups"), "Friends")
                pick(M(Of ListView)(s, "ListViewSubgroups"), "Family")
                Click(M(Of Button)(s, "ButtonDeleteSub"))
                pick(M(Of ListView)(s, "ListViewSubgroups"), "Kids")
                Click(M(Of Button)(s, "ButtonDeleteSub"))
            End Sub)
        Assert.False(inBoth("Friends/Family"))
        Assert.False(inBoth("Friends/Kids"))

        ' A deleted group gives its place back to a GroupN placeholder.
        Run(Sub()
                pick(M(Of ListView)(s, "ListViewGroups"), "Friends")
                Click(M(Of Button)(s, "ButtonDeleteGroup"))
            End Sub)
        Assert.False(inBoth("Friends"))
        Assert.True(inBoth("Group1"))

        ' Group3 is renamed while Group2, above it, still has its placeholder name.
        Run(Sub()
                M(Of ListView)(s, "ListViewGroups").SelectedItems.Clear()
                pick(M(Of ListView)(s, "ListViewGroups"), "Group3")
                Click(M(Of Button)(s, "ButtonRenameGroup"))
                M(Of TextBox)(s, "TextBoxNewName").Text = "Work"
                Click(M(Of Button)(s, "ButtonOk"))
            End Sub)
        Assert.True(inBoth("Work"))
        Assert.True(inBoth("Group2"))
        Assert.False(inBoth("Group3"))

        ' A name another group has is refused, and the group keeps its own.
        Assert.Contains("This Group already exists, choose a different one!", Run(Sub()
                                                                                       pick(M(Of ListView)(s, "ListViewGroups"), "Group2")
                                                                                       Click(M(Of Button)(s, "ButtonRenameGroup"))
                                                                                       M(Of TextBox)(s, "TextBoxNewName").Text = "Work"
                                                                                       Click(M(Of Button)(s, "ButtonOk"))
                                                                                   End Sub))
        Assert.True(inBoth("Group2"))
        Assert.Equal(1, Doc("groups.xml").Element("Groups").Elements("Work").Count())
        Run(Sub() Click(M(Of Button)(s, "ButtonCancel2")))
        Assert.Equal(before, {File.ReadAllText(Path.Combine(Files, "groups.xml")), File.ReadAllText(Path.Combine(Files, "PhoneBook.xml"))})
    End Sub

    <Fact>
    Public Sub Groups_RenameANewSubgroupOfAGroupWithoutSubgroups()
        Program.Value.ToString()
        Dim s As FrmSettings = Open(Of FrmSettings)(Function(f) M(Of ToolStripItem)(f, "SettingsToolStripMenuItem"))
        ShowTab(s, "TabGroups")
        Dim pick As Action(Of String, String) = Sub(list, name)
                                                    M(Of ListView)(s, list).Focus()
                                                    M(Of ListView)(s, list).Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = name).Selected = True
                                                End Sub
        ' Adds subgroup Kids to Sports and renames it Teens.
        Dim addKidsAsTeens As Action = Sub()
                                           pick("ListViewGroups", "Sports")
                                           M(Of TextBox)(s, "TextBoxNewSub").Text = "Kids"
                                           Click(M(Of Button)(s, "ButtonAddSub"))
                                           pick("ListViewSubgroups", "Kids")
                                           Click(M(Of Button)(s, "ButtonRenameSub"))
                                           M(Of TextBox)(s, "TextBoxNewName").Text = "Teens"
                                           Click(M(Of Button)(s, "ButtonOk"))
                                       End Sub
        Dim onlyTeens As Action = Sub()
                                      For Each f As String In {"groups.xml", "PhoneBook.xml"}
                                          Assert.Equal({"Teens"}, Doc(f).Element("Groups").Element("Sports").Elements().Select(Function(x) x.Name.LocalName).Where(Function(n) Not n.Contains("Counter")))
                                      Next
                                  End Sub
        Run(Sub()
                pick("ListViewGroups", "Group1")
                Click(M(Of Button)(s, "ButtonRenameGroup"))
                M(Of TextBox)(s, "TextBoxNewName").Text = "Sports"
                Click(M(Of Button)(s, "ButtonOk"))
                addKidsAsTeens()
            End Sub)
        onlyTeens()

        ' A name another subgroup of the group has is refused, and the subgroup keeps its own.
        Assert.Contains("This SubGroup already exists, choose a different Name!", Run(Sub()
                                                                                          addKidsAsTeens()
                                                                                          pick("ListViewSubgroups", "Kids")
                                                                                          Click(M(Of Button)(s, "ButtonDeleteSub"))
                                                                                      End Sub))
        onlyTeens()

        ' The group renamed, the subgroup still listed is deleted from the group under its new name.
        Run(Sub()
                pick("ListViewGroups", "Sports")
                Click(M(Of Button)(s, "ButtonRenameGroup"))
                M(Of TextBox)(s, "TextBoxNewName").Text = "Games"
                Click(M(Of Button)(s, "ButtonOk"))
                pick("ListViewSubgroups", "Teens")
                Click(M(Of Button)(s, "ButtonDeleteSub"))
            End Sub)
        For Each f As String In {"groups.xml", "PhoneBook.xml"}
            Assert.Empty(Doc(f).Element("Groups").Element("Games").Elements().Select(Function(x) x.Name.LocalName).Where(Function(n) Not n.Contains("Counter")))
        Next
        Run(Sub() Click(M(Of Button)(s, "ButtonCancel2")))
    End Sub

    <Fact>
    Public Sub QuickAndExcludeLists_AddDelete()
        EnsureSignedIn()
        Dim s As FrmSettings = Open(Of FrmSettings)(Function(f) M(Of ToolStripItem)(f, "SettingsToolStripMenuItem"))
        Dim contact As Func(Of String, String, XElement) = Function(list, mobile) Doc("QuickExclude.xml").Element(list).Elements("Contact").SingleOrDefault(Function(c) c.@Mobile = mobile)

        ShowTab(s, "TabQuickList")
        Run(Sub() Click(M(Of Button)(s, "ButtonAddQuick")))
        Assert.Equal({"All", "INFO", "TESTSENDER"}, Ui(Function() M(Of ComboBox)(s, "CmbSenderID").Items.Cast(Of Object)().Select(Function(o) o.ToString()).OrderBy(Function(o) o).ToArray()))
        Assert.Contains("Contact has been added successfully to Quick List!", Run(Sub()
                                                                                      M(Of ComboBox)(s, "CmbSenderID").SelectedItem = "INFO"
                                                                                      M(Of TextBox)(s, "TextBoxQuickFN").Text = "Ann"
                                                                                      M(Of TextBox)(s, "TextBoxQuickMobile").Text = "96170111222"
                                                                                      Click(M(Of Button)(s, "ButtonPanelQuickOk"))
                                                                                  End Sub))
        Assert.Equal("INFO", contact("QuickList", "96170111222").@SenderID)

        ShowTab(s, "TabExcludeList")
        Run(Sub() Click(M(Of Button)(s, "ButtonAddExclude")))
        Assert.Contains("Contact has been added successfully to Exclude List!", Run(Sub()
                                                                                        M(Of ComboBox)(s, "CmbSendID").SelectedItem = "TESTSENDER"
                                                                                        M(Of TextBox)(s, "TextBoxExcludeMobile").Text = "96170333444"
                                                                                        Click(M(Of Button)(s, "ButtonPanelExcludeOk"))
                                                                                    End Sub))
        Assert.Equal("TESTSENDER", contact("ExcludeList", "96170333444").@SenderID)

        ' Delete: the contact's row selected in each grid, then the list's Delete, confirmed.
        For Each list As String() In {New String() {"QuickList", "96170111222", "Quick"}, New String() {"ExcludeList", "96170333444", "Exclude"}}
            ShowTab(s, "Tab" & list(0))
            Dim others As Integer = Doc("QuickExclude.xml").Element(list(0)).Elements("Contact").Count() - 1
            Run(Sub()
                    ' As a click on the row: the grid takes the focus, and the row becomes current and selected.
                    Dim grid As DataGridView = M(Of DataGridView)(s, "UltraGrid" & list(0))
                    grid.Focus()
                    grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(2).Value) = list(1)).Cells(0)
                    Click(M(Of Button)(s, "ButtonDelete" & list(2)))
                End Sub, "Yes")
            Assert.Null(contact(list(0), list(1)))
            Assert.Equal(others, Doc("QuickExclude.xml").Element(list(0)).Elements("Contact").Count())
        Next
        Run(AddressOf s.CancelExit)
    End Sub

    <Fact>
    Public Sub Template_WizardLinksToTextFile_FinishWritesRecord()
        EnsureSignedIn()
        Dim name As String = "Promo" & Date.Now.Ticks
        Dim data As String = Path.Combine(Path.GetTempPath(), "tellera-template-data.txt")
        File.WriteAllText(data, "Phone;Amount" & vbLf & "96170123456;25" & vbLf)
        Dim t As FrmTemplate = Open(Of FrmTemplate)(Function(f) M(Of ToolStripItem)(f, "CreateTemplateMessageToolStripMenuItem"))
        Assert.Equal({"INFO", "TESTSENDER"}, Ui(Function() M(Of ComboBox)(t, "ComboBoxSenderID").Items.Cast(Of Object)().Select(Function(o) o.ToString()).OrderBy(Function(o) o).ToArray()))

        Run(Sub()
                M(Of TextBox)(t, "TextBoxMessageName").Text = name
                M(Of ComboBox)(t, "ComboBoxSenderID").SelectedItem = "TESTSENDER"
                M(Of TextBox)(t, "TextBoxVarName").Text = "Amount"
                M(Of TextBox)(t, "TextBoxMaxLenght").Text = "10"
                Click(M(Of Button)(t, "ButtonAdd"))
                Click(M(Of Button)(t, "ButtonNext"))
                Click(M(Of Button)(t, "ButtonBack"))
            End Sub)
        Assert.True(Ui(Function() M(Of Infragistics.Win.UltraWinTabControl.UltraTabPageControl)(t, "page1").Tab.Visible))
        Run(Sub()
                Click(M(Of Button)(t, "ButtonNext"))
                M(Of TextBox)(t, "TextBoxMessage").Text = "You owe "
                M(Of ListView)(t, "ListViewChooseVar").Items(0).Selected = True
                Raise(M(Of ListView)(t, "ListViewChooseVar"), "OnClick")()
                ' As a user's click on Next takes the focus off the message box it is about to hide.
                M(Of Button)(t, "ButtonNext").Focus()
                Click(M(Of Button)(t, "ButtonNext"))
            End Sub)
        Assert.Equal("You owe [Amount]", Ui(Function() M(Of TextBox)(t, "TextBoxMessage").Text))
        Assert.Equal({"10;[Amount]", "Mobile"}, Ui(Function() M(Of ListView)(t, "ListViewLinkVar").Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()))

        ' Both variables linked to columns of a text file through FrmText's OK.
        Run(Sub()
                Raise(M(Of ListView)(t, "ListViewLinkVar"), "OnClick")()
                M(Of RadioButton)(t, "RadioButtonText").Checked = True
            End Sub)
        Dim ft As FrmText = Ui(Function() Application.OpenForms.OfType(Of FrmText)().Single())
        Run(Sub()
                M(Of TextBox)(ft, "TextBoxFullPath").Text = data
                M(Of TextBox)(ft, "TextBoxSeparator").Text = ";"
                Click(M(Of Button)(ft, "ButtonRefresh"))
                For Each pair As String() In {New String() {"10;[Amount]", "Amount"}, New String() {"Mobile", "Phone"}}
                    M(Of ListView)(ft, "ListViewVariables").Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = pair(0)).Checked = True
                    M(Of ListView)(ft, "ListViewColumns").Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = pair(1)).Checked = True
                    Click(M(Of Button)(ft, "ButtonForward"))
                Next
                Click(M(Of Button)(ft, "ButtonOK"))
            End Sub)
        Assert.True(Ui(Function() M(Of Button)(t, "ButtonFinish").Enabled))
        Assert.Contains("Your template message has been created successfully!", Run(Sub() Click(M(Of Button)(t, "ButtonFinish"))))

        Dim promo As XElement = Doc("TemplateMessage.xml").Element(name)
        Assert.Equal({"TESTSENDER", "Normal", "You owe [Amount]"}, {promo.@SenderID, promo.@SmsType, promo.@MessageText})
        Assert.Equal({"10", "Text", data, ";", "Amount"}, {"Length", "Source", "Connection", "Command", "LinkField"}.Select(Function(a) CStr(promo.Element("Amount").Attribute(a))))
        Assert.Equal("Phone", promo.Element("Mobile").@LinkField)
    End Sub

    <Fact>
    Public Sub Options_CommaInTemplatesPerBatch()
        Program.Value.ToString()
        Dim s As FrmSettings = Open(Of FrmSettings)(Function(f) M(Of ToolStripItem)(f, "SettingsToolStripMenuItem"))
        ' The key filter lets a comma through; alone it is no number and is let be.
        Run(Sub() M(Of TextBox)(s, "TxtNbOfTemplte").Text = ",")
        Assert.Contains("Kindly fill a number less or equal than 5000", Run(Sub() M(Of TextBox)(s, "TxtNbOfTemplte").Text = "6,000"))
        Run(AddressOf s.CancelExit)
    End Sub

    <Fact>
    Public Sub Proxy_CheckedWithoutPort_SaveAndExitAsksForThePort()
        EnsureSignedIn()
        Dim s As FrmSettings = Open(Of FrmSettings)(Function(f) M(Of ToolStripItem)(f, "SettingsToolStripMenuItem"))
        Run(Sub()
                M(Of TextBox)(s, "TextUserName").Text = "test"
                M(Of TextBox)(s, "TextPassword").Text = "test123"
                s.ComboBoxDefaultSenderID_Click(M(Of ComboBox)(s, "ComboBoxDefaultSenderID"), EventArgs.Empty)
            End Sub)
        Assert.Contains("Please Provide the PORT.", Run(Sub()
                                                           M(Of ComboBox)(s, "ComboBoxDefaultSenderID").Text = "TESTSENDER"
                                                           M(Of CheckBox)(s, "CheckSave").Checked = True
                                                           M(Of CheckBox)(s, "chkProxy").Checked = True
                                                           M(Of TextBox)(s, "txtproxyIP").Text = "127.0.0.1"
                                                           Click(M(Of Button)(s, "ButtonSaveandExit"))
                                                       End Sub))
        Run(AddressOf s.CancelExit)
    End Sub

    <Fact>
    Public Sub TemplateMessage_LatinOf307CharactersIsThreeUnits()
        EnsureSignedIn()
        Dim t As FrmTemplate = Open(Of FrmTemplate)(Function(f) M(Of ToolStripItem)(f, "CreateTemplateMessageToolStripMenuItem"))
        Run(Sub()
                SetGlobal("IntMaxNoOfSeq", 4)
                M(Of TextBox)(t, "TextBoxMessage").Text = New String("a"c, 307)
            End Sub)
        Assert.Equal("3 Units", Ui(Function() M(Of Label)(t, "LabelLong").Text))
        Run(AddressOf t.Close)
    End Sub

    <Fact>
    Public Sub TemplateMessage_BackspaceAfterABracketWithNoOpeningOne()
        EnsureSignedIn()
        Dim t As FrmTemplate = Open(Of FrmTemplate)(Function(f) M(Of ToolStripItem)(f, "CreateTemplateMessageToolStripMenuItem"))
        Run(Sub()
                M(Of TextBox)(t, "TextBoxVarName").Text = "Amount"
                M(Of TextBox)(t, "TextBoxMaxLenght").Text = "10"
                Click(M(Of Button)(t, "ButtonAdd"))
                Dim box As TextBox = M(Of TextBox)(t, "TextBoxMessage")
                box.Text = "Total]"
                box.SelectionStart = box.TextLength
                GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {New KeyPressEventArgs(ControlChars.Back)})
            End Sub)
        Assert.Equal("Total]", Ui(Function() M(Of TextBox)(t, "TextBoxMessage").Text))
        Run(AddressOf t.Close)
    End Sub

    <Fact>
    Public Sub TemplateSchedule_MinuteBeforeHour()
        EnsureSignedIn()
        Dim t As FrmTemplate = Open(Of FrmTemplate)(Function(f) M(Of ToolStripItem)(f, "CreateTemplateMessageToolStripMenuItem"))
        Run(Sub() M(Of ComboBox)(t, "ComboMin").SelectedIndex = 30)
        Assert.Equal("", Ui(Function() M(Of ComboBox)(t, "ComboHour").Text))
        Run(AddressOf t.Close)
    End Sub
End Class
