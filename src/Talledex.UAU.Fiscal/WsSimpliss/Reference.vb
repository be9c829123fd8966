' Client proxy for a SOAP electronic service-invoice web service, with one synchronous and one
' event-based asynchronous call per remote operation. Every call goes through the base
' SoapHttpClientProtocol Invoke or InvokeAsync, keyed by the operation name and an object array in
' wire order. An asynchronous call caches a completion callback in a field, runs the request, and
' raises the matching Completed event with the server results, error, cancel flag and caller
' state. The Url and UseDefaultCredentials properties share a flag that decides whether leaving a
' localhost endpoint should also switch off the default Windows credentials.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsSimpliss
    
    ''' <summary>
    ''' The binding attribute ties this class to a single service binding, so the SOAP actions and
    ''' namespaces on each method must match that binding's contract. Inheriting
    ''' SoapHttpClientProtocol supplies the HTTP transport, XML serialization and asynchronous
    ''' plumbing used by every call below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BasicHttpBinding_INfseService", [Namespace]:="http://tempuri.org/")>  _
    Public Class NfseService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One cached SendOrPostCallback per operation, filled on the first asynchronous call and
        ''' reused afterwards, so repeated calls don't allocate a new delegate each time.
        ''' </summary>
        Private VersaoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarSituacaoLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfsePorRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GerarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has chosen the credential setting. When it is still False, the Url
        ''' setter may turn default credentials off automatically.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Builds a proxy aimed at the endpoint from application settings. A localhost address on a
        ''' high port gets default credentials; any other address leaves the credential choice
        ''' marked as already made.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This goes through the shadowed Url setter. When the base address is still empty,
            ' IsLocalFileSystemWebService returns False for it, so the setter only stores the
            ' value.
            Me.Url = My.MySettings.Default.UAU_Fiscal_WsSimpliss_NfseService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This shadowed setter also sets the explicit flag to True, so the next line must
                ' run after it to mark the choice as automatic rather than the caller's.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint, marking the choice as explicit keeps the Url setter
                ' from ever changing credentials behind the caller's back.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that a move from a local endpoint to a remote one can undo
        ''' credentials that were only switched on because the old address was local.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes to the base property directly, not to the shadowed one, so the
                    ' automatic change does not mark the choice as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment by a caller, True or False, records
        ''' that the choice was explicit and stops the Url setter from overriding it later.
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
        ''' One event per operation, raised from the matching On...OperationCompleted method after
        ''' an asynchronous call ends. Handlers should read the Error and Cancelled values before
        ''' using the results.
        ''' </summary>
        Public Event VersaoCompleted As VersaoCompletedEventHandler
        
        Public Event RecepcionarLoteRpsCompleted As RecepcionarLoteRpsCompletedEventHandler
        
        Public Event ConsultarSituacaoLoteRpsCompleted As ConsultarSituacaoLoteRpsCompletedEventHandler
        
        Public Event ConsultarNfsePorRpsCompleted As ConsultarNfsePorRpsCompletedEventHandler
        
        Public Event ConsultarNfseCompleted As ConsultarNfseCompletedEventHandler
        
        Public Event ConsultarLoteRpsCompleted As ConsultarLoteRpsCompletedEventHandler
        
        Public Event CancelarNfseCompleted As CancelarNfseCompletedEventHandler
        
        Public Event GerarNfseCompleted As GerarNfseCompletedEventHandler
        
        ''' <summary>
        ''' The SOAP action, request and response namespaces, literal use and wrapped style on this
        ''' attribute decide the envelope that Invoke builds. They must match the server contract
        ''' exactly, or the call faults.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sistema.com.br/Sistema.Ws.Nfse/INfseService/Versao", RequestNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", ResponseNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Versao() As String
            ' New Object(-1) {} is an empty array, so the request carries no parameters. Invoke
            ' blocks until the response arrives and throws on a SOAP fault or transport error.
            Dim results() As Object = Me.Invoke("Versao", New Object(-1) {})
            ' The wrapped response yields one return value at index 0. CType throws if it is not a
            ' String, and passes Nothing through unchanged.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the call with no user state. Any later CancelAsync call for this call must
        ''' therefore pass Nothing.
        ''' </summary>
        Public Overloads Sub VersaoAsync()
            Me.VersaoAsync(Nothing)
        End Sub
        
        Public Overloads Sub VersaoAsync(ByVal userState As Object)
            ' The callback is created on first use and kept in the field. It is needed here so
            ' that InvokeAsync has a delegate to call back into this instance.
            If (Me.VersaoOperationCompleted Is Nothing) Then
                Me.VersaoOperationCompleted = AddressOf Me.OnVersaoOperationCompleted
            End If
            ' Returns at once. When the call ends, the base class posts an
            ' InvokeCompletedEventArgs to the cached callback, which raises VersaoCompleted.
            Me.InvokeAsync("Versao", New Object(-1) {}, Me.VersaoOperationCompleted, userState)
        End Sub
        
        Private Sub OnVersaoOperationCompleted(ByVal arg As Object)
            ' VersaoCompletedEvent is the hidden delegate field that VB creates for the event.
            ' Checking it skips building the event arguments when nobody has subscribed.
            If (Not (Me.VersaoCompletedEvent) Is Nothing) Then
                ' The argument is always the InvokeCompletedEventArgs that InvokeAsync passes to
                ' its callback. Its Results array is handed on so that the typed args can expose
                ' the return value.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VersaoCompleted(Me, New VersaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a batch of service records for processing. The request object and pParam become
        ''' two child elements of the wrapped request, in the order given to Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sistema.com.br/Sistema.Ws.Nfse/INfseService/RecepcionarLoteRps", RequestNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", ResponseNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecepcionarLoteRps(ByVal EnviarLoteRpsEnvio As EnviarLoteRpsEnvio, ByVal pParam As ddDuasStrings) As EnviarLoteRpsResposta
            ' Array order must match the method signature. Swapping the two elements would
            ' serialize them under the wrong element names.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRps", New Object() {EnviarLoteRpsEnvio, pParam})
            Return CType(results(0),EnviarLoteRpsResposta)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state, like the other short asynchronous overloads.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal EnviarLoteRpsEnvio As EnviarLoteRpsEnvio, ByVal pParam As ddDuasStrings)
            Me.RecepcionarLoteRpsAsync(EnviarLoteRpsEnvio, pParam, Nothing)
        End Sub
        
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal EnviarLoteRpsEnvio As EnviarLoteRpsEnvio, ByVal pParam As ddDuasStrings, ByVal userState As Object)
            If (Me.RecepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsOperationCompleted
            End If
            ' Uses the same pattern as VersaoAsync: the same two-element argument array, with
            ' completion routed through the cached callback to RecepcionarLoteRpsCompleted.
            Me.InvokeAsync("RecepcionarLoteRps", New Object() {EnviarLoteRpsEnvio, pParam}, Me.RecepcionarLoteRpsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the raw results in RecepcionarLoteRpsCompletedEventArgs only when a handler is
        ''' attached. Otherwise the completion is dropped silently.
        ''' </summary>
        Private Sub OnRecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.RecepcionarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecepcionarLoteRpsCompleted(Me, New RecepcionarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Asks for the processing status of a batch that was sent earlier. It follows the same
        ''' two-parameter Invoke and single-result cast as RecepcionarLoteRps.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sistema.com.br/Sistema.Ws.Nfse/INfseService/ConsultarSituacaoLoteRps", RequestNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", ResponseNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarSituacaoLoteRps(ByVal ConsultarSituacaoLoteRpsEnvio As ConsultarSituacaoLoteRpsEnvio, ByVal pParam As ddDuasStrings) As ConsultarSituacaoLoteRpsResposta
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRps", New Object() {ConsultarSituacaoLoteRpsEnvio, pParam})
            Return CType(results(0),ConsultarSituacaoLoteRpsResposta)
        End Function
        
        Public Overloads Sub ConsultarSituacaoLoteRpsAsync(ByVal ConsultarSituacaoLoteRpsEnvio As ConsultarSituacaoLoteRpsEnvio, ByVal pParam As ddDuasStrings)
            Me.ConsultarSituacaoLoteRpsAsync(ConsultarSituacaoLoteRpsEnvio, pParam, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarSituacaoLoteRpsAsync(ByVal ConsultarSituacaoLoteRpsEnvio As ConsultarSituacaoLoteRpsEnvio, ByVal pParam As ddDuasStrings, ByVal userState As Object)
            If (Me.ConsultarSituacaoLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarSituacaoLoteRpsOperationCompleted = AddressOf Me.OnConsultarSituacaoLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarSituacaoLoteRps", New Object() {ConsultarSituacaoLoteRpsEnvio, pParam}, Me.ConsultarSituacaoLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarSituacaoLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarSituacaoLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarSituacaoLoteRpsCompleted(Me, New ConsultarSituacaoLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up an issued invoice by its source record. The server operation name
        ''' ConsultarNfsePorRps differs from the request type name ConsultarNfseRpsEnvio, and Invoke
        ''' uses the operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sistema.com.br/Sistema.Ws.Nfse/INfseService/ConsultarNfsePorRps", RequestNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", ResponseNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfsePorRps(ByVal ConsultarNfseRpsEnvio As ConsultarNfseRpsEnvio, ByVal pParam As ddDuasStrings) As ConsultarNfseRpsResposta
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRps", New Object() {ConsultarNfseRpsEnvio, pParam})
            Return CType(results(0),ConsultarNfseRpsResposta)
        End Function
        
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal ConsultarNfseRpsEnvio As ConsultarNfseRpsEnvio, ByVal pParam As ddDuasStrings)
            Me.ConsultarNfsePorRpsAsync(ConsultarNfseRpsEnvio, pParam, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal ConsultarNfseRpsEnvio As ConsultarNfseRpsEnvio, ByVal pParam As ddDuasStrings, ByVal userState As Object)
            If (Me.ConsultarNfsePorRpsOperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsOperationCompleted = AddressOf Me.OnConsultarNfsePorRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfsePorRps", New Object() {ConsultarNfseRpsEnvio, pParam}, Me.ConsultarNfsePorRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfsePorRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfsePorRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfsePorRpsCompleted(Me, New ConsultarNfsePorRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Queries invoices using the criteria in the request object. The result is cast from index
        ''' 0 of the wrapped response, like every other operation here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sistema.com.br/Sistema.Ws.Nfse/INfseService/ConsultarNfse", RequestNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", ResponseNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfse(ByVal ConsultarNfseEnvio As ConsultarNfseEnvio, ByVal pParam As ddDuasStrings) As ConsultarNfseResposta
            Dim results() As Object = Me.Invoke("ConsultarNfse", New Object() {ConsultarNfseEnvio, pParam})
            Return CType(results(0),ConsultarNfseResposta)
        End Function
        
        Public Overloads Sub ConsultarNfseAsync(ByVal ConsultarNfseEnvio As ConsultarNfseEnvio, ByVal pParam As ddDuasStrings)
            Me.ConsultarNfseAsync(ConsultarNfseEnvio, pParam, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarNfseAsync(ByVal ConsultarNfseEnvio As ConsultarNfseEnvio, ByVal pParam As ddDuasStrings, ByVal userState As Object)
            If (Me.ConsultarNfseOperationCompleted Is Nothing) Then
                Me.ConsultarNfseOperationCompleted = AddressOf Me.OnConsultarNfseOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfse", New Object() {ConsultarNfseEnvio, pParam}, Me.ConsultarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfseCompleted(Me, New ConsultarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches the outcome of a processed batch, using the same call shape as the other batch
        ''' operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sistema.com.br/Sistema.Ws.Nfse/INfseService/ConsultarLoteRps", RequestNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", ResponseNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarLoteRps(ByVal ConsultarLoteRpsEnvio As ConsultarLoteRpsEnvio, ByVal pParam As ddDuasStrings) As ConsultarLoteRpsResposta
            Dim results() As Object = Me.Invoke("ConsultarLoteRps", New Object() {ConsultarLoteRpsEnvio, pParam})
            Return CType(results(0),ConsultarLoteRpsResposta)
        End Function
        
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal ConsultarLoteRpsEnvio As ConsultarLoteRpsEnvio, ByVal pParam As ddDuasStrings)
            Me.ConsultarLoteRpsAsync(ConsultarLoteRpsEnvio, pParam, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal ConsultarLoteRpsEnvio As ConsultarLoteRpsEnvio, ByVal pParam As ddDuasStrings, ByVal userState As Object)
            If (Me.ConsultarLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsOperationCompleted = AddressOf Me.OnConsultarLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarLoteRps", New Object() {ConsultarLoteRpsEnvio, pParam}, Me.ConsultarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarLoteRpsCompleted(Me, New ConsultarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Requests cancellation of an issued invoice. Any server-side rejection comes back inside
        ''' the response object or as a SOAP fault that Invoke throws.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sistema.com.br/Sistema.Ws.Nfse/INfseService/CancelarNfse", RequestNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", ResponseNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelarNfse(ByVal CancelarNfseEnvio As CancelarNfseEnvio, ByVal pParam As ddDuasStrings) As CancelarNfseResposta
            Dim results() As Object = Me.Invoke("CancelarNfse", New Object() {CancelarNfseEnvio, pParam})
            Return CType(results(0),CancelarNfseResposta)
        End Function
        
        Public Overloads Sub CancelarNfseAsync(ByVal CancelarNfseEnvio As CancelarNfseEnvio, ByVal pParam As ddDuasStrings)
            Me.CancelarNfseAsync(CancelarNfseEnvio, pParam, Nothing)
        End Sub
        
        Public Overloads Sub CancelarNfseAsync(ByVal CancelarNfseEnvio As CancelarNfseEnvio, ByVal pParam As ddDuasStrings, ByVal userState As Object)
            If (Me.CancelarNfseOperationCompleted Is Nothing) Then
                Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
            End If
            Me.InvokeAsync("CancelarNfse", New Object() {CancelarNfseEnvio, pParam}, Me.CancelarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelarNfseCompleted(Me, New CancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The method name GerarNfse matches the SOAP action and the Invoke name, while its request
        ''' and response types are named GerarNovaNfse. Renaming either side breaks the match with
        ''' the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sistema.com.br/Sistema.Ws.Nfse/INfseService/GerarNfse", RequestNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", ResponseNamespace:="http://www.sistema.com.br/Sistema.Ws.Nfse", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GerarNfse(ByVal GerarNovaNfseEnvio As GerarNovaNfseEnvio, ByVal pParam As ddDuasStrings) As GerarNovaNfseResposta
            ' The first argument is sent under the parameter name GerarNovaNfseEnvio, which the
            ' wrapped request uses as the element name.
            Dim results() As Object = Me.Invoke("GerarNfse", New Object() {GerarNovaNfseEnvio, pParam})
            Return CType(results(0),GerarNovaNfseResposta)
        End Function
        
        Public Overloads Sub GerarNfseAsync(ByVal GerarNovaNfseEnvio As GerarNovaNfseEnvio, ByVal pParam As ddDuasStrings)
            Me.GerarNfseAsync(GerarNovaNfseEnvio, pParam, Nothing)
        End Sub
        
        ''' <summary>
        ''' As with the other operations, the cached callback ties completion to GerarNfseCompleted,
        ''' and userState identifies this call for CancelAsync.
        ''' </summary>
        Public Overloads Sub GerarNfseAsync(ByVal GerarNovaNfseEnvio As GerarNovaNfseEnvio, ByVal pParam As ddDuasStrings, ByVal userState As Object)
            If (Me.GerarNfseOperationCompleted Is Nothing) Then
                Me.GerarNfseOperationCompleted = AddressOf Me.OnGerarNfseOperationCompleted
            End If
            Me.InvokeAsync("GerarNfse", New Object() {GerarNovaNfseEnvio, pParam}, Me.GerarNfseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GerarNfseCompleted with the server results, any error, the cancel flag and the
        ''' caller's state, but only when a handler is attached.
        ''' </summary>
        Private Sub OnGerarNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.GerarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GerarNfseCompleted(Me, New GerarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base, which cancels the pending asynchronous call started with the same
        ''' userState. The matching Completed event then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Reports whether an address is a localhost endpoint on port 1024 or higher. Both the
        ''' constructor and the Url setter use it to decide on default credentials.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A null or empty address counts as not local, so the Uri constructor below is never
            ' reached for it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address makes the Uri constructor throw UriFormatException.
            ' That exception then leaves the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
