Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Xunit

' TELLERA.NET started as the program starts itself: its entry point (the application model with
' FrmMain as main form and SplashScreen1), on a thread of its own, in this folder.
Public Class StartTests

    ''' <summary>Closes the message boxes the start shows, and returns their captions and texts.</summary>
    Private Shared Function CloseMessageBoxes() As List(Of String)
        Dim shown As New List(Of String)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name.Contains("MessageBox") Then
                Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                shown.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
                f.Invoke(New MethodInvoker(AddressOf f.Close))
            End If
        Next
        Return shown
    End Function

    <Fact>
    Public Sub FirstStart_OpensFrmMainAndCreatesTheDataFiles()
        Dim files As String = Path.Combine(Application.StartupPath, "Files")
        If Directory.Exists(files) Then Directory.Delete(files, True)

        Dim program As Assembly = GetType(TELLERA.NET.FrmMain).Assembly
        Dim ui As New Thread(Sub() program.EntryPoint.Invoke(Nothing, New Object() {New String() {}}))
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()

        ' The last thing FrmMain_Load writes is the server list.
        Dim boxes As New List(Of String)
        Dim main As Form = Nothing
        Dim deadline As Date = Date.Now.AddSeconds(60)
        Do While Date.Now < deadline
            boxes.AddRange(CloseMessageBoxes())
            main = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) TypeOf f Is TELLERA.NET.FrmMain)
            If main IsNot Nothing AndAlso File.Exists(Path.Combine(files, "SystemIPsProtocol.xml")) Then Exit Do
            Thread.Sleep(200)
        Loop

        Assert.NotNull(main)
        For Each name As String In {"Account.xml", "PhoneBook.xml", "groups.xml", "QuickExclude.xml", "TemplateMessage.xml",
                                    "SmsHistory.xml", "SmsOutbox.xml", "Design.xml", "phone.xsl", "Rules.xml", "SystemIPsProtocol.xml"}
            Assert.True(File.Exists(Path.Combine(files, name)), name & " missing; message boxes: " & String.Join(" | ", boxes))
        Next
        Assert.Equal(16, XDocument.Load(Path.Combine(files, "Rules.xml")).Root.Elements("Rule").Count())
        ' The sample message seeds the message files and is removed again.
        Assert.Empty(XDocument.Load(Path.Combine(files, "SmsOutbox.xml")).Descendants("Message"))
        ' Both servers start at the gateway address of the settings.
        Dim ips = XDocument.Load(Path.Combine(files, "SystemIPsProtocol.xml")).Root.Elements().Select(Function(e) e.Value).ToList()
        Assert.Equal({"http://127.0.0.1:8090/Soap/service/gateway", "http://127.0.0.1:8090/Soap/service/gateway"}, ips)
        ' The main window has its resources: the group captions its explorer bar switches on.
        Assert.Equal({"Settings", "History", "Contacts"}, CType(main, TELLERA.NET.FrmMain).UltraExplorerBar2.Groups.Select(Function(g) g.Text))
        ' Only Mono's missing OleDb (FrmAccess, built by the theme) may be reported.
        Assert.All(boxes, Sub(b) Assert.Contains("OleDb", b))
    End Sub
End Class
