' Stand-in for the outside SMS gateway: the SOAP 1.1 rpc/encoded service (binding urn:ValsanoTNS)
' that the program's ValsanoService proxies call. Requests are read by element local names, with
' multi-ref (href/id) arguments and the AuthHeader header; replies are <op>Response in urn:<op>
' holding one unqualified part named as in the proxy's return attributes.

Public Class SoapService
    Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const EncNs As String = "http://schemas.xmlsoap.org/soap/encoding/"
    Private Const XsiNs As String = "http://www.w3.org/2001/XMLSchema-instance"
    Private Const XsdNs As String = "http://www.w3.org/2001/XMLSchema"
    Private Const ActionPrefix As String = "urn:ValsanoTNS/"

    Private ReadOnly gw As Gateway
    Private doc As XmlDocument
    Private wrapper As XmlElement

    Public Sub New(gateway As Gateway)
        gw = gateway
    End Sub

    ''' <summary>Answers one request; returns the HTTP status and sets the reply envelope.</summary>
    Public Function Handle(soapAction As String, body As Stream, ownAddress As String, ByRef reply As String) As Integer
        Dim op As String = soapAction.Trim().Trim(""""c)
        If Not op.StartsWith(ActionPrefix, StringComparison.Ordinal) Then
            reply = Fault("Client", "Unknown SOAPAction " & soapAction)
            Return 500
        End If
        op = op.Substring(ActionPrefix.Length)
        Try
            doc = New XmlDocument()
            doc.Load(body)
            Dim bodyEl As XmlElement = Child(doc.DocumentElement, "Body")
            wrapper = If(bodyEl Is Nothing, Nothing, bodyEl.ChildNodes.OfType(Of XmlElement)().FirstOrDefault(Function(e) e.LocalName = op))
            If wrapper Is Nothing Then Throw New FormatException("no " & op & " element in the Body")
        Catch ex As Exception
            reply = Fault("Client", ex.Message)
            Return 500
        End Try
        Dim header As XmlElement = Child(doc.DocumentElement, "Header")
        Dim auth As XmlElement = Resolve(Child(header, "AuthHeader"))
        Dim acct As Account = Nothing
        Dim login As Integer = gw.Login(Text(Child(auth, "username")), Text(Child(auth, "password")), acct)
        If login <> 0 AndAlso (op = "collectDlrs" OrElse op = "submitDeliveryReceived") Then
            ' These two replies have no error field: a refused login is a fault.
            reply = Fault("Client", "Login Failed")
            Return 500
        End If
        Dim w As New Reply(op)
        Select Case op
            Case "checkAppDetails"
                CheckAppDetails(w, login, acct, ownAddress)
            Case "templateSMS", "broadcast", "scheduledTemplate"
                Dim subs As List(Of Submission) = Submissions(Resolve(Child(wrapper, "Sms")))
                Dim result As String = If(login <> 0, "2", If(subs Is Nothing, "6", gw.Send(acct, subs)))
                Dim units As String = If(acct Is Nothing, "", acct.Units.ToString(CultureInfo.InvariantCulture))
                w.Simple(If(op = "scheduledTemplate", "scheduledTemplate", op & "Response"), "string", result & "#!#" & units & "#!#" & ownAddress)
            Case "testAccount"
                w.Simple("remainingUnits", "string", If(login = 0, acct.Units.ToString(CultureInfo.InvariantCulture), "Login Failed"))
            Case "listScheduledTemplate"
                w.ArrayField("templateId", If(login = 0, gw.Pending(acct).Select(Function(m) m.VbIdTime).Distinct().ToList(), New List(Of String)))
            Case "deleteScheduledTemplate"
                w.Simple("deleteScheduledTemplate", "boolean", If(login = 0 AndAlso gw.DeleteScheduled(acct, Param("vbIdTime")), "true", "false"))
            Case "getOriginatorId"
                Dim id As String = ""
                If login = 0 Then acct.OriginatorIds.TryGetValue(If(Param("senderId"), ""), id)
                w.Simple("id", "string", If(id, ""))
            Case "optOutNumbers"
                Dim lists As List(Of KeyValuePair(Of String, List(Of String))) = If(login = 0, acct.OptOuts.Where(Function(p) p.Value.Count > 0).ToList(), New List(Of KeyValuePair(Of String, List(Of String))))
                w.Open("optOutNumbers")
                w.ArrayField("SenderId", lists.Select(Function(p) p.Key).ToList())
                w.ArrayField("RejectedNumbers", lists.Select(Function(p) String.Join(",", p.Value)).ToList())
                w.Close()
            Case "collectDlrs"
                Dim dl As List(Of SentMessage) = If(login = 0, gw.Reports(acct), New List(Of SentMessage))
                w.Open("parameters")
                w.Field("id", String.Join("#!#", dl.Select(Function(m) m.Id.ToString(CultureInfo.InvariantCulture))))
                w.Field("vbIdTime", String.Join("#!#", dl.Select(Function(m) m.VbIdTime)))
                w.Field("phoneNumber", String.Join("#!#", dl.Select(Function(m) m.PhoneNumber)))
                w.Field("status", String.Join("#!#", dl.Select(Function(m) If(m.OptedOut, "2", "1"))))
                w.Field("description", String.Join("#!#", dl.Select(Function(m) If(m.OptedOut, "Rejected: number opted out", "Delivered"))))
                w.Field("sentAt", String.Join("#!#", dl.Select(Function(m) m.SentAt.ToString(Gateway.DateFormat, CultureInfo.InvariantCulture))))
                w.Field("deliveredAt", String.Join("#!#", dl.Select(Function(m) m.SentAt.ToString(Gateway.DateFormat, CultureInfo.InvariantCulture))))
                w.Close()
            Case "submitDeliveryReceived"
                w.Simple("return", "boolean", If(login = 0 AndAlso gw.Acknowledge(acct, Param("ids")), "true", "false"))
            Case Else
                reply = Fault("Client", "Operation " & op & " is not served by this gateway")
                Return 500
        End Select
        reply = w.ToString()
        Return 200
    End Function

    Private Sub CheckAppDetails(w As Reply, login As Integer, acct As Account, ownAddress As String)
        Dim app As XmlElement = Resolve(Child(wrapper, "app"))
        Dim code As Integer = login
        If code = 0 AndAlso acct.SenderIds.Count = 0 Then code = 1
        Dim major As String = "0", minor As String = "0"
        Dim callerVersion As Version = Gateway.ParseVersion(Text(Child(app, "appVersion")))
        If code = 0 AndAlso gw.NewestVersion IsNot Nothing AndAlso callerVersion IsNot Nothing AndAlso gw.NewestVersion > callerVersion Then
            If gw.NewestVersion.Major > callerVersion.Major Then major = "1" Else minor = "1"
        End If
        w.Open("appInfo")
        w.Field("errCode", code.ToString(CultureInfo.InvariantCulture))
        w.Field("errDescription", {"Authentication succeeded", "Registration Incomplete", "Wrong Username", "Wrong Password"}(code))
        w.Field("units", If(code = 0, acct.Units.ToString(CultureInfo.InvariantCulture), "0"))
        w.Field("senderId", If(code = 0, String.Join("#?#", acct.SenderIds), ""))
        w.Field("isSequential", If(code = 0 AndAlso acct.MaxParts > 1, "1", "0"))
        w.Field("maxNbOfSequences", If(code = 0, acct.MaxParts, 1).ToString(CultureInfo.InvariantCulture))
        w.Field("majorUpdate", major)
        w.Field("minorUpdate", minor)
        w.Field("url", If(major = "1" OrElse minor = "1", gw.UpdateUrl, ""))
        w.Field("ip", ownAddress)
        w.Close()
    End Sub

    ''' <summary>The messages of one Sms argument. Several messages come as each field's values
    ''' joined by "!#!"; a field holding one value applies to all. Each message's phoneNumber is a
    ''' comma list. Nothing when the fields hold different counts of values.</summary>
    Private Function Submissions(sms As XmlElement) As List(Of Submission)
        Dim result As New List(Of Submission)
        Dim sep As String() = {"!#!"}
        Dim phones As String = If(Text(Child(sms, "phoneNumber")), "")
        Dim n As Integer = phones.Split(sep, StringSplitOptions.None).Length
        Dim fields As New Dictionary(Of String, String())
        For Each name As String In {"phoneNumber", "senderId", "message", "sms_type_id", "vbIdTime", "scheduled"}
            Dim v As String = Text(Child(sms, name))
            Dim values As String() = If(v Is Nothing, New String(n - 1) {}, v.Split(sep, StringSplitOptions.None))
            If values.Length = 1 AndAlso n > 1 Then values = Enumerable.Repeat(values(0), n).ToArray()
            If values.Length <> n Then Return Nothing
            fields(name) = values
        Next
        For i As Integer = 0 To n - 1
            result.Add(New Submission With {
                .Numbers = fields("phoneNumber")(i).Split(","c).Select(Function(p) p.Trim()).Where(Function(p) p <> "").ToArray(),
                .SenderId = fields("senderId")(i), .Text = fields("message")(i), .TypeId = fields("sms_type_id")(i),
                .VbIdTime = fields("vbIdTime")(i), .Scheduled = fields("scheduled")(i)})
        Next
        Return result
    End Function

    Private Function Param(name As String) As String
        Return Text(Resolve(Child(wrapper, name)))
    End Function

    Private Shared Function Child(parent As XmlElement, localName As String) As XmlElement
        If parent Is Nothing Then Return Nothing
        Return parent.ChildNodes.OfType(Of XmlElement)().FirstOrDefault(Function(e) e.LocalName = localName)
    End Function

    ''' <summary>Follows href="#id" to the element carrying that id.</summary>
    Private Function Resolve(e As XmlElement) As XmlElement
        If e Is Nothing OrElse Not e.HasAttribute("href") Then Return e
        Dim id As String = e.GetAttribute("href").TrimStart("#"c)
        Return doc.SelectNodes("//*[@id]").OfType(Of XmlElement)().FirstOrDefault(Function(x) x.GetAttribute("id") = id)
    End Function

    Private Function Text(e As XmlElement) As String
        e = Resolve(e)
        If e Is Nothing OrElse e.GetAttribute("nil", XsiNs) = "true" OrElse e.GetAttribute("nil", XsiNs) = "1" Then Return Nothing
        Return e.InnerText
    End Function

    Public Shared Function Fault(code As String, message As String) As String
        Dim sb As New StringBuilder()
        Using x As XmlWriter = XmlWriter.Create(sb, New XmlWriterSettings With {.OmitXmlDeclaration = True})
            x.WriteStartElement("SOAP-ENV", "Envelope", SoapNs)
            x.WriteStartElement("SOAP-ENV", "Body", SoapNs)
            x.WriteStartElement("SOAP-ENV", "Fault", SoapNs)
            x.WriteElementString("faultcode", "SOAP-ENV:" & code)
            x.WriteElementString("faultstring", message)
            x.WriteEndElement()
            x.WriteEndElement()
            x.WriteEndElement()
        End Using
        Return "<?xml version=""1.0"" encoding=""utf-8""?>" & sb.ToString()
    End Function

    ''' <summary>Writes the reply envelope: <ns1:opResponse xmlns:ns1="urn:op"> and its part.</summary>
    Private Class Reply
        Private ReadOnly sb As New StringBuilder()
        Private ReadOnly x As XmlWriter

        Public Sub New(op As String)
            x = XmlWriter.Create(sb, New XmlWriterSettings With {.OmitXmlDeclaration = True})
            x.WriteStartElement("SOAP-ENV", "Envelope", SoapNs)
            x.WriteAttributeString("xmlns", "SOAP-ENC", Nothing, EncNs)
            x.WriteAttributeString("xmlns", "xsd", Nothing, XsdNs)
            x.WriteAttributeString("xmlns", "xsi", Nothing, XsiNs)
            x.WriteStartElement("SOAP-ENV", "Body", SoapNs)
            x.WriteAttributeString("SOAP-ENV", "encodingStyle", SoapNs, EncNs)
            x.WriteStartElement("ns1", op & "Response", "urn:" & op)
        End Sub

        ''' <summary>An unqualified element with xsi:type xsd:(type).</summary>
        Public Sub Simple(name As String, type As String, value As String)
            x.WriteStartElement(name)
            x.WriteAttributeString("xsi", "type", XsiNs, "xsd:" & type)
            x.WriteString(value)
            x.WriteEndElement()
        End Sub

        ''' <summary>A field of a complex part, without xsi:type so that the proxy's own member type
        ''' (String or a number) reads it.</summary>
        Public Sub Field(name As String, value As String)
            x.WriteElementString(name, value)
        End Sub

        ''' <summary>Opens a complex part (unqualified, no xsi:type).</summary>
        Public Sub Open(name As String)
            x.WriteStartElement(name)
        End Sub

        Public Sub Close()
            x.WriteEndElement()
        End Sub

        ''' <summary>A string array: SOAP-ENC:Array of item elements.</summary>
        Public Sub ArrayField(name As String, items As List(Of String))
            x.WriteStartElement(name)
            x.WriteAttributeString("xsi", "type", XsiNs, "SOAP-ENC:Array")
            x.WriteAttributeString("SOAP-ENC", "arrayType", EncNs, "xsd:string[" & items.Count & "]")
            For Each item As String In items
                Simple("item", "string", item)
            Next
            x.WriteEndElement()
        End Sub

        Public Overrides Function ToString() As String
            x.WriteEndDocument()
            x.Flush()
            Return "<?xml version=""1.0"" encoding=""utf-8""?>" & sb.ToString()
        End Function
    End Class
End Class
