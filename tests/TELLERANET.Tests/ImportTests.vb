Imports System.Data.Odbc
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Xunit

' All TELLERA.NET tests share the program's Files folder beside the test assembly.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The contact imports, each opened as the program opens it (the File > Import Contacts item of a
' FrmMain) and driven through the import form's own controls, on a UI thread of the test's own.
' Message boxes are answered as a user would: Yes to "OverWrite the Default Rules?", else closed.
Public Class ImportTests

    Private Shared ReadOnly Files As String = Path.Combine(Application.StartupPath, "Files")
    Private Shared ReadOnly Temp As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private Shared ReadOnly Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>A control (or other Friend member) of a form.</summary>
    Private Shared Function Part(Of T)(owner As Object, name As String) As T
        Return CType(owner.GetType().GetProperty(name, Flags).GetValue(owner), T)
    End Function

    Private Shared Sub Click(owner As Object, name As String)
        Part(Of Button)(owner, name).PerformClick()
    End Sub

    ''' <summary>Ticks a variable and a column, then moves the pair with the forward button.</summary>
    Private Shared Sub Map(form As Form, variable As String, column As String, forward As String)
        Part(Of ListView)(form, "ListViewVariables").Items.Cast(Of ListViewItem)().First(Function(i) i.Text = variable).Checked = True
        Part(Of ListView)(form, "ListViewColumns").Items.Cast(Of ListViewItem)().First(Function(i) i.Text = column).Checked = True
        Click(form, forward)
    End Sub

    ''' <summary>Fills the rules panel with one rule and accepts it as the default rules.</summary>
    Private Shared Sub AddRule(form As Form, add As String, area As String, length As String, international As String)
        Click(form, "ButtonRules")
        Part(Of TextBox)(form, "TextBoxstarting1").Text = area
        Part(Of TextBox)(form, "TextBoxLength1").Text = length
        Part(Of TextBox)(form, "TextBoxInter1").Text = international
        Click(form, add)
        Click(form, "ButtonOkRules")
    End Sub

    ''' <summary>Opens the form of a FrmMain menu item and returns it.</summary>
    Private Shared Function Open(menuItem As String, formName As String) As Form
        Dim main As New TELLERA.NET.FrmMain()
        Part(Of ToolStripMenuItem)(main, menuItem).PerformClick()
        Return Application.OpenForms.Cast(Of Form)().Last(Function(f) f.GetType().Name = formName)
    End Function

    ''' <summary>Opens the text-file import on a comma-separated file and maps Name and Phone.</summary>
    Private Shared Function OpenTextFile(csv As String) As Form
        Dim form As Form = Open("TextToolStripMenuItem", "FrmText")
        Part(Of TextBox)(form, "TextBoxFullPath").Text = csv
        Part(Of TextBox)(form, "TextBoxSeparator").Text = ","
        Click(form, "ButtonRefresh")
        Map(form, "First Name", "Name", "ButtonForward")
        Map(form, "Mobile Number", "Phone", "ButtonForward")
        Return form
    End Function

    ''' <summary>Runs the OLD EMS import from an old installation's folder with these boxes ticked; returns the boxes shown.</summary>
    Private Shared Function ImportOld(folder As String, ParamArray ticked As String()) As List(Of String)
        Return RunUi(Sub(shown)
                         Dim form As Form = Open("OLDEMSToolStripMenuItem", "FrmOldTellera")
                         Part(Of TextBox)(form, "TextBoxFullPath").Text = folder
                         For Each box As String In ticked
                             Part(Of CheckBox)(form, box).Checked = True
                         Next
                         Click(form, "butImportOldData")
                     End Sub)
    End Function

    ''' <summary>Runs job on an STA thread of its own and returns the texts of the message boxes it showed.</summary>
    Private Shared Function RunUi(job As Action(Of List(Of String))) As List(Of String)
        Dim shown As New List(Of String)
        Dim failure As Exception = Nothing
        Dim ui As New Thread(Sub()
                                 Try
                                     job(shown)
                                 Catch ex As Exception
                                     failure = ex
                                 End Try
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(o) Not o.InvokeRequired).ToList()
                                     f.Dispose()
                                 Next
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Dim answered As New HashSet(Of Form)
        Do Until ui.Join(100)
            For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name.Contains("MessageBox") AndAlso Not answered.Contains(f)).ToList()
                answered.Add(box)
                Dim text As String = CStr(box.GetType().GetField("msgbox_text", Flags).GetValue(box))
                SyncLock shown
                    shown.Add(text)
                End SyncLock
                Dim yes As Button = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                If text.Contains("OverWrite") AndAlso yes IsNot Nothing Then
                    box.BeginInvoke(New MethodInvoker(AddressOf yes.PerformClick))
                Else
                    box.BeginInvoke(New MethodInvoker(AddressOf box.Close))
                End If
            Next
        Loop
        If failure IsNot Nothing Then Throw New Exception("UI thread failed; boxes: " & String.Join(" | ", shown), failure)
        Return shown
    End Function

    Private Shared Function Contact(fn As String, mobile As String) As String
        Return "<Contact FN=""" & fn & """ LN="""" Mobile=""" & mobile & """ Email="""" Country="""" DoB="""" Gender="""" Title="""" BusinessPhone="""" Company="""" Address="""" Fax="""" InGroup=""NO"" InSubGroup=""NO"" />"
    End Function

    ''' <summary>
    ''' Fresh data files: a phonebook with contact Old (96170999999) and subgroup Friends/Work, and
    ''' default rules (area 3) that the import rules under test replace.
    ''' </summary>
    Private Shared Sub NewFiles()
        If Directory.Exists(Files) Then Directory.Delete(Files, True)
        Directory.CreateDirectory(Files)
        XDocument.Parse("<Phonebook><AllCounter/><FreeContacts><FreeContactsCounter/>" & Contact("Old", "96170999999") &
                        "</FreeContacts><Groups><Friends><FriendsCounter/><Work/></Friends></Groups></Phonebook>").Save(Path.Combine(Files, "PhoneBook.xml"))
        XDocument.Parse("<Groupsname><AllCounter Value=""""/><Groups><Friends><FriendsCounter/><Work/></Friends></Groups></Groupsname>").Save(Path.Combine(Files, "groups.xml"))
        XDocument.Parse("<Rules><Rule AreaCode=""3"" Length=""6"" InternationalCode=""961""/></Rules>").Save(Path.Combine(Files, "Rules.xml"))
    End Sub

    ''' <summary>
    ''' As NewFiles, with a group Family before Friends whose own subgroup Work holds contact Kin
    ''' (96170888888), or, given a kin without a number, Kin with no Mobile attribute.
    ''' </summary>
    Private Shared Sub NewFilesWithFamily(Optional kin As String = Nothing)
        NewFiles()
        If kin Is Nothing Then kin = Contact("Kin", "96170888888")
        XDocument.Parse("<Phonebook><AllCounter/><FreeContacts><FreeContactsCounter/>" & Contact("Old", "96170999999") & "</FreeContacts><Groups><Family><FamilyCounter/><Work>" & kin &
                        "</Work></Family><Friends><FriendsCounter/><Work/></Friends></Groups></Phonebook>").Save(Path.Combine(Files, "PhoneBook.xml"))
        XDocument.Parse("<Groupsname><AllCounter Value=""""/><Groups><Family><FamilyCounter/><Work/></Family><Friends><FriendsCounter/><Work/></Friends></Groups></Groupsname>").Save(Path.Combine(Files, "groups.xml"))
    End Sub

    Private Shared Function Mobiles(section As String) As List(Of String)
        Return XDocument.Load(Path.Combine(Files, "PhoneBook.xml")).Root.Element(section).Descendants("Contact").Select(Function(c) c.Attribute("FN").Value & ":" & c.Attribute("Mobile").Value).OrderBy(Function(s) s).ToList()
    End Function

    <Fact>
    Public Sub TextFile_ImportsWithItsOwnRules_RefusingAMissingFile()
        NewFiles()
        Dim csv As String = Path.Combine(Temp, "tellera-import.csv")
        File.WriteAllLines(csv, {"Name,Phone", "Ann,70123456", "Bob,123", "Dan,70-123456", "Oldie,70999999"})
        ' What an import that failed midway leaves behind.
        File.WriteAllText(Path.Combine(Files, "PhoneBookTemp2.xml"), "<Phonebook><FreeContacts>")
        Dim boxes = RunUi(Sub(shown)
                              Dim form As Form = Open("TextToolStripMenuItem", "FrmText")
                              Part(Of TextBox)(form, "TextBoxFullPath").Text = Path.Combine(Temp, "missing.csv")
                              Click(form, "ButtonRefresh")
                              Assert.Equal(0, Part(Of ListView)(form, "ListViewColumns").Items.Count)
                              Part(Of TextBox)(form, "TextBoxFullPath").Text = csv
                              Part(Of TextBox)(form, "TextBoxSeparator").Text = ","
                              Click(form, "ButtonRefresh")
                              Map(form, "First Name", "Name", "ButtonForward")
                              Map(form, "Mobile Number", "Phone", "ButtonForward")
                              AddRule(form, "ButtonAddRule", "70", "6", "+961")
                              Click(form, "ButtonImport")
                              ' A file with no rows imports none.
                              Part(Of TextBox)(form, "TextBoxFullPath").Text = Path.Combine(Temp, "tellera-header.csv")
                              File.WriteAllLines(Part(Of TextBox)(form, "TextBoxFullPath").Text, {"Name,Phone"})
                              Click(form, "ButtonImport")
                          End Sub)
        Assert.Contains("0 contacts have been imported successfully!" & vbNewLine & "0 duplicated contacts skipped!", boxes)
        Assert.Contains(boxes, Function(b) b.Contains("missing.csv"))
        Assert.Equal("70", XDocument.Load(Path.Combine(Files, "RulesTextfile.xml")).Root.Element("Rule").Attribute("AreaCode").Value)
        Assert.Contains("1 contacts have been imported successfully!" & vbNewLine & "3 duplicated contacts skipped!", boxes)
        ' Bob's number breaks the rules; Dan's and Oldie's are already there.
        Assert.Equal({"Ann:96170123456", "Old:96170999999"}, Mobiles("FreeContacts"))
    End Sub

    <Fact>
    Public Sub TextFile_RemovingDuplicates_AddsEachNewNumberToItsSubgroup_OrReportsTheError()
        NewFilesWithFamily()
        Dim csv As String = Path.Combine(Temp, "tellera-dedupe.csv")
        File.WriteAllLines(csv, {"Name,Phone", "Ann,70123456", "Bob,70654321", "Oldie,70999999"})
        Dim imported As XElement = Nothing
        Dim boxes = RunUi(Sub(shown)
                              Dim form As Form = OpenTextFile(csv)
                              Part(Of CheckBox)(form, "CheckBox1").Checked = True
                              Part(Of ComboBox)(form, "ComboBox2").SelectedItem = "Work"
                              AddRule(form, "ButtonAddRule", "70", "6", "+961")
                              Click(form, "ButtonImport")
                              imported = XDocument.Load(Path.Combine(Files, "PhoneBook.xml")).Root.Element("Groups")
                              ' A contact with no Mobile attribute fails the duplicate check of a
                              ' free-contacts import.
                              NewFilesWithFamily("<Contact FN=""Kin"" />")
                              Part(Of ComboBox)(form, "ComboBox2").SelectedItem = "None"
                              Click(form, "ButtonImport")
                          End Sub)
        Dim work = Function(group As String) imported.Element(group).Element("Work").Elements("Contact").Select(Function(c) c.Attribute("FN").Value & ":" & c.Attribute("Mobile").Value).OrderBy(Function(m) m).ToList()
        ' Only the numbers are imported; Oldie's is already there.
        Assert.Equal({":96170123456", ":96170654321"}, work("Friends"))
        Assert.Equal({"Kin:96170888888"}, work("Family"))
        Assert.Equal({"2 contacts have been imported successfully!" & vbNewLine & "1 duplicated contacts skipped!"}, boxes.Where(Function(b) b.Contains("imported successfully")))
    End Sub

    ' The sheet's columns come through OLE DB, which Mono lacks; the variables are the form's own.
    <Fact>
    Public Sub ExcelFile_TicksOneVariableAtATime()
        NewFiles()
        RunUi(Sub(shown)
                  Dim variables = Part(Of ListView)(Open("ExcelFileToolStripMenuItem", "Frmexcel"), "ListViewVariables").Items.Cast(Of ListViewItem)()
                  variables.First(Function(i) i.Text = "Mobile Number").Checked = True
                  Assert.Equal({"Mobile Number"}, variables.Where(Function(i) i.Checked).Select(Function(i) i.Text))
                  variables.First(Function(i) i.Text = "First Name").Checked = True
                  Assert.Equal({"First Name"}, variables.Where(Function(i) i.Checked).Select(Function(i) i.Text))
              End Sub)
    End Sub

    <Fact>
    Public Sub Odbc_ImportsATableIntoTheChosenSubgroup()
        NewFilesWithFamily()
        Using con As New OdbcConnection("DSN=TelleraMariaDB;Uid=tellera;Pwd=tellera")
            con.Open()
            For Each sql As String In {"DROP TABLE IF EXISTS ImportContacts", "CREATE TABLE ImportContacts (Name VARCHAR(40), Phone VARCHAR(20))"}
                Call New OdbcCommand(sql, con).ExecuteNonQuery()
            Next
            For Each row In {({"Eve", "70111222"}), ({"Fay", "70 111 222"}), ({"Gus", "555"})}
                Dim insert As New OdbcCommand("INSERT INTO ImportContacts (Name, Phone) VALUES (?, ?)", con)
                insert.Parameters.AddWithValue("name", row(0))
                insert.Parameters.AddWithValue("phone", row(1))
                insert.ExecuteNonQuery()
            Next
        End Using
        Dim records As String = Nothing
        Dim boxes = RunUi(Sub(shown)
                              Dim form As Form = Open("ODBCConnectionToolStripMenuItem", "FrmODBC")
                              Part(Of TextBox)(form, "txtservername").Text = "TelleraMariaDB"
                              Part(Of TextBox)(form, "txtusername").Text = "tellera"
                              Part(Of TextBox)(form, "Txtpassword").Text = "tellera"
                              Click(form, "cmdrefresh")
                              Click(form, "ButtonImport")
                              Part(Of TextBox)(form, "txtTableName").Text = "ImportContacts"
                              Click(form, "cmdshow")
                              For Each field As ListViewItem In Part(Of ListView)(form, "Listfields").Items
                                  field.Checked = True
                              Next
                              Click(form, "ButtonForward1")
                              Click(form, "cmdtest")
                              records = Part(Of Label)(Application.OpenForms.OfType(Of TELLERA.NET.FrmDiplayquery)().Single(), "LabelCountlvquery").Text
                              Map(form, "First Name", "Name", "ButtonForward2")
                              Map(form, "Mobile Number", "Phone", "ButtonForward2")
                              Part(Of ComboBox)(form, "ComboBox2").SelectedItem = "Work"
                              AddRule(form, "ButtonAdd", "70", "6", "961")
                              Click(form, "ButtonImport")
                              ' A query that returns no rows imports none.
                              Using con As New OdbcConnection("DSN=TelleraMariaDB;Uid=tellera;Pwd=tellera")
                                  con.Open()
                                  Call New OdbcCommand("DELETE FROM ImportContacts", con).ExecuteNonQuery()
                              End Using
                              Click(form, "ButtonImport")
                          End Sub)
        Assert.Contains("0 contacts have been imported successfully!" & vbCrLf & "0 duplicated contacts skipped!", boxes)
        Assert.Contains("connection succeeded", boxes)
        Assert.Contains("Please link variables list to columns list then press Import!", boxes)
        Assert.Equal("3  Record(s)", records)
        Assert.Contains("1 contacts have been imported successfully!" & vbCrLf & "2 duplicated contacts skipped!", boxes)
        ' Family's own Work keeps Kin.
        Assert.Equal({"Eve:96170111222", "Kin:96170888888"}, Mobiles("Groups"))
        Assert.Equal(1, Mobiles("FreeContacts").Count)
    End Sub

    <Fact>
    Public Sub Outlook_ListsAndImportsTheContactsFolder()
        NewFiles()
        Dim csv As String = Path.Combine(Temp, "tellera-outlook.csv")
        File.WriteAllLines(csv, {"FullName,FirstName,LastName,MobileTelephoneNumber,Email1Address", "Ivy Moss,Ivy,Moss,+961 70 222 333,ivy@x.example", "Kim Bad,Kim,Bad,12,kim@x.example"})
        Environment.SetEnvironmentVariable("OUTLOOK_CONTACTS", csv)
        XDocument.Parse("<Rules><Rule AreaCode=""70"" Length=""6"" InternationalCode=""961""/></Rules>").Save(Path.Combine(Files, "Rules.xml"))
        Dim listed As New List(Of String)
        Dim boxes = RunUi(Sub(shown)
                              Dim form As Form = Open("OutlookToolStripMenuItem", "FrmOutlook")
                              listed.AddRange(Part(Of ComboBox)(form, "ComboBox11").Items.Cast(Of String)())
                              Click(form, "ButtonImport")
                              ' An empty contacts folder imports none.
                              File.WriteAllLines(csv, {"FullName,FirstName,LastName,MobileTelephoneNumber,Email1Address"})
                              Click(form, "ButtonImport")
                          End Sub)
        Environment.SetEnvironmentVariable("OUTLOOK_CONTACTS", Nothing)
        Assert.Contains("0 contacts have been imported successfully!", boxes)
        Assert.Equal({"Ivy Moss", "Kim Bad"}, listed)
        Assert.Contains("1 contacts have been imported successfully!", boxes)
        Assert.Equal({"Ivy:96170222333", "Old:96170999999"}, Mobiles("FreeContacts"))
    End Sub

    <Fact>
    Public Sub Outlook_ImportsIntoTheChosenSubgroupOnly()
        NewFilesWithFamily()
        Dim csv As String = Path.Combine(Temp, "tellera-outlook-work.csv")
        File.WriteAllLines(csv, {"FullName,FirstName,LastName,MobileTelephoneNumber,Email1Address", "Ivy Moss,Ivy,Moss,+961 70 222 333,ivy@x.example"})
        Environment.SetEnvironmentVariable("OUTLOOK_CONTACTS", csv)
        Dim boxes = RunUi(Sub(shown)
                              Dim form As Form = Open("OutlookToolStripMenuItem", "FrmOutlook")
                              Part(Of ComboBox)(form, "ComboBox2").SelectedItem = "Work"
                              Click(form, "ButtonImport")
                          End Sub)
        Environment.SetEnvironmentVariable("OUTLOOK_CONTACTS", Nothing)
        Assert.Contains("1 contacts have been imported successfully!", boxes)
        ' Family's own Work keeps Kin.
        Assert.Equal({"Ivy:96170222333", "Kin:96170888888"}, Mobiles("Groups"))
    End Sub

    <Fact>
    Public Sub OldVersion_ReplacesPhoneBookXml()
        NewFiles()
        Dim old As String = Path.Combine(Temp, "tellera-old")
        Directory.CreateDirectory(Path.Combine(old, "Files"))
        XDocument.Parse("<Phonebook><FreeContacts>" & Contact("Former", "96170555555") & "</FreeContacts><Groups/></Phonebook>").Save(Path.Combine(old, "Files", "PhoneBook.xml"))
        File.Copy(Path.Combine(Files, "groups.xml"), Path.Combine(old, "Files", "groups.xml"), True)
        Dim boxes = ImportOld(old, "chkPhonebook")
        Assert.Contains("Data Imported Successfully!", boxes)
        Assert.Equal({"PhoneBook.xml"}, Directory.GetFiles(Files).Select(Function(f) Path.GetFileName(f)).Where(Function(n) n.ToLower() = "phonebook.xml"))
        Assert.Equal({"Former:96170555555"}, Mobiles("FreeContacts"))
        ' An old installation without PhoneBook.xml and SmsOutbox.xml leaves the current ones in place.
        Dim bare As String = Path.Combine(Temp, "tellera-old-bare")
        Directory.CreateDirectory(Path.Combine(bare, "Files"))
        File.Copy(Path.Combine(Files, "groups.xml"), Path.Combine(bare, "Files", "groups.xml"), True)
        File.WriteAllText(Path.Combine(Files, "SmsOutbox.xml"), "<SmsOutbox />")
        boxes = ImportOld(bare, "chkPhonebook", "chkOutbox")
        Assert.Contains(boxes, Function(b) b.Contains("PhoneBook.xml"))
        Assert.Contains(boxes, Function(b) b.Contains("SmsOutbox.xml"))
        Assert.DoesNotContain("Data Imported Successfully!", boxes)
        Assert.Equal({"Former:96170555555"}, Mobiles("FreeContacts"))
        Assert.Equal("<SmsOutbox />", File.ReadAllText(Path.Combine(Files, "SmsOutbox.xml")))
        ' The exclude list is kept in QuickExclude.xml with the quick list.
        File.WriteAllText(Path.Combine(old, "Files", "QuickExclude.xml"), "<QuickExclude><ExcludeList /></QuickExclude>")
        boxes = ImportOld(old, "chkExclude")
        Assert.Contains("Data Imported Successfully!", boxes)
        Assert.Equal("<QuickExclude><ExcludeList /></QuickExclude>", File.ReadAllText(Path.Combine(Files, "QuickExclude.xml")))
    End Sub

    <Fact>
    Public Sub CheckMobileRules_AddsOrChecksTheInternationalCode()
        NewFiles()
        XDocument.Parse("<Rules><Rule AreaCode=""70"" Length=""6"" InternationalCode=""961""/></Rules>").Save(Path.Combine(Files, "Rules.xml"))
        Dim check As MethodInfo = GetType(TELLERA.NET.FrmMain).Assembly.GetType("TELLERA.NET.Module1").GetMethod("CheckMobileRules")
        Dim rule = Function(mobile As String) CStr(check.Invoke(Nothing, {mobile}))
        Assert.Equal("96170123456", rule("070-123 456"))
        Assert.Equal("96170123456", rule("+961 70 123456"))
        Assert.Equal("", rule("9617012345"))
        Assert.Equal("", rule("12345"))
        Assert.Equal("44123456789", rule("0044 1234 56789"))
    End Sub

    <Fact>
    Public Sub Imports_SaveNoRuleWhoseAreaCodeIsAllZeros()
        NewFiles()
        RunUi(Sub(shown)
                  AddRule(Open("AccessDBToolStripMenuItem", "FrmAccess"), "ButtonAdd", "000", "6", "961")
                  AddRule(Open("MSSQLToolStripMenuItem", "FrmSQL"), "btnaddrules", "000", "6", "961")
                  AddRule(Open("OracleToolStripMenuItem", "Frmoracle"), "btnaddrules", "000", "6", "961")
                  AddRule(Open("OutlookToolStripMenuItem", "FrmOutlook"), "ButtonAdd", "000", "6", "961")
                  AddRule(Open("TextToolStripMenuItem", "FrmText"), "ButtonAddRule", "000", "6", "961")
                  AddRule(Open("ODBCConnectionToolStripMenuItem", "FrmODBC"), "ButtonAdd", "000", "6", "961")
              End Sub)
        For Each rules As String In {"RulesAccess.xml", "Rulessql.xml", "RulesOracle.xml", "RulesOutlook.xml", "RulesTextfile.xml", "RulesODBC.xml"}
            Assert.Empty(XDocument.Load(Path.Combine(Files, rules)).Root.Elements())
        Next
    End Sub

    <Fact>
    Public Sub TextFile_ImportTurnsOffWhenTheMobilePairIsGone()
        NewFiles()
        Dim csv As String = Path.Combine(Temp, "tellera-pairs.csv")
        File.WriteAllLines(csv, {"Name,Phone", "Ann,70123456"})
        Dim enabled As New List(Of Boolean)
        RunUi(Sub(shown)
                  Dim form As Form = OpenTextFile(csv)
                  Part(Of ListView)(form, "ListViewVarcol").Items(1).Selected = True
                  Click(form, "ButtonBackward")
                  enabled.Add(Part(Of Button)(form, "ButtonImport").Enabled)
                  Map(form, "Mobile Number", "Phone", "ButtonForward")
                  Click(form, "ButtonRefresh")
                  enabled.Add(Part(Of Button)(form, "ButtonImport").Enabled)
              End Sub)
        Assert.Equal({False, False}, enabled)
    End Sub
End Class
