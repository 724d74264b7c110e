Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Xunit
Imports TELLERA.NET

' Send > Template SMS as the program opens it (FrmMain), on the UI thread, then the main window's Send SMS
' against the gateway stand-in on a port of its own (account test/test123).
Public Class TemplateTests
    Implements IClassFixture(Of TemplateTests.GatewayStop)

    ''' <summary>Stops the gateway stand-in after the class and points the program back at its settings.</summary>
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

    Private Shared Sub Start()
        Dim l As New TcpListener(Net.IPAddress.Loopback, 0) : l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port : l.Stop()
        Dim data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "template-gateway.txt")
        File.WriteAllText(data, "account|test|test123|1000|TESTSENDER,INFO" & vbLf)
        gateway = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SmsGateway.exe") & """ " & port & " """ & data & """") With {.UseShellExecute = False})
        url = "http://127.0.0.1:" & port & "/Soap/service/gateway"
        For i As Integer = 1 To 100
            Try
                Using c As New TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As SocketException
                Thread.Sleep(200)
            End Try
        Next
        Global.TELLERA.NET.My.MySettings.Default("TELLERA_NET_ValsanorefUpdate_ValsanoService") = url
        If Directory.Exists(Files) Then Directory.Delete(Files, True)
        Directory.CreateDirectory(Files)
        File.WriteAllText(Path.Combine(Files, "SystemIPsProtocol.xml"), "<IPs><IP1>" & url & "</IP1><IP2>" & url & "</IP2></IPs>")
        Dim f As String() = {"test", New ClassEncryption(1290700).EncryptData("test123"), "TESTSENDER", "1", "TESTSENDER!|!INFO", "Lebanon", "", "Numbers", "0", "", "", "0", "", "", "", "", "", "Qwerty", "1", "1"}
        File.WriteAllText(Path.Combine(Files, "Account.xml"), "x")
        Call New ClassEvents().SaveXMLAccount(String.Join("#?#", f), Path.Combine(Files, "Account.xml"))
        Dim ui As New Thread(Sub() GetType(FrmMain).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}}))
        ui.IsBackground = True : ui.SetApartmentState(ApartmentState.STA) : ui.Start()
        ' Message boxes are answered (OK / Yes), whatever thread shows them.
        Dim closer As New Thread(Sub()
                                     Do
                                         For Each b As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name.Contains("MessageBox")).ToList()
                                             b.BeginInvoke(New MethodInvoker(Sub() CType(b.AcceptButton, Button).PerformClick()))
                                         Next
                                         Thread.Sleep(150)
                                     Loop
                                 End Sub)
        closer.IsBackground = True : closer.Start()
        Dim deadline As Date = Date.Now.AddSeconds(60)
        Do While main Is Nothing And Date.Now < deadline
            main = Application.OpenForms.OfType(Of FrmMain)().FirstOrDefault()
            Thread.Sleep(200)
        Loop
        Thread.Sleep(3000)
    End Sub

    <Fact>
    Public Sub TextTemplate_OneMessagePerRowWithItsValues_BadMobileLeftOut()
        Start()
        Dim rows As String = Path.Combine(Files, "rows.txt")
        File.WriteAllText(rows, "Name;Code;Mobile" & vbLf & "Annabel;A1;70123456" & vbLf & "Bob;B2;123" & vbLf & "Cyd;C3;71222333" & vbLf)
        Dim link = Function(name As String, field As String) String.Format("<{0} {1}Source=""Text"" Connection=""{2}"" Command="";"" LinkField=""{3}""/>", name, If(name = "Mobile", "", "Length=""3"" "), rows, field)
        File.WriteAllText(Path.Combine(Files, "TemplateMessage.xml"), "<Template><Promo SenderID=""INFO"" SmsType=""Normal"" MessageText=""Hi [name], your code is [code]"" ScheduleDateandTime="""">" &
                          link("name", "Name") & link("code", "Code") & link("Mobile", "Mobile") & "</Promo></Template>")
        Dim vb As New ValsanorefUpdate.ValsanoService With {.Url = url, .AuthHeaderValue = New ValsanorefUpdate.AuthHeader With {.username = "test", .password = "test123"}}
        Dim before As Long = CLng(vb.testAccount("test"))
        main.Invoke(Sub()
                        main.TemplateSMSToolStripMenuItem.PerformClick()
                        Dim t As FrmTemplateSend = Global.TELLERA.NET.My.MyProject.Forms.FrmTemplateSend
                        t.ComboBoxTemplate.SelectedIndex = 0
                        t.ButtonSend.PerformClick()
                    End Sub)
        Dim queued = XDocument.Load(Path.Combine(Files, "SmsOutbox.xml")).Descendants("Message").ToList()
        Assert.Equal({"96170123456|Hi Ann, your code is A1|INFO|none", "96171222333|Hi Cyd, your code is C3|INFO|none"},
                     queued.Select(Function(m) m.@Mobile & "|" & m.@Message & "|" & m.@SenderID & "|" & m.@ScheduleDate))
        ' The main window's Send SMS sends the selected outbox rows to the gateway: two units.
        main.Invoke(Sub()
                        main.txtoutorsent.Text = "o"
                        main.clickoutbox()
                        For Each i As ListViewItem In main.ListViewMain.Items
                            i.Selected = True
                        Next
                        main.ToolStripSplitButtonSendSmS.PerformButtonClick()
                    End Sub)
        Assert.Equal(2, before - CLng(vb.testAccount("test")))
    End Sub
End Class
