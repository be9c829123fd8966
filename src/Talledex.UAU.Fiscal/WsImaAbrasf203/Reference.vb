' Client proxy for a SOAP document/literal service that exposes ten operations through the class
' NotaFiscalSoap. Each operation has a blocking method, a pair of Async overloads and a Completed
' event. Blocking calls pass one request object to the base Invoke and cast the first result.
' Async calls pass the same request to InvokeAsync with a per-operation callback, created on first
' use, which turns the base completion data into the typed event. The endpoint comes from
' application settings, and the shadowed Url and UseDefaultCredentials properties share one flag
' so that credentials switched on automatically for a localhost endpoint are switched off when the
' URL moves elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsImaAbrasf203
    
    ''' <summary>
    ''' XmlInclude registers each listed request and response type with the XML serializer that
    ''' builds the SOAP messages, so it accepts them wherever a base type is declared.
    ''' WebServiceBinding names the binding that every operation in the class uses, and
    ''' DebuggerStepThrough makes the debugger step over these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NotaFiscalSoapSoapBinding", [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ManifestType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SignaturePropertiesType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SubstituirNfseResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SubstituirNfse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GerarNfseResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GerarNfse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ConsultarNfseFaixaResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ConsultarNfseFaixa)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ConsultarLoteRpsResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ConsultarLoteRps)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CancelarNfseResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CancelarNfse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ConsultarNfseServicoPrestadoResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ConsultarNfseServicoPrestado)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(RecepcionarLoteRpsSincronoResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(RecepcionarLoteRpsSincrono)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(RecepcionarLoteRpsResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(RecepcionarLoteRps)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ConsultarNfseServicoTomadoResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ConsultarNfseServicoTomado)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ConsultarNfsePorRpsResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ConsultarNfsePorRps))>  _
    Public Class NotaFiscalSoap
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for ConsultarNfsePorRpsAsync. It stays Nothing until the first async
        ''' call of that operation and is then reused for every later call, so only one delegate is
        ''' ever built per operation.
        ''' </summary>
        Private ConsultarNfsePorRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for ConsultarNfseServicoTomadoAsync, built on first use like the others.
        ''' </summary>
        Private ConsultarNfseServicoTomadoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for RecepcionarLoteRpsAsync, built on first use.
        ''' </summary>
        Private RecepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for RecepcionarLoteRpsSincronoAsync, built on first use.
        ''' </summary>
        Private RecepcionarLoteRpsSincronoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for ConsultarNfseServicoPrestadoAsync, built on first use.
        ''' </summary>
        Private ConsultarNfseServicoPrestadoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for CancelarNfseAsync, built on first use.
        ''' </summary>
        Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for ConsultarLoteRpsAsync, built on first use.
        ''' </summary>
        Private ConsultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for ConsultarNfseFaixaAsync, built on first use.
        ''' </summary>
        Private ConsultarNfseFaixaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GerarNfseAsync, built on first use.
        ''' </summary>
        Private GerarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for SubstituirNfseAsync, built on first use.
        ''' </summary>
        Private SubstituirNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were turned on automatically for a localhost
        ''' endpoint; True once the caller assigns UseDefaultCredentials, or when the configured
        ''' endpoint was not local at construction. Only the False state lets the Url setter clear
        ''' the credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Sets the endpoint from settings and decides whether default credentials are switched on
        ''' automatically. The steps must run in this order, because the property setters used here
        ''' also change the flag.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This goes through the shadowed Url setter while the flag still holds its default
            ' False, so the setter's reset can apply only if the base URL was already a local
            ' address.
            Me.Url = My.MySettings.Default.UAU_Fiscal_WsImaAbrasf203_NotaFiscalSoap
            ' A localhost endpoint on port 1024 or higher gets the current user's default
            ' credentials without the caller asking for them.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must come after the assignment above: the shadowed UseDefaultCredentials setter
                ' has just set the flag to True, and resetting it marks the credentials as
                ' automatic so a later move to a remote URL can clear them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other endpoint the credential setting counts as chosen, so later Url
                ' changes never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that switching endpoints can withdraw credentials that were
        ''' granted only because the old endpoint was local.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold. Example: moving from localhost port 8080 to a
                ' remote host clears default credentials, while moving from localhost port 8080 to
                ' localhost port 9090 keeps them. Because AndAlso short-circuits, the new value is
                ' parsed here only when the first two checks pass, so an unparsable value throws
                ' in this setter only in that case.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the explicit-choice flag stays False;
                    ' going through the shadowed setter would mark this reset as a caller
                    ' decision.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored only after the old one has been inspected, since the check
                ' reads MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment is recorded as the caller's own choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Set on every assignment, even one that repeats the current value, after which
                ' the Url setter never touches the credentials again.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised once for each ConsultarNfsePorRpsAsync call, whether it succeeded, failed or was
        ''' cancelled. An error is delivered inside the event args rather than thrown.
        ''' </summary>
        Public Event ConsultarNfsePorRpsCompleted As ConsultarNfsePorRpsCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a ConsultarNfseServicoTomadoAsync call finishes, including failures and
        ''' cancellation.
        ''' </summary>
        Public Event ConsultarNfseServicoTomadoCompleted As ConsultarNfseServicoTomadoCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a RecepcionarLoteRpsAsync call finishes, including failures and
        ''' cancellation.
        ''' </summary>
        Public Event RecepcionarLoteRpsCompleted As RecepcionarLoteRpsCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a RecepcionarLoteRpsSincronoAsync call finishes.
        ''' </summary>
        Public Event RecepcionarLoteRpsSincronoCompleted As RecepcionarLoteRpsSincronoCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a ConsultarNfseServicoPrestadoAsync call finishes.
        ''' </summary>
        Public Event ConsultarNfseServicoPrestadoCompleted As ConsultarNfseServicoPrestadoCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a CancelarNfseAsync call finishes.
        ''' </summary>
        Public Event CancelarNfseCompleted As CancelarNfseCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a ConsultarLoteRpsAsync call finishes.
        ''' </summary>
        Public Event ConsultarLoteRpsCompleted As ConsultarLoteRpsCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a ConsultarNfseFaixaAsync call finishes.
        ''' </summary>
        Public Event ConsultarNfseFaixaCompleted As ConsultarNfseFaixaCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GerarNfseAsync call finishes.
        ''' </summary>
        Public Event GerarNfseCompleted As GerarNfseCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a SubstituirNfseAsync call finishes.
        ''' </summary>
        Public Event SubstituirNfseCompleted As SubstituirNfseCompletedEventHandler
        
        ''' <summary>
        ''' The empty first argument sends an empty SOAPAction. With Literal use and Wrapped style,
        ''' the body is an element named after the method in the service namespace, holding the
        ''' parameter as a child. The parameter and the ConsultarNfseRpsResposta return element are
        ''' unqualified, so the XML names they map to carry no namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfsePorRps(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal ConsultarNfseRpsEnvio As ConsultarNfsePorRpsConsultarNfseRpsEnvio) As <System.Xml.Serialization.XmlElementAttribute("ConsultarNfseRpsResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ConsultarNfsePorRpsResponseConsultarNfseRpsResposta
            ' Invoke finds the method's serialization metadata by this name, sends the one-element
            ' argument array, and blocks until the reply is parsed. A SOAP fault or transport
            ' failure surfaces as an exception here.
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRps", New Object() {ConsultarNfseRpsEnvio})
            ' Index 0 holds the deserialized return element; with one return value and no out
            ' parameters, the array has nothing else to read.
            Return CType(results(0),ConsultarNfsePorRpsResponseConsultarNfseRpsResposta)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as userState means the call cannot later be picked out by CancelAsync
        ''' with a specific object.
        ''' </summary>
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal ConsultarNfseRpsEnvio As ConsultarNfsePorRpsConsultarNfseRpsEnvio)
            Me.ConsultarNfsePorRpsAsync(ConsultarNfseRpsEnvio, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal ConsultarNfseRpsEnvio As ConsultarNfsePorRpsConsultarNfseRpsEnvio, ByVal userState As Object)
            ' The callback is created lazily and kept, so repeated async calls reuse the same
            ' delegate.
            If (Me.ConsultarNfsePorRpsOperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsOperationCompleted = AddressOf Me.OnConsultarNfsePorRpsOperationCompleted
            End If
            ' Returns at once. The base class later calls the cached callback with the completion
            ' data and the caller's userState.
            Me.InvokeAsync("ConsultarNfsePorRps", New Object() {ConsultarNfseRpsEnvio}, Me.ConsultarNfsePorRpsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base InvokeCompletedEventArgs as Object. If no handler is attached, the
        ''' result, error or cancellation is silently dropped.
        ''' </summary>
        Private Sub OnConsultarNfsePorRpsOperationCompleted(ByVal arg As Object)
            ' ConsultarNfsePorRpsCompletedEvent is the hidden backing field that Visual Basic
            ' creates for the event; it is Nothing while no handler is attached.
            If (Not (Me.ConsultarNfsePorRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is handed on together with Error, Cancelled and
                ' UserState, so any reading of the result happens in the event args type.
                RaiseEvent ConsultarNfsePorRpsCompleted(Me, New ConsultarNfsePorRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped literal binding as the other operations. The reply element is
        ''' ConsultarNfseServicoTomadoResposta, unqualified.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfseServicoTomado(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal ConsultarNfseServicoTomadoEnvio As ConsultarNfseServicoTomadoConsultarNfseServicoTomadoEnvio) As <System.Xml.Serialization.XmlElementAttribute("ConsultarNfseServicoTomadoResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ConsultarNfseServicoTomadoResponseConsultarNfseServicoTomadoResposta
            ' Blocks until the service replies; any failure is thrown rather than returned.
            Dim results() As Object = Me.Invoke("ConsultarNfseServicoTomado", New Object() {ConsultarNfseServicoTomadoEnvio})
            Return CType(results(0),ConsultarNfseServicoTomadoResponseConsultarNfseServicoTomadoResposta)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ConsultarNfseServicoTomadoAsync(ByVal ConsultarNfseServicoTomadoEnvio As ConsultarNfseServicoTomadoConsultarNfseServicoTomadoEnvio)
            Me.ConsultarNfseServicoTomadoAsync(ConsultarNfseServicoTomadoEnvio, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarNfseServicoTomadoAsync(ByVal ConsultarNfseServicoTomadoEnvio As ConsultarNfseServicoTomadoConsultarNfseServicoTomadoEnvio, ByVal userState As Object)
            ' First async call creates and stores the delegate; later calls reuse it.
            If (Me.ConsultarNfseServicoTomadoOperationCompleted Is Nothing) Then
                Me.ConsultarNfseServicoTomadoOperationCompleted = AddressOf Me.OnConsultarNfseServicoTomadoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfseServicoTomado", New Object() {ConsultarNfseServicoTomadoEnvio}, Me.ConsultarNfseServicoTomadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseServicoTomadoOperationCompleted(ByVal arg As Object)
            ' Skips building event args when nothing listens.
            If (Not (Me.ConsultarNfseServicoTomadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfseServicoTomadoCompleted(Me, New ConsultarNfseServicoTomadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reply element EnviarLoteRpsResposta; the request is sent as the unqualified
        ''' EnviarLoteRpsEnvio element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecepcionarLoteRps(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal EnviarLoteRpsEnvio As RecepcionarLoteRpsEnviarLoteRpsEnvio) As <System.Xml.Serialization.XmlElementAttribute("EnviarLoteRpsResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> RecepcionarLoteRpsResponseEnviarLoteRpsResposta
            ' One request object in, first result out, exactly as in the other blocking methods.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRps", New Object() {EnviarLoteRpsEnvio})
            Return CType(results(0),RecepcionarLoteRpsResponseEnviarLoteRpsResposta)
        End Function
        
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal EnviarLoteRpsEnvio As RecepcionarLoteRpsEnviarLoteRpsEnvio)
            Me.RecepcionarLoteRpsAsync(EnviarLoteRpsEnvio, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-callback pattern; the userState passed here comes back unchanged in the
        ''' completion event.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal EnviarLoteRpsEnvio As RecepcionarLoteRpsEnviarLoteRpsEnvio, ByVal userState As Object)
            If (Me.RecepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("RecepcionarLoteRps", New Object() {EnviarLoteRpsEnvio}, Me.RecepcionarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            ' No handler attached means the completion is discarded without a cast.
            If (Not (Me.RecepcionarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecepcionarLoteRpsCompleted(Me, New RecepcionarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reply element EnviarLoteRpsSincronoResposta; this operation has its own request and
        ''' response types, separate from RecepcionarLoteRps.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecepcionarLoteRpsSincrono(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal EnviarLoteRpsSincronoEnvio As RecepcionarLoteRpsSincronoEnviarLoteRpsSincronoEnvio) As <System.Xml.Serialization.XmlElementAttribute("EnviarLoteRpsSincronoResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> RecepcionarLoteRpsSincronoResponseEnviarLoteRpsSincronoResposta
            ' The blocking call waits for the service's full reply before returning.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRpsSincrono", New Object() {EnviarLoteRpsSincronoEnvio})
            Return CType(results(0),RecepcionarLoteRpsSincronoResponseEnviarLoteRpsSincronoResposta)
        End Function
        
        Public Overloads Sub RecepcionarLoteRpsSincronoAsync(ByVal EnviarLoteRpsSincronoEnvio As RecepcionarLoteRpsSincronoEnviarLoteRpsSincronoEnvio)
            Me.RecepcionarLoteRpsSincronoAsync(EnviarLoteRpsSincronoEnvio, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the callback on first use and starts the call without blocking.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsSincronoAsync(ByVal EnviarLoteRpsSincronoEnvio As RecepcionarLoteRpsSincronoEnviarLoteRpsSincronoEnvio, ByVal userState As Object)
            If (Me.RecepcionarLoteRpsSincronoOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsSincronoOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsSincronoOperationCompleted
            End If
            Me.InvokeAsync("RecepcionarLoteRpsSincrono", New Object() {EnviarLoteRpsSincronoEnvio}, Me.RecepcionarLoteRpsSincronoOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecepcionarLoteRpsSincronoOperationCompleted(ByVal arg As Object)
            If (Not (Me.RecepcionarLoteRpsSincronoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecepcionarLoteRpsSincronoCompleted(Me, New RecepcionarLoteRpsSincronoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reply element ConsultarNfseServicoPrestadoResposta, unqualified like the rest.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfseServicoPrestado(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal ConsultarNfseServicoPrestadoEnvio As ConsultarNfseServicoPrestadoConsultarNfseServicoPrestadoEnvio) As <System.Xml.Serialization.XmlElementAttribute("ConsultarNfseServicoPrestadoResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ConsultarNfseServicoPrestadoResponseConsultarNfseServicoPrestadoResposta
            Dim results() As Object = Me.Invoke("ConsultarNfseServicoPrestado", New Object() {ConsultarNfseServicoPrestadoEnvio})
            Return CType(results(0),ConsultarNfseServicoPrestadoResponseConsultarNfseServicoPrestadoResposta)
        End Function
        
        Public Overloads Sub ConsultarNfseServicoPrestadoAsync(ByVal ConsultarNfseServicoPrestadoEnvio As ConsultarNfseServicoPrestadoConsultarNfseServicoPrestadoEnvio)
            Me.ConsultarNfseServicoPrestadoAsync(ConsultarNfseServicoPrestadoEnvio, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState given here comes back in the completion event and is also the key for
        ''' CancelAsync.
        ''' </summary>
        Public Overloads Sub ConsultarNfseServicoPrestadoAsync(ByVal ConsultarNfseServicoPrestadoEnvio As ConsultarNfseServicoPrestadoConsultarNfseServicoPrestadoEnvio, ByVal userState As Object)
            If (Me.ConsultarNfseServicoPrestadoOperationCompleted Is Nothing) Then
                Me.ConsultarNfseServicoPrestadoOperationCompleted = AddressOf Me.OnConsultarNfseServicoPrestadoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfseServicoPrestado", New Object() {ConsultarNfseServicoPrestadoEnvio}, Me.ConsultarNfseServicoPrestadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseServicoPrestadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfseServicoPrestadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfseServicoPrestadoCompleted(Me, New ConsultarNfseServicoPrestadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reply element CancelarNfseResposta; the request is the unqualified CancelarNfseEnvio
        ''' element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelarNfse(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal CancelarNfseEnvio As CancelarNfseCancelarNfseEnvio) As <System.Xml.Serialization.XmlElementAttribute("CancelarNfseResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> CancelarNfseResponseCancelarNfseResposta
            ' Blocking call; a fault returned by the service surfaces as an exception here, not as
            ' a value.
            Dim results() As Object = Me.Invoke("CancelarNfse", New Object() {CancelarNfseEnvio})
            Return CType(results(0),CancelarNfseResponseCancelarNfseResposta)
        End Function
        
        Public Overloads Sub CancelarNfseAsync(ByVal CancelarNfseEnvio As CancelarNfseCancelarNfseEnvio)
            Me.CancelarNfseAsync(CancelarNfseEnvio, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds OnCancelarNfseOperationCompleted and starts the call.
        ''' </summary>
        Public Overloads Sub CancelarNfseAsync(ByVal CancelarNfseEnvio As CancelarNfseCancelarNfseEnvio, ByVal userState As Object)
            If (Me.CancelarNfseOperationCompleted Is Nothing) Then
                Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
            End If
            Me.InvokeAsync("CancelarNfse", New Object() {CancelarNfseEnvio}, Me.CancelarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelarNfseCompleted(Me, New CancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reply element ConsultarLoteRpsResposta.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarLoteRps(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal ConsultarLoteRpsEnvio As ConsultarLoteRpsConsultarLoteRpsEnvio) As <System.Xml.Serialization.XmlElementAttribute("ConsultarLoteRpsResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ConsultarLoteRpsResponseConsultarLoteRpsResposta
            Dim results() As Object = Me.Invoke("ConsultarLoteRps", New Object() {ConsultarLoteRpsEnvio})
            Return CType(results(0),ConsultarLoteRpsResponseConsultarLoteRpsResposta)
        End Function
        
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal ConsultarLoteRpsEnvio As ConsultarLoteRpsConsultarLoteRpsEnvio)
            Me.ConsultarLoteRpsAsync(ConsultarLoteRpsEnvio, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same async pattern; completion is reported only through ConsultarLoteRpsCompleted.
        ''' </summary>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal ConsultarLoteRpsEnvio As ConsultarLoteRpsConsultarLoteRpsEnvio, ByVal userState As Object)
            If (Me.ConsultarLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsOperationCompleted = AddressOf Me.OnConsultarLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarLoteRps", New Object() {ConsultarLoteRpsEnvio}, Me.ConsultarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarLoteRpsCompleted(Me, New ConsultarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reply element ConsultarNfseFaixaResposta.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfseFaixa(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal ConsultarNfseFaixaEnvio As ConsultarNfseFaixaConsultarNfseFaixaEnvio) As <System.Xml.Serialization.XmlElementAttribute("ConsultarNfseFaixaResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ConsultarNfseFaixaResponseConsultarNfseFaixaResposta
            Dim results() As Object = Me.Invoke("ConsultarNfseFaixa", New Object() {ConsultarNfseFaixaEnvio})
            Return CType(results(0),ConsultarNfseFaixaResponseConsultarNfseFaixaResposta)
        End Function
        
        Public Overloads Sub ConsultarNfseFaixaAsync(ByVal ConsultarNfseFaixaEnvio As ConsultarNfseFaixaConsultarNfseFaixaEnvio)
            Me.ConsultarNfseFaixaAsync(ConsultarNfseFaixaEnvio, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-callback async start as the other operations.
        ''' </summary>
        Public Overloads Sub ConsultarNfseFaixaAsync(ByVal ConsultarNfseFaixaEnvio As ConsultarNfseFaixaConsultarNfseFaixaEnvio, ByVal userState As Object)
            If (Me.ConsultarNfseFaixaOperationCompleted Is Nothing) Then
                Me.ConsultarNfseFaixaOperationCompleted = AddressOf Me.OnConsultarNfseFaixaOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfseFaixa", New Object() {ConsultarNfseFaixaEnvio}, Me.ConsultarNfseFaixaOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseFaixaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfseFaixaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfseFaixaCompleted(Me, New ConsultarNfseFaixaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reply element GerarNfseResposta.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GerarNfse(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal GerarNfseEnvio As GerarNfseGerarNfseEnvio) As <System.Xml.Serialization.XmlElementAttribute("GerarNfseResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> GerarNfseResponseGerarNfseResposta
            Dim results() As Object = Me.Invoke("GerarNfse", New Object() {GerarNfseEnvio})
            Return CType(results(0),GerarNfseResponseGerarNfseResposta)
        End Function
        
        Public Overloads Sub GerarNfseAsync(ByVal GerarNfseEnvio As GerarNfseGerarNfseEnvio)
            Me.GerarNfseAsync(GerarNfseEnvio, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts GerarNfse without blocking; the result arrives through GerarNfseCompleted.
        ''' </summary>
        Public Overloads Sub GerarNfseAsync(ByVal GerarNfseEnvio As GerarNfseGerarNfseEnvio, ByVal userState As Object)
            If (Me.GerarNfseOperationCompleted Is Nothing) Then
                Me.GerarNfseOperationCompleted = AddressOf Me.OnGerarNfseOperationCompleted
            End If
            Me.InvokeAsync("GerarNfse", New Object() {GerarNfseEnvio}, Me.GerarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGerarNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.GerarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GerarNfseCompleted(Me, New GerarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reply element SubstituirNfseResposta.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SubstituirNfse(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal SubstituirNfseEnvio As SubstituirNfseSubstituirNfseEnvio) As <System.Xml.Serialization.XmlElementAttribute("SubstituirNfseResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> SubstituirNfseResponseSubstituirNfseResposta
            Dim results() As Object = Me.Invoke("SubstituirNfse", New Object() {SubstituirNfseEnvio})
            Return CType(results(0),SubstituirNfseResponseSubstituirNfseResposta)
        End Function
        
        Public Overloads Sub SubstituirNfseAsync(ByVal SubstituirNfseEnvio As SubstituirNfseSubstituirNfseEnvio)
            Me.SubstituirNfseAsync(SubstituirNfseEnvio, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts SubstituirNfse without blocking; the result arrives through
        ''' SubstituirNfseCompleted.
        ''' </summary>
        Public Overloads Sub SubstituirNfseAsync(ByVal SubstituirNfseEnvio As SubstituirNfseSubstituirNfseEnvio, ByVal userState As Object)
            If (Me.SubstituirNfseOperationCompleted Is Nothing) Then
                Me.SubstituirNfseOperationCompleted = AddressOf Me.OnSubstituirNfseOperationCompleted
            End If
            Me.InvokeAsync("SubstituirNfse", New Object() {SubstituirNfseEnvio}, Me.SubstituirNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnSubstituirNfseOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the outcome of the call is lost.
            If (Not (Me.SubstituirNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SubstituirNfseCompleted(Me, New SubstituirNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base method, which cancels the pending async call started with this same
        ''' userState object. That call then completes with Cancelled set, and its Completed event
        ''' still fires if a handler is attached.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL counts as local: Nothing or the String.Empty instance gives False,
        ''' and otherwise the URL is parsed and its host and port checked.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws UriFormatException for a relative or malformed string, so a bad
            ' configured URL fails in the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
