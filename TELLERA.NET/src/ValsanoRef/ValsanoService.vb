Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValsanoRef
    
    ''' <summary>
    ''' SOAP client for the messaging service, using RPC-style calls in the "urn:ValsanoTNS"
    ''' binding. Each operation has a blocking form, which returns the reply or throws, and a
    ''' background form, which reports through a matching *Completed event. The SOAP action, request
    ''' namespace and reply element name in each method's attributes must match the service exactly;
    ''' changing any of them breaks that call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ValsanoBinding", [Namespace]:="urn:ValsanoTNS")>  _
    Public Class ValsanoService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation's SoapHeader attribute names the AuthHeaderValue property, so whatever
        ''' header is held here when a call starts goes out with that call. Renaming the property
        ''' without changing those attributes breaks every operation.
        ''' </summary>
        Private authHeaderValueField As AuthHeader
        
        ''' <summary>
        ''' One completion callback per operation. Each is created on first background use and
        ''' reused afterwards, so repeated calls allocate no new delegate.
        ''' </summary>
        Private unicastOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by broadcastAsync on its first run and pointed at OnbroadcastOperationCompleted;
        ''' it stays Nothing for an instance that only uses the blocking broadcast.
        ''' </summary>
        Private broadcastOperationCompleted As System.Threading.SendOrPostCallback
        
        Private multiunicastOperationCompleted As System.Threading.SendOrPostCallback
        
        Private templateSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Used by testAccountAsync, whose argument is a plain string rather than an Sms; the
        ''' caching of the callback works the same way as for the other operations.
        ''' </summary>
        Private testAccountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkMultiMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Both checkDeliveryReportAsync overloads share this delegate, because the overload
        ''' without a state simply forwards Nothing to the other one.
        ''' </summary>
        Private checkDeliveryReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkMultiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkIdOnAllServersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private submitDeliveryReceivedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkBulkDeliveryReportOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is the last of the per-operation callbacks. A new operation needs its own field
        ''' here, its own Completed event and its own On...OperationCompleted method, following the
        ''' same pattern.
        ''' </summary>
        Private checkAppDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True when the caller chose UseDefaultCredentials, or when the starting address was not
        ''' local. When false, a later move to a non-local address may switch default credentials
        ''' back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The starting address comes from application settings. A local address on a high port
        ''' gets the Windows credentials of the current user, but only as a default that later
        ''' changes can undo.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first. The assignment below then goes through this class's
            ' Url setter while the flag still holds its default of False.
            MyBase.New
            ' The address is read from settings once, when the instance is built. Changing the
            ' setting later does not move instances that already exist.
            Me.Url = My.MySettings.Default.TELLERA_NET_ValsanoRef_ValsanoService
            ' The flag stays false here because these credentials were chosen by this constructor,
            ' not by the caller. The Url setter relies on that to drop them when the address moves
            ' off the local host.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through this class's UseDefaultCredentials setter, which
                ' also sets the flag to True. The next line must follow it to put the flag back to
                ' False. Swapping the two lines would leave the flag True, and the Url setter
                ' would then never drop these credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting address counts as an explicit choice, so later Url changes
                ' never alter credentials for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This is a plain stored value with no checks, and assigning Nothing is accepted. Every
        ''' operation reads whatever is held here at the moment it starts, so set it before the
        ''' first call.
        ''' </summary>
        Public Property AuthHeaderValue() As AuthHeader
            Get
                Return Me.authHeaderValueField
            End Get
            Set
                Me.authHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is declared with Overloads rather than Overrides, so it hides the base Url only for
        ''' code that holds this object as ValsanoService. Setting Url through a
        ''' SoapHttpClientProtocol reference reaches the base setter and skips the credential
        ''' handling below.
        ''' </summary>
        Public Overloads Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: the settings address is on host localhost, port 8080, so the
                ' constructor turns default credentials on and leaves the flag False. Setting Url
                ' to an address on another host then makes all three tests true, and credentials
                ' go off. Moving back to localhost later does not turn them on again. AndAlso
                ' stops at the first false test, so the new value is parsed, and can throw, only
                ' when the first two tests hold.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly so the flag stays False. Going
                    ' through Me.UseDefaultCredentials would mark the choice as explicit and
                    ' freeze all later changes.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The address is stored only after the credential check, because that check reads
                ' the previous address from MyBase.Url. Storing first would compare the new
                ' address with itself, and credentials would never be dropped.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like Url, this hides the base property rather than overriding it. The flag is set only
        ''' when the value is assigned through a ValsanoService reference.
        ''' </summary>
        Public Overloads Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Setting this from outside, to either value, fixes the choice so that later Url
                ' changes leave it alone.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' VB keeps each event's handlers in a hidden field named after the event plus "Event"
        ''' (unicastCompletedEvent here). The completion methods below test that field.
        ''' </summary>
        Public Event unicastCompleted As unicastCompletedEventHandler
        
        ''' <summary>
        ''' Raised only by OnbroadcastOperationCompleted after broadcastAsync finishes. The blocking
        ''' broadcast returns its reply directly and raises nothing.
        ''' </summary>
        Public Event broadcastCompleted As broadcastCompletedEventHandler
        
        Public Event multiunicastCompleted As multiunicastCompletedEventHandler
        
        Public Event templateSMSCompleted As templateSMSCompletedEventHandler
        
        Public Event testAccountCompleted As testAccountCompletedEventHandler
        
        ''' <summary>
        ''' Its arguments carry the results array of checkMessageAsync unchanged, alongside Error,
        ''' Cancelled and UserState.
        ''' </summary>
        Public Event checkMessageCompleted As checkMessageCompletedEventHandler
        
        Public Event checkMultiMessageCompleted As checkMultiMessageCompletedEventHandler
        
        Public Event checkDeliveryReportCompleted As checkDeliveryReportCompletedEventHandler
        
        Public Event checkMultiCompleted As checkMultiCompletedEventHandler
        
        Public Event checkIdOnAllServersCompleted As checkIdOnAllServersCompletedEventHandler
        
        Public Event submitDeliveryReceivedCompleted As submitDeliveryReceivedCompletedEventHandler
        
        Public Event checkBulkDeliveryReportCompleted As checkBulkDeliveryReportCompletedEventHandler
        
        ''' <summary>
        ''' A handler attached after checkAppDetailsAsync has started still receives that call's
        ''' completion, because the handler field is tested only when the reply arrives.
        ''' </summary>
        Public Event checkAppDetailsCompleted As checkAppDetailsCompletedEventHandler
        
        ''' <summary>
        ''' With the header attribute's default direction, AuthHeaderValue is written into the
        ''' request only, and nothing from the reply is copied back into it. The name "return" on
        ''' the result must match the reply part the service sends. The other operations use their
        ''' own names, such as broadcastResponse or found.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/unicast", RequestNamespace:="urn:unicast", ResponseNamespace:="urn:unicast")>  _
        Public Function unicast(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' The string passed to Invoke must equal this method's name, because the base class
            ' finds the SOAP attributes of the calling method by that name. Renaming the function
            ' alone breaks the call. The single return value is always at index 0.
            Dim results() As Object = Me.Invoke("unicast", New Object() {Sms})
            ' If the reply carries no value, results(0) is Nothing, and the conversion yields
            ' Nothing rather than throwing. Callers must allow for a Nothing string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the state, so a call started here cannot be told apart from others in
        ''' unicastCompleted or picked out by CancelAsync.
        ''' </summary>
        Public Overloads Sub unicastAsync(ByVal Sms As Sms)
            Me.unicastAsync(Sms, Nothing)
        End Sub
        
        ''' <summary>
        ''' The background call captures the current synchronization context. If it starts on the
        ''' Windows Forms UI thread, unicastCompleted is raised back on that thread. userState is
        ''' handed back unchanged in the event arguments and is the key CancelAsync uses.
        ''' </summary>
        Public Overloads Sub unicastAsync(ByVal Sms As Sms, ByVal userState As Object)
            ' The delegate is created once and bound to this instance, so every unicast completion
            ' comes back to this object's OnunicastOperationCompleted.
            If (Me.unicastOperationCompleted Is Nothing) Then
                Me.unicastOperationCompleted = AddressOf Me.OnunicastOperationCompleted
            End If
            ' Returns without waiting for the reply. A failure while the call runs does not throw
            ' here; it shows up later as Error in the unicastCompleted arguments.
            Me.InvokeAsync("unicast", New Object() {Sms}, Me.unicastOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the context captured when unicastAsync started, not necessarily on the thread
        ''' that carried out the request.
        ''' </summary>
        Private Sub OnunicastOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the result, including any error, is dropped without
            ' notice.
            If (Not (Me.unicastCompletedEvent) Is Nothing) Then
                ' Results, Error, Cancelled and UserState are copied through unchanged. When Error
                ' is set, the caller must check it before using the result.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' RaiseEvent runs the handlers one after another inside this call. A slow handler
                ' therefore holds up other work queued on the captured context, such as a UI
                ' thread.
                RaiseEvent unicastCompleted(Me, New unicastCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as unicast, but the reply part is named broadcastResponse. The SOAP action
        ''' and both namespaces here belong to broadcast alone.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/broadcast", RequestNamespace:="urn:broadcast", ResponseNamespace:="urn:broadcast")>  _
        Public Function broadcast(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("broadcastResponse")> String
            Dim results() As Object = Me.Invoke("broadcast", New Object() {Sms})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub broadcastAsync(ByVal Sms As Sms)
            Me.broadcastAsync(Sms, Nothing)
        End Sub
        
        ''' <summary>
        ''' The state given here comes back as UserState in broadcastCompleted. That is how a caller
        ''' with several broadcasts in flight matches each reply to its request.
        ''' </summary>
        Public Overloads Sub broadcastAsync(ByVal Sms As Sms, ByVal userState As Object)
            If (Me.broadcastOperationCompleted Is Nothing) Then
                Me.broadcastOperationCompleted = AddressOf Me.OnbroadcastOperationCompleted
            End If
            Me.InvokeAsync("broadcast", New Object() {Sms}, Me.broadcastOperationCompleted, userState)
        End Sub
        
        Private Sub OnbroadcastOperationCompleted(ByVal arg As Object)
            ' The hidden broadcastCompletedEvent field is tested at the moment of completion, so
            ' handlers removed before then receive nothing.
            If (Not (Me.broadcastCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent broadcastCompleted(Me, New broadcastCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' multiunicast takes the same Sms type as unicast, broadcast and templateSMS. Only the
        ''' SOAP action, the namespaces and the reply name tell these four operations apart on the
        ''' wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/multiunicast", RequestNamespace:="urn:multiunicast", ResponseNamespace:="urn:multiunicast")>  _
        Public Function multiunicast(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("multiunicastResponse")> String
            Dim results() As Object = Me.Invoke("multiunicast", New Object() {Sms})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub multiunicastAsync(ByVal Sms As Sms)
            Me.multiunicastAsync(Sms, Nothing)
        End Sub
        
        Public Overloads Sub multiunicastAsync(ByVal Sms As Sms, ByVal userState As Object)
            If (Me.multiunicastOperationCompleted Is Nothing) Then
                Me.multiunicastOperationCompleted = AddressOf Me.OnmultiunicastOperationCompleted
            End If
            Me.InvokeAsync("multiunicast", New Object() {Sms}, Me.multiunicastOperationCompleted, userState)
        End Sub
        
        Private Sub OnmultiunicastOperationCompleted(ByVal arg As Object)
            If (Not (Me.multiunicastCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent multiunicastCompleted(Me, New multiunicastCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply part is named templateSMSResponse and is returned as a String, just as for
        ''' unicast and broadcast.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/templateSMS", RequestNamespace:="urn:templateSMS", ResponseNamespace:="urn:templateSMS")>  _
        Public Function templateSMS(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("templateSMSResponse")> String
            Dim results() As Object = Me.Invoke("templateSMS", New Object() {Sms})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub templateSMSAsync(ByVal Sms As Sms)
            Me.templateSMSAsync(Sms, Nothing)
        End Sub
        
        Public Overloads Sub templateSMSAsync(ByVal Sms As Sms, ByVal userState As Object)
            If (Me.templateSMSOperationCompleted Is Nothing) Then
                Me.templateSMSOperationCompleted = AddressOf Me.OntemplateSMSOperationCompleted
            End If
            Me.InvokeAsync("templateSMS", New Object() {Sms}, Me.templateSMSOperationCompleted, userState)
        End Sub
        
        Private Sub OntemplateSMSOperationCompleted(ByVal arg As Object)
            If (Not (Me.templateSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent templateSMSCompleted(Me, New templateSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' testAccount sends a single string rather than an Sms, and its reply part is named
        ''' remainingUnits. The value comes back as a String, so any numeric use requires the caller
        ''' to parse it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/testAccount", RequestNamespace:="urn:testAccount", ResponseNamespace:="urn:testAccount")>  _
        Public Function testAccount(ByVal inputTestAccount As String) As <System.Xml.Serialization.SoapElementAttribute("remainingUnits")> String
            Dim results() As Object = Me.Invoke("testAccount", New Object() {inputTestAccount})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub testAccountAsync(ByVal inputTestAccount As String)
            Me.testAccountAsync(inputTestAccount, Nothing)
        End Sub
        
        Public Overloads Sub testAccountAsync(ByVal inputTestAccount As String, ByVal userState As Object)
            If (Me.testAccountOperationCompleted Is Nothing) Then
                Me.testAccountOperationCompleted = AddressOf Me.OntestAccountOperationCompleted
            End If
            Me.InvokeAsync("testAccount", New Object() {inputTestAccount}, Me.testAccountOperationCompleted, userState)
        End Sub
        
        Private Sub OntestAccountOperationCompleted(ByVal arg As Object)
            If (Not (Me.testAccountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent testAccountCompleted(Me, New testAccountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply part found is declared as a Boolean here, so the serializer must be able to
        ''' read the service's value as true or false.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkMessage", RequestNamespace:="urn:checkMessage", ResponseNamespace:="urn:checkMessage")>  _
        Public Function checkMessage(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("found")> Boolean
            Dim results() As Object = Me.Invoke("checkMessage", New Object() {vbIdTime})
            ' CType turns a reply of Nothing into False, so a missing value reads the same as a
            ' False reply.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub checkMessageAsync(ByVal vbIdTime As String)
            Me.checkMessageAsync(vbIdTime, Nothing)
        End Sub
        
        Public Overloads Sub checkMessageAsync(ByVal vbIdTime As String, ByVal userState As Object)
            If (Me.checkMessageOperationCompleted Is Nothing) Then
                Me.checkMessageOperationCompleted = AddressOf Me.OncheckMessageOperationCompleted
            End If
            Me.InvokeAsync("checkMessage", New Object() {vbIdTime}, Me.checkMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckMessageOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkMessageCompleted(Me, New checkMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' checkMultiMessage also names its reply part found, but it returns a String rather than
        ''' the Boolean checkMessage returns. Each declaration must match what the service sends for
        ''' that operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkMultiMessage", RequestNamespace:="urn:checkMultiMessage", ResponseNamespace:="urn:checkMultiMessage")>  _
        Public Function checkMultiMessage(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("found")> String
            Dim results() As Object = Me.Invoke("checkMultiMessage", New Object() {vbIdTime})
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
        
        ''' <summary>
        ''' The reply part named parameters is read as a DeliveryReport object. If the service sends
        ''' none, the result is Nothing, and callers must test for it before reading any members.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkDeliveryReport", RequestNamespace:="urn:checkDeliveryReport", ResponseNamespace:="urn:checkDeliveryReport")>  _
        Public Function checkDeliveryReport() As <System.Xml.Serialization.SoapElementAttribute("parameters")> DeliveryReport
            ' This operation takes no arguments. The zero-length array (upper bound -1) sends a
            ' request with no parameters.
            Dim results() As Object = Me.Invoke("checkDeliveryReport", New Object(-1) {})
            Return CType(results(0),DeliveryReport)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as the state. The operation itself takes no arguments, so this overload
        ''' has no parameters at all.
        ''' </summary>
        Public Overloads Sub checkDeliveryReportAsync()
            Me.checkDeliveryReportAsync(Nothing)
        End Sub
        
        Public Overloads Sub checkDeliveryReportAsync(ByVal userState As Object)
            If (Me.checkDeliveryReportOperationCompleted Is Nothing) Then
                Me.checkDeliveryReportOperationCompleted = AddressOf Me.OncheckDeliveryReportOperationCompleted
            End If
            ' Uses the same empty argument array as the blocking form; the only value passed
            ' through is userState.
            Me.InvokeAsync("checkDeliveryReport", New Object(-1) {}, Me.checkDeliveryReportOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckDeliveryReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkDeliveryReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkDeliveryReportCompleted(Me, New checkDeliveryReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' checkMulti and checkIdOnAllServers share the chkMultiReq and chkMultiRes types but
        ''' differ in SOAP action, namespaces and reply part name. The same request object can
        ''' therefore be sent to either operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkMulti", RequestNamespace:="urn:checkMulti", ResponseNamespace:="urn:checkMulti")>  _
        Public Function checkMulti(ByVal chkMultiReq As chkMultiReq) As <System.Xml.Serialization.SoapElementAttribute("chkMultiRes")> chkMultiRes
            Dim results() As Object = Me.Invoke("checkMulti", New Object() {chkMultiReq})
            Return CType(results(0),chkMultiRes)
        End Function
        
        Public Overloads Sub checkMultiAsync(ByVal chkMultiReq As chkMultiReq)
            Me.checkMultiAsync(chkMultiReq, Nothing)
        End Sub
        
        Public Overloads Sub checkMultiAsync(ByVal chkMultiReq As chkMultiReq, ByVal userState As Object)
            If (Me.checkMultiOperationCompleted Is Nothing) Then
                Me.checkMultiOperationCompleted = AddressOf Me.OncheckMultiOperationCompleted
            End If
            Me.InvokeAsync("checkMulti", New Object() {chkMultiReq}, Me.checkMultiOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckMultiOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkMultiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkMultiCompleted(Me, New checkMultiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' In RPC style, the parameter name becomes the element name in the request. Renaming
        ''' checkIdOnAllServersReq, or any other parameter in this class, changes what the service
        ''' receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkIdOnAllServers", RequestNamespace:="urn:checkIdOnAllServers", ResponseNamespace:="urn:checkIdOnAllServers")>  _
        Public Function checkIdOnAllServers(ByVal checkIdOnAllServersReq As chkMultiReq) As <System.Xml.Serialization.SoapElementAttribute("checkIdOnAllServersRes")> chkMultiRes
            Dim results() As Object = Me.Invoke("checkIdOnAllServers", New Object() {checkIdOnAllServersReq})
            Return CType(results(0),chkMultiRes)
        End Function
        
        Public Overloads Sub checkIdOnAllServersAsync(ByVal checkIdOnAllServersReq As chkMultiReq)
            Me.checkIdOnAllServersAsync(checkIdOnAllServersReq, Nothing)
        End Sub
        
        Public Overloads Sub checkIdOnAllServersAsync(ByVal checkIdOnAllServersReq As chkMultiReq, ByVal userState As Object)
            If (Me.checkIdOnAllServersOperationCompleted Is Nothing) Then
                Me.checkIdOnAllServersOperationCompleted = AddressOf Me.OncheckIdOnAllServersOperationCompleted
            End If
            Me.InvokeAsync("checkIdOnAllServers", New Object() {checkIdOnAllServersReq}, Me.checkIdOnAllServersOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckIdOnAllServersOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkIdOnAllServersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkIdOnAllServersCompleted(Me, New checkIdOnAllServersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like unicast, this operation names its reply part return. The Boolean conversion below
        ''' turns a missing value into False.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/submitDeliveryReceived", RequestNamespace:="urn:submitDeliveryReceived", ResponseNamespace:="urn:submitDeliveryReceived")>  _
        Public Function submitDeliveryReceived(ByVal ids As String) As <System.Xml.Serialization.SoapElementAttribute("return")> Boolean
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
            Me.InvokeAsync("submitDeliveryReceived", New Object() {ids}, Me.submitDeliveryReceivedOperationCompleted, userState)
        End Sub
        
        Private Sub OnsubmitDeliveryReceivedOperationCompleted(ByVal arg As Object)
            If (Not (Me.submitDeliveryReceivedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent submitDeliveryReceivedCompleted(Me, New submitDeliveryReceivedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply part dlrs is read as an arrayOfDlrs object built by the serializer; an absent
        ''' value gives Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkBulkDeliveryReport", RequestNamespace:="urn:checkBulkDeliveryReport", ResponseNamespace:="urn:checkBulkDeliveryReport")>  _
        Public Function checkBulkDeliveryReport(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("dlrs")> arrayOfDlrs
            Dim results() As Object = Me.Invoke("checkBulkDeliveryReport", New Object() {vbIdTime})
            Return CType(results(0),arrayOfDlrs)
        End Function
        
        Public Overloads Sub checkBulkDeliveryReportAsync(ByVal vbIdTime As String)
            Me.checkBulkDeliveryReportAsync(vbIdTime, Nothing)
        End Sub
        
        Public Overloads Sub checkBulkDeliveryReportAsync(ByVal vbIdTime As String, ByVal userState As Object)
            If (Me.checkBulkDeliveryReportOperationCompleted Is Nothing) Then
                Me.checkBulkDeliveryReportOperationCompleted = AddressOf Me.OncheckBulkDeliveryReportOperationCompleted
            End If
            Me.InvokeAsync("checkBulkDeliveryReport", New Object() {vbIdTime}, Me.checkBulkDeliveryReportOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckBulkDeliveryReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkBulkDeliveryReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkBulkDeliveryReportCompleted(Me, New checkBulkDeliveryReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the only two-argument operation here. The Async form below builds its argument
        ''' array in the same order, and both must change together if the service's parameter list
        ''' changes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkAppDetails", RequestNamespace:="urn:checkAppDetails", ResponseNamespace:="urn:checkAppDetails")>  _
        Public Function checkAppDetails(ByVal appName As String, ByVal appVersion As String) As <System.Xml.Serialization.SoapElementAttribute("appInfo")> AppDetails
            ' The arguments are sent in this array's order, appName then appVersion, matching the
            ' parameter order the service expects.
            Dim results() As Object = Me.Invoke("checkAppDetails", New Object() {appName, appVersion})
            Return CType(results(0),AppDetails)
        End Function
        
        Public Overloads Sub checkAppDetailsAsync(ByVal appName As String, ByVal appVersion As String)
            Me.checkAppDetailsAsync(appName, appVersion, Nothing)
        End Sub
        
        Public Overloads Sub checkAppDetailsAsync(ByVal appName As String, ByVal appVersion As String, ByVal userState As Object)
            If (Me.checkAppDetailsOperationCompleted Is Nothing) Then
                Me.checkAppDetailsOperationCompleted = AddressOf Me.OncheckAppDetailsOperationCompleted
            End If
            ' Builds the same two-element array as checkAppDetails, so both forms send identical
            ' requests and differ only in how the reply is delivered.
            Me.InvokeAsync("checkAppDetails", New Object() {appName, appVersion}, Me.checkAppDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckAppDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkAppDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkAppDetailsCompleted(Me, New checkAppDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This makes the base class's protected cancel public. It cancels the pending call started
        ''' with the same userState, so a call started with Nothing cannot be singled out.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Only calls started through the Async methods can be reached this way. A blocking
            ' call already in progress is not affected.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing or empty address counts as not local, so the constructor leaves
            ' credentials explicit when no address is configured.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws UriFormatException for a relative or malformed address, so any
            ' address given to Url must be absolute.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Uri.Port reports the scheme's default when the address gives none, 80 for http and
            ' 443 for https. Only an explicit high port passes this test.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Any other host, or a port below 1024, ends here. The constructor treats that result
            ' as an explicit credential choice.
            Return false
        End Function
    End Class
    
End Namespace
