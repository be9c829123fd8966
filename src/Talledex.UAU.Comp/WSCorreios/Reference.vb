Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSCorreios
    
    ''' <summary>
    ''' Client for the shipping service's SOAP binding. Every operation comes in two forms: a
    ''' blocking method that returns its result or fills ByRef parameters, and a pair of ...Async
    ''' overloads whose outcome arrives through the matching ...Completed event. The binding name
    ''' and namespace must agree with the service's description, or the server will not recognise
    ''' the requests. The XmlInclude entries register pessoa and coleta with the serializer, so
    ''' instances of them can be written with an xsi:type wherever the declared type is a base type.
    ''' An instance of a type the serializer does not know makes serialization throw
    ''' InvalidOperationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="AtendeClienteServiceSoapBinding", [Namespace]:="http://cliente.bean.master.sigep.bsb.correios.com.br/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(pessoa)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(coleta))>  _
    Public Class AtendeClienteService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation has one cached completion delegate. It stays Nothing until that
        ''' operation's first asynchronous call, and the same delegate is then reused for every
        ''' later call on this instance.
        ''' </summary>
        Private buscaServicosAdicionaisAtivosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Routes fechaPlpAsync completions to OnfechaPlpOperationCompleted. It stays Nothing until
        ''' the first call of the userState overload.
        ''' </summary>
        Private fechaPlpOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion delegate for calculaTarifaServicoAsync. It is built lazily in that method and
        ''' kept for the life of the instance.
        ''' </summary>
        Private calculaTarifaServicoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for validaPlpAsync. The three-argument pattern above applies
        ''' unchanged.
        ''' </summary>
        Private validaPlpOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for VerificaSeTodosObjetosCanceladosAsync. Its name keeps the operation's
        ''' leading capital letter, like the operation itself.
        ''' </summary>
        Private VerificaSeTodosObjetosCanceladosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate reused by every cancelarObjetoAsync call after the first one on this instance.
        ''' </summary>
        Private cancelarObjetoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for pesquisarParametrosPorDescricaoAsync, filled on first use.
        ''' </summary>
        Private pesquisarParametrosPorDescricaoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for atualizaPagamentoNaEntregaAsync completions. It is created once per
        ''' instance.
        ''' </summary>
        Private atualizaPagamentoNaEntregaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for obterClienteAtualizacaoAsync, whose completion carries a Date and its
        ''' presence flag.
        ''' </summary>
        Private obterClienteAtualizacaoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for verificaDisponibilidadeServicoAsync, set the first time that method runs.
        ''' </summary>
        Private verificaDisponibilidadeServicoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for fechaPlpVariosServicosAsync. It is kept separate from fechaPlp's,
        ''' because the two operations raise different events.
        ''' </summary>
        Private fechaPlpVariosServicosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for geraDigitoVerificadorEtiquetasAsync completions, built lazily.
        ''' </summary>
        Private geraDigitoVerificadorEtiquetasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for obterEmbalagemLRSAsync, the parameterless operation.
        ''' </summary>
        Private obterEmbalagemLRSOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for validaEtiquetaPLPAsync, filled on its first call.
        ''' </summary>
        Private validaEtiquetaPLPOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for buscaServicosValorDeclaradoAsync.
        ''' </summary>
        Private buscaServicosValorDeclaradoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for consultaCEPAsync completions. It is created once and reused.
        ''' </summary>
        Private consultaCEPOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for integrarUsuarioScolAsync, set on first use.
        ''' </summary>
        Private integrarUsuarioScolOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for pesquisarDimensoesServicoAsync completions.
        ''' </summary>
        Private pesquisarDimensoesServicoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for pesquisarEmbalagensPorServicoAsync.
        ''' </summary>
        Private pesquisarEmbalagensPorServicoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for atualizaRemessaAgrupadaAsync, built on first call.
        ''' </summary>
        Private atualizaRemessaAgrupadaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for solicitaPLPAsync. It is distinct from solicitaXmlPlp's cache further
        ''' down.
        ''' </summary>
        Private solicitaPLPOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for getStatusCartaoPostagemAsync completions.
        ''' </summary>
        Private getStatusCartaoPostagemOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for verificaModalTransporteAsync.
        ''' </summary>
        Private verificaModalTransporteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for buscaDataAtualAsync, the other parameterless operation.
        ''' </summary>
        Private buscaDataAtualOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for buscaTarifaValeAsync, set when that method first runs.
        ''' </summary>
        Private buscaTarifaValeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for validarPostagemSimultaneaAsync completions.
        ''' </summary>
        Private validarPostagemSimultaneaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for getStatusPLPAsync.
        ''' </summary>
        Private getStatusPLPOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for pesquisarServicosAdicionaisAsync, built lazily.
        ''' </summary>
        Private pesquisarServicosAdicionaisOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for buscaServicosXServicosAdicionaisAsync.
        ''' </summary>
        Private buscaServicosXServicosAdicionaisOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for cancelarPedidoScolAsync completions.
        ''' </summary>
        Private cancelarPedidoScolOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for bloquearObjetoAsync, filled on first use.
        ''' </summary>
        Private bloquearObjetoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for buscaContratoAsync completions.
        ''' </summary>
        Private buscaContratoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for solicitaEtiquetasAsync.
        ''' </summary>
        Private solicitaEtiquetasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for solicitaXmlPlpAsync, set on its first call.
        ''' </summary>
        Private solicitaXmlPlpOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for validarPostagemReversaAsync.
        ''' </summary>
        Private validarPostagemReversaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for buscaClienteAsync completions.
        ''' </summary>
        Private buscaClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for buscaPagamentoEntregaAsync.
        ''' </summary>
        Private buscaPagamentoEntregaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for solicitarPostagemScolAsync, built on first use.
        ''' </summary>
        Private solicitarPostagemScolOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for buscaServicosAsync. Its operation is a different one from
        ''' buscaServicosAdicionaisAtivos, whose cache comes first.
        ''' </summary>
        Private buscaServicosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for obterMensagemParametrizadaAsync completions.
        ''' </summary>
        Private obterMensagemParametrizadaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for buscaOpcoesAsync, the last operation in the class.
        ''' </summary>
        Private buscaOpcoesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is False only while default credentials were switched on automatically for a local
        ''' address. Setting UseDefaultCredentials makes it True, and so does starting with a
        ''' non-local address. Once True it never returns to False.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor has to finish before the Url assignment below, which reads and
            ' writes the address kept by the base class.
            MyBase.New
            ' The endpoint comes from the application settings, so it can be changed there or by
            ' setting Url after construction. This assignment runs through the shadowed Url setter
            ' while useDefaultCredentialsSetExplicitly still holds its default False.
            Me.Url = My.MySettings.Default.UAU_Comp_br_com_correios_apps_AtendeClienteService
            ' For a local test address, the process's default credentials are switched on and the
            ' flag is left False, so a later move to a remote address switches them off again. For
            ' any other address the flag becomes True, and the Url setter will never touch
            ' credentials.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed UseDefaultCredentials property, whose
                ' setter also sets useDefaultCredentialsSetExplicitly to True. The next line puts
                ' the flag back to False, so these two lines must stay in this order.
                Me.UseDefaultCredentials = true
                ' This must run after the line above, which set the flag to True as a side effect.
                ' With the flag left True, a later change of Url to a non-local address would keep
                ' the default credentials on.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local address, the default credentials keep the base class's setting.
                ' With the flag True, the Url setter never changes them, even if Url is later
                ' pointed at a local test host.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that a change of address can undo the default credentials the
        ''' constructor switched on for a local address. Code that reaches this object through a
        ''' base-class reference bypasses this logic.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' This class keeps no copy of the address. Reads go straight to the base value, so
                ' the shadowing affects only writes made through this type.
                Return MyBase.Url
            End Get
            Set
                ' AndAlso checks the three tests left to right and stops at the first False, so
                ' value is parsed as a Uri only when the old address is local and the flag is
                ' still False. Example: built with a localhost address on port 8080, the
                ' credentials are on and the flag is False. Setting Url to a remote host makes all
                ' three tests True and switches them off. Setting Url back to the localhost
                ' address afterwards finds the old address non-local, so they stay off.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This goes through MyBase so that useDefaultCredentialsSetExplicitly stays
                    ' False. Using Me.UseDefaultCredentials here would mark the choice as
                    ' explicit, and later Url changes would no longer be handled.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored last, after the test above has read the old one.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that the caller made a choice. The value itself
        ''' is stored in the base class unchanged.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Reads pass straight through, so this also shows any change made by the
                ' constructor or the Url setter through MyBase.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' True and False are both stored unchanged. Setting False here also counts as an
                ' explicit choice, so a caller who turns the credentials off stops the Url setter
                ' from ever touching them again.
                MyBase.UseDefaultCredentials = value
                ' After any set, the Url setter leaves the default credentials alone for the rest
                ' of this instance's life.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event buscaServicosAdicionaisAtivosCompleted As buscaServicosAdicionaisAtivosCompletedEventHandler
        
        '''<remarks/>
        Public Event fechaPlpCompleted As fechaPlpCompletedEventHandler
        
        '''<remarks/>
        Public Event calculaTarifaServicoCompleted As calculaTarifaServicoCompletedEventHandler
        
        '''<remarks/>
        Public Event validaPlpCompleted As validaPlpCompletedEventHandler
        
        '''<remarks/>
        Public Event VerificaSeTodosObjetosCanceladosCompleted As VerificaSeTodosObjetosCanceladosCompletedEventHandler
        
        '''<remarks/>
        Public Event cancelarObjetoCompleted As cancelarObjetoCompletedEventHandler
        
        '''<remarks/>
        Public Event pesquisarParametrosPorDescricaoCompleted As pesquisarParametrosPorDescricaoCompletedEventHandler
        
        '''<remarks/>
        Public Event atualizaPagamentoNaEntregaCompleted As atualizaPagamentoNaEntregaCompletedEventHandler
        
        '''<remarks/>
        Public Event obterClienteAtualizacaoCompleted As obterClienteAtualizacaoCompletedEventHandler
        
        '''<remarks/>
        Public Event verificaDisponibilidadeServicoCompleted As verificaDisponibilidadeServicoCompletedEventHandler
        
        '''<remarks/>
        Public Event fechaPlpVariosServicosCompleted As fechaPlpVariosServicosCompletedEventHandler
        
        '''<remarks/>
        Public Event geraDigitoVerificadorEtiquetasCompleted As geraDigitoVerificadorEtiquetasCompletedEventHandler
        
        '''<remarks/>
        Public Event obterEmbalagemLRSCompleted As obterEmbalagemLRSCompletedEventHandler
        
        '''<remarks/>
        Public Event validaEtiquetaPLPCompleted As validaEtiquetaPLPCompletedEventHandler
        
        '''<remarks/>
        Public Event buscaServicosValorDeclaradoCompleted As buscaServicosValorDeclaradoCompletedEventHandler
        
        '''<remarks/>
        Public Event consultaCEPCompleted As consultaCEPCompletedEventHandler
        
        '''<remarks/>
        Public Event integrarUsuarioScolCompleted As integrarUsuarioScolCompletedEventHandler
        
        '''<remarks/>
        Public Event pesquisarDimensoesServicoCompleted As pesquisarDimensoesServicoCompletedEventHandler
        
        '''<remarks/>
        Public Event pesquisarEmbalagensPorServicoCompleted As pesquisarEmbalagensPorServicoCompletedEventHandler
        
        '''<remarks/>
        Public Event atualizaRemessaAgrupadaCompleted As atualizaRemessaAgrupadaCompletedEventHandler
        
        '''<remarks/>
        Public Event solicitaPLPCompleted As solicitaPLPCompletedEventHandler
        
        '''<remarks/>
        Public Event getStatusCartaoPostagemCompleted As getStatusCartaoPostagemCompletedEventHandler
        
        '''<remarks/>
        Public Event verificaModalTransporteCompleted As verificaModalTransporteCompletedEventHandler
        
        '''<remarks/>
        Public Event buscaDataAtualCompleted As buscaDataAtualCompletedEventHandler
        
        '''<remarks/>
        Public Event buscaTarifaValeCompleted As buscaTarifaValeCompletedEventHandler
        
        '''<remarks/>
        Public Event validarPostagemSimultaneaCompleted As validarPostagemSimultaneaCompletedEventHandler
        
        '''<remarks/>
        Public Event getStatusPLPCompleted As getStatusPLPCompletedEventHandler
        
        '''<remarks/>
        Public Event pesquisarServicosAdicionaisCompleted As pesquisarServicosAdicionaisCompletedEventHandler
        
        '''<remarks/>
        Public Event buscaServicosXServicosAdicionaisCompleted As buscaServicosXServicosAdicionaisCompletedEventHandler
        
        '''<remarks/>
        Public Event cancelarPedidoScolCompleted As cancelarPedidoScolCompletedEventHandler
        
        '''<remarks/>
        Public Event bloquearObjetoCompleted As bloquearObjetoCompletedEventHandler
        
        '''<remarks/>
        Public Event buscaContratoCompleted As buscaContratoCompletedEventHandler
        
        '''<remarks/>
        Public Event solicitaEtiquetasCompleted As solicitaEtiquetasCompletedEventHandler
        
        '''<remarks/>
        Public Event solicitaXmlPlpCompleted As solicitaXmlPlpCompletedEventHandler
        
        '''<remarks/>
        Public Event validarPostagemReversaCompleted As validarPostagemReversaCompletedEventHandler
        
        '''<remarks/>
        Public Event buscaClienteCompleted As buscaClienteCompletedEventHandler
        
        '''<remarks/>
        Public Event buscaPagamentoEntregaCompleted As buscaPagamentoEntregaCompletedEventHandler
        
        '''<remarks/>
        Public Event solicitarPostagemScolCompleted As solicitarPostagemScolCompletedEventHandler
        
        '''<remarks/>
        Public Event buscaServicosCompleted As buscaServicosCompletedEventHandler
        
        '''<remarks/>
        Public Event obterMensagemParametrizadaCompleted As obterMensagemParametrizadaCompletedEventHandler
        
        '''<remarks/>
        Public Event buscaOpcoesCompleted As buscaOpcoesCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function buscaServicosAdicionaisAtivos(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> servicoAdicionalXML()
            ' The string must equal this method's name. Invoke uses it to find this method's SOAP
            ' and XML mapping, so renaming one without the other fails at run time. The array must
            ' list the arguments in parameter order. A SOAP fault from the server surfaces here as
            ' SoapException, and a transport failure as WebException. usuario and senha are sent
            ' as ordinary elements in the request body, not through the Credentials property.
            Dim results() As Object = Me.Invoke("buscaServicosAdicionaisAtivos", New Object() {usuario, senha})
            ' results(0) holds the unwrapped "return" element, deserialized as an array of
            ' servicoAdicionalXML.
            Return CType(results(0),servicoAdicionalXML())
        End Function
        
        '''<remarks/>
        Public Overloads Sub buscaServicosAdicionaisAtivosAsync(ByVal usuario As String, ByVal senha As String)
            ' Same as the overload below with no userState. The completion event will then report
            ' Nothing as UserState.
            Me.buscaServicosAdicionaisAtivosAsync(usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub buscaServicosAdicionaisAtivosAsync(ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' The delegate is built once and kept. If two threads race here, each may build one,
            ' but both point to the same method, so either works.
            If (Me.buscaServicosAdicionaisAtivosOperationCompleted Is Nothing) Then
                ' AddressOf binds the delegate to this instance, so completions started here
                ' always come back to this object's event.
                Me.buscaServicosAdicionaisAtivosOperationCompleted = AddressOf Me.OnbuscaServicosAdicionaisAtivosOperationCompleted
            End If
            ' InvokeAsync returns at once. The delegate runs later on the synchronization context
            ' that was current at this call (a UI thread, for example) and receives an
            ' InvokeCompletedEventArgs.
            Me.InvokeAsync("buscaServicosAdicionaisAtivos", New Object() {usuario, senha}, Me.buscaServicosAdicionaisAtivosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Passes the base class's completion callback on to the public event.
        ''' </summary>
        Private Sub OnbuscaServicosAdicionaisAtivosOperationCompleted(ByVal arg As Object)
            ' buscaServicosAdicionaisAtivosCompletedEvent is the hidden backing field that VB
            ' creates for the event. With no subscriber, the outcome, including any error, is
            ' dropped without notice.
            If (Not (Me.buscaServicosAdicionaisAtivosCompletedEvent) Is Nothing) Then
                ' This cast holds because InvokeAsync always hands its callback this type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. A handler
                ' should check Error and Cancelled before it reads the result.
                RaiseEvent buscaServicosAdicionaisAtivosCompleted(Me, New buscaServicosAdicionaisAtivosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub fechaPlp(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal xml As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal idPlpCliente As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal idPlpClienteSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cartaoPostagem As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal faixaEtiquetas As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByRef [return] As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByRef returnSpecified As Boolean)
            ' idPlpClienteSpecified goes into the array, but XmlIgnore keeps it off the wire. When
            ' it is False, idPlpCliente is left out of the request altogether, so 0 with the flag
            ' True and any value with the flag False are different requests. xml is a String, so
            ' any markup in it is escaped as character data, not sent as child elements.
            Dim results() As Object = Me.Invoke("fechaPlp", New Object() {xml, idPlpCliente, idPlpClienteSpecified, cartaoPostagem, faixaEtiquetas, usuario, senha})
            ' results(0) is the return value. When the response has no return element, this is the
            ' Long default, 0.
            [return] = CType(results(0),Long)
            ' results(1) reports whether the return element was present. A 0 in [return] with
            ' returnSpecified False therefore means "no value", not an id of zero.
            returnSpecified = CType(results(1),Boolean)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub fechaPlpAsync(ByVal xml As String, ByVal idPlpCliente As Long, ByVal idPlpClienteSpecified As Boolean, ByVal cartaoPostagem As String, ByVal faixaEtiquetas As String, ByVal usuario As String, ByVal senha As String)
            ' Passes Nothing as userState. InvokeAsync keeps one pending entry per userState on
            ' this instance, so a second call through this overload before the first completes
            ' fails with ArgumentException. Concurrent calls need the overload below with a
            ' distinct userState.
            Me.fechaPlpAsync(xml, idPlpCliente, idPlpClienteSpecified, cartaoPostagem, faixaEtiquetas, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub fechaPlpAsync(ByVal xml As String, ByVal idPlpCliente As Long, ByVal idPlpClienteSpecified As Boolean, ByVal cartaoPostagem As String, ByVal faixaEtiquetas As String, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Only the first call on this instance finds the field empty. Every later
            ' fechaPlpAsync call goes straight to InvokeAsync.
            If (Me.fechaPlpOperationCompleted Is Nothing) Then
                ' Points at OnfechaPlpOperationCompleted below, which turns the base callback into
                ' the fechaPlpCompleted event.
                Me.fechaPlpOperationCompleted = AddressOf Me.OnfechaPlpOperationCompleted
            End If
            ' The argument order here must match the blocking call above, including the
            ' idPlpClienteSpecified flag in third place.
            Me.InvokeAsync("fechaPlp", New Object() {xml, idPlpCliente, idPlpClienteSpecified, cartaoPostagem, faixaEtiquetas, usuario, senha}, Me.fechaPlpOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called through the delegate in fechaPlpOperationCompleted once for each finished
        ''' fechaPlpAsync call, whether it succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnfechaPlpOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the cast and the args object are skipped. RaiseEvent would
            ' do nothing in that case anyway.
            If (Not (Me.fechaPlpCompletedEvent) Is Nothing) Then
                ' arg arrives typed as Object because SendOrPostCallback takes a single Object
                ' parameter.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object wraps both out values of fechaPlp: the returned Long and its
                ' Specified flag.
                RaiseEvent fechaPlpCompleted(Me, New fechaPlpCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function calculaTarifaServico(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codAdministrativo As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codServico As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cepOrigem As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cepDestino As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal peso As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codFormato As Integer, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal codFormatoSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal comprimento As Double, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal comprimentoSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal altura As Double, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal alturaSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal largura As Double, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal larguraSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal diametro As Double, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal diametroSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codMaoPropria As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal valorDeclarado As Double, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal valorDeclaradoSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codAvisoRecebimento As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' peso is text and goes exactly as given. The Double values (comprimento, altura,
            ' largura, diametro, valorDeclarado) are written by the serializer in a
            ' culture-independent form. For example, comprimento 12.5 is sent as "12.5" under any
            ' thread culture, but a peso formatted under a comma culture is sent as "0,3". Each
            ' Double and codFormato is sent only when its Specified flag is True. codMaoPropria
            ' and codAvisoRecebimento are plain strings with no flag.
            Dim results() As Object = Me.Invoke("calculaTarifaServico", New Object() {codAdministrativo, usuario, senha, codServico, cepOrigem, cepDestino, peso, codFormato, codFormatoSpecified, comprimento, comprimentoSpecified, altura, alturaSpecified, largura, larguraSpecified, diametro, diametroSpecified, codMaoPropria, valorDeclarado, valorDeclaradoSpecified, codAvisoRecebimento})
            ' The price comes back as a single String. Any parsing of it is left to the caller.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub calculaTarifaServicoAsync(ByVal codAdministrativo As String, ByVal usuario As String, ByVal senha As String, ByVal codServico As String, ByVal cepOrigem As String, ByVal cepDestino As String, ByVal peso As String, ByVal codFormato As Integer, ByVal codFormatoSpecified As Boolean, ByVal comprimento As Double, ByVal comprimentoSpecified As Boolean, ByVal altura As Double, ByVal alturaSpecified As Boolean, ByVal largura As Double, ByVal larguraSpecified As Boolean, ByVal diametro As Double, ByVal diametroSpecified As Boolean, ByVal codMaoPropria As String, ByVal valorDeclarado As Double, ByVal valorDeclaradoSpecified As Boolean, ByVal codAvisoRecebimento As String)
            ' With 21 positional arguments plus userState, a swapped pair of Booleans still
            ' compiles. The order must match the blocking method exactly.
            Me.calculaTarifaServicoAsync(codAdministrativo, usuario, senha, codServico, cepOrigem, cepDestino, peso, codFormato, codFormatoSpecified, comprimento, comprimentoSpecified, altura, alturaSpecified, largura, larguraSpecified, diametro, diametroSpecified, codMaoPropria, valorDeclarado, valorDeclaradoSpecified, codAvisoRecebimento, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub calculaTarifaServicoAsync(ByVal codAdministrativo As String, ByVal usuario As String, ByVal senha As String, ByVal codServico As String, ByVal cepOrigem As String, ByVal cepDestino As String, ByVal peso As String, ByVal codFormato As Integer, ByVal codFormatoSpecified As Boolean, ByVal comprimento As Double, ByVal comprimentoSpecified As Boolean, ByVal altura As Double, ByVal alturaSpecified As Boolean, ByVal largura As Double, ByVal larguraSpecified As Boolean, ByVal diametro As Double, ByVal diametroSpecified As Boolean, ByVal codMaoPropria As String, ByVal valorDeclarado As Double, ByVal valorDeclaradoSpecified As Boolean, ByVal codAvisoRecebimento As String, ByVal userState As Object)
            ' The first calculaTarifaServicoAsync call on an instance creates the delegate, and
            ' later calls reuse it.
            If (Me.calculaTarifaServicoOperationCompleted Is Nothing) Then
                ' Links the callback to OncalculaTarifaServicoOperationCompleted. InvokeAsync
                ' posts to it when the request ends.
                Me.calculaTarifaServicoOperationCompleted = AddressOf Me.OncalculaTarifaServicoOperationCompleted
            End If
            ' The array must mirror the one in calculaTarifaServico above. Invoke and InvokeAsync
            ' share the same parameter mapping.
            Me.InvokeAsync("calculaTarifaServico", New Object() {codAdministrativo, usuario, senha, codServico, cepOrigem, cepDestino, peso, codFormato, codFormatoSpecified, comprimento, comprimentoSpecified, altura, alturaSpecified, largura, larguraSpecified, diametro, diametroSpecified, codMaoPropria, valorDeclarado, valorDeclaradoSpecified, codAvisoRecebimento}, Me.calculaTarifaServicoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the synchronization context captured when calculaTarifaServicoAsync was called,
        ''' once per call.
        ''' </summary>
        Private Sub OncalculaTarifaServicoOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the price result and any error are discarded here.
            If (Not (Me.calculaTarifaServicoCompletedEvent) Is Nothing) Then
                ' invokeArgs.Results holds the same one-element array that the blocking
                ' calculaTarifaServico reads, with the price String in position 0.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are copied unchanged, so a handler can match this
                ' completion to its request by the userState it passed.
                RaiseEvent calculaTarifaServicoCompleted(Me, New calculaTarifaServicoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function validaPlp(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cliente As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal numero As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal diretoria As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cartao As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal unidadePostagem As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal servico As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal servicoSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute("servicosAdicionais", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal servicosAdicionais() As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Boolean
            ' servicosAdicionais is written as one repeated "servicosAdicionais" element per
            ' entry, with no wrapper element. An empty array sends none. servico is sent only when
            ' servicoSpecified is True. cliente and diretoria are Long with no flag, so they are
            ' always sent, 0 included.
            Dim results() As Object = Me.Invoke("validaPlp", New Object() {cliente, numero, diretoria, cartao, unidadePostagem, servico, servicoSpecified, servicosAdicionais, usuario, senha})
            ' This Boolean has no Specified pair, so a response without a return element reads the
            ' same as False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub validaPlpAsync(ByVal cliente As Long, ByVal numero As String, ByVal diretoria As Long, ByVal cartao As String, ByVal unidadePostagem As String, ByVal servico As Long, ByVal servicoSpecified As Boolean, ByVal servicosAdicionais() As String, ByVal usuario As String, ByVal senha As String)
            ' With Nothing as userState, only one validaPlpAsync call can be pending at a time
            ' through this overload, for the reason given at fechaPlpAsync.
            Me.validaPlpAsync(cliente, numero, diretoria, cartao, unidadePostagem, servico, servicoSpecified, servicosAdicionais, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub validaPlpAsync(ByVal cliente As Long, ByVal numero As String, ByVal diretoria As Long, ByVal cartao As String, ByVal unidadePostagem As String, ByVal servico As Long, ByVal servicoSpecified As Boolean, ByVal servicosAdicionais() As String, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Lazy creation of the validaPlp completion delegate, done once per instance.
            If (Me.validaPlpOperationCompleted Is Nothing) Then
                ' The delegate targets OnvalidaPlpOperationCompleted, which raises
                ' validaPlpCompleted.
                Me.validaPlpOperationCompleted = AddressOf Me.OnvalidaPlpOperationCompleted
            End If
            ' These arguments match validaPlp one for one, servicoSpecified included.
            Me.InvokeAsync("validaPlp", New Object() {cliente, numero, diretoria, cartao, unidadePostagem, servico, servicoSpecified, servicosAdicionais, usuario, senha}, Me.validaPlpOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked once for each validaPlpAsync call that ends, including failures and
        ''' cancellations.
        ''' </summary>
        Private Sub OnvalidaPlpOperationCompleted(ByVal arg As Object)
            ' A validaPlpAsync call made with no handler attached gives no sign of its outcome.
            If (Not (Me.validaPlpCompletedEvent) Is Nothing) Then
                ' The cast matches what InvokeAsync passes to every completion callback in this
                ' class.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results carries one Boolean, which reads as False both for a real False and for
                ' a missing return element.
                RaiseEvent validaPlpCompleted(Me, New validaPlpCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerificaSeTodosObjetosCancelados(<System.Xml.Serialization.XmlElementAttribute("arg0", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg0() As objetoPostal) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Boolean
            ' The operation name keeps its leading capital letter; the wire name is
            ' case-sensitive. Each objetoPostal in arg0 becomes a repeated "arg0" element.
            Dim results() As Object = Me.Invoke("VerificaSeTodosObjetosCancelados", New Object() {arg0})
            ' As with validaPlp, a missing return element and False cannot be told apart.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub VerificaSeTodosObjetosCanceladosAsync(ByVal arg0() As objetoPostal)
            ' Forwards with Nothing as userState. Each objetoPostal in arg0 is still sent as its
            ' own arg0 element.
            Me.VerificaSeTodosObjetosCanceladosAsync(arg0, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub VerificaSeTodosObjetosCanceladosAsync(ByVal arg0() As objetoPostal, ByVal userState As Object)
            ' The VerificaSeTodosObjetosCancelados callback is created here on first use only.
            If (Me.VerificaSeTodosObjetosCanceladosOperationCompleted Is Nothing) Then
                ' Binds the callback to OnVerificaSeTodosObjetosCanceladosOperationCompleted on
                ' this instance.
                Me.VerificaSeTodosObjetosCanceladosOperationCompleted = AddressOf Me.OnVerificaSeTodosObjetosCanceladosOperationCompleted
            End If
            ' The single-element array wraps the whole objetoPostal array as one argument,
            ' matching the blocking method's one parameter.
            Me.InvokeAsync("VerificaSeTodosObjetosCancelados", New Object() {arg0}, Me.VerificaSeTodosObjetosCanceladosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for VerificaSeTodosObjetosCanceladosAsync, reached only through the
        ''' cached delegate.
        ''' </summary>
        Private Sub OnVerificaSeTodosObjetosCanceladosOperationCompleted(ByVal arg As Object)
            ' If nothing is subscribed, the completion is dropped without building event args.
            If (Not (Me.VerificaSeTodosObjetosCanceladosCompletedEvent) Is Nothing) Then
                ' arg is always an InvokeCompletedEventArgs when it comes from InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean in Results is read by the same rule as the blocking form: no
                ' presence flag, so a missing answer looks like False.
                RaiseEvent VerificaSeTodosObjetosCanceladosCompleted(Me, New VerificaSeTodosObjetosCanceladosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub cancelarObjeto(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal idPlp As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal idPlpSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal numeroEtiqueta As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByRef [return] As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByRef returnSpecified As Boolean)
            ' idPlp is sent only when idPlpSpecified is True. numeroEtiqueta is sent as given.
            Dim results() As Object = Me.Invoke("cancelarObjeto", New Object() {idPlp, idPlpSpecified, numeroEtiqueta, usuario, senha})
            ' results(0) is False both on a real False and when the return element is missing.
            ' Check returnSpecified to tell them apart.
            [return] = CType(results(0),Boolean)
            ' results(1) is the presence flag for the Boolean above.
            returnSpecified = CType(results(1),Boolean)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub cancelarObjetoAsync(ByVal idPlp As Long, ByVal idPlpSpecified As Boolean, ByVal numeroEtiqueta As String, ByVal usuario As String, ByVal senha As String)
            ' Nothing as userState again, so only one cancelarObjetoAsync can be pending through
            ' this overload.
            Me.cancelarObjetoAsync(idPlp, idPlpSpecified, numeroEtiqueta, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub cancelarObjetoAsync(ByVal idPlp As Long, ByVal idPlpSpecified As Boolean, ByVal numeroEtiqueta As String, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Created once. Later cancelarObjetoAsync calls reuse the stored delegate.
            If (Me.cancelarObjetoOperationCompleted Is Nothing) Then
                ' Connects completions to OncancelarObjetoOperationCompleted below.
                Me.cancelarObjetoOperationCompleted = AddressOf Me.OncancelarObjetoOperationCompleted
            End If
            ' idPlpSpecified sits right after idPlp, as in the blocking cancelarObjeto. Moving it
            ' would shift every later argument.
            Me.InvokeAsync("cancelarObjeto", New Object() {idPlp, idPlpSpecified, numeroEtiqueta, usuario, senha}, Me.cancelarObjetoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles every cancelarObjetoAsync completion on this instance.
        ''' </summary>
        Private Sub OncancelarObjetoOperationCompleted(ByVal arg As Object)
            ' The test skips the work below when cancelarObjetoCompleted has no handler.
            If (Not (Me.cancelarObjetoCompletedEvent) Is Nothing) Then
                ' arg is an Object because of the SendOrPostCallback signature. The cast restores
                ' its real type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds two values here, the Boolean answer and its Specified flag, in the
                ' order the blocking method reads them.
                RaiseEvent cancelarObjetoCompleted(Me, New cancelarObjetoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function pesquisarParametrosPorDescricao(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal prefix As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> dimensaoTO
            ' This operation takes no usuario or senha. It returns the same dimensaoTO type as
            ' pesquisarDimensoesServico.
            Dim results() As Object = Me.Invoke("pesquisarParametrosPorDescricao", New Object() {prefix})
            ' Comes back as Nothing when the response carries no return element, so callers must
            ' check before using the dimensaoTO.
            Return CType(results(0),dimensaoTO)
        End Function
        
        '''<remarks/>
        Public Overloads Sub pesquisarParametrosPorDescricaoAsync(ByVal prefix As String)
            ' Single-argument overload with Nothing as userState. It shares the one-pending-call
            ' rule described at fechaPlpAsync.
            Me.pesquisarParametrosPorDescricaoAsync(prefix, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub pesquisarParametrosPorDescricaoAsync(ByVal prefix As String, ByVal userState As Object)
            ' First-use creation of the pesquisarParametrosPorDescricao callback.
            If (Me.pesquisarParametrosPorDescricaoOperationCompleted Is Nothing) Then
                ' The callback leads to OnpesquisarParametrosPorDescricaoOperationCompleted.
                Me.pesquisarParametrosPorDescricaoOperationCompleted = AddressOf Me.OnpesquisarParametrosPorDescricaoOperationCompleted
            End If
            ' prefix is the only element of the argument array, and no usuario or senha is added.
            Me.InvokeAsync("pesquisarParametrosPorDescricao", New Object() {prefix}, Me.pesquisarParametrosPorDescricaoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called for each pesquisarParametrosPorDescricaoAsync completion.
        ''' </summary>
        Private Sub OnpesquisarParametrosPorDescricaoOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the dimensaoTO result is never read.
            If (Not (Me.pesquisarParametrosPorDescricaoCompletedEvent) Is Nothing) Then
                ' The cast turns the untyped callback argument into InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the dimensaoTO, or Nothing when the response carried none.
                RaiseEvent pesquisarParametrosPorDescricaoCompleted(Me, New pesquisarParametrosPorDescricaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function atualizaPagamentoNaEntrega(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Only usuario and senha are sent. The answer is a single String.
            Dim results() As Object = Me.Invoke("atualizaPagamentoNaEntrega", New Object() {usuario, senha})
            ' The String may be Nothing when no return element came back, so an empty reply and a
            ' missing one are different values.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub atualizaPagamentoNaEntregaAsync(ByVal usuario As String, ByVal senha As String)
            ' Forwards usuario and senha with Nothing as userState.
            Me.atualizaPagamentoNaEntregaAsync(usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub atualizaPagamentoNaEntregaAsync(ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' The atualizaPagamentoNaEntrega callback is made only on the first asynchronous call.
            If (Me.atualizaPagamentoNaEntregaOperationCompleted Is Nothing) Then
                ' Binds to OnatualizaPagamentoNaEntregaOperationCompleted for this instance.
                Me.atualizaPagamentoNaEntregaOperationCompleted = AddressOf Me.OnatualizaPagamentoNaEntregaOperationCompleted
            End If
            ' The two-element array matches the blocking form's parameter order: usuario, then
            ' senha.
            Me.InvokeAsync("atualizaPagamentoNaEntrega", New Object() {usuario, senha}, Me.atualizaPagamentoNaEntregaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives each completed atualizaPagamentoNaEntregaAsync call.
        ''' </summary>
        Private Sub OnatualizaPagamentoNaEntregaOperationCompleted(ByVal arg As Object)
            ' No handler means the String result and any fault are dropped.
            If (Not (Me.atualizaPagamentoNaEntregaCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands every callback this type, so the cast holds.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the String answer, the same value the blocking form returns.
                RaiseEvent atualizaPagamentoNaEntregaCompleted(Me, New atualizaPagamentoNaEntregaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub obterClienteAtualizacao(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cnpjCliente As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByRef [return] As Date, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByRef returnSpecified As Boolean)
            ' cnpjCliente is a String, so leading zeros survive exactly as passed.
            Dim results() As Object = Me.Invoke("obterClienteAtualizacao", New Object() {cnpjCliente, usuario, senha})
            ' A missing return element leaves the default Date, #1/1/0001#, here.
            [return] = CType(results(0),Date)
            ' returnSpecified False means the date above carries no information from the server.
            returnSpecified = CType(results(1),Boolean)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obterClienteAtualizacaoAsync(ByVal cnpjCliente As String, ByVal usuario As String, ByVal senha As String)
            ' Nothing as userState. Concurrent calls need the userState overload below, each with
            ' its own state object.
            Me.obterClienteAtualizacaoAsync(cnpjCliente, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obterClienteAtualizacaoAsync(ByVal cnpjCliente As String, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Lazy creation of the obterClienteAtualizacao callback.
            If (Me.obterClienteAtualizacaoOperationCompleted Is Nothing) Then
                ' Routes completions to OnobterClienteAtualizacaoOperationCompleted.
                Me.obterClienteAtualizacaoOperationCompleted = AddressOf Me.OnobterClienteAtualizacaoOperationCompleted
            End If
            ' cnpjCliente, usuario and senha go in the same positions as in the blocking call.
            Me.InvokeAsync("obterClienteAtualizacao", New Object() {cnpjCliente, usuario, senha}, Me.obterClienteAtualizacaoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles each obterClienteAtualizacaoAsync completion.
        ''' </summary>
        Private Sub OnobterClienteAtualizacaoOperationCompleted(ByVal arg As Object)
            ' Skipped entirely when no handler is attached to obterClienteAtualizacaoCompleted.
            If (Not (Me.obterClienteAtualizacaoCompletedEvent) Is Nothing) Then
                ' Restores the typed completion args from the Object parameter.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the Date and its Specified flag. A False flag means the Date is
                ' the default value, not a server answer.
                RaiseEvent obterClienteAtualizacaoCompleted(Me, New obterClienteAtualizacaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function verificaDisponibilidadeServico(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codAdministrativo As Integer, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal codAdministrativoSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal numeroServico As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cepOrigem As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cepDestino As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' codAdministrativo is an Integer here but a String in calculaTarifaServico. Each type
            ' follows that operation's own mapping, so the two must not be unified. The Integer is
            ' sent only when codAdministrativoSpecified is True.
            Dim results() As Object = Me.Invoke("verificaDisponibilidadeServico", New Object() {codAdministrativo, codAdministrativoSpecified, numeroServico, cepOrigem, cepDestino, usuario, senha})
            ' Returns the String reply unchanged, or Nothing when the response had no return
            ' element.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub verificaDisponibilidadeServicoAsync(ByVal codAdministrativo As Integer, ByVal codAdministrativoSpecified As Boolean, ByVal numeroServico As String, ByVal cepOrigem As String, ByVal cepDestino As String, ByVal usuario As String, ByVal senha As String)
            ' Forwards with Nothing as userState. The Specified flag still decides whether
            ' codAdministrativo is sent.
            Me.verificaDisponibilidadeServicoAsync(codAdministrativo, codAdministrativoSpecified, numeroServico, cepOrigem, cepDestino, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub verificaDisponibilidadeServicoAsync(ByVal codAdministrativo As Integer, ByVal codAdministrativoSpecified As Boolean, ByVal numeroServico As String, ByVal cepOrigem As String, ByVal cepDestino As String, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' First call only: build the verificaDisponibilidadeServico callback.
            If (Me.verificaDisponibilidadeServicoOperationCompleted Is Nothing) Then
                ' The callback targets OnverificaDisponibilidadeServicoOperationCompleted.
                Me.verificaDisponibilidadeServicoOperationCompleted = AddressOf Me.OnverificaDisponibilidadeServicoOperationCompleted
            End If
            ' codAdministrativoSpecified must stay second, right after the Integer it controls.
            Me.InvokeAsync("verificaDisponibilidadeServico", New Object() {codAdministrativo, codAdministrativoSpecified, numeroServico, cepOrigem, cepDestino, usuario, senha}, Me.verificaDisponibilidadeServicoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked once for each finished verificaDisponibilidadeServicoAsync call.
        ''' </summary>
        Private Sub OnverificaDisponibilidadeServicoOperationCompleted(ByVal arg As Object)
            ' An unsubscribed event leaves the result unread.
            If (Not (Me.verificaDisponibilidadeServicoCompletedEvent) Is Nothing) Then
                ' The cast cannot fail for arguments that come from InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the String reply that the blocking method would return.
                RaiseEvent verificaDisponibilidadeServicoCompleted(Me, New verificaDisponibilidadeServicoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub fechaPlpVariosServicos(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal xml As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal idPlpCliente As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal idPlpClienteSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cartaoPostagem As String, <System.Xml.Serialization.XmlElementAttribute("listaEtiquetas", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal listaEtiquetas() As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByRef [return] As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByRef returnSpecified As Boolean)
            ' Unlike fechaPlp, which takes one faixaEtiquetas string, this sends listaEtiquetas as
            ' one repeated element per label. An empty array sends no label elements.
            Dim results() As Object = Me.Invoke("fechaPlpVariosServicos", New Object() {xml, idPlpCliente, idPlpClienteSpecified, cartaoPostagem, listaEtiquetas, usuario, senha})
            ' The list id comes back as a Long. When the return element is absent it is 0, and the
            ' flag below is False.
            [return] = CType(results(0),Long)
            ' results(1) tells a real returned id apart from the 0 default.
            returnSpecified = CType(results(1),Boolean)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub fechaPlpVariosServicosAsync(ByVal xml As String, ByVal idPlpCliente As Long, ByVal idPlpClienteSpecified As Boolean, ByVal cartaoPostagem As String, ByVal listaEtiquetas() As String, ByVal usuario As String, ByVal senha As String)
            ' Nothing as userState. listaEtiquetas is forwarded unchanged as an array.
            Me.fechaPlpVariosServicosAsync(xml, idPlpCliente, idPlpClienteSpecified, cartaoPostagem, listaEtiquetas, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub fechaPlpVariosServicosAsync(ByVal xml As String, ByVal idPlpCliente As Long, ByVal idPlpClienteSpecified As Boolean, ByVal cartaoPostagem As String, ByVal listaEtiquetas() As String, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Builds the fechaPlpVariosServicos callback on first use.
            If (Me.fechaPlpVariosServicosOperationCompleted Is Nothing) Then
                ' Binds it to OnfechaPlpVariosServicosOperationCompleted for this instance.
                Me.fechaPlpVariosServicosOperationCompleted = AddressOf Me.OnfechaPlpVariosServicosOperationCompleted
            End If
            ' listaEtiquetas takes the fifth place, where fechaPlp has faixaEtiquetas. The two
            ' argument arrays are not interchangeable.
            Me.InvokeAsync("fechaPlpVariosServicos", New Object() {xml, idPlpCliente, idPlpClienteSpecified, cartaoPostagem, listaEtiquetas, usuario, senha}, Me.fechaPlpVariosServicosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once for each completed fechaPlpVariosServicosAsync call.
        ''' </summary>
        Private Sub OnfechaPlpVariosServicosOperationCompleted(ByVal arg As Object)
            ' No subscriber means the returned id is lost.
            If (Not (Me.fechaPlpVariosServicosCompletedEvent) Is Nothing) Then
                ' Typed view of the completion data that InvokeAsync posts.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the Long id followed by its Specified flag, as in the blocking
                ' form.
                RaiseEvent fechaPlpVariosServicosCompleted(Me, New fechaPlpVariosServicosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function geraDigitoVerificadorEtiquetas(<System.Xml.Serialization.XmlElementAttribute("etiquetas", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal etiquetas() As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Integer()
            ' etiquetas is written as repeated "etiquetas" elements in array order.
            Dim results() As Object = Me.Invoke("geraDigitoVerificadorEtiquetas", New Object() {etiquetas, usuario, senha})
            ' The result is an Integer array taken from the repeated return elements.
            Return CType(results(0),Integer())
        End Function
        
        '''<remarks/>
        Public Overloads Sub geraDigitoVerificadorEtiquetasAsync(ByVal etiquetas() As String, ByVal usuario As String, ByVal senha As String)
            ' Nothing as userState, with the etiquetas array passed through unchanged.
            Me.geraDigitoVerificadorEtiquetasAsync(etiquetas, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub geraDigitoVerificadorEtiquetasAsync(ByVal etiquetas() As String, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Creates the geraDigitoVerificadorEtiquetas callback only once.
            If (Me.geraDigitoVerificadorEtiquetasOperationCompleted Is Nothing) Then
                ' Points the callback at OngeraDigitoVerificadorEtiquetasOperationCompleted.
                Me.geraDigitoVerificadorEtiquetasOperationCompleted = AddressOf Me.OngeraDigitoVerificadorEtiquetasOperationCompleted
            End If
            ' etiquetas comes first and becomes repeated etiquetas elements, as in the blocking
            ' call.
            Me.InvokeAsync("geraDigitoVerificadorEtiquetas", New Object() {etiquetas, usuario, senha}, Me.geraDigitoVerificadorEtiquetasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles each geraDigitoVerificadorEtiquetasAsync completion.
        ''' </summary>
        Private Sub OngeraDigitoVerificadorEtiquetasOperationCompleted(ByVal arg As Object)
            ' Skips all work when nobody listens.
            If (Not (Me.geraDigitoVerificadorEtiquetasCompletedEvent) Is Nothing) Then
                ' arg is cast to the type InvokeAsync always supplies.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the Integer array of the blocking method.
                RaiseEvent geraDigitoVerificadorEtiquetasCompleted(Me, New geraDigitoVerificadorEtiquetasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function obterEmbalagemLRS() As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> embalagemLRSMaster()
            ' New Object(-1) {} is a zero-length array (upper bound -1), which is how an operation
            ' with no parameters is invoked.
            Dim results() As Object = Me.Invoke("obterEmbalagemLRS", New Object(-1) {})
            ' The result is an array of embalagemLRSMaster.
            Return CType(results(0),embalagemLRSMaster())
        End Function
        
        '''<remarks/>
        Public Overloads Sub obterEmbalagemLRSAsync()
            ' No arguments at all, only Nothing as userState.
            Me.obterEmbalagemLRSAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obterEmbalagemLRSAsync(ByVal userState As Object)
            ' Lazy creation of the obterEmbalagemLRS callback.
            If (Me.obterEmbalagemLRSOperationCompleted Is Nothing) Then
                ' Binds completions to OnobterEmbalagemLRSOperationCompleted.
                Me.obterEmbalagemLRSOperationCompleted = AddressOf Me.OnobterEmbalagemLRSOperationCompleted
            End If
            ' The empty argument array matches the blocking form above.
            Me.InvokeAsync("obterEmbalagemLRS", New Object(-1) {}, Me.obterEmbalagemLRSOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives each obterEmbalagemLRSAsync completion.
        ''' </summary>
        Private Sub OnobterEmbalagemLRSOperationCompleted(ByVal arg As Object)
            ' With no handler, the embalagemLRSMaster array is discarded.
            If (Not (Me.obterEmbalagemLRSCompletedEvent) Is Nothing) Then
                ' Typed completion args restored from the Object parameter.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) holds the embalagemLRSMaster array that the blocking form returns.
                RaiseEvent obterEmbalagemLRSCompleted(Me, New obterEmbalagemLRSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function validaEtiquetaPLP(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal numeroEtiqueta As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal idPlp As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal idPlpSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Boolean
            ' idPlp is sent only when idPlpSpecified is True. The Boolean result has no presence
            ' flag.
            Dim results() As Object = Me.Invoke("validaEtiquetaPLP", New Object() {numeroEtiqueta, idPlp, idPlpSpecified, usuario, senha})
            ' As with validaPlp, a missing return element and a real False give the same value
            ' here.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub validaEtiquetaPLPAsync(ByVal numeroEtiqueta As String, ByVal idPlp As Long, ByVal idPlpSpecified As Boolean, ByVal usuario As String, ByVal senha As String)
            ' Forwards with Nothing as userState. idPlp is still sent only when idPlpSpecified is
            ' True.
            Me.validaEtiquetaPLPAsync(numeroEtiqueta, idPlp, idPlpSpecified, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub validaEtiquetaPLPAsync(ByVal numeroEtiqueta As String, ByVal idPlp As Long, ByVal idPlpSpecified As Boolean, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' First-use creation of the validaEtiquetaPLP callback.
            If (Me.validaEtiquetaPLPOperationCompleted Is Nothing) Then
                ' Routes completions to OnvalidaEtiquetaPLPOperationCompleted.
                Me.validaEtiquetaPLPOperationCompleted = AddressOf Me.OnvalidaEtiquetaPLPOperationCompleted
            End If
            ' numeroEtiqueta comes first here, unlike cancelarObjeto, where idPlp leads. Each
            ' operation keeps its own order.
            Me.InvokeAsync("validaEtiquetaPLP", New Object() {numeroEtiqueta, idPlp, idPlpSpecified, usuario, senha}, Me.validaEtiquetaPLPOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called for every validaEtiquetaPLPAsync call that ends.
        ''' </summary>
        Private Sub OnvalidaEtiquetaPLPOperationCompleted(ByVal arg As Object)
            ' Unsubscribed events cause the Boolean result to be ignored.
            If (Not (Me.validaEtiquetaPLPCompletedEvent) Is Nothing) Then
                ' The cast holds for anything InvokeAsync posts.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the Boolean answer, with no presence flag.
                RaiseEvent validaEtiquetaPLPCompleted(Me, New validaEtiquetaPLPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function buscaServicosValorDeclarado(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String()
            ' The result is a String array, one entry per repeated return element.
            Dim results() As Object = Me.Invoke("buscaServicosValorDeclarado", New Object() {usuario, senha})
            ' The array is passed back exactly as the serializer built it from the return
            ' elements.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub buscaServicosValorDeclaradoAsync(ByVal usuario As String, ByVal senha As String)
            ' Forwards usuario and senha with Nothing as userState.
            Me.buscaServicosValorDeclaradoAsync(usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub buscaServicosValorDeclaradoAsync(ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Builds the buscaServicosValorDeclarado callback once.
            If (Me.buscaServicosValorDeclaradoOperationCompleted Is Nothing) Then
                ' Binds it to OnbuscaServicosValorDeclaradoOperationCompleted.
                Me.buscaServicosValorDeclaradoOperationCompleted = AddressOf Me.OnbuscaServicosValorDeclaradoOperationCompleted
            End If
            ' Same two-element argument array as the blocking call.
            Me.InvokeAsync("buscaServicosValorDeclarado", New Object() {usuario, senha}, Me.buscaServicosValorDeclaradoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives each buscaServicosValorDeclaradoAsync completion.
        ''' </summary>
        Private Sub OnbuscaServicosValorDeclaradoOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the String array is never surfaced.
            If (Not (Me.buscaServicosValorDeclaradoCompletedEvent) Is Nothing) Then
                ' Typed args restored from the callback's Object parameter.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the String array of the blocking form.
                RaiseEvent buscaServicosValorDeclaradoCompleted(Me, New buscaServicosValorDeclaradoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function consultaCEP(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cep As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> enderecoERP
            ' This operation takes only cep, with no usuario or senha. cep is sent as text, so
            ' leading zeros are kept, which a numeric type would lose.
            Dim results() As Object = Me.Invoke("consultaCEP", New Object() {cep})
            ' The address comes back as one enderecoERP object.
            Return CType(results(0),enderecoERP)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultaCEPAsync(ByVal cep As String)
            ' Only cep and Nothing as userState are forwarded. This operation sends no usuario or
            ' senha.
            Me.consultaCEPAsync(cep, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultaCEPAsync(ByVal cep As String, ByVal userState As Object)
            ' First call only: create the consultaCEP callback.
            If (Me.consultaCEPOperationCompleted Is Nothing) Then
                ' The callback leads to OnconsultaCEPOperationCompleted.
                Me.consultaCEPOperationCompleted = AddressOf Me.OnconsultaCEPOperationCompleted
            End If
            ' cep is the only element of the argument array, as in the blocking consultaCEP.
            Me.InvokeAsync("consultaCEP", New Object() {cep}, Me.consultaCEPOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles each consultaCEPAsync completion on this instance.
        ''' </summary>
        Private Sub OnconsultaCEPOperationCompleted(ByVal arg As Object)
            ' No handler means the enderecoERP result is dropped.
            If (Not (Me.consultaCEPCompletedEvent) Is Nothing) Then
                ' Casts arg to the type InvokeAsync always posts.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the enderecoERP, or Nothing when the response had none.
                RaiseEvent consultaCEPCompleted(Me, New consultaCEPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub integrarUsuarioScol(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codAdministrativo As Integer, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal codAdministrativoSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByRef [return] As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByRef returnSpecified As Boolean)
            ' codAdministrativo is sent only when codAdministrativoSpecified is True.
            Dim results() As Object = Me.Invoke("integrarUsuarioScol", New Object() {codAdministrativo, codAdministrativoSpecified, usuario, senha})
            ' False here is also what a missing return element produces.
            [return] = CType(results(0),Boolean)
            ' results(1) is the presence flag for the Boolean above.
            returnSpecified = CType(results(1),Boolean)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub integrarUsuarioScolAsync(ByVal codAdministrativo As Integer, ByVal codAdministrativoSpecified As Boolean, ByVal usuario As String, ByVal senha As String)
            ' Nothing as userState, with codAdministrativo and its flag forwarded in place.
            Me.integrarUsuarioScolAsync(codAdministrativo, codAdministrativoSpecified, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub integrarUsuarioScolAsync(ByVal codAdministrativo As Integer, ByVal codAdministrativoSpecified As Boolean, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Lazy creation of the integrarUsuarioScol callback.
            If (Me.integrarUsuarioScolOperationCompleted Is Nothing) Then
                ' Binds completions to OnintegrarUsuarioScolOperationCompleted.
                Me.integrarUsuarioScolOperationCompleted = AddressOf Me.OnintegrarUsuarioScolOperationCompleted
            End If
            ' The Specified flag must follow codAdministrativo directly, as in the blocking call.
            Me.InvokeAsync("integrarUsuarioScol", New Object() {codAdministrativo, codAdministrativoSpecified, usuario, senha}, Me.integrarUsuarioScolOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once for each finished integrarUsuarioScolAsync call.
        ''' </summary>
        Private Sub OnintegrarUsuarioScolOperationCompleted(ByVal arg As Object)
            ' Skipped when nothing subscribes to integrarUsuarioScolCompleted.
            If (Not (Me.integrarUsuarioScolCompletedEvent) Is Nothing) Then
                ' Typed completion args from the untyped callback argument.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the Boolean and its presence flag, in the order the blocking form
                ' reads them.
                RaiseEvent integrarUsuarioScolCompleted(Me, New integrarUsuarioScolCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function pesquisarDimensoesServico(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codigo As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal embalagem As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> dimensaoTO
            ' Neither codigo nor embalagem is checked here. Both are sent as given, and Nothing
            ' sends no element.
            Dim results() As Object = Me.Invoke("pesquisarDimensoesServico", New Object() {codigo, embalagem})
            ' Returns Nothing if the response carries no dimensaoTO.
            Return CType(results(0),dimensaoTO)
        End Function
        
        '''<remarks/>
        Public Overloads Sub pesquisarDimensoesServicoAsync(ByVal codigo As String, ByVal embalagem As String)
            ' Forwards codigo and embalagem with Nothing as userState.
            Me.pesquisarDimensoesServicoAsync(codigo, embalagem, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub pesquisarDimensoesServicoAsync(ByVal codigo As String, ByVal embalagem As String, ByVal userState As Object)
            ' Creates the pesquisarDimensoesServico callback on first use.
            If (Me.pesquisarDimensoesServicoOperationCompleted Is Nothing) Then
                ' Routes completions to OnpesquisarDimensoesServicoOperationCompleted.
                Me.pesquisarDimensoesServicoOperationCompleted = AddressOf Me.OnpesquisarDimensoesServicoOperationCompleted
            End If
            ' codigo then embalagem, the same order as the blocking form.
            Me.InvokeAsync("pesquisarDimensoesServico", New Object() {codigo, embalagem}, Me.pesquisarDimensoesServicoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives each pesquisarDimensoesServicoAsync completion.
        ''' </summary>
        Private Sub OnpesquisarDimensoesServicoOperationCompleted(ByVal arg As Object)
            ' Unsubscribed: the dimensaoTO is never read.
            If (Not (Me.pesquisarDimensoesServicoCompletedEvent) Is Nothing) Then
                ' The cast matches InvokeAsync's callback argument.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the dimensaoTO or Nothing.
                RaiseEvent pesquisarDimensoesServicoCompleted(Me, New pesquisarDimensoesServicoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function pesquisarEmbalagensPorServico(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codigo As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> tipoEmbalagem()
            ' The packaging list comes back as a tipoEmbalagem array.
            Dim results() As Object = Me.Invoke("pesquisarEmbalagensPorServico", New Object() {codigo})
            ' The tipoEmbalagem array comes back exactly as the serializer built it from the
            ' repeated return elements.
            Return CType(results(0),tipoEmbalagem())
        End Function
        
        '''<remarks/>
        Public Overloads Sub pesquisarEmbalagensPorServicoAsync(ByVal codigo As String)
            ' Only codigo and Nothing as userState.
            Me.pesquisarEmbalagensPorServicoAsync(codigo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub pesquisarEmbalagensPorServicoAsync(ByVal codigo As String, ByVal userState As Object)
            ' First-use creation of the pesquisarEmbalagensPorServico callback.
            If (Me.pesquisarEmbalagensPorServicoOperationCompleted Is Nothing) Then
                ' Binds to OnpesquisarEmbalagensPorServicoOperationCompleted.
                Me.pesquisarEmbalagensPorServicoOperationCompleted = AddressOf Me.OnpesquisarEmbalagensPorServicoOperationCompleted
            End If
            ' Single-element argument array, as in the blocking call.
            Me.InvokeAsync("pesquisarEmbalagensPorServico", New Object() {codigo}, Me.pesquisarEmbalagensPorServicoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles each pesquisarEmbalagensPorServicoAsync completion.
        ''' </summary>
        Private Sub OnpesquisarEmbalagensPorServicoOperationCompleted(ByVal arg As Object)
            ' No handler means the packaging list is dropped.
            If (Not (Me.pesquisarEmbalagensPorServicoCompletedEvent) Is Nothing) Then
                ' Typed args restored from Object.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the tipoEmbalagem array.
                RaiseEvent pesquisarEmbalagensPorServicoCompleted(Me, New pesquisarEmbalagensPorServicoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function atualizaRemessaAgrupada(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Only usuario and senha are sent. The answer is a String.
            Dim results() As Object = Me.Invoke("atualizaRemessaAgrupada", New Object() {usuario, senha})
            ' The String may be Nothing if no return element was present.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub atualizaRemessaAgrupadaAsync(ByVal usuario As String, ByVal senha As String)
            ' Forwards usuario and senha with Nothing as userState.
            Me.atualizaRemessaAgrupadaAsync(usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub atualizaRemessaAgrupadaAsync(ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' The atualizaRemessaAgrupada callback is built only once.
            If (Me.atualizaRemessaAgrupadaOperationCompleted Is Nothing) Then
                ' Points it at OnatualizaRemessaAgrupadaOperationCompleted.
                Me.atualizaRemessaAgrupadaOperationCompleted = AddressOf Me.OnatualizaRemessaAgrupadaOperationCompleted
            End If
            ' Two-element array in the blocking form's order.
            Me.InvokeAsync("atualizaRemessaAgrupada", New Object() {usuario, senha}, Me.atualizaRemessaAgrupadaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called for each atualizaRemessaAgrupadaAsync completion.
        ''' </summary>
        Private Sub OnatualizaRemessaAgrupadaOperationCompleted(ByVal arg As Object)
            ' Without subscribers, the String reply is discarded.
            If (Not (Me.atualizaRemessaAgrupadaCompletedEvent) Is Nothing) Then
                ' The cast holds for InvokeAsync callbacks.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the String reply.
                RaiseEvent atualizaRemessaAgrupadaCompleted(Me, New atualizaRemessaAgrupadaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function solicitaPLP(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal idPlpMaster As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal idPlpMasterSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal numEtiqueta As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' idPlpMaster is sent only when idPlpMasterSpecified is True. The result is returned
            ' as a String.
            Dim results() As Object = Me.Invoke("solicitaPLP", New Object() {idPlpMaster, idPlpMasterSpecified, numEtiqueta, usuario, senha})
            ' The String result is returned unparsed, or as Nothing when absent.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub solicitaPLPAsync(ByVal idPlpMaster As Long, ByVal idPlpMasterSpecified As Boolean, ByVal numEtiqueta As String, ByVal usuario As String, ByVal senha As String)
            ' Nothing as userState, with idPlpMaster and its flag forwarded in place.
            Me.solicitaPLPAsync(idPlpMaster, idPlpMasterSpecified, numEtiqueta, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub solicitaPLPAsync(ByVal idPlpMaster As Long, ByVal idPlpMasterSpecified As Boolean, ByVal numEtiqueta As String, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Lazy creation of the solicitaPLP callback.
            If (Me.solicitaPLPOperationCompleted Is Nothing) Then
                ' Binds completions to OnsolicitaPLPOperationCompleted.
                Me.solicitaPLPOperationCompleted = AddressOf Me.OnsolicitaPLPOperationCompleted
            End If
            ' idPlpMasterSpecified stays second, right after idPlpMaster.
            Me.InvokeAsync("solicitaPLP", New Object() {idPlpMaster, idPlpMasterSpecified, numEtiqueta, usuario, senha}, Me.solicitaPLPOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives each solicitaPLPAsync completion.
        ''' </summary>
        Private Sub OnsolicitaPLPOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.solicitaPLPCompletedEvent) Is Nothing) Then
                ' Typed view of the posted completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the String result of the blocking form.
                RaiseEvent solicitaPLPCompleted(Me, New solicitaPLPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub getStatusCartaoPostagem(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal numeroCartaoPostagem As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByRef [return] As statusCartao, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByRef returnSpecified As Boolean)
            ' Only the card number, usuario and senha are sent.
            Dim results() As Object = Me.Invoke("getStatusCartaoPostagem", New Object() {numeroCartaoPostagem, usuario, senha})
            ' When the return element is missing, this holds the default value of statusCartao.
            [return] = CType(results(0),statusCartao)
            ' Check this flag before trusting the statusCartao above.
            returnSpecified = CType(results(1),Boolean)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getStatusCartaoPostagemAsync(ByVal numeroCartaoPostagem As String, ByVal usuario As String, ByVal senha As String)
            ' Forwards the card number, usuario and senha with Nothing as userState.
            Me.getStatusCartaoPostagemAsync(numeroCartaoPostagem, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getStatusCartaoPostagemAsync(ByVal numeroCartaoPostagem As String, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' First-use creation of the getStatusCartaoPostagem callback.
            If (Me.getStatusCartaoPostagemOperationCompleted Is Nothing) Then
                ' Routes completions to OngetStatusCartaoPostagemOperationCompleted.
                Me.getStatusCartaoPostagemOperationCompleted = AddressOf Me.OngetStatusCartaoPostagemOperationCompleted
            End If
            ' Three inputs, no Specified flags, as in the blocking call.
            Me.InvokeAsync("getStatusCartaoPostagem", New Object() {numeroCartaoPostagem, usuario, senha}, Me.getStatusCartaoPostagemOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles each getStatusCartaoPostagemAsync completion.
        ''' </summary>
        Private Sub OngetStatusCartaoPostagemOperationCompleted(ByVal arg As Object)
            ' No subscriber means the status is lost.
            If (Not (Me.getStatusCartaoPostagemCompletedEvent) Is Nothing) Then
                ' Casts arg to InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the statusCartao and its presence flag. The enum value means
                ' nothing when the flag is False.
                RaiseEvent getStatusCartaoPostagemCompleted(Me, New getStatusCartaoPostagemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function verificaModalTransporte(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codigoServico As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cepOrigem As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cepDestino As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' codigoServico, cepOrigem and cepDestino are all Strings and are sent exactly as
            ' given.
            Dim results() As Object = Me.Invoke("verificaModalTransporte", New Object() {codigoServico, cepOrigem, cepDestino, usuario, senha})
            ' Returns the String reply or Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub verificaModalTransporteAsync(ByVal codigoServico As String, ByVal cepOrigem As String, ByVal cepDestino As String, ByVal usuario As String, ByVal senha As String)
            ' Nothing as userState. The three Strings are forwarded in order.
            Me.verificaModalTransporteAsync(codigoServico, cepOrigem, cepDestino, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub verificaModalTransporteAsync(ByVal codigoServico As String, ByVal cepOrigem As String, ByVal cepDestino As String, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Builds the verificaModalTransporte callback once.
            If (Me.verificaModalTransporteOperationCompleted Is Nothing) Then
                ' Binds it to OnverificaModalTransporteOperationCompleted.
                Me.verificaModalTransporteOperationCompleted = AddressOf Me.OnverificaModalTransporteOperationCompleted
            End If
            ' codigoServico, cepOrigem, cepDestino, usuario and senha in the blocking form's
            ' order.
            Me.InvokeAsync("verificaModalTransporte", New Object() {codigoServico, cepOrigem, cepDestino, usuario, senha}, Me.verificaModalTransporteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once for each verificaModalTransporteAsync completion.
        ''' </summary>
        Private Sub OnverificaModalTransporteOperationCompleted(ByVal arg As Object)
            ' Unsubscribed: the reply is not delivered.
            If (Not (Me.verificaModalTransporteCompletedEvent) Is Nothing) Then
                ' The cast matches InvokeAsync's argument.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the String reply.
                RaiseEvent verificaModalTransporteCompleted(Me, New verificaModalTransporteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub buscaDataAtual(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByRef [return] As Date, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByRef returnSpecified As Boolean)
            ' This has no inputs, so it uses a zero-length argument array.
            Dim results() As Object = Me.Invoke("buscaDataAtual", New Object(-1) {})
            ' A missing return element leaves the default Date, #1/1/0001#.
            [return] = CType(results(0),Date)
            ' returnSpecified False means no date came back.
            returnSpecified = CType(results(1),Boolean)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub buscaDataAtualAsync()
            ' No inputs, only Nothing as userState.
            Me.buscaDataAtualAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub buscaDataAtualAsync(ByVal userState As Object)
            ' Lazy creation of the buscaDataAtual callback.
            If (Me.buscaDataAtualOperationCompleted Is Nothing) Then
                ' Routes completions to OnbuscaDataAtualOperationCompleted.
                Me.buscaDataAtualOperationCompleted = AddressOf Me.OnbuscaDataAtualOperationCompleted
            End If
            ' Same empty argument array as the blocking buscaDataAtual.
            Me.InvokeAsync("buscaDataAtual", New Object(-1) {}, Me.buscaDataAtualOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives each buscaDataAtualAsync completion.
        ''' </summary>
        Private Sub OnbuscaDataAtualOperationCompleted(ByVal arg As Object)
            ' With no handler, the date is dropped.
            If (Not (Me.buscaDataAtualCompletedEvent) Is Nothing) Then
                ' Typed completion args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the Date and its Specified flag. A False flag leaves the default
                ' Date in place.
                RaiseEvent buscaDataAtualCompleted(Me, New buscaDataAtualCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function buscaTarifaVale(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codAdministrativo As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codServico As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cepOrigem As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cepDestino As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal peso As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codFormato As Integer, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal codFormatoSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal comprimento As Double, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal comprimentoSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal altura As Double, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal alturaSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal largura As Double, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal larguraSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal valorDeclarado As Double, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal valorDeclaradoSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal servicoAdicional As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> valePostal
            ' This looks like calculaTarifaServico but differs in position and content: there is
            ' no diametro, no codMaoPropria and no codAvisoRecebimento, and a single
            ' servicoAdicional comes last. An argument list cannot be reused between the two. peso
            ' is text, while the Doubles are written culture-independently.
            Dim results() As Object = Me.Invoke("buscaTarifaVale", New Object() {codAdministrativo, usuario, senha, codServico, cepOrigem, cepDestino, peso, codFormato, codFormatoSpecified, comprimento, comprimentoSpecified, altura, alturaSpecified, largura, larguraSpecified, valorDeclarado, valorDeclaradoSpecified, servicoAdicional})
            ' The answer is a valePostal object, not a String as in calculaTarifaServico.
            Return CType(results(0),valePostal)
        End Function
        
        '''<remarks/>
        Public Overloads Sub buscaTarifaValeAsync(ByVal codAdministrativo As String, ByVal usuario As String, ByVal senha As String, ByVal codServico As String, ByVal cepOrigem As String, ByVal cepDestino As String, ByVal peso As String, ByVal codFormato As Integer, ByVal codFormatoSpecified As Boolean, ByVal comprimento As Double, ByVal comprimentoSpecified As Boolean, ByVal altura As Double, ByVal alturaSpecified As Boolean, ByVal largura As Double, ByVal larguraSpecified As Boolean, ByVal valorDeclarado As Double, ByVal valorDeclaradoSpecified As Boolean, ByVal servicoAdicional As String)
            ' Forwards all 18 operation arguments plus Nothing as userState. The order differs
            ' from calculaTarifaServicoAsync from diametro onward.
            Me.buscaTarifaValeAsync(codAdministrativo, usuario, senha, codServico, cepOrigem, cepDestino, peso, codFormato, codFormatoSpecified, comprimento, comprimentoSpecified, altura, alturaSpecified, largura, larguraSpecified, valorDeclarado, valorDeclaradoSpecified, servicoAdicional, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub buscaTarifaValeAsync(ByVal codAdministrativo As String, ByVal usuario As String, ByVal senha As String, ByVal codServico As String, ByVal cepOrigem As String, ByVal cepDestino As String, ByVal peso As String, ByVal codFormato As Integer, ByVal codFormatoSpecified As Boolean, ByVal comprimento As Double, ByVal comprimentoSpecified As Boolean, ByVal altura As Double, ByVal alturaSpecified As Boolean, ByVal largura As Double, ByVal larguraSpecified As Boolean, ByVal valorDeclarado As Double, ByVal valorDeclaradoSpecified As Boolean, ByVal servicoAdicional As String, ByVal userState As Object)
            ' First-use creation of the buscaTarifaVale callback.
            If (Me.buscaTarifaValeOperationCompleted Is Nothing) Then
                ' Binds completions to OnbuscaTarifaValeOperationCompleted.
                Me.buscaTarifaValeOperationCompleted = AddressOf Me.OnbuscaTarifaValeOperationCompleted
            End If
            ' This array must mirror the blocking buscaTarifaVale exactly. Each Double is paired
            ' with its own Specified flag.
            Me.InvokeAsync("buscaTarifaVale", New Object() {codAdministrativo, usuario, senha, codServico, cepOrigem, cepDestino, peso, codFormato, codFormatoSpecified, comprimento, comprimentoSpecified, altura, alturaSpecified, largura, larguraSpecified, valorDeclarado, valorDeclaradoSpecified, servicoAdicional}, Me.buscaTarifaValeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles each buscaTarifaValeAsync completion.
        ''' </summary>
        Private Sub OnbuscaTarifaValeOperationCompleted(ByVal arg As Object)
            ' No subscriber means the valePostal result is discarded.
            If (Not (Me.buscaTarifaValeCompletedEvent) Is Nothing) Then
                ' The cast holds for callbacks posted by InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the valePostal object, or Nothing when absent.
                RaiseEvent buscaTarifaValeCompleted(Me, New buscaTarifaValeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub validarPostagemSimultanea(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codAdministrativo As Integer, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal codAdministrativoSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codigoServico As Integer, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal codigoServicoSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal idCartaoPostagem As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cepDestinatario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal coleta As coletaSimultanea, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByRef [return] As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByRef returnSpecified As Boolean)
            ' codAdministrativo and codigoServico are each sent only when their Specified flag is
            ' True. coleta is serialized as a nested coletaSimultanea element.
            Dim results() As Object = Me.Invoke("validarPostagemSimultanea", New Object() {codAdministrativo, codAdministrativoSpecified, codigoServico, codigoServicoSpecified, idCartaoPostagem, cepDestinatario, coleta, usuario, senha})
            ' A missing return element yields False, the same as a negative answer.
            [return] = CType(results(0),Boolean)
            ' results(1) separates a real False from a missing one.
            returnSpecified = CType(results(1),Boolean)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub validarPostagemSimultaneaAsync(ByVal codAdministrativo As Integer, ByVal codAdministrativoSpecified As Boolean, ByVal codigoServico As Integer, ByVal codigoServicoSpecified As Boolean, ByVal idCartaoPostagem As String, ByVal cepDestinatario As String, ByVal coleta As coletaSimultanea, ByVal usuario As String, ByVal senha As String)
            ' Nothing as userState. coleta is forwarded by reference, unchanged.
            Me.validarPostagemSimultaneaAsync(codAdministrativo, codAdministrativoSpecified, codigoServico, codigoServicoSpecified, idCartaoPostagem, cepDestinatario, coleta, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub validarPostagemSimultaneaAsync(ByVal codAdministrativo As Integer, ByVal codAdministrativoSpecified As Boolean, ByVal codigoServico As Integer, ByVal codigoServicoSpecified As Boolean, ByVal idCartaoPostagem As String, ByVal cepDestinatario As String, ByVal coleta As coletaSimultanea, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Lazy creation of the validarPostagemSimultanea callback.
            If (Me.validarPostagemSimultaneaOperationCompleted Is Nothing) Then
                ' Routes completions to OnvalidarPostagemSimultaneaOperationCompleted.
                Me.validarPostagemSimultaneaOperationCompleted = AddressOf Me.OnvalidarPostagemSimultaneaOperationCompleted
            End If
            ' Two Integer/flag pairs come first, each flag right after its value, as in the
            ' blocking call.
            Me.InvokeAsync("validarPostagemSimultanea", New Object() {codAdministrativo, codAdministrativoSpecified, codigoServico, codigoServicoSpecified, idCartaoPostagem, cepDestinatario, coleta, usuario, senha}, Me.validarPostagemSimultaneaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once for each validarPostagemSimultaneaAsync completion.
        ''' </summary>
        Private Sub OnvalidarPostagemSimultaneaOperationCompleted(ByVal arg As Object)
            ' Skipped when nothing subscribes.
            If (Not (Me.validarPostagemSimultaneaCompletedEvent) Is Nothing) Then
                ' Typed view of the callback argument.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the Boolean answer and its presence flag.
                RaiseEvent validarPostagemSimultaneaCompleted(Me, New validarPostagemSimultaneaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub getStatusPLP(<System.Xml.Serialization.XmlElementAttribute("arg0", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg0() As objetoPostal, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg1 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByRef [return] As statusPlp, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByRef returnSpecified As Boolean)
            ' arg0 and arg1 keep these names on the wire. Each objetoPostal in arg0 becomes a
            ' repeated "arg0" element.
            Dim results() As Object = Me.Invoke("getStatusPLP", New Object() {arg0, arg1})
            ' When the return element is missing, this holds the default value of statusPlp.
            [return] = CType(results(0),statusPlp)
            ' Check this flag before using the status above.
            returnSpecified = CType(results(1),Boolean)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getStatusPLPAsync(ByVal arg0() As objetoPostal, ByVal arg1 As String)
            ' Forwards arg0 and arg1 with Nothing as userState.
            Me.getStatusPLPAsync(arg0, arg1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getStatusPLPAsync(ByVal arg0() As objetoPostal, ByVal arg1 As String, ByVal userState As Object)
            ' Builds the getStatusPLP callback on first use.
            If (Me.getStatusPLPOperationCompleted Is Nothing) Then
                ' Binds it to OngetStatusPLPOperationCompleted.
                Me.getStatusPLPOperationCompleted = AddressOf Me.OngetStatusPLPOperationCompleted
            End If
            ' arg0 and arg1 keep the blocking method's order.
            Me.InvokeAsync("getStatusPLP", New Object() {arg0, arg1}, Me.getStatusPLPOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives each getStatusPLPAsync completion.
        ''' </summary>
        Private Sub OngetStatusPLPOperationCompleted(ByVal arg As Object)
            ' No handler means the statusPlp is dropped.
            If (Not (Me.getStatusPLPCompletedEvent) Is Nothing) Then
                ' Casts arg to the type InvokeAsync posts.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the statusPlp followed by its Specified flag.
                RaiseEvent getStatusPLPCompleted(Me, New getStatusPLPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function pesquisarServicosAdicionais(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codigo As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> servicoAdicionalTO()
            ' codigo is the only input; no usuario or senha is sent.
            Dim results() As Object = Me.Invoke("pesquisarServicosAdicionais", New Object() {codigo})
            ' The servicoAdicionalTO array comes back exactly as the serializer built it.
            Return CType(results(0),servicoAdicionalTO())
        End Function
        
        '''<remarks/>
        Public Overloads Sub pesquisarServicosAdicionaisAsync(ByVal codigo As String)
            ' Only codigo and Nothing as userState.
            Me.pesquisarServicosAdicionaisAsync(codigo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub pesquisarServicosAdicionaisAsync(ByVal codigo As String, ByVal userState As Object)
            ' First-use creation of the pesquisarServicosAdicionais callback.
            If (Me.pesquisarServicosAdicionaisOperationCompleted Is Nothing) Then
                ' Routes completions to OnpesquisarServicosAdicionaisOperationCompleted.
                Me.pesquisarServicosAdicionaisOperationCompleted = AddressOf Me.OnpesquisarServicosAdicionaisOperationCompleted
            End If
            ' Single-element argument array.
            Me.InvokeAsync("pesquisarServicosAdicionais", New Object() {codigo}, Me.pesquisarServicosAdicionaisOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles each pesquisarServicosAdicionaisAsync completion.
        ''' </summary>
        Private Sub OnpesquisarServicosAdicionaisOperationCompleted(ByVal arg As Object)
            ' Without subscribers, the result is ignored.
            If (Not (Me.pesquisarServicosAdicionaisCompletedEvent) Is Nothing) Then
                ' Typed completion args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the servicoAdicionalTO array.
                RaiseEvent pesquisarServicosAdicionaisCompleted(Me, New pesquisarServicosAdicionaisCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function buscaServicosXServicosAdicionais(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String()
            ' The result is a String array built from the repeated return elements.
            Dim results() As Object = Me.Invoke("buscaServicosXServicosAdicionais", New Object() {usuario, senha})
            ' The String array comes back exactly as the serializer built it from the return
            ' elements.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub buscaServicosXServicosAdicionaisAsync(ByVal usuario As String, ByVal senha As String)
            ' Forwards usuario and senha with Nothing as userState.
            Me.buscaServicosXServicosAdicionaisAsync(usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub buscaServicosXServicosAdicionaisAsync(ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Lazy creation of the buscaServicosXServicosAdicionais callback.
            If (Me.buscaServicosXServicosAdicionaisOperationCompleted Is Nothing) Then
                ' Binds to OnbuscaServicosXServicosAdicionaisOperationCompleted.
                Me.buscaServicosXServicosAdicionaisOperationCompleted = AddressOf Me.OnbuscaServicosXServicosAdicionaisOperationCompleted
            End If
            ' Two-element array in the blocking form's order.
            Me.InvokeAsync("buscaServicosXServicosAdicionais", New Object() {usuario, senha}, Me.buscaServicosXServicosAdicionaisOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once for each buscaServicosXServicosAdicionaisAsync completion.
        ''' </summary>
        Private Sub OnbuscaServicosXServicosAdicionaisOperationCompleted(ByVal arg As Object)
            ' Skipped with no handler attached.
            If (Not (Me.buscaServicosXServicosAdicionaisCompletedEvent) Is Nothing) Then
                ' Cast to the type InvokeAsync always supplies.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the String array.
                RaiseEvent buscaServicosXServicosAdicionaisCompleted(Me, New buscaServicosXServicosAdicionaisCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelarPedidoScol(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codAdministrativo As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal idPostagem As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal tipo As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> retornoCancelamento
            ' All five inputs are Strings, so idPostagem and codAdministrativo are sent exactly as
            ' given. The result is a retornoCancelamento object.
            Dim results() As Object = Me.Invoke("cancelarPedidoScol", New Object() {codAdministrativo, idPostagem, tipo, usuario, senha})
            ' Returns the retornoCancelamento, or Nothing when the response had none.
            Return CType(results(0),retornoCancelamento)
        End Function
        
        '''<remarks/>
        Public Overloads Sub cancelarPedidoScolAsync(ByVal codAdministrativo As String, ByVal idPostagem As String, ByVal tipo As String, ByVal usuario As String, ByVal senha As String)
            ' Nothing as userState, with the five Strings forwarded in order.
            Me.cancelarPedidoScolAsync(codAdministrativo, idPostagem, tipo, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub cancelarPedidoScolAsync(ByVal codAdministrativo As String, ByVal idPostagem As String, ByVal tipo As String, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Builds the cancelarPedidoScol callback once.
            If (Me.cancelarPedidoScolOperationCompleted Is Nothing) Then
                ' Routes completions to OncancelarPedidoScolOperationCompleted.
                Me.cancelarPedidoScolOperationCompleted = AddressOf Me.OncancelarPedidoScolOperationCompleted
            End If
            ' codAdministrativo, idPostagem and tipo come before usuario and senha, as in the
            ' blocking call.
            Me.InvokeAsync("cancelarPedidoScol", New Object() {codAdministrativo, idPostagem, tipo, usuario, senha}, Me.cancelarPedidoScolOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives each cancelarPedidoScolAsync completion.
        ''' </summary>
        Private Sub OncancelarPedidoScolOperationCompleted(ByVal arg As Object)
            ' No subscriber means the cancellation result is dropped.
            If (Not (Me.cancelarPedidoScolCompletedEvent) Is Nothing) Then
                ' Typed view of the posted data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the retornoCancelamento, or Nothing.
                RaiseEvent cancelarPedidoScolCompleted(Me, New cancelarPedidoScolCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function bloquearObjeto(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal numeroEtiqueta As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal idPlp As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal idPlpSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal tipoBloqueio As tipoBloqueio, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal tipoBloqueioSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal acao As acao, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal acaoSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' tipoBloqueio and acao are sent only when their Specified flags are True. When a flag
            ' is False, the enum value is left out rather than sent as its default member. idPlp
            ' follows the same rule.
            Dim results() As Object = Me.Invoke("bloquearObjeto", New Object() {numeroEtiqueta, idPlp, idPlpSpecified, tipoBloqueio, tipoBloqueioSpecified, acao, acaoSpecified, usuario, senha})
            ' The outcome comes back as a String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub bloquearObjetoAsync(ByVal numeroEtiqueta As String, ByVal idPlp As Long, ByVal idPlpSpecified As Boolean, ByVal tipoBloqueio As tipoBloqueio, ByVal tipoBloqueioSpecified As Boolean, ByVal acao As acao, ByVal acaoSpecified As Boolean, ByVal usuario As String, ByVal senha As String)
            ' Forwards three value/flag pairs and Nothing as userState.
            Me.bloquearObjetoAsync(numeroEtiqueta, idPlp, idPlpSpecified, tipoBloqueio, tipoBloqueioSpecified, acao, acaoSpecified, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub bloquearObjetoAsync(ByVal numeroEtiqueta As String, ByVal idPlp As Long, ByVal idPlpSpecified As Boolean, ByVal tipoBloqueio As tipoBloqueio, ByVal tipoBloqueioSpecified As Boolean, ByVal acao As acao, ByVal acaoSpecified As Boolean, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' First-use creation of the bloquearObjeto callback.
            If (Me.bloquearObjetoOperationCompleted Is Nothing) Then
                ' Binds completions to OnbloquearObjetoOperationCompleted.
                Me.bloquearObjetoOperationCompleted = AddressOf Me.OnbloquearObjetoOperationCompleted
            End If
            ' Each flag follows its value: idPlp, tipoBloqueio and acao. A shifted flag would be
            ' cast to the wrong type in the mapping.
            Me.InvokeAsync("bloquearObjeto", New Object() {numeroEtiqueta, idPlp, idPlpSpecified, tipoBloqueio, tipoBloqueioSpecified, acao, acaoSpecified, usuario, senha}, Me.bloquearObjetoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles each bloquearObjetoAsync completion.
        ''' </summary>
        Private Sub OnbloquearObjetoOperationCompleted(ByVal arg As Object)
            ' Skipped when nothing subscribes.
            If (Not (Me.bloquearObjetoCompletedEvent) Is Nothing) Then
                ' Cast restores the typed completion args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the String outcome.
                RaiseEvent bloquearObjetoCompleted(Me, New bloquearObjetoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function buscaContrato(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal numero As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal diretoria As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> contratoERP
            ' diretoria is a Long with no flag, so it is always sent, 0 included.
            Dim results() As Object = Me.Invoke("buscaContrato", New Object() {numero, diretoria, usuario, senha})
            ' The contract comes back as one contratoERP object.
            Return CType(results(0),contratoERP)
        End Function
        
        '''<remarks/>
        Public Overloads Sub buscaContratoAsync(ByVal numero As String, ByVal diretoria As Long, ByVal usuario As String, ByVal senha As String)
            ' Forwards numero, diretoria, usuario and senha with Nothing as userState.
            Me.buscaContratoAsync(numero, diretoria, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub buscaContratoAsync(ByVal numero As String, ByVal diretoria As Long, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Lazy creation of the buscaContrato callback.
            If (Me.buscaContratoOperationCompleted Is Nothing) Then
                ' Routes completions to OnbuscaContratoOperationCompleted.
                Me.buscaContratoOperationCompleted = AddressOf Me.OnbuscaContratoOperationCompleted
            End If
            ' diretoria is a Long with no flag here, so it is always sent.
            Me.InvokeAsync("buscaContrato", New Object() {numero, diretoria, usuario, senha}, Me.buscaContratoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once for each buscaContratoAsync completion.
        ''' </summary>
        Private Sub OnbuscaContratoOperationCompleted(ByVal arg As Object)
            ' Without a handler, the contratoERP is dropped.
            If (Not (Me.buscaContratoCompletedEvent) Is Nothing) Then
                ' Typed completion args from Object.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the contratoERP, or Nothing.
                RaiseEvent buscaContratoCompleted(Me, New buscaContratoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function solicitaEtiquetas(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal tipoDestinatario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal identificador As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal idServico As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal idServicoSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal qtdEtiquetas As Integer, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal qtdEtiquetasSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' idServico and qtdEtiquetas are sent only when their Specified flags are True. The
            ' labels come back together in a single String.
            Dim results() As Object = Me.Invoke("solicitaEtiquetas", New Object() {tipoDestinatario, identificador, idServico, idServicoSpecified, qtdEtiquetas, qtdEtiquetasSpecified, usuario, senha})
            ' The labels arrive as one String. Splitting it, if needed, is left to the caller.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub solicitaEtiquetasAsync(ByVal tipoDestinatario As String, ByVal identificador As String, ByVal idServico As Long, ByVal idServicoSpecified As Boolean, ByVal qtdEtiquetas As Integer, ByVal qtdEtiquetasSpecified As Boolean, ByVal usuario As String, ByVal senha As String)
            ' Nothing as userState, with two value/flag pairs in place.
            Me.solicitaEtiquetasAsync(tipoDestinatario, identificador, idServico, idServicoSpecified, qtdEtiquetas, qtdEtiquetasSpecified, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub solicitaEtiquetasAsync(ByVal tipoDestinatario As String, ByVal identificador As String, ByVal idServico As Long, ByVal idServicoSpecified As Boolean, ByVal qtdEtiquetas As Integer, ByVal qtdEtiquetasSpecified As Boolean, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' First-use creation of the solicitaEtiquetas callback.
            If (Me.solicitaEtiquetasOperationCompleted Is Nothing) Then
                ' Binds to OnsolicitaEtiquetasOperationCompleted.
                Me.solicitaEtiquetasOperationCompleted = AddressOf Me.OnsolicitaEtiquetasOperationCompleted
            End If
            ' idServico and qtdEtiquetas are each followed by their flag, matching the blocking
            ' call.
            Me.InvokeAsync("solicitaEtiquetas", New Object() {tipoDestinatario, identificador, idServico, idServicoSpecified, qtdEtiquetas, qtdEtiquetasSpecified, usuario, senha}, Me.solicitaEtiquetasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives each solicitaEtiquetasAsync completion.
        ''' </summary>
        Private Sub OnsolicitaEtiquetasOperationCompleted(ByVal arg As Object)
            ' No handler means the label String is lost.
            If (Not (Me.solicitaEtiquetasCompletedEvent) Is Nothing) Then
                ' Cast to the type InvokeAsync posts.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the String of labels.
                RaiseEvent solicitaEtiquetasCompleted(Me, New solicitaEtiquetasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function solicitaXmlPlp(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal idPlpMaster As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal idPlpMasterSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' idPlpMaster is sent only when idPlpMasterSpecified is True. The list's XML comes
            ' back as a String.
            Dim results() As Object = Me.Invoke("solicitaXmlPlp", New Object() {idPlpMaster, idPlpMasterSpecified, usuario, senha})
            ' Returns the XML as text. It is not parsed here.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub solicitaXmlPlpAsync(ByVal idPlpMaster As Long, ByVal idPlpMasterSpecified As Boolean, ByVal usuario As String, ByVal senha As String)
            ' Forwards idPlpMaster, its flag and the credentials with Nothing as userState.
            Me.solicitaXmlPlpAsync(idPlpMaster, idPlpMasterSpecified, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub solicitaXmlPlpAsync(ByVal idPlpMaster As Long, ByVal idPlpMasterSpecified As Boolean, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Builds the solicitaXmlPlp callback once.
            If (Me.solicitaXmlPlpOperationCompleted Is Nothing) Then
                ' Routes completions to OnsolicitaXmlPlpOperationCompleted.
                Me.solicitaXmlPlpOperationCompleted = AddressOf Me.OnsolicitaXmlPlpOperationCompleted
            End If
            ' Four-element array in the blocking form's order.
            Me.InvokeAsync("solicitaXmlPlp", New Object() {idPlpMaster, idPlpMasterSpecified, usuario, senha}, Me.solicitaXmlPlpOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once for each solicitaXmlPlpAsync completion.
        ''' </summary>
        Private Sub OnsolicitaXmlPlpOperationCompleted(ByVal arg As Object)
            ' Skipped when nobody listens.
            If (Not (Me.solicitaXmlPlpCompletedEvent) Is Nothing) Then
                ' Typed completion args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the XML String.
                RaiseEvent solicitaXmlPlpCompleted(Me, New solicitaXmlPlpCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub validarPostagemReversa(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codAdministrativo As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codigoServico As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cepDestinatario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal idCartaoPostagem As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal coleta As coletaReversa, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByRef [return] As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByRef returnSpecified As Boolean)
            ' coleta is serialized as a nested coletaReversa element. All other inputs are Strings
            ' sent as given.
            Dim results() As Object = Me.Invoke("validarPostagemReversa", New Object() {codAdministrativo, codigoServico, cepDestinatario, idCartaoPostagem, coleta, usuario, senha})
            ' False here also covers a missing return element.
            [return] = CType(results(0),Boolean)
            ' results(1) tells the two cases above apart.
            returnSpecified = CType(results(1),Boolean)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub validarPostagemReversaAsync(ByVal codAdministrativo As String, ByVal codigoServico As String, ByVal cepDestinatario As String, ByVal idCartaoPostagem As String, ByVal coleta As coletaReversa, ByVal usuario As String, ByVal senha As String)
            ' Nothing as userState. coleta is forwarded unchanged.
            Me.validarPostagemReversaAsync(codAdministrativo, codigoServico, cepDestinatario, idCartaoPostagem, coleta, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub validarPostagemReversaAsync(ByVal codAdministrativo As String, ByVal codigoServico As String, ByVal cepDestinatario As String, ByVal idCartaoPostagem As String, ByVal coleta As coletaReversa, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Lazy creation of the validarPostagemReversa callback.
            If (Me.validarPostagemReversaOperationCompleted Is Nothing) Then
                ' Binds completions to OnvalidarPostagemReversaOperationCompleted.
                Me.validarPostagemReversaOperationCompleted = AddressOf Me.OnvalidarPostagemReversaOperationCompleted
            End If
            ' coleta takes the fifth place, before usuario and senha, as in the blocking call.
            Me.InvokeAsync("validarPostagemReversa", New Object() {codAdministrativo, codigoServico, cepDestinatario, idCartaoPostagem, coleta, usuario, senha}, Me.validarPostagemReversaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles each validarPostagemReversaAsync completion.
        ''' </summary>
        Private Sub OnvalidarPostagemReversaOperationCompleted(ByVal arg As Object)
            ' No subscriber means the answer is dropped.
            If (Not (Me.validarPostagemReversaCompletedEvent) Is Nothing) Then
                ' Cast to InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the Boolean answer and its presence flag.
                RaiseEvent validarPostagemReversaCompleted(Me, New validarPostagemReversaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function buscaCliente(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal idContrato As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal idCartaoPostagem As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> clienteERP
            ' idContrato and idCartaoPostagem are Strings, so leading zeros are kept.
            Dim results() As Object = Me.Invoke("buscaCliente", New Object() {idContrato, idCartaoPostagem, usuario, senha})
            ' Returns the clienteERP, or Nothing when the response had none.
            Return CType(results(0),clienteERP)
        End Function
        
        '''<remarks/>
        Public Overloads Sub buscaClienteAsync(ByVal idContrato As String, ByVal idCartaoPostagem As String, ByVal usuario As String, ByVal senha As String)
            ' Forwards the two ids and the credentials with Nothing as userState.
            Me.buscaClienteAsync(idContrato, idCartaoPostagem, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub buscaClienteAsync(ByVal idContrato As String, ByVal idCartaoPostagem As String, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' First-use creation of the buscaCliente callback.
            If (Me.buscaClienteOperationCompleted Is Nothing) Then
                ' Routes completions to OnbuscaClienteOperationCompleted.
                Me.buscaClienteOperationCompleted = AddressOf Me.OnbuscaClienteOperationCompleted
            End If
            ' Same order as the blocking buscaCliente.
            Me.InvokeAsync("buscaCliente", New Object() {idContrato, idCartaoPostagem, usuario, senha}, Me.buscaClienteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives each buscaClienteAsync completion.
        ''' </summary>
        Private Sub OnbuscaClienteOperationCompleted(ByVal arg As Object)
            ' Skipped with no handler attached.
            If (Not (Me.buscaClienteCompletedEvent) Is Nothing) Then
                ' Typed view of the callback argument.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the clienteERP.
                RaiseEvent buscaClienteCompleted(Me, New buscaClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function buscaPagamentoEntrega(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal contrato As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal dataInicio As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal dataFim As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal etiqueta As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Here usuario and senha come first, unlike most operations in this class. dataInicio
            ' and dataFim are Strings, so their date format is set by the caller, not by the
            ' serializer.
            Dim results() As Object = Me.Invoke("buscaPagamentoEntrega", New Object() {usuario, senha, contrato, dataInicio, dataFim, etiqueta})
            ' The reply is a single String, or Nothing when absent.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub buscaPagamentoEntregaAsync(ByVal usuario As String, ByVal senha As String, ByVal contrato As String, ByVal dataInicio As String, ByVal dataFim As String, ByVal etiqueta As String)
            ' Nothing as userState. usuario and senha stay first, as in the blocking method.
            Me.buscaPagamentoEntregaAsync(usuario, senha, contrato, dataInicio, dataFim, etiqueta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub buscaPagamentoEntregaAsync(ByVal usuario As String, ByVal senha As String, ByVal contrato As String, ByVal dataInicio As String, ByVal dataFim As String, ByVal etiqueta As String, ByVal userState As Object)
            ' Lazy creation of the buscaPagamentoEntrega callback.
            If (Me.buscaPagamentoEntregaOperationCompleted Is Nothing) Then
                ' Binds to OnbuscaPagamentoEntregaOperationCompleted.
                Me.buscaPagamentoEntregaOperationCompleted = AddressOf Me.OnbuscaPagamentoEntregaOperationCompleted
            End If
            ' Six Strings in the blocking order, credentials first.
            Me.InvokeAsync("buscaPagamentoEntrega", New Object() {usuario, senha, contrato, dataInicio, dataFim, etiqueta}, Me.buscaPagamentoEntregaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once for each buscaPagamentoEntregaAsync completion.
        ''' </summary>
        Private Sub OnbuscaPagamentoEntregaOperationCompleted(ByVal arg As Object)
            ' Without subscribers, the reply is ignored.
            If (Not (Me.buscaPagamentoEntregaCompletedEvent) Is Nothing) Then
                ' Cast restores the typed args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the String reply.
                RaiseEvent buscaPagamentoEntregaCompleted(Me, New buscaPagamentoEntregaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function solicitarPostagemScol(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal codAdministrativo As Integer, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal codAdministrativoSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal xml As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' xml is a String and is escaped as character data in the body. codAdministrativo is
            ' sent only when codAdministrativoSpecified is True.
            Dim results() As Object = Me.Invoke("solicitarPostagemScol", New Object() {codAdministrativo, codAdministrativoSpecified, xml, usuario, senha})
            ' Returns the String reply or Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub solicitarPostagemScolAsync(ByVal codAdministrativo As Integer, ByVal codAdministrativoSpecified As Boolean, ByVal xml As String, ByVal usuario As String, ByVal senha As String)
            ' Forwards codAdministrativo, its flag, xml and the credentials with Nothing as
            ' userState.
            Me.solicitarPostagemScolAsync(codAdministrativo, codAdministrativoSpecified, xml, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub solicitarPostagemScolAsync(ByVal codAdministrativo As Integer, ByVal codAdministrativoSpecified As Boolean, ByVal xml As String, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' First-use creation of the solicitarPostagemScol callback.
            If (Me.solicitarPostagemScolOperationCompleted Is Nothing) Then
                ' Routes completions to OnsolicitarPostagemScolOperationCompleted.
                Me.solicitarPostagemScolOperationCompleted = AddressOf Me.OnsolicitarPostagemScolOperationCompleted
            End If
            ' The flag stays second, right after codAdministrativo.
            Me.InvokeAsync("solicitarPostagemScol", New Object() {codAdministrativo, codAdministrativoSpecified, xml, usuario, senha}, Me.solicitarPostagemScolOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles each solicitarPostagemScolAsync completion.
        ''' </summary>
        Private Sub OnsolicitarPostagemScolOperationCompleted(ByVal arg As Object)
            ' Skipped when nothing subscribes.
            If (Not (Me.solicitarPostagemScolCompletedEvent) Is Nothing) Then
                ' Typed completion args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the String reply.
                RaiseEvent solicitarPostagemScolCompleted(Me, New solicitarPostagemScolCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function buscaServicos(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal idContrato As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal idCartaoPostagem As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> servicoERP()
            ' The services come back as a servicoERP array.
            Dim results() As Object = Me.Invoke("buscaServicos", New Object() {idContrato, idCartaoPostagem, usuario, senha})
            ' The servicoERP array comes back exactly as the serializer built it.
            Return CType(results(0),servicoERP())
        End Function
        
        '''<remarks/>
        Public Overloads Sub buscaServicosAsync(ByVal idContrato As String, ByVal idCartaoPostagem As String, ByVal usuario As String, ByVal senha As String)
            ' Nothing as userState, with the two ids and the credentials forwarded.
            Me.buscaServicosAsync(idContrato, idCartaoPostagem, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub buscaServicosAsync(ByVal idContrato As String, ByVal idCartaoPostagem As String, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' Builds the buscaServicos callback once.
            If (Me.buscaServicosOperationCompleted Is Nothing) Then
                ' Binds it to OnbuscaServicosOperationCompleted.
                Me.buscaServicosOperationCompleted = AddressOf Me.OnbuscaServicosOperationCompleted
            End If
            ' Same four arguments as the blocking buscaServicos.
            Me.InvokeAsync("buscaServicos", New Object() {idContrato, idCartaoPostagem, usuario, senha}, Me.buscaServicosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives each buscaServicosAsync completion.
        ''' </summary>
        Private Sub OnbuscaServicosOperationCompleted(ByVal arg As Object)
            ' No handler means the service list is dropped.
            If (Not (Me.buscaServicosCompletedEvent) Is Nothing) Then
                ' Cast to the type InvokeAsync posts.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the servicoERP array.
                RaiseEvent buscaServicosCompleted(Me, New buscaServicosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function obterMensagemParametrizada(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal id As Short, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> ByVal idSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> mensagemParametrizadaTO
            ' id is a Short, so only values from -32768 to 32767 fit. It is sent only when
            ' idSpecified is True.
            Dim results() As Object = Me.Invoke("obterMensagemParametrizada", New Object() {id, idSpecified})
            ' Returns the mensagemParametrizadaTO, or Nothing when the response had none.
            Return CType(results(0),mensagemParametrizadaTO)
        End Function
        
        '''<remarks/>
        Public Overloads Sub obterMensagemParametrizadaAsync(ByVal id As Short, ByVal idSpecified As Boolean)
            ' A caller converting a larger number with CShort gets OverflowException before this
            ' line runs. For example, 40000 is out of range.
            Me.obterMensagemParametrizadaAsync(id, idSpecified, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obterMensagemParametrizadaAsync(ByVal id As Short, ByVal idSpecified As Boolean, ByVal userState As Object)
            ' Lazy creation of the obterMensagemParametrizada callback.
            If (Me.obterMensagemParametrizadaOperationCompleted Is Nothing) Then
                ' Routes completions to OnobterMensagemParametrizadaOperationCompleted.
                Me.obterMensagemParametrizadaOperationCompleted = AddressOf Me.OnobterMensagemParametrizadaOperationCompleted
            End If
            ' id and idSpecified in the blocking form's order.
            Me.InvokeAsync("obterMensagemParametrizada", New Object() {id, idSpecified}, Me.obterMensagemParametrizadaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once for each obterMensagemParametrizadaAsync completion.
        ''' </summary>
        Private Sub OnobterMensagemParametrizadaOperationCompleted(ByVal arg As Object)
            ' Skipped with no subscriber.
            If (Not (Me.obterMensagemParametrizadaCompletedEvent) Is Nothing) Then
                ' Typed view of the callback argument.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the mensagemParametrizadaTO.
                RaiseEvent obterMensagemParametrizadaCompleted(Me, New obterMensagemParametrizadaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", ResponseNamespace:="http://cliente.bean.master.sigep.bsb.correios.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function buscaOpcoes(<System.Xml.Serialization.XmlElementAttribute("listaObjetos", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal listaObjetos() As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal tipoResultado As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal senha As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' listaObjetos is written as one repeated "listaObjetos" element per entry.
            ' tipoResultado is sent as given.
            Dim results() As Object = Me.Invoke("buscaOpcoes", New Object() {listaObjetos, tipoResultado, usuario, senha})
            ' The reply is a single String, or Nothing when absent.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub buscaOpcoesAsync(ByVal listaObjetos() As String, ByVal tipoResultado As String, ByVal usuario As String, ByVal senha As String)
            ' Forwards the list, tipoResultado and the credentials with Nothing as userState.
            Me.buscaOpcoesAsync(listaObjetos, tipoResultado, usuario, senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub buscaOpcoesAsync(ByVal listaObjetos() As String, ByVal tipoResultado As String, ByVal usuario As String, ByVal senha As String, ByVal userState As Object)
            ' First-use creation of the buscaOpcoes callback.
            If (Me.buscaOpcoesOperationCompleted Is Nothing) Then
                ' Binds completions to OnbuscaOpcoesOperationCompleted.
                Me.buscaOpcoesOperationCompleted = AddressOf Me.OnbuscaOpcoesOperationCompleted
            End If
            ' listaObjetos comes first, as in the blocking buscaOpcoes.
            Me.InvokeAsync("buscaOpcoes", New Object() {listaObjetos, tipoResultado, usuario, senha}, Me.buscaOpcoesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles each buscaOpcoesAsync completion.
        ''' </summary>
        Private Sub OnbuscaOpcoesOperationCompleted(ByVal arg As Object)
            ' Without a handler, the reply is dropped.
            If (Not (Me.buscaOpcoesCompletedEvent) Is Nothing) Then
                ' Cast to InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) is the String reply.
                RaiseEvent buscaOpcoesCompleted(Me, New buscaOpcoesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending asynchronous call that was started with this same userState.
            ' That call's Completed event then reports Cancelled.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether the endpoint is a local test host. The result is used only by the
        ''' default-credentials handling in the constructor and the Url setter.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' When the address is Nothing, this returns False without building a Uri.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' An absent address is never treated as local, so the constructor and the Url
                ' setter leave the credentials alone in this case.
                Return false
            End If
            ' The Uri constructor throws UriFormatException for a relative or malformed string.
            ' Such a value therefore makes both the constructor and the Url setter throw, before
            ' the base address is changed.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Reached only for the host name localhost, in any letter case, on a port of 1024
                ' or above.
                Return true
            End If
            ' Every other parsable address, remote hosts included, counts as not local.
            Return false
        End Function
    End Class
    
End Namespace
