' Calls a remote SOAP web service over HTTP by inheriting SoapHttpClientProtocol, and exposes
' every operation declared here as one blocking function plus two event-based async overloads. A
' blocking call passes the operation name and a positional argument array to Invoke, then casts
' slot 0 of the returned array to the declared type. The async path passes the same array to
' InvokeAsync with a completion delegate created on first use; that delegate's handler wraps the
' outcome in a typed Completed event. The endpoint address is read from application settings at
' construction. The shadowed Url and UseDefaultCredentials properties share a flag, so default
' credentials switched on for a localhost endpoint are switched off when the address moves
' elsewhere, unless the caller set them.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SuporteNetSITE_AtuAutomatica
    
    ''' <summary>
    ''' WebServiceBinding names the SOAP binding this proxy targets. DebuggerStepThrough makes the
    ''' debugger step over these members instead of into them, so breakpoints must be set explicitly
    ''' to stop inside them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsAtualizadorDadosUauLinkSoap", [Namespace]:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink")>  _
    Public Class wsAtualizadorDadosUauLink
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each completion delegate field like this one starts as Nothing. The first run of the
        ''' full async overload for its operation assigns the matching On...OperationCompleted
        ''' handler, and later calls reuse it. InvokeAsync posts the finished call to the delegate
        ''' on the synchronization context that was current when the call started, so the results of
        ''' different operations running at once on one instance reach their own events.
        ''' </summary>
        Private ConsultarAtualizacoesDadosUauIntervaloDatasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarAtualizacoesDadosUauIntervaloDatasBufferOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarAtualizacoesDadosUauIntervaloDatasDataSetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarAtualizacoesDadosUauOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerificaAtualizacoesDadosUauOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerificaAtualizacaoDeVersaoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReceberAtualizacoesDadosUauOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaLicencaEmUsoSuporteNetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AtualizarLogInconsistenciaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AtualizarLogInconsistenciaRetornandoEventosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecebeDadosEventosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarEventosPorEmpresaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AtualizarLogInconsistenciaBufferOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarAtualizacaoCriticaPorVersaoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestarConexaoWsTalledexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EmpresaCanceladaNoSuporteNetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaModuloEmpresaTodasDatasExpiracaoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscarMenusModuloEmpresaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscarMenusModuloOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AtualizarLogUsoUauTempOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AtualizarLogUsoUauTempBufferOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AtualizarLogSqlTempOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AtualizarLogSqlTempBufferOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarProgramasPorCodigoParaAtualizacaoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarFormulariosPorCodigoParaAtualizacaoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AtualizarLogUsoApiBufferOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AtualizarLogUsoApiBufferComRetornoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AtualizarListaLogUsoApiBufferComRetornoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscarEmailsBloqueadosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeletarEmailsBloqueadosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InserirNovidadeVersaoValtevoUsuarioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNovidadeVersaoValtevoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNovidadeVersaoValtevoPorTipoVersaoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarExtracaoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviarDadosSBEspecificoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarExtracaoDataLakeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviarDadosGCPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarIntegracaoBancoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarCallbackConsentimentoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ExcluirConsentimentoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMenuXTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ObterIDSeniorOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials are on because the constructor found a localhost
        ''' endpoint. The Url setter reads it to decide whether moving to a non-local address should
        ''' switch them off. Any assignment through the shadowed UseDefaultCredentials property sets
        ''' it to True, which fixes the caller's choice from then on.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Points the proxy at the configured endpoint and primes the credential flag. The order of
        ''' the steps matters: the address must be stored before the localhost test reads it, and
        ''' the flag must be written after the credentials are set.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter below. That setter only changes credentials
            ' when the previous base address was a localhost one with a port of 1024 or more and
            ' the flag is False, so here it normally just stores the configured address.
            Me.Url = Global.Talledex.UAU.Comp.My.MySettings.Default.UAU_Comp_SuporteNetSITE_AtuAutomatica_wsAtualizadorDadosUauLink
            ' A non-empty setting that is not an absolute URI makes the Uri constructor inside
            ' this check throw UriFormatException, so a malformed setting fails construction. For
            ' example, host localhost on port 8080 takes the first branch, while localhost on the
            ' default port 80 and any other host take the second.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowed property also sets the flag to True. That is why
                ' the next line has to run afterwards: it marks the choice as automatic and not
                ' the caller's.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Non-local endpoint: the credentials are treated as already decided, so later Url
                ' changes never touch them.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving away from a localhost endpoint can clear credentials
        ''' the constructor turned on implicitly. Shadowing only applies when the object is typed as
        ''' this class. Code that holds a SoapHttpClientProtocol reference reaches the base property
        ''' and bypasses this check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must pass: the current address is local, the credentials were
                ' enabled automatically, and the new address is not local. For example, moving
                ' from localhost port 5000 to a remote host clears them, but moving to localhost
                ' port 6000 keeps them. AndAlso stops at the first false test, so a malformed new
                ' value is only parsed, and can only throw, when the first two pass.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the explicit flag stays False. Going
                    ' through the shadow would record this automatic change as the caller's own
                    ' choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored after the credential check, because that check reads the old address from
                ' MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that any caller assignment, True or False, records the choice as explicit.
        ''' After that, the Url setter no longer overrides it.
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
        ''' Completed events such as this one are raised by the matching On...OperationCompleted
        ''' handler when an async call finishes. If nobody has subscribed, the outcome is dropped
        ''' without error. Subscribers should check Error and Cancelled on the args before using any
        ''' result.
        ''' </summary>
        Public Event ConsultarAtualizacoesDadosUauIntervaloDatasCompleted As ConsultarAtualizacoesDadosUauIntervaloDatasCompletedEventHandler
        
        Public Event ConsultarAtualizacoesDadosUauIntervaloDatasBufferCompleted As ConsultarAtualizacoesDadosUauIntervaloDatasBufferCompletedEventHandler
        
        Public Event ConsultarAtualizacoesDadosUauIntervaloDatasDataSetCompleted As ConsultarAtualizacoesDadosUauIntervaloDatasDataSetCompletedEventHandler
        
        Public Event ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferCompleted As ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferCompletedEventHandler
        
        Public Event ConsultarAtualizacoesDadosUauCompleted As ConsultarAtualizacoesDadosUauCompletedEventHandler
        
        Public Event VerificaAtualizacoesDadosUauCompleted As VerificaAtualizacoesDadosUauCompletedEventHandler
        
        Public Event VerificaAtualizacaoDeVersaoCompleted As VerificaAtualizacaoDeVersaoCompletedEventHandler
        
        Public Event ReceberAtualizacoesDadosUauCompleted As ReceberAtualizacoesDadosUauCompletedEventHandler
        
        Public Event ConsultaLicencaEmUsoSuporteNetCompleted As ConsultaLicencaEmUsoSuporteNetCompletedEventHandler
        
        Public Event AtualizarLogInconsistenciaCompleted As AtualizarLogInconsistenciaCompletedEventHandler
        
        Public Event AtualizarLogInconsistenciaRetornandoEventosCompleted As AtualizarLogInconsistenciaRetornandoEventosCompletedEventHandler
        
        ''' <summary>
        ''' This event carries plain AsyncCompletedEventArgs because its operation returns nothing,
        ''' so only Error, Cancelled and UserState reach the subscriber.
        ''' </summary>
        Public Event RecebeDadosEventosCompleted As RecebeDadosEventosCompletedEventHandler
        
        Public Event ConsultarEventosPorEmpresaCompleted As ConsultarEventosPorEmpresaCompletedEventHandler
        
        Public Event AtualizarLogInconsistenciaBufferCompleted As AtualizarLogInconsistenciaBufferCompletedEventHandler
        
        Public Event ConsultarAtualizacaoCriticaPorVersaoCompleted As ConsultarAtualizacaoCriticaPorVersaoCompletedEventHandler
        
        Public Event TestarConexaoWsTalledexCompleted As TestarConexaoWsTalledexCompletedEventHandler
        
        Public Event EmpresaCanceladaNoSuporteNetCompleted As EmpresaCanceladaNoSuporteNetCompletedEventHandler
        
        Public Event ConsultaModuloEmpresaTodasDatasExpiracaoCompleted As ConsultaModuloEmpresaTodasDatasExpiracaoCompletedEventHandler
        
        Public Event BuscarMenusModuloEmpresaCompleted As BuscarMenusModuloEmpresaCompletedEventHandler
        
        Public Event BuscarMenusModuloCompleted As BuscarMenusModuloCompletedEventHandler
        
        Public Event AtualizarLogUsoUauTempCompleted As AtualizarLogUsoUauTempCompletedEventHandler
        
        Public Event AtualizarLogUsoUauTempBufferCompleted As AtualizarLogUsoUauTempBufferCompletedEventHandler
        
        Public Event AtualizarLogSqlTempCompleted As AtualizarLogSqlTempCompletedEventHandler
        
        Public Event AtualizarLogSqlTempBufferCompleted As AtualizarLogSqlTempBufferCompletedEventHandler
        
        Public Event ConsultarProgramasPorCodigoParaAtualizacaoCompleted As ConsultarProgramasPorCodigoParaAtualizacaoCompletedEventHandler
        
        Public Event ConsultarFormulariosPorCodigoParaAtualizacaoCompleted As ConsultarFormulariosPorCodigoParaAtualizacaoCompletedEventHandler
        
        ''' <summary>
        ''' Like the event-receiving operation's event, this one also carries result-less
        ''' AsyncCompletedEventArgs, since the byte-upload operation it reports on is a Sub.
        ''' </summary>
        Public Event AtualizarLogUsoApiBufferCompleted As AtualizarLogUsoApiBufferCompletedEventHandler
        
        Public Event AtualizarLogUsoApiBufferComRetornoCompleted As AtualizarLogUsoApiBufferComRetornoCompletedEventHandler
        
        Public Event AtualizarListaLogUsoApiBufferComRetornoCompleted As AtualizarListaLogUsoApiBufferComRetornoCompletedEventHandler
        
        Public Event BuscarEmailsBloqueadosCompleted As BuscarEmailsBloqueadosCompletedEventHandler
        
        Public Event DeletarEmailsBloqueadosCompleted As DeletarEmailsBloqueadosCompletedEventHandler
        
        ''' <summary>
        ''' This event carries result-less args as well; the string-insert operation it reports on
        ''' returns no value.
        ''' </summary>
        Public Event InserirNovidadeVersaoValtevoUsuarioCompleted As InserirNovidadeVersaoValtevoUsuarioCompletedEventHandler
        
        Public Event ConsultarNovidadeVersaoValtevoCompleted As ConsultarNovidadeVersaoValtevoCompletedEventHandler
        
        Public Event ConsultarNovidadeVersaoValtevoPorTipoVersaoCompleted As ConsultarNovidadeVersaoValtevoPorTipoVersaoCompletedEventHandler
        
        Public Event ConsultarExtracaoCompleted As ConsultarExtracaoCompletedEventHandler
        
        Public Event EnviarDadosSBEspecificoCompleted As EnviarDadosSBEspecificoCompletedEventHandler
        
        Public Event ConsultarExtracaoDataLakeCompleted As ConsultarExtracaoDataLakeCompletedEventHandler
        
        Public Event EnviarDadosGCPCompleted As EnviarDadosGCPCompletedEventHandler
        
        Public Event ConsultarIntegracaoBancoCompleted As ConsultarIntegracaoBancoCompletedEventHandler
        
        Public Event ConsultarCallbackConsentimentoCompleted As ConsultarCallbackConsentimentoCompletedEventHandler
        
        Public Event ExcluirConsentimentoCompleted As ExcluirConsentimentoCompletedEventHandler
        
        Public Event GetMenuXTCompleted As GetMenuXTCompletedEventHandler
        
        Public Event ObterIDSeniorCompleted As ObterIDSeniorCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call. In the Wrapped parameter style, the six arguments travel as child
        ''' elements of a wrapper named after the operation, and each child is named after its
        ''' parameter, so renaming a parameter here changes what the server receives. Literal use
        ''' means plain schema XML with no SOAP encoding. A SOAP fault comes back as a
        ''' SoapException, and a transport failure as a WebException.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarAtualizacoesD"& _ 
            "adosUauIntervaloDatas", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarAtualizacoesDadosUauIntervaloDatas(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal DataVerificacaoFinal As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer) As String
            ' The string must equal this method's own name, because Invoke uses that name to find
            ' the method's SoapDocumentMethod metadata. The array order must match the parameter
            ' list, and the two Date values could be swapped silently since they share a type.
            ' Dates go out as xsd dateTime: with an offset for Local kind, with Z for Utc, and
            ' with no offset for Unspecified.
            Dim results() As Object = Me.Invoke("ConsultarAtualizacoesDadosUauIntervaloDatas", New Object() {strTabela, DataVerificacaoInicial, DataVerificacaoFinal, VersaoVerificacao, blnNovaVersao, intControle})
            ' Slot 0 holds the return value. A nil or absent response element arrives as Nothing,
            ' not as an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the completion event reports Nothing in its UserState.
        ''' </summary>
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasAsync(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal DataVerificacaoFinal As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer)
            Me.ConsultarAtualizacoesDadosUauIntervaloDatasAsync(strTabela, DataVerificacaoInicial, DataVerificacaoFinal, VersaoVerificacao, blnNovaVersao, intControle, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once; the String result arrives later through the Completed event. userState
        ''' is echoed back in the event args and is the key CancelAsync uses to target this call.
        ''' </summary>
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasAsync(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal DataVerificacaoFinal As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer, ByVal userState As Object)
            ' Creates the delegate on first use only; later calls share the same instance.
            If (Me.ConsultarAtualizacoesDadosUauIntervaloDatasOperationCompleted Is Nothing) Then
                Me.ConsultarAtualizacoesDadosUauIntervaloDatasOperationCompleted = AddressOf Me.OnConsultarAtualizacoesDadosUauIntervaloDatasOperationCompleted
            End If
            ' Uses the same argument order as the blocking version. InvokeAsync finds the blocking
            ' method's metadata through the name string, so both entry points must change
            ' together.
            Me.InvokeAsync("ConsultarAtualizacoesDadosUauIntervaloDatas", New Object() {strTabela, DataVerificacaoInicial, DataVerificacaoFinal, VersaoVerificacao, blnNovaVersao, intControle}, Me.ConsultarAtualizacoesDadosUauIntervaloDatasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs built by the base class. On success, its Results
        ''' array holds the decoded String in slot 0.
        ''' </summary>
        Private Sub OnConsultarAtualizacoesDadosUauIntervaloDatasOperationCompleted(ByVal arg As Object)
            ' The ...CompletedEvent field is the delegate list Visual Basic keeps behind the
            ' event. Testing it skips building args when nobody listens.
            If (Not (Me.ConsultarAtualizacoesDadosUauIntervaloDatasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the whole Results array, not slot 0, so the typed args class decides how
                ' the value is exposed.
                RaiseEvent ConsultarAtualizacoesDadosUauIntervaloDatasCompleted(Me, New ConsultarAtualizacoesDadosUauIntervaloDatasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same six inputs as the string version above, but the response element is
        ''' declared base64Binary. The server's payload is decoded from base64 text into a Byte
        ''' array instead of being returned as a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarAtualizacoesD"& _ 
            "adosUauIntervaloDatasBuffer", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarAtualizacoesDadosUauIntervaloDatasBuffer(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal DataVerificacaoFinal As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' The argument array is built exactly as in the string variant; only the operation
            ' name and the response shape differ.
            Dim results() As Object = Me.Invoke("ConsultarAtualizacoesDadosUauIntervaloDatasBuffer", New Object() {strTabela, DataVerificacaoInicial, DataVerificacaoFinal, VersaoVerificacao, blnNovaVersao, intControle})
            ' Slot 0 is a Byte array. A nil or absent element gives Nothing, so check for Nothing
            ' before reading Length.
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasBufferAsync(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal DataVerificacaoFinal As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer)
            Me.ConsultarAtualizacoesDadosUauIntervaloDatasBufferAsync(strTabela, DataVerificacaoInicial, DataVerificacaoFinal, VersaoVerificacao, blnNovaVersao, intControle, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the byte-array query. Its completion handler forwards the base64-decoded
        ''' array inside Results.
        ''' </summary>
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasBufferAsync(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal DataVerificacaoFinal As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer, ByVal userState As Object)
            If (Me.ConsultarAtualizacoesDadosUauIntervaloDatasBufferOperationCompleted Is Nothing) Then
                Me.ConsultarAtualizacoesDadosUauIntervaloDatasBufferOperationCompleted = AddressOf Me.OnConsultarAtualizacoesDadosUauIntervaloDatasBufferOperationCompleted
            End If
            Me.InvokeAsync("ConsultarAtualizacoesDadosUauIntervaloDatasBuffer", New Object() {strTabela, DataVerificacaoInicial, DataVerificacaoFinal, VersaoVerificacao, blnNovaVersao, intControle}, Me.ConsultarAtualizacoesDadosUauIntervaloDatasBufferOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Slot 0 of Results holds the decoded Byte array when Error is Nothing.
        ''' </summary>
        Private Sub OnConsultarAtualizacoesDadosUauIntervaloDatasBufferOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarAtualizacoesDadosUauIntervaloDatasBufferCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarAtualizacoesDadosUauIntervaloDatasBufferCompleted(Me, New ConsultarAtualizacoesDadosUauIntervaloDatasBufferCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a DataSet rebuilt by the XML serializer from the schema and rows the server
        ''' writes. These parameters are named opcaoAtualizacao, dataVerificacaoInicial,
        ''' EhNovaVersao and so on, unlike the strTabela-style names of the siblings above. Under
        ''' Wrapped style these names become the wire element names, so they must stay as the server
        ''' expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarAtualizacoesD"& _ 
            "adosUauIntervaloDatasDataSet", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarAtualizacoesDadosUauIntervaloDatasDataSet(ByVal opcaoAtualizacao As String, ByVal dataVerificacaoInicial As Date, ByVal dataVerificacaoFinal As Date, ByVal versaoVerificacao As String, ByVal EhNovaVersao As Boolean, ByVal controleAtualizacao As Integer) As System.Data.DataSet
            ' Six positional values, with the two dates again adjacent and the same type, so the
            ' order is the only thing keeping them apart.
            Dim results() As Object = Me.Invoke("ConsultarAtualizacoesDadosUauIntervaloDatasDataSet", New Object() {opcaoAtualizacao, dataVerificacaoInicial, dataVerificacaoFinal, versaoVerificacao, EhNovaVersao, controleAtualizacao})
            ' A response without a DataSet element gives Nothing, not an empty DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasDataSetAsync(ByVal opcaoAtualizacao As String, ByVal dataVerificacaoInicial As Date, ByVal dataVerificacaoFinal As Date, ByVal versaoVerificacao As String, ByVal EhNovaVersao As Boolean, ByVal controleAtualizacao As Integer)
            Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetAsync(opcaoAtualizacao, dataVerificacaoInicial, dataVerificacaoFinal, versaoVerificacao, EhNovaVersao, controleAtualizacao, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the DataSet query. The DataSet reaches subscribers through Results once
        ''' the post back to the starting context runs.
        ''' </summary>
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasDataSetAsync(ByVal opcaoAtualizacao As String, ByVal dataVerificacaoInicial As Date, ByVal dataVerificacaoFinal As Date, ByVal versaoVerificacao As String, ByVal EhNovaVersao As Boolean, ByVal controleAtualizacao As Integer, ByVal userState As Object)
            If (Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetOperationCompleted Is Nothing) Then
                Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetOperationCompleted = AddressOf Me.OnConsultarAtualizacoesDadosUauIntervaloDatasDataSetOperationCompleted
            End If
            Me.InvokeAsync("ConsultarAtualizacoesDadosUauIntervaloDatasDataSet", New Object() {opcaoAtualizacao, dataVerificacaoInicial, dataVerificacaoFinal, versaoVerificacao, EhNovaVersao, controleAtualizacao}, Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' On success, Results slot 0 carries the deserialized DataSet.
        ''' </summary>
        Private Sub OnConsultarAtualizacoesDadosUauIntervaloDatasDataSetOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarAtualizacoesDadosUauIntervaloDatasDataSetCompleted(Me, New ConsultarAtualizacoesDadosUauIntervaloDatasDataSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same inputs and element names as the DataSet variant, but declares a
        ''' base64Binary response, so the payload arrives as raw bytes that the caller must
        ''' interpret.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarAtualizacoesD"& _ 
            "adosUauIntervaloDatasDataSetBuffer", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBuffer(ByVal opcaoAtualizacao As String, ByVal dataVerificacaoInicial As Date, ByVal dataVerificacaoFinal As Date, ByVal versaoVerificacao As String, ByVal EhNovaVersao As Boolean, ByVal controleAtualizacao As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' The argument order and names mirror the DataSet variant; only the operation string
            ' and the result type change.
            Dim results() As Object = Me.Invoke("ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBuffer", New Object() {opcaoAtualizacao, dataVerificacaoInicial, dataVerificacaoFinal, versaoVerificacao, EhNovaVersao, controleAtualizacao})
            ' Slot 0 is the decoded Byte array, or Nothing when the element is nil or missing.
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferAsync(ByVal opcaoAtualizacao As String, ByVal dataVerificacaoInicial As Date, ByVal dataVerificacaoFinal As Date, ByVal versaoVerificacao As String, ByVal EhNovaVersao As Boolean, ByVal controleAtualizacao As Integer)
            Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferAsync(opcaoAtualizacao, dataVerificacaoInicial, dataVerificacaoFinal, versaoVerificacao, EhNovaVersao, controleAtualizacao, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the DataSet-bytes query. The delegate is wired lazily before the call is
        ''' queued.
        ''' </summary>
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferAsync(ByVal opcaoAtualizacao As String, ByVal dataVerificacaoInicial As Date, ByVal dataVerificacaoFinal As Date, ByVal versaoVerificacao As String, ByVal EhNovaVersao As Boolean, ByVal controleAtualizacao As Integer, ByVal userState As Object)
            If (Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferOperationCompleted Is Nothing) Then
                Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferOperationCompleted = AddressOf Me.OnConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferOperationCompleted
            End If
            Me.InvokeAsync("ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBuffer", New Object() {opcaoAtualizacao, dataVerificacaoInicial, dataVerificacaoFinal, versaoVerificacao, EhNovaVersao, controleAtualizacao}, Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the Byte array result by way of Results.
        ''' </summary>
        Private Sub OnConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferCompleted(Me, New ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five-argument variant with a single DataVerificacaoInicial date and no end date.
        ''' Otherwise it uses the same element names as the interval string query, and returns a
        ''' String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarAtualizacoesD"& _ 
            "adosUau", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarAtualizacoesDadosUau(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer) As String
            ' Five values; dropping the end date shifts VersaoVerificacao to index 2 compared with
            ' the interval variant.
            Dim results() As Object = Me.Invoke("ConsultarAtualizacoesDadosUau", New Object() {strTabela, DataVerificacaoInicial, VersaoVerificacao, blnNovaVersao, intControle})
            ' A nil response string becomes Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarAtualizacoesDadosUauAsync(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer)
            Me.ConsultarAtualizacoesDadosUauAsync(strTabela, DataVerificacaoInicial, VersaoVerificacao, blnNovaVersao, intControle, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the single-date query, using the same five-value array.
        ''' </summary>
        Public Overloads Sub ConsultarAtualizacoesDadosUauAsync(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer, ByVal userState As Object)
            If (Me.ConsultarAtualizacoesDadosUauOperationCompleted Is Nothing) Then
                Me.ConsultarAtualizacoesDadosUauOperationCompleted = AddressOf Me.OnConsultarAtualizacoesDadosUauOperationCompleted
            End If
            Me.InvokeAsync("ConsultarAtualizacoesDadosUau", New Object() {strTabela, DataVerificacaoInicial, VersaoVerificacao, blnNovaVersao, intControle}, Me.ConsultarAtualizacoesDadosUauOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The String result sits in Results slot 0.
        ''' </summary>
        Private Sub OnConsultarAtualizacoesDadosUauOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarAtualizacoesDadosUauCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarAtualizacoesDadosUauCompleted(Me, New ConsultarAtualizacoesDadosUauCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a Byte decoded from an xsd unsignedByte element, so the value range is 0 to 255.
        ''' A larger number in the response fails deserialization rather than wrapping.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/VerificaAtualizacoesDad"& _ 
            "osUau", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerificaAtualizacoesDadosUau(ByVal DataVerificacao As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer) As Byte
            ' Four values: DataVerificacao, VersaoVerificacao, blnNovaVersao and intControle, in
            ' that order.
            Dim results() As Object = Me.Invoke("VerificaAtualizacoesDadosUau", New Object() {DataVerificacao, VersaoVerificacao, blnNovaVersao, intControle})
            ' Unboxes slot 0 to Byte. CType of Nothing to Byte would give 0, which would look like
            ' a real result.
            Return CType(results(0),Byte)
        End Function
        
        Public Overloads Sub VerificaAtualizacoesDadosUauAsync(ByVal DataVerificacao As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer)
            Me.VerificaAtualizacoesDadosUauAsync(DataVerificacao, VersaoVerificacao, blnNovaVersao, intControle, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the Byte-returning check. Note that the Byte result is a value type inside
        ''' the args' Results array.
        ''' </summary>
        Public Overloads Sub VerificaAtualizacoesDadosUauAsync(ByVal DataVerificacao As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer, ByVal userState As Object)
            If (Me.VerificaAtualizacoesDadosUauOperationCompleted Is Nothing) Then
                Me.VerificaAtualizacoesDadosUauOperationCompleted = AddressOf Me.OnVerificaAtualizacoesDadosUauOperationCompleted
            End If
            Me.InvokeAsync("VerificaAtualizacoesDadosUau", New Object() {DataVerificacao, VersaoVerificacao, blnNovaVersao, intControle}, Me.VerificaAtualizacoesDadosUauOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Results slot 0 holds the boxed Byte.
        ''' </summary>
        Private Sub OnVerificaAtualizacoesDadosUauOperationCompleted(ByVal arg As Object)
            If (Not (Me.VerificaAtualizacoesDadosUauCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VerificaAtualizacoesDadosUauCompleted(Me, New VerificaAtualizacoesDadosUauCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends only intControle and returns a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/VerificaAtualizacaoDeVe"& _ 
            "rsao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerificaAtualizacaoDeVersao(ByVal intControle As Integer) As String
            ' Single-element argument array.
            Dim results() As Object = Me.Invoke("VerificaAtualizacaoDeVersao", New Object() {intControle})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub VerificaAtualizacaoDeVersaoAsync(ByVal intControle As Integer)
            Me.VerificaAtualizacaoDeVersaoAsync(intControle, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the intControle-only query.
        ''' </summary>
        Public Overloads Sub VerificaAtualizacaoDeVersaoAsync(ByVal intControle As Integer, ByVal userState As Object)
            If (Me.VerificaAtualizacaoDeVersaoOperationCompleted Is Nothing) Then
                Me.VerificaAtualizacaoDeVersaoOperationCompleted = AddressOf Me.OnVerificaAtualizacaoDeVersaoOperationCompleted
            End If
            Me.InvokeAsync("VerificaAtualizacaoDeVersao", New Object() {intControle}, Me.VerificaAtualizacaoDeVersaoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the String result through Results.
        ''' </summary>
        Private Sub OnVerificaAtualizacaoDeVersaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.VerificaAtualizacaoDeVersaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VerificaAtualizacaoDeVersaoCompleted(Me, New VerificaAtualizacaoDeVersaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends strAcao, intNumEmp, strScript and intControle, and returns a Boolean. A SOAP fault
        ''' throws instead of producing False, so False only ever comes from the server's own
        ''' answer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ReceberAtualizacoesDad"& _ 
            "osUau", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReceberAtualizacoesDadosUau(ByVal strAcao As String, ByVal intNumEmp As Integer, ByVal strScript As String, ByVal intControle As Integer) As Boolean
            ' Argument order must follow the declaration: two strings are separated by an Integer,
            ' and a mix-up between strAcao and strScript would not be caught by type checking.
            Dim results() As Object = Me.Invoke("ReceberAtualizacoesDadosUau", New Object() {strAcao, intNumEmp, strScript, intControle})
            ' CType of Nothing to Boolean yields False, so a missing element is indistinguishable
            ' from a real False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub ReceberAtualizacoesDadosUauAsync(ByVal strAcao As String, ByVal intNumEmp As Integer, ByVal strScript As String, ByVal intControle As Integer)
            Me.ReceberAtualizacoesDadosUauAsync(strAcao, intNumEmp, strScript, intControle, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the four-argument Boolean call.
        ''' </summary>
        Public Overloads Sub ReceberAtualizacoesDadosUauAsync(ByVal strAcao As String, ByVal intNumEmp As Integer, ByVal strScript As String, ByVal intControle As Integer, ByVal userState As Object)
            If (Me.ReceberAtualizacoesDadosUauOperationCompleted Is Nothing) Then
                Me.ReceberAtualizacoesDadosUauOperationCompleted = AddressOf Me.OnReceberAtualizacoesDadosUauOperationCompleted
            End If
            Me.InvokeAsync("ReceberAtualizacoesDadosUau", New Object() {strAcao, intNumEmp, strScript, intControle}, Me.ReceberAtualizacoesDadosUauOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Results slot 0 holds the boxed Boolean.
        ''' </summary>
        Private Sub OnReceberAtualizacoesDadosUauOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReceberAtualizacoesDadosUauCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReceberAtualizacoesDadosUauCompleted(Me, New ReceberAtualizacoesDadosUauCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends an Integer intNumEmp and a String strNumLicenca and returns a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultaLicencaEmUsoSup"& _ 
            "orteNet", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaLicencaEmUsoSuporteNet(ByVal intNumEmp As Integer, ByVal strNumLicenca As String) As String
            ' Two positional values, Integer then String.
            Dim results() As Object = Me.Invoke("ConsultaLicencaEmUsoSuporteNet", New Object() {intNumEmp, strNumLicenca})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultaLicencaEmUsoSuporteNetAsync(ByVal intNumEmp As Integer, ByVal strNumLicenca As String)
            Me.ConsultaLicencaEmUsoSuporteNetAsync(intNumEmp, strNumLicenca, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the two-argument String query.
        ''' </summary>
        Public Overloads Sub ConsultaLicencaEmUsoSuporteNetAsync(ByVal intNumEmp As Integer, ByVal strNumLicenca As String, ByVal userState As Object)
            If (Me.ConsultaLicencaEmUsoSuporteNetOperationCompleted Is Nothing) Then
                Me.ConsultaLicencaEmUsoSuporteNetOperationCompleted = AddressOf Me.OnConsultaLicencaEmUsoSuporteNetOperationCompleted
            End If
            Me.InvokeAsync("ConsultaLicencaEmUsoSuporteNet", New Object() {intNumEmp, strNumLicenca}, Me.ConsultaLicencaEmUsoSuporteNetOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the String reply through Results.
        ''' </summary>
        Private Sub OnConsultaLicencaEmUsoSuporteNetOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaLicencaEmUsoSuporteNetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaLicencaEmUsoSuporteNetCompleted(Me, New ConsultaLicencaEmUsoSuporteNetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the single strDados string and returns a Boolean reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogInconsisten"& _ 
            "cia", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogInconsistencia(ByVal strDados As String) As Boolean
            ' One-element array holding strDados.
            Dim results() As Object = Me.Invoke("AtualizarLogInconsistencia", New Object() {strDados})
            ' A missing element becomes False via CType, just like an explicit False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AtualizarLogInconsistenciaAsync(ByVal strDados As String)
            Me.AtualizarLogInconsistenciaAsync(strDados, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the strDados upload.
        ''' </summary>
        Public Overloads Sub AtualizarLogInconsistenciaAsync(ByVal strDados As String, ByVal userState As Object)
            If (Me.AtualizarLogInconsistenciaOperationCompleted Is Nothing) Then
                Me.AtualizarLogInconsistenciaOperationCompleted = AddressOf Me.OnAtualizarLogInconsistenciaOperationCompleted
            End If
            Me.InvokeAsync("AtualizarLogInconsistencia", New Object() {strDados}, Me.AtualizarLogInconsistenciaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The Boolean outcome is in Results slot 0.
        ''' </summary>
        Private Sub OnAtualizarLogInconsistenciaOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogInconsistenciaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogInconsistenciaCompleted(Me, New AtualizarLogInconsistenciaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends strDados with num_empresa and returns a String instead of the Boolean of the
        ''' one-argument variant above.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogInconsisten"& _ 
            "ciaRetornandoEventos", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogInconsistenciaRetornandoEventos(ByVal strDados As String, ByVal num_empresa As Integer) As String
            ' strDados first, then num_empresa, matching the element order the server reads.
            Dim results() As Object = Me.Invoke("AtualizarLogInconsistenciaRetornandoEventos", New Object() {strDados, num_empresa})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub AtualizarLogInconsistenciaRetornandoEventosAsync(ByVal strDados As String, ByVal num_empresa As Integer)
            Me.AtualizarLogInconsistenciaRetornandoEventosAsync(strDados, num_empresa, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the two-argument variant that returns a String.
        ''' </summary>
        Public Overloads Sub AtualizarLogInconsistenciaRetornandoEventosAsync(ByVal strDados As String, ByVal num_empresa As Integer, ByVal userState As Object)
            If (Me.AtualizarLogInconsistenciaRetornandoEventosOperationCompleted Is Nothing) Then
                Me.AtualizarLogInconsistenciaRetornandoEventosOperationCompleted = AddressOf Me.OnAtualizarLogInconsistenciaRetornandoEventosOperationCompleted
            End If
            Me.InvokeAsync("AtualizarLogInconsistenciaRetornandoEventos", New Object() {strDados, num_empresa}, Me.AtualizarLogInconsistenciaRetornandoEventosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the String reply.
        ''' </summary>
        Private Sub OnAtualizarLogInconsistenciaRetornandoEventosOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogInconsistenciaRetornandoEventosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogInconsistenciaRetornandoEventosCompleted(Me, New AtualizarLogInconsistenciaRetornandoEventosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Sub: the operation has no return value, but the call still blocks until the HTTP
        ''' response arrives, and faults still throw. The four arguments are codigo_eventoPayload,
        ''' codigo_evento, num_empresa and resJson.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/RecebeDadosEventos", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RecebeDadosEventos(ByVal codigo_eventoPayload As Integer, ByVal codigo_evento As Integer, ByVal num_empresa As Integer, ByVal resJson As String)
            ' The returned array is discarded because there is nothing to read from it.
            Me.Invoke("RecebeDadosEventos", New Object() {codigo_eventoPayload, codigo_evento, num_empresa, resJson})
        End Sub
        
        Public Overloads Sub RecebeDadosEventosAsync(ByVal codigo_eventoPayload As Integer, ByVal codigo_evento As Integer, ByVal num_empresa As Integer, ByVal resJson As String)
            Me.RecebeDadosEventosAsync(codigo_eventoPayload, codigo_evento, num_empresa, resJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the result-less call. Completion only reports success, failure or
        ''' cancellation.
        ''' </summary>
        Public Overloads Sub RecebeDadosEventosAsync(ByVal codigo_eventoPayload As Integer, ByVal codigo_evento As Integer, ByVal num_empresa As Integer, ByVal resJson As String, ByVal userState As Object)
            If (Me.RecebeDadosEventosOperationCompleted Is Nothing) Then
                Me.RecebeDadosEventosOperationCompleted = AddressOf Me.OnRecebeDadosEventosOperationCompleted
            End If
            Me.InvokeAsync("RecebeDadosEventos", New Object() {codigo_eventoPayload, codigo_evento, num_empresa, resJson}, Me.RecebeDadosEventosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds plain AsyncCompletedEventArgs from Error, Cancelled and UserState, so the Results
        ''' array is dropped.
        ''' </summary>
        Private Sub OnRecebeDadosEventosOperationCompleted(ByVal arg As Object)
            If (Not (Me.RecebeDadosEventosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecebeDadosEventosCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends num_empresa and returns a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarEventosPorEmpre"& _ 
            "sa", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarEventosPorEmpresa(ByVal num_empresa As Integer) As String
            ' One Integer argument.
            Dim results() As Object = Me.Invoke("ConsultarEventosPorEmpresa", New Object() {num_empresa})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarEventosPorEmpresaAsync(ByVal num_empresa As Integer)
            Me.ConsultarEventosPorEmpresaAsync(num_empresa, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the num_empresa query.
        ''' </summary>
        Public Overloads Sub ConsultarEventosPorEmpresaAsync(ByVal num_empresa As Integer, ByVal userState As Object)
            If (Me.ConsultarEventosPorEmpresaOperationCompleted Is Nothing) Then
                Me.ConsultarEventosPorEmpresaOperationCompleted = AddressOf Me.OnConsultarEventosPorEmpresaOperationCompleted
            End If
            Me.InvokeAsync("ConsultarEventosPorEmpresa", New Object() {num_empresa}, Me.ConsultarEventosPorEmpresaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Results slot 0 carries the String.
        ''' </summary>
        Private Sub OnConsultarEventosPorEmpresaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarEventosPorEmpresaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarEventosPorEmpresaCompleted(Me, New ConsultarEventosPorEmpresaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The XmlElement attribute on the parameter sends the bytes as base64 text, about four
        ''' characters for every three bytes. For example, 300 bytes become 400 characters on the
        ''' wire. Returns a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogInconsisten"& _ 
            "ciaBuffer", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogInconsistenciaBuffer(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal buffer() As Byte) As Boolean
            ' The byte array is placed as the single argument, and the serializer encodes it.
            Dim results() As Object = Me.Invoke("AtualizarLogInconsistenciaBuffer", New Object() {buffer})
            ' Nothing in slot 0 turns into False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AtualizarLogInconsistenciaBufferAsync(ByVal buffer() As Byte)
            Me.AtualizarLogInconsistenciaBufferAsync(buffer, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the byte upload. The array is only read when the request is serialized, so
        ''' changing its contents before then changes what is sent.
        ''' </summary>
        Public Overloads Sub AtualizarLogInconsistenciaBufferAsync(ByVal buffer() As Byte, ByVal userState As Object)
            If (Me.AtualizarLogInconsistenciaBufferOperationCompleted Is Nothing) Then
                Me.AtualizarLogInconsistenciaBufferOperationCompleted = AddressOf Me.OnAtualizarLogInconsistenciaBufferOperationCompleted
            End If
            Me.InvokeAsync("AtualizarLogInconsistenciaBuffer", New Object() {buffer}, Me.AtualizarLogInconsistenciaBufferOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The Boolean result travels in Results.
        ''' </summary>
        Private Sub OnAtualizarLogInconsistenciaBufferOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogInconsistenciaBufferCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogInconsistenciaBufferCompleted(Me, New AtualizarLogInconsistenciaBufferCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends strNumVer and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarAtualizacaoCri"& _ 
            "ticaPorVersao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarAtualizacaoCriticaPorVersao(ByVal strNumVer As String) As System.Data.DataSet
            ' One String argument.
            Dim results() As Object = Me.Invoke("ConsultarAtualizacaoCriticaPorVersao", New Object() {strNumVer})
            ' A missing DataSet element yields Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultarAtualizacaoCriticaPorVersaoAsync(ByVal strNumVer As String)
            Me.ConsultarAtualizacaoCriticaPorVersaoAsync(strNumVer, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the strNumVer query.
        ''' </summary>
        Public Overloads Sub ConsultarAtualizacaoCriticaPorVersaoAsync(ByVal strNumVer As String, ByVal userState As Object)
            If (Me.ConsultarAtualizacaoCriticaPorVersaoOperationCompleted Is Nothing) Then
                Me.ConsultarAtualizacaoCriticaPorVersaoOperationCompleted = AddressOf Me.OnConsultarAtualizacaoCriticaPorVersaoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarAtualizacaoCriticaPorVersao", New Object() {strNumVer}, Me.ConsultarAtualizacaoCriticaPorVersaoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The DataSet is in Results slot 0.
        ''' </summary>
        Private Sub OnConsultarAtualizacaoCriticaPorVersaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarAtualizacaoCriticaPorVersaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarAtualizacaoCriticaPorVersaoCompleted(Me, New ConsultarAtualizacaoCriticaPorVersaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and returns a Boolean. An unreachable endpoint throws a WebException
        ''' instead of returning False, so callers using this as a probe should catch that
        ''' exception.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/TestarConexaoWsTalledex"& _ 
            "", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestarConexaoWsTalledex() As Boolean
            ' New Object(-1) {} is a zero-length array, the form Invoke expects when there are no
            ' parameters.
            Dim results() As Object = Me.Invoke("TestarConexaoWsTalledex", New Object(-1) {})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub TestarConexaoWsTalledexAsync()
            Me.TestarConexaoWsTalledexAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the parameterless Boolean probe. Failures surface through Error in the
        ''' event args.
        ''' </summary>
        Public Overloads Sub TestarConexaoWsTalledexAsync(ByVal userState As Object)
            If (Me.TestarConexaoWsTalledexOperationCompleted Is Nothing) Then
                Me.TestarConexaoWsTalledexOperationCompleted = AddressOf Me.OnTestarConexaoWsTalledexOperationCompleted
            End If
            Me.InvokeAsync("TestarConexaoWsTalledex", New Object(-1) {}, Me.TestarConexaoWsTalledexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The Boolean is in Results slot 0 when the call succeeds.
        ''' </summary>
        Private Sub OnTestarConexaoWsTalledexOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestarConexaoWsTalledexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestarConexaoWsTalledexCompleted(Me, New TestarConexaoWsTalledexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends numeroEmpresa and returns a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/EmpresaCanceladaNoSupor"& _ 
            "teNet", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmpresaCanceladaNoSuporteNet(ByVal numeroEmpresa As Integer) As Boolean
            ' One Integer argument, named numeroEmpresa on the wire.
            Dim results() As Object = Me.Invoke("EmpresaCanceladaNoSuporteNet", New Object() {numeroEmpresa})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub EmpresaCanceladaNoSuporteNetAsync(ByVal numeroEmpresa As Integer)
            Me.EmpresaCanceladaNoSuporteNetAsync(numeroEmpresa, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the numeroEmpresa Boolean query.
        ''' </summary>
        Public Overloads Sub EmpresaCanceladaNoSuporteNetAsync(ByVal numeroEmpresa As Integer, ByVal userState As Object)
            If (Me.EmpresaCanceladaNoSuporteNetOperationCompleted Is Nothing) Then
                Me.EmpresaCanceladaNoSuporteNetOperationCompleted = AddressOf Me.OnEmpresaCanceladaNoSuporteNetOperationCompleted
            End If
            Me.InvokeAsync("EmpresaCanceladaNoSuporteNet", New Object() {numeroEmpresa}, Me.EmpresaCanceladaNoSuporteNetOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the boxed Boolean.
        ''' </summary>
        Private Sub OnEmpresaCanceladaNoSuporteNetOperationCompleted(ByVal arg As Object)
            If (Not (Me.EmpresaCanceladaNoSuporteNetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmpresaCanceladaNoSuporteNetCompleted(Me, New EmpresaCanceladaNoSuporteNetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends numeroEmpresa and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultaModuloEmpresaTo"& _ 
            "dasDatasExpiracao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaModuloEmpresaTodasDatasExpiracao(ByVal numeroEmpresa As Integer) As System.Data.DataSet
            ' One Integer argument.
            Dim results() As Object = Me.Invoke("ConsultaModuloEmpresaTodasDatasExpiracao", New Object() {numeroEmpresa})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultaModuloEmpresaTodasDatasExpiracaoAsync(ByVal numeroEmpresa As Integer)
            Me.ConsultaModuloEmpresaTodasDatasExpiracaoAsync(numeroEmpresa, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the numeroEmpresa DataSet query.
        ''' </summary>
        Public Overloads Sub ConsultaModuloEmpresaTodasDatasExpiracaoAsync(ByVal numeroEmpresa As Integer, ByVal userState As Object)
            If (Me.ConsultaModuloEmpresaTodasDatasExpiracaoOperationCompleted Is Nothing) Then
                Me.ConsultaModuloEmpresaTodasDatasExpiracaoOperationCompleted = AddressOf Me.OnConsultaModuloEmpresaTodasDatasExpiracaoOperationCompleted
            End If
            Me.InvokeAsync("ConsultaModuloEmpresaTodasDatasExpiracao", New Object() {numeroEmpresa}, Me.ConsultaModuloEmpresaTodasDatasExpiracaoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The DataSet is in Results slot 0.
        ''' </summary>
        Private Sub OnConsultaModuloEmpresaTodasDatasExpiracaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaModuloEmpresaTodasDatasExpiracaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaModuloEmpresaTodasDatasExpiracaoCompleted(Me, New ConsultaModuloEmpresaTodasDatasExpiracaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends Num_Emp and returns a DataSet. The underscore and casing of the parameter name are
        ''' part of the wire element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/BuscarMenusModuloEmpres"& _ 
            "a", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarMenusModuloEmpresa(ByVal Num_Emp As Integer) As System.Data.DataSet
            ' One Integer argument.
            Dim results() As Object = Me.Invoke("BuscarMenusModuloEmpresa", New Object() {Num_Emp})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub BuscarMenusModuloEmpresaAsync(ByVal Num_Emp As Integer)
            Me.BuscarMenusModuloEmpresaAsync(Num_Emp, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the Num_Emp query.
        ''' </summary>
        Public Overloads Sub BuscarMenusModuloEmpresaAsync(ByVal Num_Emp As Integer, ByVal userState As Object)
            If (Me.BuscarMenusModuloEmpresaOperationCompleted Is Nothing) Then
                Me.BuscarMenusModuloEmpresaOperationCompleted = AddressOf Me.OnBuscarMenusModuloEmpresaOperationCompleted
            End If
            Me.InvokeAsync("BuscarMenusModuloEmpresa", New Object() {Num_Emp}, Me.BuscarMenusModuloEmpresaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the DataSet result.
        ''' </summary>
        Private Sub OnBuscarMenusModuloEmpresaOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscarMenusModuloEmpresaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BuscarMenusModuloEmpresaCompleted(Me, New BuscarMenusModuloEmpresaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/BuscarMenusModulo", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarMenusModulo() As System.Data.DataSet
            ' An empty argument array for a parameterless call.
            Dim results() As Object = Me.Invoke("BuscarMenusModulo", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub BuscarMenusModuloAsync()
            Me.BuscarMenusModuloAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the parameterless DataSet query.
        ''' </summary>
        Public Overloads Sub BuscarMenusModuloAsync(ByVal userState As Object)
            If (Me.BuscarMenusModuloOperationCompleted Is Nothing) Then
                Me.BuscarMenusModuloOperationCompleted = AddressOf Me.OnBuscarMenusModuloOperationCompleted
            End If
            Me.InvokeAsync("BuscarMenusModulo", New Object(-1) {}, Me.BuscarMenusModuloOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The DataSet is in Results slot 0.
        ''' </summary>
        Private Sub OnBuscarMenusModuloOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscarMenusModuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BuscarMenusModuloCompleted(Me, New BuscarMenusModuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one string and returns a Boolean. It is the text counterpart of the byte-based
        ''' upload that follows.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogUsoUauTemp", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogUsoUauTemp(ByVal logUsoUau As String) As Boolean
            ' One String argument.
            Dim results() As Object = Me.Invoke("AtualizarLogUsoUauTemp", New Object() {logUsoUau})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AtualizarLogUsoUauTempAsync(ByVal logUsoUau As String)
            Me.AtualizarLogUsoUauTempAsync(logUsoUau, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the string upload.
        ''' </summary>
        Public Overloads Sub AtualizarLogUsoUauTempAsync(ByVal logUsoUau As String, ByVal userState As Object)
            If (Me.AtualizarLogUsoUauTempOperationCompleted Is Nothing) Then
                Me.AtualizarLogUsoUauTempOperationCompleted = AddressOf Me.OnAtualizarLogUsoUauTempOperationCompleted
            End If
            Me.InvokeAsync("AtualizarLogUsoUauTemp", New Object() {logUsoUau}, Me.AtualizarLogUsoUauTempOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the Boolean reply.
        ''' </summary>
        Private Sub OnAtualizarLogUsoUauTempOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogUsoUauTempCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogUsoUauTempCompleted(Me, New AtualizarLogUsoUauTempCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same kind of upload as the string version above, but the argument is declared
        ''' base64Binary, so raw bytes are sent as base64 text. Returns a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogUsoUauTempB"& _ 
            "uffer", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogUsoUauTempBuffer(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal zipUsoUAU() As Byte) As Boolean
            ' The byte array is the only argument.
            Dim results() As Object = Me.Invoke("AtualizarLogUsoUauTempBuffer", New Object() {zipUsoUAU})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AtualizarLogUsoUauTempBufferAsync(ByVal zipUsoUAU() As Byte)
            Me.AtualizarLogUsoUauTempBufferAsync(zipUsoUAU, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the byte upload.
        ''' </summary>
        Public Overloads Sub AtualizarLogUsoUauTempBufferAsync(ByVal zipUsoUAU() As Byte, ByVal userState As Object)
            If (Me.AtualizarLogUsoUauTempBufferOperationCompleted Is Nothing) Then
                Me.AtualizarLogUsoUauTempBufferOperationCompleted = AddressOf Me.OnAtualizarLogUsoUauTempBufferOperationCompleted
            End If
            Me.InvokeAsync("AtualizarLogUsoUauTempBuffer", New Object() {zipUsoUAU}, Me.AtualizarLogUsoUauTempBufferOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The Boolean result is in Results slot 0.
        ''' </summary>
        Private Sub OnAtualizarLogUsoUauTempBufferOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogUsoUauTempBufferCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogUsoUauTempBufferCompleted(Me, New AtualizarLogUsoUauTempBufferCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the log string and returns a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogSqlTemp", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogSqlTemp(ByVal log As String) As Boolean
            ' One String argument, named log on the wire.
            Dim results() As Object = Me.Invoke("AtualizarLogSqlTemp", New Object() {log})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AtualizarLogSqlTempAsync(ByVal log As String)
            Me.AtualizarLogSqlTempAsync(log, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the log string upload.
        ''' </summary>
        Public Overloads Sub AtualizarLogSqlTempAsync(ByVal log As String, ByVal userState As Object)
            If (Me.AtualizarLogSqlTempOperationCompleted Is Nothing) Then
                Me.AtualizarLogSqlTempOperationCompleted = AddressOf Me.OnAtualizarLogSqlTempOperationCompleted
            End If
            Me.InvokeAsync("AtualizarLogSqlTemp", New Object() {log}, Me.AtualizarLogSqlTempOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the Boolean reply.
        ''' </summary>
        Private Sub OnAtualizarLogSqlTempOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogSqlTempCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogSqlTempCompleted(Me, New AtualizarLogSqlTempCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Byte-array counterpart of the log string upload. The zip argument is sent as base64
        ''' text, and a Boolean is returned.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogSqlTempBuf"& _ 
            "fer", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogSqlTempBuffer(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal zip() As Byte) As Boolean
            ' One byte-array argument.
            Dim results() As Object = Me.Invoke("AtualizarLogSqlTempBuffer", New Object() {zip})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AtualizarLogSqlTempBufferAsync(ByVal zip() As Byte)
            Me.AtualizarLogSqlTempBufferAsync(zip, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the zip upload.
        ''' </summary>
        Public Overloads Sub AtualizarLogSqlTempBufferAsync(ByVal zip() As Byte, ByVal userState As Object)
            If (Me.AtualizarLogSqlTempBufferOperationCompleted Is Nothing) Then
                Me.AtualizarLogSqlTempBufferOperationCompleted = AddressOf Me.OnAtualizarLogSqlTempBufferOperationCompleted
            End If
            Me.InvokeAsync("AtualizarLogSqlTempBuffer", New Object() {zip}, Me.AtualizarLogSqlTempBufferOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The Boolean is in Results slot 0.
        ''' </summary>
        Private Sub OnAtualizarLogSqlTempBufferOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogSqlTempBufferCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogSqlTempBufferCompleted(Me, New AtualizarLogSqlTempBufferCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a String array and returns a DataSet. Under Wrapped literal style, the array
        ''' becomes one element whose children are the individual strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarProgramasPorCo"& _ 
            "digoParaAtualizacao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarProgramasPorCodigoParaAtualizacao(ByVal listaProgramas() As String) As System.Data.DataSet
            ' The array itself is the single argument; it is not spread into several arguments.
            Dim results() As Object = Me.Invoke("ConsultarProgramasPorCodigoParaAtualizacao", New Object() {listaProgramas})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultarProgramasPorCodigoParaAtualizacaoAsync(ByVal listaProgramas() As String)
            Me.ConsultarProgramasPorCodigoParaAtualizacaoAsync(listaProgramas, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the listaProgramas query.
        ''' </summary>
        Public Overloads Sub ConsultarProgramasPorCodigoParaAtualizacaoAsync(ByVal listaProgramas() As String, ByVal userState As Object)
            If (Me.ConsultarProgramasPorCodigoParaAtualizacaoOperationCompleted Is Nothing) Then
                Me.ConsultarProgramasPorCodigoParaAtualizacaoOperationCompleted = AddressOf Me.OnConsultarProgramasPorCodigoParaAtualizacaoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarProgramasPorCodigoParaAtualizacao", New Object() {listaProgramas}, Me.ConsultarProgramasPorCodigoParaAtualizacaoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the DataSet result.
        ''' </summary>
        Private Sub OnConsultarProgramasPorCodigoParaAtualizacaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarProgramasPorCodigoParaAtualizacaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarProgramasPorCodigoParaAtualizacaoCompleted(Me, New ConsultarProgramasPorCodigoParaAtualizacaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has the same shape as the listaProgramas query: a String array in and a DataSet out,
        ''' this time under the element name listaFormularios.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarFormularios"& _ 
            "PorCodigoParaAtualizacao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarFormulariosPorCodigoParaAtualizacao(ByVal listaFormularios() As String) As System.Data.DataSet
            ' The whole array is placed in slot 0 of the argument array.
            Dim results() As Object = Me.Invoke("ConsultarFormulariosPorCodigoParaAtualizacao", New Object() {listaFormularios})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultarFormulariosPorCodigoParaAtualizacaoAsync(ByVal listaFormularios() As String)
            Me.ConsultarFormulariosPorCodigoParaAtualizacaoAsync(listaFormularios, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the listaFormularios query.
        ''' </summary>
        Public Overloads Sub ConsultarFormulariosPorCodigoParaAtualizacaoAsync(ByVal listaFormularios() As String, ByVal userState As Object)
            If (Me.ConsultarFormulariosPorCodigoParaAtualizacaoOperationCompleted Is Nothing) Then
                Me.ConsultarFormulariosPorCodigoParaAtualizacaoOperationCompleted = AddressOf Me.OnConsultarFormulariosPorCodigoParaAtualizacaoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarFormulariosPorCodigoParaAtualizacao", New Object() {listaFormularios}, Me.ConsultarFormulariosPorCodigoParaAtualizacaoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The DataSet is in Results slot 0.
        ''' </summary>
        Private Sub OnConsultarFormulariosPorCodigoParaAtualizacaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarFormulariosPorCodigoParaAtualizacaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarFormulariosPorCodigoParaAtualizacaoCompleted(Me, New ConsultarFormulariosPorCodigoParaAtualizacaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Sub that sends a base64-encoded byte array and reads no return value. It still waits
        ''' for the response and raises faults.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogUsoApiBuffe"& _ 
            "r", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AtualizarLogUsoApiBuffer(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal value() As Byte)
            ' The result array is ignored.
            Me.Invoke("AtualizarLogUsoApiBuffer", New Object() {value})
        End Sub
        
        Public Overloads Sub AtualizarLogUsoApiBufferAsync(ByVal value() As Byte)
            Me.AtualizarLogUsoApiBufferAsync(value, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the result-less byte upload.
        ''' </summary>
        Public Overloads Sub AtualizarLogUsoApiBufferAsync(ByVal value() As Byte, ByVal userState As Object)
            If (Me.AtualizarLogUsoApiBufferOperationCompleted Is Nothing) Then
                Me.AtualizarLogUsoApiBufferOperationCompleted = AddressOf Me.OnAtualizarLogUsoApiBufferOperationCompleted
            End If
            Me.InvokeAsync("AtualizarLogUsoApiBuffer", New Object() {value}, Me.AtualizarLogUsoApiBufferOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Uses result-less AsyncCompletedEventArgs, so subscribers only learn whether the upload
        ''' succeeded.
        ''' </summary>
        Private Sub OnAtualizarLogUsoApiBufferOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogUsoApiBufferCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogUsoApiBufferCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the same single base64 byte argument as the Sub above, but expects a String reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogUsoApiBuffe"& _ 
            "rComRetorno", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogUsoApiBufferComRetorno(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal value() As Byte) As String
            ' One byte-array argument named value.
            Dim results() As Object = Me.Invoke("AtualizarLogUsoApiBufferComRetorno", New Object() {value})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub AtualizarLogUsoApiBufferComRetornoAsync(ByVal value() As Byte)
            Me.AtualizarLogUsoApiBufferComRetornoAsync(value, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the byte upload that returns a String.
        ''' </summary>
        Public Overloads Sub AtualizarLogUsoApiBufferComRetornoAsync(ByVal value() As Byte, ByVal userState As Object)
            If (Me.AtualizarLogUsoApiBufferComRetornoOperationCompleted Is Nothing) Then
                Me.AtualizarLogUsoApiBufferComRetornoOperationCompleted = AddressOf Me.OnAtualizarLogUsoApiBufferComRetornoOperationCompleted
            End If
            Me.InvokeAsync("AtualizarLogUsoApiBufferComRetorno", New Object() {value}, Me.AtualizarLogUsoApiBufferComRetornoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the String reply.
        ''' </summary>
        Private Sub OnAtualizarLogUsoApiBufferComRetornoOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogUsoApiBufferComRetornoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogUsoApiBufferComRetornoCompleted(Me, New AtualizarLogUsoApiBufferComRetornoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a jagged array, so each inner Byte array is serialized as its own base64 element
        ''' inside the value wrapper. The return type is Object because the response element has no
        ''' fixed schema type, so callers must check the runtime type of what comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarListaLogUsoApiB"& _ 
            "ufferComRetorno", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarListaLogUsoApiBufferComRetorno(ByVal value()() As Byte) As Object
            ' The jagged array goes in as one argument.
            Dim results() As Object = Me.Invoke("AtualizarListaLogUsoApiBufferComRetorno", New Object() {value})
            ' Casting to Object changes nothing; the deserialized value is returned as-is.
            Return CType(results(0),Object)
        End Function
        
        Public Overloads Sub AtualizarListaLogUsoApiBufferComRetornoAsync(ByVal value()() As Byte)
            Me.AtualizarListaLogUsoApiBufferComRetornoAsync(value, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the multi-buffer upload.
        ''' </summary>
        Public Overloads Sub AtualizarListaLogUsoApiBufferComRetornoAsync(ByVal value()() As Byte, ByVal userState As Object)
            If (Me.AtualizarListaLogUsoApiBufferComRetornoOperationCompleted Is Nothing) Then
                Me.AtualizarListaLogUsoApiBufferComRetornoOperationCompleted = AddressOf Me.OnAtualizarListaLogUsoApiBufferComRetornoOperationCompleted
            End If
            Me.InvokeAsync("AtualizarListaLogUsoApiBufferComRetorno", New Object() {value}, Me.AtualizarListaLogUsoApiBufferComRetornoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Results slot 0 holds whatever object the serializer produced.
        ''' </summary>
        Private Sub OnAtualizarListaLogUsoApiBufferComRetornoOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarListaLogUsoApiBufferComRetornoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarListaLogUsoApiBufferComRetornoCompleted(Me, New AtualizarListaLogUsoApiBufferComRetornoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends numeroEmpresa and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/BuscarEmailsBloqueados", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarEmailsBloqueados(ByVal numeroEmpresa As Integer) As System.Data.DataSet
            ' One Integer argument.
            Dim results() As Object = Me.Invoke("BuscarEmailsBloqueados", New Object() {numeroEmpresa})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub BuscarEmailsBloqueadosAsync(ByVal numeroEmpresa As Integer)
            Me.BuscarEmailsBloqueadosAsync(numeroEmpresa, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the numeroEmpresa DataSet query.
        ''' </summary>
        Public Overloads Sub BuscarEmailsBloqueadosAsync(ByVal numeroEmpresa As Integer, ByVal userState As Object)
            If (Me.BuscarEmailsBloqueadosOperationCompleted Is Nothing) Then
                Me.BuscarEmailsBloqueadosOperationCompleted = AddressOf Me.OnBuscarEmailsBloqueadosOperationCompleted
            End If
            Me.InvokeAsync("BuscarEmailsBloqueados", New Object() {numeroEmpresa}, Me.BuscarEmailsBloqueadosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the DataSet.
        ''' </summary>
        Private Sub OnBuscarEmailsBloqueadosOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscarEmailsBloqueadosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BuscarEmailsBloqueadosCompleted(Me, New BuscarEmailsBloqueadosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends an Integer array, listaNumeroID, and returns a DataSet. The whole list goes in one
        ''' request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/DeletarEmailsBloqueado"& _ 
            "s", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeletarEmailsBloqueados(ByVal listaNumeroID() As Integer) As System.Data.DataSet
            ' The Integer array is the single argument.
            Dim results() As Object = Me.Invoke("DeletarEmailsBloqueados", New Object() {listaNumeroID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub DeletarEmailsBloqueadosAsync(ByVal listaNumeroID() As Integer)
            Me.DeletarEmailsBloqueadosAsync(listaNumeroID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the Integer-list call.
        ''' </summary>
        Public Overloads Sub DeletarEmailsBloqueadosAsync(ByVal listaNumeroID() As Integer, ByVal userState As Object)
            If (Me.DeletarEmailsBloqueadosOperationCompleted Is Nothing) Then
                Me.DeletarEmailsBloqueadosOperationCompleted = AddressOf Me.OnDeletarEmailsBloqueadosOperationCompleted
            End If
            Me.InvokeAsync("DeletarEmailsBloqueados", New Object() {listaNumeroID}, Me.DeletarEmailsBloqueadosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The DataSet is in Results slot 0.
        ''' </summary>
        Private Sub OnDeletarEmailsBloqueadosOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeletarEmailsBloqueadosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeletarEmailsBloqueadosCompleted(Me, New DeletarEmailsBloqueadosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Sub that sends one strDados string and has no return value. The action string in the
        ''' attribute is what the HTTP SOAPAction header carries, while the Invoke string must match
        ''' this method's name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/InserirNovidadeVersaoAn"& _ 
            "coraUsuario", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub InserirNovidadeVersaoValtevoUsuario(ByVal strDados As String)
            ' The response is read but not used.
            Me.Invoke("InserirNovidadeVersaoValtevoUsuario", New Object() {strDados})
        End Sub
        
        Public Overloads Sub InserirNovidadeVersaoValtevoUsuarioAsync(ByVal strDados As String)
            Me.InserirNovidadeVersaoValtevoUsuarioAsync(strDados, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the strDados Sub.
        ''' </summary>
        Public Overloads Sub InserirNovidadeVersaoValtevoUsuarioAsync(ByVal strDados As String, ByVal userState As Object)
            If (Me.InserirNovidadeVersaoValtevoUsuarioOperationCompleted Is Nothing) Then
                Me.InserirNovidadeVersaoValtevoUsuarioOperationCompleted = AddressOf Me.OnInserirNovidadeVersaoValtevoUsuarioOperationCompleted
            End If
            Me.InvokeAsync("InserirNovidadeVersaoValtevoUsuario", New Object() {strDados}, Me.InserirNovidadeVersaoValtevoUsuarioOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion carries no result, only Error, Cancelled and UserState.
        ''' </summary>
        Private Sub OnInserirNovidadeVersaoValtevoUsuarioOperationCompleted(ByVal arg As Object)
            If (Not (Me.InserirNovidadeVersaoValtevoUsuarioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InserirNovidadeVersaoValtevoUsuarioCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and returns a DataTable rather than a DataSet, so the response must
        ''' describe a single table.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarNovidadeVersa"& _ 
            "oValtevo", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNovidadeVersaoValtevo() As System.Data.DataTable
            ' An empty argument array for a parameterless call.
            Dim results() As Object = Me.Invoke("ConsultarNovidadeVersaoValtevo", New Object(-1) {})
            ' The DataTable is cast from slot 0; a missing element gives Nothing.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub ConsultarNovidadeVersaoValtevoAsync()
            Me.ConsultarNovidadeVersaoValtevoAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the parameterless DataTable query.
        ''' </summary>
        Public Overloads Sub ConsultarNovidadeVersaoValtevoAsync(ByVal userState As Object)
            If (Me.ConsultarNovidadeVersaoValtevoOperationCompleted Is Nothing) Then
                Me.ConsultarNovidadeVersaoValtevoOperationCompleted = AddressOf Me.OnConsultarNovidadeVersaoValtevoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNovidadeVersaoValtevo", New Object(-1) {}, Me.ConsultarNovidadeVersaoValtevoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the DataTable.
        ''' </summary>
        Private Sub OnConsultarNovidadeVersaoValtevoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNovidadeVersaoValtevoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNovidadeVersaoValtevoCompleted(Me, New ConsultarNovidadeVersaoValtevoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends an enum value. XmlSerializer writes enum members by name, so renaming a TipoVersao
        ''' member changes the text the server receives. Returns a DataTable.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarNovidadeVersa"& _ 
            "oValtevoPorTipoVersao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNovidadeVersaoValtevoPorTipoVersao(ByVal tipoVersao As TipoVersao) As System.Data.DataTable
            ' The enum is boxed into the argument array as its own type, not as an Integer, so the
            ' serializer can write it by name.
            Dim results() As Object = Me.Invoke("ConsultarNovidadeVersaoValtevoPorTipoVersao", New Object() {tipoVersao})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub ConsultarNovidadeVersaoValtevoPorTipoVersaoAsync(ByVal tipoVersao As TipoVersao)
            Me.ConsultarNovidadeVersaoValtevoPorTipoVersaoAsync(tipoVersao, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the enum-filtered DataTable query.
        ''' </summary>
        Public Overloads Sub ConsultarNovidadeVersaoValtevoPorTipoVersaoAsync(ByVal tipoVersao As TipoVersao, ByVal userState As Object)
            If (Me.ConsultarNovidadeVersaoValtevoPorTipoVersaoOperationCompleted Is Nothing) Then
                Me.ConsultarNovidadeVersaoValtevoPorTipoVersaoOperationCompleted = AddressOf Me.OnConsultarNovidadeVersaoValtevoPorTipoVersaoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNovidadeVersaoValtevoPorTipoVersao", New Object() {tipoVersao}, Me.ConsultarNovidadeVersaoValtevoPorTipoVersaoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The DataTable is in Results slot 0.
        ''' </summary>
        Private Sub OnConsultarNovidadeVersaoValtevoPorTipoVersaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNovidadeVersaoValtevoPorTipoVersaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNovidadeVersaoValtevoPorTipoVersaoCompleted(Me, New ConsultarNovidadeVersaoValtevoPorTipoVersaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends CodEmpresa and returns a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarExtracao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarExtracao(ByVal CodEmpresa As Integer) As String
            ' One Integer argument.
            Dim results() As Object = Me.Invoke("ConsultarExtracao", New Object() {CodEmpresa})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarExtracaoAsync(ByVal CodEmpresa As Integer)
            Me.ConsultarExtracaoAsync(CodEmpresa, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the CodEmpresa String query.
        ''' </summary>
        Public Overloads Sub ConsultarExtracaoAsync(ByVal CodEmpresa As Integer, ByVal userState As Object)
            If (Me.ConsultarExtracaoOperationCompleted Is Nothing) Then
                Me.ConsultarExtracaoOperationCompleted = AddressOf Me.OnConsultarExtracaoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarExtracao", New Object() {CodEmpresa}, Me.ConsultarExtracaoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the String reply.
        ''' </summary>
        Private Sub OnConsultarExtracaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarExtracaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarExtracaoCompleted(Me, New ConsultarExtracaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a base64-encoded byte array together with the String nome, and returns an untyped
        ''' Object whose runtime type depends on what the server writes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/EnviarDadosSBEspecifico", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviarDadosSBEspecifico(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal mensagem() As Byte, ByVal nome As String) As Object
            ' mensagem comes first and nome second, matching the declaration.
            Dim results() As Object = Me.Invoke("EnviarDadosSBEspecifico", New Object() {mensagem, nome})
            Return CType(results(0),Object)
        End Function
        
        Public Overloads Sub EnviarDadosSBEspecificoAsync(ByVal mensagem() As Byte, ByVal nome As String)
            Me.EnviarDadosSBEspecificoAsync(mensagem, nome, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the two-argument byte upload.
        ''' </summary>
        Public Overloads Sub EnviarDadosSBEspecificoAsync(ByVal mensagem() As Byte, ByVal nome As String, ByVal userState As Object)
            If (Me.EnviarDadosSBEspecificoOperationCompleted Is Nothing) Then
                Me.EnviarDadosSBEspecificoOperationCompleted = AddressOf Me.OnEnviarDadosSBEspecificoOperationCompleted
            End If
            Me.InvokeAsync("EnviarDadosSBEspecifico", New Object() {mensagem, nome}, Me.EnviarDadosSBEspecificoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Results slot 0 holds the untyped reply.
        ''' </summary>
        Private Sub OnEnviarDadosSBEspecificoOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviarDadosSBEspecificoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EnviarDadosSBEspecificoCompleted(Me, New EnviarDadosSBEspecificoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends CodEmpresa and returns a String. It has the same shape as the extraction query
        ''' above but a different operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarExtracaoDataLa"& _ 
            "ke", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarExtracaoDataLake(ByVal CodEmpresa As Integer) As String
            ' One Integer argument.
            Dim results() As Object = Me.Invoke("ConsultarExtracaoDataLake", New Object() {CodEmpresa})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarExtracaoDataLakeAsync(ByVal CodEmpresa As Integer)
            Me.ConsultarExtracaoDataLakeAsync(CodEmpresa, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of this second CodEmpresa String query.
        ''' </summary>
        Public Overloads Sub ConsultarExtracaoDataLakeAsync(ByVal CodEmpresa As Integer, ByVal userState As Object)
            If (Me.ConsultarExtracaoDataLakeOperationCompleted Is Nothing) Then
                Me.ConsultarExtracaoDataLakeOperationCompleted = AddressOf Me.OnConsultarExtracaoDataLakeOperationCompleted
            End If
            Me.InvokeAsync("ConsultarExtracaoDataLake", New Object() {CodEmpresa}, Me.ConsultarExtracaoDataLakeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the String reply.
        ''' </summary>
        Private Sub OnConsultarExtracaoDataLakeOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarExtracaoDataLakeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarExtracaoDataLakeCompleted(Me, New ConsultarExtracaoDataLakeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends eight arguments: a base64 byte array, the strings token, codigo and incremento,
        ''' the Integers codigo_empresa, frequencia and pagina, and the Boolean ultimaPagina.
        ''' Returns an untyped Object.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/EnviarDadosGCP", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviarDadosGCP(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal mensagem() As Byte, ByVal token As String, ByVal codigo As String, ByVal codigo_empresa As Integer, ByVal frequencia As Integer, ByVal incremento As String, ByVal pagina As Integer, ByVal ultimaPagina As Boolean) As Object
            ' The order must follow the declaration exactly. Several neighbouring arguments share
            ' a type (three Strings, three Integers), so a swap would compile and go unnoticed.
            Dim results() As Object = Me.Invoke("EnviarDadosGCP", New Object() {mensagem, token, codigo, codigo_empresa, frequencia, incremento, pagina, ultimaPagina})
            Return CType(results(0),Object)
        End Function
        
        Public Overloads Sub EnviarDadosGCPAsync(ByVal mensagem() As Byte, ByVal token As String, ByVal codigo As String, ByVal codigo_empresa As Integer, ByVal frequencia As Integer, ByVal incremento As String, ByVal pagina As Integer, ByVal ultimaPagina As Boolean)
            Me.EnviarDadosGCPAsync(mensagem, token, codigo, codigo_empresa, frequencia, incremento, pagina, ultimaPagina, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the eight-argument upload. userState comes after all eight values.
        ''' </summary>
        Public Overloads Sub EnviarDadosGCPAsync(ByVal mensagem() As Byte, ByVal token As String, ByVal codigo As String, ByVal codigo_empresa As Integer, ByVal frequencia As Integer, ByVal incremento As String, ByVal pagina As Integer, ByVal ultimaPagina As Boolean, ByVal userState As Object)
            If (Me.EnviarDadosGCPOperationCompleted Is Nothing) Then
                Me.EnviarDadosGCPOperationCompleted = AddressOf Me.OnEnviarDadosGCPOperationCompleted
            End If
            Me.InvokeAsync("EnviarDadosGCP", New Object() {mensagem, token, codigo, codigo_empresa, frequencia, incremento, pagina, ultimaPagina}, Me.EnviarDadosGCPOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Results slot 0 holds the untyped reply.
        ''' </summary>
        Private Sub OnEnviarDadosGCPOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviarDadosGCPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EnviarDadosGCPCompleted(Me, New EnviarDadosGCPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends codigo and ambiente, both Integers, and returns a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarIntegracaoBanco", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarIntegracaoBanco(ByVal codigo As Integer, ByVal ambiente As Integer) As String
            ' Two Integers in declaration order; swapping them would compile silently.
            Dim results() As Object = Me.Invoke("ConsultarIntegracaoBanco", New Object() {codigo, ambiente})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarIntegracaoBancoAsync(ByVal codigo As Integer, ByVal ambiente As Integer)
            Me.ConsultarIntegracaoBancoAsync(codigo, ambiente, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the two-Integer String query.
        ''' </summary>
        Public Overloads Sub ConsultarIntegracaoBancoAsync(ByVal codigo As Integer, ByVal ambiente As Integer, ByVal userState As Object)
            If (Me.ConsultarIntegracaoBancoOperationCompleted Is Nothing) Then
                Me.ConsultarIntegracaoBancoOperationCompleted = AddressOf Me.OnConsultarIntegracaoBancoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarIntegracaoBanco", New Object() {codigo, ambiente}, Me.ConsultarIntegracaoBancoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the String reply.
        ''' </summary>
        Private Sub OnConsultarIntegracaoBancoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarIntegracaoBancoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarIntegracaoBancoCompleted(Me, New ConsultarIntegracaoBancoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends CodigoCliente, CodigoBanco and CodigoPadraoCobranca and returns a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarCallbackConse"& _ 
            "ntimento", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarCallbackConsentimento(ByVal CodigoCliente As Integer, ByVal CodigoBanco As Integer, ByVal CodigoPadraoCobranca As Integer) As String
            ' Three Integers whose positions are the only thing telling them apart.
            Dim results() As Object = Me.Invoke("ConsultarCallbackConsentimento", New Object() {CodigoCliente, CodigoBanco, CodigoPadraoCobranca})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarCallbackConsentimentoAsync(ByVal CodigoCliente As Integer, ByVal CodigoBanco As Integer, ByVal CodigoPadraoCobranca As Integer)
            Me.ConsultarCallbackConsentimentoAsync(CodigoCliente, CodigoBanco, CodigoPadraoCobranca, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the three-Integer String query.
        ''' </summary>
        Public Overloads Sub ConsultarCallbackConsentimentoAsync(ByVal CodigoCliente As Integer, ByVal CodigoBanco As Integer, ByVal CodigoPadraoCobranca As Integer, ByVal userState As Object)
            If (Me.ConsultarCallbackConsentimentoOperationCompleted Is Nothing) Then
                Me.ConsultarCallbackConsentimentoOperationCompleted = AddressOf Me.OnConsultarCallbackConsentimentoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarCallbackConsentimento", New Object() {CodigoCliente, CodigoBanco, CodigoPadraoCobranca}, Me.ConsultarCallbackConsentimentoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the String reply.
        ''' </summary>
        Private Sub OnConsultarCallbackConsentimentoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarCallbackConsentimentoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarCallbackConsentimentoCompleted(Me, New ConsultarCallbackConsentimentoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same three Integer arguments as the query above, but returns a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ExcluirConsentimento", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExcluirConsentimento(ByVal CodigoCliente As Integer, ByVal CodigoBanco As Integer, ByVal CodigoPadraoCobranca As Integer) As Boolean
            ' The order matches the String query above, so both calls can share the same values.
            Dim results() As Object = Me.Invoke("ExcluirConsentimento", New Object() {CodigoCliente, CodigoBanco, CodigoPadraoCobranca})
            ' A missing element becomes False through CType.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub ExcluirConsentimentoAsync(ByVal CodigoCliente As Integer, ByVal CodigoBanco As Integer, ByVal CodigoPadraoCobranca As Integer)
            Me.ExcluirConsentimentoAsync(CodigoCliente, CodigoBanco, CodigoPadraoCobranca, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the three-Integer Boolean call.
        ''' </summary>
        Public Overloads Sub ExcluirConsentimentoAsync(ByVal CodigoCliente As Integer, ByVal CodigoBanco As Integer, ByVal CodigoPadraoCobranca As Integer, ByVal userState As Object)
            If (Me.ExcluirConsentimentoOperationCompleted Is Nothing) Then
                Me.ExcluirConsentimentoOperationCompleted = AddressOf Me.OnExcluirConsentimentoOperationCompleted
            End If
            Me.InvokeAsync("ExcluirConsentimento", New Object() {CodigoCliente, CodigoBanco, CodigoPadraoCobranca}, Me.ExcluirConsentimentoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The Boolean is in Results slot 0.
        ''' </summary>
        Private Sub OnExcluirConsentimentoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ExcluirConsentimentoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ExcluirConsentimentoCompleted(Me, New ExcluirConsentimentoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends CodigoCliente and returns a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/GetMenuXT", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMenuXT(ByVal CodigoCliente As Integer) As String
            ' One Integer argument.
            Dim results() As Object = Me.Invoke("GetMenuXT", New Object() {CodigoCliente})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetMenuXTAsync(ByVal CodigoCliente As Integer)
            Me.GetMenuXTAsync(CodigoCliente, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the CodigoCliente query.
        ''' </summary>
        Public Overloads Sub GetMenuXTAsync(ByVal CodigoCliente As Integer, ByVal userState As Object)
            If (Me.GetMenuXTOperationCompleted Is Nothing) Then
                Me.GetMenuXTOperationCompleted = AddressOf Me.OnGetMenuXTOperationCompleted
            End If
            Me.InvokeAsync("GetMenuXT", New Object() {CodigoCliente}, Me.GetMenuXTOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the String reply.
        ''' </summary>
        Private Sub OnGetMenuXTOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMenuXTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMenuXTCompleted(Me, New GetMenuXTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends CodEmpresa and returns a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ObterIDSenior", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObterIDSenior(ByVal CodEmpresa As Integer) As String
            ' One Integer argument.
            Dim results() As Object = Me.Invoke("ObterIDSenior", New Object() {CodEmpresa})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ObterIDSeniorAsync(ByVal CodEmpresa As Integer)
            Me.ObterIDSeniorAsync(CodEmpresa, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of this CodEmpresa String query, the last operation in the class.
        ''' </summary>
        Public Overloads Sub ObterIDSeniorAsync(ByVal CodEmpresa As Integer, ByVal userState As Object)
            If (Me.ObterIDSeniorOperationCompleted Is Nothing) Then
                Me.ObterIDSeniorOperationCompleted = AddressOf Me.OnObterIDSeniorOperationCompleted
            End If
            Me.InvokeAsync("ObterIDSenior", New Object() {CodEmpresa}, Me.ObterIDSeniorOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The String is in Results slot 0.
        ''' </summary>
        Private Sub OnObterIDSeniorOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObterIDSeniorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObterIDSeniorCompleted(Me, New ObterIDSeniorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base method so it can be called on this type, and passes userState straight
        ''' through. A pending call started with that same userState is cancelled, and its Completed
        ''' event reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Reports True only for a host named localhost, compared without regard to case, on a port
        ''' of 1024 or higher. For example, localhost on port 8080 gives True; localhost on port 80
        ''' gives False, as does any other host on any port, including an IP address.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Returns early for Nothing so that the Uri constructor below is never given a null
            ' reference.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address throws UriFormatException here, and the exception
            ' propagates to the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' When no port is written, Uri supplies the scheme's default port, 80 for http and 443
            ' for https, so such localhost addresses fall below the 1024 limit.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
End Namespace
