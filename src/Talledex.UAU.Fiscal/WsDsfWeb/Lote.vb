' Wraps a remote SOAP service as a client class with eight operations. Each operation sends one
' XML message string and returns the service's reply string, either by a blocking call through
' Invoke or by an asynchronous call through InvokeAsync. An asynchronous call reports back through
' a private callback that raises the operation's Completed event. The event carries an args object
' that holds the raw results array and rethrows the call's error when Result is read. The Url and
' UseDefaultCredentials properties share one flag: when the URL moves from a localhost address to
' a remote one, default credentials are switched off unless the caller set them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsDsfWeb
    
    ''' <summary>
    ''' WebServiceBinding names the SOAP binding and namespace that the operations below belong to.
    ''' DebuggerStepThrough makes the debugger step over this class's members instead of into them.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="LoteRpsSoapBinding", [Namespace]:="http://www.issdigitalslz.com.br/WsNFe2/LoteRps.jws")>  _
    Public Class LoteRpsService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One cached completion delegate per operation. Each is created on that operation's first
        ''' asynchronous call and reused after that.
        ''' </summary>
        Private consultarSequencialRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private enviarSincronoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private testeEnviarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private enviarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultarLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultarNotaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultarNFSeRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has assigned UseDefaultCredentials, or when the starting URL was
        ''' not local. While it stays False, the Url setter may turn default credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor must run before Url is set, because the shadowed Url setter
            ' reads MyBase.Url.
            MyBase.New
            ' The endpoint comes from application settings and is assigned through the shadowed
            ' setter. On a URL that was never set, the helper returns False for a null or empty
            ' value, so the setter's credential branch does not fire here.
            Me.Url = My.MySettings.Default.UAU_Fiscal_WsDsfWeb_LoteRpsService
            ' Example: host "localhost" on port 8080 counts as local, so default credentials are
            ' turned on. The flag is left False so that a later move to a remote URL can undo
            ' this.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote starting URL, UseDefaultCredentials keeps the base default. The
                ' flag is set True so that later Url changes never touch credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can also adjust credentials.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the old URL is local, the caller never set
                ' credentials, and the new URL is not local. Example: going from localhost port
                ' 8080 to a remote host turns credentials off, while going from localhost 8080 to
                ' localhost 9090 leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes through MyBase so the flag stays False. Going through the
                    ' shadowed property would mark the change as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new value is stored only after the check, because the check must see the old
                ' URL.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment from the caller is recorded as
        ''' explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even to the value already in place, sets the flag. After that,
                ' the Url setter never changes credentials again.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event consultarSequencialRpsCompleted As consultarSequencialRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event enviarSincronoCompleted As enviarSincronoCompletedEventHandler
        
        '''<remarks/>
        Public Event testeEnviarCompleted As testeEnviarCompletedEventHandler
        
        '''<remarks/>
        Public Event enviarCompleted As enviarCompletedEventHandler
        
        '''<remarks/>
        Public Event consultarLoteCompleted As consultarLoteCompletedEventHandler
        
        '''<remarks/>
        Public Event consultarNotaCompleted As consultarNotaCompletedEventHandler
        
        '''<remarks/>
        Public Event cancelarCompleted As cancelarCompletedEventHandler
        
        '''<remarks/>
        Public Event consultarNFSeRpsCompleted As consultarNFSeRpsCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://proces.wsnfe2.dsfnet.com.br", ResponseNamespace:="http://www.issdigitalslz.com.br/WsNFe2/LoteRps.jws")>  _
        Public Function consultarSequencialRps(ByVal mensagemXml As String) As <System.Xml.Serialization.SoapElementAttribute("consultarSequencialRpsReturn")> String
            ' Invoke matches the operation name against this method's SOAP RPC attribute and
            ' serializes the single string argument. It returns the decoded response parts, and a
            ' SOAP fault surfaces as an exception here.
            Dim results() As Object = Me.Invoke("consultarSequencialRps", New Object() {mensagemXml})
            ' The first response part is the return value. It is cast to String, so a null reply
            ' comes back as Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultarSequencialRpsAsync(ByVal mensagemXml As String)
            ' This overload passes Nothing as the user state, so the completion event cannot tell
            ' apart concurrent calls made this way.
            Me.consultarSequencialRpsAsync(mensagemXml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultarSequencialRpsAsync(ByVal mensagemXml As String, ByVal userState As Object)
            ' The delegate is bound once and then reused, so repeated asynchronous calls do not
            ' allocate a new callback each time.
            If (Me.consultarSequencialRpsOperationCompleted Is Nothing) Then
                Me.consultarSequencialRpsOperationCompleted = AddressOf Me.OnconsultarSequencialRpsOperationCompleted
            End If
            ' InvokeAsync returns at once. The callback later receives an InvokeCompletedEventArgs
            ' that carries the results, the error, the cancellation flag and the user state.
            Me.InvokeAsync("consultarSequencialRps", New Object() {mensagemXml}, Me.consultarSequencialRpsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion relay for consultarSequencialRps. It turns the protocol's callback argument
        ''' into this operation's event.
        ''' </summary>
        Private Sub OnconsultarSequencialRpsOperationCompleted(ByVal arg As Object)
            ' This tests the event's implicit backing field. With no handler attached, the
            ' outcome, including any error, is dropped without notice.
            If (Not (Me.consultarSequencialRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged. Reading Result
                ' on the new args is what turns a failure into an exception.
                RaiseEvent consultarSequencialRpsCompleted(Me, New consultarSequencialRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://proces.wsnfe2.dsfnet.com.br", ResponseNamespace:="http://www.issdigitalslz.com.br/WsNFe2/LoteRps.jws")>  _
        Public Function enviarSincrono(ByVal mensagemXml As String) As <System.Xml.Serialization.SoapElementAttribute("enviarSincronoReturn")> String
            ' Same request shape as the other operations: one XML string in, one string part back,
            ' with the element named by the return attribute.
            Dim results() As Object = Me.Invoke("enviarSincrono", New Object() {mensagemXml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub enviarSincronoAsync(ByVal mensagemXml As String)
            ' Forwards with a null user state to the full overload.
            Me.enviarSincronoAsync(mensagemXml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub enviarSincronoAsync(ByVal mensagemXml As String, ByVal userState As Object)
            ' Binds OnenviarSincronoOperationCompleted on first use only.
            If (Me.enviarSincronoOperationCompleted Is Nothing) Then
                Me.enviarSincronoOperationCompleted = AddressOf Me.OnenviarSincronoOperationCompleted
            End If
            ' The completion runs later through the cached delegate, not on this call's stack.
            Me.InvokeAsync("enviarSincrono", New Object() {mensagemXml}, Me.enviarSincronoOperationCompleted, userState)
        End Sub
        
        Private Sub OnenviarSincronoOperationCompleted(ByVal arg As Object)
            ' No subscriber means the asynchronous outcome of enviarSincrono is discarded.
            If (Not (Me.enviarSincronoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent enviarSincronoCompleted(Me, New enviarSincronoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://proces.wsnfe2.dsfnet.com.br", ResponseNamespace:="http://www.issdigitalslz.com.br/WsNFe2/LoteRps.jws")>  _
        Public Function testeEnviar(ByVal mensagemXml As String) As <System.Xml.Serialization.SoapElementAttribute("testeEnviarReturn")> String
            ' Blocking call. It waits for the HTTP reply and returns its first part as a string.
            Dim results() As Object = Me.Invoke("testeEnviar", New Object() {mensagemXml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub testeEnviarAsync(ByVal mensagemXml As String)
            ' Convenience overload without a user state.
            Me.testeEnviarAsync(mensagemXml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub testeEnviarAsync(ByVal mensagemXml As String, ByVal userState As Object)
            ' Lazily caches the completion delegate for testeEnviar.
            If (Me.testeEnviarOperationCompleted Is Nothing) Then
                Me.testeEnviarOperationCompleted = AddressOf Me.OntesteEnviarOperationCompleted
            End If
            Me.InvokeAsync("testeEnviar", New Object() {mensagemXml}, Me.testeEnviarOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the asynchronous outcome of testeEnviar to its Completed event.
        ''' </summary>
        Private Sub OntesteEnviarOperationCompleted(ByVal arg As Object)
            If (Not (Me.testeEnviarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent testeEnviarCompleted(Me, New testeEnviarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://proces.wsnfe2.dsfnet.com.br", ResponseNamespace:="http://www.issdigitalslz.com.br/WsNFe2/LoteRps.jws")>  _
        Public Function enviar(ByVal mensagemXml As String) As <System.Xml.Serialization.SoapElementAttribute("enviarReturn")> String
            ' Sends the message under the operation name "enviar". That name must match the
            ' service's operation, or the call fails with a fault.
            Dim results() As Object = Me.Invoke("enviar", New Object() {mensagemXml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub enviarAsync(ByVal mensagemXml As String)
            ' Delegates with Nothing as the user state.
            Me.enviarAsync(mensagemXml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub enviarAsync(ByVal mensagemXml As String, ByVal userState As Object)
            ' The delegate is created once per client instance.
            If (Me.enviarOperationCompleted Is Nothing) Then
                Me.enviarOperationCompleted = AddressOf Me.OnenviarOperationCompleted
            End If
            Me.InvokeAsync("enviar", New Object() {mensagemXml}, Me.enviarOperationCompleted, userState)
        End Sub
        
        Private Sub OnenviarOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached.
            If (Not (Me.enviarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent enviarCompleted(Me, New enviarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://proces.wsnfe2.dsfnet.com.br", ResponseNamespace:="http://www.issdigitalslz.com.br/WsNFe2/LoteRps.jws")>  _
        Public Function consultarLote(ByVal mensagemXml As String) As <System.Xml.Serialization.SoapElementAttribute("consultarLoteReturn")> String
            ' Blocking lookup. A fault or transport error is thrown to the caller instead of being
            ' returned.
            Dim results() As Object = Me.Invoke("consultarLote", New Object() {mensagemXml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultarLoteAsync(ByVal mensagemXml As String)
            ' Overload without a user state. It forwards to the two-argument form.
            Me.consultarLoteAsync(mensagemXml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultarLoteAsync(ByVal mensagemXml As String, ByVal userState As Object)
            If (Me.consultarLoteOperationCompleted Is Nothing) Then
                Me.consultarLoteOperationCompleted = AddressOf Me.OnconsultarLoteOperationCompleted
            End If
            ' The user state travels with the request and comes back unchanged in the event args,
            ' which lets a handler match replies to requests.
            Me.InvokeAsync("consultarLote", New Object() {mensagemXml}, Me.consultarLoteOperationCompleted, userState)
        End Sub
        
        Private Sub OnconsultarLoteOperationCompleted(ByVal arg As Object)
            ' Skips building the args object when nothing listens.
            If (Not (Me.consultarLoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultarLoteCompleted(Me, New consultarLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://proces.wsnfe2.dsfnet.com.br", ResponseNamespace:="http://www.issdigitalslz.com.br/WsNFe2/LoteRps.jws")>  _
        Public Function consultarNota(ByVal mensagemXml As String) As <System.Xml.Serialization.SoapElementAttribute("consultarNotaReturn")> String
            ' Returns the reply string exactly as the service sent it. Parsing that XML is left to
            ' the caller.
            Dim results() As Object = Me.Invoke("consultarNota", New Object() {mensagemXml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultarNotaAsync(ByVal mensagemXml As String)
            ' Null user state, as in the other short overloads.
            Me.consultarNotaAsync(mensagemXml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultarNotaAsync(ByVal mensagemXml As String, ByVal userState As Object)
            ' The completion delegate is cached the same way as for the other operations.
            If (Me.consultarNotaOperationCompleted Is Nothing) Then
                Me.consultarNotaOperationCompleted = AddressOf Me.OnconsultarNotaOperationCompleted
            End If
            Me.InvokeAsync("consultarNota", New Object() {mensagemXml}, Me.consultarNotaOperationCompleted, userState)
        End Sub
        
        Private Sub OnconsultarNotaOperationCompleted(ByVal arg As Object)
            If (Not (Me.consultarNotaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args type gives this operation's handlers a typed Result accessor.
                RaiseEvent consultarNotaCompleted(Me, New consultarNotaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://proces.wsnfe2.dsfnet.com.br", ResponseNamespace:="http://www.issdigitalslz.com.br/WsNFe2/LoteRps.jws")>  _
        Public Function cancelar(ByVal mensagemXml As String) As <System.Xml.Serialization.SoapElementAttribute("cancelarReturn")> String
            ' Blocking call to the service's "cancelar" operation. This is unrelated to
            ' CancelAsync, which only stops a pending local call.
            Dim results() As Object = Me.Invoke("cancelar", New Object() {mensagemXml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub cancelarAsync(ByVal mensagemXml As String)
            ' Forwards with Nothing as the user state.
            Me.cancelarAsync(mensagemXml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub cancelarAsync(ByVal mensagemXml As String, ByVal userState As Object)
            ' Creates the cancelar completion delegate on first use.
            If (Me.cancelarOperationCompleted Is Nothing) Then
                Me.cancelarOperationCompleted = AddressOf Me.OncancelarOperationCompleted
            End If
            Me.InvokeAsync("cancelar", New Object() {mensagemXml}, Me.cancelarOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelarOperationCompleted(ByVal arg As Object)
            ' Without a handler, the result of an asynchronous cancelar is lost.
            If (Not (Me.cancelarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelarCompleted(Me, New cancelarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://proces.wsnfe2.dsfnet.com.br", ResponseNamespace:="http://www.issdigitalslz.com.br/WsNFe2/LoteRps.jws")>  _
        Public Function consultarNFSeRps(ByVal mensagemXml As String) As <System.Xml.Serialization.SoapElementAttribute("consultarNFSeRpsReturn")> String
            ' Same pattern: the single XML argument goes out and the first response part comes
            ' back as a string.
            Dim results() As Object = Me.Invoke("consultarNFSeRps", New Object() {mensagemXml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultarNFSeRpsAsync(ByVal mensagemXml As String)
            ' Short overload that supplies a null user state.
            Me.consultarNFSeRpsAsync(mensagemXml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultarNFSeRpsAsync(ByVal mensagemXml As String, ByVal userState As Object)
            ' Binds the consultarNFSeRps completion delegate once.
            If (Me.consultarNFSeRpsOperationCompleted Is Nothing) Then
                Me.consultarNFSeRpsOperationCompleted = AddressOf Me.OnconsultarNFSeRpsOperationCompleted
            End If
            Me.InvokeAsync("consultarNFSeRps", New Object() {mensagemXml}, Me.consultarNFSeRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnconsultarNFSeRpsOperationCompleted(ByVal arg As Object)
            ' Raises consultarNFSeRpsCompleted only when subscribed.
            If (Not (Me.consultarNFSeRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultarNFSeRpsCompleted(Me, New consultarNFSeRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base class, which stops the pending call started with this user
            ' state. Its Completed event then reports Cancelled as True.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw. That exception reaches
            ' the Url setter or the constructor that called this helper.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The port test runs first. When it fails, the host comparison is skipped.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class consultarSequencialRpsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response parts handed over by the client's completion relay. Element 0 is the
        ''' reply string.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can build these args. The error, cancellation
        ''' flag and user state go to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' If the call failed, this throws a TargetInvocationException wrapping the error.
                ' If the call was cancelled, it throws InvalidOperationException. Either way the
                ' results array is never read.
                Me.RaiseExceptionIfNecessary
                ' Reached only after a successful completion. The first part is returned as a
                ' string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class enviarSincronoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the enviarSincrono response parts next to the base completion state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Guards Result the same way: an error or a cancellation turns into an exception
                ' here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class testeEnviarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the testeEnviar completion relay.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The check must come before indexing, because after a failure the results array
                ' may not hold a reply.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class enviarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the enviar results array for later reads of Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows any failure of the asynchronous enviar call at the moment Result is
                ' read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class consultarLoteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Wraps the consultarLote outcome. The base class keeps the error, cancellation flag and
        ''' user state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' An error or a cancellation throws here before the results are read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
