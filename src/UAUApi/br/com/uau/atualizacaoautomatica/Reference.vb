' Exposes 31 remote SOAP operations over HTTP. Each one can be called as a blocking method or as
' an event-based asynchronous call. The constructor takes the address from application settings.
' The shadowing Url and UseDefaultCredentials properties, with IsLocalFileSystemWebService, then
' decide whether the process's default credentials go with requests, and one private flag records
' whether that choice was made automatically. Blocking methods pass a positional argument array to
' Invoke and cast the first result. Asynchronous methods create their completion delegate on first
' use and start InvokeAsync. A private callback then raises the operation's Completed event, so a
' handler must be attached before the call ends.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace br.com.uau.atualizacaoautomatica
    
    ''' <summary>
    ''' Client for the support web service, derived from SoapHttpClientProtocol. Every operation has
    ''' the same four parts. A blocking method calls Invoke. Two Async overloads return at once. A
    ''' private callback turns the raw results array into typed event arguments and raises the
    ''' matching Completed event. All operations use document/literal wrapped messages in the
    ''' service namespace. The SOAPAction strings and the operation names must match the service
    ''' contract exactly, or the server rejects the request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsAtualizadorDadosUauLinkSoap", [Namespace]:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink")>  _
    Public Class wsAtualizadorDadosUauLink
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One completion delegate per operation. Each is created on the first asynchronous call of
        ''' that operation and reused afterwards. InvokeAsync posts to it when the call ends.
        ''' </summary>
        Private ConsultarAtualizacoesDadosUauIntervaloDatasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves the Buffer form of the date-range query. Like every delegate field here, it is
        ''' read and written only inside the matching Async overload that takes userState. It stays
        ''' Nothing until that overload first runs on this instance.
        ''' </summary>
        Private ConsultarAtualizacoesDadosUauIntervaloDatasBufferOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves the DataSet form of the date-range query. Its callback builds the typed arguments
        ''' that carry a DataSet result.
        ''' </summary>
        Private ConsultarAtualizacoesDadosUauIntervaloDatasDataSetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Belongs to the single-date query, whose argument array has five elements instead of the
        ''' six used by the date-range variants.
        ''' </summary>
        Private ConsultarAtualizacoesDadosUauOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerificaAtualizacoesDadosUauOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerificaAtualizacaoDeVersaoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReceberAtualizacoesDadosUauOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaLicencaEmUsoSuporteNetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AtualizarLogInconsistenciaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AtualizarLogInconsistenciaRetornandoEventosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Its callback raises plain AsyncCompletedEventArgs, because the matching operation is a
        ''' Sub with no return value.
        ''' </summary>
        Private RecebeDadosEventosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarEventosPorEmpresaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AtualizarLogInconsistenciaBufferOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarAtualizacaoCriticaPorVersaoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves the parameterless Boolean operation. Its asynchronous call still passes an
        ''' argument array, but an empty one.
        ''' </summary>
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
        
        ''' <summary>
        ''' Delegate for another Sub operation. Like the one for RecebeDadosEventos, its completion
        ''' carries Error, Cancelled and UserState but no result.
        ''' </summary>
        Private AtualizarLogUsoApiBufferOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AtualizarLogUsoApiBufferComRetornoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Belongs to the third Sub operation, alongside the fields for RecebeDadosEventos and
        ''' AtualizarLogUsoApiBuffer.
        ''' </summary>
        Private InserirNovidadeVersaoValtevoUsuarioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNovidadeVersaoValtevoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Last delegate field. Adding an operation means adding a field like this one, a Completed
        ''' event, a private callback and the three public methods together, because each piece
        ''' names the others.
        ''' </summary>
        Private ConsultarNovidadeVersaoValtevoPorTipoVersaoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while the credential setting was chosen automatically for a local address.
        ''' The Url setter may undo an automatic choice but never an explicit one.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            ' VB requires the base constructor call to be the first statement, so the settings
            ' address can only be applied after the base object exists.
            MyBase.New
            ' The address comes from application settings and passes through the shadowing Url
            ' setter. The base address is still Nothing at this point, so the credential check in
            ' the setter does nothing on this first assignment.
            Me.Url = My.MySettings.Default.UAUApi_br_com_uau_atualizacaoautomatica_wsAtualizadorDadosUauLink
            ' For a local address, the process's default credentials are sent. The flag is left
            ' False so that a later switch to a remote address drops them again.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Goes through the shadowing setter below, which also sets the explicit flag to
                ' True. The next line puts the flag back to False. If the two lines were swapped,
                ' the flag would stay True, and a later move to a remote address would never drop
                ' the credentials.
                Me.UseDefaultCredentials = true
                ' Example: a settings address with host localhost and port 8080 makes
                ' IsLocalFileSystemWebService return True, so default credentials are sent. If a
                ' remote address is later assigned through Url, the setter switches them off
                ' again.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote address, the flag is set without touching UseDefaultCredentials,
                ' which keeps the base-class default of False. Later Url changes do not alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Declared Shadows, not Overrides. Code that holds this object as SoapHttpClientProtocol,
        ''' or as one of its base classes, reaches the base Url and skips the credential check
        ''' above.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reading has no side effect. It returns whatever the constructor or the setter
                ' last stored in the base class.
                Return MyBase.Url
            End Get
            Set
                ' The current address is read from MyBase.Url before the assignment below.
                ' Reversing the two statements would test the new address against itself, and
                ' default credentials would never be switched off. All three conditions must hold:
                ' the current address is local, the caller has never set UseDefaultCredentials,
                ' and the new address is not local. A move from one local address to another keeps
                ' the credentials. A choice the caller made explicitly is never changed here.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly, so the explicit flag stays False. Going through the
                    ' shadowing property would mark the value as chosen by the caller and stop
                    ' later address changes from resetting it.
                    MyBase.UseDefaultCredentials = false
                End If
                ' AndAlso stops at the first False, so IsLocalFileSystemWebService parses the new
                ' value only when the current address is local and the flag is False. In every
                ' other case the value is stored here without that parsing. Any credential change
                ' above is made before the new address is stored.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same shadowing rule as Url: setting the value through a base-class reference does not
        ''' set the explicit flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Reports the base value, whether it was set here, by the constructor's local
                ' branch, or by the automatic reset in the Url setter.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any assignment counts as explicit, even one that writes the current value. From
                ' then on, Url changes leave the credential setting alone.
                MyBase.UseDefaultCredentials = value
                ' Only the constructor's local branch sets the flag back to False. After any
                ' explicit assignment, the automatic reset in the Url setter stays off for the
                ' rest of the object's life.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised when an asynchronous call finishes. A handler must be attached before the call
        ''' completes. A call that finishes with no handler attached drops its result and any error
        ''' without a trace.
        ''' </summary>
        Public Event ConsultarAtualizacoesDadosUauIntervaloDatasCompleted As ConsultarAtualizacoesDadosUauIntervaloDatasCompletedEventHandler
        
        ''' <summary>
        ''' A handler should check Error and Cancelled before relying on any result taken from the
        ''' reply. A failed or cancelled call still raises this event.
        ''' </summary>
        Public Event ConsultarAtualizacoesDadosUauIntervaloDatasBufferCompleted As ConsultarAtualizacoesDadosUauIntervaloDatasBufferCompletedEventHandler
        
        Public Event ConsultarAtualizacoesDadosUauIntervaloDatasDataSetCompleted As ConsultarAtualizacoesDadosUauIntervaloDatasDataSetCompletedEventHandler
        
        Public Event ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferCompleted As ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferCompletedEventHandler
        
        Public Event ConsultarAtualizacoesDadosUauCompleted As ConsultarAtualizacoesDadosUauCompletedEventHandler
        
        Public Event VerificaAtualizacoesDadosUauCompleted As VerificaAtualizacoesDadosUauCompletedEventHandler
        
        ''' <summary>
        ''' Events are raised on the synchronization context captured when the matching Async method
        ''' was called. A call started from a thread with no such context completes on a thread-pool
        ''' thread.
        ''' </summary>
        Public Event VerificaAtualizacaoDeVersaoCompleted As VerificaAtualizacaoDeVersaoCompletedEventHandler
        
        Public Event ReceberAtualizacoesDadosUauCompleted As ReceberAtualizacoesDadosUauCompletedEventHandler
        
        Public Event ConsultaLicencaEmUsoSuporteNetCompleted As ConsultaLicencaEmUsoSuporteNetCompletedEventHandler
        
        Public Event AtualizarLogInconsistenciaCompleted As AtualizarLogInconsistenciaCompletedEventHandler
        
        Public Event AtualizarLogInconsistenciaRetornandoEventosCompleted As AtualizarLogInconsistenciaRetornandoEventosCompletedEventHandler
        
        ''' <summary>
        ''' Raised with System.ComponentModel.AsyncCompletedEventArgs, so the handler type must
        ''' accept that class. There is no result to read.
        ''' </summary>
        Public Event RecebeDadosEventosCompleted As RecebeDadosEventosCompletedEventHandler
        
        Public Event ConsultarEventosPorEmpresaCompleted As ConsultarEventosPorEmpresaCompletedEventHandler
        
        Public Event AtualizarLogInconsistenciaBufferCompleted As AtualizarLogInconsistenciaBufferCompletedEventHandler
        
        Public Event ConsultarAtualizacaoCriticaPorVersaoCompleted As ConsultarAtualizacaoCriticaPorVersaoCompletedEventHandler
        
        ''' <summary>
        ''' Several handlers may be attached. They run in the order they were attached, and an
        ''' exception from one stops the rest and propagates out of the posted callback.
        ''' </summary>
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
        ''' Like RecebeDadosEventosCompleted, this event carries plain AsyncCompletedEventArgs,
        ''' because its operation returns nothing.
        ''' </summary>
        Public Event AtualizarLogUsoApiBufferCompleted As AtualizarLogUsoApiBufferCompletedEventHandler
        
        Public Event AtualizarLogUsoApiBufferComRetornoCompleted As AtualizarLogUsoApiBufferComRetornoCompletedEventHandler
        
        ''' <summary>
        ''' The third event raised with plain AsyncCompletedEventArgs, since
        ''' InserirNovidadeVersaoValtevoUsuario is a Sub.
        ''' </summary>
        Public Event InserirNovidadeVersaoValtevoUsuarioCompleted As InserirNovidadeVersaoValtevoUsuarioCompletedEventHandler
        
        Public Event ConsultarNovidadeVersaoValtevoCompleted As ConsultarNovidadeVersaoValtevoCompletedEventHandler
        
        ''' <summary>
        ''' A handler attached here stays attached until RemoveHandler is called. It fires for every
        ''' asynchronous call of this operation, whatever userState the call was given.
        ''' </summary>
        Public Event ConsultarNovidadeVersaoValtevoPorTipoVersaoCompleted As ConsultarNovidadeVersaoValtevoPorTipoVersaoCompletedEventHandler
        
        ''' <summary>
        ''' The SOAPAction is split over two lines with &amp;. The joined string is what goes on the
        ''' wire, so an edit must keep it whole and unchanged. This operation takes a start and an
        ''' end date and returns a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarAtualiz"& _ 
            "acoesDadosUauIntervaloDatas", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarAtualizacoesDadosUauIntervaloDatas(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal DataVerificacaoFinal As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer) As String
            ' Invoke blocks the calling thread until the reply arrives. A SOAP fault surfaces as
            ' SoapException and a transport failure as WebException. The name passed must equal
            ' the name of this method, because the base class finds the method's SOAP mapping by
            ' that name. The argument array is matched to the method's parameters by position, so
            ' its order must follow the signature.
            Dim results() As Object = Me.Invoke("ConsultarAtualizacoesDadosUauIntervaloDatas", New Object() {strTabela, DataVerificacaoInicial, DataVerificacaoFinal, VersaoVerificacao, blnNovaVersao, intControle})
            ' results(0) is the return value. Later entries would hold ByRef parameters, and this
            ' operation has none.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so this call cannot be singled out later by CancelAsync or
        ''' recognised in the Completed handler.
        ''' </summary>
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasAsync(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal DataVerificacaoFinal As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer)
            ' Forwards with Nothing as the last argument. Both overloads therefore share one
            ' delegate field and one callback.
            Me.ConsultarAtualizacoesDadosUauIntervaloDatasAsync(strTabela, DataVerificacaoInicial, DataVerificacaoFinal, VersaoVerificacao, blnNovaVersao, intControle, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is handed back on the event arguments and is the key CancelAsync uses to find
        ''' the call. Give each concurrent call its own object if the calls must be told apart or
        ''' cancelled separately.
        ''' </summary>
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasAsync(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal DataVerificacaoFinal As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer, ByVal userState As Object)
            ' The delegate is built once and kept, so later calls skip the branch below. Each call
            ' still gets its own completion, because InvokeAsync tracks pending calls by
            ' userState, not by delegate.
            If (Me.ConsultarAtualizacoesDadosUauIntervaloDatasOperationCompleted Is Nothing) Then
                ' AddressOf binds the delegate to this instance. The client therefore stays
                ' reachable while a call is pending, and the event is raised on this same object.
                Me.ConsultarAtualizacoesDadosUauIntervaloDatasOperationCompleted = AddressOf Me.OnConsultarAtualizacoesDadosUauIntervaloDatasOperationCompleted
            End If
            ' Returns at once. The completion callback is posted through the synchronization
            ' context captured at this call, so handlers run on that context rather than on the
            ' I/O thread.
            Me.InvokeAsync("ConsultarAtualizacoesDadosUauIntervaloDatas", New Object() {strTabela, DataVerificacaoInicial, DataVerificacaoFinal, VersaoVerificacao, blnNovaVersao, intControle}, Me.ConsultarAtualizacoesDadosUauIntervaloDatasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each completed call of this operation. arg is the InvokeCompletedEventArgs
        ''' built by the base class, which the cast below unpacks.
        ''' </summary>
        Private Sub OnConsultarAtualizacoesDadosUauIntervaloDatasOperationCompleted(ByVal arg As Object)
            ' Tests the backing field VB creates for the event. With no subscriber, the cast and
            ' the event are both skipped.
            If (Not (Me.ConsultarAtualizacoesDadosUauIntervaloDatasCompletedEvent) Is Nothing) Then
                ' A direct CType rather than TryCast. An arg of any other type would throw
                ' InvalidCastException here, inside the posted callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. The typed
                ' arguments class reads the return value from the results array.
                RaiseEvent ConsultarAtualizacoesDadosUauIntervaloDatasCompleted(Me, New ConsultarAtualizacoesDadosUauIntervaloDatasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same arguments as the String query above, but the reply is a byte array carried as
        ''' base64 text in the XML body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarAtualiz"& _ 
            "acoesDadosUauIntervaloDatasBuffer", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarAtualizacoesDadosUauIntervaloDatasBuffer(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal DataVerificacaoFinal As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Same six arguments in the same order as the String query. Only the operation name
            ' and the result type differ. The serializer decodes the reply's base64 text inside
            ' Invoke, before this array is returned.
            Dim results() As Object = Me.Invoke("ConsultarAtualizacoesDadosUauIntervaloDatasBuffer", New Object() {strTabela, DataVerificacaoInicial, DataVerificacaoFinal, VersaoVerificacao, blnNovaVersao, intControle})
            ' CType only casts the Byte array already held in results(0). If results(0) is
            ' Nothing, the returned array is Nothing too, so a caller should check it before
            ' reading Length.
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasBufferAsync(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal DataVerificacaoFinal As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer)
            ' Forwards with Nothing as userState. The seven-argument overload below does all the
            ' work.
            Me.ConsultarAtualizacoesDadosUauIntervaloDatasBufferAsync(strTabela, DataVerificacaoInicial, DataVerificacaoFinal, VersaoVerificacao, blnNovaVersao, intControle, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasBufferAsync(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal DataVerificacaoFinal As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer, ByVal userState As Object)
            ' The first asynchronous use of this operation creates the delegate. A call made
            ' before any handler is attached still completes, but the callback drops its result.
            If (Me.ConsultarAtualizacoesDadosUauIntervaloDatasBufferOperationCompleted Is Nothing) Then
                Me.ConsultarAtualizacoesDadosUauIntervaloDatasBufferOperationCompleted = AddressOf Me.OnConsultarAtualizacoesDadosUauIntervaloDatasBufferOperationCompleted
            End If
            ' This array must mirror the blocking method's array, because both are matched against
            ' the same parameter list of ConsultarAtualizacoesDadosUauIntervaloDatasBuffer.
            Me.InvokeAsync("ConsultarAtualizacoesDadosUauIntervaloDatasBuffer", New Object() {strTabela, DataVerificacaoInicial, DataVerificacaoFinal, VersaoVerificacao, blnNovaVersao, intControle}, Me.ConsultarAtualizacoesDadosUauIntervaloDatasBufferOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Posted once per completed call of this operation, on the context captured when that call
        ''' started.
        ''' </summary>
        Private Sub OnConsultarAtualizacoesDadosUauIntervaloDatasBufferOperationCompleted(ByVal arg As Object)
            ' RaiseEvent also tests for Nothing on its own. This earlier test additionally skips
            ' the cast and the arguments object when nobody is listening.
            If (Not (Me.ConsultarAtualizacoesDadosUauIntervaloDatasBufferCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is handed over. Index 0 holds the Byte array reply.
                RaiseEvent ConsultarAtualizacoesDadosUauIntervaloDatasBufferCompleted(Me, New ConsultarAtualizacoesDadosUauIntervaloDatasBufferCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same query shape with a DataSet reply. The serializer rebuilds the schema and rows from
        ''' the XML, so a large reply costs memory on both ends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarAtualiz"& _ 
            "acoesDadosUauIntervaloDatasDataSet", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarAtualizacoesDadosUauIntervaloDatasDataSet(ByVal opcaoAtualizacao As String, ByVal dataVerificacaoInicial As Date, ByVal dataVerificacaoFinal As Date, ByVal versaoVerificacao As String, ByVal EhNovaVersao As Boolean, ByVal controleAtualizacao As Integer) As System.Data.DataSet
            ' The parameter names differ from the String query, but the array still follows this
            ' signature's order: text, start date, end date, version text, flag, integer. In
            ' wrapped literal messages these parameter names also become the request element
            ' names.
            Dim results() As Object = Me.Invoke("ConsultarAtualizacoesDadosUauIntervaloDatasDataSet", New Object() {opcaoAtualizacao, dataVerificacaoInicial, dataVerificacaoFinal, versaoVerificacao, EhNovaVersao, controleAtualizacao})
            ' If results(0) is Nothing, this returns Nothing, so check the result before reading
            ' Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasDataSetAsync(ByVal opcaoAtualizacao As String, ByVal dataVerificacaoInicial As Date, ByVal dataVerificacaoFinal As Date, ByVal versaoVerificacao As String, ByVal EhNovaVersao As Boolean, ByVal controleAtualizacao As Integer)
            ' Forwards with Nothing for userState. The seven-argument overload creates the
            ' delegate if needed.
            Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetAsync(opcaoAtualizacao, dataVerificacaoInicial, dataVerificacaoFinal, versaoVerificacao, EhNovaVersao, controleAtualizacao, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasDataSetAsync(ByVal opcaoAtualizacao As String, ByVal dataVerificacaoInicial As Date, ByVal dataVerificacaoFinal As Date, ByVal versaoVerificacao As String, ByVal EhNovaVersao As Boolean, ByVal controleAtualizacao As Integer, ByVal userState As Object)
            ' This test runs on every call. The assignment below runs only on the first
            ' asynchronous call made on this instance.
            If (Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetOperationCompleted Is Nothing) Then
                Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetOperationCompleted = AddressOf Me.OnConsultarAtualizacoesDadosUauIntervaloDatasDataSetOperationCompleted
            End If
            ' Boxes the two Dates, the Boolean and the Integer into the Object array. The
            ' serializer writes each Date as an xs:dateTime value, and a Date whose Kind is
            ' Unspecified is sent without a zone offset.
            Me.InvokeAsync("ConsultarAtualizacoesDadosUauIntervaloDatasDataSet", New Object() {opcaoAtualizacao, dataVerificacaoInicial, dataVerificacaoFinal, versaoVerificacao, EhNovaVersao, controleAtualizacao}, Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarAtualizacoesDadosUauIntervaloDatasDataSetOperationCompleted(ByVal arg As Object)
            ' An exception thrown by a handler propagates out of this callback on the captured
            ' context, for example onto the UI thread of a forms application.
            If (Not (Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four base values are forwarded unchanged, so UserState here is the same
                ' object that was given to the Async call.
                RaiseEvent ConsultarAtualizacoesDadosUauIntervaloDatasDataSetCompleted(Me, New ConsultarAtualizacoesDadosUauIntervaloDatasDataSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' DataSet-style query whose reply arrives as base64 bytes instead of a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarAtualiz"& _ 
            "acoesDadosUauIntervaloDatasDataSetBuffer", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBuffer(ByVal opcaoAtualizacao As String, ByVal dataVerificacaoInicial As Date, ByVal dataVerificacaoFinal As Date, ByVal versaoVerificacao As String, ByVal EhNovaVersao As Boolean, ByVal controleAtualizacao As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Sends the same six values as the DataSet query, in the same order. Only the reply
            ' encoding differs: it arrives as base64 rather than as DataSet XML.
            Dim results() As Object = Me.Invoke("ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBuffer", New Object() {opcaoAtualizacao, dataVerificacaoInicial, dataVerificacaoFinal, versaoVerificacao, EhNovaVersao, controleAtualizacao})
            ' Returns the decoded bytes as they are. Nothing here inspects or converts them
            ' further.
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferAsync(ByVal opcaoAtualizacao As String, ByVal dataVerificacaoInicial As Date, ByVal dataVerificacaoFinal As Date, ByVal versaoVerificacao As String, ByVal EhNovaVersao As Boolean, ByVal controleAtualizacao As Integer)
            Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferAsync(opcaoAtualizacao, dataVerificacaoInicial, dataVerificacaoFinal, versaoVerificacao, EhNovaVersao, controleAtualizacao, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferAsync(ByVal opcaoAtualizacao As String, ByVal dataVerificacaoInicial As Date, ByVal dataVerificacaoFinal As Date, ByVal versaoVerificacao As String, ByVal EhNovaVersao As Boolean, ByVal controleAtualizacao As Integer, ByVal userState As Object)
            ' Delegates for different operations never mix. This field holds only the callback for
            ' the DataSet Buffer query.
            If (Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferOperationCompleted Is Nothing) Then
                Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferOperationCompleted = AddressOf Me.OnConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferOperationCompleted
            End If
            ' Network and SOAP errors are not thrown here. They arrive later in Error on the event
            ' arguments.
            Me.InvokeAsync("ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBuffer", New Object() {opcaoAtualizacao, dataVerificacaoInicial, dataVerificacaoFinal, versaoVerificacao, EhNovaVersao, controleAtualizacao}, Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferOperationCompleted(ByVal arg As Object)
            ' VB creates the backing field read here by appending Event to the event's name.
            ' Renaming the event renames this field as well.
            If (Not (Me.ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives Me as sender, so one handler can serve several client
                ' instances and tell them apart.
                RaiseEvent ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferCompleted(Me, New ConsultarAtualizacoesDadosUauIntervaloDatasDataSetBufferCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only a start date, with no end date. The other arguments are in the same order as
        ''' the date-range variants.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarAtualiz"& _
                "acoesDadosUau", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarAtualizacoesDadosUau(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer) As String
            ' A five-element array. The range variants' end date is absent, so
            ' DataVerificacaoInicial follows strTabela and VersaoVerificacao moves up to the third
            ' slot.
            Dim results() As Object = Me.Invoke("ConsultarAtualizacoesDadosUau", New Object() {strTabela, DataVerificacaoInicial, VersaoVerificacao, blnNovaVersao, intControle})
            ' String reply. If results(0) is Nothing, Nothing is returned rather than an empty
            ' string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarAtualizacoesDadosUauAsync(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer)
            Me.ConsultarAtualizacoesDadosUauAsync(strTabela, DataVerificacaoInicial, VersaoVerificacao, blnNovaVersao, intControle, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarAtualizacoesDadosUauAsync(ByVal strTabela As String, ByVal DataVerificacaoInicial As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer, ByVal userState As Object)
            If (Me.ConsultarAtualizacoesDadosUauOperationCompleted Is Nothing) Then
                Me.ConsultarAtualizacoesDadosUauOperationCompleted = AddressOf Me.OnConsultarAtualizacoesDadosUauOperationCompleted
            End If
            ' Five boxed values that match the blocking method. Adding the range variants' end
            ' date here would shift every later value one slot.
            Me.InvokeAsync("ConsultarAtualizacoesDadosUau", New Object() {strTabela, DataVerificacaoInicial, VersaoVerificacao, blnNovaVersao, intControle}, Me.ConsultarAtualizacoesDadosUauOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarAtualizacoesDadosUauOperationCompleted(ByVal arg As Object)
            ' As in the other callbacks, a call that completes with no handler attached leaves no
            ' trace.
            If (Not (Me.ConsultarAtualizacoesDadosUauCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarAtualizacoesDadosUauCompleted(Me, New ConsultarAtualizacoesDadosUauCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a single Byte value, not a byte array. CType unboxes results(0) to that one
        ''' byte.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/VerificaAtualiza"& _
                "coesDadosUau", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerificaAtualizacoesDadosUau(ByVal DataVerificacao As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer) As Byte
            ' Four boxed values, starting with the Date. Unlike the query operations, this one
            ' sends no table text.
            Dim results() As Object = Me.Invoke("VerificaAtualizacoesDadosUau", New Object() {DataVerificacao, VersaoVerificacao, blnNovaVersao, intControle})
            ' Byte is a value type, so results(0) holds a boxed Byte and CType unboxes it. If
            ' results(0) were Nothing, CType would return 0.
            Return CType(results(0),Byte)
        End Function
        
        Public Overloads Sub VerificaAtualizacoesDadosUauAsync(ByVal DataVerificacao As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer)
            Me.VerificaAtualizacoesDadosUauAsync(DataVerificacao, VersaoVerificacao, blnNovaVersao, intControle, Nothing)
        End Sub
        
        Public Overloads Sub VerificaAtualizacoesDadosUauAsync(ByVal DataVerificacao As Date, ByVal VersaoVerificacao As String, ByVal blnNovaVersao As Boolean, ByVal intControle As Integer, ByVal userState As Object)
            If (Me.VerificaAtualizacoesDadosUauOperationCompleted Is Nothing) Then
                Me.VerificaAtualizacoesDadosUauOperationCompleted = AddressOf Me.OnVerificaAtualizacoesDadosUauOperationCompleted
            End If
            ' userState passes through untouched. The base class uses it to track this call until
            ' the callback runs.
            Me.InvokeAsync("VerificaAtualizacoesDadosUau", New Object() {DataVerificacao, VersaoVerificacao, blnNovaVersao, intControle}, Me.VerificaAtualizacoesDadosUauOperationCompleted, userState)
        End Sub
        
        Private Sub OnVerificaAtualizacoesDadosUauOperationCompleted(ByVal arg As Object)
            If (Not (Me.VerificaAtualizacoesDadosUauCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments receive the Results array, whose index 0 holds the boxed
                ' Byte.
                RaiseEvent VerificaAtualizacoesDadosUauCompleted(Me, New VerificaAtualizacoesDadosUauCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One Integer in, one String out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/VerificaAtualiza"& _
                "caoDeVersao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerificaAtualizacaoDeVersao(ByVal intControle As Integer) As String
            ' Invoke takes an Object array, so even a single Integer is wrapped in a one-element
            ' array.
            Dim results() As Object = Me.Invoke("VerificaAtualizacaoDeVersao", New Object() {intControle})
            ' If results(0) is Nothing, the String returned is Nothing as well.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub VerificaAtualizacaoDeVersaoAsync(ByVal intControle As Integer)
            Me.VerificaAtualizacaoDeVersaoAsync(intControle, Nothing)
        End Sub
        
        Public Overloads Sub VerificaAtualizacaoDeVersaoAsync(ByVal intControle As Integer, ByVal userState As Object)
            If (Me.VerificaAtualizacaoDeVersaoOperationCompleted Is Nothing) Then
                Me.VerificaAtualizacaoDeVersaoOperationCompleted = AddressOf Me.OnVerificaAtualizacaoDeVersaoOperationCompleted
            End If
            ' One-element array again. The element name on the wire is intControle, taken from the
            ' parameter name.
            Me.InvokeAsync("VerificaAtualizacaoDeVersao", New Object() {intControle}, Me.VerificaAtualizacaoDeVersaoOperationCompleted, userState)
        End Sub
        
        Private Sub OnVerificaAtualizacaoDeVersaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.VerificaAtualizacaoDeVersaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the context captured when VerificaAtualizacaoDeVersaoAsync was called.
                RaiseEvent VerificaAtualizacaoDeVersaoCompleted(Me, New VerificaAtualizacaoDeVersaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four arguments, sent in this order: action text, company number, script text, control
        ''' number. Returns Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ReceberAtualizac"& _
                "oesDadosUau", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReceberAtualizacoesDadosUau(ByVal strAcao As String, ByVal intNumEmp As Integer, ByVal strScript As String, ByVal intControle As Integer) As Boolean
            ' Four values boxed in this order: String, Integer, String, Integer. The two Strings
            ' share a type, and so do the two Integers, so swapping strAcao with strScript, or
            ' intNumEmp with intControle, compiles and quietly sends the wrong values.
            Dim results() As Object = Me.Invoke("ReceberAtualizacoesDadosUau", New Object() {strAcao, intNumEmp, strScript, intControle})
            ' A Nothing in results(0) would convert to False. That cannot be told apart from a
            ' real False reply.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub ReceberAtualizacoesDadosUauAsync(ByVal strAcao As String, ByVal intNumEmp As Integer, ByVal strScript As String, ByVal intControle As Integer)
            Me.ReceberAtualizacoesDadosUauAsync(strAcao, intNumEmp, strScript, intControle, Nothing)
        End Sub
        
        Public Overloads Sub ReceberAtualizacoesDadosUauAsync(ByVal strAcao As String, ByVal intNumEmp As Integer, ByVal strScript As String, ByVal intControle As Integer, ByVal userState As Object)
            If (Me.ReceberAtualizacoesDadosUauOperationCompleted Is Nothing) Then
                Me.ReceberAtualizacoesDadosUauOperationCompleted = AddressOf Me.OnReceberAtualizacoesDadosUauOperationCompleted
            End If
            ' Must keep the same order as the blocking method: strAcao, intNumEmp, strScript,
            ' intControle.
            Me.InvokeAsync("ReceberAtualizacoesDadosUau", New Object() {strAcao, intNumEmp, strScript, intControle}, Me.ReceberAtualizacoesDadosUauOperationCompleted, userState)
        End Sub
        
        Private Sub OnReceberAtualizacoesDadosUauOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReceberAtualizacoesDadosUauCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Each call's own UserState comes back here, so concurrent calls of this operation
                ' can be matched to their replies.
                RaiseEvent ReceberAtualizacoesDadosUauCompleted(Me, New ReceberAtualizacoesDadosUauCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Company number first, then licence number. Swapping them at the call site would still
        ''' compile only if both were the same type; here a swap fails to compile, but the order on
        ''' the wire follows this array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultaLicencaEm"& _
                "UsoSuporteNet", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaLicencaEmUsoSuporteNet(ByVal intNumEmp As Integer, ByVal strNumLicenca As String) As String
            ' The Integer is boxed first, then the String. Reordering the parameters would compile
            ' only if every call site were changed to match.
            Dim results() As Object = Me.Invoke("ConsultaLicencaEmUsoSuporteNet", New Object() {intNumEmp, strNumLicenca})
            ' String reply, returned as sent. A Nothing in results(0) gives Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultaLicencaEmUsoSuporteNetAsync(ByVal intNumEmp As Integer, ByVal strNumLicenca As String)
            Me.ConsultaLicencaEmUsoSuporteNetAsync(intNumEmp, strNumLicenca, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaLicencaEmUsoSuporteNetAsync(ByVal intNumEmp As Integer, ByVal strNumLicenca As String, ByVal userState As Object)
            If (Me.ConsultaLicencaEmUsoSuporteNetOperationCompleted Is Nothing) Then
                Me.ConsultaLicencaEmUsoSuporteNetOperationCompleted = AddressOf Me.OnConsultaLicencaEmUsoSuporteNetOperationCompleted
            End If
            ' Same two-element array as the blocking form, in the same order.
            Me.InvokeAsync("ConsultaLicencaEmUsoSuporteNet", New Object() {intNumEmp, strNumLicenca}, Me.ConsultaLicencaEmUsoSuporteNetOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaLicencaEmUsoSuporteNetOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaLicencaEmUsoSuporteNetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaLicencaEmUsoSuporteNetCompleted(Me, New ConsultaLicencaEmUsoSuporteNetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one text payload and returns Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogIncon"& _
                "sistencia", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogInconsistencia(ByVal strDados As String) As Boolean
            ' One-element array holding strDados. The text travels as XML element content, so the
            ' serializer escapes characters such as less-than and ampersand on the way out.
            Dim results() As Object = Me.Invoke("AtualizarLogInconsistencia", New Object() {strDados})
            ' Boolean reply. A Nothing in results(0) would read as False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AtualizarLogInconsistenciaAsync(ByVal strDados As String)
            Me.AtualizarLogInconsistenciaAsync(strDados, Nothing)
        End Sub
        
        Public Overloads Sub AtualizarLogInconsistenciaAsync(ByVal strDados As String, ByVal userState As Object)
            If (Me.AtualizarLogInconsistenciaOperationCompleted Is Nothing) Then
                Me.AtualizarLogInconsistenciaOperationCompleted = AddressOf Me.OnAtualizarLogInconsistenciaOperationCompleted
            End If
            ' Returns at once. Any SOAP fault shows up later in Error rather than as an exception
            ' from this line.
            Me.InvokeAsync("AtualizarLogInconsistencia", New Object() {strDados}, Me.AtualizarLogInconsistenciaOperationCompleted, userState)
        End Sub
        
        Private Sub OnAtualizarLogInconsistenciaOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogInconsistenciaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogInconsistenciaCompleted(Me, New AtualizarLogInconsistenciaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Text payload plus company number. The reply is a String, unlike
        ''' AtualizarLogInconsistencia, which returns Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogIncon"& _
                "sistenciaRetornandoEventos", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogInconsistenciaRetornandoEventos(ByVal strDados As String, ByVal num_empresa As Integer) As String
            ' Two values: the text first, then the company number. The text takes the same slot as
            ' in AtualizarLogInconsistencia, with the Integer added after it.
            Dim results() As Object = Me.Invoke("AtualizarLogInconsistenciaRetornandoEventos", New Object() {strDados, num_empresa})
            ' Returns the reply text as it arrived. Any structure inside it is left for the caller
            ' to parse.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub AtualizarLogInconsistenciaRetornandoEventosAsync(ByVal strDados As String, ByVal num_empresa As Integer)
            Me.AtualizarLogInconsistenciaRetornandoEventosAsync(strDados, num_empresa, Nothing)
        End Sub
        
        Public Overloads Sub AtualizarLogInconsistenciaRetornandoEventosAsync(ByVal strDados As String, ByVal num_empresa As Integer, ByVal userState As Object)
            If (Me.AtualizarLogInconsistenciaRetornandoEventosOperationCompleted Is Nothing) Then
                Me.AtualizarLogInconsistenciaRetornandoEventosOperationCompleted = AddressOf Me.OnAtualizarLogInconsistenciaRetornandoEventosOperationCompleted
            End If
            Me.InvokeAsync("AtualizarLogInconsistenciaRetornandoEventos", New Object() {strDados, num_empresa}, Me.AtualizarLogInconsistenciaRetornandoEventosOperationCompleted, userState)
        End Sub
        
        Private Sub OnAtualizarLogInconsistenciaRetornandoEventosOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogInconsistenciaRetornandoEventosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogInconsistenciaRetornandoEventosCompleted(Me, New AtualizarLogInconsistenciaRetornandoEventosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Declared as Sub, so the reply carries no value and Invoke's results are ignored. A SOAP
        ''' fault still throws.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/RecebeDadosEvent"& _
                "os", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RecebeDadosEventos(ByVal codigo_eventoPayload As Integer, ByVal codigo_evento As Integer, ByVal num_empresa As Integer, ByVal resJson As String)
            ' Three Integers, then a String. The three Integers share a type, so swapping
            ' codigo_eventoPayload, codigo_evento or num_empresa at a call site compiles and sends
            ' the wrong values without any warning.
            Me.Invoke("RecebeDadosEventos", New Object() {codigo_eventoPayload, codigo_evento, num_empresa, resJson})
        End Sub
        
        Public Overloads Sub RecebeDadosEventosAsync(ByVal codigo_eventoPayload As Integer, ByVal codigo_evento As Integer, ByVal num_empresa As Integer, ByVal resJson As String)
            Me.RecebeDadosEventosAsync(codigo_eventoPayload, codigo_evento, num_empresa, resJson, Nothing)
        End Sub
        
        Public Overloads Sub RecebeDadosEventosAsync(ByVal codigo_eventoPayload As Integer, ByVal codigo_evento As Integer, ByVal num_empresa As Integer, ByVal resJson As String, ByVal userState As Object)
            If (Me.RecebeDadosEventosOperationCompleted Is Nothing) Then
                Me.RecebeDadosEventosOperationCompleted = AddressOf Me.OnRecebeDadosEventosOperationCompleted
            End If
            ' The argument order matches the blocking method exactly, because both are checked
            ' against the same parameter list.
            Me.InvokeAsync("RecebeDadosEventos", New Object() {codigo_eventoPayload, codigo_evento, num_empresa, resJson}, Me.RecebeDadosEventosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raised with plain AsyncCompletedEventArgs because RecebeDadosEventos has no return
        ''' value.
        ''' </summary>
        Private Sub OnRecebeDadosEventosOperationCompleted(ByVal arg As Object)
            ' With no subscriber, an error from the call is lost.
            If (Not (Me.RecebeDadosEventosCompletedEvent) Is Nothing) Then
                ' The cast is still needed to read Error, Cancelled and UserState, even though
                ' Results is never used.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' No return value exists, so plain AsyncCompletedEventArgs are raised, without a
                ' Result.
                RaiseEvent RecebeDadosEventosCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One company number in, String out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarEventosP"& _
                "orEmpresa", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarEventosPorEmpresa(ByVal num_empresa As Integer) As String
            ' num_empresa is boxed as the only element, and the request element takes the same
            ' name.
            Dim results() As Object = Me.Invoke("ConsultarEventosPorEmpresa", New Object() {num_empresa})
            ' String reply. If results(0) is Nothing, the caller receives Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarEventosPorEmpresaAsync(ByVal num_empresa As Integer)
            Me.ConsultarEventosPorEmpresaAsync(num_empresa, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarEventosPorEmpresaAsync(ByVal num_empresa As Integer, ByVal userState As Object)
            If (Me.ConsultarEventosPorEmpresaOperationCompleted Is Nothing) Then
                Me.ConsultarEventosPorEmpresaOperationCompleted = AddressOf Me.OnConsultarEventosPorEmpresaOperationCompleted
            End If
            ' Returns immediately. The reply reaches ConsultarEventosPorEmpresaCompleted through
            ' the callback below.
            Me.InvokeAsync("ConsultarEventosPorEmpresa", New Object() {num_empresa}, Me.ConsultarEventosPorEmpresaOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarEventosPorEmpresaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarEventosPorEmpresaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarEventosPorEmpresaCompleted(Me, New ConsultarEventosPorEmpresaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The byte array is wrapped as one element of the argument array, so it travels as a
        ''' single base64 value rather than being spread into separate arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogIncon"& _
                "sistenciaBuffer", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogInconsistenciaBuffer(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal buffer() As Byte) As Boolean
            ' A Nothing buffer is still one element of the array, so the argument count stays at
            ' one. The serializer writes each byte array as base64 text, about four characters for
            ' every three bytes: 3,000 bytes become 4,000 characters.
            Dim results() As Object = Me.Invoke("AtualizarLogInconsistenciaBuffer", New Object() {buffer})
            ' Boolean reply. If results(0) were Nothing, the cast would yield False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AtualizarLogInconsistenciaBufferAsync(ByVal buffer() As Byte)
            Me.AtualizarLogInconsistenciaBufferAsync(buffer, Nothing)
        End Sub
        
        Public Overloads Sub AtualizarLogInconsistenciaBufferAsync(ByVal buffer() As Byte, ByVal userState As Object)
            If (Me.AtualizarLogInconsistenciaBufferOperationCompleted Is Nothing) Then
                Me.AtualizarLogInconsistenciaBufferOperationCompleted = AddressOf Me.OnAtualizarLogInconsistenciaBufferOperationCompleted
            End If
            ' The buffer is not copied before the call. Changing its contents before the request
            ' has been serialized could change what is sent.
            Me.InvokeAsync("AtualizarLogInconsistenciaBuffer", New Object() {buffer}, Me.AtualizarLogInconsistenciaBufferOperationCompleted, userState)
        End Sub
        
        Private Sub OnAtualizarLogInconsistenciaBufferOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogInconsistenciaBufferCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with the Results array, whose index 0 holds the boxed Boolean.
                RaiseEvent AtualizarLogInconsistenciaBufferCompleted(Me, New AtualizarLogInconsistenciaBufferCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Version text in, DataSet out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarAtualiz"& _
                "acaoCriticaPorVersao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarAtualizacaoCriticaPorVersao(ByVal strNumVer As String) As System.Data.DataSet
            ' The version text is sent exactly as given. Nothing here trims or normalises it.
            Dim results() As Object = Me.Invoke("ConsultarAtualizacaoCriticaPorVersao", New Object() {strNumVer})
            ' A Nothing in results(0) gives Nothing, so check before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultarAtualizacaoCriticaPorVersaoAsync(ByVal strNumVer As String)
            Me.ConsultarAtualizacaoCriticaPorVersaoAsync(strNumVer, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarAtualizacaoCriticaPorVersaoAsync(ByVal strNumVer As String, ByVal userState As Object)
            If (Me.ConsultarAtualizacaoCriticaPorVersaoOperationCompleted Is Nothing) Then
                Me.ConsultarAtualizacaoCriticaPorVersaoOperationCompleted = AddressOf Me.OnConsultarAtualizacaoCriticaPorVersaoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarAtualizacaoCriticaPorVersao", New Object() {strNumVer}, Me.ConsultarAtualizacaoCriticaPorVersaoOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarAtualizacaoCriticaPorVersaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarAtualizacaoCriticaPorVersaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarAtualizacaoCriticaPorVersaoCompleted(Me, New ConsultarAtualizacaoCriticaPorVersaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no parameters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/TestarConexaoWsTalledex", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestarConexaoWsTalledex() As Boolean
            ' New Object(-1) {} is an empty array, with upper bound -1, matching the
            ' zero-parameter signature.
            Dim results() As Object = Me.Invoke("TestarConexaoWsTalledex", New Object(-1) {})
            ' The reply is a Boolean, but a transport failure throws instead of returning False. A
            ' caller that uses this as a connectivity check must catch WebException to learn that
            ' the connection failed. Invoke waits at most the base Timeout, 100,000 milliseconds
            ' unless changed, before that exception.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub TestarConexaoWsTalledexAsync()
            ' The only value forwarded is Nothing for userState, since the operation itself takes
            ' no arguments.
            Me.TestarConexaoWsTalledexAsync(Nothing)
        End Sub
        
        Public Overloads Sub TestarConexaoWsTalledexAsync(ByVal userState As Object)
            If (Me.TestarConexaoWsTalledexOperationCompleted Is Nothing) Then
                Me.TestarConexaoWsTalledexOperationCompleted = AddressOf Me.OnTestarConexaoWsTalledexOperationCompleted
            End If
            ' The empty argument array is still required by InvokeAsync.
            Me.InvokeAsync("TestarConexaoWsTalledex", New Object(-1) {}, Me.TestarConexaoWsTalledexOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestarConexaoWsTalledexOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestarConexaoWsTalledexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the typed arguments. Error is set when the call failed,
                ' whatever Boolean might otherwise have come back.
                RaiseEvent TestarConexaoWsTalledexCompleted(Me, New TestarConexaoWsTalledexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Company number in, Boolean out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/EmpresaCanceladaN"& _
                "oSuporteNet", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmpresaCanceladaNoSuporteNet(ByVal numeroEmpresa As Integer) As Boolean
            ' numeroEmpresa is the single element and also the name of the request element.
            Dim results() As Object = Me.Invoke("EmpresaCanceladaNoSuporteNet", New Object() {numeroEmpresa})
            ' Boolean reply. A Nothing in results(0) would read as False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub EmpresaCanceladaNoSuporteNetAsync(ByVal numeroEmpresa As Integer)
            Me.EmpresaCanceladaNoSuporteNetAsync(numeroEmpresa, Nothing)
        End Sub
        
        Public Overloads Sub EmpresaCanceladaNoSuporteNetAsync(ByVal numeroEmpresa As Integer, ByVal userState As Object)
            If (Me.EmpresaCanceladaNoSuporteNetOperationCompleted Is Nothing) Then
                Me.EmpresaCanceladaNoSuporteNetOperationCompleted = AddressOf Me.OnEmpresaCanceladaNoSuporteNetOperationCompleted
            End If
            Me.InvokeAsync("EmpresaCanceladaNoSuporteNet", New Object() {numeroEmpresa}, Me.EmpresaCanceladaNoSuporteNetOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmpresaCanceladaNoSuporteNetOperationCompleted(ByVal arg As Object)
            If (Not (Me.EmpresaCanceladaNoSuporteNetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmpresaCanceladaNoSuporteNetCompleted(Me, New EmpresaCanceladaNoSuporteNetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Company number in, DataSet out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultaModuloEm"& _
                "presaTodasDatasExpiracao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaModuloEmpresaTodasDatasExpiracao(ByVal numeroEmpresa As Integer) As System.Data.DataSet
            ' The same parameter name, numeroEmpresa, as the operation above, so both requests
            ' carry an element of that name.
            Dim results() As Object = Me.Invoke("ConsultaModuloEmpresaTodasDatasExpiracao", New Object() {numeroEmpresa})
            ' DataSet cast. A Nothing in results(0) returns Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultaModuloEmpresaTodasDatasExpiracaoAsync(ByVal numeroEmpresa As Integer)
            Me.ConsultaModuloEmpresaTodasDatasExpiracaoAsync(numeroEmpresa, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaModuloEmpresaTodasDatasExpiracaoAsync(ByVal numeroEmpresa As Integer, ByVal userState As Object)
            If (Me.ConsultaModuloEmpresaTodasDatasExpiracaoOperationCompleted Is Nothing) Then
                Me.ConsultaModuloEmpresaTodasDatasExpiracaoOperationCompleted = AddressOf Me.OnConsultaModuloEmpresaTodasDatasExpiracaoOperationCompleted
            End If
            Me.InvokeAsync("ConsultaModuloEmpresaTodasDatasExpiracao", New Object() {numeroEmpresa}, Me.ConsultaModuloEmpresaTodasDatasExpiracaoOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaModuloEmpresaTodasDatasExpiracaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaModuloEmpresaTodasDatasExpiracaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaModuloEmpresaTodasDatasExpiracaoCompleted(Me, New ConsultaModuloEmpresaTodasDatasExpiracaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Company number in, DataSet out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/BuscarMenusModul"& _
                "oEmpresa", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarMenusModuloEmpresa(ByVal Num_Emp As Integer) As System.Data.DataSet
            ' Renaming Num_Emp would change the request element name as well. In wrapped literal
            ' messages the XML element names come from these parameter names, not just from the
            ' position in the array.
            Dim results() As Object = Me.Invoke("BuscarMenusModuloEmpresa", New Object() {Num_Emp})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub BuscarMenusModuloEmpresaAsync(ByVal Num_Emp As Integer)
            Me.BuscarMenusModuloEmpresaAsync(Num_Emp, Nothing)
        End Sub
        
        Public Overloads Sub BuscarMenusModuloEmpresaAsync(ByVal Num_Emp As Integer, ByVal userState As Object)
            If (Me.BuscarMenusModuloEmpresaOperationCompleted Is Nothing) Then
                Me.BuscarMenusModuloEmpresaOperationCompleted = AddressOf Me.OnBuscarMenusModuloEmpresaOperationCompleted
            End If
            Me.InvokeAsync("BuscarMenusModuloEmpresa", New Object() {Num_Emp}, Me.BuscarMenusModuloEmpresaOperationCompleted, userState)
        End Sub
        
        Private Sub OnBuscarMenusModuloEmpresaOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscarMenusModuloEmpresaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BuscarMenusModuloEmpresaCompleted(Me, New BuscarMenusModuloEmpresaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No parameters, DataSet out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/BuscarMenusModul"& _
                "o", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarMenusModulo() As System.Data.DataSet
            ' An empty array, because the operation takes no parameters. The request body carries
            ' only the wrapper element.
            Dim results() As Object = Me.Invoke("BuscarMenusModulo", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub BuscarMenusModuloAsync()
            Me.BuscarMenusModuloAsync(Nothing)
        End Sub
        
        Public Overloads Sub BuscarMenusModuloAsync(ByVal userState As Object)
            If (Me.BuscarMenusModuloOperationCompleted Is Nothing) Then
                Me.BuscarMenusModuloOperationCompleted = AddressOf Me.OnBuscarMenusModuloOperationCompleted
            End If
            ' Uses the same empty array as the blocking form.
            Me.InvokeAsync("BuscarMenusModulo", New Object(-1) {}, Me.BuscarMenusModuloOperationCompleted, userState)
        End Sub
        
        Private Sub OnBuscarMenusModuloOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscarMenusModuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BuscarMenusModuloCompleted(Me, New BuscarMenusModuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Text payload in, Boolean out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogUsoUa"& _
                "uTemp", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogUsoUauTemp(ByVal logUsoUau As String) As Boolean
            ' One text value, named logUsoUau on the wire after the parameter.
            Dim results() As Object = Me.Invoke("AtualizarLogUsoUauTemp", New Object() {logUsoUau})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AtualizarLogUsoUauTempAsync(ByVal logUsoUau As String)
            Me.AtualizarLogUsoUauTempAsync(logUsoUau, Nothing)
        End Sub
        
        Public Overloads Sub AtualizarLogUsoUauTempAsync(ByVal logUsoUau As String, ByVal userState As Object)
            If (Me.AtualizarLogUsoUauTempOperationCompleted Is Nothing) Then
                Me.AtualizarLogUsoUauTempOperationCompleted = AddressOf Me.OnAtualizarLogUsoUauTempOperationCompleted
            End If
            Me.InvokeAsync("AtualizarLogUsoUauTemp", New Object() {logUsoUau}, Me.AtualizarLogUsoUauTempOperationCompleted, userState)
        End Sub
        
        Private Sub OnAtualizarLogUsoUauTempOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogUsoUauTempCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogUsoUauTempCompleted(Me, New AtualizarLogUsoUauTempCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Byte payload sent as base64, Boolean out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogUsoUa"& _
                "uTempBuffer", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogUsoUauTempBuffer(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal zipUsoUAU() As Byte) As Boolean
            ' zipUsoUAU travels as one base64 element named after the parameter. The bytes are
            ' passed on unchanged.
            Dim results() As Object = Me.Invoke("AtualizarLogUsoUauTempBuffer", New Object() {zipUsoUAU})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AtualizarLogUsoUauTempBufferAsync(ByVal zipUsoUAU() As Byte)
            Me.AtualizarLogUsoUauTempBufferAsync(zipUsoUAU, Nothing)
        End Sub
        
        Public Overloads Sub AtualizarLogUsoUauTempBufferAsync(ByVal zipUsoUAU() As Byte, ByVal userState As Object)
            If (Me.AtualizarLogUsoUauTempBufferOperationCompleted Is Nothing) Then
                Me.AtualizarLogUsoUauTempBufferOperationCompleted = AddressOf Me.OnAtualizarLogUsoUauTempBufferOperationCompleted
            End If
            ' Same one-element array as the blocking form. A pending call of this operation is
            ' distinguished from others only by userState.
            Me.InvokeAsync("AtualizarLogUsoUauTempBuffer", New Object() {zipUsoUAU}, Me.AtualizarLogUsoUauTempBufferOperationCompleted, userState)
        End Sub
        
        Private Sub OnAtualizarLogUsoUauTempBufferOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogUsoUauTempBufferCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogUsoUauTempBufferCompleted(Me, New AtualizarLogUsoUauTempBufferCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Text payload in, Boolean out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogSqlTe"& _
                "mp", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogSqlTemp(ByVal log As String) As Boolean
            ' The parameter is named log, so the request element is called log as well.
            Dim results() As Object = Me.Invoke("AtualizarLogSqlTemp", New Object() {log})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AtualizarLogSqlTempAsync(ByVal log As String)
            Me.AtualizarLogSqlTempAsync(log, Nothing)
        End Sub
        
        Public Overloads Sub AtualizarLogSqlTempAsync(ByVal log As String, ByVal userState As Object)
            If (Me.AtualizarLogSqlTempOperationCompleted Is Nothing) Then
                Me.AtualizarLogSqlTempOperationCompleted = AddressOf Me.OnAtualizarLogSqlTempOperationCompleted
            End If
            Me.InvokeAsync("AtualizarLogSqlTemp", New Object() {log}, Me.AtualizarLogSqlTempOperationCompleted, userState)
        End Sub
        
        Private Sub OnAtualizarLogSqlTempOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogSqlTempCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogSqlTempCompleted(Me, New AtualizarLogSqlTempCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Byte payload sent as base64, Boolean out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogSqlTe"& _
                "mpBuffer", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogSqlTempBuffer(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal zip() As Byte) As Boolean
            ' Same base64 handling as the other Buffer uploads. A 30,000-byte zip becomes 40,000
            ' characters of body text.
            Dim results() As Object = Me.Invoke("AtualizarLogSqlTempBuffer", New Object() {zip})
            ' Boolean reply. A Nothing in results(0) would read as False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AtualizarLogSqlTempBufferAsync(ByVal zip() As Byte)
            Me.AtualizarLogSqlTempBufferAsync(zip, Nothing)
        End Sub
        
        Public Overloads Sub AtualizarLogSqlTempBufferAsync(ByVal zip() As Byte, ByVal userState As Object)
            If (Me.AtualizarLogSqlTempBufferOperationCompleted Is Nothing) Then
                Me.AtualizarLogSqlTempBufferOperationCompleted = AddressOf Me.OnAtualizarLogSqlTempBufferOperationCompleted
            End If
            Me.InvokeAsync("AtualizarLogSqlTempBuffer", New Object() {zip}, Me.AtualizarLogSqlTempBufferOperationCompleted, userState)
        End Sub
        
        Private Sub OnAtualizarLogSqlTempBufferOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogSqlTempBufferCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogSqlTempBufferCompleted(Me, New AtualizarLogSqlTempBufferCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The String array is wrapped as one argument and serialized as one parameter element
        ''' holding repeated string entries. An empty array still sends the element, just with no
        ''' entries.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarProgramas"& _
                "PorCodigoParaAtualizacao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarProgramasPorCodigoParaAtualizacao(ByVal listaProgramas() As String) As System.Data.DataSet
            ' The String array is wrapped as the single element. Passing the array alone would
            ' spread its entries into separate arguments.
            Dim results() As Object = Me.Invoke("ConsultarProgramasPorCodigoParaAtualizacao", New Object() {listaProgramas})
            ' DataSet reply. A Nothing in results(0) gives Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultarProgramasPorCodigoParaAtualizacaoAsync(ByVal listaProgramas() As String)
            Me.ConsultarProgramasPorCodigoParaAtualizacaoAsync(listaProgramas, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarProgramasPorCodigoParaAtualizacaoAsync(ByVal listaProgramas() As String, ByVal userState As Object)
            If (Me.ConsultarProgramasPorCodigoParaAtualizacaoOperationCompleted Is Nothing) Then
                Me.ConsultarProgramasPorCodigoParaAtualizacaoOperationCompleted = AddressOf Me.OnConsultarProgramasPorCodigoParaAtualizacaoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarProgramasPorCodigoParaAtualizacao", New Object() {listaProgramas}, Me.ConsultarProgramasPorCodigoParaAtualizacaoOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarProgramasPorCodigoParaAtualizacaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarProgramasPorCodigoParaAtualizacaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarProgramasPorCodigoParaAtualizacaoCompleted(Me, New ConsultarProgramasPorCodigoParaAtualizacaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as the program query above: one String array argument and a DataSet reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarFormular"& _
                "iosPorCodigoParaAtualizacao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarFormulariosPorCodigoParaAtualizacao(ByVal listaFormularios() As String) As System.Data.DataSet
            ' Same one-element wrapping of the array as the program query.
            Dim results() As Object = Me.Invoke("ConsultarFormulariosPorCodigoParaAtualizacao", New Object() {listaFormularios})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultarFormulariosPorCodigoParaAtualizacaoAsync(ByVal listaFormularios() As String)
            Me.ConsultarFormulariosPorCodigoParaAtualizacaoAsync(listaFormularios, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarFormulariosPorCodigoParaAtualizacaoAsync(ByVal listaFormularios() As String, ByVal userState As Object)
            If (Me.ConsultarFormulariosPorCodigoParaAtualizacaoOperationCompleted Is Nothing) Then
                Me.ConsultarFormulariosPorCodigoParaAtualizacaoOperationCompleted = AddressOf Me.OnConsultarFormulariosPorCodigoParaAtualizacaoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarFormulariosPorCodigoParaAtualizacao", New Object() {listaFormularios}, Me.ConsultarFormulariosPorCodigoParaAtualizacaoOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarFormulariosPorCodigoParaAtualizacaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarFormulariosPorCodigoParaAtualizacaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarFormulariosPorCodigoParaAtualizacaoCompleted(Me, New ConsultarFormulariosPorCodigoParaAtualizacaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Declared as Sub, so nothing comes back. A fault still throws from Invoke, and the async
        ''' form raises plain AsyncCompletedEventArgs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogUsoAp"& _
                "iBuffer", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AtualizarLogUsoApiBuffer(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal value() As Byte)
            ' Invoke is called only for its side effect and any exception it throws. The returned
            ' array is not kept.
            Me.Invoke("AtualizarLogUsoApiBuffer", New Object() {value})
        End Sub
        
        Public Overloads Sub AtualizarLogUsoApiBufferAsync(ByVal value() As Byte)
            Me.AtualizarLogUsoApiBufferAsync(value, Nothing)
        End Sub
        
        Public Overloads Sub AtualizarLogUsoApiBufferAsync(ByVal value() As Byte, ByVal userState As Object)
            If (Me.AtualizarLogUsoApiBufferOperationCompleted Is Nothing) Then
                Me.AtualizarLogUsoApiBufferOperationCompleted = AddressOf Me.OnAtualizarLogUsoApiBufferOperationCompleted
            End If
            ' Errors from this call surface only in the Completed event's Error, so with no
            ' handler attached a failed upload goes unnoticed.
            Me.InvokeAsync("AtualizarLogUsoApiBuffer", New Object() {value}, Me.AtualizarLogUsoApiBufferOperationCompleted, userState)
        End Sub
        
        Private Sub OnAtualizarLogUsoApiBufferOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogUsoApiBufferCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' No return value exists, so the Results array is not forwarded.
                RaiseEvent AtualizarLogUsoApiBufferCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same byte payload as AtualizarLogUsoApiBuffer, but this operation returns a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/AtualizarLogUsoAp"& _
                "iBufferComRetorno", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizarLogUsoApiBufferComRetorno(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal value() As Byte) As String
            ' Same single base64 element as AtualizarLogUsoApiBuffer, under the same operation
            ' namespace.
            Dim results() As Object = Me.Invoke("AtualizarLogUsoApiBufferComRetorno", New Object() {value})
            ' String reply. A Nothing in results(0) returns Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub AtualizarLogUsoApiBufferComRetornoAsync(ByVal value() As Byte)
            Me.AtualizarLogUsoApiBufferComRetornoAsync(value, Nothing)
        End Sub
        
        Public Overloads Sub AtualizarLogUsoApiBufferComRetornoAsync(ByVal value() As Byte, ByVal userState As Object)
            If (Me.AtualizarLogUsoApiBufferComRetornoOperationCompleted Is Nothing) Then
                Me.AtualizarLogUsoApiBufferComRetornoOperationCompleted = AddressOf Me.OnAtualizarLogUsoApiBufferComRetornoOperationCompleted
            End If
            Me.InvokeAsync("AtualizarLogUsoApiBufferComRetorno", New Object() {value}, Me.AtualizarLogUsoApiBufferComRetornoOperationCompleted, userState)
        End Sub
        
        Private Sub OnAtualizarLogUsoApiBufferComRetornoOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizarLogUsoApiBufferComRetornoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizarLogUsoApiBufferComRetornoCompleted(Me, New AtualizarLogUsoApiBufferComRetornoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Declared as Sub, with one text payload and no reply value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/InserirNovidadeVe"& _
                "rsaoValtevoUsuario", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub InserirNovidadeVersaoValtevoUsuario(ByVal strDados As String)
            ' Sends strDados as the only element and ignores the returned array. A fault still
            ' throws from Invoke.
            Me.Invoke("InserirNovidadeVersaoValtevoUsuario", New Object() {strDados})
        End Sub
        
        Public Overloads Sub InserirNovidadeVersaoValtevoUsuarioAsync(ByVal strDados As String)
            Me.InserirNovidadeVersaoValtevoUsuarioAsync(strDados, Nothing)
        End Sub
        
        Public Overloads Sub InserirNovidadeVersaoValtevoUsuarioAsync(ByVal strDados As String, ByVal userState As Object)
            If (Me.InserirNovidadeVersaoValtevoUsuarioOperationCompleted Is Nothing) Then
                Me.InserirNovidadeVersaoValtevoUsuarioOperationCompleted = AddressOf Me.OnInserirNovidadeVersaoValtevoUsuarioOperationCompleted
            End If
            Me.InvokeAsync("InserirNovidadeVersaoValtevoUsuario", New Object() {strDados}, Me.InserirNovidadeVersaoValtevoUsuarioOperationCompleted, userState)
        End Sub
        
        Private Sub OnInserirNovidadeVersaoValtevoUsuarioOperationCompleted(ByVal arg As Object)
            If (Not (Me.InserirNovidadeVersaoValtevoUsuarioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' No return value exists, so plain AsyncCompletedEventArgs are raised.
                RaiseEvent InserirNovidadeVersaoValtevoUsuarioCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No parameters. The reply is a single DataTable rather than a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarNovidadeV"& _
                "ersaoValtevo", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNovidadeVersaoValtevo() As System.Data.DataTable
            ' Empty argument array for a parameterless operation.
            Dim results() As Object = Me.Invoke("ConsultarNovidadeVersaoValtevo", New Object(-1) {})
            ' DataTable cast. A Nothing in results(0) gives Nothing, so check before reading Rows.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub ConsultarNovidadeVersaoValtevoAsync()
            Me.ConsultarNovidadeVersaoValtevoAsync(Nothing)
        End Sub
        
        Public Overloads Sub ConsultarNovidadeVersaoValtevoAsync(ByVal userState As Object)
            If (Me.ConsultarNovidadeVersaoValtevoOperationCompleted Is Nothing) Then
                Me.ConsultarNovidadeVersaoValtevoOperationCompleted = AddressOf Me.OnConsultarNovidadeVersaoValtevoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNovidadeVersaoValtevo", New Object(-1) {}, Me.ConsultarNovidadeVersaoValtevoOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNovidadeVersaoValtevoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNovidadeVersaoValtevoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNovidadeVersaoValtevoCompleted(Me, New ConsultarNovidadeVersaoValtevoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a TipoVersao value and returns a DataTable.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink/ConsultarNovidadeV"& _
                "ersaoValtevoPorTipoVersao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNovidadeVersaoValtevoPorTipoVersao(ByVal tipoVersao As TipoVersao) As System.Data.DataTable
            ' tipoVersao is boxed as the only element, and the request element takes that
            ' parameter name.
            Dim results() As Object = Me.Invoke("ConsultarNovidadeVersaoValtevoPorTipoVersao", New Object() {tipoVersao})
            ' DataTable reply, cast the same way as the parameterless version above.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub ConsultarNovidadeVersaoValtevoPorTipoVersaoAsync(ByVal tipoVersao As TipoVersao)
            Me.ConsultarNovidadeVersaoValtevoPorTipoVersaoAsync(tipoVersao, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarNovidadeVersaoValtevoPorTipoVersaoAsync(ByVal tipoVersao As TipoVersao, ByVal userState As Object)
            If (Me.ConsultarNovidadeVersaoValtevoPorTipoVersaoOperationCompleted Is Nothing) Then
                Me.ConsultarNovidadeVersaoValtevoPorTipoVersaoOperationCompleted = AddressOf Me.OnConsultarNovidadeVersaoValtevoPorTipoVersaoOperationCompleted
            End If
            ' Same one-element array as the blocking method.
            Me.InvokeAsync("ConsultarNovidadeVersaoValtevoPorTipoVersao", New Object() {tipoVersao}, Me.ConsultarNovidadeVersaoValtevoPorTipoVersaoOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNovidadeVersaoValtevoPorTipoVersaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNovidadeVersaoValtevoPorTipoVersaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with the Results array, whose index 0 holds the DataTable.
                RaiseEvent ConsultarNovidadeVersaoValtevoPorTipoVersaoCompleted(Me, New ConsultarNovidadeVersaoValtevoPorTipoVersaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base CancelAsync is protected; this Public Shadows method exposes it. A call is
        ''' found by the userState it was started with.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels only the pending call registered under this userState. Pass the same object
            ' that was given to the Async overload; a different object with equal contents does
            ' not match a reference that was stored as a key.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as local. Only the host name and the effective port
        ''' are examined: the scheme and the path play no part except through the scheme's default
        ''' port.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before System.Uri is reached, since the Uri constructor throws
            ' on a null argument.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Returning False here leaves default credentials off in the constructor and makes
                ' the Url setter's test fail at its first condition.
                Return false
            End If
            ' System.Uri throws UriFormatException for a relative or malformed address. A bad
            ' address therefore fails in the constructor or in the Url setter, not at the first
            ' service call.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port or, when the address has none, the scheme default. An
            ' address with no port can only count as local with a scheme whose default port is
            ' 1024 or above.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Any other host falls through to False, including the machine's own name. The
            ' constructor then leaves UseDefaultCredentials at its base-class default.
            Return false
        End Function
    End Class
    
End Namespace
