' A SOAP client for a remote service with ten operations. Each operation sends a schema version
' number and an XML message as a string, and returns the RetornoXML response element as a string.
' Every operation has three forms: a blocking function that goes through Invoke, a pair of Async
' subs that go through InvokeAsync with a completion callback created on first use, and a private
' handler that turns the base class's completion data into the operation's own event. The endpoint
' comes from application settings in the constructor. The shadowed Url and UseDefaultCredentials
' properties share one flag, so that default credentials switched on only for a localhost endpoint
' are switched off again when the URL moves elsewhere, unless a caller set them on purpose.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsSaoPaulo
    
    ''' <summary>
    ''' The binding attribute ties this class to a SOAP binding name and namespace. The base class
    ''' reads it together with the per-method attributes below to build each request envelope, so
    ''' these namespaces must match what the service expects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="LoteNFeSoap", [Namespace]:="http://www.prefeitura.sp.gov.br/nfe")>  _
    Public Class LoteNFe
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for asynchronous EnvioRPS calls. It stays Nothing until the first
        ''' EnvioRPSAsync call assigns it, and that one delegate is then reused for every later
        ''' call. The nine fields after it follow the same rule for their own operations.
        ''' </summary>
        Private EnvioRPSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnvioLoteRPSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TesteEnvioLoteRPSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelamentoNFeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaNFeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaNFeRecebidasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaNFeEmitidasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaInformacoesLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaCNPJOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has set UseDefaultCredentials through this class, or when the
        ''' configured URL was not local at construction. It is False only while default credentials
        ''' were switched on automatically for a localhost endpoint. The Url setter reads it to
        ''' decide whether it may switch them off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowed setter below, so the settings value goes
            ' through the same credential check as any later change. A non-empty setting that is
            ' not a well-formed absolute URL makes the System.Uri constructor in
            ' IsLocalFileSystemWebService throw, and construction fails.
            Me.Url = Global.Talledex.UAU.Fiscal.My.MySettings.Default.UAU_Fiscal_WsSaoPaulo_LoteNFe
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which also sets
                ' useDefaultCredentialsSetExplicitly to True as a side effect.
                Me.UseDefaultCredentials = true
                ' This must come after the assignment above, because the setter it went through
                ' has just set the flag to True. Resetting it marks the credentials as automatic,
                ' so a later move to a remote URL can clear them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote endpoint the credential default is left as the base class has it
                ' and treated as the caller's choice. Later Url changes therefore never switch
                ' default credentials off on their own.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base Url rather than overriding it. The credential check runs only
        ''' when the property is set through a LoteNFe-typed reference; code holding the object as
        ''' its base type sets the base property directly and skips the check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are cleared only when all three conditions hold: the current
                ' URL is local, the credentials were turned on automatically, and the new URL is
                ' not local. Example: moving from localhost port 8080 to a remote host clears
                ' them. Moving from localhost port 8080 to localhost port 9090 keeps them, and so
                ' does any move made after a caller set UseDefaultCredentials.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes MyBase directly so the flag stays False; going through the
                    ' shadowed property would mark the choice as the caller's. Nothing in this
                    ' setter turns the credentials back on if the URL later returns to localhost.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is replaced only after the check, because the check must see the
                ' old value through MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' The same Shadows rule as Url applies: only assignments made through this type record the
        ''' caller's choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment marks the setting as the caller's, even one that repeats the
                ' current value. After that, Url changes leave default credentials alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event EnvioRPSCompleted As EnvioRPSCompletedEventHandler
        
        '''<remarks/>
        Public Event EnvioLoteRPSCompleted As EnvioLoteRPSCompletedEventHandler
        
        '''<remarks/>
        Public Event TesteEnvioLoteRPSCompleted As TesteEnvioLoteRPSCompletedEventHandler
        
        '''<remarks/>
        Public Event CancelamentoNFeCompleted As CancelamentoNFeCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultaNFeCompleted As ConsultaNFeCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultaNFeRecebidasCompleted As ConsultaNFeRecebidasCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultaNFeEmitidasCompleted As ConsultaNFeEmitidasCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultaLoteCompleted As ConsultaLoteCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultaInformacoesLoteCompleted As ConsultaInformacoesLoteCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultaCNPJCompleted As ConsultaCNPJCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.prefeitura.sp.gov.br/nfe/ws/envioRPS", RequestElementName:="EnvioRPSRequest", RequestNamespace:="http://www.prefeitura.sp.gov.br/nfe", ResponseNamespace:="http://www.prefeitura.sp.gov.br/nfe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnvioRPS(ByVal VersaoSchema As Integer, ByVal MensagemXML As String) As <System.Xml.Serialization.XmlElementAttribute("RetornoXML")> String
            ' The string "EnvioRPS" must equal this method's name, because the base class finds
            ' the method's SOAP attributes by that name to build the EnvioRPSRequest wrapper. SOAP
            ' faults and transport errors surface as exceptions from Invoke rather than as a
            ' return value.
            Dim results() As Object = Me.Invoke("EnvioRPS", New Object() {VersaoSchema, MensagemXML})
            ' results(0) holds the deserialized RetornoXML text. The cast only narrows the Object
            ' to String; the returned XML is not parsed or checked here.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EnvioRPSAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String)
            ' This overload passes Nothing as user state, so a completion event cannot tell this
            ' call apart from other calls started the same way.
            Me.EnvioRPSAsync(VersaoSchema, MensagemXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EnvioRPSAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String, ByVal userState As Object)
            ' The delegate is built on the first async call and cached in the field, so every
            ' EnvioRPS completion runs through the same OnEnvioRPSOperationCompleted instance
            ' method.
            If (Me.EnvioRPSOperationCompleted Is Nothing) Then
                Me.EnvioRPSOperationCompleted = AddressOf Me.OnEnvioRPSOperationCompleted
            End If
            ' This returns at once. The base class performs the request and later calls the cached
            ' callback with an InvokeCompletedEventArgs. userState is carried through unchanged,
            ' so CancelAsync and event handlers can match it to this call.
            Me.InvokeAsync("EnvioRPS", New Object() {VersaoSchema, MensagemXML}, Me.EnvioRPSOperationCompleted, userState)
        End Sub
        
        Private Sub OnEnvioRPSOperationCompleted(ByVal arg As Object)
            ' This reads the hidden backing field that VB creates for the EnvioRPSCompleted event.
            ' With no subscriber, the outcome of the call, including any error, is dropped without
            ' building event arguments.
            If (Not (Me.EnvioRPSCompletedEvent) Is Nothing) Then
                ' The base class hands the completion data over as Object; this cast recovers the
                ' results, error, cancelled flag and user state.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four values are forwarded unchanged. On error or cancellation the results
                ' array is passed along as received, and how it is read is left to the event
                ' argument type.
                RaiseEvent EnvioRPSCompleted(Me, New EnvioRPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.prefeitura.sp.gov.br/nfe/ws/envioLoteRPS", RequestElementName:="EnvioLoteRPSRequest", RequestNamespace:="http://www.prefeitura.sp.gov.br/nfe", ResponseNamespace:="http://www.prefeitura.sp.gov.br/nfe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnvioLoteRPS(ByVal VersaoSchema As Integer, ByVal MensagemXML As String) As <System.Xml.Serialization.XmlElementAttribute("RetornoXML")> String
            ' This follows the same pattern as EnvioRPS, but is bound to the EnvioLoteRPSRequest
            ' wrapper and its own SOAP action through the attribute above.
            Dim results() As Object = Me.Invoke("EnvioLoteRPS", New Object() {VersaoSchema, MensagemXML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EnvioLoteRPSAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String)
            ' Convenience overload. Like every shorter Async overload in this class, it supplies
            ' Nothing as user state.
            Me.EnvioLoteRPSAsync(VersaoSchema, MensagemXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EnvioLoteRPSAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String, ByVal userState As Object)
            ' Each operation keeps its own cached callback, so EnvioLoteRPS completions never
            ' raise another operation's event.
            If (Me.EnvioLoteRPSOperationCompleted Is Nothing) Then
                Me.EnvioLoteRPSOperationCompleted = AddressOf Me.OnEnvioLoteRPSOperationCompleted
            End If
            ' The operation name passed here must match the one used by the synchronous
            ' EnvioLoteRPS, or the base class cannot find the method's SOAP attributes.
            Me.InvokeAsync("EnvioLoteRPS", New Object() {VersaoSchema, MensagemXML}, Me.EnvioLoteRPSOperationCompleted, userState)
        End Sub
        
        Private Sub OnEnvioLoteRPSOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to EnvioLoteRPSCompleted, a finished call has no visible
            ' effect.
            If (Not (Me.EnvioLoteRPSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EnvioLoteRPSCompleted(Me, New EnvioLoteRPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.prefeitura.sp.gov.br/nfe/ws/testeenvio", RequestElementName:="TesteEnvioLoteRPSRequest", RequestNamespace:="http://www.prefeitura.sp.gov.br/nfe", ResponseNamespace:="http://www.prefeitura.sp.gov.br/nfe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TesteEnvioLoteRPS(ByVal VersaoSchema As Integer, ByVal MensagemXML As String) As <System.Xml.Serialization.XmlElementAttribute("RetornoXML")> String
            ' The SOAP action in the attribute does not repeat the method name. The action header
            ' comes from the attribute, while this string only selects the method whose attributes
            ' are used.
            Dim results() As Object = Me.Invoke("TesteEnvioLoteRPS", New Object() {VersaoSchema, MensagemXML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub TesteEnvioLoteRPSAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String)
            ' Forwards with Nothing as user state.
            Me.TesteEnvioLoteRPSAsync(VersaoSchema, MensagemXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub TesteEnvioLoteRPSAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String, ByVal userState As Object)
            ' The first asynchronous TesteEnvioLoteRPS call creates and caches the callback; later
            ' calls reuse it.
            If (Me.TesteEnvioLoteRPSOperationCompleted Is Nothing) Then
                Me.TesteEnvioLoteRPSOperationCompleted = AddressOf Me.OnTesteEnvioLoteRPSOperationCompleted
            End If
            ' A cancelled or failed call still reaches the callback; the outcome is reported
            ' through the event arguments, not thrown here.
            Me.InvokeAsync("TesteEnvioLoteRPS", New Object() {VersaoSchema, MensagemXML}, Me.TesteEnvioLoteRPSOperationCompleted, userState)
        End Sub
        
        Private Sub OnTesteEnvioLoteRPSOperationCompleted(ByVal arg As Object)
            ' The handler runs only if TesteEnvioLoteRPSCompleted has a subscriber.
            If (Not (Me.TesteEnvioLoteRPSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TesteEnvioLoteRPSCompleted(Me, New TesteEnvioLoteRPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.prefeitura.sp.gov.br/nfe/ws/cancelamentoNFe", RequestElementName:="CancelamentoNFeRequest", RequestNamespace:="http://www.prefeitura.sp.gov.br/nfe", ResponseNamespace:="http://www.prefeitura.sp.gov.br/nfe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelamentoNFe(ByVal VersaoSchema As Integer, ByVal MensagemXML As String) As <System.Xml.Serialization.XmlElementAttribute("RetornoXML")> String
            ' MensagemXML is sent as an opaque string, and VersaoSchema as an integer element.
            ' This class neither builds nor inspects either value.
            Dim results() As Object = Me.Invoke("CancelamentoNFe", New Object() {VersaoSchema, MensagemXML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CancelamentoNFeAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String)
            ' Forwards with Nothing as user state.
            Me.CancelamentoNFeAsync(VersaoSchema, MensagemXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CancelamentoNFeAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String, ByVal userState As Object)
            ' Lazy creation of the CancelamentoNFe callback, as for the other operations.
            If (Me.CancelamentoNFeOperationCompleted Is Nothing) Then
                Me.CancelamentoNFeOperationCompleted = AddressOf Me.OnCancelamentoNFeOperationCompleted
            End If
            ' The parameter order in the array must match the method's parameter list, because the
            ' base class serializes the values by position.
            Me.InvokeAsync("CancelamentoNFe", New Object() {VersaoSchema, MensagemXML}, Me.CancelamentoNFeOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelamentoNFeOperationCompleted(ByVal arg As Object)
            ' Skips building event arguments when no handler is attached to
            ' CancelamentoNFeCompleted.
            If (Not (Me.CancelamentoNFeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelamentoNFeCompleted(Me, New CancelamentoNFeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.prefeitura.sp.gov.br/nfe/ws/consultaNFe", RequestElementName:="ConsultaNFeRequest", RequestNamespace:="http://www.prefeitura.sp.gov.br/nfe", ResponseNamespace:="http://www.prefeitura.sp.gov.br/nfe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaNFe(ByVal VersaoSchema As Integer, ByVal MensagemXML As String) As <System.Xml.Serialization.XmlElementAttribute("RetornoXML")> String
            ' This is a blocking round trip; the calling thread waits until the response is read
            ' or an exception is thrown.
            Dim results() As Object = Me.Invoke("ConsultaNFe", New Object() {VersaoSchema, MensagemXML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaNFeAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String)
            ' Forwards with Nothing as user state.
            Me.ConsultaNFeAsync(VersaoSchema, MensagemXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaNFeAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String, ByVal userState As Object)
            ' The first ConsultaNFeAsync call creates the callback; every later call reuses the
            ' same delegate.
            If (Me.ConsultaNFeOperationCompleted Is Nothing) Then
                Me.ConsultaNFeOperationCompleted = AddressOf Me.OnConsultaNFeOperationCompleted
            End If
            ' The user state passed here comes back unchanged in ConsultaNFeCompletedEventArgs.
            Me.InvokeAsync("ConsultaNFe", New Object() {VersaoSchema, MensagemXML}, Me.ConsultaNFeOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaNFeOperationCompleted(ByVal arg As Object)
            ' No subscriber means the outcome is discarded.
            If (Not (Me.ConsultaNFeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaNFeCompleted(Me, New ConsultaNFeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.prefeitura.sp.gov.br/nfe/ws/consultaNFeRecebidas", RequestElementName:="ConsultaNFeRecebidasRequest", RequestNamespace:="http://www.prefeitura.sp.gov.br/nfe", ResponseNamespace:="http://www.prefeitura.sp.gov.br/nfe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaNFeRecebidas(ByVal VersaoSchema As Integer, ByVal MensagemXML As String) As <System.Xml.Serialization.XmlElementAttribute("RetornoXML")> String
            ' This uses the same two-parameter request shape as the other operations; only the
            ' wrapper element and SOAP action differ.
            Dim results() As Object = Me.Invoke("ConsultaNFeRecebidas", New Object() {VersaoSchema, MensagemXML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaNFeRecebidasAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String)
            ' Forwards with Nothing as user state.
            Me.ConsultaNFeRecebidasAsync(VersaoSchema, MensagemXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaNFeRecebidasAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String, ByVal userState As Object)
            ' The callback field for ConsultaNFeRecebidas is set once here and never cleared.
            If (Me.ConsultaNFeRecebidasOperationCompleted Is Nothing) Then
                Me.ConsultaNFeRecebidasOperationCompleted = AddressOf Me.OnConsultaNFeRecebidasOperationCompleted
            End If
            ' Both request values go in one Object array, in the same order as the synchronous
            ' call.
            Me.InvokeAsync("ConsultaNFeRecebidas", New Object() {VersaoSchema, MensagemXML}, Me.ConsultaNFeRecebidasOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaNFeRecebidasOperationCompleted(ByVal arg As Object)
            ' The event is raised only when ConsultaNFeRecebidasCompleted has a handler.
            If (Not (Me.ConsultaNFeRecebidasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaNFeRecebidasCompleted(Me, New ConsultaNFeRecebidasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.prefeitura.sp.gov.br/nfe/ws/consultaNFeEmitidas", RequestElementName:="ConsultaNFeEmitidasRequest", RequestNamespace:="http://www.prefeitura.sp.gov.br/nfe", ResponseNamespace:="http://www.prefeitura.sp.gov.br/nfe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaNFeEmitidas(ByVal VersaoSchema As Integer, ByVal MensagemXML As String) As <System.Xml.Serialization.XmlElementAttribute("RetornoXML")> String
            ' Any SOAP fault from the service surfaces as an exception from Invoke before results
            ' is assigned.
            Dim results() As Object = Me.Invoke("ConsultaNFeEmitidas", New Object() {VersaoSchema, MensagemXML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaNFeEmitidasAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String)
            ' Forwards with Nothing as user state.
            Me.ConsultaNFeEmitidasAsync(VersaoSchema, MensagemXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaNFeEmitidasAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String, ByVal userState As Object)
            ' Lazy creation of the ConsultaNFeEmitidas callback.
            If (Me.ConsultaNFeEmitidasOperationCompleted Is Nothing) Then
                Me.ConsultaNFeEmitidasOperationCompleted = AddressOf Me.OnConsultaNFeEmitidasOperationCompleted
            End If
            ' The name string must stay equal to the synchronous method's name for the attribute
            ' lookup.
            Me.InvokeAsync("ConsultaNFeEmitidas", New Object() {VersaoSchema, MensagemXML}, Me.ConsultaNFeEmitidasOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaNFeEmitidasOperationCompleted(ByVal arg As Object)
            ' Skips work when ConsultaNFeEmitidasCompleted has no handler.
            If (Not (Me.ConsultaNFeEmitidasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaNFeEmitidasCompleted(Me, New ConsultaNFeEmitidasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.prefeitura.sp.gov.br/nfe/ws/consultaLote", RequestElementName:="ConsultaLoteRequest", RequestNamespace:="http://www.prefeitura.sp.gov.br/nfe", ResponseNamespace:="http://www.prefeitura.sp.gov.br/nfe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaLote(ByVal VersaoSchema As Integer, ByVal MensagemXML As String) As <System.Xml.Serialization.XmlElementAttribute("RetornoXML")> String
            ' The reply is returned as raw XML text in results(0); reading it is up to the caller.
            Dim results() As Object = Me.Invoke("ConsultaLote", New Object() {VersaoSchema, MensagemXML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaLoteAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String)
            ' Forwards with Nothing as user state.
            Me.ConsultaLoteAsync(VersaoSchema, MensagemXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaLoteAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String, ByVal userState As Object)
            ' The callback is cached on first use, as for every operation here.
            If (Me.ConsultaLoteOperationCompleted Is Nothing) Then
                Me.ConsultaLoteOperationCompleted = AddressOf Me.OnConsultaLoteOperationCompleted
            End If
            ' This returns before the service answers; the result arrives only through
            ' ConsultaLoteCompleted.
            Me.InvokeAsync("ConsultaLote", New Object() {VersaoSchema, MensagemXML}, Me.ConsultaLoteOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaLoteOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the ConsultaLote outcome is dropped.
            If (Not (Me.ConsultaLoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaLoteCompleted(Me, New ConsultaLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.prefeitura.sp.gov.br/nfe/ws/consultaInformacoesLote", RequestElementName:="ConsultaInformacoesLoteRequest", RequestNamespace:="http://www.prefeitura.sp.gov.br/nfe", ResponseNamespace:="http://www.prefeitura.sp.gov.br/nfe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaInformacoesLote(ByVal VersaoSchema As Integer, ByVal MensagemXML As String) As <System.Xml.Serialization.XmlElementAttribute("RetornoXML")> String
            ' Synchronous call for ConsultaInformacoesLote; the reply is the RetornoXML element as
            ' text.
            Dim results() As Object = Me.Invoke("ConsultaInformacoesLote", New Object() {VersaoSchema, MensagemXML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaInformacoesLoteAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String)
            ' Forwards with Nothing as user state.
            Me.ConsultaInformacoesLoteAsync(VersaoSchema, MensagemXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaInformacoesLoteAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String, ByVal userState As Object)
            ' The first call creates and caches the completion delegate.
            If (Me.ConsultaInformacoesLoteOperationCompleted Is Nothing) Then
                Me.ConsultaInformacoesLoteOperationCompleted = AddressOf Me.OnConsultaInformacoesLoteOperationCompleted
            End If
            ' userState identifies this call to CancelAsync and to the event handler.
            Me.InvokeAsync("ConsultaInformacoesLote", New Object() {VersaoSchema, MensagemXML}, Me.ConsultaInformacoesLoteOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaInformacoesLoteOperationCompleted(ByVal arg As Object)
            ' The event is raised only if ConsultaInformacoesLoteCompleted has a handler.
            If (Not (Me.ConsultaInformacoesLoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaInformacoesLoteCompleted(Me, New ConsultaInformacoesLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.prefeitura.sp.gov.br/nfe/ws/consultaCNPJ", RequestElementName:="ConsultaCNPJRequest", RequestNamespace:="http://www.prefeitura.sp.gov.br/nfe", ResponseNamespace:="http://www.prefeitura.sp.gov.br/nfe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaCNPJ(ByVal VersaoSchema As Integer, ByVal MensagemXML As String) As <System.Xml.Serialization.XmlElementAttribute("RetornoXML")> String
            ' The same request shape as the other operations, bound to the ConsultaCNPJRequest
            ' wrapper.
            Dim results() As Object = Me.Invoke("ConsultaCNPJ", New Object() {VersaoSchema, MensagemXML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaCNPJAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String)
            ' Forwards with Nothing as user state.
            Me.ConsultaCNPJAsync(VersaoSchema, MensagemXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaCNPJAsync(ByVal VersaoSchema As Integer, ByVal MensagemXML As String, ByVal userState As Object)
            ' Lazy creation of the ConsultaCNPJ callback.
            If (Me.ConsultaCNPJOperationCompleted Is Nothing) Then
                Me.ConsultaCNPJOperationCompleted = AddressOf Me.OnConsultaCNPJOperationCompleted
            End If
            ' The parameter order here matches the synchronous ConsultaCNPJ.
            Me.InvokeAsync("ConsultaCNPJ", New Object() {VersaoSchema, MensagemXML}, Me.ConsultaCNPJOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaCNPJOperationCompleted(ByVal arg As Object)
            ' Skips building event arguments when ConsultaCNPJCompleted has no handler.
            If (Not (Me.ConsultaCNPJCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaCNPJCompleted(Me, New ConsultaCNPJCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' This only forwards to the base class, which cancels the pending call started with
            ' the same userState. That call's completion event then reports Cancelled.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for a URL whose host equals localhost in any letter case and whose
        ''' port is at least 1024; the scheme and path are not checked. Both the constructor and the
        ''' Url setter rely on it.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False without any parsing, so an unset URL counts as not local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The System.Uri constructor throws UriFormatException for a relative or malformed
            ' string. That exception propagates out of the Url setter and the constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: host localhost with port 8080 gives True. Port 80, whether written or
            ' implied by the http scheme, gives False. A numeric loopback address also gives
            ' False, because only the host name text is compared.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
