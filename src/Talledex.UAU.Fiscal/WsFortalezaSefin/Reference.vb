' Client proxy for a SOAP service with six remote operations, built on SoapHttpClientProtocol,
' where every request and reply is an XML document passed as a plain string. Each operation has a
' blocking method that calls Invoke and returns the first result, plus two async overloads that
' call InvokeAsync with a callback stored in a field the first time it is needed. When an async
' call finishes, the base class calls that callback, which repackages the outcome into an
' operation-specific args object and raises the matching Completed event. The Url and
' UseDefaultCredentials properties hide the base ones and share a flag that decides whether
' credentials turned on automatically for a local endpoint are turned off again when Url moves
' elsewhere.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsFortalezaSefin
    
    ''' <summary>
    ''' Endpoint comes from application settings at construction. Callers can pick a synchronous
    ''' call, or an async call paired with a handler on the matching Completed event; async results
    ''' reach only subscribers attached before completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceGinfesImplServiceServiceSoapBinding", [Namespace]:="http://producao.issfortaleza.com.br")>  _
    Public Class ServiceGinfesImplServiceService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks, one per operation, stay Nothing until the first async call of that
        ''' operation assigns them; later calls reuse the same delegate.
        ''' </summary>
        Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecepcionarLoteRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfsePorRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfseV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarSituacaoLoteRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has chosen credentials, or when the starting endpoint was not
        ''' local. The Url setter reads it to decide whether it may undo the automatic credential
        ''' choice made in the constructor.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Order matters: Url is assigned before the local check, so the check sees the configured
        ''' value, and the Url setter runs here too, while the flag is still False.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = Global.Talledex.UAU.Fiscal.My.MySettings.Default.UAU_Fiscal_WsFortalezaSefin_ServiceGinfesImplServiceService
            ' For example, a setting with host localhost on port 8080 turns default credentials on
            ' and leaves the flag False, so a later move to a remote host turns them off again;
            ' any other setting marks the flag True and keeps the base default.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Setting Url only touches credentials in one case; the getter passes straight through to
        ''' the base value.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three must hold: the current endpoint is local, credentials were never set
                ' by the caller, and the new endpoint is not local. Local to local, or any change
                ' after the caller set UseDefaultCredentials, leaves credentials as they are.
                ' MyBase.Url is tested before it is overwritten.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of the current value, marks credentials as chosen by the caller,
        ''' which stops the Url setter from changing them later.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event is raised once per finished async call of its operation, whether it
        ''' succeeded, failed or was cancelled; the args object tells which.
        ''' </summary>
        Public Event CancelarNfseCompleted As CancelarNfseCompletedEventHandler
        
        Public Event RecepcionarLoteRpsV3Completed As RecepcionarLoteRpsV3CompletedEventHandler
        
        Public Event ConsultarLoteRpsV3Completed As ConsultarLoteRpsV3CompletedEventHandler
        
        Public Event ConsultarNfsePorRpsV3Completed As ConsultarNfsePorRpsV3CompletedEventHandler
        
        Public Event ConsultarNfseV3Completed As ConsultarNfseV3CompletedEventHandler
        
        Public Event ConsultarSituacaoLoteRpsV3Completed As ConsultarSituacaoLoteRpsV3CompletedEventHandler
        
        ''' <summary>
        ''' RPC-style call with literal encoding and an empty SOAPAction. The return attribute names
        ''' the reply element that the returned string is read from.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.issfortaleza.com.br", ResponseNamespace:="http://producao.issfortaleza.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function CancelarNfse(ByVal CancelarNfseEnvio As String) As <System.Xml.Serialization.XmlElementAttribute("CancelarNfseResposta")> String
            ' Invoke serializes the array in order against the method signature, so the array must
            ' keep the parameter order. A SOAP fault or transport failure surfaces here as an
            ' exception rather than as a return value.
            Dim results() As Object = Me.Invoke("CancelarNfse", New Object() {CancelarNfseEnvio})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Same call with no user state. Without a distinct state object this call cannot be told
        ''' apart from other pending ones.
        ''' </summary>
        Public Overloads Sub CancelarNfseAsync(ByVal CancelarNfseEnvio As String)
            Me.CancelarNfseAsync(CancelarNfseEnvio, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is handed back in the event args and is the key CancelAsync uses to find this
        ''' call.
        ''' </summary>
        Public Overloads Sub CancelarNfseAsync(ByVal CancelarNfseEnvio As String, ByVal userState As Object)
            If (Me.CancelarNfseOperationCompleted Is Nothing) Then
                Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
            End If
            ' Returns at once; the result arrives later through the cached callback, which the
            ' base class invokes on the context captured when the call started.
            Me.InvokeAsync("CancelarNfse", New Object() {CancelarNfseEnvio}, Me.CancelarNfseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs built by the base class; its results array, error,
        ''' cancelled flag and user state are copied into the typed args.
        ''' </summary>
        Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
            ' CancelarNfseCompletedEvent is the hidden delegate field behind the event. With no
            ' subscribers the outcome, including any error, is dropped silently.
            If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelarNfseCompleted(Me, New CancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two string parameters, Cabecalho first, are serialized in that order as parts of the RPC
        ''' request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.issfortaleza.com.br", ResponseNamespace:="http://producao.issfortaleza.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function RecepcionarLoteRpsV3(ByVal Cabecalho As String, ByVal EnviarLoteRpsEnvio As String) As <System.Xml.Serialization.XmlElementAttribute("EnviarLoteRpsResposta")> String
            ' Element 0 holds the reply string; a reply with no value casts to Nothing instead of
            ' failing.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRpsV3", New Object() {Cabecalho, EnviarLoteRpsEnvio})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Overload without state; it forwards to the three-argument form with Nothing.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsV3Async(ByVal Cabecalho As String, ByVal EnviarLoteRpsEnvio As String)
            Me.RecepcionarLoteRpsV3Async(Cabecalho, EnviarLoteRpsEnvio, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is bound on first use. A later call with the same state as one still
        ''' pending is refused by the base class.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsV3Async(ByVal Cabecalho As String, ByVal EnviarLoteRpsEnvio As String, ByVal userState As Object)
            If (Me.RecepcionarLoteRpsV3OperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsV3OperationCompleted = AddressOf Me.OnRecepcionarLoteRpsV3OperationCompleted
            End If
            Me.InvokeAsync("RecepcionarLoteRpsV3", New Object() {Cabecalho, EnviarLoteRpsEnvio}, Me.RecepcionarLoteRpsV3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished RecepcionarLoteRpsV3 async call and does nothing when no handler
        ''' is attached.
        ''' </summary>
        Private Sub OnRecepcionarLoteRpsV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.RecepcionarLoteRpsV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecepcionarLoteRpsV3Completed(Me, New RecepcionarLoteRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as the other two-parameter operations; the return attribute picks the element
        ''' the reply string is read from.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.issfortaleza.com.br", ResponseNamespace:="http://producao.issfortaleza.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarLoteRpsV3(ByVal Cabecalho As String, ByVal ConsultarLoteRpsEnvio As String) As <System.Xml.Serialization.XmlElementAttribute("ConsultarLoteRpsResposta")> String
            ' Argument order must match the declared parameters, because Invoke maps the array
            ' onto them by position.
            Dim results() As Object = Me.Invoke("ConsultarLoteRpsV3", New Object() {Cabecalho, ConsultarLoteRpsEnvio})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as state.
        ''' </summary>
        Public Overloads Sub ConsultarLoteRpsV3Async(ByVal Cabecalho As String, ByVal ConsultarLoteRpsEnvio As String)
            Me.ConsultarLoteRpsV3Async(Cabecalho, ConsultarLoteRpsEnvio, Nothing)
        End Sub
        
        ''' <summary>
        ''' Callback is created once and reused for every later ConsultarLoteRpsV3 async call.
        ''' </summary>
        Public Overloads Sub ConsultarLoteRpsV3Async(ByVal Cabecalho As String, ByVal ConsultarLoteRpsEnvio As String, ByVal userState As Object)
            If (Me.ConsultarLoteRpsV3OperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsV3OperationCompleted = AddressOf Me.OnConsultarLoteRpsV3OperationCompleted
            End If
            Me.InvokeAsync("ConsultarLoteRpsV3", New Object() {Cabecalho, ConsultarLoteRpsEnvio}, Me.ConsultarLoteRpsV3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Copies the base outcome into ConsultarLoteRpsV3CompletedEventArgs so handlers read a
        ''' typed Result.
        ''' </summary>
        Private Sub OnConsultarLoteRpsV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarLoteRpsV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarLoteRpsV3Completed(Me, New ConsultarLoteRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Request and reply use the service namespace; the reply string comes from the
        ''' ConsultarNfseRpsResposta element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.issfortaleza.com.br", ResponseNamespace:="http://producao.issfortaleza.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfsePorRpsV3(ByVal Cabecalho As String, ByVal ConsultarNfseRpsEnvio As String) As <System.Xml.Serialization.XmlElementAttribute("ConsultarNfseRpsResposta")> String
            ' Blocks until the reply arrives or the request fails; failures throw here.
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRpsV3", New Object() {Cabecalho, ConsultarNfseRpsEnvio})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as state.
        ''' </summary>
        Public Overloads Sub ConsultarNfsePorRpsV3Async(ByVal Cabecalho As String, ByVal ConsultarNfseRpsEnvio As String)
            Me.ConsultarNfsePorRpsV3Async(Cabecalho, ConsultarNfseRpsEnvio, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call and returns; completion comes through
        ''' OnConsultarNfsePorRpsV3OperationCompleted.
        ''' </summary>
        Public Overloads Sub ConsultarNfsePorRpsV3Async(ByVal Cabecalho As String, ByVal ConsultarNfseRpsEnvio As String, ByVal userState As Object)
            If (Me.ConsultarNfsePorRpsV3OperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsV3OperationCompleted = AddressOf Me.OnConsultarNfsePorRpsV3OperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfsePorRpsV3", New Object() {Cabecalho, ConsultarNfseRpsEnvio}, Me.ConsultarNfsePorRpsV3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Without subscribers the reply is not kept anywhere.
        ''' </summary>
        Private Sub OnConsultarNfsePorRpsV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfsePorRpsV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfsePorRpsV3Completed(Me, New ConsultarNfsePorRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply string is read from the ConsultarNfseResposta element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.issfortaleza.com.br", ResponseNamespace:="http://producao.issfortaleza.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfseV3(ByVal Cabecalho As String, ByVal ConsultarNfseEnvio As String) As <System.Xml.Serialization.XmlElementAttribute("ConsultarNfseResposta")> String
            ' Element 0 is the only result this operation declares.
            Dim results() As Object = Me.Invoke("ConsultarNfseV3", New Object() {Cabecalho, ConsultarNfseEnvio})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as state.
        ''' </summary>
        Public Overloads Sub ConsultarNfseV3Async(ByVal Cabecalho As String, ByVal ConsultarNfseEnvio As String)
            Me.ConsultarNfseV3Async(Cabecalho, ConsultarNfseEnvio, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback field is filled only on first use, so the synchronous form never touches
        ''' it.
        ''' </summary>
        Public Overloads Sub ConsultarNfseV3Async(ByVal Cabecalho As String, ByVal ConsultarNfseEnvio As String, ByVal userState As Object)
            If (Me.ConsultarNfseV3OperationCompleted Is Nothing) Then
                Me.ConsultarNfseV3OperationCompleted = AddressOf Me.OnConsultarNfseV3OperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfseV3", New Object() {Cabecalho, ConsultarNfseEnvio}, Me.ConsultarNfseV3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ConsultarNfseV3Completed with the copied outcome when any handler is attached.
        ''' </summary>
        Private Sub OnConsultarNfseV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfseV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfseV3Completed(Me, New ConsultarNfseV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Last of the six operations; the reply string is read from the
        ''' ConsultarSituacaoLoteRpsResposta element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.issfortaleza.com.br", ResponseNamespace:="http://producao.issfortaleza.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarSituacaoLoteRpsV3(ByVal Cabecalho As String, ByVal ConsultarSituacaoLoteRpsEnvio As String) As <System.Xml.Serialization.XmlElementAttribute("ConsultarSituacaoLoteRpsResposta")> String
            ' Positional argument array, Cabecalho first, matching the declared parameters.
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRpsV3", New Object() {Cabecalho, ConsultarSituacaoLoteRpsEnvio})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as state.
        ''' </summary>
        Public Overloads Sub ConsultarSituacaoLoteRpsV3Async(ByVal Cabecalho As String, ByVal ConsultarSituacaoLoteRpsEnvio As String)
            Me.ConsultarSituacaoLoteRpsV3Async(Cabecalho, ConsultarSituacaoLoteRpsEnvio, Nothing)
        End Sub
        
        ''' <summary>
        ''' Cached callback, then an asynchronous start that returns immediately.
        ''' </summary>
        Public Overloads Sub ConsultarSituacaoLoteRpsV3Async(ByVal Cabecalho As String, ByVal ConsultarSituacaoLoteRpsEnvio As String, ByVal userState As Object)
            If (Me.ConsultarSituacaoLoteRpsV3OperationCompleted Is Nothing) Then
                Me.ConsultarSituacaoLoteRpsV3OperationCompleted = AddressOf Me.OnConsultarSituacaoLoteRpsV3OperationCompleted
            End If
            Me.InvokeAsync("ConsultarSituacaoLoteRpsV3", New Object() {Cabecalho, ConsultarSituacaoLoteRpsEnvio}, Me.ConsultarSituacaoLoteRpsV3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the base outcome in ConsultarSituacaoLoteRpsV3CompletedEventArgs before raising
        ''' the event.
        ''' </summary>
        Private Sub OnConsultarSituacaoLoteRpsV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarSituacaoLoteRpsV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarSituacaoLoteRpsV3Completed(Me, New ConsultarSituacaoLoteRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call started with this exact userState; the matching Completed event
        ''' still fires with Cancelled set, and its Result then throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal serviceUrl As String) As Boolean
            ' A Nothing URL returns False before parsing is attempted.
            If ((serviceUrl Is Nothing)  _
                        OrElse (serviceUrl Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed string, so a bad
            ' setting fails in the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(serviceUrl)
            ' Ordinal, case-insensitive comparison, so LOCALHOST and localhost match alike.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Typed outcome of one CancelarNfse async call, built only by the proxy's completion callback.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CancelarNfseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Results array as returned by the base class; only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The base class stores the error, the cancelled flag and the user state. Friend keeps
        ''' construction inside this assembly.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' RaiseExceptionIfNecessary throws InvalidOperationException if the call was cancelled, or
        ''' TargetInvocationException wrapping Error if it failed. Check Error and Cancelled before
        ''' reading Result to avoid the throw.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of one RecepcionarLoteRpsV3 async call, delivered through
    ''' RecepcionarLoteRpsV3Completed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RecepcionarLoteRpsV3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Holds the results array as given; the base class keeps the remaining fields.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on error or cancellation; otherwise returns element 0 cast to String.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of one ConsultarLoteRpsV3 async call, delivered through ConsultarLoteRpsV3Completed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarLoteRpsV3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same check-then-read rule as the other args classes: the error or cancellation is raised
        ''' before the results array is indexed.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of one ConsultarNfsePorRpsV3 async call, delivered through
    ''' ConsultarNfsePorRpsV3Completed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarNfsePorRpsV3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result on a failed call rethrows the stored error, wrapped, instead of returning
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of one ConsultarNfseV3 async call, delivered through ConsultarNfseV3Completed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarNfseV3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The first result cast to String; throws first if the call failed or was cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of one ConsultarSituacaoLoteRpsV3 async call, delivered through
    ''' ConsultarSituacaoLoteRpsV3Completed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarSituacaoLoteRpsV3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on error or cancellation; otherwise returns the reply string from element 0.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
