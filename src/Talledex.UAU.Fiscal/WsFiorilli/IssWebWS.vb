' Calls a remote SOAP web service through the Nfse and RPS operations named after its public
' methods. Each operation has a blocking method that sends a request object plus username and
' password and returns the typed response. It also has a pair of Async overloads that start the
' same call in the background and report through a matching Completed event. The async path runs
' through a cached SendOrPostCallback field per operation, which the base class calls when the
' reply arrives and which turns the result into that operation's event arguments. The endpoint
' comes from application settings in the constructor. The Url and UseDefaultCredentials properties
' share one flag, so default Windows credentials switch on by themselves only for a high-port
' localhost endpoint and switch off again when the URL moves elsewhere, unless the caller chose
' them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsFiorilli
    
    ''' <summary>
    ''' The binding name and namespace in WebServiceBindingAttribute must match the service
    ''' description, because the base protocol uses them to shape every request. DebuggerStepThrough
    ''' makes the debugger step over these members. DesignerCategory "code" keeps the component
    ''' designer from opening the class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="IssWebWSSoapBinding", [Namespace]:="http://ws.issweb.fiorilli.com.br/")>  _
    Public Class IssWebWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these ten callback fields starts as Nothing and is filled on the first async
        ''' call of its operation, then reused. Nothing therefore means only that no async call of
        ''' that operation has started on this instance.
        ''' </summary>
        Private consultarNfseServicoTomadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultarNfsePorRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private recepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultarNfseServicoPrestadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private gerarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private substituirNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private recepcionarLoteRpsSincronoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultarNfsePorFaixaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once UseDefaultCredentials counts as chosen, either by a caller through the
        ''' shadowed property or by the constructor for a non-local URL. While it is False, the Url
        ''' setter may turn default credentials off on its own.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor must run first, so the protocol state exists before Url and
            ' credentials are written to it.
            MyBase.New
            ' The address is assigned through the shadowed Url property, so its setter's
            ' local-to-remote check runs even during construction. The value is whatever the
            ' settings file holds for this client.
            Me.Url = My.MySettings.Default.UAU_Fiscal_WsFiorilli_IssWebWS
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must follow the previous line, because the shadowed UseDefaultCredentials
                ' setter has just set the flag to True. Resetting it marks the choice as
                ' automatic, so a later Url change can still undo it.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting address counts as an explicit choice, so later Url changes
                ' leave UseDefaultCredentials as the base class holds it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base Url rather than overriding it, so the credential check runs only
        ''' when the URL is set through a reference typed as this class. Assignments made through a
        ''' SoapHttpClientProtocol reference skip it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly so the flag stays False. Going
                    ' through Me.UseDefaultCredentials would mark the value as a caller's choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored only after the check, because the check reads the old
                ' address from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment here, True or False, pins the choice. The flag becomes True, and from
        ''' then on the Url setter never changes credentials.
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
        
        '''<remarks/>
        Public Event consultarNfseServicoTomadoCompleted As consultarNfseServicoTomadoCompletedEventHandler
        
        '''<remarks/>
        Public Event consultarNfsePorRpsCompleted As consultarNfsePorRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event recepcionarLoteRpsCompleted As recepcionarLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event consultarNfseServicoPrestadoCompleted As consultarNfseServicoPrestadoCompletedEventHandler
        
        '''<remarks/>
        Public Event gerarNfseCompleted As gerarNfseCompletedEventHandler
        
        '''<remarks/>
        Public Event cancelarNfseCompleted As cancelarNfseCompletedEventHandler
        
        '''<remarks/>
        Public Event substituirNfseCompleted As substituirNfseCompletedEventHandler
        
        '''<remarks/>
        Public Event consultarLoteRpsCompleted As consultarLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event recepcionarLoteRpsSincronoCompleted As recepcionarLoteRpsSincronoCompletedEventHandler
        
        '''<remarks/>
        Public Event consultarNfsePorFaixaCompleted As consultarNfsePorFaixaCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("consultarNfseServicoTomado", RequestNamespace:="http://ws.issweb.fiorilli.com.br/", ResponseNamespace:="http://ws.issweb.fiorilli.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function consultarNfseServicoTomado(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")> ByVal ConsultarNfseServicoTomadoEnvio As ConsultarNfseServicoTomadoEnvio, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal username As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute("ConsultarNfseServicoTomadoResposta", [Namespace]:="http://www.abrasf.org.br/nfse.xsd")> ConsultarNfseServicoTomadoResposta
            ' Invoke finds the method of this class whose name is given here and serializes the
            ' array into the wrapped request element in declared parameter order. The name string
            ' and the array order must stay in step with the signature and its attributes. A SOAP
            ' fault from the server surfaces as a SoapException thrown from this call.
            Dim results() As Object = Me.Invoke("consultarNfseServicoTomado", New Object() {ConsultarNfseServicoTomadoEnvio, username, password})
            ' For a wrapped response with one return element, results holds that element at index
            ' 0, already deserialized as ConsultarNfseServicoTomadoResposta.
            Return CType(results(0),ConsultarNfseServicoTomadoResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultarNfseServicoTomadoAsync(ByVal ConsultarNfseServicoTomadoEnvio As ConsultarNfseServicoTomadoEnvio, ByVal username As String, ByVal password As String)
            ' This overload passes Nothing as userState, so handlers see Nothing in UserState and
            ' cannot tell such calls apart by it.
            Me.consultarNfseServicoTomadoAsync(ConsultarNfseServicoTomadoEnvio, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultarNfseServicoTomadoAsync(ByVal ConsultarNfseServicoTomadoEnvio As ConsultarNfseServicoTomadoEnvio, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The delegate is built once and reused, so every async call of this operation on this
            ' instance completes through the same method.
            If (Me.consultarNfseServicoTomadoOperationCompleted Is Nothing) Then
                Me.consultarNfseServicoTomadoOperationCompleted = AddressOf Me.OnconsultarNfseServicoTomadoOperationCompleted
            End If
            ' InvokeAsync returns at once. The base class later invokes the callback for a reply,
            ' a fault or a cancellation, posting it through the synchronization context that was
            ' current here, for example the UI thread of a forms application.
            Me.InvokeAsync("consultarNfseServicoTomado", New Object() {ConsultarNfseServicoTomadoEnvio, username, password}, Me.consultarNfseServicoTomadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is typed Object because SendOrPostCallback takes Object. The base class hands over
        ''' InvokeCompletedEventArgs, which the cast below relies on.
        ''' </summary>
        Private Sub OnconsultarNfseServicoTomadoOperationCompleted(ByVal arg As Object)
            ' consultarNfseServicoTomadoCompletedEvent is the hidden delegate field Visual Basic
            ' creates for the event. With no handler attached, the result is dropped without
            ' building event arguments.
            If (Not (Me.consultarNfseServicoTomadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded unchanged, so a handler must check them before
                ' reading the result. UserState returns the object given to the Async overload.
                RaiseEvent consultarNfseServicoTomadoCompleted(Me, New consultarNfseServicoTomadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("consultarNfsePorRps", RequestNamespace:="http://ws.issweb.fiorilli.com.br/", ResponseNamespace:="http://ws.issweb.fiorilli.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function consultarNfsePorRps(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")> ByVal ConsultarNfseRpsEnvio As ConsultarNfseRpsEnvio, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal username As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute("ConsultarNfseRpsResposta", [Namespace]:="http://www.abrasf.org.br/nfse.xsd")> ConsultarNfseRpsResposta
            ' The lookup by name and the order of the array follow the same rules as
            ' consultarNfseServicoTomado: the request object is first, then username and password,
            ' which the parameter attributes send as unqualified elements.
            Dim results() As Object = Me.Invoke("consultarNfsePorRps", New Object() {ConsultarNfseRpsEnvio, username, password})
            ' With Option Strict Off, CType converts at run time. A first result of another type
            ' would throw InvalidCastException here rather than return Nothing.
            Return CType(results(0),ConsultarNfseRpsResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultarNfsePorRpsAsync(ByVal ConsultarNfseRpsEnvio As ConsultarNfseRpsEnvio, ByVal username As String, ByVal password As String)
            ' The call is forwarded with Nothing as userState, so the completed event cannot be
            ' matched to a caller through UserState.
            Me.consultarNfsePorRpsAsync(ConsultarNfseRpsEnvio, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultarNfsePorRpsAsync(ByVal ConsultarNfseRpsEnvio As ConsultarNfseRpsEnvio, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The callback is cached on first use, like the other operations.
            If (Me.consultarNfsePorRpsOperationCompleted Is Nothing) Then
                Me.consultarNfsePorRpsOperationCompleted = AddressOf Me.OnconsultarNfsePorRpsOperationCompleted
            End If
            ' The three arguments go into a new array in the same order as in the blocking call,
            ' since both paths serialize against the same method signature.
            Me.InvokeAsync("consultarNfsePorRps", New Object() {ConsultarNfseRpsEnvio, username, password}, Me.consultarNfsePorRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnconsultarNfsePorRpsOperationCompleted(ByVal arg As Object)
            ' The event is raised only when at least one handler is subscribed to
            ' consultarNfsePorRpsCompleted.
            If (Not (Me.consultarNfsePorRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultarNfsePorRpsCompleted(Me, New consultarNfsePorRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("recepcionarLoteRps", RequestNamespace:="http://ws.issweb.fiorilli.com.br/", ResponseNamespace:="http://ws.issweb.fiorilli.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function recepcionarLoteRps(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")> ByVal EnviarLoteRpsEnvio As EnviarLoteRpsEnvio, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal username As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute("EnviarLoteRpsResposta", [Namespace]:="http://www.abrasf.org.br/nfse.xsd")> EnviarLoteRpsResposta
            ' The request for recepcionarLoteRps is an EnviarLoteRpsEnvio. Invoke blocks the
            ' calling thread until the response or a fault arrives.
            Dim results() As Object = Me.Invoke("recepcionarLoteRps", New Object() {EnviarLoteRpsEnvio, username, password})
            Return CType(results(0),EnviarLoteRpsResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub recepcionarLoteRpsAsync(ByVal EnviarLoteRpsEnvio As EnviarLoteRpsEnvio, ByVal username As String, ByVal password As String)
            ' Because userState is Nothing here, callers that need to cancel one specific call
            ' should use the four-argument overload with their own state object.
            Me.recepcionarLoteRpsAsync(EnviarLoteRpsEnvio, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub recepcionarLoteRpsAsync(ByVal EnviarLoteRpsEnvio As EnviarLoteRpsEnvio, ByVal username As String, ByVal password As String, ByVal userState As Object)
            If (Me.recepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.recepcionarLoteRpsOperationCompleted = AddressOf Me.OnrecepcionarLoteRpsOperationCompleted
            End If
            ' Completion is reported only through recepcionarLoteRpsCompleted. Nothing is returned
            ' to the caller of this method.
            Me.InvokeAsync("recepcionarLoteRps", New Object() {EnviarLoteRpsEnvio, username, password}, Me.recepcionarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnrecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.recepcionarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments receive the raw Results array from the base class, together
                ' with the error, cancel flag and state.
                RaiseEvent recepcionarLoteRpsCompleted(Me, New recepcionarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("consultarNfseServicoPrestado", RequestNamespace:="http://ws.issweb.fiorilli.com.br/", ResponseNamespace:="http://ws.issweb.fiorilli.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function consultarNfseServicoPrestado(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")> ByVal ConsultarNfseServicoPrestadoEnvio As ConsultarNfseServicoPrestadoEnvio, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal username As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute("ConsultarNfseServicoPrestadoResposta", [Namespace]:="http://www.abrasf.org.br/nfse.xsd")> ConsultarNfseServicoPrestadoResposta
            ' consultarNfseServicoPrestado follows the same wrapped, literal SOAP shape. The
            ' request element is qualified with the request type's namespace, and the credentials
            ' are not.
            Dim results() As Object = Me.Invoke("consultarNfseServicoPrestado", New Object() {ConsultarNfseServicoPrestadoEnvio, username, password})
            Return CType(results(0),ConsultarNfseServicoPrestadoResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultarNfseServicoPrestadoAsync(ByVal ConsultarNfseServicoPrestadoEnvio As ConsultarNfseServicoPrestadoEnvio, ByVal username As String, ByVal password As String)
            Me.consultarNfseServicoPrestadoAsync(ConsultarNfseServicoPrestadoEnvio, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultarNfseServicoPrestadoAsync(ByVal ConsultarNfseServicoPrestadoEnvio As ConsultarNfseServicoPrestadoEnvio, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The delegate is created on the first call only, so it is allocated at most once per
            ' instance.
            If (Me.consultarNfseServicoPrestadoOperationCompleted Is Nothing) Then
                Me.consultarNfseServicoPrestadoOperationCompleted = AddressOf Me.OnconsultarNfseServicoPrestadoOperationCompleted
            End If
            Me.InvokeAsync("consultarNfseServicoPrestado", New Object() {ConsultarNfseServicoPrestadoEnvio, username, password}, Me.consultarNfseServicoPrestadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnconsultarNfseServicoPrestadoOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, an error from the call is discarded along with the
            ' result.
            If (Not (Me.consultarNfseServicoPrestadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultarNfseServicoPrestadoCompleted(Me, New consultarNfseServicoPrestadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("gerarNfse", RequestNamespace:="http://ws.issweb.fiorilli.com.br/", ResponseNamespace:="http://ws.issweb.fiorilli.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function gerarNfse(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")> ByVal GerarNfseEnvio As GerarNfseEnvio, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal username As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute("GerarNfseResposta", [Namespace]:="http://www.abrasf.org.br/nfse.xsd")> GerarNfseResposta
            ' gerarNfse sends a GerarNfseEnvio and waits for a GerarNfseResposta. Any network or
            ' fault exception propagates to the caller unchanged.
            Dim results() As Object = Me.Invoke("gerarNfse", New Object() {GerarNfseEnvio, username, password})
            Return CType(results(0),GerarNfseResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub gerarNfseAsync(ByVal GerarNfseEnvio As GerarNfseEnvio, ByVal username As String, ByVal password As String)
            Me.gerarNfseAsync(GerarNfseEnvio, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub gerarNfseAsync(ByVal GerarNfseEnvio As GerarNfseEnvio, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' As with the other operations, the completion delegate is shared across all
            ' gerarNfseAsync calls.
            If (Me.gerarNfseOperationCompleted Is Nothing) Then
                Me.gerarNfseOperationCompleted = AddressOf Me.OngerarNfseOperationCompleted
            End If
            ' The state object is passed to the base class untouched and returns in the event's
            ' UserState.
            Me.InvokeAsync("gerarNfse", New Object() {GerarNfseEnvio, username, password}, Me.gerarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OngerarNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.gerarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive this instance as sender, so one handler can serve several
                ' clients.
                RaiseEvent gerarNfseCompleted(Me, New gerarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("cancelarNfse", RequestNamespace:="http://ws.issweb.fiorilli.com.br/", ResponseNamespace:="http://ws.issweb.fiorilli.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelarNfse(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")> ByVal CancelarNfseEnvio As CancelarNfseEnvio, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal username As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute("CancelarNfseResposta", [Namespace]:="http://www.abrasf.org.br/nfse.xsd")> CancelarNfseResposta
            ' cancelarNfse serializes a CancelarNfseEnvio followed by username and password, in
            ' the order of the method signature.
            Dim results() As Object = Me.Invoke("cancelarNfse", New Object() {CancelarNfseEnvio, username, password})
            Return CType(results(0),CancelarNfseResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub cancelarNfseAsync(ByVal CancelarNfseEnvio As CancelarNfseEnvio, ByVal username As String, ByVal password As String)
            Me.cancelarNfseAsync(CancelarNfseEnvio, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub cancelarNfseAsync(ByVal CancelarNfseEnvio As CancelarNfseEnvio, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The delegate is created lazily, so the callback method is never referenced until an
            ' async cancel is first requested.
            If (Me.cancelarNfseOperationCompleted Is Nothing) Then
                Me.cancelarNfseOperationCompleted = AddressOf Me.OncancelarNfseOperationCompleted
            End If
            Me.InvokeAsync("cancelarNfse", New Object() {CancelarNfseEnvio, username, password}, Me.cancelarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelarNfseOperationCompleted(ByVal arg As Object)
            ' The check reads the event's hidden backing field, so handlers added after the call
            ' starts still receive the result.
            If (Not (Me.cancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelarNfseCompleted(Me, New cancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("substituirNfse", RequestNamespace:="http://ws.issweb.fiorilli.com.br/", ResponseNamespace:="http://ws.issweb.fiorilli.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function substituirNfse(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")> ByVal SubstituirNfseEnvio As SubstituirNfseEnvio, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal username As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute("SubstituirNfseResposta", [Namespace]:="http://www.abrasf.org.br/nfse.xsd")> SubstituirNfseResposta
            ' substituirNfse sends a SubstituirNfseEnvio. The returned object is whatever the
            ' server's SubstituirNfseResposta element deserializes to.
            Dim results() As Object = Me.Invoke("substituirNfse", New Object() {SubstituirNfseEnvio, username, password})
            Return CType(results(0),SubstituirNfseResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub substituirNfseAsync(ByVal SubstituirNfseEnvio As SubstituirNfseEnvio, ByVal username As String, ByVal password As String)
            Me.substituirNfseAsync(SubstituirNfseEnvio, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub substituirNfseAsync(ByVal SubstituirNfseEnvio As SubstituirNfseEnvio, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The callback field is set on first use and kept for later calls.
            If (Me.substituirNfseOperationCompleted Is Nothing) Then
                Me.substituirNfseOperationCompleted = AddressOf Me.OnsubstituirNfseOperationCompleted
            End If
            Me.InvokeAsync("substituirNfse", New Object() {SubstituirNfseEnvio, username, password}, Me.substituirNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnsubstituirNfseOperationCompleted(ByVal arg As Object)
            ' The event fires only when handlers exist. Otherwise the completed call leaves no
            ' trace.
            If (Not (Me.substituirNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent substituirNfseCompleted(Me, New substituirNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("consultarLoteRps", RequestNamespace:="http://ws.issweb.fiorilli.com.br/", ResponseNamespace:="http://ws.issweb.fiorilli.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function consultarLoteRps(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")> ByVal ConsultarLoteRpsEnvio As ConsultarLoteRpsEnvio, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal username As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute("ConsultarLoteRpsResposta", [Namespace]:="http://www.abrasf.org.br/nfse.xsd")> ConsultarLoteRpsResposta
            ' consultarLoteRps queries with a ConsultarLoteRpsEnvio. Like every blocking method
            ' here, it ties up the calling thread for the whole round trip.
            Dim results() As Object = Me.Invoke("consultarLoteRps", New Object() {ConsultarLoteRpsEnvio, username, password})
            Return CType(results(0),ConsultarLoteRpsResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultarLoteRpsAsync(ByVal ConsultarLoteRpsEnvio As ConsultarLoteRpsEnvio, ByVal username As String, ByVal password As String)
            Me.consultarLoteRpsAsync(ConsultarLoteRpsEnvio, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultarLoteRpsAsync(ByVal ConsultarLoteRpsEnvio As ConsultarLoteRpsEnvio, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The delegate is cached once per instance, as in the other Async overloads.
            If (Me.consultarLoteRpsOperationCompleted Is Nothing) Then
                Me.consultarLoteRpsOperationCompleted = AddressOf Me.OnconsultarLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("consultarLoteRps", New Object() {ConsultarLoteRpsEnvio, username, password}, Me.consultarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnconsultarLoteRpsOperationCompleted(ByVal arg As Object)
            ' The completed event for consultarLoteRps is raised only if a handler is subscribed.
            If (Not (Me.consultarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultarLoteRpsCompleted(Me, New consultarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("recepcionarLoteRpsSincrono", RequestNamespace:="http://ws.issweb.fiorilli.com.br/", ResponseNamespace:="http://ws.issweb.fiorilli.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function recepcionarLoteRpsSincrono(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")> ByVal EnviarLoteRpsSincronoEnvio As EnviarLoteRpsSincronoEnvio, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal username As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute("EnviarLoteRpsSincronoResposta", [Namespace]:="http://www.abrasf.org.br/nfse.xsd")> EnviarLoteRpsSincronoResposta
            ' recepcionarLoteRpsSincrono uses its own request and response types,
            ' EnviarLoteRpsSincronoEnvio and EnviarLoteRpsSincronoResposta, distinct from those of
            ' recepcionarLoteRps.
            Dim results() As Object = Me.Invoke("recepcionarLoteRpsSincrono", New Object() {EnviarLoteRpsSincronoEnvio, username, password})
            Return CType(results(0),EnviarLoteRpsSincronoResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub recepcionarLoteRpsSincronoAsync(ByVal EnviarLoteRpsSincronoEnvio As EnviarLoteRpsSincronoEnvio, ByVal username As String, ByVal password As String)
            Me.recepcionarLoteRpsSincronoAsync(EnviarLoteRpsSincronoEnvio, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub recepcionarLoteRpsSincronoAsync(ByVal EnviarLoteRpsSincronoEnvio As EnviarLoteRpsSincronoEnvio, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The callback delegate is created once and reused by every later call.
            If (Me.recepcionarLoteRpsSincronoOperationCompleted Is Nothing) Then
                Me.recepcionarLoteRpsSincronoOperationCompleted = AddressOf Me.OnrecepcionarLoteRpsSincronoOperationCompleted
            End If
            Me.InvokeAsync("recepcionarLoteRpsSincrono", New Object() {EnviarLoteRpsSincronoEnvio, username, password}, Me.recepcionarLoteRpsSincronoOperationCompleted, userState)
        End Sub
        
        Private Sub OnrecepcionarLoteRpsSincronoOperationCompleted(ByVal arg As Object)
            ' The event is raised only with at least one handler attached.
            If (Not (Me.recepcionarLoteRpsSincronoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent recepcionarLoteRpsSincronoCompleted(Me, New recepcionarLoteRpsSincronoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("consultarNfsePorFaixa", RequestNamespace:="http://ws.issweb.fiorilli.com.br/", ResponseNamespace:="http://ws.issweb.fiorilli.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function consultarNfsePorFaixa(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")> ByVal ConsultarNfseFaixaEnvio As ConsultarNfseFaixaEnvio, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal username As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute("ConsultarNfseFaixaResposta", [Namespace]:="http://www.abrasf.org.br/nfse.xsd")> ConsultarNfseFaixaResposta
            ' consultarNfsePorFaixa sends a ConsultarNfseFaixaEnvio. Here the operation name in
            ' the string differs from the request type's name, so both must be kept as they are.
            Dim results() As Object = Me.Invoke("consultarNfsePorFaixa", New Object() {ConsultarNfseFaixaEnvio, username, password})
            Return CType(results(0),ConsultarNfseFaixaResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultarNfsePorFaixaAsync(ByVal ConsultarNfseFaixaEnvio As ConsultarNfseFaixaEnvio, ByVal username As String, ByVal password As String)
            Me.consultarNfsePorFaixaAsync(ConsultarNfseFaixaEnvio, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultarNfsePorFaixaAsync(ByVal ConsultarNfseFaixaEnvio As ConsultarNfseFaixaEnvio, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' This is the last operation's callback field, filled on first use like the nine
            ' before it.
            If (Me.consultarNfsePorFaixaOperationCompleted Is Nothing) Then
                Me.consultarNfsePorFaixaOperationCompleted = AddressOf Me.OnconsultarNfsePorFaixaOperationCompleted
            End If
            Me.InvokeAsync("consultarNfsePorFaixa", New Object() {ConsultarNfseFaixaEnvio, username, password}, Me.consultarNfsePorFaixaOperationCompleted, userState)
        End Sub
        
        Private Sub OnconsultarNfsePorFaixaOperationCompleted(ByVal arg As Object)
            ' The completed event is raised only when consultarNfsePorFaixaCompleted has a
            ' handler.
            If (Not (Me.consultarNfsePorFaixaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultarNfsePorFaixaCompleted(Me, New consultarNfsePorFaixaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The base class cancels the pending call started with the same userState. That call's
            ' Completed event is still raised, with Cancelled set to True.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' The helper is used by both the constructor and the Url setter to decide whether an
        ''' address counts as a local development endpoint.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the empty string count as not local, which also keeps them away from the
            ' Uri constructor.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address makes the Uri constructor throw UriFormatException,
            ' which then escapes from the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
