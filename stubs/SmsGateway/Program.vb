' Stand-in for the outside SMS gateway that TELLERA.NET and the Delivery Checker call:
' a console program on HttpListener, bound to 127.0.0.1, serving the SOAP service and the REST
' campaign API from the accounts of a plain data file. State is kept in memory.

Module Program
    Private Const Usage As String =
"Usage: SmsGateway.exe <port> <data file>
  Serves http://127.0.0.1:<port>/ : SOAP (any POST with SOAPAction ""urn:ValsanoTNS/<op>"", e.g. /Soap/service/gateway),
  POST /api/sendSMS and POST /api/getSMSStatus.
Data file: plain text, one record a line, fields separated by |; blank lines and # lines are ignored.
  account|<username>|<password>|<units>|<sender id>,<sender id>...[|<max parts a message, default 10>]
  optout|<username>|<sender id>|<number>,<number>...
  version|<newest program version, e.g. 1.0.0.0>|<installer url>    (optional: update offered to older callers)
  campaignsite|<url prefix>    (optional: campaign link = prefix + campaign id, returned as SiteUrl)"

    Function Main(args As String()) As Integer
        Dim port As Integer
        If args.Length < 2 OrElse Not Integer.TryParse(args(0), port) Then
            Console.Error.WriteLine(Usage)
            Return 2
        End If
        Dim gw As Gateway
        Try
            gw = Gateway.Load(args(1))
        Catch ex As Exception
            Console.Error.WriteLine("Cannot read the data file " & args(1) & ": " & ex.Message)
            Console.Error.WriteLine(Usage)
            Return 1
        End Try
        Dim soap As New SoapService(gw)
        Dim rest As New RestService(gw)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("SMS gateway stand-in on http://127.0.0.1:" & port & "/ with " & gw.Accounts.Count & " account(s) from " & args(1))
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Try
                Serve(ctx, soap, rest, port)
            Catch ex As Exception
                Console.Error.WriteLine(ctx.Request.Url.AbsolutePath & ": " & ex.ToString())
                Try
                    Write(ctx, 500, "text/plain", ex.Message)
                Catch
                End Try
            End Try
        Loop
    End Function

    Private Sub Serve(ctx As HttpListenerContext, soap As SoapService, rest As RestService, port As Integer)
        Dim req As HttpListenerRequest = ctx.Request
        Dim path As String = req.Url.AbsolutePath
        Dim action As String = req.Headers("SOAPAction")
        If req.HttpMethod <> "POST" Then
            Write(ctx, 405, "text/plain", "POST only")
        ElseIf action IsNot Nothing Then
            Dim own As String = "http://127.0.0.1:" & port & path
            Dim reply As String = Nothing
            Dim status As Integer = soap.Handle(action, req.InputStream, own & "|" & own, reply)
            Console.WriteLine("SOAP " & action & " -> " & status)
            Write(ctx, status, "text/xml; charset=utf-8", reply)
        ElseIf path.EndsWith("/api/sendSMS", StringComparison.OrdinalIgnoreCase) OrElse path.EndsWith("/api/getSMSStatus", StringComparison.OrdinalIgnoreCase) Then
            Dim body As String
            Using r As New StreamReader(req.InputStream, Encoding.UTF8)
                body = r.ReadToEnd()
            End Using
            Dim op As String = path.Substring(path.LastIndexOf("/"c) + 1)
            Dim json As String = rest.Handle(If(op.Equals("getSMSStatus", StringComparison.OrdinalIgnoreCase), "getSMSStatus", "sendSMS"), Web.HttpUtility.ParseQueryString(body, Encoding.UTF8))
            Console.WriteLine("REST " & op & " -> " & json)
            Write(ctx, 200, "application/json; charset=utf-8", json)
        Else
            Write(ctx, 404, "text/plain", "Not found: " & path)
        End If
    End Sub

    Private Sub Write(ctx As HttpListenerContext, status As Integer, contentType As String, text As String)
        Dim bytes As Byte() = New UTF8Encoding(False).GetBytes(text)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = contentType
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.OutputStream.Close()
    End Sub
End Module
