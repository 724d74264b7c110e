Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValsanoRefRef
    
    ''' <summary>
    ''' SOAP client for the ValsanoBinding binding in namespace urn:ValsanoTNS. DebuggerStepThrough
    ''' makes the debugger step over its members, and the designer category opens the file as code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ValsanoBinding", [Namespace]:="urn:ValsanoTNS")>  _
    Public Class ValsanoService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for AuthHeaderValue. It starts as Nothing, and only the property setter
        ''' below assigns it, so callers must supply the header object themselves before the first
        ''' operation.
        ''' </summary>
        Private authHeaderValueField As AuthHeader
        
        ''' <summary>
        ''' One completion delegate per operation, created on the first async call and reused by
        ''' every later call.
        ''' </summary>
        Private unicastOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field and each one below work like unicastOperationCompleted. There is one per
        ''' operation, and each points at the matching OnXOperationCompleted method once that
        ''' operation's two-argument Async overload has run.
        ''' </summary>
        Private broadcastOperationCompleted As System.Threading.SendOrPostCallback
        
        Private multiunicastOperationCompleted As System.Threading.SendOrPostCallback
        
        Private templateSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private testAccountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkMultiMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkDeliveryReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkMultiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkIdOnAllServersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private submitDeliveryReceivedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkBulkDeliveryReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkAppDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private collectDlrsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getOriginatorIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller sets UseDefaultCredentials, or when the starting address is not
        ''' local. While it is False, the Url setter may turn default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Worked example: a settings address on localhost port 8080 passes the test below, so
        ''' UseDefaultCredentials ends True and the flag False. A localhost address on port 80 fails
        ''' it, so the flag becomes True and credentials stay at the base default.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs before the Url assignment below, so the Url setter then
            ' tests whatever address the base already holds. When that is Nothing or empty the
            ' test is False, and the setter only stores the settings address.
            MyBase.New
            ' The endpoint comes from application settings. The assignment goes through this
            ' class's Url setter, not straight to the base.
            Me.Url = My.MySettings.Default.TELLERA_NET_ValsanoRefRef_ValsanoService
            ' Only a localhost address on port 1024 or above counts as local. Such an endpoint
            ' gets default credentials, and the flag stays False so that a later move to a
            ' non-local Url can take them back off.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Going through this class's setter also sets the explicit flag to True as a side
                ' effect, which is why the next line has to follow this one.
                Me.UseDefaultCredentials = true
                ' Resets the flag that the line above just set. Swapping the two lines would leave
                ' the flag True, and a later non-local Url would then keep default credentials on.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other starting address the current UseDefaultCredentials value is
                ' treated as chosen, so later Url changes never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Every operation names this property in its SoapHeaderAttribute and sends its current
        ''' value as a SOAP header, so set it before calling. Renaming the property breaks those
        ''' attribute strings.
        ''' </summary>
        Public Property AuthHeaderValue() As AuthHeader
            Get
                Return Me.authHeaderValueField
            End Get
            Set
                ' Stored as given, without checks. The operations below reach this value by the
                ' property's name through their header attribute each time they are invoked.
                Me.authHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Overloads hides the base Url rather than overriding it. Code that sets Url through a
        ''' reference typed as the base protocol class reaches MyBase.Url directly and skips the
        ''' credential check in this setter.
        ''' </summary>
        Public Overloads Property Url() As String
            Get
                ' Reads straight from the base, so the getter adds no logic of its own and reports
                ' whichever address was stored last.
                Return MyBase.Url
            End Get
            Set
                ' This test reads MyBase.Url before the assignment below, so it compares the old
                ' address with the new one. Moving the assignment first would compare the new
                ' address with itself, and credentials would never be turned off.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Default credentials that were switched on only because the old address was
                    ' local are dropped when moving to a non-local address. Going through MyBase
                    ' keeps the explicit flag False, so this does not count as a caller's choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Worked example: the old address is localhost port 8080, the flag is False and
                ' the new address is a remote host, so credentials drop to False and then this
                ' stores the new address. If old and new are both local, credentials are kept.
                ' With the flag True, no address pair changes them.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same hiding rule as Url: a base-typed reference sets MyBase.UseDefaultCredentials
        ''' directly and leaves the explicit flag untouched, so the Url setter may still turn
        ''' credentials off later.
        ''' </summary>
        Public Overloads Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Storing into the base is what requests actually use. The flag update below is
                ' what makes the choice persist across later Url changes.
                MyBase.UseDefaultCredentials = value
                ' Any caller assignment, even of the value already held, marks the choice as
                ' explicit. From then on the Url setter leaves default credentials alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised only by the matching Async method, never by the blocking
        ''' call. The sender is this proxy.
        ''' </summary>
        Public Event unicastCompleted As unicastCompletedEventHandler
        
        ''' <summary>
        ''' Visual Basic creates a hidden field named broadcastCompletedEvent for this event, and
        ''' OnbroadcastOperationCompleted tests it before raising. Each event declared here has a
        ''' matching hidden field that is used the same way.
        ''' </summary>
        Public Event broadcastCompleted As broadcastCompletedEventHandler
        
        Public Event multiunicastCompleted As multiunicastCompletedEventHandler
        
        Public Event templateSMSCompleted As templateSMSCompletedEventHandler
        
        Public Event testAccountCompleted As testAccountCompletedEventHandler
        
        Public Event checkMessageCompleted As checkMessageCompletedEventHandler
        
        Public Event checkMultiMessageCompleted As checkMultiMessageCompletedEventHandler
        
        Public Event checkDeliveryReportCompleted As checkDeliveryReportCompletedEventHandler
        
        Public Event checkMultiCompleted As checkMultiCompletedEventHandler
        
        Public Event checkIdOnAllServersCompleted As checkIdOnAllServersCompletedEventHandler
        
        Public Event submitDeliveryReceivedCompleted As submitDeliveryReceivedCompletedEventHandler
        
        Public Event checkBulkDeliveryReportCompleted As checkBulkDeliveryReportCompletedEventHandler
        
        Public Event checkAppDetailsCompleted As checkAppDetailsCompletedEventHandler
        
        Public Event collectDlrsCompleted As collectDlrsCompletedEventHandler
        
        Public Event getOriginatorIdCompleted As getOriginatorIdCompletedEventHandler
        
        ''' <summary>
        ''' Each operation uses RPC style, with action urn:ValsanoTNS/ plus the operation name and a
        ''' request and response namespace of urn: plus the operation name. These strings must match
        ''' the service exactly.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/unicast", RequestNamespace:="urn:unicast", ResponseNamespace:="urn:unicast")>  _
        Public Function unicast(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Invoke finds the operation by this method's name, so the string must stay equal to
            ' the method name. The return value comes back at index 0.
            Dim results() As Object = Me.Invoke("unicast", New Object() {Sms})
            ' When Invoke returns normally, results(0) is the deserialized return part. A nil
            ' return gives Nothing, and a value of another type would raise InvalidCastException
            ' here. A SOAP fault makes Invoke throw a SoapException instead, so this line is not
            ' reached.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the completed event reports UserState as Nothing for
        ''' calls started through this overload.
        ''' </summary>
        Public Overloads Sub unicastAsync(ByVal Sms As Sms)
            Me.unicastAsync(Sms, Nothing)
        End Sub
        
        Public Overloads Sub unicastAsync(ByVal Sms As Sms, ByVal userState As Object)
            ' The delegate is built on first use and cached in the field. There is no lock, so two
            ' threads racing here would each store an equivalent delegate to the same method.
            If (Me.unicastOperationCompleted Is Nothing) Then
                Me.unicastOperationCompleted = AddressOf Me.OnunicastOperationCompleted
            End If
            ' InvokeAsync captures the caller's synchronization context. When started from a
            ' Windows Forms thread, the completion callback and the event run back on that thread.
            Me.InvokeAsync("unicast", New Object() {Sms}, Me.unicastOperationCompleted, userState)
        End Sub
        
        Private Sub OnunicastOperationCompleted(ByVal arg As Object)
            ' The hidden backing field of the event is Nothing when nobody has subscribed. The
            ' result, including any error, is then discarded.
            If (Not (Me.unicastCompletedEvent) Is Nothing) Then
                ' The argument is the InvokeCompletedEventArgs that InvokeAsync passes to its
                ' callback. Results holds the return value at index 0.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled pass through unchanged, so the handler has to check them
                ' before using the result.
                RaiseEvent unicastCompleted(Me, New unicastCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The response part is read from an element named broadcastResponse, unlike unicast, which
        ''' reads return. The name has to match the element the service sends back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/broadcast", RequestNamespace:="urn:broadcast", ResponseNamespace:="urn:broadcast")>  _
        Public Function broadcast(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("broadcastResponse")> String
            ' Same call path as unicast: the string names the operation, and the single Sms
            ' argument becomes the request part.
            Dim results() As Object = Me.Invoke("broadcast", New Object() {Sms})
            ' A nil response gives Nothing here. An empty string is not substituted.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState, so handlers of broadcastCompleted see UserState as
        ''' Nothing for these calls.
        ''' </summary>
        Public Overloads Sub broadcastAsync(ByVal Sms As Sms)
            Me.broadcastAsync(Sms, Nothing)
        End Sub
        
        Public Overloads Sub broadcastAsync(ByVal Sms As Sms, ByVal userState As Object)
            ' Lazily creates the callback once per proxy, in the same way as the unicast overload.
            If (Me.broadcastOperationCompleted Is Nothing) Then
                Me.broadcastOperationCompleted = AddressOf Me.OnbroadcastOperationCompleted
            End If
            ' InvokeAsync returns without waiting. The result arrives later through
            ' broadcastOperationCompleted, which leads to OnbroadcastOperationCompleted.
            Me.InvokeAsync("broadcast", New Object() {Sms}, Me.broadcastOperationCompleted, userState)
        End Sub
        
        Private Sub OnbroadcastOperationCompleted(ByVal arg As Object)
            ' As in the unicast handler, when nothing is subscribed the result and any error are
            ' dropped here.
            If (Not (Me.broadcastCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent broadcastCompleted(Me, New broadcastCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same Sms type as unicast and broadcast. The requests differ only in the
        ''' action, the namespaces and the multiunicastResponse element that is read back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/multiunicast", RequestNamespace:="urn:multiunicast", ResponseNamespace:="urn:multiunicast")>  _
        Public Function multiunicast(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("multiunicastResponse")> String
            Dim results() As Object = Me.Invoke("multiunicast", New Object() {Sms})
            ' The String result is returned as received, and Nothing comes back for a nil part.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub multiunicastAsync(ByVal Sms As Sms)
            Me.multiunicastAsync(Sms, Nothing)
        End Sub
        
        ''' <summary>
        ''' Both multiunicastAsync overloads end here. The one-argument form supplies Nothing as
        ''' userState.
        ''' </summary>
        Public Overloads Sub multiunicastAsync(ByVal Sms As Sms, ByVal userState As Object)
            If (Me.multiunicastOperationCompleted Is Nothing) Then
                Me.multiunicastOperationCompleted = AddressOf Me.OnmultiunicastOperationCompleted
            End If
            ' Starts the call and returns at once. Completion goes through
            ' OnmultiunicastOperationCompleted.
            Me.InvokeAsync("multiunicast", New Object() {Sms}, Me.multiunicastOperationCompleted, userState)
        End Sub
        
        Private Sub OnmultiunicastOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to multiunicastCompleted, the outcome of the call is discarded.
            If (Not (Me.multiunicastCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent multiunicastCompleted(Me, New multiunicastCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Also sends a single Sms and receives a String, read from the templateSMSResponse
        ''' element, under its own action and namespaces.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/templateSMS", RequestNamespace:="urn:templateSMS", ResponseNamespace:="urn:templateSMS")>  _
        Public Function templateSMS(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("templateSMSResponse")> String
            Dim results() As Object = Me.Invoke("templateSMS", New Object() {Sms})
            ' Nothing is returned when the response part is nil.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub templateSMSAsync(ByVal Sms As Sms)
            Me.templateSMSAsync(Sms, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback field is filled on the first asynchronous templateSMS call and reused
        ''' afterwards.
        ''' </summary>
        Public Overloads Sub templateSMSAsync(ByVal Sms As Sms, ByVal userState As Object)
            If (Me.templateSMSOperationCompleted Is Nothing) Then
                Me.templateSMSOperationCompleted = AddressOf Me.OntemplateSMSOperationCompleted
            End If
            ' The argument array holds the Sms object in the same position as the blocking
            ' templateSMS call.
            Me.InvokeAsync("templateSMS", New Object() {Sms}, Me.templateSMSOperationCompleted, userState)
        End Sub
        
        Private Sub OntemplateSMSOperationCompleted(ByVal arg As Object)
            ' Drops the completion when no handler is attached to templateSMSCompleted.
            If (Not (Me.templateSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent templateSMSCompleted(Me, New templateSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The input is a plain string, and the remainingUnits part comes back as a String with no
        ''' parsing. A caller that needs a number must convert it and handle text that is not
        ''' numeric.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/testAccount", RequestNamespace:="urn:testAccount", ResponseNamespace:="urn:testAccount")>  _
        Public Function testAccount(ByVal inputTestAccount As String) As <System.Xml.Serialization.SoapElementAttribute("remainingUnits")> String
            Dim results() As Object = Me.Invoke("testAccount", New Object() {inputTestAccount})
            ' No conversion happens beyond the cast to String, so the text is exactly what the
            ' service returned.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub testAccountAsync(ByVal inputTestAccount As String)
            Me.testAccountAsync(inputTestAccount, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy callback setup as the other operations, for testAccount.
        ''' </summary>
        Public Overloads Sub testAccountAsync(ByVal inputTestAccount As String, ByVal userState As Object)
            If (Me.testAccountOperationCompleted Is Nothing) Then
                Me.testAccountOperationCompleted = AddressOf Me.OntestAccountOperationCompleted
            End If
            ' The account string is the only request part, in both the blocking and the
            ' asynchronous form.
            Me.InvokeAsync("testAccount", New Object() {inputTestAccount}, Me.testAccountOperationCompleted, userState)
        End Sub
        
        Private Sub OntestAccountOperationCompleted(ByVal arg As Object)
            If (Not (Me.testAccountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent testAccountCompleted(Me, New testAccountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The found part is read as Boolean here, while checkMultiMessage reads a part of the same
        ''' name as String. Each attribute must keep its own return type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkMessage", RequestNamespace:="urn:checkMessage", ResponseNamespace:="urn:checkMessage")>  _
        Public Function checkMessage(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("found")> Boolean
            Dim results() As Object = Me.Invoke("checkMessage", New Object() {vbIdTime})
            ' CType turns a Nothing result into False, so a missing value and a negative answer
            ' look the same to the caller.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub checkMessageAsync(ByVal vbIdTime As String)
            Me.checkMessageAsync(vbIdTime, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the checkMessage callback on first use. The vbIdTime argument travels as it does
        ''' in the blocking call.
        ''' </summary>
        Public Overloads Sub checkMessageAsync(ByVal vbIdTime As String, ByVal userState As Object)
            If (Me.checkMessageOperationCompleted Is Nothing) Then
                Me.checkMessageOperationCompleted = AddressOf Me.OncheckMessageOperationCompleted
            End If
            Me.InvokeAsync("checkMessage", New Object() {vbIdTime}, Me.checkMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckMessageOperationCompleted(ByVal arg As Object)
            ' A call made with no checkMessageCompleted subscriber finishes silently.
            If (Not (Me.checkMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkMessageCompleted(Me, New checkMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the same vbIdTime string as checkMessage but returns the found element as text
        ''' rather than Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkMultiMessage", RequestNamespace:="urn:checkMultiMessage", ResponseNamespace:="urn:checkMultiMessage")>  _
        Public Function checkMultiMessage(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("found")> String
            Dim results() As Object = Me.Invoke("checkMultiMessage", New Object() {vbIdTime})
            ' A nil result stays Nothing here, unlike checkMessage, which turns it into False.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub checkMultiMessageAsync(ByVal vbIdTime As String)
            Me.checkMultiMessageAsync(vbIdTime, Nothing)
        End Sub
        
        Public Overloads Sub checkMultiMessageAsync(ByVal vbIdTime As String, ByVal userState As Object)
            If (Me.checkMultiMessageOperationCompleted Is Nothing) Then
                Me.checkMultiMessageOperationCompleted = AddressOf Me.OncheckMultiMessageOperationCompleted
            End If
            Me.InvokeAsync("checkMultiMessage", New Object() {vbIdTime}, Me.checkMultiMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckMultiMessageOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkMultiMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkMultiMessageCompleted(Me, New checkMultiMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkDeliveryReport", RequestNamespace:="urn:checkDeliveryReport", ResponseNamespace:="urn:checkDeliveryReport")>  _
        Public Function checkDeliveryReport() As <System.Xml.Serialization.SoapElementAttribute("parameters")> DeliveryReport
            ' New Object(-1) {} is a zero-length array, so this operation sends no parameters,
            ' only the header.
            Dim results() As Object = Me.Invoke("checkDeliveryReport", New Object(-1) {})
            ' A nil parameters part comes back as Nothing rather than an empty DeliveryReport, so
            ' callers must test for Nothing before reading it.
            Return CType(results(0),DeliveryReport)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState. There are no operation arguments to pass.
        ''' </summary>
        Public Overloads Sub checkDeliveryReportAsync()
            Me.checkDeliveryReportAsync(Nothing)
        End Sub
        
        Public Overloads Sub checkDeliveryReportAsync(ByVal userState As Object)
            ' Lazily binds OncheckDeliveryReportOperationCompleted, the same as every other Async
            ' overload here.
            If (Me.checkDeliveryReportOperationCompleted Is Nothing) Then
                Me.checkDeliveryReportOperationCompleted = AddressOf Me.OncheckDeliveryReportOperationCompleted
            End If
            ' The async form also sends an empty argument array, so the order of the two
            ' overloads' arguments has nothing to match.
            Me.InvokeAsync("checkDeliveryReport", New Object(-1) {}, Me.checkDeliveryReportOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckDeliveryReportOperationCompleted(ByVal arg As Object)
            ' Without a checkDeliveryReportCompleted subscriber the report is discarded.
            If (Not (Me.checkDeliveryReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkDeliveryReportCompleted(Me, New checkDeliveryReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one chkMultiReq object and reads a chkMultiRes from the element of the same name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkMulti", RequestNamespace:="urn:checkMulti", ResponseNamespace:="urn:checkMulti")>  _
        Public Function checkMulti(ByVal chkMultiReq As chkMultiReq) As <System.Xml.Serialization.SoapElementAttribute("chkMultiRes")> chkMultiRes
            Dim results() As Object = Me.Invoke("checkMulti", New Object() {chkMultiReq})
            ' The response object is returned as deserialized, or Nothing when the part is nil.
            Return CType(results(0),chkMultiRes)
        End Function
        
        Public Overloads Sub checkMultiAsync(ByVal chkMultiReq As chkMultiReq)
            Me.checkMultiAsync(chkMultiReq, Nothing)
        End Sub
        
        Public Overloads Sub checkMultiAsync(ByVal chkMultiReq As chkMultiReq, ByVal userState As Object)
            If (Me.checkMultiOperationCompleted Is Nothing) Then
                Me.checkMultiOperationCompleted = AddressOf Me.OncheckMultiOperationCompleted
            End If
            ' The chkMultiReq object is the only element of the argument array.
            Me.InvokeAsync("checkMulti", New Object() {chkMultiReq}, Me.checkMultiOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckMultiOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkMultiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkMultiCompleted(Me, New checkMultiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shares chkMultiReq and chkMultiRes with checkMulti but sends its own action and
        ''' namespace and reads the checkIdOnAllServersRes element. A change to either shared type
        ''' affects both operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkIdOnAllServers", RequestNamespace:="urn:checkIdOnAllServers", ResponseNamespace:="urn:checkIdOnAllServers")>  _
        Public Function checkIdOnAllServers(ByVal checkIdOnAllServersReq As chkMultiReq) As <System.Xml.Serialization.SoapElementAttribute("checkIdOnAllServersRes")> chkMultiRes
            Dim results() As Object = Me.Invoke("checkIdOnAllServers", New Object() {checkIdOnAllServersReq})
            ' Cast to the same chkMultiRes type as checkMulti, so both results can be handled by
            ' the same caller code.
            Return CType(results(0),chkMultiRes)
        End Function
        
        Public Overloads Sub checkIdOnAllServersAsync(ByVal checkIdOnAllServersReq As chkMultiReq)
            Me.checkIdOnAllServersAsync(checkIdOnAllServersReq, Nothing)
        End Sub
        
        Public Overloads Sub checkIdOnAllServersAsync(ByVal checkIdOnAllServersReq As chkMultiReq, ByVal userState As Object)
            If (Me.checkIdOnAllServersOperationCompleted Is Nothing) Then
                Me.checkIdOnAllServersOperationCompleted = AddressOf Me.OncheckIdOnAllServersOperationCompleted
            End If
            ' Starts checkIdOnAllServers without blocking. The result is delivered through
            ' OncheckIdOnAllServersOperationCompleted.
            Me.InvokeAsync("checkIdOnAllServers", New Object() {checkIdOnAllServersReq}, Me.checkIdOnAllServersOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckIdOnAllServersOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkIdOnAllServersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkIdOnAllServersCompleted(Me, New checkIdOnAllServersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The ids travel as one string part. This method passes them unchanged, so any formatting
        ''' inside the string is up to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/submitDeliveryReceived", RequestNamespace:="urn:submitDeliveryReceived", ResponseNamespace:="urn:submitDeliveryReceived")>  _
        Public Function submitDeliveryReceived(ByVal ids As String) As <System.Xml.Serialization.SoapElementAttribute("return")> Boolean
            ' Success comes back as a Boolean. CType maps a Nothing result to False.
            Dim results() As Object = Me.Invoke("submitDeliveryReceived", New Object() {ids})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub submitDeliveryReceivedAsync(ByVal ids As String)
            Me.submitDeliveryReceivedAsync(ids, Nothing)
        End Sub
        
        Public Overloads Sub submitDeliveryReceivedAsync(ByVal ids As String, ByVal userState As Object)
            If (Me.submitDeliveryReceivedOperationCompleted Is Nothing) Then
                Me.submitDeliveryReceivedOperationCompleted = AddressOf Me.OnsubmitDeliveryReceivedOperationCompleted
            End If
            ' Both submitDeliveryReceivedAsync overloads end here, with the ids string as the only
            ' argument.
            Me.InvokeAsync("submitDeliveryReceived", New Object() {ids}, Me.submitDeliveryReceivedOperationCompleted, userState)
        End Sub
        
        Private Sub OnsubmitDeliveryReceivedOperationCompleted(ByVal arg As Object)
            If (Not (Me.submitDeliveryReceivedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent submitDeliveryReceivedCompleted(Me, New submitDeliveryReceivedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the vbIdTime string and reads the dlrs element as an arrayOfDlrs object.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkBulkDeliveryReport", RequestNamespace:="urn:checkBulkDeliveryReport", ResponseNamespace:="urn:checkBulkDeliveryReport")>  _
        Public Function checkBulkDeliveryReport(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("dlrs")> arrayOfDlrs
            Dim results() As Object = Me.Invoke("checkBulkDeliveryReport", New Object() {vbIdTime})
            ' Nothing is returned when the dlrs part is nil, so callers must check before reading
            ' the array.
            Return CType(results(0),arrayOfDlrs)
        End Function
        
        Public Overloads Sub checkBulkDeliveryReportAsync(ByVal vbIdTime As String)
            Me.checkBulkDeliveryReportAsync(vbIdTime, Nothing)
        End Sub
        
        Public Overloads Sub checkBulkDeliveryReportAsync(ByVal vbIdTime As String, ByVal userState As Object)
            If (Me.checkBulkDeliveryReportOperationCompleted Is Nothing) Then
                Me.checkBulkDeliveryReportOperationCompleted = AddressOf Me.OncheckBulkDeliveryReportOperationCompleted
            End If
            ' The asynchronous form sends the same single argument as checkBulkDeliveryReport.
            Me.InvokeAsync("checkBulkDeliveryReport", New Object() {vbIdTime}, Me.checkBulkDeliveryReportOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckBulkDeliveryReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkBulkDeliveryReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkBulkDeliveryReportCompleted(Me, New checkBulkDeliveryReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends an appInput object and reads the appInfo element into an AppDetails object.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkAppDetails", RequestNamespace:="urn:checkAppDetails", ResponseNamespace:="urn:checkAppDetails")>  _
        Public Function checkAppDetails(ByVal app As appInput) As <System.Xml.Serialization.SoapElementAttribute("appInfo")> AppDetails
            Dim results() As Object = Me.Invoke("checkAppDetails", New Object() {app})
            ' The AppDetails object is returned as deserialized, or Nothing for a nil part.
            Return CType(results(0),AppDetails)
        End Function
        
        Public Overloads Sub checkAppDetailsAsync(ByVal app As appInput)
            Me.checkAppDetailsAsync(app, Nothing)
        End Sub
        
        Public Overloads Sub checkAppDetailsAsync(ByVal app As appInput, ByVal userState As Object)
            If (Me.checkAppDetailsOperationCompleted Is Nothing) Then
                Me.checkAppDetailsOperationCompleted = AddressOf Me.OncheckAppDetailsOperationCompleted
            End If
            ' Same pattern: lazily bound callback, single argument, caller's userState passed
            ' through.
            Me.InvokeAsync("checkAppDetails", New Object() {app}, Me.checkAppDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckAppDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkAppDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkAppDetailsCompleted(Me, New checkAppDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like checkDeliveryReport, this sends no arguments and reads an element named parameters,
        ''' but deserializes it as BulkDeliveryReport. The same element name maps to different types
        ''' in the two operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/collectDlrs", RequestNamespace:="urn:collectDlrs", ResponseNamespace:="urn:collectDlrs")>  _
        Public Function collectDlrs() As <System.Xml.Serialization.SoapElementAttribute("parameters")> BulkDeliveryReport
            ' The zero-length array means only the header goes out with the request.
            Dim results() As Object = Me.Invoke("collectDlrs", New Object(-1) {})
            Return CType(results(0),BulkDeliveryReport)
        End Function
        
        Public Overloads Sub collectDlrsAsync()
            Me.collectDlrsAsync(Nothing)
        End Sub
        
        Public Overloads Sub collectDlrsAsync(ByVal userState As Object)
            If (Me.collectDlrsOperationCompleted Is Nothing) Then
                Me.collectDlrsOperationCompleted = AddressOf Me.OncollectDlrsOperationCompleted
            End If
            ' The empty argument array matches the blocking collectDlrs call.
            Me.InvokeAsync("collectDlrs", New Object(-1) {}, Me.collectDlrsOperationCompleted, userState)
        End Sub
        
        Private Sub OncollectDlrsOperationCompleted(ByVal arg As Object)
            If (Not (Me.collectDlrsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent collectDlrsCompleted(Me, New collectDlrsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the senderId string and returns the id element as a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/getOriginatorId", RequestNamespace:="urn:getOriginatorId", ResponseNamespace:="urn:getOriginatorId")>  _
        Public Function getOriginatorId(ByVal senderId As String) As <System.Xml.Serialization.SoapElementAttribute("id")> String
            Dim results() As Object = Me.Invoke("getOriginatorId", New Object() {senderId})
            ' A nil id part gives Nothing rather than an empty string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getOriginatorIdAsync(ByVal senderId As String)
            Me.getOriginatorIdAsync(senderId, Nothing)
        End Sub
        
        Public Overloads Sub getOriginatorIdAsync(ByVal senderId As String, ByVal userState As Object)
            If (Me.getOriginatorIdOperationCompleted Is Nothing) Then
                Me.getOriginatorIdOperationCompleted = AddressOf Me.OngetOriginatorIdOperationCompleted
            End If
            ' Starts getOriginatorId without blocking. OngetOriginatorIdOperationCompleted
            ' receives the outcome.
            Me.InvokeAsync("getOriginatorId", New Object() {senderId}, Me.getOriginatorIdOperationCompleted, userState)
        End Sub
        
        Private Sub OngetOriginatorIdOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when getOriginatorIdCompleted has no handlers.
            If (Not (Me.getOriginatorIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getOriginatorIdCompleted(Me, New getOriginatorIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base method with one that only forwards to it. The pending call
        ''' started with this userState is cancelled, and its completion then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards unchanged, so cancellation behaves exactly as in the base class.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Worked examples: localhost on port 8080 gives True. Localhost on port 80 gives False
        ''' because the port is below 1024. A host name compared ignoring case means LOCALHOST also
        ''' counts. A loopback address written as digits gives False, because only the host text is
        ''' compared.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal serviceUrl As String) As Boolean
            ' Nothing and empty addresses count as non-local and skip Uri parsing.
            If ((serviceUrl Is Nothing)  _
                        OrElse (serviceUrl Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address makes the Uri constructor throw. That exception
            ' passes out of the constructor or the Url setter that called this.
            Dim wsUri As System.Uri = New System.Uri(serviceUrl)
            ' An address with no explicit port takes its scheme's default, 80 for http and 443 for
            ' https. Both are below 1024, so such addresses are never treated as local here.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Both the port and the host test passed.
                Return true
            End If
            ' Any other host, or localhost on a low port, falls through to here.
            Return false
        End Function
    End Class
    
End Namespace
