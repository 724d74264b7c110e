' The Delivery Checker run as TELLERA.NET starts it: a hidden program ticking every 5 seconds.
' The database tests need MariaDB and the ODBC DSN of setup-db.sh.
Public Class DeliveryCheckerTests

    <Fact>
    Public Sub XmlMode_ReportsLandInTheDailyFileAndAreAcknowledged()
        Using c As New Checker()
            c.StartGateway()
            Assert.Equal("0", c.Send("9611111111," & Checker.OptedOut))
            c.StartProgram()

            Assert.True(Checker.WaitFor(Function() c.Records().Count = 2, 30), c.ErrorLog())
            Dim status = c.Records().Cast(Of XmlElement)().ToDictionary(Function(r) r.GetAttribute("Mobile"), Function(r) r.GetAttribute("Status"))
            Assert.Equal("Delivered", status("9611111111"))
            Assert.Equal("Undelivered", status(Checker.OptedOut))
            ' Acknowledged: the gateway has nothing left to hand over, and later ticks add nothing.
            Assert.True(Checker.WaitFor(Function() c.Service().collectDlrs().id = "", 10))
            Thread.Sleep(6000)
            Assert.Equal(2, c.Records().Count)
            Assert.Equal("", c.ErrorLog())
        End Using
    End Sub

    ' The gateway is reached through a proxy that asks for the user name and password of the
    ' Proxy element (UsedefaultCredentials="0").
    <Fact>
    Public Sub XmlMode_ReportsAreCollectedThroughAProxyWithExplicitCredentials()
        Using proxy As New AuthProxy("proxyuser", "proxypw"),
              c As New Checker("<Database Source=""XML"" /><Proxy CheckProxy=""1"" UsedefaultCredentials=""0"" ProxyIP=""127.0.0.1"" ProxyPort=""" & proxy.Port & """ ProxyUN=""proxyuser"" ProxyPSW=""proxypw"" />", gatewayHost:="gateway.test")
            c.StartGateway()
            Assert.Equal("0", c.Send("9611111111"))
            c.StartProgram()

            Assert.True(Checker.WaitFor(Function() c.Records().Count = 1, 30), c.ErrorLog())
            Assert.True(proxy.Passed > 0)
            Assert.Equal("", c.ErrorLog())
        End Using
    End Sub

    <Fact>
    Public Sub XmlMode_StoppedGatewayIsLoggedToTheFileAndTickingGoesOn()
        Using c As New Checker()
            c.StartProgram()

            Assert.True(Checker.WaitFor(Function() c.ErrorLog().Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Length >= 2, 30), c.ErrorLog())
            Assert.Contains("<TimerDB_Tick>", c.ErrorLog())
            Assert.True(c.ProgramRunning)
        End Using
    End Sub

    ' collectDlrs has no error field: a refused login reaches the program only as a SOAP fault.
    <Fact>
    Public Sub XmlMode_WrongPasswordIsLoggedToTheFileAndNothingIsCollected()
        Using c As New Checker(accountPassword:="wrong")
            c.StartGateway()
            Assert.Equal("0", c.Send("9611111111"))
            c.StartProgram()

            Assert.True(Checker.WaitFor(Function() c.ErrorLog().Contains("<TimerDB_Tick>"), 30))
            Assert.Equal(0, c.Records().Count)
            Assert.True(c.ProgramRunning)
        End Using
    End Sub

    <Theory>
    <InlineData("<Database Source=""ODBC"" DSN=""TelleraMariaDB"" Username=""tellera"" Password=""tellera"" />")>
    <InlineData("<Database Source=""MYSQL"" Server=""127.0.0.1"" DataBase=""tellera"" Username=""tellera"" Password=""tellera"" />")>
    Public Sub DatabaseMode_ErrorsAreLoggedToSmsLogErrors(database As String)
        Dim before As Integer = Checker.LastErrorId()
        Using c As New Checker(database)
            c.StartProgram()

            Assert.True(Checker.WaitFor(Function() Checker.LoggedErrors(before).Count >= 2, 30), c.ErrorLog())
            Assert.StartsWith("<TimerDB_Tick>", Checker.LoggedErrors(before)(0))
            Assert.Equal("", c.ErrorLog())
        End Using
    End Sub

    ' The insert into SMS_LogErrors fails (no such table in that database): the error goes to the
    ' file instead, and the program goes on.
    <Fact>
    Public Sub OdbcMode_FailedInsertFallsBackToTheFile()
        Using c As New Checker("<Database Source=""ODBC"" DSN=""TelleraMariaDB;Database=information_schema"" Username=""tellera"" Password=""tellera"" />")
            c.StartProgram()

            Assert.True(Checker.WaitFor(Function() c.ErrorLog().Contains("<StoreError>"), 30), c.ErrorLog())
            Assert.Contains("SetODBC", c.ErrorLog())
            Assert.Contains("<TimerDB_Tick>", c.ErrorLog())
            Assert.True(c.ProgramRunning)
        End Using
    End Sub

    ' Mono's OleDb throws, so the Access database never opens: the error goes to the file.
    <Fact>
    Public Sub AccessMode_FailedOpenIsLoggedToTheFile()
        Using c As New Checker("<Database Source=""MSACCESS"" Path=""tellera.mdb"" />")
            c.StartProgram()

            Assert.True(Checker.WaitFor(Function() c.ErrorLog().Contains("<StoreError>"), 30), c.ErrorLog())
            Assert.Contains("openDBaccess", c.ErrorLog())
            Assert.True(c.ProgramRunning)
        End Using
    End Sub
End Class
