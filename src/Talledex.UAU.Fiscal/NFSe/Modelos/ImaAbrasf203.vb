' Connects the program's NFSe (electronic service invoice) layer to one municipal SOAP web service
' whose messages use the ABRASF namespace and the nfse_v2_03_ima schema. The Verificar* methods
' check the data held in TalledexServicos(0) and gather problems in MensagensServicos.
' AssinarArquivoEnvio signs the first XML string in ArquivoXMLDadosEnvio. Each public service
' method then deserializes that string into the matching proxy request, calls the SOAP operation
' through the lazily built WebService, serializes the reply and appends it to
' ArquivoXMLDadosRetorno. The *Retorno methods read the city's reply and write lot and invoice
' status through GerNotaFiscal. Errors in web calls become pendency messages and a False result,
' while the *Retorno methods rethrow them.
Namespace NFSe.Modelos
    <Runtime.InteropServices.ComVisible(False)>
    Public MustInherit Class ImaAbrasf203
        Inherits Global.Talledex.UAU.Fiscal.NFSe.Estrutura.TalledexServicosNFSeVersao1
        Implements Global.Talledex.UAU.Fiscal.NFSe.Interfaces.IWebServerNFSe

        ''' <summary>
        ''' Sent as the HTTP User-Agent on every request, because the WebService getter sets it each
        ''' time it is read.
        ''' </summary>
        Private Const _USER_AGENT As String = "UAU/10.06 (compatible; UAU software empresarial versão 10.06)"

        ''' <summary>
        ''' Set only in the constructor; the WebService getter copies it to the proxy's Url on every
        ''' access, and MontarMensagemPendencia includes it in failure messages.
        ''' </summary>
        Private ReadOnly _UrlWebServiceValue As String
        ''' <summary>
        ''' One instance serves both directions: it turns the request XML string into a proxy object
        ''' and turns the proxy's reply back into an XML string.
        ''' </summary>
        Private ReadOnly _SerializadorXML As Global.Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador
        ''' <summary>
        ''' Stays Nothing until WebService is first read, and is reused by every later call on the
        ''' same instance.
        ''' </summary>
        Private _WebServiceValue As Global.Talledex.UAU.Fiscal.WsImaAbrasf203.NotaFiscalSoap


        ''' <summary>
        ''' The homologation flag goes into the base-class field EmHomologacaoValue, which the
        ''' EmHomologacao property reads back. The proxy is not built here.
        ''' </summary>
        Public Sub New(UrlWebService As String, NFSeHomologando As Boolean)
            MyBase.New()
            EmHomologacaoValue = NFSeHomologando
            _UrlWebServiceValue = UrlWebService

            _SerializadorXML = New Global.Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador
        End Sub

        ''' <summary>
        ''' Names the XSLT resource for this municipality, taken from the NFSeArquivos resources.
        ''' </summary>
        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio() As String
            Get
                ArquivoXSLTMunicipio = NFSeArquivos.ImaAbrasf203
            End Get
        End Property

        ''' <summary>
        ''' Public wrapper so callers outside the class hierarchy can read the protected
        ''' ArquivoXSLTMunicipio value.
        ''' </summary>
        Public Function RetornaArquivoXSLTMunicipio() As String
            RetornaArquivoXSLTMunicipio = ArquivoXSLTMunicipio
        End Function

        Public ReadOnly Property UrlWebService() As String Implements Global.Talledex.UAU.Fiscal.NFSe.Interfaces.IWebServerNFSe.UrlWebService
            Get
                UrlWebService = _UrlWebServiceValue
            End Get
        End Property

        Public ReadOnly Property EmHomologacao() As Boolean Implements Global.Talledex.UAU.Fiscal.NFSe.Interfaces.IWebServerNFSe.EmHomologacao
            Get
                EmHomologacao = EmHomologacaoValue
            End Get
        End Property

        ''' <summary>
        ''' Because this is always False, ConfigurarCertificadoDigital never attaches a client
        ''' certificate to the SOAP proxy. A certificate is still loaded for XML signing, since
        ''' CertificadoObrigatorio returns True.
        ''' </summary>
        Public ReadOnly Property ServicoWebServiceUtilizaCertificado() As Boolean Implements Global.Talledex.UAU.Fiscal.NFSe.Interfaces.IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                ServicoWebServiceUtilizaCertificado = False
            End Get
        End Property

        ''' <summary>
        ''' Creates the proxy on first use and then, on every read, reapplies the URL and the
        ''' User-Agent and sets ServicePointManager.Expect100Continue to False. That setting is
        ''' process-wide, so request bodies are sent without waiting for an HTTP 100-Continue reply,
        ''' for this and any other service point created later.
        ''' </summary>
        Protected ReadOnly Property WebService() As Global.Talledex.UAU.Fiscal.WsImaAbrasf203.NotaFiscalSoap
            Get
                If _WebServiceValue Is Nothing Then
                    _WebServiceValue = New Global.Talledex.UAU.Fiscal.WsImaAbrasf203.NotaFiscalSoap
                End If

                _WebServiceValue.Url = UrlWebService
                Net.ServicePointManager.Expect100Continue = False
                _WebServiceValue.UserAgent = _USER_AGENT

                WebService = _WebServiceValue
            End Get
        End Property

        ''' <summary>
        ''' Returns True for every service, whatever QualServico is.
        ''' </summary>
        Public Overrides Function CertificadoObrigatorio(QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            CertificadoObrigatorio = True
        End Function

        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
            MunicipioPossuiServicoEmail = False
        End Function

        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            MunicipioPossuiSistemaHomologacao = True
        End Function

        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            MunicipioConsultaLoteComStatusNaoProcessado = False
        End Function

        ''' <summary>
        ''' Each entry is a display string made of a numeric code, a dash and a description. The
        ''' numeric prefix is part of the text.
        ''' </summary>
        Public Overrides Function NaturezaOperacao() As String()
            NaturezaOperacao = New String() {"1 - Exigível", "2 - Não incidência", "3 - Isenção", "4 - Exportação", "5 - Imunidade",
                                             "6 - Exigibilidade suspensa por decisão judicial", "7 - Exigibilidade suspensa por procedimento administrativo"}
        End Function

        Public Overrides Function RegimeTributacao() As String()
            RegimeTributacao = New String() {"1 - Microempresa municipal", "2 - Estimativa", "3 - Sociedade de profissionais", "4 - Cooperativa",
                                             "5 - Microempresário Individual (MEI)", "6 - Microempresa e Empresa de Pequeno Porte (ME EPP)"}
        End Function

        ''' <summary>
        ''' Position matters: index 0 (the NFSe schema) pairs with index 0 of NameSpaceMunicipio
        ''' (the ABRASF namespace), and index 1 (the xmldsig schema) pairs with the W3C signature
        ''' namespace. The same pair is returned for every service.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            ArquivoSchemaMunicipio = New String() {NFSeArquivos.nfse_v2_03_ima, NFSeArquivos.xmldsig_core_schema20020212}
        End Function

        Protected Overrides Function NameSpaceMunicipio(QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            NameSpaceMunicipio = New String() {"http://nfse.abrasf.org.br", "http://www.w3.org/2000/09/xmldsig#"}
        End Function

        ''' <summary>
        ''' Reads only ArquivoXMLDadosEnvio(0) and, in every branch that signs, replaces the whole
        ''' list with a single signed string. Services with no Case branch leave the list unchanged
        ''' but still return True. If PreparaCertificadoDigital fails, the method returns False
        ''' without adding a message of its own. Exceptions are turned into three pendency lines and
        ''' a False result.
        ''' </summary>
        Protected Overrides Function AssinarArquivoEnvio(QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            Dim AssinadorXML As Global.Talledex.UAU.Comp.Utilitarios.Web.XML.XMLAssinador
            Dim RetornoAssinarArquivo As Boolean

            AssinadorXML = New Global.Talledex.UAU.Comp.Utilitarios.Web.XML.XMLAssinador
            RetornoAssinarArquivo = False

            Try
                If PreparaCertificadoDigital() Then
                    Select Case QualServico
                        ' Signs in two passes. First each InfDeclaracaoPrestacaoServico (under
                        ' Rps, by Id) is signed; then the result is signed again at LoteRps (under
                        ' EnviarLoteRpsEnvio). The outer lot signature then covers the inner RPS
                        ' signatures. In the reverse order, adding the inner signatures would
                        ' change the lot content after it was signed.
                        Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                            ArquivoXMLDadosEnvio(0) = AssinadorXML.AssinarElementoXMLRSASHA1(ArquivoXMLDadosEnvio(0), CertificadoDigital, "Rps", "InfDeclaracaoPrestacaoServico", "Id")
                            ArquivoXMLDadosEnvio = New List(Of String) From {AssinadorXML.AssinarElementoXMLRSASHA1(ArquivoXMLDadosEnvio(0), CertificadoDigital, "EnviarLoteRpsEnvio", "LoteRps", "Id")}

                        ' These query requests are signed as a whole document rather than at a
                        ' named element. The single result is wrapped in a new list.
                        Case Fiscal.NFSe.ServicosNFSe.SituacaoLoteRPS,
                             Fiscal.NFSe.ServicosNFSe.ConsultarLoteRPS,
                             Fiscal.NFSe.ServicosNFSe.ConsultarRPS,
                             Fiscal.NFSe.ServicosNFSe.ConsultarPeriodo
                            Dim ArquivoXMLDadosEnvioAux As List(Of String) = New List(Of String)()

                            ArquivoXMLDadosEnvioAux.Add(AssinadorXML.AssinarDocumentoXMLRSASHA1(ArquivoXMLDadosEnvio(0), CertificadoDigital))
                            ArquivoXMLDadosEnvio = ArquivoXMLDadosEnvioAux

                        ' A cancellation is signed at the InfPedidoCancelamento element inside
                        ' Pedido, using its Id attribute.
                        Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                            ArquivoXMLDadosEnvio = New List(Of String) From {AssinadorXML.AssinarElementoXMLRSASHA1(ArquivoXMLDadosEnvio(0), CertificadoDigital, "Pedido", "InfPedidoCancelamento", "Id")}
                    End Select

                    RetornoAssinarArquivo = True
                End If
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
                MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)

                Return False
            End Try

            Return RetornoAssinarArquivo
        End Function

        ''' <summary>
        ''' Public wrapper over the protected AssinarArquivoEnvio, with the same True/False result
        ''' and pendency messages.
        ''' </summary>
        Public Function AssinarArquivo(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            Return AssinarArquivoEnvio(QualServico)
        End Function

        ''' <summary>
        ''' Public wrapper over the base-class ValidarArquivoEnvio.
        ''' </summary>
        Public Function ValidarArquivo(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            Return ValidarArquivoEnvio(QualServico)
        End Function

        ''' <summary>
        ''' Expects ArquivoXMLDadosEnvio(0) to hold the complete, already signed EnviarLoteRpsEnvio
        ''' XML. Steps: configure the certificate, raise the progress event, deserialize into the
        ''' proxy request, call RecepcionarLoteRps, and append the serialized reply to
        ''' ArquivoXMLDadosRetorno. Any exception along the way, including a failed deserialization,
        ''' becomes a pendency message with the URL and a False result.
        ''' </summary>
        Public Function EnviarLoteRps() As Boolean Implements Global.Talledex.UAU.Fiscal.NFSe.Interfaces.IWebServerNFSe.EnviarLoteRps
            Dim ErroSerializadorXML As Exception = Nothing
            Dim ArquivoEnvioXmlWebService As WsImaAbrasf203.RecepcionarLoteRpsEnviarLoteRpsEnvio = New WsImaAbrasf203.RecepcionarLoteRpsEnviarLoteRpsEnvio
            Dim ArquivoRetornoXmlWebService As WsImaAbrasf203.RecepcionarLoteRpsResponseEnviarLoteRpsResposta = Nothing

            Try
                ' This returns False without adding a pendency message, so the caller sees only
                ' the False.
                If ConfigurarCertificadoDigital() = False Then
                    Return False
                End If

                MontarMensagemEnvio()

                ' When deserialization fails, LancarExcecaoSerializacaoXML always throws, so the
                ' Serializar call below is skipped and the Catch reports the error.
                If _SerializadorXML.Deserializar(ArquivoXMLDadosEnvio(0), ArquivoEnvioXmlWebService, ErroSerializadorXML) Then
                    ArquivoRetornoXmlWebService = WebService.RecepcionarLoteRps(ArquivoEnvioXmlWebService)
                Else
                    LancarExcecaoSerializacaoXML(ErroSerializadorXML)
                End If

                ' The list only grows: each successful call adds one more reply string.
                ArquivoXMLDadosRetorno.Add(_SerializadorXML.Serializar(ArquivoRetornoXmlWebService))
            Catch ex As Exception
                MontarMensagemPendencia(ex.Message)

                Return False
            End Try

            Return True
        End Function


        ''' <summary>
        ''' The lot status is queried with the same request and SOAP operation as the lot query, so
        ''' both expect a ConsultarLoteRpsEnvio in ArquivoXMLDadosEnvio(0).
        ''' </summary>
        Public Function SituacaoLoteRps() As Boolean Implements Global.Talledex.UAU.Fiscal.NFSe.Interfaces.IWebServerNFSe.SituacaoLoteRps
            Return ConsultarLoteRps()
        End Function

        ''' <summary>
        ''' Processes the reply to a status query for the lot identified by
        ''' Consultas.NumeroControle. If LerArquivoRetornoPrefeitura fails, its pendencies are
        ''' raised as an event and the method returns False. Otherwise, reported errors and reported
        ''' statuses are each written to the lot. Exceptions are rethrown with their original stack
        ''' trace.
        ''' </summary>
        Public Overrides Function SituacaoLoteRpsRetorno() As Boolean
            Dim ControleNotaFiscal As GerNotaFiscal = New GerNotaFiscal

            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " + NomeMunicipio + ". Aguarde...", TotalExecucoes)

                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)

                    Return False
                End If

                ' All error entries are gathered as observations. They are stored with the current
                ' time only if at least one was added. The lot is then set to status code 3, the
                ' same code ConsultarLoteRpsRetorno writes when errors come back.
                If TalledexServicos(0).Retorno.ErrosSpecified Then

                    For Each ErroProcessamento As Global.Talledex.UAU.Fiscal.NFSe.Talledex.Mensagens In TalledexServicos(0).Retorno.Erros
                        MensagensServicos.MensagemObservacaoAdd(ErroProcessamento.Codigo, ErroProcessamento.Descricao, ErroProcessamento.Correcao)
                    Next

                    If MensagensServicos.QuantidadeObservacao > 0 Then
                        ControleNotaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.Now)
                    End If

                    ControleNotaFiscal.AlterarNotaFiscalLoteRPSRet(TalledexServicos(0).Consultas.NumeroControle, 3, "", 0)
                End If

                If TalledexServicos(0).Retorno.InformacoesSpecified Then

                    ' Only entries that carry a Situacao are used here. Each one overwrites the
                    ' lot status with that value, adds its description to the observations and
                    ' stores the messages again. With several such entries, the last one decides
                    ' the lot status.
                    For Each InformacaoProcessamento As Global.Talledex.UAU.Fiscal.NFSe.Talledex.DadosRetorno In TalledexServicos(0).Retorno.Informacoes
                        If InformacaoProcessamento.SituacaoSpecified Then
                            ControleNotaFiscal.AlterarNotaFiscalLoteRPSRet(TalledexServicos(0).Consultas.NumeroControle, CInt(InformacaoProcessamento.Situacao), "", 0)
                            MensagensServicos.MensagemObservacaoAdd("Situação do lote: " + ControleNotaFiscal.RetornaDescricaoSituacaoLote(CInt(InformacaoProcessamento.Situacao)))
                            ControleNotaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.Now)
                        End If
                    Next
                End If
            Catch ex As Exception
                Throw
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Same pipeline as EnviarLoteRps, but the request is deserialized as a
        ''' ConsultarLoteRpsEnvio and sent through the ConsultarLoteRps operation. SituacaoLoteRps
        ''' also goes through this method.
        ''' </summary>
        Public Function ConsultarLoteRps() As Boolean Implements Global.Talledex.UAU.Fiscal.NFSe.Interfaces.IWebServerNFSe.ConsultarLoteRps
            Dim ErroSerializadorXML As Exception = Nothing
            Dim ArquivoEnvioXmlWebService As WsImaAbrasf203.ConsultarLoteRpsConsultarLoteRpsEnvio = New WsImaAbrasf203.ConsultarLoteRpsConsultarLoteRpsEnvio
            Dim ArquivoRetornoXmlWebService As WsImaAbrasf203.ConsultarLoteRpsResponseConsultarLoteRpsResposta = Nothing

            Try
                If ConfigurarCertificadoDigital() = False Then
                    Return False
                End If

                MontarMensagemEnvio()

                If _SerializadorXML.Deserializar(ArquivoXMLDadosEnvio(0), ArquivoEnvioXmlWebService, ErroSerializadorXML) Then
                    ArquivoRetornoXmlWebService = WebService.ConsultarLoteRps(ArquivoEnvioXmlWebService)
                Else
                    LancarExcecaoSerializacaoXML(ErroSerializadorXML)
                End If

                ArquivoXMLDadosRetorno.Add(_SerializadorXML.Serializar(ArquivoRetornoXmlWebService))
            Catch ex As Exception
                MontarMensagemPendencia(ex.Message)

                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Processes the reply to a lot query. Errors that name an RPS are recorded on that invoice
        ''' and copied to the lot messages. Entries without a Situacao are handed to
        ''' AtualizarDadosRps as per-RPS data. The lot messages are stored with Date.MinValue and
        ''' the lot approval check runs. Any pendencies left at the end are raised as an event, yet
        ''' the method still returns True.
        ''' </summary>
        Public Overrides Function ConsultarLoteRpsRetorno() As Boolean
            Dim ControleNotaFiscal As GerNotaFiscal = New GerNotaFiscal

            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " + NomeMunicipio + ". Aguarde...", TotalExecucoes)

                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)

                    Return False
                End If

                If TalledexServicos(0).Retorno.ErrosSpecified Then

                    For Each ErroProcessamento As Global.Talledex.UAU.Fiscal.NFSe.Talledex.Mensagens In TalledexServicos(0).Retorno.Erros
                        Dim MensagensServicosNotaFiscal As Estrutura.MensagensNFSe
                        Dim NotaFiscalUau As NFSeNotaFiscal

                        ' An error tied to an invoice is looked up by its RPS number within
                        ' EmpresaEscr_nf. If the invoice cannot be loaded, the error is dropped.
                        ' An error with no invoice is kept only if it has a Codigo, so entries
                        ' with neither are ignored.
                        If ErroProcessamento.NotaFiscalSpecified Then
                            NotaFiscalUau = New NFSeNotaFiscal(EmpresaEscr_nf, ErroProcessamento.NotaFiscal.NumeroRPS, 0)

                            If NotaFiscalUau.CarregouNotaFiscal() Then
                                ' A separate message holder keyed by company, invoice number and
                                ' RPS number keeps this text on the invoice itself, while the same
                                ' observation is also copied to the lot-level messages.
                                MensagensServicosNotaFiscal = New Estrutura.MensagensNFSe(NotaFiscalUau.Empresa_nf, NotaFiscalUau.Num_nf, ErroProcessamento.NotaFiscal.NumeroRPS)
                                MensagensServicosNotaFiscal.MensagemObservacaoAdd(ErroProcessamento.Codigo, ErroProcessamento.Descricao, ErroProcessamento.Correcao)
                                ControleNotaFiscal.GravarMensagemRetornoPrefeitura(NotaFiscalUau.Empresa_nf, NotaFiscalUau.Num_nf, MensagensServicosNotaFiscal.MensagemObservacao, Me.Usuario)

                                MensagensServicos.MensagemObservacaoAdd(MensagensServicosNotaFiscal.MensagemObservacao)
                            End If
                        ElseIf ErroProcessamento.CodigoSpecified Then
                            MensagensServicos.MensagemObservacaoAdd(ErroProcessamento.Codigo, ErroProcessamento.Descricao, ErroProcessamento.Correcao)
                        End If
                    Next

                    ' Runs once after the loop when any error was reported. It sets the lot to
                    ' status code 3 and stores everything gathered, even if the loop added
                    ' nothing.
                    ControleNotaFiscal.AlterarNotaFiscalLoteRPSRet(TalledexServicos(0).Consultas.NumeroControle, 3, "", 0)
                    ControleNotaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.MinValue)
                End If

                If TalledexServicos(0).Retorno.InformacoesSpecified Then

                    ' Entries that carry a Situacao are skipped; only SituacaoLoteRpsRetorno uses
                    ' those. Each remaining entry is treated as returned RPS data for the
                    ' company's own emission environment.
                    For Each InformacaoProcessamento As Global.Talledex.UAU.Fiscal.NFSe.Talledex.DadosRetorno In TalledexServicos(0).Retorno.Informacoes
                        If Not InformacaoProcessamento.SituacaoSpecified Then
                            AtualizarDadosRps(InformacaoProcessamento, False, Nacional.[Enum].TipoAmbienteEmissao.PROPRIO)
                        End If
                    Next

                    ControleNotaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.MinValue)
                    ' Runs after every RPS update has been applied, so the lot check sees the
                    ' updated invoices.
                    ControleNotaFiscal.VerificarAtualizarSituacaoLoteAprovado(TalledexServicos(0).Consultas.NumeroControle)
                End If

                If MensagensServicos.QuantidadePendencia > 0 Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                End If
            Catch ex As Exception
                Throw
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Same pipeline as ConsultarLoteRps, using the query-by-RPS request and the
        ''' ConsultarNfsePorRps operation.
        ''' </summary>
        Public Function ConsultarRps() As Boolean Implements Global.Talledex.UAU.Fiscal.NFSe.Interfaces.IWebServerNFSe.ConsultarRps
            Dim ErroSerializadorXML As Exception = Nothing
            Dim ArquivoEnvioXmlWebService As WsImaAbrasf203.ConsultarNfsePorRpsConsultarNfseRpsEnvio = New WsImaAbrasf203.ConsultarNfsePorRpsConsultarNfseRpsEnvio
            Dim ArquivoRetornoXmlWebService As WsImaAbrasf203.ConsultarNfsePorRpsResponseConsultarNfseRpsResposta = Nothing

            Try
                If ConfigurarCertificadoDigital() = False Then
                    Return False
                End If

                MontarMensagemEnvio()

                If _SerializadorXML.Deserializar(ArquivoXMLDadosEnvio(0), ArquivoEnvioXmlWebService, ErroSerializadorXML) Then
                    ArquivoRetornoXmlWebService = WebService.ConsultarNfsePorRps(ArquivoEnvioXmlWebService)
                Else
                    LancarExcecaoSerializacaoXML(ErroSerializadorXML)
                End If

                ArquivoXMLDadosRetorno.Add(_SerializadorXML.Serializar(ArquivoRetornoXmlWebService))
            Catch ex As Exception
                MontarMensagemPendencia(ex.Message)

                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Same pipeline, using the services-rendered period query and the
        ''' ConsultarNfseServicoPrestado operation. VerificarInformacoesConsultaPeriodoMunicipio
        ''' requires both dates.
        ''' </summary>
        Public Function ConsultarPeriodo() As Boolean Implements Global.Talledex.UAU.Fiscal.NFSe.Interfaces.IWebServerNFSe.ConsultarPeriodo
            Dim ErroSerializadorXML As Exception = Nothing
            Dim ArquivoEnvioXmlWebService As WsImaAbrasf203.ConsultarNfseServicoPrestadoConsultarNfseServicoPrestadoEnvio = New WsImaAbrasf203.ConsultarNfseServicoPrestadoConsultarNfseServicoPrestadoEnvio
            Dim ArquivoRetornoXmlWebService As WsImaAbrasf203.ConsultarNfseServicoPrestadoResponseConsultarNfseServicoPrestadoResposta = Nothing

            Try
                If ConfigurarCertificadoDigital() = False Then
                    Return False
                End If

                MontarMensagemEnvio()

                If _SerializadorXML.Deserializar(ArquivoXMLDadosEnvio(0), ArquivoEnvioXmlWebService, ErroSerializadorXML) Then
                    ArquivoRetornoXmlWebService = WebService.ConsultarNfseServicoPrestado(ArquivoEnvioXmlWebService)
                Else
                    LancarExcecaoSerializacaoXML(ErroSerializadorXML)
                End If

                ArquivoXMLDadosRetorno.Add(_SerializadorXML.Serializar(ArquivoRetornoXmlWebService))
            Catch ex As Exception
                MontarMensagemPendencia(ex.Message)

                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Same pipeline, using the cancellation request and the CancelarNfse operation. The XML
        ''' must already carry the InfPedidoCancelamento signature from AssinarArquivoEnvio.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements Global.Talledex.UAU.Fiscal.NFSe.Interfaces.IWebServerNFSe.CancelarRps
            Dim ErroSerializadorXML As Exception = Nothing
            Dim ArquivoEnvioXmlWebService As WsImaAbrasf203.CancelarNfseCancelarNfseEnvio = New WsImaAbrasf203.CancelarNfseCancelarNfseEnvio
            Dim ArquivoRetornoXmlWebService As WsImaAbrasf203.CancelarNfseResponseCancelarNfseResposta = Nothing

            Try
                If ConfigurarCertificadoDigital() = False Then
                    Return False
                End If

                MontarMensagemEnvio()

                If _SerializadorXML.Deserializar(ArquivoXMLDadosEnvio(0), ArquivoEnvioXmlWebService, ErroSerializadorXML) Then
                    ArquivoRetornoXmlWebService = WebService.CancelarNfse(ArquivoEnvioXmlWebService)
                Else
                    LancarExcecaoSerializacaoXML(ErroSerializadorXML)
                End If

                ArquivoXMLDadosRetorno.Add(_SerializadorXML.Serializar(ArquivoRetornoXmlWebService))
            Catch ex As Exception
                MontarMensagemPendencia(ex.Message)

                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Checks the lot owner, then every RPS in the lot. Problems for each invoice go into their
        ''' own MensagensNFSe and are merged into MensagensServicos only when there are any. The
        ''' method also changes the invoices (CNAE padding, foreign taker address, service IBGE
        ''' code), so these changes reach only what is built from TalledexServicos after it runs.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean

            Dim ControleNotaFiscal As GerNotaFiscal = New GerNotaFiscal

            If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If

            Dim MensagensServicosNotaFiscal As Estrutura.MensagensNFSe

            For Each Nota As Global.Talledex.UAU.Fiscal.NFSe.Talledex.NotaFiscal In TalledexServicos(0).EnviarLoteRPS.ListaRps
                MensagensServicosNotaFiscal = New Estrutura.MensagensNFSe(Nota.Empresa, Nota.CodigoControle, Nota.NumeroRPS)

                With Nota.Valores
                    ' A total of zero counts the same as a missing total.
                    If Not .TotalServicosSpecified OrElse .TotalServicos = 0 Then
                        MensagensServicosNotaFiscal.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)
                    End If
                End With

                ' CNAE must end up exactly 9 characters. Longer values are rejected, and shorter
                ' ones are padded on the right with zeros: "4120400" (7 characters) becomes
                ' "412040000", while a 9-character value is left as is.
                If Not Nota.CNAESpecified Then
                    MensagensServicosNotaFiscal.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CNAE_nf)
                ElseIf Nota.CNAE.Length > 9 Then
                    MensagensServicosNotaFiscal.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CNAE_nf)
                ElseIf Nota.CNAE.Length < 9 Then
                    ' Ajusta o CNAE informado até 9 posições com zeros computados a direita
                    Nota.CNAE = Nota.CNAE.PadRight(9, "0"c)
                End If

                ' Tipo must be 1 to 3 and Status 0 or 1. A missing value gets the same message as
                ' one out of range.
                If Not Nota.TipoSpecified OrElse Nota.Tipo < 1 OrElse Nota.Tipo > 3 Then
                    MensagensServicosNotaFiscal.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
                End If

                If Not Nota.StatusSpecified OrElse Nota.Status < 0 OrElse Nota.Status > 1 Then
                    MensagensServicosNotaFiscal.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Status_nf)
                End If

                ' The only checks are that a series is present and no longer than five characters.
                ' Both messages are added together.
                If Not Nota.SerieSpecified OrElse Nota.Serie.Length > 5 Then
                    MensagensServicosNotaFiscal.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Serie_nf)
                    MensagensServicosNotaFiscal.MensagemPendenciaAdd("A Série da RPS para o município " + NomeMunicipio + " deve ter de 1 a 5 letras.")
                End If

                If Not Nota.DataEmissaoSpecified Then
                    MensagensServicosNotaFiscal.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.DataEmis_nf)
                End If

                If Not Nota.PrestadorServicos.CNPJCPFSpecified Then
                    MensagensServicosNotaFiscal.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Prestador_CNPJ_NfEnd)
                End If

                ' VB's And evaluates both sides. The pendency applies only when the inscription is
                ' missing and TipoInsc is 1.
                If Not Nota.PrestadorServicos.InscrMunicSpecified And Nota.PrestadorServicos.TipoInsc = 1 Then
                    MensagensServicosNotaFiscal.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Prestador_InscrMunic_NfEnd)
                End If

                ' For a domestic taker with TipoInsc 1, the IBGE code is required. For any foreign
                ' taker, the address is rewritten whatever it held before: the CNPJ/CPF is
                ' omitted, the IBGE code is set to 9999999, UF is set to "EX", and the
                ' neighbourhood, CEP, SIAF code, complement, city name and number fields are
                ' marked as not specified.
                If Not Nota.TomadorServicos.Endereco.CodigoIBGESpecified And Nota.TomadorServicos.TipoInsc = 1 And Not Nota.Extrangeiro Then
                    MensagensServicosNotaFiscal.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Tomador_CodIBGE_NfEnd)
                    MensagensServicosNotaFiscal.MensagemPendenciaAdd("O código do IBGE para tomadores que são pessoas juridicas é obrigatório para o município " + Me.NomeMunicipio)
                ElseIf Nota.Extrangeiro Then
                    Nota.TomadorServicos.CNPJCPFSpecified = False
                    Nota.TomadorServicos.Endereco.CodigoIBGESpecified = True
                    Nota.TomadorServicos.Endereco.CodigoIBGE = 9999999
                    Nota.TomadorServicos.Endereco.UFSpecified = True
                    Nota.TomadorServicos.Endereco.UF = "EX"
                    Nota.TomadorServicos.Endereco.BairroSpecified = False
                    Nota.TomadorServicos.Endereco.CEPSpecified = False
                    Nota.TomadorServicos.Endereco.CodigoSIAFSpecified = False
                    Nota.TomadorServicos.Endereco.ComplementoSpecified = False
                    Nota.TomadorServicos.Endereco.NomeCidadeSpecified = False
                    Nota.TomadorServicos.Endereco.NumeroCidadeSpecified = False
                    Nota.TomadorServicos.Endereco.NumeroSpecified = False
                End If

                ' Either a missing code or a code that fails the regex in
                ' PadraoCodigoServicoValido adds the same pendency.
                If Not Nota.CodServicoSpecified OrElse Not PadraoCodigoServicoValido(Nota.CodServico) Then
                    MensagensServicosNotaFiscal.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CodFisc_nf)
                End If

                If Not Nota.PrestadorServicos.Endereco.CodigoIBGESpecified Then
                    MensagensServicosNotaFiscal.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Prestador_CodIBGE_NfEnd)
                End If

                ' A missing service IBGE code is an error for a domestic invoice. For a foreign
                ' invoice it is filled with 9999999; a foreign invoice that already has a code
                ' keeps it.
                If Not Nota.CodigoIBGEServicoSpecified And Not Nota.Extrangeiro Then
                    MensagensServicosNotaFiscal.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Servico_CodIBGE_cid)
                ElseIf Not Nota.CodigoIBGEServicoSpecified And Nota.Extrangeiro Then
                    Nota.CodigoIBGEServicoSpecified = True
                    Nota.CodigoIBGEServico = 9999999
                End If

                If MensagensServicosNotaFiscal.QuantidadePendencia > 0 Then
                    MensagensServicos.MensagemPendenciaAdd(MensagensServicosNotaFiscal.MensagemPendencia)
                End If
            Next

            ' False if any pendency is recorded in MensagensServicos, whether it is lot-level or
            ' merged from an invoice.
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Checks the lot's CNPJ/CPF, the municipal inscription and the receipt protocol. Each
        ''' missing item adds its own pendency, so one call can report all three.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean

            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).Consultas.ProtocoloSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Same three requirements as the status check, because both queries use the same
        ''' ConsultarLoteRps request.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean

            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).Consultas.ProtocoloSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Besides the owner's identity, the RPS number, series and type must all be present to
        ''' find the RPS.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean

            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).Consultas.Rps.NumeroRPSSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NumRPS_nf)
            End If

            If Not TalledexServicos(0).Consultas.Rps.SerieSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Serie_nf)
            End If

            If Not TalledexServicos(0).Consultas.Rps.TipoSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Both dates must be present. Their order is not checked here.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean

            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).Consultas.DataInicioSpecified Then
                MensagensServicos.MensagemPendenciaAdd("A data de início da consulta por período é obrigatório.")
            End If

            If Not TalledexServicos(0).Consultas.DataFinalSpecified Then
                MensagensServicos.MensagemPendenciaAdd("A data de final da consulta por período é obrigatório.")
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Besides the owner's CNPJ/CPF, inscription and IBGE code, a cancellation needs a reason
        ''' and the NFSe number.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean

            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.Endereco.CodigoIBGESpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If

            If Not TalledexServicos(0).Consultas.MotivoCancelamentoSpecified Then
                MensagensServicos.MensagemPendenciaAdd("O motivo do cancelamento da NFSe não foi informado.")
            Else
                ' The reason is narrowed to two values: "2" stays "2" and anything else becomes
                ' "4". For example, "1" is sent as "4".
                TalledexServicos(0).Consultas.MotivoCancelamento = If(TalledexServicos(0).Consultas.MotivoCancelamento.Equals("2"),
                                                                       "2",
                                                                       "4")
            End If
            If Not TalledexServicos(0).Consultas.Rps.NumeroNFSeSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NumNfAux_nf)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

#Region "Métodos Compartilhados"

        ''' <summary>
        ''' When ServicoWebServiceUtilizaCertificado is False, which it always is in this class, the
        ''' method returns True and does not touch the certificate. Otherwise it prepares the
        ''' certificate and adds it to the proxy's client certificate collection.
        ''' </summary>
        Private Function ConfigurarCertificadoDigital() As Boolean

            Try
                If Me.ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If

                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If
            Catch ex As Exception
                Throw ex
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Always throws. The service methods call it in place of the SOAP call so their Catch
        ''' turns the deserialization error into a pendency.
        ''' </summary>
        Private Sub LancarExcecaoSerializacaoXML(errosSerializadorXML As Exception)
            Throw New Exception("Erro ao deserializar o arquivo de envio para o webservice. " & vbNewLine &
                                errosSerializadorXML.Message)
        End Sub

        ''' <summary>
        ''' Only raises the progress event. The XML that is sent is whatever is already in
        ''' ArquivoXMLDadosEnvio(0).
        ''' </summary>
        Private Sub MontarMensagemEnvio()
            EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " + NomeMunicipio + ". Aguarde...", TotalExecucoes)
        End Sub

        ''' <summary>
        ''' Adds four pendency lines in a fixed order: the standard web-service notice, the URL, a
        ''' heading, and the message from the failed call.
        ''' </summary>
        Private Sub MontarMensagemPendencia(mensagemPendencia As String)
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
            MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " + UrlWebService)
            MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
            MensagensServicos.MensagemPendenciaAdd(mensagemPendencia)
        End Sub

        ''' <summary>
        ''' Accepts one or two digits without a leading zero, a dot, then two digits from 01 to 99.
        ''' For example, "7.02" and "14.01" pass, while "07.02", "7.2", "7.00" and "100.01" fail.
        ''' </summary>
        Private Function PadraoCodigoServicoValido(codigoServico As String) As Boolean
            Return System.Text.RegularExpressions.Regex.IsMatch(codigoServico, "^(?:[1-9]|[1-9][0-9])\.(?:0[1-9]|[1-9][0-9])$")
        End Function
#End Region
    End Class
End Namespace
