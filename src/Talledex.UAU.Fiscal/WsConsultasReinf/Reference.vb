' Calls a remote SOAP query service over HTTP and hands each reply back as an untyped XmlNode.
' Every query works the same way. Its arguments are packed into an object array in parameter order
' and sent through Invoke or InvokeAsync under the query's own name, and the single result is
' taken from the first slot of the returned array. Asynchronous calls take a second path: an Async
' overload, then a per-query SendOrPostCallback field created on first use, then an On...Completed
' method that wraps the outcome in event args and raises the matching Completed event. All twenty
' queries on one instance share the endpoint and the credential setting. The constructor, the
' shadowed Url and UseDefaultCredentials properties and the private local-endpoint test keep these
' consistent through a single Boolean flag.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsConsultasReinf
    
    ''' <summary>
    ''' Each service operation is exposed three ways: a blocking function, an Async sub without
    ''' state, and an Async sub with a userState object. The Async forms report their outcome only
    ''' through the matching Completed event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BasicHttpBinding_ConsultasReinf", [Namespace]:="http://sped.fazenda.gov.br/")>  _
    Public Class ConsultasReinf
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One completion delegate per operation, filled in on that operation's first asynchronous
        ''' call.
        ''' </summary>
        Private ConsultaResultadoFechamento2099OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves ConsultaReciboEvento1000Async only. Every asynchronous call of that query passes
        ''' this one delegate to InvokeAsync, so calls that overlap share it and are told apart only
        ''' by the userState they carry.
        ''' </summary>
        Private ConsultaReciboEvento1000OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Stays Nothing for the whole life of an instance that only ever calls the blocking
        ''' ConsultaReciboEvento1070. Only the matching Async overload reads or writes it.
        ''' </summary>
        Private ConsultaReciboEvento1070OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set once and never cleared. Later ConsultaReciboEvento2010Async calls find it already
        ''' assigned and reuse it.
        ''' </summary>
        Private ConsultaReciboEvento2010OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaReciboEvento2020OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Each field is paired with its query purely by name, through the Async method that fills
        ''' it and the On...Completed method it points to. Pairing a field with the wrong completion
        ''' method would send that query's outcome to another query's event.
        ''' </summary>
        Private ConsultaReciboEvento2030OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaReciboEvento2040OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaReciboEvento2050OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaReciboEvento2055OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaReciboEvento2060OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaReciboEvento2098OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Separate from ConsultaResultadoFechamento2099OperationCompleted even though both names
        ''' carry 2099. Each drives its own query, completion method and event.
        ''' </summary>
        Private ConsultaReciboEvento2099OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaReciboEvento3010OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaReciboEvento4004OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaReciboEvento4010OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaReciboEvento4020OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaReciboEvento4040OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaReciboEvento4080OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaReciboEvento4098OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' With the closing-result field at the top, these make twenty delegate fields, one for
        ''' each query the class exposes.
        ''' </summary>
        Private ConsultaReciboEvento4099OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has set UseDefaultCredentials, or when construction found a
        ''' non-local endpoint. While it is False, moving Url from a local endpoint to a non-local
        ''' one turns default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Each instance reads the setting once, here. Changing the setting afterwards does not
        ''' move instances that already exist, and only a later assignment to Url does.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first, so the shadowed Url setter and
            ' UseDefaultCredentials below act on a fully constructed base object when the
            ' configured endpoint is assigned.
            MyBase.New
            ' The endpoint is read from application settings at construction. A caller can replace
            ' it later through Url.
            Me.Url = My.MySettings.Default.UAU_Fiscal_WsConsultasReinf_ConsultasReinf
            ' Runs after the assignment above, so it tests the configured endpoint. A relative or
            ' malformed setting makes construction throw while parsing here.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' For a configured localhost endpoint on port 1024 or above, the credentials of
                ' the current security context are sent by default.
                Me.UseDefaultCredentials = true
                ' Must stay after the line above. Assigning the shadowed UseDefaultCredentials
                ' sets the flag to True, and this line resets it to False. That way a later change
                ' of Url away from the local endpoint can still turn default credentials off. With
                ' the two lines swapped, the flag would stay True and default credentials would
                ' stay on for every endpoint set later.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local configured endpoint is handled as if the credential choice had
                ' already been made. The flag is True from here on, so the Url setter never
                ' touches UseDefaultCredentials on this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property rather than overriding it. Code that holds this object
        ''' as SoapHttpClientProtocol or WebClientProtocol reaches the base Url directly and skips
        ''' the credential check below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Returns the base value unchanged. Reading through this class and reading through
                ' a base-class reference therefore always give the same URL, even though only
                ' writes through this class run the credential check.
                Return MyBase.Url
            End Get
            Set
                ' This acts only on a move from a local endpoint to a non-local one, and only
                ' while nobody has set UseDefaultCredentials directly. In that case the default
                ' credentials switched on by the constructor are switched off before the new URL
                ' is stored. Local to local, non-local to anything, or an explicit choice leave
                ' the setting as it is. Example: constructed with localhost on port 8080, then Url
                ' set to a remote host gives UseDefaultCredentials True before and False after.
                ' When the first two tests hold, the new value is parsed first, so a relative or
                ' malformed value throws and the old URL stays.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the explicit flag stays False. Going
                    ' through Me.UseDefaultCredentials would mark the choice as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Invoke and InvokeAsync read the URL when each call starts, so the new endpoint
                ' applies from the next query started on this instance.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' As with Url, an assignment through a base-class reference bypasses this setter and does
        ''' not set the explicit flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Reads the base setting directly and leaves the explicit flag alone, so reading
                ' the value never counts as a choice.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Writing False counts as a choice too. Example: construct with localhost on port
                ' 8080 and then assign True here. A later change of Url to a remote host leaves
                ' the setting True, because the setter's second test now fails and the base value
                ' is never touched.
                MyBase.UseDefaultCredentials = value
                ' Any assignment counts as an explicit choice, even of the value already in place.
                ' From then on the Url setter never changes this setting on this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised only for calls started through ConsultaResultadoFechamento2099Async. The blocking
        ''' function never raises it.
        ''' </summary>
        Public Event ConsultaResultadoFechamento2099Completed As ConsultaResultadoFechamento2099CompletedEventHandler
        
        ''' <summary>
        ''' Subscribers are checked only when the call finishes. A handler attached after
        ''' ConsultaReciboEvento1000Async has returned, but before the reply is handled, still
        ''' receives that call's outcome.
        ''' </summary>
        Public Event ConsultaReciboEvento1000Completed As ConsultaReciboEvento1000CompletedEventHandler
        
        ''' <summary>
        ''' A handler removed before the reply is handled misses that call's outcome. If it was the
        ''' last handler, the outcome is dropped, error or cancellation included.
        ''' </summary>
        Public Event ConsultaReciboEvento1070Completed As ConsultaReciboEvento1070CompletedEventHandler
        
        ''' <summary>
        ''' Each handler receives the proxy itself as sender, so one handler can serve several proxy
        ''' instances and tell them apart by that argument.
        ''' </summary>
        Public Event ConsultaReciboEvento2010Completed As ConsultaReciboEvento2010CompletedEventHandler
        
        ''' <summary>
        ''' The event args receive the raw results array from InvokeAsync unchanged. How the XmlNode
        ''' is read out of it is left to ConsultaReciboEvento2020CompletedEventArgs.
        ''' </summary>
        Public Event ConsultaReciboEvento2020Completed As ConsultaReciboEvento2020CompletedEventHandler
        
        ''' <summary>
        ''' Handlers run on the synchronization context captured when the Async call started. With
        ''' no such context, as in a console or service host, they run on a thread-pool thread, and
        ''' UI work inside them then needs its own marshalling.
        ''' </summary>
        Public Event ConsultaReciboEvento2030Completed As ConsultaReciboEvento2030CompletedEventHandler
        
        ''' <summary>
        ''' An exception thrown by a handler escapes from the posted callback, not from
        ''' ConsultaReciboEvento2040Async, which has already returned by then.
        ''' </summary>
        Public Event ConsultaReciboEvento2040Completed As ConsultaReciboEvento2040CompletedEventHandler
        
        Public Event ConsultaReciboEvento2050Completed As ConsultaReciboEvento2050CompletedEventHandler
        
        ''' <summary>
        ''' When a handler is attached, this is raised once for each finished
        ''' ConsultaReciboEvento2055Async call, whatever the outcome, with Error and Cancelled in
        ''' the args telling the outcomes apart.
        ''' </summary>
        Public Event ConsultaReciboEvento2055Completed As ConsultaReciboEvento2055CompletedEventHandler
        
        Public Event ConsultaReciboEvento2060Completed As ConsultaReciboEvento2060CompletedEventHandler
        
        Public Event ConsultaReciboEvento2098Completed As ConsultaReciboEvento2098CompletedEventHandler
        
        ''' <summary>
        ''' Distinct from ConsultaResultadoFechamento2099Completed. A handler on one never sees
        ''' outcomes of the other query, even though both names carry 2099.
        ''' </summary>
        Public Event ConsultaReciboEvento2099Completed As ConsultaReciboEvento2099CompletedEventHandler
        
        ''' <summary>
        ''' Several ConsultaReciboEvento3010Async calls in flight all report through this one event.
        ''' UserState in the args is the only link from an outcome back to the call that produced
        ''' it.
        ''' </summary>
        Public Event ConsultaReciboEvento3010Completed As ConsultaReciboEvento3010CompletedEventHandler
        
        Public Event ConsultaReciboEvento4004Completed As ConsultaReciboEvento4004CompletedEventHandler
        
        Public Event ConsultaReciboEvento4010Completed As ConsultaReciboEvento4010CompletedEventHandler
        
        Public Event ConsultaReciboEvento4020Completed As ConsultaReciboEvento4020CompletedEventHandler
        
        Public Event ConsultaReciboEvento4040Completed As ConsultaReciboEvento4040CompletedEventHandler
        
        Public Event ConsultaReciboEvento4080Completed As ConsultaReciboEvento4080CompletedEventHandler
        
        Public Event ConsultaReciboEvento4098Completed As ConsultaReciboEvento4098CompletedEventHandler
        
        ''' <summary>
        ''' Closes the list of twenty events. Each event is paired with exactly one On...Completed
        ''' method and raised nowhere else.
        ''' </summary>
        Public Event ConsultaReciboEvento4099Completed As ConsultaReciboEvento4099CompletedEventHandler
        
        ''' <summary>
        ''' Invoke finds the method by the name passed to it, so this function's name and the string
        ''' given to Invoke and InvokeAsync must stay identical. In wrapped style the same name also
        ''' becomes the request element in the service namespace given here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaResultadoFechamento2099", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaResultadoFechamento2099(ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal numeroProtocoloFechamento As String) As System.Xml.XmlNode
            ' Blocks until the response arrives. Byte arguments are written as unsigned bytes. A
            ' SOAP fault from the service surfaces here as a SoapException, and a transport
            ' failure as a WebException.
            Dim results() As Object = Me.Invoke("ConsultaResultadoFechamento2099", New Object() {tpInsc, nrInsc, numeroProtocoloFechamento})
            ' The response body comes back as an untyped XmlNode, and the caller reads the closing
            ' result from it. Results(0) holds the operation's single return value.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the completed event carries no caller state to tell
        ''' concurrent calls of this operation apart.
        ''' </summary>
        Public Overloads Sub ConsultaResultadoFechamento2099Async(ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal numeroProtocoloFechamento As String)
            ' Resolves to the overload below, because Nothing converts to Object. Both overloads
            ' share one delegate field and one completion path.
            Me.ConsultaResultadoFechamento2099Async(tpInsc, nrInsc, numeroProtocoloFechamento, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back unchanged in the completed event. It is also the object CancelAsync
        ''' uses to pick out this call.
        ''' </summary>
        Public Overloads Sub ConsultaResultadoFechamento2099Async(ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal numeroProtocoloFechamento As String, ByVal userState As Object)
            ' The delegate is created on the first asynchronous call of this operation and reused
            ' by every later one.
            If (Me.ConsultaResultadoFechamento2099OperationCompleted Is Nothing) Then
                ' AddressOf on Me binds the delegate to this instance. Completions therefore
                ' always reach this proxy's event and never another instance's, and the delegate
                ' keeps this proxy reachable for as long as the field holds it.
                Me.ConsultaResultadoFechamento2099OperationCompleted = AddressOf Me.OnConsultaResultadoFechamento2099OperationCompleted
            End If
            ' The array is sent by position as the request's child elements, so its order must
            ' match the parameters of the blocking function. The completion callback is posted
            ' through the synchronization context current at this call, for example a form's UI
            ' thread.
            Me.InvokeAsync("ConsultaResultadoFechamento2099", New Object() {tpInsc, nrInsc, numeroProtocoloFechamento}, Me.ConsultaResultadoFechamento2099OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Reached through the delegate assigned above, once for each finished asynchronous call of
        ''' this query, after InvokeAsync has gathered the outcome.
        ''' </summary>
        Private Sub OnConsultaResultadoFechamento2099OperationCompleted(ByVal arg As Object)
            ' CompletedEvent is the hidden backing field Visual Basic creates for the event. With
            ' no subscriber, the outcome is dropped without notice, including any error or
            ' cancellation.
            If (Not (Me.ConsultaResultadoFechamento2099CompletedEvent) Is Nothing) Then
                ' The cast holds because InvokeAsync hands this callback an
                ' InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. The handler
                ' runs through the synchronization context that was current when the call was
                ' started.
                RaiseEvent ConsultaResultadoFechamento2099Completed(Me, New ConsultaResultadoFechamento2099CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no period or establishment. Only tipoEvento, tpInsc and nrInsc are sent, in that
        ''' order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento1000", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento1000(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String) As System.Xml.XmlNode
            ' tipoEvento goes as a 32-bit integer element. Under Option Strict Off a caller may
            ' pass a wider number type for tpInsc, and it is narrowed at the call. Example: an
            ' Integer 2 goes as 2, while 300 raises OverflowException before any request is built.
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento1000", New Object() {tipoEvento, tpInsc, nrInsc})
            ' CType turns a Nothing element into Nothing. Any value that is not an XmlNode raises
            ' InvalidCastException here, inside the proxy, rather than at the caller.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Event args for calls started here carry Nothing as UserState. Handlers then cannot tell
        ''' this call from any other stateless call of the same query.
        ''' </summary>
        Public Overloads Sub ConsultaReciboEvento1000Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String)
            Me.ConsultaReciboEvento1000Async(tipoEvento, tpInsc, nrInsc, Nothing)
        End Sub
        
        ''' <summary>
        ''' For a non-Nothing userState, reusing an object that is still attached to an unfinished
        ''' call makes InvokeAsync throw. Give each overlapping call its own state object.
        ''' </summary>
        Public Overloads Sub ConsultaReciboEvento1000Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal userState As Object)
            ' No lock guards this test. If two threads start the first call at the same moment,
            ' both may assign, but each assigns a delegate to the same method on this instance, so
            ' either result works.
            If (Me.ConsultaReciboEvento1000OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento1000OperationCompleted = AddressOf Me.OnConsultaReciboEvento1000OperationCompleted
            End If
            ' Returns as soon as the request is under way. A SOAP fault or transport failure
            ' during the call reaches handlers through Error in the event args, not as an
            ' exception from this method.
            Me.InvokeAsync("ConsultaReciboEvento1000", New Object() {tipoEvento, tpInsc, nrInsc}, Me.ConsultaReciboEvento1000OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same shape as the closing-result completion method. Only the event raised and the event
        ''' args type differ, and the Object parameter exists to fit the SendOrPostCallback
        ''' signature.
        ''' </summary>
        Private Sub OnConsultaReciboEvento1000OperationCompleted(ByVal arg As Object)
            ' RaiseEvent would do nothing anyway with no handlers, but testing first avoids
            ' building event args that nobody will read.
            If (Not (Me.ConsultaReciboEvento1000CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento1000Completed(Me, New ConsultaReciboEvento1000CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same three arguments in the same order as the 1000 query. The SOAP action, the wrapper
        ''' element and the function name all end in 1070 and must agree with the string given to
        ''' Invoke below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento1070", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento1070(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String) As System.Xml.XmlNode
            ' Blocks until the reply is read or the base class's Timeout runs out. A timeout
            ' surfaces here as a WebException.
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento1070", New Object() {tipoEvento, tpInsc, nrInsc})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento1070Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String)
            Me.ConsultaReciboEvento1070Async(tipoEvento, tpInsc, nrInsc, Nothing)
        End Sub
        
        ''' <summary>
        ''' Apart from the operation name and the delegate field, the same as the 1000 query's
        ''' stateful overload, including the sharing of one delegate across all calls.
        ''' </summary>
        Public Overloads Sub ConsultaReciboEvento1070Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento1070OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento1070OperationCompleted = AddressOf Me.OnConsultaReciboEvento1070OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento1070", New Object() {tipoEvento, tpInsc, nrInsc}, Me.ConsultaReciboEvento1070OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento1070OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento1070CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento1070Completed(Me, New ConsultaReciboEvento1070CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Seven arguments, sent in exactly this order. tpInscEstab and nrInscEstab travel as a
        ''' pair after perApur.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento2010", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento2010(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String, ByVal cnpjPrestador As String) As System.Xml.XmlNode
            ' perApur goes as a string exactly as given. Nothing is formatted or checked on this
            ' side, so the caller must already hold the period in the form the service expects,
            ' and a rejected value comes back as a fault.
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento2010", New Object() {tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab, cnpjPrestador})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento2010Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String, ByVal cnpjPrestador As String)
            Me.ConsultaReciboEvento2010Async(tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab, cnpjPrestador, Nothing)
        End Sub
        
        ''' <summary>
        ''' Takes the same seven query values as the blocking function plus userState last. The
        ''' array below must keep them in the blocking function's order, or values land under the
        ''' wrong elements.
        ''' </summary>
        Public Overloads Sub ConsultaReciboEvento2010Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String, ByVal cnpjPrestador As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento2010OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento2010OperationCompleted = AddressOf Me.OnConsultaReciboEvento2010OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento2010", New Object() {tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab, cnpjPrestador}, Me.ConsultaReciboEvento2010OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento2010OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento2010CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento2010Completed(Me, New ConsultaReciboEvento2010CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Here the establishment goes as nrInscEstabPrest alone, with no type byte before it. The
        ''' tpInscTomador and nrInscTomador pair follows it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento2020", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento2020(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal nrInscEstabPrest As String, ByVal tpInscTomador As Byte, ByVal nrInscTomador As String) As System.Xml.XmlNode
            ' Slots five and six hold a String and then a Byte, the reverse of the 2010 query's
            ' Byte and String. Under Option Strict Off, a value meant for one layout passed to the
            ' other is converted at run time: a numeric string such as 1 becomes the Byte 1, and a
            ' non-numeric string raises InvalidCastException at the call.
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento2020", New Object() {tipoEvento, tpInsc, nrInsc, perApur, nrInscEstabPrest, tpInscTomador, nrInscTomador})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento2020Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal nrInscEstabPrest As String, ByVal tpInscTomador As Byte, ByVal nrInscTomador As String)
            Me.ConsultaReciboEvento2020Async(tipoEvento, tpInsc, nrInsc, perApur, nrInscEstabPrest, tpInscTomador, nrInscTomador, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState follows nrInscTomador. Everything else mirrors the blocking function's
        ''' parameter list one for one.
        ''' </summary>
        Public Overloads Sub ConsultaReciboEvento2020Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal nrInscEstabPrest As String, ByVal tpInscTomador As Byte, ByVal nrInscTomador As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento2020OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento2020OperationCompleted = AddressOf Me.OnConsultaReciboEvento2020OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento2020", New Object() {tipoEvento, tpInsc, nrInsc, perApur, nrInscEstabPrest, tpInscTomador, nrInscTomador}, Me.ConsultaReciboEvento2020OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento2020OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento2020CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento2020Completed(Me, New ConsultaReciboEvento2020CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The 2030, 2040 and 2050 queries share one shape: five arguments ending in nrInscEstab as
        ''' a string, with no type byte before it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento2030", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento2030(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal nrInscEstab As String) As System.Xml.XmlNode
            ' No argument is checked on this side. Whatever strings are passed are serialized as
            ' they are, and any rejection comes back from the service as a fault.
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento2030", New Object() {tipoEvento, tpInsc, nrInsc, perApur, nrInscEstab})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento2030Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal nrInscEstab As String)
            Me.ConsultaReciboEvento2030Async(tipoEvento, tpInsc, nrInsc, perApur, nrInscEstab, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaReciboEvento2030Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal nrInscEstab As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento2030OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento2030OperationCompleted = AddressOf Me.OnConsultaReciboEvento2030OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento2030", New Object() {tipoEvento, tpInsc, nrInsc, perApur, nrInscEstab}, Me.ConsultaReciboEvento2030OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento2030OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento2030CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento2030Completed(Me, New ConsultaReciboEvento2030CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento2040", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento2040(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal nrInscEstab As String) As System.Xml.XmlNode
            ' Same arguments as the 2030 query. Only the operation name given to Invoke decides
            ' which operation the service runs, so a wrong name here would silently query a
            ' different event type.
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento2040", New Object() {tipoEvento, tpInsc, nrInsc, perApur, nrInscEstab})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento2040Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal nrInscEstab As String)
            Me.ConsultaReciboEvento2040Async(tipoEvento, tpInsc, nrInsc, perApur, nrInscEstab, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaReciboEvento2040Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal nrInscEstab As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento2040OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento2040OperationCompleted = AddressOf Me.OnConsultaReciboEvento2040OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento2040", New Object() {tipoEvento, tpInsc, nrInsc, perApur, nrInscEstab}, Me.ConsultaReciboEvento2040OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento2040OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento2040CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento2040Completed(Me, New ConsultaReciboEvento2040CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento2050", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento2050(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal nrInscEstab As String) As System.Xml.XmlNode
            ' The last of the three five-argument queries. The request differs from the 2030 and
            ' 2040 requests only in its action and wrapper element.
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento2050", New Object() {tipoEvento, tpInsc, nrInsc, perApur, nrInscEstab})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento2050Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal nrInscEstab As String)
            Me.ConsultaReciboEvento2050Async(tipoEvento, tpInsc, nrInsc, perApur, nrInscEstab, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaReciboEvento2050Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal nrInscEstab As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento2050OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento2050OperationCompleted = AddressOf Me.OnConsultaReciboEvento2050OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento2050", New Object() {tipoEvento, tpInsc, nrInsc, perApur, nrInscEstab}, Me.ConsultaReciboEvento2050OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento2050OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento2050CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento2050Completed(Me, New ConsultaReciboEvento2050CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Carries two type-and-number pairs after perApur, tpInscAdq with nrInscAdq and then
        ''' tpInscProd with nrInscProd. Swapping the pairs sends each value under the other element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento2055", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento2055(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscAdq As Byte, ByVal nrInscAdq As String, ByVal tpInscProd As Byte, ByVal nrInscProd As String) As System.Xml.XmlNode
            ' Eight values, the most of any query in this class. tpInscAdq sits in slot five and
            ' tpInscProd in slot seven, each directly before its number string.
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento2055", New Object() {tipoEvento, tpInsc, nrInsc, perApur, tpInscAdq, nrInscAdq, tpInscProd, nrInscProd})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento2055Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscAdq As Byte, ByVal nrInscAdq As String, ByVal tpInscProd As Byte, ByVal nrInscProd As String)
            Me.ConsultaReciboEvento2055Async(tipoEvento, tpInsc, nrInsc, perApur, tpInscAdq, nrInscAdq, tpInscProd, nrInscProd, Nothing)
        End Sub
        
        ''' <summary>
        ''' Nine parameters counting userState. The Adq pair still comes before the Prod pair,
        ''' matching the blocking function and the array below.
        ''' </summary>
        Public Overloads Sub ConsultaReciboEvento2055Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscAdq As Byte, ByVal nrInscAdq As String, ByVal tpInscProd As Byte, ByVal nrInscProd As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento2055OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento2055OperationCompleted = AddressOf Me.OnConsultaReciboEvento2055OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento2055", New Object() {tipoEvento, tpInsc, nrInsc, perApur, tpInscAdq, nrInscAdq, tpInscProd, nrInscProd}, Me.ConsultaReciboEvento2055OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento2055OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento2055CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento2055Completed(Me, New ConsultaReciboEvento2055CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six arguments, ending with the tpInscEstab and nrInscEstab pair. The 4040 query takes
        ''' the same six in the same order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento2060", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento2060(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento2060", New Object() {tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento2060Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String)
            Me.ConsultaReciboEvento2060Async(tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaReciboEvento2060Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento2060OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento2060OperationCompleted = AddressOf Me.OnConsultaReciboEvento2060OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento2060", New Object() {tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab}, Me.ConsultaReciboEvento2060OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento2060OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento2060CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento2060Completed(Me, New ConsultaReciboEvento2060CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Literal use means each argument is written as a plain schema element under the wrapper
        ''' element, without SOAP encoding attributes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento2098", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento2098(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento2098", New Object() {tipoEvento, tpInsc, nrInsc, perApur})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento2098Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String)
            Me.ConsultaReciboEvento2098Async(tipoEvento, tpInsc, nrInsc, perApur, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaReciboEvento2098Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento2098OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento2098OperationCompleted = AddressOf Me.OnConsultaReciboEvento2098OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento2098", New Object() {tipoEvento, tpInsc, nrInsc, perApur}, Me.ConsultaReciboEvento2098OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento2098OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento2098CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento2098Completed(Me, New ConsultaReciboEvento2098CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shares its number with ConsultaResultadoFechamento2099 but is a separate operation with
        ''' its own action, arguments, delegate field and event. The two are never interchangeable.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento2099", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento2099(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento2099", New Object() {tipoEvento, tpInsc, nrInsc, perApur})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento2099Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String)
            Me.ConsultaReciboEvento2099Async(tipoEvento, tpInsc, nrInsc, perApur, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaReciboEvento2099Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento2099OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento2099OperationCompleted = AddressOf Me.OnConsultaReciboEvento2099OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento2099", New Object() {tipoEvento, tpInsc, nrInsc, perApur}, Me.ConsultaReciboEvento2099OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento2099OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento2099CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento2099Completed(Me, New ConsultaReciboEvento2099CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes dtApur where the other period queries take perApur. The establishment goes as
        ''' nrInscEstabelecimento, without a type byte.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento3010", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento3010(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal dtApur As String, ByVal nrInscEstabelecimento As String) As System.Xml.XmlNode
            ' dtApur takes slot four as a plain string, where the other period queries put
            ' perApur. Its expected form is left entirely to the service.
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento3010", New Object() {tipoEvento, tpInsc, nrInsc, dtApur, nrInscEstabelecimento})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento3010Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal dtApur As String, ByVal nrInscEstabelecimento As String)
            Me.ConsultaReciboEvento3010Async(tipoEvento, tpInsc, nrInsc, dtApur, nrInscEstabelecimento, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same five-plus-userState pattern as the 2030 family, but the fourth and fifth values
        ''' here are dtApur and nrInscEstabelecimento.
        ''' </summary>
        Public Overloads Sub ConsultaReciboEvento3010Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal dtApur As String, ByVal nrInscEstabelecimento As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento3010OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento3010OperationCompleted = AddressOf Me.OnConsultaReciboEvento3010OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento3010", New Object() {tipoEvento, tpInsc, nrInsc, dtApur, nrInscEstabelecimento}, Me.ConsultaReciboEvento3010OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento3010OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento3010CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento3010Completed(Me, New ConsultaReciboEvento3010CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Only the four common arguments are sent, ending with perApur. The same holds for the
        ''' 2098, 2099, 4098 and 4099 queries.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento4004", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento4004(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento4004", New Object() {tipoEvento, tpInsc, nrInsc, perApur})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento4004Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String)
            Me.ConsultaReciboEvento4004Async(tipoEvento, tpInsc, nrInsc, perApur, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaReciboEvento4004Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento4004OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento4004OperationCompleted = AddressOf Me.OnConsultaReciboEvento4004OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento4004", New Object() {tipoEvento, tpInsc, nrInsc, perApur}, Me.ConsultaReciboEvento4004OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento4004OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento4004CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento4004Completed(Me, New ConsultaReciboEvento4004CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The last argument is cpfBeneficiario. The 4020 query in the same position takes
        ''' cnpjBeneficiario, and 4080 takes cnpjFontePagadora.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento4010", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento4010(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String, ByVal cpfBeneficiario As String) As System.Xml.XmlNode
            ' Slots five to seven repeat the 2010 layout: the establishment type byte, its number
            ' and one final string.
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento4010", New Object() {tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab, cpfBeneficiario})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento4010Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String, ByVal cpfBeneficiario As String)
            Me.ConsultaReciboEvento4010Async(tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab, cpfBeneficiario, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaReciboEvento4010Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String, ByVal cpfBeneficiario As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento4010OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento4010OperationCompleted = AddressOf Me.OnConsultaReciboEvento4010OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento4010", New Object() {tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab, cpfBeneficiario}, Me.ConsultaReciboEvento4010OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento4010OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento4010CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento4010Completed(Me, New ConsultaReciboEvento4010CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same seven-slot shape as the 4010 query, with only the last element name differing. A
        ''' value meant for 4010 passed here is accepted without complaint on this side and
        ''' interpreted by the service under this query's element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento4020", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento4020(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String, ByVal cnpjBeneficiario As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento4020", New Object() {tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab, cnpjBeneficiario})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento4020Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String, ByVal cnpjBeneficiario As String)
            Me.ConsultaReciboEvento4020Async(tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab, cnpjBeneficiario, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaReciboEvento4020Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String, ByVal cnpjBeneficiario As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento4020OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento4020OperationCompleted = AddressOf Me.OnConsultaReciboEvento4020OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento4020", New Object() {tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab, cnpjBeneficiario}, Me.ConsultaReciboEvento4020OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento4020OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento4020CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento4020Completed(Me, New ConsultaReciboEvento4020CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No final string follows the establishment pair, unlike the 4010, 4020 and 4080 queries.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento4040", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento4040(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento4040", New Object() {tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento4040Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String)
            Me.ConsultaReciboEvento4040Async(tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaReciboEvento4040Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento4040OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento4040OperationCompleted = AddressOf Me.OnConsultaReciboEvento4040OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento4040", New Object() {tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab}, Me.ConsultaReciboEvento4040OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento4040OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento4040CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento4040Completed(Me, New ConsultaReciboEvento4040CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The final string here goes as cnpjFontePagadora. The first six slots are laid out
        ''' exactly as in the 4010 and 4020 queries.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento4080", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento4080(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String, ByVal cnpjFontePagadora As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento4080", New Object() {tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab, cnpjFontePagadora})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento4080Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String, ByVal cnpjFontePagadora As String)
            Me.ConsultaReciboEvento4080Async(tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab, cnpjFontePagadora, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaReciboEvento4080Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal tpInscEstab As Byte, ByVal nrInscEstab As String, ByVal cnpjFontePagadora As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento4080OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento4080OperationCompleted = AddressOf Me.OnConsultaReciboEvento4080OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento4080", New Object() {tipoEvento, tpInsc, nrInsc, perApur, tpInscEstab, nrInscEstab, cnpjFontePagadora}, Me.ConsultaReciboEvento4080OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento4080OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento4080CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento4080Completed(Me, New ConsultaReciboEvento4080CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request has the same four elements as the 4004 query and differs only in its action
        ''' and wrapper element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento4098", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento4098(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento4098", New Object() {tipoEvento, tpInsc, nrInsc, perApur})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento4098Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String)
            Me.ConsultaReciboEvento4098Async(tipoEvento, tpInsc, nrInsc, perApur, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaReciboEvento4098Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento4098OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento4098OperationCompleted = AddressOf Me.OnConsultaReciboEvento4098OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento4098", New Object() {tipoEvento, tpInsc, nrInsc, perApur}, Me.ConsultaReciboEvento4098OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaReciboEvento4098OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento4098CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento4098Completed(Me, New ConsultaReciboEvento4098CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The last of the twenty queries. Each query has a blocking function, two Async overloads,
        ''' a completion method, a delegate field and an event, so adding a query means adding all
        ''' six and keeping their names in step.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/ConsultasReinf/ConsultaReciboEvento4099", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaReciboEvento4099(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("ConsultaReciboEvento4099", New Object() {tipoEvento, tpInsc, nrInsc, perApur})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ConsultaReciboEvento4099Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String)
            Me.ConsultaReciboEvento4099Async(tipoEvento, tpInsc, nrInsc, perApur, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaReciboEvento4099Async(ByVal tipoEvento As Integer, ByVal tpInsc As Byte, ByVal nrInsc As String, ByVal perApur As String, ByVal userState As Object)
            If (Me.ConsultaReciboEvento4099OperationCompleted Is Nothing) Then
                Me.ConsultaReciboEvento4099OperationCompleted = AddressOf Me.OnConsultaReciboEvento4099OperationCompleted
            End If
            Me.InvokeAsync("ConsultaReciboEvento4099", New Object() {tipoEvento, tpInsc, nrInsc, perApur}, Me.ConsultaReciboEvento4099OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Like every completion method in this class, it raises only its own event. The Completed
        ''' events of the other queries are untouched.
        ''' </summary>
        Private Sub OnConsultaReciboEvento4099OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaReciboEvento4099CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaReciboEvento4099Completed(Me, New ConsultaReciboEvento4099CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes straight to the base class. Only a call started with this same userState is
        ''' affected.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' A cancelled call still reaches its On...Completed method, which passes Cancelled on
            ' to the event args. Handlers see the cancellation there, provided one is attached
            ' when the call finishes.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Called from the constructor and from the Url setter. Its result alone decides whether
        ''' default credentials are switched on at construction or switched off on a later change of
        ''' Url.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False without parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Because Nothing counts as non-local, setting Url to Nothing from a local
                ' endpoint, with no explicit choice made, does switch default credentials off, and
                ' does so without any parsing.
                Return false
            End If
            ' A relative or malformed non-empty URL throws UriFormatException here. Nothing
            ' catches it, so it reaches the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' True only for the host name localhost, in any letter case, with a port of 1024 or
            ' above. Uri.Port falls back to the scheme default. So a localhost URL with no port
            ' gives 80 and counts as non-local, while LOCALHOST on port 8080 counts as local. A
            ' numeric loopback address or a machine name never matches.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Example: localhost with port 1024 returns here. Port 1023 falls through to
                ' False, as do the ports 80 and 443 that Uri supplies when none is written.
                Return true
            End If
            ' Every host other than localhost ends here, whatever its port. So does localhost on
            ' any port below 1024.
            Return false
        End Function
    End Class
    
End Namespace
