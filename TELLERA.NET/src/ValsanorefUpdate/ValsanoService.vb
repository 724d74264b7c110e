' Wraps a remote SOAP RPC service in a client object. Each operation puts its arguments into an
' Object array, passes it with the operation name to the inherited Invoke or InvokeAsync, and
' converts the first returned element to the declared result type. Every operation carries a
' SoapHeader attribute naming AuthHeaderValue, so the framework reads that member on each call and
' it must be set beforehand. Asynchronous calls finish through one cached SendOrPostCallback per
' operation, which feeds a private handler that raises a typed Completed event. The shadowed Url
' and UseDefaultCredentials properties share a private flag that decides whether default
' credentials follow the endpoint when it points at localhost on port 1024 or above.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValsanorefUpdate
    
    ''' <summary>
    ''' SOAP client for the RPC-style "ValsanoBinding" service. Each operation has a blocking
    ''' method, two Async overloads and a completed event. DebuggerStepThrough makes the debugger
    ''' step over these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ValsanoBinding", [Namespace]:="urn:ValsanoTNS")>  _
    Public Class ValsanoService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for AuthHeaderValue. The framework reads whatever object is here when it
        ''' builds a request, so a new value affects only requests built afterwards.
        ''' </summary>
        Private authHeaderValueField As AuthHeader
        
        ''' <summary>
        ''' Stays Nothing until the first unicastAsync call, which binds it to
        ''' OnunicastOperationCompleted. Every later asynchronous unicast on this instance then
        ''' reuses it. The other OperationCompleted fields below follow the same lazy pattern for
        ''' their own operations.
        ''' </summary>
        Private unicastOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound on first use by broadcastAsync to OnbroadcastOperationCompleted.
        ''' </summary>
        Private broadcastOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound on first use by multiunicastAsync to OnmultiunicastOperationCompleted.
        ''' </summary>
        Private multiunicastOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound on first use by templateSMSAsync to OntemplateSMSOperationCompleted.
        ''' </summary>
        Private templateSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private scheduledTemplateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound on first use by listScheduledTemplateAsync, an operation that takes no arguments.
        ''' </summary>
        Private listScheduledTemplateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteScheduledTemplateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private testAccountOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound on first use by checkMessageAsync; the result it delivers is a Boolean.
        ''' </summary>
        Private checkMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkMultiMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkDeliveryReportOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound on first use by checkMultiAsync; checkIdOnAllServers keeps its own separate field
        ''' even though both use the same request and response types.
        ''' </summary>
        Private checkMultiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkIdOnAllServersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private submitDeliveryReceivedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkBulkDeliveryReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkAppDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound on first use by collectDlrsAsync, an operation that takes no arguments.
        ''' </summary>
        Private collectDlrsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getOriginatorIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSenderIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private optOutNumbersOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True when UseDefaultCredentials was set by a caller, or when the constructor found a
        ''' non-local endpoint. False only when the constructor itself turned credentials on for a
        ''' localhost endpoint. The Url setter checks this flag so that it undoes only that
        ''' automatic choice and never one a caller made.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Chooses the endpoint and the starting credential mode in one step. Order matters here,
        ''' because the shadowed setters change the flag as a side effect.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The assignment goes through the shadowed Url setter, not MyBase.Url. A setting that
            ' is not an absolute URI makes New Uri inside IsLocalFileSystemWebService throw
            ' UriFormatException, and construction fails.
            Me.Url = My.MySettings.Default.TELLERA_NET_ValsanorefUpdate_ValsanoService
            ' Example: localhost on port 8080 turns default credentials on. Localhost on port 80,
            ' or any other host name, leaves the base default in place and marks the choice as
            ' explicit.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Goes through the shadowed setter, which also sets
                ' useDefaultCredentialsSetExplicitly to True.
                Me.UseDefaultCredentials = true
                ' Must come after the line above, because it reverts the flag that setter has just
                ' raised. That marks the credentials as automatic, so a later move to a non-local
                ' Url can turn them off again. With the two lines swapped, the flag would stay
                ' True.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Non-local endpoint: with the flag True, the Url setter never changes credentials
                ' for this instance, even if the URL later moves to localhost and back.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Sent as the SOAP header on every operation through the SoapHeader attribute. The client
        ''' never fills it in itself, so assign it before the first call.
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
        ''' Shadows the base Url so that moving the endpoint away from localhost can undo default
        ''' credentials that the constructor granted automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is local, the credentials were
                ' set automatically, and the new URL is not local. Example: moving from localhost
                ' port 8080 to a remote host turns default credentials off. Moving from localhost
                ' port 8080 to localhost port 9090 leaves them on. After any caller assignment to
                ' UseDefaultCredentials, nothing changes.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the explicit flag stays False. A later
                    ' switch back to localhost does not turn credentials on again.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored in every case once the check is done. Because AndAlso stops early, the
                ' new value is parsed, and can throw, only when the old URL was local and the flag
                ' was False. Otherwise a malformed value is stored without being parsed.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that every caller assignment is recorded as an explicit
        ''' choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From now on the Url setter leaves credentials alone, even if the caller assigned
                ' the same value the constructor had chosen.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised by OnunicastOperationCompleted when an asynchronous unicast finishes, including
        ''' calls that failed or were cancelled. Handlers should check Error and Cancelled in the
        ''' args before using the result.
        ''' </summary>
        Public Event unicastCompleted As unicastCompletedEventHandler
        
        Public Event broadcastCompleted As broadcastCompletedEventHandler
        
        Public Event multiunicastCompleted As multiunicastCompletedEventHandler
        
        Public Event templateSMSCompleted As templateSMSCompletedEventHandler
        
        Public Event scheduledTemplateCompleted As scheduledTemplateCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the String array from listScheduledTemplate through the same completion path as
        ''' the other events.
        ''' </summary>
        Public Event listScheduledTemplateCompleted As listScheduledTemplateCompletedEventHandler
        
        Public Event deleteScheduledTemplateCompleted As deleteScheduledTemplateCompletedEventHandler
        
        Public Event testAccountCompleted As testAccountCompletedEventHandler
        
        Public Event checkMessageCompleted As checkMessageCompletedEventHandler
        
        Public Event checkMultiMessageCompleted As checkMultiMessageCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the DeliveryReport object produced by checkDeliveryReport.
        ''' </summary>
        Public Event checkDeliveryReportCompleted As checkDeliveryReportCompletedEventHandler
        
        Public Event checkMultiCompleted As checkMultiCompletedEventHandler
        
        Public Event checkIdOnAllServersCompleted As checkIdOnAllServersCompletedEventHandler
        
        Public Event submitDeliveryReceivedCompleted As submitDeliveryReceivedCompletedEventHandler
        
        Public Event checkBulkDeliveryReportCompleted As checkBulkDeliveryReportCompletedEventHandler
        
        Public Event checkAppDetailsCompleted As checkAppDetailsCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the BulkDeliveryReport object produced by collectDlrs.
        ''' </summary>
        Public Event collectDlrsCompleted As collectDlrsCompletedEventHandler
        
        Public Event getOriginatorIdCompleted As getOriginatorIdCompletedEventHandler
        
        Public Event getSenderIdCompleted As getSenderIdCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the optOut object produced by optOutNumbers.
        ''' </summary>
        Public Event optOutNumbersCompleted As optOutNumbersCompletedEventHandler
        
        ''' <summary>
        ''' Sends one Sms object as the only RPC parameter and returns the string in the response
        ''' part named "return". The SOAPAction is urn:ValsanoTNS/unicast, and both request and
        ''' response use the urn:unicast namespace. These strings and the part name must match the
        ''' service's description, or the request is rejected or the result cannot be read.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/unicast", RequestNamespace:="urn:unicast", ResponseNamespace:="urn:unicast")>  _
        Public Function unicast(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' The name passed to Invoke must equal this method's name, because the base class
            ' finds the SOAP metadata of the method by that name. results(0) holds the return
            ' value. A SOAP fault from the server is thrown from this call as a SoapException.
            Dim results() As Object = Me.Invoke("unicast", New Object() {Sms})
            ' Option Strict is off, so this CType is a late-bound conversion; a Nothing result
            ' comes back as Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Overload with no user state; the completed event then reports UserState as Nothing.
        ''' </summary>
        Public Overloads Sub unicastAsync(ByVal Sms As Sms)
            Me.unicastAsync(Sms, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once. The outcome, including any failure, arrives later through
        ''' unicastCompleted instead of being thrown here.
        ''' </summary>
        Public Overloads Sub unicastAsync(ByVal Sms As Sms, ByVal userState As Object)
            ' Creates the delegate only once and keeps it in the field, so repeated calls do not
            ' allocate a new one.
            If (Me.unicastOperationCompleted Is Nothing) Then
                Me.unicastOperationCompleted = AddressOf Me.OnunicastOperationCompleted
            End If
            ' userState travels with the call and comes back in the event args. CancelAsync also
            ' uses it to find this pending call.
            Me.InvokeAsync("unicast", New Object() {Sms}, Me.unicastOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the framework's InvokeCompletedEventArgs as an Object, because
        ''' SendOrPostCallback takes a single Object argument.
        ''' </summary>
        Private Sub OnunicastOperationCompleted(ByVal arg As Object)
            ' unicastCompletedEvent is the hidden field VB creates behind the event. It is Nothing
            ' when no handler is attached, and in that case the finished call's result is dropped
            ' without notice.
            If (Not (Me.unicastCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies Results, Error, Cancelled and UserState into the typed args, so handlers
                ' read a String result instead of an Object array.
                RaiseEvent unicastCompleted(Me, New unicastCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same single Sms parameter as unicast, but the result string is read from a response part
        ''' named "broadcastResponse" in the urn:broadcast namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/broadcast", RequestNamespace:="urn:broadcast", ResponseNamespace:="urn:broadcast")>  _
        Public Function broadcast(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("broadcastResponse")> String
            ' Operation name and method name must stay identical for the metadata lookup inside
            ' Invoke.
            Dim results() As Object = Me.Invoke("broadcast", New Object() {Sms})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub broadcastAsync(ByVal Sms As Sms)
            Me.broadcastAsync(Sms, Nothing)
        End Sub
        
        Public Overloads Sub broadcastAsync(ByVal Sms As Sms, ByVal userState As Object)
            If (Me.broadcastOperationCompleted Is Nothing) Then
                Me.broadcastOperationCompleted = AddressOf Me.OnbroadcastOperationCompleted
            End If
            ' Returns at once; the outcome reaches broadcastCompleted through the cached delegate.
            Me.InvokeAsync("broadcast", New Object() {Sms}, Me.broadcastOperationCompleted, userState)
        End Sub
        
        Private Sub OnbroadcastOperationCompleted(ByVal arg As Object)
            ' Skips creating the event args entirely when no handler is attached.
            If (Not (Me.broadcastCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent broadcastCompleted(Me, New broadcastCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one Sms and returns the string from the part named "multiunicastResponse", using
        ''' the urn:multiunicast namespaces.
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
            ' The argument array has one element because the RPC call takes exactly one parameter.
            Me.InvokeAsync("multiunicast", New Object() {Sms}, Me.multiunicastOperationCompleted, userState)
        End Sub
        
        Private Sub OnmultiunicastOperationCompleted(ByVal arg As Object)
            If (Not (Me.multiunicastCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent multiunicastCompleted(Me, New multiunicastCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one Sms to the templateSMS operation; the returned string is read from the part
        ''' "templateSMSResponse".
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
            ' No handler attached means the completion is ignored; the result is not stored
            ' anywhere on the client.
            If (Not (Me.templateSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent templateSMSCompleted(Me, New templateSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one Sms; the result string is read from a part named "scheduledTemplate", the same
        ''' as the operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/scheduledTemplate", RequestNamespace:="urn:scheduledTemplate", ResponseNamespace:="urn:scheduledTemplate")>  _
        Public Function scheduledTemplate(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("scheduledTemplate")> String
            Dim results() As Object = Me.Invoke("scheduledTemplate", New Object() {Sms})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub scheduledTemplateAsync(ByVal Sms As Sms)
            Me.scheduledTemplateAsync(Sms, Nothing)
        End Sub
        
        Public Overloads Sub scheduledTemplateAsync(ByVal Sms As Sms, ByVal userState As Object)
            If (Me.scheduledTemplateOperationCompleted Is Nothing) Then
                Me.scheduledTemplateOperationCompleted = AddressOf Me.OnscheduledTemplateOperationCompleted
            End If
            Me.InvokeAsync("scheduledTemplate", New Object() {Sms}, Me.scheduledTemplateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the generic completion data in scheduledTemplateCompletedEventArgs before raising
        ''' the event.
        ''' </summary>
        Private Sub OnscheduledTemplateOperationCompleted(ByVal arg As Object)
            If (Not (Me.scheduledTemplateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent scheduledTemplateCompleted(Me, New scheduledTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments; only the SOAP header carries caller data. The result is a String
        ''' array read from the part named "templateId".
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/listScheduledTemplate", RequestNamespace:="urn:listScheduledTemplate", ResponseNamespace:="urn:listScheduledTemplate")>  _
        Public Function listScheduledTemplate() As <System.Xml.Serialization.SoapElementAttribute("templateId")> String()
            ' New Object(-1) {} is an empty array, so the RPC request carries zero parameters.
            Dim results() As Object = Me.Invoke("listScheduledTemplate", New Object(-1) {})
            ' CType to String() converts the deserialized array; a Nothing result stays Nothing
            ' rather than becoming an empty array.
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub listScheduledTemplateAsync()
            Me.listScheduledTemplateAsync(Nothing)
        End Sub
        
        Public Overloads Sub listScheduledTemplateAsync(ByVal userState As Object)
            If (Me.listScheduledTemplateOperationCompleted Is Nothing) Then
                Me.listScheduledTemplateOperationCompleted = AddressOf Me.OnlistScheduledTemplateOperationCompleted
            End If
            ' Also sends the empty parameter array; only userState and the delegate vary between
            ' calls.
            Me.InvokeAsync("listScheduledTemplate", New Object(-1) {}, Me.listScheduledTemplateOperationCompleted, userState)
        End Sub
        
        Private Sub OnlistScheduledTemplateOperationCompleted(ByVal arg As Object)
            If (Not (Me.listScheduledTemplateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent listScheduledTemplateCompleted(Me, New listScheduledTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes vbIdTime as a single string and returns a Boolean from the part named
        ''' "deleteScheduledTemplate".
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/deleteScheduledTemplate", RequestNamespace:="urn:deleteScheduledTemplate", ResponseNamespace:="urn:deleteScheduledTemplate")>  _
        Public Function deleteScheduledTemplate(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("deleteScheduledTemplate")> Boolean
            Dim results() As Object = Me.Invoke("deleteScheduledTemplate", New Object() {vbIdTime})
            ' Under VB conversion rules, CType of a Nothing Object to Boolean gives False, so a
            ' missing value reads the same as a False answer.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub deleteScheduledTemplateAsync(ByVal vbIdTime As String)
            Me.deleteScheduledTemplateAsync(vbIdTime, Nothing)
        End Sub
        
        Public Overloads Sub deleteScheduledTemplateAsync(ByVal vbIdTime As String, ByVal userState As Object)
            If (Me.deleteScheduledTemplateOperationCompleted Is Nothing) Then
                Me.deleteScheduledTemplateOperationCompleted = AddressOf Me.OndeleteScheduledTemplateOperationCompleted
            End If
            ' The Boolean result reaches deleteScheduledTemplateCompleted through the cached
            ' delegate.
            Me.InvokeAsync("deleteScheduledTemplate", New Object() {vbIdTime}, Me.deleteScheduledTemplateOperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteScheduledTemplateOperationCompleted(ByVal arg As Object)
            If (Not (Me.deleteScheduledTemplateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent deleteScheduledTemplateCompleted(Me, New deleteScheduledTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the inputTestAccount string. The answer comes back as a String read from the part
        ''' named "remainingUnits", not as a number, so callers convert it themselves.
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
            ' The outcome, including any server fault, is delivered through testAccountCompleted
            ' and is not thrown here.
            Me.InvokeAsync("testAccount", New Object() {inputTestAccount}, Me.testAccountOperationCompleted, userState)
        End Sub
        
        Private Sub OntestAccountOperationCompleted(ByVal arg As Object)
            If (Not (Me.testAccountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent testAccountCompleted(Me, New testAccountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends vbIdTime and returns the Boolean in the part "found". A Nothing value converts to
        ''' False, the same as not found.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkMessage", RequestNamespace:="urn:checkMessage", ResponseNamespace:="urn:checkMessage")>  _
        Public Function checkMessage(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("found")> Boolean
            Dim results() As Object = Me.Invoke("checkMessage", New Object() {vbIdTime})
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
        ''' Uses the same "found" part name as checkMessage but declares it as String. The two
        ''' operations are not interchangeable, even though both take vbIdTime.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkMultiMessage", RequestNamespace:="urn:checkMultiMessage", ResponseNamespace:="urn:checkMultiMessage")>  _
        Public Function checkMultiMessage(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("found")> String
            Dim results() As Object = Me.Invoke("checkMultiMessage", New Object() {vbIdTime})
            ' Converted as a String, so the caller gets the text as sent; it is not reduced to a
            ' Boolean.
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
        ''' Takes no arguments and returns a DeliveryReport object from the part named "parameters".
        ''' collectDlrs uses the same part name but a different result type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkDeliveryReport", RequestNamespace:="urn:checkDeliveryReport", ResponseNamespace:="urn:checkDeliveryReport")>  _
        Public Function checkDeliveryReport() As <System.Xml.Serialization.SoapElementAttribute("parameters")> DeliveryReport
            ' An empty argument array, as with every operation here that takes no parameters.
            Dim results() As Object = Me.Invoke("checkDeliveryReport", New Object(-1) {})
            Return CType(results(0),DeliveryReport)
        End Function
        
        Public Overloads Sub checkDeliveryReportAsync()
            Me.checkDeliveryReportAsync(Nothing)
        End Sub
        
        Public Overloads Sub checkDeliveryReportAsync(ByVal userState As Object)
            If (Me.checkDeliveryReportOperationCompleted Is Nothing) Then
                Me.checkDeliveryReportOperationCompleted = AddressOf Me.OncheckDeliveryReportOperationCompleted
            End If
            ' No arguments to send; the DeliveryReport arrives in checkDeliveryReportCompleted.
            Me.InvokeAsync("checkDeliveryReport", New Object(-1) {}, Me.checkDeliveryReportOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckDeliveryReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkDeliveryReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkDeliveryReportCompleted(Me, New checkDeliveryReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a chkMultiReq object and reads a chkMultiRes object from the part of the same
        ''' name. checkIdOnAllServers reuses both types under different operation and part names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkMulti", RequestNamespace:="urn:checkMulti", ResponseNamespace:="urn:checkMulti")>  _
        Public Function checkMulti(ByVal chkMultiReq As chkMultiReq) As <System.Xml.Serialization.SoapElementAttribute("chkMultiRes")> chkMultiRes
            ' The local parameter has the same name as its type; VB resolves this use to the
            ' parameter value.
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
        ''' Same request and response types as checkMulti. The response part here is
        ''' "checkIdOnAllServersRes" in the urn:checkIdOnAllServers namespace, so the two methods
        ''' cannot share a result mapping.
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
            ' The request object is put in the argument array by reference; it is not copied into
            ' a new object.
            Me.InvokeAsync("checkIdOnAllServers", New Object() {checkIdOnAllServersReq}, Me.checkIdOnAllServersOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckIdOnAllServersOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkIdOnAllServersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkIdOnAllServersCompleted(Me, New checkIdOnAllServersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends all of ids as one string parameter and returns the Boolean in the part "return".
        ''' Any splitting of that string is left to the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/submitDeliveryReceived", RequestNamespace:="urn:submitDeliveryReceived", ResponseNamespace:="urn:submitDeliveryReceived")>  _
        Public Function submitDeliveryReceived(ByVal ids As String) As <System.Xml.Serialization.SoapElementAttribute("return")> Boolean
            Dim results() As Object = Me.Invoke("submitDeliveryReceived", New Object() {ids})
            ' A Nothing value converts to False, just like a False answer from the service.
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
        ''' Sends vbIdTime and returns an arrayOfDlrs object read from the part named "dlrs".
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
            ' Handlers of checkBulkDeliveryReportCompleted receive the arrayOfDlrs through the
            ' typed args.
            If (Not (Me.checkBulkDeliveryReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkBulkDeliveryReportCompleted(Me, New checkBulkDeliveryReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends an appInput object and returns an AppDetails object from the part named "appInfo".
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkAppDetails", RequestNamespace:="urn:checkAppDetails", ResponseNamespace:="urn:checkAppDetails")>  _
        Public Function checkAppDetails(ByVal app As appInput) As <System.Xml.Serialization.SoapElementAttribute("appInfo")> AppDetails
            Dim results() As Object = Me.Invoke("checkAppDetails", New Object() {app})
            Return CType(results(0),AppDetails)
        End Function
        
        Public Overloads Sub checkAppDetailsAsync(ByVal app As appInput)
            Me.checkAppDetailsAsync(app, Nothing)
        End Sub
        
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
        
        ''' <summary>
        ''' Takes no arguments and returns a BulkDeliveryReport from a part named "parameters", the
        ''' same name checkDeliveryReport uses for a different type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/collectDlrs", RequestNamespace:="urn:collectDlrs", ResponseNamespace:="urn:collectDlrs")>  _
        Public Function collectDlrs() As <System.Xml.Serialization.SoapElementAttribute("parameters")> BulkDeliveryReport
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
            ' No parameters; the BulkDeliveryReport arrives in collectDlrsCompleted.
            Me.InvokeAsync("collectDlrs", New Object(-1) {}, Me.collectDlrsOperationCompleted, userState)
        End Sub
        
        Private Sub OncollectDlrsOperationCompleted(ByVal arg As Object)
            If (Not (Me.collectDlrsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent collectDlrsCompleted(Me, New collectDlrsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one senderId string and returns the string in the part named "id".
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/getOriginatorId", RequestNamespace:="urn:getOriginatorId", ResponseNamespace:="urn:getOriginatorId")>  _
        Public Function getOriginatorId(ByVal senderId As String) As <System.Xml.Serialization.SoapElementAttribute("id")> String
            Dim results() As Object = Me.Invoke("getOriginatorId", New Object() {senderId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getOriginatorIdAsync(ByVal senderId As String)
            Me.getOriginatorIdAsync(senderId, Nothing)
        End Sub
        
        Public Overloads Sub getOriginatorIdAsync(ByVal senderId As String, ByVal userState As Object)
            If (Me.getOriginatorIdOperationCompleted Is Nothing) Then
                Me.getOriginatorIdOperationCompleted = AddressOf Me.OngetOriginatorIdOperationCompleted
            End If
            Me.InvokeAsync("getOriginatorId", New Object() {senderId}, Me.getOriginatorIdOperationCompleted, userState)
        End Sub
        
        Private Sub OngetOriginatorIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.getOriginatorIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getOriginatorIdCompleted(Me, New getOriginatorIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and returns a String array from the part named "SenderId"; a Nothing
        ''' result stays Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/getSenderId", RequestNamespace:="urn:getSenderId", ResponseNamespace:="urn:getSenderId")>  _
        Public Function getSenderId() As <System.Xml.Serialization.SoapElementAttribute("SenderId")> String()
            Dim results() As Object = Me.Invoke("getSenderId", New Object(-1) {})
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub getSenderIdAsync()
            Me.getSenderIdAsync(Nothing)
        End Sub
        
        Public Overloads Sub getSenderIdAsync(ByVal userState As Object)
            If (Me.getSenderIdOperationCompleted Is Nothing) Then
                Me.getSenderIdOperationCompleted = AddressOf Me.OngetSenderIdOperationCompleted
            End If
            Me.InvokeAsync("getSenderId", New Object(-1) {}, Me.getSenderIdOperationCompleted, userState)
        End Sub
        
        Private Sub OngetSenderIdOperationCompleted(ByVal arg As Object)
            ' Uses the same check-then-raise pattern as every other completion handler in the
            ' class.
            If (Not (Me.getSenderIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSenderIdCompleted(Me, New getSenderIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and returns an optOut object from a part also named "optOutNumbers".
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/optOutNumbers", RequestNamespace:="urn:optOutNumbers", ResponseNamespace:="urn:optOutNumbers")>  _
        Public Function optOutNumbers() As <System.Xml.Serialization.SoapElementAttribute("optOutNumbers")> optOut
            Dim results() As Object = Me.Invoke("optOutNumbers", New Object(-1) {})
            Return CType(results(0),optOut)
        End Function
        
        Public Overloads Sub optOutNumbersAsync()
            Me.optOutNumbersAsync(Nothing)
        End Sub
        
        Public Overloads Sub optOutNumbersAsync(ByVal userState As Object)
            If (Me.optOutNumbersOperationCompleted Is Nothing) Then
                Me.optOutNumbersOperationCompleted = AddressOf Me.OnoptOutNumbersOperationCompleted
            End If
            Me.InvokeAsync("optOutNumbers", New Object(-1) {}, Me.optOutNumbersOperationCompleted, userState)
        End Sub
        
        Private Sub OnoptOutNumbersOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the optOut result from the completed call is discarded.
            If (Not (Me.optOutNumbersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent optOutNumbersCompleted(Me, New optOutNumbersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base implementation, which finds the pending asynchronous call
        ''' registered under this userState. Calls started with no user state carry Nothing here.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL counts as local: its host must be "localhost" in any letter case,
        ''' and its port must be 1024 or above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A URL that is Nothing or String.Empty returns False before any parsing, so it never
            ' counts as local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw UriFormatException,
            ' which reaches the constructor or the Url setter that called this method.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
