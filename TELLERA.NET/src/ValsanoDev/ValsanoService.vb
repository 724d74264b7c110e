Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValsanoDev
    
    ''' <summary>
    ''' SOAP client for the message gateway. Each operation has a blocking function, two background
    ''' overloads and a completed event. One instance holds a single URL, auth header and credential
    ''' setting, shared by all of its calls.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ValsanoBinding", [Namespace]:="urn:ValsanoTNS")>  _
    Public Class ValsanoService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for AuthHeaderValue. The header attributes name the property, so the
        ''' property is the name that must stay stable.
        ''' </summary>
        Private authHeaderValueField As AuthHeader
        
        ''' <summary>
        ''' One completion callback per operation. Each stays Nothing until that operation is first
        ''' started in the background.
        ''' </summary>
        Private unicastOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The delegate stored here points at OnbroadcastOperationCompleted. Like every field in
        ''' this group, it is assigned only inside its own operation's two-argument Async overload
        ''' and is never cleared, so after the first background call it stays for the life of the
        ''' instance.
        ''' </summary>
        Private broadcastOperationCompleted As System.Threading.SendOrPostCallback
        
        Private multiunicastOperationCompleted As System.Threading.SendOrPostCallback
        
        Private templateSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private scheduledTemplateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' listScheduledTemplate sends no parameters, but its background path still needs this
        ''' callback. The zero-argument Async overload reaches it by passing Nothing as the state.
        ''' </summary>
        Private listScheduledTemplateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteScheduledTemplateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private testAccountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkMultiMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkDeliveryReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkMultiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkIdOnAllServersOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This callback is paired with submitDeliveryReceived, whose result part shares the name
        ''' return with unicast. The callbacks stay separate because each one raises a different
        ''' event with its own arguments type.
        ''' </summary>
        Private submitDeliveryReceivedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkBulkDeliveryReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkAppDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private collectDlrsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getOriginatorIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSenderIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is the last of the per-operation callbacks. Adding an operation means adding a
        ''' field here, an event, a blocking function, both Async overloads and an On...Completed
        ''' handler, all built around one operation name string.
        ''' </summary>
        Private optOutNumbersOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Becomes True once the caller sets UseDefaultCredentials, or when the constructor's
        ''' endpoint was not local. While it is False, the Url setter may switch default credentials
        ''' off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint comes from application settings. For a local endpoint the current user's
        ''' default credentials are sent, and the flag stays False so a later move to a remote Url
        ''' can turn them off again. For any other endpoint the flag is set True, so the Url setter
        ''' never changes credentials for this instance.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs before anything else, so the values the Url setter below
            ' reads through MyBase are the base class's starting values.
            MyBase.New
            ' This assignment goes through this class's Shadows Url setter, so its credential
            ' check runs here while useDefaultCredentialsSetExplicitly still holds its default
            ' False. If the base Url is Nothing or empty at this point, the first test of that
            ' check fails and the setter only stores the address.
            Me.Url = Global.TELLERA.NET.My.MySettings.Default.TELLERA_NET_ValsanoDev_ValsanoService
            ' The Url getter returns MyBase.Url, so this tests the configured address that was
            ' just stored. Example: a localhost address on port 8080 counts as local, while a
            ' localhost address with no port resolves to port 80 and does not.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the Shadows property also sets
                ' useDefaultCredentialsSetExplicitly to True as a side effect. That is why the
                ' next line must come after this one.
                Me.UseDefaultCredentials = true
                ' This resets the flag that the line above just set. Swapping the two lines would
                ' leave the flag True and stop the Url setter from ever dropping these
                ' credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' UseDefaultCredentials is not touched on this branch, so it keeps whatever value
                ' the base class starts with. Only the flag changes.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Every operation names this property in its SoapHeaderAttribute, so its value is attached
        ''' as a SOAP header on each call, blocking or background. Renaming the property without
        ''' changing those attribute strings breaks every operation. Set it before starting a call;
        ''' a call already in flight has been built with the value it saw then.
        ''' </summary>
        Public Property AuthHeaderValue() As AuthHeader
            Get
                ' There is no default or validation: until a caller assigns a value, this returns
                ' Nothing.
                Return Me.authHeaderValueField
            End Get
            Set
                ' Any value is accepted here, including Nothing. Nothing checks at this point
                ' whether the header is filled in.
                Me.authHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows, not Overrides: the credential logic here runs only when Url is set through a
        ''' variable typed as this class. Setting it through a SoapHttpClientProtocol reference goes
        ''' straight to the base property and skips the check. UseDefaultCredentials below behaves
        ''' the same way.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' The getter keeps no value of its own, so Url and MyBase.Url always agree. The
                ' setter relies on this when it reads the old address from MyBase.
                Return MyBase.Url
            End Get
            Set
                ' The old address must be read from MyBase.Url before the assignment below
                ' replaces it. Default credentials are switched off only when all three conditions
                ' hold: the old URL was local, nobody set UseDefaultCredentials explicitly, and
                ' the new URL is not local. So moving from a local endpoint to a remote one drops
                ' the current user's credentials that the constructor turned on, but a value the
                ' caller chose is kept.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes MyBase.UseDefaultCredentials directly rather than the Shadows
                    ' property, so the flag stays False. Worked case: an instance built on a local
                    ' address has credentials on; setting Url to a remote address turns them off.
                    ' Setting Url back to the local address afterwards does not turn them on
                    ' again, because the old address is then remote and nothing here ever sets
                    ' them True.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The address is stored only after the check, because the check needs the previous
                ' address from MyBase.Url. Assigning first would make both tests in the condition
                ' look at the new value.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' This reads straight from the base, so a value the Url setter changed through
                ' MyBase shows up here too.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base value and the flag are both written on every assignment, so the order
                ' between these two lines does not change the result.
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even of the value already in place, marks credentials as chosen
                ' by the caller. From then on the Url setter leaves them alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' This event is raised only for calls started through unicastAsync. The blocking unicast
        ''' function returns its value directly and never raises it.
        ''' </summary>
        Public Event unicastCompleted As unicastCompletedEventHandler
        
        ''' <summary>
        ''' Handlers attached here see every broadcastAsync completion on this instance. A handler
        ''' serving several pending calls tells them apart only by UserState.
        ''' </summary>
        Public Event broadcastCompleted As broadcastCompletedEventHandler
        
        ''' <summary>
        ''' Attach a handler before calling multiunicastAsync. A completion that arrives while no
        ''' handler is attached is dropped, and attaching one later does not replay it.
        ''' </summary>
        Public Event multiunicastCompleted As multiunicastCompletedEventHandler
        
        ''' <summary>
        ''' RaiseEvent calls the attached handlers one after another, so a slow handler delays the
        ''' others on the thread the completion was posted to.
        ''' </summary>
        Public Event templateSMSCompleted As templateSMSCompletedEventHandler
        
        Public Event scheduledTemplateCompleted As scheduledTemplateCompletedEventHandler
        
        Public Event listScheduledTemplateCompleted As listScheduledTemplateCompletedEventHandler
        
        Public Event deleteScheduledTemplateCompleted As deleteScheduledTemplateCompletedEventHandler
        
        ''' <summary>
        ''' A handler that throws propagates out of OntestAccountOperationCompleted, because
        ''' RaiseEvent calls handlers directly and no catch surrounds it in this class.
        ''' </summary>
        Public Event testAccountCompleted As testAccountCompletedEventHandler
        
        Public Event checkMessageCompleted As checkMessageCompletedEventHandler
        
        Public Event checkMultiMessageCompleted As checkMultiMessageCompletedEventHandler
        
        ''' <summary>
        ''' This event and collectDlrsCompleted belong to the two operations that read a part named
        ''' parameters, but their argument types differ, so one handler cannot serve both.
        ''' </summary>
        Public Event checkDeliveryReportCompleted As checkDeliveryReportCompletedEventHandler
        
        Public Event checkMultiCompleted As checkMultiCompletedEventHandler
        
        Public Event checkIdOnAllServersCompleted As checkIdOnAllServersCompletedEventHandler
        
        Public Event submitDeliveryReceivedCompleted As submitDeliveryReceivedCompletedEventHandler
        
        Public Event checkBulkDeliveryReportCompleted As checkBulkDeliveryReportCompletedEventHandler
        
        Public Event checkAppDetailsCompleted As checkAppDetailsCompletedEventHandler
        
        Public Event collectDlrsCompleted As collectDlrsCompletedEventHandler
        
        Public Event getOriginatorIdCompleted As getOriginatorIdCompletedEventHandler
        
        Public Event getSenderIdCompleted As getSenderIdCompletedEventHandler
        
        ''' <summary>
        ''' This is the last event. The set of events matches the set of callback fields one to one,
        ''' with each raised only from its own On...OperationCompleted handler.
        ''' </summary>
        Public Event optOutNumbersCompleted As optOutNumbersCompletedEventHandler
        
        ''' <summary>
        ''' The AuthHeaderValue property goes out as a SOAP header. The call uses RPC style with the
        ''' action urn:ValsanoTNS/unicast and the namespace urn:unicast for both request and
        ''' response. Changing any of these strings changes the message on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/unicast", RequestNamespace:="urn:unicast", ResponseNamespace:="urn:unicast")>  _
        Public Function unicast(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Invoke looks up the operation's SOAP description by this name, so it must match the
            ' name of the calling function exactly. results(0) holds the value read from the
            ' response part named on the return type, here return.
            Dim results() As Object = Me.Invoke("unicast", New Object() {Sms})
            ' A SOAP fault or transport failure is raised as an exception from Invoke, so in that
            ' case no value is returned at all. Should results(0) be Nothing, the CType yields a
            ' Nothing String rather than an error.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the state, so several of these calls may be in flight together. To
        ''' cancel one of them on its own, use the overload that takes a state.
        ''' </summary>
        Public Overloads Sub unicastAsync(ByVal Sms As Sms)
            ' This overload adds no behaviour of its own. Both background paths reach InvokeAsync
            ' through the two-argument overload, so any change to the background call belongs
            ' there.
            Me.unicastAsync(Sms, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back in the completed event's arguments and is the key CancelAsync uses.
        ''' Calls in flight at the same time on this instance must each use a different non-null
        ''' state; reusing a state that is still pending makes InvokeAsync throw. The completed
        ''' event is raised through the synchronization context of the thread that started the call,
        ''' so a call started on a Windows Forms UI thread reports back on that thread.
        ''' </summary>
        Public Overloads Sub unicastAsync(ByVal Sms As Sms, ByVal userState As Object)
            ' The callback is created on the first background call and reused for every later one
            ' on this instance.
            If (Me.unicastOperationCompleted Is Nothing) Then
                Me.unicastOperationCompleted = AddressOf Me.OnunicastOperationCompleted
            End If
            ' This uses the same name string as the blocking unicast, and the array holds Sms in
            ' the position of that function's only parameter. A different name or argument order
            ' would not match the description that function carries.
            Me.InvokeAsync("unicast", New Object() {Sms}, Me.unicastOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the background call ends. If no handler is attached to unicastCompleted, the
        ''' result and any error are discarded without notice. Failures of the call are reported
        ''' through the Error member of the event arguments.
        ''' </summary>
        Private Sub OnunicastOperationCompleted(ByVal arg As Object)
            ' unicastCompletedEvent is the hidden field behind the event. Testing it skips the
            ' cast and the arguments object when nobody listens.
            If (Not (Me.unicastCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs boxed as Object, so
                ' this cast holds for every completion that reaches this point.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is passed on, not just results(0). Reading the typed
                ' value out of it is left to unicastCompletedEventArgs.
                RaiseEvent unicastCompleted(Me, New unicastCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This return part is named broadcastResponse, unlike unicast's return. Each function
        ''' reads the name given on its own return type, so making the names uniform would change
        ''' what is parsed from the response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/broadcast", RequestNamespace:="urn:broadcast", ResponseNamespace:="urn:broadcast")>  _
        Public Function broadcast(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("broadcastResponse")> String
            ' This has the same shape as unicast: one Sms argument in and one String out. Failures
            ' come back as exceptions from Invoke, not as a special return value.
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
            ' Concurrent broadcastAsync calls share this one callback and are told apart only by
            ' userState. Passing Nothing from the one-argument overload is accepted for any number
            ' of calls.
            Me.InvokeAsync("broadcast", New Object() {Sms}, Me.broadcastOperationCompleted, userState)
        End Sub
        
        Private Sub OnbroadcastOperationCompleted(ByVal arg As Object)
            If (Not (Me.broadcastCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState travel unchanged from the base class's arguments
                ' to broadcastCompletedEventArgs.
                RaiseEvent broadcastCompleted(Me, New broadcastCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/multiunicast", RequestNamespace:="urn:multiunicast", ResponseNamespace:="urn:multiunicast")>  _
        Public Function multiunicast(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("multiunicastResponse")> String
            ' multiunicast sends one Sms like unicast and broadcast. Only the action, the
            ' namespaces and the response part multiunicastResponse differ, so the same Sms object
            ' sent through each of the three reaches a different gateway operation.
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
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/templateSMS", RequestNamespace:="urn:templateSMS", ResponseNamespace:="urn:templateSMS")>  _
        Public Function templateSMS(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("templateSMSResponse")> String
            ' Only the Sms object is sent besides the header. The reply is read from
            ' templateSMSResponse, which follows the name-plus-Response pattern of broadcast and
            ' multiunicast.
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
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/scheduledTemplate", RequestNamespace:="urn:scheduledTemplate", ResponseNamespace:="urn:scheduledTemplate")>  _
        Public Function scheduledTemplate(ByVal Sms As Sms) As <System.Xml.Serialization.SoapElementAttribute("scheduledTemplate")> String
            ' The response part here is named scheduledTemplate, identical to the operation name,
            ' rather than ending in Response as templateSMS does. Changing it changes which part
            ' of the reply is read.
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
            ' The state rules of the other Async overloads apply here too: a non-null userState
            ' that is still pending on this instance cannot be reused.
            Me.InvokeAsync("scheduledTemplate", New Object() {Sms}, Me.scheduledTemplateOperationCompleted, userState)
        End Sub
        
        Private Sub OnscheduledTemplateOperationCompleted(ByVal arg As Object)
            If (Not (Me.scheduledTemplateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent scheduledTemplateCompleted(Me, New scheduledTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/listScheduledTemplate", RequestNamespace:="urn:listScheduledTemplate", ResponseNamespace:="urn:listScheduledTemplate")>  _
        Public Function listScheduledTemplate() As <System.Xml.Serialization.SoapElementAttribute("templateId")> String()
            ' New Object(-1) {} is a zero-length array: this operation sends no parameters besides
            ' the header.
            Dim results() As Object = Me.Invoke("listScheduledTemplate", New Object(-1) {})
            ' The cast expects a String array. CType of Nothing gives Nothing, so callers may
            ' receive Nothing as well as an empty array.
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub listScheduledTemplateAsync()
            ' The zero-argument overload still supplies Nothing as userState, the same state used
            ' by every other call that comes through this overload.
            Me.listScheduledTemplateAsync(Nothing)
        End Sub
        
        Public Overloads Sub listScheduledTemplateAsync(ByVal userState As Object)
            If (Me.listScheduledTemplateOperationCompleted Is Nothing) Then
                Me.listScheduledTemplateOperationCompleted = AddressOf Me.OnlistScheduledTemplateOperationCompleted
            End If
            ' This sends the same empty parameter array as the blocking call. Only the
            ' AuthHeaderValue header goes with the request.
            Me.InvokeAsync("listScheduledTemplate", New Object(-1) {}, Me.listScheduledTemplateOperationCompleted, userState)
        End Sub
        
        Private Sub OnlistScheduledTemplateOperationCompleted(ByVal arg As Object)
            If (Not (Me.listScheduledTemplateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent listScheduledTemplateCompleted(Me, New listScheduledTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The Boolean result is read from a part named deleteScheduledTemplate, the same name as
        ''' the operation itself.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/deleteScheduledTemplate", RequestNamespace:="urn:deleteScheduledTemplate", ResponseNamespace:="urn:deleteScheduledTemplate")>  _
        Public Function deleteScheduledTemplate(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("deleteScheduledTemplate")> Boolean
            ' vbIdTime is sent as a plain String. No format is checked before the call, so whether
            ' a value is known or well formed is decided only by the service.
            Dim results() As Object = Me.Invoke("deleteScheduledTemplate", New Object() {vbIdTime})
            ' In Visual Basic, CType(Nothing, Boolean) is False. A reply whose part deserializes
            ' to Nothing therefore looks the same to the caller as a real False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub deleteScheduledTemplateAsync(ByVal vbIdTime As String)
            Me.deleteScheduledTemplateAsync(vbIdTime, Nothing)
        End Sub
        
        Public Overloads Sub deleteScheduledTemplateAsync(ByVal vbIdTime As String, ByVal userState As Object)
            If (Me.deleteScheduledTemplateOperationCompleted Is Nothing) Then
                Me.deleteScheduledTemplateOperationCompleted = AddressOf Me.OndeleteScheduledTemplateOperationCompleted
            End If
            Me.InvokeAsync("deleteScheduledTemplate", New Object() {vbIdTime}, Me.deleteScheduledTemplateOperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteScheduledTemplateOperationCompleted(ByVal arg As Object)
            If (Not (Me.deleteScheduledTemplateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent deleteScheduledTemplateCompleted(Me, New deleteScheduledTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The balance comes back as text in the part named remainingUnits. Any numeric use needs
        ''' parsing by the caller, and parsing can fail on a reply that is not a number.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/testAccount", RequestNamespace:="urn:testAccount", ResponseNamespace:="urn:testAccount")>  _
        Public Function testAccount(ByVal inputTestAccount As String) As <System.Xml.Serialization.SoapElementAttribute("remainingUnits")> String
            ' inputTestAccount is passed straight through as the only parameter. The function adds
            ' nothing to it and does not interpret the reply.
            Dim results() As Object = Me.Invoke("testAccount", New Object() {inputTestAccount})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub testAccountAsync(ByVal inputTestAccount As String)
            Me.testAccountAsync(inputTestAccount, Nothing)
        End Sub
        
        Public Overloads Sub testAccountAsync(ByVal inputTestAccount As String, ByVal userState As Object)
            ' The check-then-assign is not locked. If two threads start their first
            ' testAccountAsync at the same moment, each may assign a delegate, but both point at
            ' the same handler, so either one serves.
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
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkMessage", RequestNamespace:="urn:checkMessage", ResponseNamespace:="urn:checkMessage")>  _
        Public Function checkMessage(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("found")> Boolean
            ' found is read into a Boolean, so the rule for Nothing described at
            ' deleteScheduledTemplate applies: a Nothing result becomes False.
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
        ''' Reads a part named found, like checkMessage, but as a String, not a Boolean, so the two
        ''' results cannot be swapped for each other.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkMultiMessage", RequestNamespace:="urn:checkMultiMessage", ResponseNamespace:="urn:checkMultiMessage")>  _
        Public Function checkMultiMessage(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("found")> String
            ' vbIdTime is the parameter name shared with checkMessage, deleteScheduledTemplate and
            ' checkBulkDeliveryReport. In RPC style each sends it as a String element under that
            ' same name.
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
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkDeliveryReport", RequestNamespace:="urn:checkDeliveryReport", ResponseNamespace:="urn:checkDeliveryReport")>  _
        Public Function checkDeliveryReport() As <System.Xml.Serialization.SoapElementAttribute("parameters")> DeliveryReport
            ' checkDeliveryReport and collectDlrs both read a part named parameters but cast it to
            ' different types, DeliveryReport and BulkDeliveryReport. The part name alone does not
            ' tell which shape the reply has.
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
            ' Each call builds a fresh zero-length argument array. No arguments are captured from
            ' the caller, so concurrent calls differ only in their state.
            Me.InvokeAsync("checkDeliveryReport", New Object(-1) {}, Me.checkDeliveryReportOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckDeliveryReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkDeliveryReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkDeliveryReportCompleted(Me, New checkDeliveryReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkMulti", RequestNamespace:="urn:checkMulti", ResponseNamespace:="urn:checkMulti")>  _
        Public Function checkMulti(ByVal chkMultiReq As chkMultiReq) As <System.Xml.Serialization.SoapElementAttribute("chkMultiRes")> chkMultiRes
            ' chkMultiReq goes out and chkMultiRes comes back. checkIdOnAllServers uses the same
            ' two types under different element names, so one request object of this type can be
            ' passed to either operation.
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
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkIdOnAllServers", RequestNamespace:="urn:checkIdOnAllServers", ResponseNamespace:="urn:checkIdOnAllServers")>  _
        Public Function checkIdOnAllServers(ByVal checkIdOnAllServersReq As chkMultiReq) As <System.Xml.Serialization.SoapElementAttribute("checkIdOnAllServersRes")> chkMultiRes
            ' In RPC style the parameter name is the element name that is sent. Here that is
            ' checkIdOnAllServersReq, and the reply comes from checkIdOnAllServersRes, while
            ' checkMulti uses chkMultiReq and chkMultiRes. Renaming this parameter changes the
            ' request on the wire.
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
                ' As in every handler in this class, the typed arguments object is built only when
                ' a listener exists. No completion is queued for later delivery.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkIdOnAllServersCompleted(Me, New checkIdOnAllServersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/submitDeliveryReceived", RequestNamespace:="urn:submitDeliveryReceived", ResponseNamespace:="urn:submitDeliveryReceived")>  _
        Public Function submitDeliveryReceived(ByVal ids As String) As <System.Xml.Serialization.SoapElementAttribute("return")> Boolean
            ' ids is a single String, not an array. The reply part is named return, as in unicast,
            ' but here it is read as a Boolean, so the Nothing-to-False rule applies.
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
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkBulkDeliveryReport", RequestNamespace:="urn:checkBulkDeliveryReport", ResponseNamespace:="urn:checkBulkDeliveryReport")>  _
        Public Function checkBulkDeliveryReport(ByVal vbIdTime As String) As <System.Xml.Serialization.SoapElementAttribute("dlrs")> arrayOfDlrs
            ' The result is an arrayOfDlrs object, not a .NET array. Its items are reached through
            ' that type's own members.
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
            ' This sends the same single-argument array as checkBulkDeliveryReport, with vbIdTime
            ' in the only position.
            Me.InvokeAsync("checkBulkDeliveryReport", New Object() {vbIdTime}, Me.checkBulkDeliveryReportOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckBulkDeliveryReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkBulkDeliveryReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkBulkDeliveryReportCompleted(Me, New checkBulkDeliveryReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/checkAppDetails", RequestNamespace:="urn:checkAppDetails", ResponseNamespace:="urn:checkAppDetails")>  _
        Public Function checkAppDetails(ByVal app As appInput) As <System.Xml.Serialization.SoapElementAttribute("appInfo")> AppDetails
            ' The appInput argument goes out under the element name app, and the reply is read
            ' from the part appInfo as AppDetails.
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
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/collectDlrs", RequestNamespace:="urn:collectDlrs", ResponseNamespace:="urn:collectDlrs")>  _
        Public Function collectDlrs() As <System.Xml.Serialization.SoapElementAttribute("parameters")> BulkDeliveryReport
            ' collectDlrs takes no parameters. Its BulkDeliveryReport is read from the part named
            ' parameters, the same part name that checkDeliveryReport reads as a different type.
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
            Me.InvokeAsync("collectDlrs", New Object(-1) {}, Me.collectDlrsOperationCompleted, userState)
        End Sub
        
        Private Sub OncollectDlrsOperationCompleted(ByVal arg As Object)
            If (Not (Me.collectDlrsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' collectDlrsCompletedEventArgs receives the same four values that every handler
                ' here forwards: Results, Error, Cancelled and UserState.
                RaiseEvent collectDlrsCompleted(Me, New collectDlrsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/getOriginatorId", RequestNamespace:="urn:getOriginatorId", ResponseNamespace:="urn:getOriginatorId")>  _
        Public Function getOriginatorId(ByVal senderId As String) As <System.Xml.Serialization.SoapElementAttribute("id")> String
            ' senderId goes in and id comes out, both as String. The result is returned exactly as
            ' read, with no check for Nothing.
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
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/getSenderId", RequestNamespace:="urn:getSenderId", ResponseNamespace:="urn:getSenderId")>  _
        Public Function getSenderId() As <System.Xml.Serialization.SoapElementAttribute("SenderId")> String()
            ' This takes no input and returns the SenderId part as a String array. As with
            ' listScheduledTemplate, the result may be Nothing.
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
            If (Not (Me.getSenderIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSenderIdCompleted(Me, New getSenderIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ValsanoTNS/optOutNumbers", RequestNamespace:="urn:optOutNumbers", ResponseNamespace:="urn:optOutNumbers")>  _
        Public Function optOutNumbers() As <System.Xml.Serialization.SoapElementAttribute("optOutNumbers")> optOut
            ' The part name optOutNumbers equals the operation name, as with
            ' deleteScheduledTemplate and scheduledTemplate. The reply is cast to optOut.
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
            ' This is the last operation's background start. It follows the same pattern as the
            ' others: the callback is created lazily, then the empty argument array and the
            ' caller's state are handed to InvokeAsync.
            Me.InvokeAsync("optOutNumbers", New Object(-1) {}, Me.optOutNumbersOperationCompleted, userState)
        End Sub
        
        Private Sub OnoptOutNumbersOperationCompleted(ByVal arg As Object)
            If (Not (Me.optOutNumbersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The sender passed to handlers is this instance, so a handler can start a
                ' follow-up call on the same client and share its Url, credentials and
                ' AuthHeaderValue.
                RaiseEvent optOutNumbersCompleted(Me, New optOutNumbersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call that was started with this same userState object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' This forwards the call unchanged, so calling it through this class or through a
            ' base-typed reference gives the same result.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for an absolute URL whose host equals localhost, ignoring case, and
        ''' whose port is 1024 or higher. Both the constructor and the Url setter decide credentials
        ''' from this result.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the empty string count as not local. An unset address therefore never
            ' switches default credentials on or off.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes this throw UriFormatException. The constructor
            ' always passes the configured URL here, so a bad setting fails on New. The Url setter
            ' reaches the check on the new value only when the old URL was local and credentials
            ' were not set explicitly.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
