' Calls a SOAP web service through the ws_nfe client proxy and defines the XML-serializable
' classes that carry its requests and responses. Each of the five operations has a blocking method
' that runs Invoke and casts the first result. Each also has a pair of Async methods that run
' InvokeAsync and, on completion, raise a matching Completed event built from the
' InvokeCompletedEventArgs. The endpoint is read from application settings when the proxy is
' constructed. The Url and UseDefaultCredentials properties share a flag, so default credentials
' switched on for a localhost endpoint are switched off again when the Url moves elsewhere, unless
' a caller set them. The data classes are field-backed properties mapped to the NFe XML namespace.
Option Strict On
Option Explicit On


Namespace WsGenererativa
    
    ''' <summary>
    ''' Binds the proxy to ws_nfeSoapBinding in namespace NFe. Each operation sends a
    ''' document/literal wrapped message whose action and wrapper element names come from its own
    ''' SoapDocumentMethodAttribute. Renaming a .NET method therefore leaves the wire format
    ''' unchanged, but the string passed to Invoke must still match the method name, because the
    ''' base class looks the method up by that name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ws_nfeSoapBinding", [Namespace]:="NFe")>  _
    Public Class ws_nfe
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds one completion delegate per operation. Each is created on the first Async call for
        ''' that operation and reused by later calls, so repeated calls don't allocate a new
        ''' delegate.
        ''' </summary>
        Private PROCESSARPSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CONSULTANOTASPROTOCOLOOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CONSULTAPROTOCOLOOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VERFICARPSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CANCELANOTAELETRONICAOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Becomes True once the credential setting counts as decided, either by the constructor
        ''' for a non-local endpoint or by any write to UseDefaultCredentials. While it is False,
        ''' the Url setter may switch default credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Every call goes to the endpoint configured in settings until Url is reassigned.
            Me.Url = My.MySettings.Default.UAU_Fiscal_WsGenererativa_ws_nfe
            ' For a localhost endpoint on port 1024 or above, default credentials are switched on
            ' and the flag stays False, so a later move to a remote Url can undo that. For any
            ' other endpoint the base setting is left untouched but marked as decided, so the Url
            ' setter never changes it.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes to MyBase directly so that the shadowing property below does not mark
                    ' the setting as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base Url is assigned only after the check, because the check must read the
                ' old value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Uses Shadows rather than Overrides, so code holding this object as a
        ''' SoapHttpClientProtocol sets the base property directly and the flag is not raised.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even one that repeats the current value, pins the setting, so
                ' later Url changes leave it alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised when the Async methods complete. A handler must already be attached at that
        ''' moment, or the outcome, including any error, is discarded.
        ''' </summary>
        Public Event PROCESSARPSCompleted As PROCESSARPSCompletedEventHandler
        
        Public Event CONSULTANOTASPROTOCOLOCompleted As CONSULTANOTASPROTOCOLOCompletedEventHandler
        
        Public Event CONSULTAPROTOCOLOCompleted As CONSULTAPROTOCOLOCompletedEventHandler
        
        Public Event VERFICARPSCompleted As VERFICARPSCompletedEventHandler
        
        Public Event CANCELANOTAELETRONICACompleted As CANCELANOTAELETRONICACompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("NFeaction/AWS_NFE.PROCESSARPS", RequestElementName:="ws_nfe.PROCESSARPS", RequestNamespace:="NFe", ResponseElementName:="ws_nfe.PROCESSARPSResponse", ResponseNamespace:="NFe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PROCESSARPS(ByVal Sdt_processarpsin As Sdt_ProcessarpsIn) As <System.Xml.Serialization.XmlElementAttribute("Sdt_processarpsout")> Sdt_ProcessarpsOut
            ' Invoke serializes the argument, sends the request, blocks until the response arrives
            ' and returns the deserialized values. Index 0 holds the Sdt_processarpsout element.
            ' SOAP faults and transport failures surface as exceptions from this call.
            Dim results() As Object = Me.Invoke("PROCESSARPS", New Object() {Sdt_processarpsin})
            ' The explicit CType is required under Option Strict. If the response has no such
            ' element, the result is Nothing.
            Return CType(results(0),Sdt_ProcessarpsOut)
        End Function
        
        Public Overloads Sub PROCESSARPSAsync(ByVal Sdt_processarpsin As Sdt_ProcessarpsIn)
            ' Passes Nothing as the state. The base class tracks pending calls by their userState,
            ' so overlapping calls need distinct state objects.
            Me.PROCESSARPSAsync(Sdt_processarpsin, Nothing)
        End Sub
        
        Public Overloads Sub PROCESSARPSAsync(ByVal Sdt_processarpsin As Sdt_ProcessarpsIn, ByVal userState As Object)
            If (Me.PROCESSARPSOperationCompleted Is Nothing) Then
                Me.PROCESSARPSOperationCompleted = AddressOf Me.OnPROCESSARPSOperationCompleted
            End If
            ' Returns at once. When the call finishes, the callback is posted to the
            ' synchronization context that was current when the call started, such as a UI thread.
            Me.InvokeAsync("PROCESSARPS", New Object() {Sdt_processarpsin}, Me.PROCESSARPSOperationCompleted, userState)
        End Sub
        
        Private Sub OnPROCESSARPSOperationCompleted(ByVal arg As Object)
            ' PROCESSARPSCompletedEvent is the hidden delegate field that Visual Basic creates for
            ' the event. It is Nothing when no handlers are attached.
            If (Not (Me.PROCESSARPSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded rather than thrown, so a failed or cancelled
                ' call reaches handlers only through these arguments.
                RaiseEvent PROCESSARPSCompleted(Me, New PROCESSARPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' In the wrapped style, parameter names become request element names. Renaming
        ''' Sdt_consultanotasprotocoloin therefore changes the XML that is sent, and the same holds
        ''' for every operation here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("NFeaction/AWS_NFE.CONSULTANOTASPROTOCOLO", RequestElementName:="ws_nfe.CONSULTANOTASPROTOCOLO", RequestNamespace:="NFe", ResponseElementName:="ws_nfe.CONSULTANOTASPROTOCOLOResponse", ResponseNamespace:="NFe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CONSULTANOTASPROTOCOLO(ByVal Sdt_consultanotasprotocoloin As SDT_ConsultaProtocoloIn) As <System.Xml.Serialization.XmlElementAttribute("Sdt_consultanotasprotocoloout")> SDT_ConsultaNotasProtocoloOut
            ' Takes the same SDT_ConsultaProtocoloIn type as CONSULTAPROTOCOLO but returns
            ' SDT_ConsultaNotasProtocoloOut, read from the Sdt_consultanotasprotocoloout element.
            Dim results() As Object = Me.Invoke("CONSULTANOTASPROTOCOLO", New Object() {Sdt_consultanotasprotocoloin})
            Return CType(results(0),SDT_ConsultaNotasProtocoloOut)
        End Function
        
        Public Overloads Sub CONSULTANOTASPROTOCOLOAsync(ByVal Sdt_consultanotasprotocoloin As SDT_ConsultaProtocoloIn)
            Me.CONSULTANOTASPROTOCOLOAsync(Sdt_consultanotasprotocoloin, Nothing)
        End Sub
        
        Public Overloads Sub CONSULTANOTASPROTOCOLOAsync(ByVal Sdt_consultanotasprotocoloin As SDT_ConsultaProtocoloIn, ByVal userState As Object)
            If (Me.CONSULTANOTASPROTOCOLOOperationCompleted Is Nothing) Then
                Me.CONSULTANOTASPROTOCOLOOperationCompleted = AddressOf Me.OnCONSULTANOTASPROTOCOLOOperationCompleted
            End If
            ' Follows the same lazy-delegate and state rules as PROCESSARPSAsync.
            Me.InvokeAsync("CONSULTANOTASPROTOCOLO", New Object() {Sdt_consultanotasprotocoloin}, Me.CONSULTANOTASPROTOCOLOOperationCompleted, userState)
        End Sub
        
        Private Sub OnCONSULTANOTASPROTOCOLOOperationCompleted(ByVal arg As Object)
            ' Drops the outcome when no handler is attached, as the other completion methods do.
            If (Not (Me.CONSULTANOTASPROTOCOLOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CONSULTANOTASPROTOCOLOCompleted(Me, New CONSULTANOTASPROTOCOLOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("NFeaction/AWS_NFE.CONSULTAPROTOCOLO", RequestElementName:="ws_nfe.CONSULTAPROTOCOLO", RequestNamespace:="NFe", ResponseElementName:="ws_nfe.CONSULTAPROTOCOLOResponse", ResponseNamespace:="NFe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CONSULTAPROTOCOLO(ByVal Sdt_consultaprotocoloin As SDT_ConsultaProtocoloIn) As <System.Xml.Serialization.XmlElementAttribute("Sdt_consultaprotocoloout")> SDT_ConsultaProtocoloOut
            ' Returns SDT_ConsultaProtocoloOut, read from the Sdt_consultaprotocoloout element.
            Dim results() As Object = Me.Invoke("CONSULTAPROTOCOLO", New Object() {Sdt_consultaprotocoloin})
            Return CType(results(0),SDT_ConsultaProtocoloOut)
        End Function
        
        Public Overloads Sub CONSULTAPROTOCOLOAsync(ByVal Sdt_consultaprotocoloin As SDT_ConsultaProtocoloIn)
            Me.CONSULTAPROTOCOLOAsync(Sdt_consultaprotocoloin, Nothing)
        End Sub
        
        Public Overloads Sub CONSULTAPROTOCOLOAsync(ByVal Sdt_consultaprotocoloin As SDT_ConsultaProtocoloIn, ByVal userState As Object)
            If (Me.CONSULTAPROTOCOLOOperationCompleted Is Nothing) Then
                Me.CONSULTAPROTOCOLOOperationCompleted = AddressOf Me.OnCONSULTAPROTOCOLOOperationCompleted
            End If
            Me.InvokeAsync("CONSULTAPROTOCOLO", New Object() {Sdt_consultaprotocoloin}, Me.CONSULTAPROTOCOLOOperationCompleted, userState)
        End Sub
        
        Private Sub OnCONSULTAPROTOCOLOOperationCompleted(ByVal arg As Object)
            If (Not (Me.CONSULTAPROTOCOLOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CONSULTAPROTOCOLOCompleted(Me, New CONSULTAPROTOCOLOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same Sdt_ProcessarpsIn and Sdt_ProcessarpsOut types and element names as
        ''' PROCESSARPS. Only the action and the wrapper element names differ, so those names alone
        ''' select which operation the service runs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("NFeaction/AWS_NFE.VERFICARPS", RequestElementName:="ws_nfe.VERFICARPS", RequestNamespace:="NFe", ResponseElementName:="ws_nfe.VERFICARPSResponse", ResponseNamespace:="NFe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VERFICARPS(ByVal Sdt_processarpsin As Sdt_ProcessarpsIn) As <System.Xml.Serialization.XmlElementAttribute("Sdt_processarpsout")> Sdt_ProcessarpsOut
            Dim results() As Object = Me.Invoke("VERFICARPS", New Object() {Sdt_processarpsin})
            Return CType(results(0),Sdt_ProcessarpsOut)
        End Function
        
        Public Overloads Sub VERFICARPSAsync(ByVal Sdt_processarpsin As Sdt_ProcessarpsIn)
            Me.VERFICARPSAsync(Sdt_processarpsin, Nothing)
        End Sub
        
        Public Overloads Sub VERFICARPSAsync(ByVal Sdt_processarpsin As Sdt_ProcessarpsIn, ByVal userState As Object)
            If (Me.VERFICARPSOperationCompleted Is Nothing) Then
                Me.VERFICARPSOperationCompleted = AddressOf Me.OnVERFICARPSOperationCompleted
            End If
            ' Sends the VERFICARPS method name, so the VERFICARPS action is used even though the
            ' payload type matches PROCESSARPS.
            Me.InvokeAsync("VERFICARPS", New Object() {Sdt_processarpsin}, Me.VERFICARPSOperationCompleted, userState)
        End Sub
        
        Private Sub OnVERFICARPSOperationCompleted(ByVal arg As Object)
            If (Not (Me.VERFICARPSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VERFICARPSCompleted(Me, New VERFICARPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("NFeaction/AWS_NFE.CANCELANOTAELETRONICA", RequestElementName:="ws_nfe.CANCELANOTAELETRONICA", RequestNamespace:="NFe", ResponseElementName:="ws_nfe.CANCELANOTAELETRONICAResponse", ResponseNamespace:="NFe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CANCELANOTAELETRONICA(ByVal Sdt_cancelanfe As Sdt_CancelaNFE) As <System.Xml.Serialization.XmlElementAttribute("Sdt_retornocancelanfe")> Sdt_RetornoCancelaNFE
            ' Sends an Sdt_CancelaNFE and returns the Sdt_RetornoCancelaNFE read from the
            ' Sdt_retornocancelanfe element.
            Dim results() As Object = Me.Invoke("CANCELANOTAELETRONICA", New Object() {Sdt_cancelanfe})
            Return CType(results(0),Sdt_RetornoCancelaNFE)
        End Function
        
        Public Overloads Sub CANCELANOTAELETRONICAAsync(ByVal Sdt_cancelanfe As Sdt_CancelaNFE)
            Me.CANCELANOTAELETRONICAAsync(Sdt_cancelanfe, Nothing)
        End Sub
        
        Public Overloads Sub CANCELANOTAELETRONICAAsync(ByVal Sdt_cancelanfe As Sdt_CancelaNFE, ByVal userState As Object)
            If (Me.CANCELANOTAELETRONICAOperationCompleted Is Nothing) Then
                Me.CANCELANOTAELETRONICAOperationCompleted = AddressOf Me.OnCANCELANOTAELETRONICAOperationCompleted
            End If
            Me.InvokeAsync("CANCELANOTAELETRONICA", New Object() {Sdt_cancelanfe}, Me.CANCELANOTAELETRONICAOperationCompleted, userState)
        End Sub
        
        Private Sub OnCANCELANOTAELETRONICAOperationCompleted(ByVal arg As Object)
            If (Not (Me.CANCELANOTAELETRONICACompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CANCELANOTAELETRONICACompleted(Me, New CANCELANOTAELETRONICACompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes userState through to the base class. It must be the same object that was given to
        ''' an Async call; a call started without a state was tracked under Nothing.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for relative or malformed text, so a
            ' bad configured URL fails as early as the proxy's constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Serves as the request body for both PROCESSARPS and VERFICARPS. XmlSerializer writes Login
    ''' and then SDTRPS as child elements, and omits either one while it is Nothing.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="NFe")>  _
    Public Class Sdt_ProcessarpsIn
        
        Private loginField As Sdt_ProcessarpsInLogin
        
        Private sDTRPSField As Sdt_ProcessarpsInSDTRPS
        
        Public Property Login() As Sdt_ProcessarpsInLogin
            Get
                Return Me.loginField
            End Get
            Set
                Me.loginField = value
            End Set
        End Property
        
        Public Property SDTRPS() As Sdt_ProcessarpsInSDTRPS
            Get
                Return Me.sDTRPSField
            End Get
            Set
                Me.sDTRPSField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Gives the schema type the dotted name Sdt_ProcessarpsIn.Login. Child element names come from
    ''' the property names.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="Sdt_ProcessarpsIn.Login", [Namespace]:="NFe")>  _
    Public Class Sdt_ProcessarpsInLogin
        
        ''' <summary>
        ''' Both values are sent as given, with no checks on the client side.
        ''' </summary>
        Private codigoUsuarioField As String
        
        Private codigoContribuinteField As String
        
        Public Property CodigoUsuario() As String
            Get
                Return Me.codigoUsuarioField
            End Get
            Set
                Me.codigoUsuarioField = value
            End Set
        End Property
        
        Public Property CodigoContribuinte() As String
            Get
                Return Me.codigoContribuinteField
            End Get
            Set
                Me.codigoContribuinteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Represents one entry of the Messages list in the cancellation response, named in the schema
    ''' as Sdt_RetornoCancelaNFE.Message.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="Sdt_RetornoCancelaNFE.Message", [Namespace]:="NFe")>  _
    Public Class Sdt_RetornoCancelaNFEMessage
        
        Private idField As String
        
        Private descriptionField As String
        
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the response of CANCELANOTAELETRONICA. Retorno is a value type, so it reads False when
    ''' the element is absent.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="NFe")>  _
    Public Class Sdt_RetornoCancelaNFE
        
        Private retornoField As Boolean
        
        Private messagesField() As Sdt_RetornoCancelaNFEMessage
        
        Public Property Retorno() As Boolean
            Get
                Return Me.retornoField
            End Get
            Set
                Me.retornoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each array entry is read and written as a Message element inside a Messages wrapper.
        ''' When the response has no Messages element, the property stays Nothing, so check for
        ''' Nothing before iterating.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Message", IsNullable:=false)>  _
        Public Property Messages() As Sdt_RetornoCancelaNFEMessage()
            Get
                Return Me.messagesField
            End Get
            Set
                Me.messagesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes the note being cancelled. NumeroNota, NumeroRps and ValorNota are value types with
    ''' no Specified companions, so they are always serialized: an unset NumeroNota goes out as 0.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="Sdt_CancelaNFE.Nota", [Namespace]:="NFe")>  _
    Public Class Sdt_CancelaNFENota
        
        Private serieNotaField As String
        
        Private numeroNotaField As Integer
        
        Private serieRPSField As String
        
        Private numeroRpsField As Integer
        
        ''' <summary>
        ''' ValorNota is a binary Double and is written in XML's culture-invariant number format.
        ''' </summary>
        Private valorNotaField As Double
        
        Private motivoCancelamentoField As String
        
        ''' <summary>
        ''' PodeCancelarGuia is a free string rather than a Boolean, so its accepted values are set
        ''' by the service.
        ''' </summary>
        Private podeCancelarGuiaField As String
        
        Public Property SerieNota() As String
            Get
                Return Me.serieNotaField
            End Get
            Set
                Me.serieNotaField = value
            End Set
        End Property
        
        Public Property NumeroNota() As Integer
            Get
                Return Me.numeroNotaField
            End Get
            Set
                Me.numeroNotaField = value
            End Set
        End Property
        
        Public Property SerieRPS() As String
            Get
                Return Me.serieRPSField
            End Get
            Set
                Me.serieRPSField = value
            End Set
        End Property
        
        Public Property NumeroRps() As Integer
            Get
                Return Me.numeroRpsField
            End Get
            Set
                Me.numeroRpsField = value
            End Set
        End Property
        
        Public Property ValorNota() As Double
            Get
                Return Me.valorNotaField
            End Get
            Set
                Me.valorNotaField = value
            End Set
        End Property
        
        Public Property MotivoCancelamento() As String
            Get
                Return Me.motivoCancelamentoField
            End Get
            Set
                Me.motivoCancelamentoField = value
            End Set
        End Property
        
        Public Property PodeCancelarGuia() As String
            Get
                Return Me.podeCancelarGuiaField
            End Get
            Set
                Me.podeCancelarGuiaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Has the same shape as Sdt_ProcessarpsInLogin but a distinct schema type,
    ''' Sdt_CancelaNFE.Login, so the two classes can't be swapped in code.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="Sdt_CancelaNFE.Login", [Namespace]:="NFe")>  _
    Public Class Sdt_CancelaNFELogin
        
        Private codigoUsuarioField As String
        
        Private codigoContribuinteField As String
        
        Public Property CodigoUsuario() As String
            Get
                Return Me.codigoUsuarioField
            End Get
            Set
                Me.codigoUsuarioField = value
            End Set
        End Property
        
        Public Property CodigoContribuinte() As String
            Get
                Return Me.codigoContribuinteField
            End Get
            Set
                Me.codigoContribuinteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Serves as the request body for CANCELANOTAELETRONICA. Login and Nota are omitted from the
    ''' XML while they are Nothing.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="NFe")>  _
    Public Class Sdt_CancelaNFE
        
        Private loginField As Sdt_CancelaNFELogin
        
        Private notaField As Sdt_CancelaNFENota
        
        Public Property Login() As Sdt_CancelaNFELogin
            Get
                Return Me.loginField
            End Get
            Set
                Me.loginField = value
            End Set
        End Property
        
        Public Property Nota() As Sdt_CancelaNFENota
            Get
                Return Me.notaField
            End Get
            Set
                Me.notaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Represents one message of the protocol query response. Type is an SByte, limited to -128
    ''' through 127, so a larger value in a response makes deserialization fail. LinErr holds an
    ''' Integer.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="SDT_ConsultaProtocoloOut.Message", [Namespace]:="NFe")>  _
    Public Class SDT_ConsultaProtocoloOutMessage
        
        Private idField As String
        
        Private typeField As SByte
        
        Private descriptionField As String
        
        Private linErrField As Integer
        
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property Type() As SByte
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property LinErr() As Integer
            Get
                Return Me.linErrField
            End Get
            Set
                Me.linErrField = value
            End Set
        End Property
    End Class
    
End Namespace
