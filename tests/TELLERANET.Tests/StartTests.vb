Imports System.Diagnostics
Imports System.IO
Imports System.Threading
Imports System.Xml.Linq
Imports Xunit

' TELLERA.NET started as a user starts it: the built program, copied to a folder of its own (its
' data goes to the Files folder beside it), run under Mono on the test's display.
Public Class StartTests

    <Fact>
    Public Sub FirstStart_OpensFrmMainAndCreatesTheDataFiles()
        Dim built As String = AppDomain.CurrentDomain.BaseDirectory
        Dim folder As String = Path.Combine(Path.GetTempPath(), "tellera-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        For Each f As String In Directory.GetFiles(built, "*.dll").Concat(Directory.GetFiles(built, "TELLERA.NET.exe*"))
            File.Copy(f, Path.Combine(folder, Path.GetFileName(f)))
        Next
        Dim files As String = Path.Combine(folder, "Files")
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(folder, "TELLERA.NET.exe") & """") With {.UseShellExecute = False, .WorkingDirectory = folder}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim program As Process = Process.Start(psi)
        Try
            ' The last thing FrmMain_Load writes is the server list; a message box would stop it
            ' before that.
            Dim deadline As Date = Date.Now.AddSeconds(60)
            Do Until File.Exists(Path.Combine(files, "SystemIPsProtocol.xml")) OrElse program.HasExited OrElse Date.Now > deadline
                Thread.Sleep(250)
            Loop
            Thread.Sleep(1000)

            Assert.False(program.HasExited, "the program ended")
            For Each name As String In {"Account.xml", "PhoneBook.xml", "groups.xml", "QuickExclude.xml", "TemplateMessage.xml",
                                        "SmsHistory.xml", "SmsOutbox.xml", "Design.xml", "phone.xsl", "Rules.xml", "SystemIPsProtocol.xml"}
                Assert.True(File.Exists(Path.Combine(files, name)), name & " missing")
            Next
            ' No error was logged on the way (StoreError writes Files\Logs).
            Assert.False(Directory.Exists(Path.Combine(files, "Logs")), "errors logged")
            Assert.Equal(16, XDocument.Load(Path.Combine(files, "Rules.xml")).Root.Elements("Rule").Count())
            ' The sample message seeds the message files and is removed again.
            Assert.Empty(XDocument.Load(Path.Combine(files, "SmsOutbox.xml")).Descendants("Message"))
            ' Both servers start at the gateway address of the settings.
            Assert.Equal({"http://127.0.0.1:8090/Soap/service/gateway", "http://127.0.0.1:8090/Soap/service/gateway"},
                         XDocument.Load(Path.Combine(files, "SystemIPsProtocol.xml")).Root.Elements().Select(Function(e) e.Value))
        Finally
            If Not program.HasExited Then program.Kill()
            program.WaitForExit()
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
