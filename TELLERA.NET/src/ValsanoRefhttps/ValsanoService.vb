' Wraps a remote SOAP service reached over HTTP so callers can send Sms messages, check message
' and delivery status, test an account and look up application details through ordinary method
' calls. Each operation has a blocking Function that passes the operation name and an argument
' array to Invoke and casts the first returned value. Each also has two Async overloads that start
' InvokeAsync, and a private callback that later raises the matching Completed event. All
' operations read the shared AuthHeaderValue property and send it as a SOAP header, so it must be
' assigned before the first call that needs it. The Url and UseDefaultCredentials properties share
' one flag, so default credentials turned on for a localhost endpoint are dropped when the address
' moves elsewhere, unless the caller chose them.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValsanoRefhttps
    
    ''' <summary>
    ''' Proxy for the service binding in namespace "urn:ValsanoTNS". Each operation has a blocking
    ''' form and an event-based Async form, and all of them send the AuthHeaderValue SOAP header.
    ''' DebuggerStepThrough makes the debugger step over these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ValsanoBinding", [Namespace]:="urn:ValsanoTNS")>  _
    Public Class ValsanoService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for AuthHeaderValue. The SoapHeader attributes on the operations find it
        ''' by that property name when a call is made, so the value held at that moment is what the
        ''' request carries.
        ''' </summary>
        Private authHeaderValueField As AuthHeader
        
        ''' <summary>
        ''' Each of these callback fields belongs to one operation. It stays Nothing until that
        ''' operation's first Async call, then holds a delegate to the private completion method
        ''' that is reused for every later call.
        ''' </summary>
        Private unicastOperationCompleted As System.Threading.SendOrPostCallback
        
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
        
        ''' <summary>
        ''' True once the credential choice counts as deliberate: the constructor sets it for a
        ''' non-local URL, and any assignment to UseDefaultCredentials sets it. While it is False,
        ''' the Url setter may turn default credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' This goes through the shadowed Url setter below, so the credential rule there
            ' applies even to this first assignment.
            Me.Url = My.MySettings.Default.TELLERA_NET_ValsanoRef_ValsanoService
            ' Localhost endpoints on port 1024 or higher get default credentials. For example, an
            ' address with host localhost and port 8080 takes this branch, while localhost on the
            ' default port 80 does not.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must follow the assignment above. The shadowed UseDefaultCredentials setter
                ' has just set the flag True, and resetting it to False marks the credentials as
                ' automatic, so a later move to a non-local Url can clear them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other endpoint the current credential setting is treated as chosen, so
                ' the Url setter leaves it alone from now on.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Every operation's SoapHeaderAttribute names this property by string, so renaming it
        ''' without changing all thirteen attributes breaks the header binding.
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
        ''' The property uses Shadows rather than Overrides, so this credential logic runs only when
        ''' Url is set through a ValsanoService reference. Setting Url through a base-class
        ''' reference skips it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are cleared only when all three hold: the old address is a
                ' localhost endpoint, the caller never chose credentials, and the new address is
                ' not local. For example, a proxy built for localhost port 8080 and then pointed
                ' at a remote host ends with UseDefaultCredentials False. Had the caller set
                ' UseDefaultCredentials first, the setting would stay as it was. When the first
                ' two conditions hold, the new value is parsed as a Uri, so a relative or
                ' malformed address throws here before anything is stored.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' MyBase is used so the flag stays False. The shadowed setter would record
                    ' this automatic change as an explicit choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The address is stored last, so the checks above compare the old address in
                ' MyBase.Url with the incoming value.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment sets the flag, even one that repeats the current value. After
                ' that, Url changes no longer touch credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event unicastCompleted As unicastCompletedEventHandler
        
        '''<remarks/>
        Public Event broadcastCompleted As broadcastCompletedEventHandler
        
        '''<remarks/>
        Public Event multiunicastCompleted As multiunicastCompletedEventHandler
        
        '''<remarks/>
        Public Event templateSMSCompleted As templateSMSCompletedEventHandler
        
        '''<remarks/>
        Public Event testAccountCompleted As testAccountCompletedEventHandler
        
        '''<remarks/>
        Public Event checkMessageCompleted As checkMessageCompletedEventHandler
        
        '''<remarks/>
        Public Event checkMultiMessageCompleted As checkMultiMessageCompletedEventHandler
        
        '''<remarks/>
        Public Event checkDeliveryReportCompleted As checkDeliveryReportCompletedEventHandler
        
        '''<remarks/>
        Public Event checkMultiCompleted As checkMultiCompletedEventHandler
        
        '''<remarks/>
        Public Event checkIdOnAllServersCompleted As checkIdOnAllServersCompletedEventHandler
        
        '''<remarks/>
        Public Event submitDeliveryReceivedCompleted As submitDeliveryReceivedCompletedEventHandler
        
        '''<remarks/>
        Public Event checkBulkDeliveryReportCompleted As checkBulkDeliveryReportCompletedEventHandler
        
        '''<remarks/>
        Public Event checkAppDetailsCompleted As checkAppDetailsCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/unicast", RequestNamespace:="urn:unicast", ResponseNamespace:="urn:unicast")>  _
        Public Function unicast(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Invoke serializes Sms as the single RPC parameter in the "urn:unicast" namespace and
            ' sends it with SOAP action "urn:ValsanoTNS/unicast" plus the auth header. It returns
            ' the response parts in order. A SOAP fault or transport error comes out of this call
            ' as an exception rather than as a return value.
            Dim results() As Object = Me.Invoke("unicast", New Object() {Sms})
            ' The array holds one entry per response part, so index 0 is the single return part,
            ' named "return" by the attribute on this Function.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub unicastAsync(ByVal Sms As Sms)
            ' Nothing is passed as userState, so the Completed event cannot tell this call apart
            ' from others started the same way.
            Me.unicastAsync(Sms, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub unicastAsync(ByVal Sms As Sms, ByVal userState As Object)
            ' The delegate is created on the first Async call and cached, and the same field is
            ' passed to every InvokeAsync for this operation.
            If (Me.unicastOperationCompleted Is Nothing) Then
                Me.unicastOperationCompleted = AddressOf Me.OnunicastOperationCompleted
            End If
            ' InvokeAsync returns at once and the request runs in the background. The callback is
            ' later posted through the synchronization context captured here, so a call started on
            ' a UI thread raises its Completed event on that thread.
            Me.InvokeAsync("unicast", New Object() {Sms}, Me.unicastOperationCompleted, userState)
        End Sub
        
        Private Sub OnunicastOperationCompleted(ByVal arg As Object)
            ' unicastCompletedEvent is the hidden delegate field that VB creates for the
            ' unicastCompleted event. When nobody has subscribed, no event args are built, and the
            ' outcome of the call, including any error, is dropped.
            If (Not (Me.unicastCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands the callback an InvokeCompletedEventArgs that carries the
                ' response parts, any exception, the cancelled flag and the caller's userState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' These four values go into the operation-specific args type. A failed call still
                ' raises the event, with Error set instead of a usable result.
                RaiseEvent unicastCompleted(Me, New unicastCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/broadcast", RequestNamespace:="urn:broadcast", ResponseNamespace:="urn:broadcast")>  _
        Public Function broadcast(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("broadcastResponse")> String
            ' The flow matches unicast, but the request uses namespace "urn:broadcast" and the
            ' return part is expected under the element name "broadcastResponse".
            Dim results() As Object = Me.Invoke("broadcast", New Object() {Sms})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub broadcastAsync(ByVal Sms As Sms)
            Me.broadcastAsync(Sms, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub broadcastAsync(ByVal Sms As Sms, ByVal userState As Object)
            If (Me.broadcastOperationCompleted Is Nothing) Then
                Me.broadcastOperationCompleted = AddressOf Me.OnbroadcastOperationCompleted
            End If
            Me.InvokeAsync("broadcast", New Object() {Sms}, Me.broadcastOperationCompleted, userState)
        End Sub
        
        Private Sub OnbroadcastOperationCompleted(ByVal arg As Object)
            If (Not (Me.broadcastCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent broadcastCompleted(Me, New broadcastCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/multiunicast", RequestNamespace:="urn:multiunicast", ResponseNamespace:="urn:multiunicast")>  _
        Public Function multiunicast(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("multiunicastResponse")> String
            ' The request has the same single-Sms shape. Only the action, the namespaces and the
            ' response element "multiunicastResponse" tell this operation apart on the wire from
            ' unicast and broadcast.
            Dim results() As Object = Me.Invoke("multiunicast", New Object() {Sms})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub multiunicastAsync(ByVal Sms As Sms)
            Me.multiunicastAsync(Sms, Nothing)
        End Sub
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/templateSMS", RequestNamespace:="urn:templateSMS", ResponseNamespace:="urn:templateSMS")>  _
        Public Function templateSMS(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("templateSMSResponse")> String
            ' templateSMS also takes a whole Sms and reads its reply from the
            ' "templateSMSResponse" element.
            Dim results() As Object = Me.Invoke("templateSMS", New Object() {Sms})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub templateSMSAsync(ByVal Sms As Sms)
            Me.templateSMSAsync(Sms, Nothing)
        End Sub
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/testAccount", RequestNamespace:="urn:testAccount", ResponseNamespace:="urn:testAccount")>  _
        Public Function testAccount(ByVal inputTestAccount As String) As <System.Xml.Serialization.SoapElementAttribute("remainingUnits")> String
            ' The account string goes out as a plain string parameter. The reply is read from the
            ' "remainingUnits" part still as a String, so any numeric parsing is left to the
            ' caller.
            Dim results() As Object = Me.Invoke("testAccount", New Object() {inputTestAccount})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub testAccountAsync(ByVal inputTestAccount As String)
            Me.testAccountAsync(inputTestAccount, Nothing)
        End Sub
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkMessage", RequestNamespace:="urn:checkMessage", ResponseNamespace:="urn:checkMessage")>  _
        Public Function checkMessage(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("found")> Boolean
            Dim results() As Object = Me.Invoke("checkMessage", New Object() {vbIdTime})
            ' CType turns a Nothing in results(0) into False, so a missing part reads the same as
            ' a negative answer.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub checkMessageAsync(ByVal vbIdTime As String)
            Me.checkMessageAsync(vbIdTime, Nothing)
        End Sub
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkMultiMessage", RequestNamespace:="urn:checkMultiMessage", ResponseNamespace:="urn:checkMultiMessage")>  _
        Public Function checkMultiMessage(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("found")> String
            ' This takes the same vbIdTime input as checkMessage and reads the same "found"
            ' element name, but returns it as a String rather than a Boolean, so the two
            ' operations are not interchangeable.
            Dim results() As Object = Me.Invoke("checkMultiMessage", New Object() {vbIdTime})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub checkMultiMessageAsync(ByVal vbIdTime As String)
            Me.checkMultiMessageAsync(vbIdTime, Nothing)
        End Sub
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkDeliveryReport", RequestNamespace:="urn:checkDeliveryReport", ResponseNamespace:="urn:checkDeliveryReport")>  _
        Public Function checkDeliveryReport() As <System.Xml.Serialization.SoapElementAttribute("parameters")> DeliveryReport
            ' New Object(-1) {} is a zero-length array, because an upper bound of -1 means no
            ' elements. The request therefore carries no parameters besides the auth header.
            Dim results() As Object = Me.Invoke("checkDeliveryReport", New Object(-1) {})
            Return CType(results(0),DeliveryReport)
        End Function
        
        '''<remarks/>
        Public Overloads Sub checkDeliveryReportAsync()
            ' With a single argument this call resolves to the userState overload, so Nothing here
            ' is the userState, not a request value.
            Me.checkDeliveryReportAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub checkDeliveryReportAsync(ByVal userState As Object)
            If (Me.checkDeliveryReportOperationCompleted Is Nothing) Then
                Me.checkDeliveryReportOperationCompleted = AddressOf Me.OncheckDeliveryReportOperationCompleted
            End If
            Me.InvokeAsync("checkDeliveryReport", New Object(-1) {}, Me.checkDeliveryReportOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckDeliveryReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkDeliveryReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkDeliveryReportCompleted(Me, New checkDeliveryReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkMulti", RequestNamespace:="urn:checkMulti", ResponseNamespace:="urn:checkMulti")>  _
        Public Function checkMulti(ByVal chkMultiReq As chkMultiReq) As <System.Xml.Serialization.SoapElementAttribute("chkMultiRes")> chkMultiRes
            ' chkMultiReq and chkMultiRes are shared with checkIdOnAllServers, so changing either
            ' type changes the wire format of both operations.
            Dim results() As Object = Me.Invoke("checkMulti", New Object() {chkMultiReq})
            Return CType(results(0),chkMultiRes)
        End Function
        
        '''<remarks/>
        Public Overloads Sub checkMultiAsync(ByVal chkMultiReq As chkMultiReq)
            Me.checkMultiAsync(chkMultiReq, Nothing)
        End Sub
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkIdOnAllServers", RequestNamespace:="urn:checkIdOnAllServers", ResponseNamespace:="urn:checkIdOnAllServers")>  _
        Public Function checkIdOnAllServers(ByVal checkIdOnAllServersReq As chkMultiReq) As <System.Xml.Serialization.SoapElementAttribute("checkIdOnAllServersRes")> chkMultiRes
            ' The request and result types are the same as checkMulti. In RPC style the parameter
            ' name becomes the request element name, so renaming checkIdOnAllServersReq would
            ' change the message sent. The result is read from the "checkIdOnAllServersRes" part.
            Dim results() As Object = Me.Invoke("checkIdOnAllServers", New Object() {checkIdOnAllServersReq})
            Return CType(results(0),chkMultiRes)
        End Function
        
        '''<remarks/>
        Public Overloads Sub checkIdOnAllServersAsync(ByVal checkIdOnAllServersReq As chkMultiReq)
            Me.checkIdOnAllServersAsync(checkIdOnAllServersReq, Nothing)
        End Sub
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/submitDeliveryReceived", RequestNamespace:="urn:submitDeliveryReceived", ResponseNamespace:="urn:submitDeliveryReceived")>  _
        Public Function submitDeliveryReceived(ByVal ids As String) As <System.Xml.Serialization.SoapElementAttribute("return")> Boolean
            Dim results() As Object = Me.Invoke("submitDeliveryReceived", New Object() {ids})
            ' ids travels as a single String parameter. As with checkMessage, a Nothing return
            ' part converts to False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub submitDeliveryReceivedAsync(ByVal ids As String)
            Me.submitDeliveryReceivedAsync(ids, Nothing)
        End Sub
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkBulkDeliveryReport", RequestNamespace:="urn:checkBulkDeliveryReport", ResponseNamespace:="urn:checkBulkDeliveryReport")>  _
        Public Function checkBulkDeliveryReport(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("dlrs")> arrayOfDlrs
            Dim results() As Object = Me.Invoke("checkBulkDeliveryReport", New Object() {vbIdTime})
            ' The "dlrs" part is deserialized into arrayOfDlrs. A Nothing part casts to Nothing,
            ' so callers must check the result before reading from it.
            Return CType(results(0),arrayOfDlrs)
        End Function
        
        '''<remarks/>
        Public Overloads Sub checkBulkDeliveryReportAsync(ByVal vbIdTime As String)
            Me.checkBulkDeliveryReportAsync(vbIdTime, Nothing)
        End Sub
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkAppDetails", RequestNamespace:="urn:checkAppDetails", ResponseNamespace:="urn:checkAppDetails")>  _
        Public Function checkAppDetails(ByVal app As appInput) As <System.Xml.Serialization.SoapElementAttribute("appInfo")> AppDetails
            Dim results() As Object = Me.Invoke("checkAppDetails", New Object() {app})
            ' appInput goes out under the parameter name "app", and the "appInfo" part comes back
            ' as AppDetails. As with the other object results, a Nothing part is passed through as
            ' Nothing.
            Return CType(results(0),AppDetails)
        End Function
        
        '''<remarks/>
        Public Overloads Sub checkAppDetailsAsync(ByVal app As appInput)
            Me.checkAppDetailsAsync(app, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub checkAppDetailsAsync(ByVal app As appInput, ByVal userState As Object)
            If (Me.checkAppDetailsOperationCompleted Is Nothing) Then
                Me.checkAppDetailsOperationCompleted = AddressOf Me.OncheckAppDetailsOperationCompleted
            End If
            Me.InvokeAsync("checkAppDetails", New Object() {app}, Me.checkAppDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckAppDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkAppDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkAppDetailsCompleted(Me, New checkAppDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' This forwards to the base class, which stops the pending call registered with this
            ' userState. Calls started through the one-argument Async overloads share a Nothing
            ' userState.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing address returns False before any Uri is built, so a proxy with no address
            ' is treated as non-local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri accepts only absolute addresses. A relative or malformed string throws
            ' UriFormatException, which escapes from the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
