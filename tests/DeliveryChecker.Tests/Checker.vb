Imports System.Data.Odbc
Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports DeliveryChecker.ValsanorefUpdate

' Runs DeliveryChecker.exe as TELLERA.NET does (a copy of the built program in its own folder,
' under Mono), and the gateway stand-in on a free loopback port.
Public NotInheritable Class Checker
    Implements IDisposable

    Public Const User As String = "user1"
    Public Const Password As String = "pw1"
    Public Const Sender As String = "SENDER"
    ''' <summary>A number that opted out of the sender's messages: the gateway reports it undelivered.</summary>
    Public Const OptedOut As String = "9612222222"
    Public Const OdbcDsn As String = "DSN=TelleraMariaDB;Uid=tellera;Pwd=tellera"

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "dc-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Port As Integer = FreePort()
    Private program As Process
    Private gateway As Process

    Public ReadOnly Property Url As String
        Get
            Return "http://127.0.0.1:" & Port & "/Soap/service/gateway"
        End Get
    End Property

    Public ReadOnly Property ErrorFile As String
        Get
            Return Path.Combine(Folder, "ErrdeliveryCheckerFile.tellera")
        End Get
    End Property

    Public ReadOnly Property ReportFile As String
        Get
            Return Path.Combine(Folder, "Files", "DeliveryReport" & Date.Now.ToString("yyyyMMdd") & ".xml")
        End Get
    End Property

    ''' <summary>A copy of the program whose setting points at this port; dbType is the Database
    ''' element of Files\DBType.xml (Nothing keeps the shipped one); gatewayHost is the host the setting
    ''' names (a proxy is passed by for a loopback address, so a run through one names another).</summary>
    Public Sub New(Optional dbType As String = Nothing, Optional accountPassword As String = Password, Optional gatewayHost As String = "127.0.0.1")
        Dim built As String = AppDomain.CurrentDomain.BaseDirectory
        Directory.CreateDirectory(Path.Combine(Folder, "Files"))
        For Each f As String In Directory.GetFiles(built, "*.dll").Concat({Path.Combine(built, "DeliveryChecker.exe")})
            File.Copy(f, Path.Combine(Folder, Path.GetFileName(f)))
        Next
        File.WriteAllText(Path.Combine(Folder, "DeliveryChecker.exe.config"),
            File.ReadAllText(Path.Combine(built, "DeliveryChecker.exe.config")).Replace("http://127.0.0.1:8090/Soap/service/gateway", Url.Replace("127.0.0.1", gatewayHost)))
        If dbType Is Nothing Then
            File.Copy(Path.Combine(built, "Files", "DBType.xml"), Path.Combine(Folder, "Files", "DBType.xml"))
        Else
            File.WriteAllText(Path.Combine(Folder, "Files", "DBType.xml"), "<DBType>" & dbType & "</DBType>")
        End If
        File.WriteAllText(Path.Combine(Folder, "Files", "Account.xml"), "<?xml version=""1.0"" encoding=""UTF-8"" ?>" & vbLf &
            "<Account><UserName>" & User & "</UserName><Password>" & New ClassEncryption(1290700).EncryptData(accountPassword) & "</Password></Account>")
    End Sub

    Public Sub StartProgram()
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(Folder, "DeliveryChecker.exe") & """") With {.UseShellExecute = False, .WorkingDirectory = Folder}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        program = Process.Start(psi)
    End Sub

    Public ReadOnly Property ProgramRunning As Boolean
        Get
            Return program IsNot Nothing AndAlso Not program.HasExited
        End Get
    End Property

    ''' <summary>Starts the gateway stand-in with one account and waits until it answers.</summary>
    Public Sub StartGateway()
        Dim data As String = Path.Combine(Folder, "gateway.txt")
        File.WriteAllText(data, "account|" & User & "|" & Password & "|1000|" & Sender & vbLf & "optout|" & User & "|" & Sender & "|" & OptedOut & vbLf)
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SmsGateway.exe")
        gateway = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & Port & " """ & data & """") With {.UseShellExecute = False})
        WaitFor(Function()
                    Try
                        Using c As New TcpClient("127.0.0.1", Port)
                            Return True
                        End Using
                    Catch ex As SocketException
                        Return False
                    End Try
                End Function, 20)
    End Sub

    ''' <summary>The proxy the program uses, on this gateway with the account's credentials.</summary>
    Public Function Service(Optional pwd As String = Password) As ValsanoService
        Return New ValsanoService() With {.Url = Url, .AuthHeaderValue = New AuthHeader With {.username = User, .password = pwd}}
    End Function

    ''' <summary>Sends one text to these numbers as TELLERA.NET does; returns the gateway's reply code.</summary>
    Public Function Send(numbers As String) As String
        Dim reply As String = Service().broadcast(New Sms With {.phoneNumber = numbers, .notify = "0", .senderId = Sender, .vbApp = "TELLERA",
            .vbIdTime = Date.Now.ToString("yyyyMMddHHmmssfff"), .sms_type_id = "1", .message = "Hello", .unicodeMessage = "Hello", .priority = "0", .scheduled = "none"})
        Return reply.Split({"#!#"}, StringSplitOptions.None)(0)
    End Function

    Public Function ErrorLog() As String
        Return If(File.Exists(ErrorFile), File.ReadAllText(ErrorFile), "")
    End Function

    Public Function Records() As XmlNodeList
        If Not File.Exists(ReportFile) Then Return New XmlDocument().ChildNodes
        Dim doc As New XmlDocument()
        doc.Load(ReportFile)
        Return doc.SelectNodes("/DeliveryInfo/DeliveryRecord")
    End Function

    ''' <summary>Rows of SMS_LogErrors with an Id above the given one (Description of each).</summary>
    Public Shared Function LoggedErrors(Optional afterId As Integer = 0) As List(Of String)
        Dim rows As New List(Of String)
        Using c As New OdbcConnection(OdbcDsn)
            c.Open()
            Using cmd As New OdbcCommand("select Description from SMS_LogErrors where ApplicationName = 'DeliveryChecker' and Id > ?", c)
                cmd.Parameters.AddWithValue("id", afterId)
                Using r As OdbcDataReader = cmd.ExecuteReader()
                    While r.Read()
                        rows.Add(r.GetString(0))
                    End While
                End Using
            End Using
        End Using
        Return rows
    End Function

    Public Shared Function LastErrorId() As Integer
        Using c As New OdbcConnection(OdbcDsn)
            c.Open()
            Return CInt(New OdbcCommand("select coalesce(max(Id), 0) from SMS_LogErrors", c).ExecuteScalar())
        End Using
    End Function

    ''' <summary>
    ''' Polls the condition until it holds or the seconds run out; returns its last value. A file the
    ''' program is still writing (empty or cut short) counts as the condition not holding yet.
    ''' </summary>
    Public Shared Function WaitFor(condition As Func(Of Boolean), seconds As Integer) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do
            Try
                If condition() Then Return True
            Catch ex As Exception When TypeOf ex Is XmlException OrElse TypeOf ex Is IOException
            End Try
            If Date.Now > until Then Return False
            Thread.Sleep(250)
        Loop
    End Function

    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim p As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p As Process In {program, gateway}
            If p IsNot Nothing AndAlso Not p.HasExited Then
                p.Kill()
                p.WaitForExit()
            End If
        Next
        Try
            Directory.Delete(Folder, True)
        Catch ex As IOException
        End Try
    End Sub
End Class

' An HTTP proxy on a free loopback port that asks for Basic credentials (407) and passes each request
' that brings them on to the loopback address at the port the request names, whatever its host.
Public NotInheritable Class AuthProxy
    Implements IDisposable

    Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)
    Private ReadOnly expected As String
    ''' <summary>Requests that brought the credentials and were passed on.</summary>
    Public Passed As Integer

    Public Sub New(user As String, pwd As String)
        expected = "Basic " & Convert.ToBase64String(System.Text.Encoding.ASCII.GetBytes(user & ":" & pwd))
        listener.Start()
        Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Private Sub Serve()
        Try
            Do
                Dim client As TcpClient = listener.AcceptTcpClient()
                ThreadPool.QueueUserWorkItem(Sub() Handle(client))
            Loop
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    ' One request a connection, answered with Connection: close.
    Private Sub Handle(client As TcpClient)
        Using client
            Dim s As NetworkStream = client.GetStream()
            Dim head As New List(Of String)
            Dim line As String = ReadLine(s)
            Do While Not String.IsNullOrEmpty(line)
                head.Add(line)
                line = ReadLine(s)
            Loop
            If head.Count = 0 Then Return
            Dim parts() As String = head(0).Split(" "c)
            Dim target As New Uri(parts(1))
            Dim passOn As New List(Of String) From {parts(0) & " " & target.PathAndQuery & " " & parts(2)}
            Dim length As Integer = 0
            Dim auth As String = Nothing
            For Each h As String In head.Skip(1)
                Dim name As String = h.Split(":"c)(0).Trim().ToLowerInvariant()
                Dim value As String = h.Substring(h.IndexOf(":"c) + 1).Trim()
                If name = "content-length" Then length = CInt(value)
                If name = "proxy-authorization" Then auth = value
                If name <> "host" AndAlso name <> "connection" AndAlso Not name.StartsWith("proxy-") Then passOn.Add(h)
            Next
            Dim body(length - 1) As Byte
            Dim got As Integer = 0
            Do While got < length
                Dim n As Integer = s.Read(body, got, length - got)
                If n = 0 Then Return
                got += n
            Loop
            If auth <> expected Then
                Dim refuse() As Byte = System.Text.Encoding.ASCII.GetBytes("HTTP/1.1 407 Proxy Authentication Required" & vbCrLf &
                    "Proxy-Authenticate: Basic realm=""proxy""" & vbCrLf & "Content-Length: 0" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                s.Write(refuse, 0, refuse.Length)
                Return
            End If
            Interlocked.Increment(Passed)
            passOn.Add("Host: 127.0.0.1:" & target.Port)
            passOn.Add("Connection: close")
            Using g As New TcpClient("127.0.0.1", target.Port)
                Dim gs As NetworkStream = g.GetStream()
                Dim request() As Byte = System.Text.Encoding.ASCII.GetBytes(String.Join(vbCrLf, passOn) & vbCrLf & vbCrLf)
                gs.Write(request, 0, request.Length)
                gs.Write(body, 0, length)
                gs.CopyTo(s)
            End Using
        End Using
    End Sub

    Private Shared Function ReadLine(s As NetworkStream) As String
        Dim line As New System.Text.StringBuilder()
        Do
            Dim b As Integer = s.ReadByte()
            If b < 0 Then Return line.ToString()
            If b = 10 Then Return line.ToString().TrimEnd(ChrW(13))
            line.Append(ChrW(b))
        Loop
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Stop()
    End Sub
End Class
