' Implements the national NFS-e model: issuing DPS batches and cancelling issued notes through the
' national web service, while the batch, period and single-RPS queries only report that the
' service does not exist. Issuing uses instance state shared across three calls.
' EnviarLoteRpsEnvio loads the batch into TalledexServicos(0), checks and adjusts each DPS, then
' fills ArquivoXMLDadosEnvio with transformed, signed and schema-checked files. EnviarLoteRps
' gzips, Base64-encodes and posts each file and serializes the combined reply into
' ArquivoXMLDadosRetorno, and EnviarLoteRpsRetorno writes the loaded return back to the notes and
' the batch. Cancelling is checked in VerificarInformacoesCancelarRpsMunicipio, signed on
' pedRegEvento, then sent by CancelarRps and recorded by CancelarRpsRetorno. Problems collect in
' MensagensServicos and are raised through EventosNFSe; the helpers at the end build keys, read
' values from returned XML by XPath and handle gzip packing.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Text.RegularExpressions
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios.Web
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Comp.Utilitarios.Web.XSD
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports Talledex.UAU.Fiscal.NFSe.Estrutura.MensagensNFSe
Imports Talledex.UAU.Fiscal.NFSe.Talledex
Imports Talledex.UAU.Fiscal.NFSe.Interfaces
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Client
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Enum
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Models
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Utils
Imports Talledex.UAU.Fiscal.Validacoes
Imports Talledex.UAU.GerenciadorArquivos.ZipFiles
Imports Talledex.UAU.Injector.Clientes

Namespace NFSe.Modelos
    ''' <summary>
    ''' The methods read and write state held by the base class: TalledexServicos,
    ''' ArquivoXMLTalledex, ArquivoXMLDadosEnvio, ArquivoXMLDadosRetorno, MensagensServicos and
    ''' CertificadoDigital. Each stage therefore depends on an earlier one having filled that state,
    ''' and TalledexServicos(0) is always the service that is read.
    ''' </summary>
    Friend MustInherit Class NfseNacional
        Inherits TalledexServicosNFSeVersao1
        Implements IWebServerNFSe

#Region "Propriedades e Carregamento da Classe"
        ''' <summary>
        ''' Target namespace of seven of the eight schemas. RetornaValorXml binds it to the prefix
        ''' ns, so the XPath lookups on sent and returned XML only find elements that are in this
        ''' namespace.
        ''' </summary>
        Private Const _NAMESPACE_ARQUIVO As String = "http://www.sped.fazenda.gov.br/nfse"

        ''' <summary>
        ''' Stored with each RPS update in EnviarLoteRpsRetorno. CancelarRpsRetorno converts it to a
        ''' Byte and uses it as part of the key that loads the note.
        ''' </summary>
        Protected ReadOnly _ambienteEmissao As TipoAmbienteEmissao
        Protected ReadOnly _serializadorXML As XMLSerializador
        ''' <summary>
        ''' The single client behind every remote call in this class: DPS submission, event
        ''' submission, and the per-DPS municipality lookups that run during validation.
        ''' </summary>
        Protected ReadOnly _clientService As NFSeNacionalClientService
        ''' <summary>
        ''' Taken from the service factory rather than created here. It packs outgoing XML and
        ''' unpacks the NfseXmlGZipB64 and EventoXmlGZipB64 fields of replies.
        ''' </summary>
        Protected ReadOnly _gZipCompressService As IUAUCompressZipFiles

        ''' <summary>
        ''' The homologation flag is stored in EmHomologacaoValue, which drives the environment code
        ''' and the portal address, and is also handed to the client service together with the URL.
        ''' </summary>
        Public Sub New(ByVal UrlWebService As String, ByVal NFSeHomologando As Boolean, Optional ambienteEmissao As TipoAmbienteEmissao = TipoAmbienteEmissao.NACIONAL)
            Me.EmHomologacaoValue = NFSeHomologando
            Me._ambienteEmissao = ambienteEmissao

            Me._serializadorXML = New XMLSerializador()
            Me._clientService = New NFSeNacionalClientService(UrlWebService, NFSeHomologando)
            ' Resolved once per instance, so every compress and decompress call of this object
            ' goes through the same service.
            Me._gZipCompressService = FabricaServicos.CriarInstanciaObjeto(Of IUAUCompressZipFiles)()
        End Sub

        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio() As String
            Get
                Return NFSeArquivos.nfseNacional_xslt
            End Get
        End Property

        Public ReadOnly Property UrlWebService As String Implements IWebServerNFSe.UrlWebService
            Get
                ' Comes from the client service. MontarMensagemPendencia prints the same value
                ' when a call fails, so the reported address matches this property.
                Return Me._clientService.RetornaURLServico()
            End Get
        End Property

        Public ReadOnly Property EmHomologacao As Boolean Implements IWebServerNFSe.EmHomologacao
            Get
                Return Me.EmHomologacaoValue
            End Get
        End Property

        ''' <summary>
        ''' Certificate use is unconditional, matching CertificadoObrigatorio, which answers True
        ''' for every service.
        ''' </summary>
        Public ReadOnly Property ServicoWebServiceUtilizaCertificado As Boolean Implements IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Production uses the production issuer portal, and homologation uses the restricted
        ''' production portal. LegislacaoRpsMunicipio embeds this address in the receipt text, so
        ''' the text follows the homologation setting.
        ''' </summary>
        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe() As String
            Get
                If EmHomologacao = False Then
                    Return "https://www.nfse.gov.br/EmissorNacional/"
                Else
                    Return "https://www.producaorestrita.nfse.gov.br/EmissorNacional/"
                End If
            End Get
        End Property

        ''' <summary>
        ''' These are fixed capability answers for the national model: a certificate for every
        ''' service, no e-mail service, a homologation environment, and no batch query with
        ''' unprocessed status.
        ''' </summary>
        Public Overrides Function CertificadoObrigatorio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            Return True
        End Function
        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
            Return False
        End Function
        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            Return True
        End Function
        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Codes 1 to 4. During validation, a DPS with an ISS base reduction is accepted only with
        ''' code 1.
        ''' </summary>
        Public Overrides Function NaturezaOperacao() As String()
            Return New String() {
                "1 - Operação tributável",
                "2 - Imunidade",
                "3 - Exportação de serviço",
                "4 - Não incidência"
            }
        End Function

        ''' <summary>
        ''' These codes are the values AjustaValorRegimeEspecialTributacao can produce (0 to 6 and
        ''' 9). Only regime 0 allows an ISS base reduction during validation.
        ''' </summary>
        Public Overrides Function RegimeTributacao() As String()
            Return New String() {
                 "0 - Nenhum",
                 "1 - Ato Cooperado (Cooperativa)",
                 "2 - Estimativa",
                 "3 - Microempresa Municipal",
                 "4 - Notário ou Registrador",
                 "5 - Profissional Autônomo",
                 "6 - Sociedade de Profissionais",
                 "9 - Outros"
                 }
        End Function

        ''' <summary>
        ''' Eight schemas for checking outgoing files. NameSpaceMunicipio returns eight namespaces
        ''' in the same order, so the last entry, the XML signature schema, lines up with the
        ''' XML-DSig namespace.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            Return New String() {
                NFSeArquivos.Nacional_DPS_v1_01,
                NFSeArquivos.Nacional_evento_v1_01,
                NFSeArquivos.Nacional_NFSe_v1_01,
                NFSeArquivos.Nacional_pedRegEvento_v1_01,
                NFSeArquivos.Nacional_tiposComplexos_v1_01,
                NFSeArquivos.Nacional_tiposEventos_v1_01,
                NFSeArquivos.Nacional_tiposSimples_v1_01,
                NFSeArquivos.Nacional_xmldsig_core_schema_v1_01
                }
        End Function
        ''' <summary>
        ''' Keep this array the same length and order as ArquivoSchemaMunicipio. Seven national
        ''' schemas share _NAMESPACE_ARQUIVO, and only the eighth, the signature schema, uses the
        ''' XML-DSig namespace.
        ''' </summary>
        Protected Overrides Function NameSpaceMunicipio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            Return New String() {
                _NAMESPACE_ARQUIVO,
                _NAMESPACE_ARQUIVO,
                _NAMESPACE_ARQUIVO,
                _NAMESPACE_ARQUIVO,
                _NAMESPACE_ARQUIVO,
                _NAMESPACE_ARQUIVO,
                _NAMESPACE_ARQUIVO,
                "http://www.w3.org/2000/09/xmldsig#"
                }
        End Function
        ''' <summary>
        ''' Replaces each entry of ArquivoXMLDadosEnvio with its signed text. If
        ''' PreparaCertificadoDigital fails, it returns False at once and adds no pendency of its
        ''' own.
        ''' </summary>
        Protected Overrides Function AssinarArquivoEnvio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            Dim Assinar As New XMLAssinador()
            Dim Ok As Boolean = True
            If PreparaCertificadoDigital() Then
                ' A failure on one file adds the pendency lines and moves on, so every file is
                ' tried. The result is False if at least one of them failed.
                For Cont As Integer = 0 To ArquivoXMLDadosEnvio.Count - 1
                    Try
                        ' Only issuing (element DPS, signing infDPS through its Id) and cancelling
                        ' (element pedRegEvento, signing infPedReg through its Id) are signed. For
                        ' any other service the files stay as they are and the result stays True.
                        Select Case QualServico
                            Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                                ArquivoXMLDadosEnvio(Cont) = Assinar.AssinarElementoXMLRSASHA256Novo(ArquivoXMLDadosEnvio(Cont),
                                                                                                     CertificadoDigital,
                                                                                                     "DPS",
                                                                                                     "infDPS",
                                                                                                     "Id")
                            Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                                ArquivoXMLDadosEnvio(Cont) = Assinar.AssinarElementoXMLRSASHA256Novo(ArquivoXMLDadosEnvio(Cont),
                                                                                                     CertificadoDigital,
                                                                                                     "pedRegEvento",
                                                                                                     "infPedReg",
                                                                                                     "Id")
                        End Select
                    Catch ex As Exception
                        MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
                        MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                        MensagensServicos.MensagemPendenciaAdd(ex.Message)
                        Ok = False
                    End Try
                Next
            Else
                Ok = False
            End If
            Return Ok
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            ' Built from NomeSiteVerificarNFSe at call time, so a homologation instance prints the
            ' restricted portal address.
            Return "Este documento não tem validade fiscal, é válido apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica. Consulte a conversão deste documento em nota eletrônica pelo site: " & NomeSiteVerificarNFSe
        End Function

#End Region

#Region "Envio Lote de RPS"

        ''' <summary>
        ''' First stage of issuing. It loads batch Num_nflt and its issuing company, checks and
        ''' adjusts every DPS, and appends the built, transformed, signed and schema-checked files
        ''' to ArquivoXMLTalledex and ArquivoXMLDadosEnvio. Failed validation, signing or schema
        ''' checks raise pendencies and return False. An empty batch or missing company data throws
        ''' instead.
        ''' </summary>
        Public Overrides Function EnviarLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean
            Dim XMLConverter As New XMLSerializador()

            Dim GWebServiceTalledex As New ServicosNFSeTalledex()
            Try
                GWebServiceTalledex.ServicoExecutar = Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                ' This count goes with every progress event raised during the run.
                Me.TotalExecucoes = 11

                '=========================================================================
                'Começa a coleção dos dados para a geração do XML que será enviado       =
                '=========================================================================
                ' Carrega os dados da RPS
                Dim ItemRPS As New ServicoLoteRps(Num_nflt, False)

                EventosNFSe.onExecutarAcao("Buscando as informações de envio do lote de RPS para o município " & Me.NomeMunicipio, Me.TotalExecucoes)

                '=========================================================================
                'Preenchendo o serviço com os dados da remessa                           =
                '=========================================================================
                GWebServiceTalledex.EnviarLoteRPSSpecified = True
                ' From here on, every step reads and edits this batch through TalledexServicos(0),
                ' not through ItemRPS.
                GWebServiceTalledex.EnviarLoteRPS = ItemRPS.LoteRps

                '=========================================================================
                'Preenchendo os dados da empresa de escrituração                         =
                '=========================================================================
                EventosNFSe.onExecutarAcao("Buscando as informações da empresa de envio do lote para o município " & Me.NomeMunicipio, Me.TotalExecucoes)
                GWebServiceTalledex.EnviarLoteRPS.PessoaLoteSpecified = True
                ' The issuing company is loaded from EmpresaEscr_nf. Its CodigoSpecified flag is
                ' the test below for whether the company was found.
                GWebServiceTalledex.EnviarLoteRPS.PessoaLote = New ServicoEmpresaEnvio(Me.EmpresaEscr_nf).EmpresaEscr

                ' Both checks throw before MensagensServicos is rebuilt, so an empty batch or
                ' missing company reaches the caller as an exception rather than a pendency.
                If GWebServiceTalledex.EnviarLoteRPS.QuantidadeRPS < 1 Then
                    Throw New Exception("Não foi localizado nenhuma RPS para o lote informado, ou o lote não existe mais. Número de controle do lote " & Num_nflt & ".")
                End If

                If GWebServiceTalledex.EnviarLoteRPS.PessoaLote.CodigoSpecified = False Then
                    Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar a consulta da RPS.")
                End If

                '=========================================================================
                'Se o município usa login e senha, então preenche a TAG do login e senha =
                '=========================================================================
                If MunicipioUsaLoginSenhaServico Then
                    ' Login and password are copied onto the provider of each DPS only when
                    ' MunicipioUsaLoginSenhaServico is set.
                    For Each _NotaFiscal In GWebServiceTalledex.EnviarLoteRPS.ListaRps
                        _NotaFiscal.PrestadorServicos.Usuario = Me.LoginServico
                        _NotaFiscal.PrestadorServicos.Senha = SenhaServico
                        _NotaFiscal.PrestadorServicos.UsuarioSpecified = True
                        _NotaFiscal.PrestadorServicos.SenhaSpecified = True
                    Next
                End If

                ' Must be created before validation and signing, because both add their pendencies
                ' to MensagensServicos. The control and batch numbers label the messages.
                Me.MensagensServicos = New MensagensNFSe(GWebServiceTalledex.ServicoExecutar, Me.NomeMunicipio, Me.EmpresaEscr_nf, Num_nflt, GWebServiceTalledex.EnviarLoteRPS.NumeroLote)

                ' Every later step reads TalledexServicos(0), so this service must be the first
                ' one in the list.
                Me.TalledexServicos.Add(GWebServiceTalledex)

                '=========================================================================
                'Verifica se existe pendências                                           =
                '=========================================================================
                EventosNFSe.onExecutarAcao("Fazendo a validação dos dados a serem enviados no lote de RPS/DPS para o município " & Me.NomeMunicipio, Me.TotalExecucoes)
                ' Validation runs before the files are built because it edits the DPS objects. It
                ' sets keys, the environment and the Specified flags that decide which values are
                ' written.
                If VerificarInformacoesEnvioLoteMunicipio() = False Then
                    EventosNFSe.onPendenciasExecucao(Me.MensagensServicos.MensagemPendencia)
                    Return False
                End If

                '=========================================================================
                'Monta o arquivo para o envio
                '=========================================================================
                EventosNFSe.onExecutarAcao("Criando o lote de arquivos de envio de RPS/DPS. Aguarde...", Me.TotalExecucoes)
                ' ArquivoXMLTalledex and ArquivoXMLDadosEnvio are appended to, not replaced.
                ' Whatever they hold before this call is sent as well.
                Me.ArquivoXMLTalledex.AddRange(MontaLoteArquivosIndividuais(XMLConverter, TalledexServicos(0)))

                '=========================================================================
                'Transformando o xml pelo xslt do municipio
                '=========================================================================
                EventosNFSe.onExecutarAcao("Transformando os arquivos de envio com o modelo da prefeitura. Aguarde...", Me.TotalExecucoes)
                ' The transform takes the whole of ArquivoXMLTalledex. Entries already in the list
                ' before this call are transformed and sent along with the new ones.
                Me.ArquivoXMLDadosEnvio.AddRange(ProcessarXMLPorXSLTEmLote(Me.ArquivoXMLTalledex))

                '=========================================================================
                'Executa o arquivo para assinar RPS antes do envio
                '=========================================================================
                EventosNFSe.onExecutarAcao("Assinando os arquivos de envio. Aguarde...", Me.TotalExecucoes)
                ' Signing happens before schema checking, so the file checked against the schemas
                ' is the signed text that EnviarLoteRps will post.
                If AssinarArquivoEnvio(TalledexServicos(0).ServicoExecutar) = False Then
                    EventosNFSe.onPendenciasExecucao(Me.MensagensServicos.MensagemPendencia)
                    Return False
                End If

                '=========================================================================
                'Validando o xml pelo xsd do municipio
                '=========================================================================
                EventosNFSe.onExecutarAcao("Validando os arquivos de envio com o modelo da prefeitura. Aguarde...", Me.TotalExecucoes)
                If ValidarArquivoEnvio(TalledexServicos(0).ServicoExecutar) = False Then
                    EventosNFSe.onPendenciasExecucao(Me.MensagensServicos.MensagemPendencia)
                    Return False
                End If

            Catch ex As Exception
                ' Throw without an argument rethrows the same exception with its original stack
                ' trace. No failure in this method is turned into a return value here.
                Throw
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Second stage of issuing. For each file it gzips and Base64-encodes the XML, posts it
        ''' with the certificate, and collects the returned errors and any issued note. The combined
        ''' result is serialized into ArquivoXMLDadosRetorno. Any exception becomes a web-service
        ''' pendency, and the method returns False.
        ''' </summary>
        Public Function EnviarLoteRps() As Boolean Implements IWebServerNFSe.EnviarLoteRps
            Dim enviarDPSRequestBody As New EnviarDPSRequestBody()
            Dim enviarDPSResponse As EnviarDPSRequestResponse
            Dim enviarDPSResponseDTO As EnviarDPSRequestResponseDTO
            Dim listaMensagens As New List(Of MensagemRetornoDTO)()
            Dim listaNotasFiscais As New List(Of NfseDTO)()

            If Me.PreparaCertificadoDigital Then
                Dim Certificado As X509Cert = Me.CertificadoDigital
            End If

            Try
                MontarMensagemEnvio()

                ' One request body is reused, and each pass overwrites DpsXmlGZipB64 before
                ' posting. An exception on any file ends the loop before the return entry is
                ' added, so that run leaves no return entry, even for files already posted.
                For Each _xmlConteudoArquivo In Me.ArquivoXMLDadosEnvio
                    Dim numeroDPS As Integer

                    enviarDPSRequestBody.DpsXmlGZipB64 = CompactarArquivoXmlGzip(_xmlConteudoArquivo).CompressedFileBase64()

                    enviarDPSResponse = Me._clientService.EnviarDPS(enviarDPSRequestBody, Me.CertificadoDigital)

                    ' The DPS number is read from the file that was sent, not from the reply, so
                    ' each returned error is tagged with its own DPS. If the file has no nDPS, its
                    ' errors carry 0.
                    numeroDPS = If(RetornaValorXml(_xmlConteudoArquivo, "//infDPS/nDPS", _NAMESPACE_ARQUIVO), 0)
                    listaMensagens.AddRange(AgregarMensagensDTO(enviarDPSResponse.Erros, numeroDPS))
                    ' A reply yields at most one note, and only when both the note number and the
                    ' DPS number were found in its XML.
                    listaNotasFiscais.AddRange(RetornarNotasFiscaisDTO(enviarDPSResponse))
                Next

                enviarDPSResponseDTO = New EnviarDPSRequestResponseDTO() With {
                    .ListaMensagemRetorno = listaMensagens,
                    .ListaNfse = listaNotasFiscais
                }

                ' Grava o arquivo de retorno serializado do UAU
                ArquivoXMLDadosRetorno.Add(Me._serializadorXML.Serializar(enviarDPSResponseDTO))

            Catch ex As Exception
                MontarMensagemPendencia(ex.Message)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Third stage of issuing. After LerArquivoRetornoPrefeitura succeeds, it turns
        ''' TalledexServicos(0).Retorno into observations, updates each RPS that got a note number,
        ''' saves the observations against the batch and sets the batch status. Pendencies are
        ''' raised at the end, but the method still returns True.
        ''' </summary>
        Public Overrides Function EnviarLoteRpsRetorno() As Boolean
            Dim NotaFiscal As New GerNotaFiscal
            Dim Ok As Boolean = False

            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(Me.MensagensServicos.MensagemPendencia)
                    Return False
                End If

                ' A single error in the return marks the whole batch as processed with errors. The
                ' information list is still handled below, so in a batch of two with one rejected
                ' and one issued DPS, the status is "3" and one RPS is updated.
                Dim StatusEnvio As StatusProcessamento = If(TalledexServicos(0).Retorno.ErrosSpecified, StatusProcessamento.PROCESSADO_COM_ERROS, StatusProcessamento.PROCESSADO_COM_SUCESSO)

                MensagensServicos.MensagemObservacaoAdd("Lote recebido pelo município " & Me.NomeMunicipio)
                MensagensServicos.MensagemObservacaoAdd("Situação do lote: " & If(StatusEnvio = StatusProcessamento.PROCESSADO_COM_ERROS,
                                                                                  "3 - Processado com erro",
                                                                                  "4 - Processado com sucesso" & vbNewLine))
                If StatusEnvio = StatusProcessamento.PROCESSADO_COM_ERROS Then
                    MensagensServicos.MensagemObservacaoAdd("Realize os ajustes necessários e transmita o lote novamente" & vbNewLine)
                End If

                '=========================================================================
                'Se existir mensagem de retorno, adiciona as mensagens às observações    =
                '=========================================================================
                If TalledexServicos(0).Retorno.ErrosSpecified Then
                    ' Each error becomes a code, description and correction observation. When the
                    ' error names an RPS number, that number is added on its own line.
                    For Each MsgRetorno In TalledexServicos(0).Retorno.Erros
                        MensagensServicos.MensagemObservacaoAdd(MsgRetorno.Codigo, MsgRetorno.Descricao, MsgRetorno.Correcao)

                        If MsgRetorno.NotaFiscalSpecified AndAlso MsgRetorno.NotaFiscal.NumeroRPSSpecified Then
                            MensagensServicos.MensagemObservacaoAdd("Número da RPS/DPS inconsistente: " & MsgRetorno.NotaFiscal.NumeroRPS & vbNewLine)
                        End If
                    Next
                End If

                If TalledexServicos(0).Retorno.InformacoesSpecified Then
                    For Each RetornoInfo In TalledexServicos(0).Retorno.Informacoes
                        '=========================================================================
                        'Atualiza dados da RPS                                                   =
                        '=========================================================================
                        If RetornoInfo.NumeroNFSpecified And RetornoInfo.NumeroRPSSpecified Then
                            AtualizarDadosRps(RetornoInfo, False, Me._ambienteEmissao)
                        End If
                    Next
                End If

                ' Observations are saved against the batch control number with the current time.
                ' The status enum is then stored as its integer value, with no note number.
                NotaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos(0).EnviarLoteRPS.NumeroControle, MensagensServicos.MensagemObservacao, Date.Now)

                '========================================================================================
                'Grava o status de retorno do lote
                '========================================================================================
                NotaFiscal.AlterarNotaFiscalLoteRPSRet(TalledexServicos(0).EnviarLoteRPS.NumeroControle, CInt(StatusEnvio), "", 0)

                ' Raised only after everything is saved, so pendencies here never change the True
                ' result.
                If MensagensServicos.QuantidadePendencia > 0 Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                End If

            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function

#End Region

#Region "Cancelamento de RPS/DPS"

        ''' <summary>
        ''' Sends each signed cancellation request to the event endpoint, collects the returned
        ''' errors and the event Id, and serializes the outcome into ArquivoXMLDadosRetorno.
        ''' Situacao becomes PROCESSADO_COM_ERROS as soon as one error message came back; otherwise
        ''' it is PROCESSADO_COM_SUCESSO. Exceptions become web-service pendencies and return False.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements IWebServerNFSe.CancelarRps
            Dim enviarEventoRequestBody As New EnviarEventoRequestBody()
            Dim enviarEventoResponse As EnviarEventoRequestResponse
            Dim enviarEventoResponseDTO As EnviarEventoRequestResponseDTO
            Dim listaMensagens As New List(Of MensagemRetornoDTO)()

            If Me.PreparaCertificadoDigital Then
                Dim Certificado As X509Cert = Me.CertificadoDigital
            End If

            Dim chaveNFSe As String
            Dim codigoEvento As String = String.Empty

            Try
                MontarMensagemEnvio()

                For Each _xmlConteudoArquivo In Me.ArquivoXMLDadosEnvio
                    ' The note key is read from chNFSe inside the signed file and passed to the
                    ' client separately from the body. If the element is absent, the key is
                    ' String.Empty.
                    chaveNFSe = If(RetornaValorXml(_xmlConteudoArquivo, "//infPedReg/chNFSe", _NAMESPACE_ARQUIVO), String.Empty)

                    ' The request body object is reused across files, and this field is
                    ' overwritten before each post.
                    enviarEventoRequestBody.PedidoRegistroEventoXmlGZipB64 = CompactarArquivoXmlGzip(_xmlConteudoArquivo).CompressedFileBase64()

                    enviarEventoResponse = Me._clientService.EnviarEvento(enviarEventoRequestBody, chaveNFSe, Me.CertificadoDigital)

                    ' Event errors are not tied to a DPS, so their identifier keeps the default
                    ' value 0.
                    listaMensagens.AddRange(AgregarMensagensDTO(enviarEventoResponse.Erro))
                    ' Overwritten on every pass, so with several files the event code of the last
                    ' reply is the one serialized.
                    codigoEvento = RetornaCodigoEvento(enviarEventoResponse)
                Next

                enviarEventoResponseDTO = New EnviarEventoRequestResponseDTO() With {
                    .Situacao = If(listaMensagens.Count > 0, StatusProcessamento.PROCESSADO_COM_ERROS, StatusProcessamento.PROCESSADO_COM_SUCESSO),
                    .CodigoEvento = codigoEvento,
                    .ListaMensagemRetorno = listaMensagens
                }

                ' Grava o arquivo de retorno serializado do UAU
                ArquivoXMLDadosRetorno.Add(Me._serializadorXML.Serializar(enviarEventoResponseDTO))

            Catch ex As Exception
                MontarMensagemPendencia(ex.Message)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Records the cancellation outcome. Returned errors become observations stored against the
        ''' request's company and control number. Each information entry then updates the note:
        ''' Status 4 counts as cancelled and is written as 1, and any other value as 0. If the note
        ''' cannot be loaded, pendencies are raised and the method returns False without handling
        ''' the remaining entries.
        ''' </summary>
        Public Overrides Function CancelarRpsRetorno() As Boolean
            Dim NotaFiscal As New GerNotaFiscal
            Dim NotaFiscalNFSe As New NFSeNotaFiscal()

            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(Me.MensagensServicos.MensagemPendencia)
                    Return False
                End If

                If TalledexServicos(0).Retorno.ErrosSpecified Then
                    MontaMenssagensErroRetorno()
                    If MensagensServicos.QuantidadeObservacao > 0 Then
                        ' The save happens only when MontaMenssagensErroRetorno produced at least
                        ' one observation.
                        NotaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.Rps.Empresa, TalledexServicos(0).Consultas.Rps.CodigoControle, MensagensServicos.MensagemObservacao, Usuario)
                    End If
                End If

                If TalledexServicos(0).Retorno.InformacoesSpecified Then
                    For Each RetornoInfo In TalledexServicos(0).Retorno.Informacoes
                        ' Observations accumulate across entries, so each save below writes every
                        ' observation gathered so far, including those from errors.
                        MensagensServicos.MensagemObservacaoAdd("Situação do pedido cancelamento: " & If(RetornoInfo.Status = 4, "NFS-e nacional cancelada com sucesso.", "NFS-e nacional não foi cancelada."))

                        If RetornoInfo.CodigoCancelamentoSpecified Then
                            MensagensServicos.MensagemObservacaoAdd("Código do evento de cancelamento da NFS-e nacional: " & RetornoInfo.CodigoCancelamento)
                        End If

                        ' The note is looked up by the issuing company, the RPS number of the
                        ' request and the environment byte, not by returned data. Every entry in
                        ' the loop therefore refers to the same note.
                        NotaFiscalNFSe = New NFSeNotaFiscal(EmpresaEscr_nf, TalledexServicos(0).Consultas.Rps.NumeroRPS, CByte(Me._ambienteEmissao))

                        If NotaFiscalNFSe.CarregouNotaFiscal() Then
                            ' Only the in-memory status copies the returned value. The stored note
                            ' receives the derived 1 or 0 through AlterarNotasFiscais.
                            NotaFiscalNFSe.Status_nf = CSByte(RetornoInfo.Status)
                            NotaFiscal.AlterarNotasFiscais(NotaFiscalNFSe.Empresa_nf, NotaFiscalNFSe.Num_nf, "", If(RetornoInfo.Status = 4, 1, 0), "", "-1")
                            NotaFiscal.GravarMensagemRetornoPrefeitura(NotaFiscalNFSe.Empresa_nf, NotaFiscalNFSe.Num_nf, MensagensServicos.MensagemObservacao, Usuario)
                        Else
                            MensagensServicos.MensagemPendenciaAdd("A NFS-e não foi localizada no sistema UAU, ela pode ter sido excluída ou modificada.")
                            MensagensServicos.MensagemPendenciaAdd("A NFS-e " & TalledexServicos(0).Consultas.Rps.NumeroNFSe & " não será cancelada.")
                            EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                            Return False
                        End If
                    Next
                End If

                If MensagensServicos.QuantidadePendencia > 0 Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                End If

            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function

#End Region

#Region "Consulta Lote de RPS/DPS"
        ''' <summary>
        ''' The national model has no batch status query. This resets MensagensServicos, raises the
        ''' nonexistent-service pendency and returns False, and the matching interface method below
        ''' also returns False.
        ''' </summary>
        Public Overrides Function SituacaoLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean
            MensagensServicos = New MensagensNFSe()

            MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaServicoInexistente)
            EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)

            Return False
        End Function

        Public Function SituacaoLoteRps() As Boolean Implements IWebServerNFSe.SituacaoLoteRps
            Return False
        End Function

#End Region
#Region "Consulta de RPS/DPS"
        ''' <summary>
        ''' Single RPS queries are not offered. This gives the same nonexistent-service pendency and
        ''' False result, and ConsultarRps below also returns False.
        ''' </summary>
        Public Overrides Function ConsultarRpsEnvio(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer) As Boolean
            MensagensServicos = New MensagensNFSe()

            MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaServicoInexistente)
            EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)

            Return False
        End Function

        Public Function ConsultarRps() As Boolean Implements IWebServerNFSe.ConsultarRps
            Return False
        End Function

#End Region
#Region "Consulta de Período de RPS/DPS"

        ''' <summary>
        ''' Period queries are not offered either, with the same pendency and False result;
        ''' DataInicio and DataFinal are not read.
        ''' </summary>
        Public Overrides Function ConsultarPeriodoEnvio(ByVal DataInicio As Date, ByVal DataFinal As Date) As Boolean
            MensagensServicos = New MensagensNFSe()

            MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaServicoInexistente)
            EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)

            Return False
        End Function

        Public Function ConsultarPeriodo() As Boolean Implements IWebServerNFSe.ConsultarPeriodo
            Return False
        End Function

#End Region
#Region "Consulta de Lote de RPS/DPS"

        ''' <summary>
        ''' Batch queries are not offered; the batch number is not read and the interface method
        ''' returns False.
        ''' </summary>
        Public Overrides Function ConsultarLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean
            MensagensServicos = New MensagensNFSe()

            MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaServicoInexistente)
            EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)

            Return False
        End Function

        Public Function ConsultarLoteRps() As Boolean Implements IWebServerNFSe.ConsultarLoteRps
            Return False
        End Function

#End Region
#Region "Validação de Dados de Envio"

        ''' <summary>
        ''' Checks every DPS in TalledexServicos(0) and also prepares it for sending. It fills in
        ''' keys and the environment, adjusts codes, and switches Specified flags so that only
        ''' permitted values are written. Per-DPS problems go to a MensagensNFSe labelled with
        ''' company, control and RPS number and are then copied into MensagensServicos. The result
        ''' is False if MensagensServicos holds any pendency. Several remote lookups run for each
        ''' DPS, using the certificate prepared before the loop.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean
            Dim NotaFiscal As New GerNotaFiscal
            Dim MensagemVal As MensagensNFSe
            ' A PIS/COFINS situation in the first list drops the separate base from the file. A
            ' situation in the second list forces zero rates and values to be written.
            Dim aliqPisCofinsTributadas() = New String() {"00", "08", "09"}
            Dim aliqPisCofinsNaoTributadas() = New String() {"04", "06"}
            Dim config As New GerConfiguracoesUAU
            ' Seconds to wait before each DPS, with a default of 1; zero or a negative value
            ' disables the wait. For example, 10 DPS at the default setting add 10 seconds to
            ' validation.
            Dim tempoReq As Integer = config.ConsultarConfigGerais("ConfGeral", "WTempoReqLoteNFNacional", "1")
            ' IBS/CBS data is written only when the setting reads SIM in any letter case. The
            ' default NAO leaves IbsCbsSpecified off for every DPS.
            Dim enviarTributacaoFederalIBSCBS As Boolean = config.ConsultarConfigGerais("ConfGeral", "WEnviarValoresCBSIBSNFeNFSe", "NAO").Equals("SIM", StringComparison.OrdinalIgnoreCase)

            '================================================================
            'Verifica se o CNPJ do prestador de serviços está preenchido
            '================================================================
            If TalledexServicos(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified = False Then
                ' Batch-level pendencies go straight into MensagensServicos, unlike the per-DPS
                ' ones below, but both count toward the final result.
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            '================================================================
            'Verifica se o código do IBGE referente ao endereço do prestador 
            'deve ser informado e preenchido
            '================================================================
            If Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If

            '================================================================
            'Inicializa o certificado, caso esteja marcado para utilizar certificado do Windows 
            '================================================================    
            PreparaCertificadoDigital()

            '================================================================
            'Verifica as informações das NFS-e que serão enviadas
            '================================================================
            For Each ItemTrans In TalledexServicos(0).EnviarLoteRPS.ListaRps
                '================================================================
                'Cria o objeto de mensagens de pendência e coloca o código
                'da empresa, código de controle e RPS como parâmetro de montagen da descrição
                '================================================================
                MensagemVal = New MensagensNFSe(ItemTrans.Empresa, ItemTrans.CodigoControle, ItemTrans.NumeroRPS)

                ' The pause comes before the remote lookups of each DPS, so it also spaces out the
                ' desdobro, CNC and convênio requests.
                If tempoReq > 0 Then
                    EventosNFSe.onExecutarAcao($"[DPS:{ItemTrans.NumeroRPS}] Aguardando {tempoReq} segundo(s) para realizar próxima requisição...", TotalExecucoes)
                    Threading.Thread.Sleep(1000 * tempoReq)
                End If

                '**************************************************************
                '* Adequa a tag RegimeEspecialTributacao para:
                '*   Nenhum => 0
                '*   Ato cooperado(cooperativas) => 1
                '*   Estimativa => 2
                '*   Microempresa municipal => 3
                '*   Notário ou Registrador => 4
                '*   Profissional autônomo => 5
                '*   Sociedade de profissionais => 6
                '*   Outros => 9
                '**************************************************************
                If ItemTrans.RegimeEspecialTributacaoSpecified Then
                    ' Shifts the stored code down by one, except 8, which becomes 9. For example,
                    ' "1" gives "0" (Nenhum), "7" gives "6" and "8" gives "9". The ISS reduction
                    ' check further down compares against the shifted value.
                    ItemTrans.RegimeEspecialTributacao = AjustaValorRegimeEspecialTributacao(ItemTrans.RegimeEspecialTributacao)
                End If

                If Not ItemTrans.Valores.TotalServicosSpecified OrElse ItemTrans.Valores.TotalServicos = 0 Then
                    ' A missing total and a total of exactly zero give the same pendency.
                    MensagemVal.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)
                End If

                ' Tipo must be 1 to 3, and Status further down must be 0 or 1. An unset flag fails
                ' either check regardless of the value.
                If ItemTrans.TipoSpecified = False OrElse ItemTrans.Tipo < 1 OrElse ItemTrans.Tipo > 3 Then
                    MensagemVal.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
                End If

                If ItemTrans.StatusSpecified = False OrElse ItemTrans.Status < 0 OrElse ItemTrans.Status > 1 Then
                    MensagemVal.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Status_nf)
                End If

                ' A series of 1 to 5 characters pads to exactly five characters in MontaChaveDPS,
                ' which keeps that part of the DPS key at a fixed width.
                If (ItemTrans.SerieSpecified = False OrElse ItemTrans.Serie.Length < 1) OrElse ItemTrans.Serie.Length > 5 Then
                    MensagemVal.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)
                    MensagemVal.MensagemPendenciaAdd("A Série da RPS para o município " & Me.NomeMunicipio & " deve ter de 1 a 5 caracteres.")
                End If

                If Not ItemTrans.DataEmissaoSpecified Then
                    MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.DataEmis_nf)
                End If

                If Not ItemTrans.PrestadorServicos.CNPJCPFSpecified Then
                    MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.Prestador_CNPJ_NfEnd)
                End If

                'Servico Prestado Federal
                If Not ItemTrans.CodNBSSpecified OrElse ItemTrans.CodNBS.Length <> 9 Then
                    ' The NBS code is accepted only at exactly nine characters.
                    MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.CodigoNbs_nf)
                End If

                ' As validações de tributação federal são processadas somente se o prestador não for pessoa física nem optante MEI
                If CBool(DeveEnviarTributacaoFederal(CByte(ItemTrans.PrestadorServicos.TipoInsc + 1),
                                                       ItemTrans.TipoOptanteSimplesNacional)) Then
                    '====================================================================================
                    'Verifica o como deve disposto as informações de PIS e COFINS
                    '====================================================================================
                    If ItemTrans.Valores.SituacaoTributariaPISCOFINSSpecified = False Then
                        ' Without a situation, none of the other PIS/COFINS steps run for this
                        ' DPS, and the withholding type is not computed.
                        MensagemVal.MensagemPendenciaAdd("A situação tributária do PIS e COFINS é inválida. Verifique o primeiro item da nota.")
                    Else
                        '=======================================================================================================
                        'Verifica a base de cálculo do pis e cofins
                        '=======================================================================================================
                        If Not aliqPisCofinsTributadas.Contains(ItemTrans.Valores.SituacaoTributariaPISCOFINS) Then
                            ' Only a situation outside the taxed list goes through this base
                            ' check.
                            If ItemTrans.Valores.ValorBasePISCOFINSSpecified = False AndAlso (ItemTrans.Valores.ValorBasePISCOFINS <= 0 OrElse ItemTrans.Valores.BaseCalculo > ItemTrans.Valores.TotalServicos) Then
                                MensagemVal.MensagemPendenciaAdd("O valor da base de cálculo dos tributos federais é inválido.")
                            End If
                        Else
                            ' For situation 00, 08 or 09, the separate PIS/COFINS base is not
                            ' written.
                            ItemTrans.Valores.ValorBasePISCOFINSSpecified = False
                        End If

                        '****************************************************************************
                        'Verifica o tipo de retenção
                        '****************************************************************************
                        ItemTrans.Valores.TipoRetencaoPISCOFINS = RetornaTipoRetencaoPisCofins(ItemTrans.Valores.DeduzirPIS,
                                                                                               ItemTrans.Valores.DeduzirCOFINS,
                                                                                               ItemTrans.Valores.DeduzirCSSL)
                        ' The Byte is tested as a Boolean just below. Any nonzero type, meaning at
                        ' least one of PIS, COFINS or CSLL is withheld, takes the withholding
                        ' branch.
                        ItemTrans.Valores.TipoRetencaoPISCOFINSSpecified = True

                        'Se houver retenção, então não enviar o Valor da Base do PisCOFINS
                        If ItemTrans.Valores.TipoRetencaoPISCOFINS Then
                            ' When anything is withheld, the separate PIS/COFINS base is never
                            ' written.
                            ItemTrans.Valores.ValorBasePISCOFINSSpecified = False

                            ' With withholding, PIS and COFINS are folded into the CSLL value, and
                            ' CSLL is marked as withheld. For example, PIS 6.50, COFINS 30.00 and
                            ' CSLL 10.00 give CSLL 46.50. Because DeduzirCSSL is now True, the
                            ' CSLL check further down applies to this summed value.
                            ItemTrans.Valores.ValorCsll = ItemTrans.Valores.ValorPis + ItemTrans.Valores.ValorCofins + ItemTrans.Valores.ValorCsll
                            ItemTrans.Valores.ValorCsllSpecified = True

                            ItemTrans.Valores.DeduzirCSSL = True
                            ItemTrans.Valores.DeduzirCSSLSpecified = True
                        ElseIf ItemTrans.Valores.ValorBasePISCOFINSSpecified Then
                            '========================================================
                            'Verifica a aliquota e o valor do Pis
                            '========================================================
                            If ItemTrans.Valores.ValorAliquotaPISSpecified = False AndAlso (ItemTrans.Valores.ValorAliquotaPIS < 0 Or ItemTrans.Valores.ValorAliquotaPIS > 100) Then
                                MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.PorcPIS_nfts)
                            ElseIf ItemTrans.Valores.ValorPisSpecified = False Then
                                MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.ValPIS_nfts)
                            End If

                            '========================================================
                            'Verifica a aliquota e o valor do Cofins
                            '========================================================
                            If ItemTrans.Valores.ValorAliquotaCOFINSSpecified = False AndAlso (ItemTrans.Valores.ValorAliquotaCOFINS < 0 Or ItemTrans.Valores.ValorAliquotaCOFINS > 100) Then
                                MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.PorcCOFINS_nfts)
                            ElseIf ItemTrans.Valores.ValorCofinsSpecified = False Then
                                MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.ValCOFINS_nfts)
                            End If

                            ' Reached only with no withholding and a base to send. Situation 04 or
                            ' 06 writes explicit zero PIS and COFINS rates and values, whatever
                            ' was loaded.
                            If aliqPisCofinsNaoTributadas.Contains(ItemTrans.Valores.SituacaoTributariaPISCOFINS) Then
                                ' Se a situação tributária do PIS e Cofins informada for não tributadas ou outras sem incidência de PIS e Cofins, então os valores são enviados zerados
                                ItemTrans.Valores.ValorAliquotaPIS = 0
                                ItemTrans.Valores.ValorPis = 0

                                ItemTrans.Valores.ValorAliquotaPISSpecified = True
                                ItemTrans.Valores.ValorPisSpecified = True

                                ItemTrans.Valores.ValorAliquotaCOFINS = 0
                                ItemTrans.Valores.ValorCofins = 0

                                ItemTrans.Valores.ValorAliquotaCOFINSSpecified = True
                                ItemTrans.Valores.ValorCofinsSpecified = True
                            End If
                        End If
                    End If

                    '========================================================
                    'Verifica os campos
                    '========================================================
                    If ItemTrans.Valores.DeduzirINSS Then
                        ' For INSS, IRRF and CSLL alike, a flagged deduction needs a value, and a
                        ' value of zero is left out of the file instead of being written.
                        If ItemTrans.Valores.ValorInssSpecified = False Then
                            MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.ValINSS_nfts)
                        ElseIf ItemTrans.Valores.ValorInss = 0 Then 'inss = 0 então não transfere o valor
                            ItemTrans.Valores.ValorInssSpecified = False
                        End If
                    End If

                    If ItemTrans.Valores.DeduzirIRRF Then
                        If ItemTrans.Valores.ValorIrSpecified = False Then
                            MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.ValIRRF_nfts)
                        ElseIf ItemTrans.Valores.ValorIr = 0 Then 'IR = 0 então não transfere o valor
                            ItemTrans.Valores.ValorIrSpecified = False
                        End If
                    End If

                    If ItemTrans.Valores.DeduzirCSSL Then
                        If ItemTrans.Valores.ValorCsllSpecified = False Then
                            MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.ValCSSL_nfts)
                        ElseIf ItemTrans.Valores.ValorCsll = 0 Then 'CSLL = 0 então não transfere o valor
                            ItemTrans.Valores.ValorCsllSpecified = False
                        End If
                    End If
                Else
                    'Deixa de transferir as informações de Impostos Federais, pois não pode informar....
                    ItemTrans.Valores.ValorBasePISCOFINSSpecified = False
                    ' This branch drops every federal field. It is taken when the inscription byte
                    ' passed in is 1, that is TipoInsc 0, or when the Simples optant type is 2.
                    ItemTrans.Valores.ValorAliquotaPISSpecified = False
                    ItemTrans.Valores.ValorPisSpecified = False
                    ItemTrans.Valores.ValorAliquotaCOFINSSpecified = False
                    ItemTrans.Valores.ValorCofinsSpecified = False
                    ItemTrans.Valores.DeduzirPISSpecified = False
                    ItemTrans.Valores.DeduzirCOFINSSpecified = False
                    ItemTrans.Valores.DeduzirCSSLSpecified = False
                    ItemTrans.Valores.ValorIrSpecified = False
                    ItemTrans.Valores.ValorInssSpecified = False
                    ItemTrans.Valores.ValorCsllSpecified = False
                End If

                ' Redução de base de ISS
                ' 1) A redução de base de ISS só será realizada se estiver em operação tributável. (NaturezaOperacao = 1)
                ' 2) A redução de base de ISS só será realizada se o regime especial de tributação estiver com 0 - Nenhum (RegimeEspecialTributacao = 0)
                ' 3) A redução de base de ISS não deve ser realizada se o optante de simples for Optante MEI (OptanteSimplesNacional = 2)
                If ItemTrans.Valores.ValorDeducaoBaseISSSpecified Then
                    ' Each of the three ISS reduction rules is checked only when its own field is
                    ' specified, so an unset nature, regime or optant type never blocks the
                    ' reduction.
                    If ItemTrans.NaturezaOperacaoSpecified AndAlso ItemTrans.NaturezaOperacao <> 1 Then
                        MensagemVal.MensagemPendenciaAdd("Só é permitido o envio de redução de base de ISS para natureza da operação 1 - Operação tributável.")
                    End If

                    If ItemTrans.RegimeEspecialTributacaoSpecified AndAlso ItemTrans.RegimeEspecialTributacao <> 0 Then
                        MensagemVal.MensagemPendenciaAdd("Só é permitido o envio de redução de base de ISS para regime especial de tributação 0 - Nenhum.")
                    End If

                    If ItemTrans.TipoOptanteSimplesNacionalSpecified AndAlso ItemTrans.TipoOptanteSimplesNacional = 2 Then
                        MensagemVal.MensagemPendenciaAdd("Não é permitido o envio de redução de base de ISS para Optante do Simples Nacional igual a 2 - Optante MEI.")
                    End If
                End If

                '========================================================
                'Verifica o endereço do prestador, o código do IBGE 
                'tem que ter. Não importa se o município utiliza o 
                'CódigoIBGE ou não, senão gera um XML com problema de
                'estrutura
                '========================================================
                If Not ItemTrans.PrestadorServicos.Endereco.CodigoIBGESpecified Then
                    ' Checked for every DPS, because the DPS key below is built from this IBGE
                    ' code.
                    MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.Prestador_CodIBGE_NfEnd)
                End If

                If Not ItemTrans.CodigoIBGEServicoSpecified Then
                    MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.Servico_CodIBGE_cid)
                End If

                If ItemTrans.TomadorServicos.EnderecoSpecified Then
                    ' A tomador address counts as incomplete when the number is unset, empty or
                    ' only whitespace.
                    If Not ItemTrans.TomadorServicos.Endereco.NumeroSpecified OrElse String.IsNullOrWhiteSpace(ItemTrans.TomadorServicos.Endereco.Numero) Then
                        MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.Tomador_NumEnd_NfEnd)
                    End If
                End If


                ' Environment code 2 is used in homologation and 1 in production.
                ItemTrans.AmbienteTransmissao = CByte(If(Me.EmHomologacaoValue, 2, 1))
                ItemTrans.AmbienteTransmissaoSpecified = True

                ' The inscription type byte is 1 when TipoInsc is 0 and 2 otherwise, the same
                ' offset as the TipoInsc + 1 used elsewhere in this loop. MontaChaveDPS shows how
                ' the key is laid out.
                ItemTrans.ChaveDPSNfseNacional = MontaChaveDPS(
                    municipioEmitente:=ItemTrans.PrestadorServicos.Endereco.CodigoIBGE,
                    tipoInscricaoEmitente:=CByte(If(ItemTrans.PrestadorServicos.TipoInsc = 0, 1, 2)),
                    inscricaoEmitente:=ItemTrans.PrestadorServicos.CNPJCPF,
                    serieDPS:=ItemTrans.Serie,
                    numeroDPS:=ItemTrans.NumeroRPS
                )
                ItemTrans.ChaveDPSNfseNacionalSpecified = True

                ' A remote lookup by service municipality, national tax code and issue date. When
                ' the municipality has a split, the municipal tax code is written only if it is
                ' filled in.
                ItemTrans.MunicipioGerouDesdobroNacional = Me._clientService.MunicipioGerouDesdobro(
                    ItemTrans.CodigoIBGEServico,
                    ItemTrans.CodTributacaoNacional,
                    ItemTrans.DataEmissao,
                    Me.CertificadoDigital
                )
                ItemTrans.MunicipioGerouDesdobroNacionalSpecified = True

                If ItemTrans.MunicipioGerouDesdobroNacional Then
                    ItemTrans.CodTributacaoMunicipioSpecified = Not String.IsNullOrEmpty(ItemTrans.CodTributacaoMunicipio)
                Else
                    ItemTrans.CodTributacaoMunicipioSpecified = False
                End If

                '========================================================================================
                'Consulta o webservice CNC para verificar se o munícipio possui cadastro mobiliário 
                'para o prestador; caso negativo, pula a obrigatoriedade de enviar o campo inscrição 
                'municipal do prestador de serviço no arquivo de envio para a prefeitura
                '========================================================================================
                If CInt(ItemTrans.PrestadorServicos.TipoInsc + 1) = 2 Then
                    ' Runs only for TipoInsc 1, which is 2 after the +1 offset, and passes Nothing
                    ' as the certificate. If there is no registry entry, the municipal
                    ' registration is left out. If there is an entry but the registration is not
                    ' filled in, it becomes a pendency.
                    If Not Me._clientService.MunicipioTemCadastroCNC(
                        ItemTrans.PrestadorServicos.Endereco.CodigoIBGE,
                        ItemTrans.PrestadorServicos.CNPJCPF,
                        Nothing) Then
                        ' Não se exige Inscrição Municipal
                        ItemTrans.PrestadorServicos.InscrMunicSpecified = False
                    ElseIf Not ItemTrans.PrestadorServicos.InscrMunicSpecified Then
                        ' Exige-se Inscrição Municipal
                        MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.Prestador_InscrMunic_NfEnd)
                    End If
                End If

                '*************************************************************************************
                'Verifica se existe preenchimento de obras
                '-------------------------------------------------------------------------------------
                If DadosObrasObrigatorio(ItemTrans.CodTributacaoNacional) Then
                    ' Works data apply only to the national tax codes listed in
                    ' DadosObrasObrigatorio. The CNO wins: it is reduced to digits and the address
                    ' is dropped. Otherwise the address is used and needs CEP, district and
                    ' street. For any other code, both are dropped.
                    If ItemTrans.CEIObraSpecified Then
                        ' Código CNO informado -> preenche CEIObra, limpar EnderecoObra
                        ItemTrans.CEIObra = RemoverMascaraCNO(ItemTrans.CEIObra)
                        ItemTrans.EnderecoObraSpecified = False
                    ElseIf ItemTrans.EnderecoObraSpecified Then
                        ' Endereço completo informado -> usar EnderecoObra, limpar CEIObra
                        If Not ItemTrans.EnderecoObra.CEPSpecified Then MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.Obra_CEP_Obr)
                        If Not ItemTrans.EnderecoObra.BairroSpecified Then MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.Obra_Bairro_Obr)
                        If Not ItemTrans.EnderecoObra.EnderecoSpecified Then MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.Obra_Endereco_Obr)
                        'Nao precisa informar o logradouro da cidade no caso do preenchimento pelo endereço

                        ItemTrans.CEIObraSpecified = False
                    Else
                        ' Nenhum dado preenchido -> erro
                        MensagemVal.MensagemPendenciaAdd("Dados da obra incompletos. Preencha pelo menos uma das opções:")
                        MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.Obra_Endereco_Obr)
                        MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.CEIObra_nfse)
                    End If
                Else
                    ' Dados da Obra não são aceitos -> garantir que não serão enviados
                    ItemTrans.EnderecoObraSpecified = False
                    ItemTrans.CEIObraSpecified = False
                End If

                '*************************************************************************************
                'Verificando se o município tem convênio para enviar a alíquota do ISS, se sim, então não envia ela.
                '-------------------------------------------------------------------------------------
                If Not ItemTrans.CodigoIBGEServicoSpecified Then
                    ' This runs after the split lookup and can override it. With an agreement, the
                    ' ISS rate is left out. Without one, the rate is written and the municipal tax
                    ' code is dropped, whatever the split lookup decided.
                    MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.Servico_CodIBGE_cid)
                ElseIf Me._clientService.MunicipioTemConvenioNacional(ItemTrans.CodigoIBGEServico, Me.CertificadoDigital) Then
                    ' Se o município tem convênio, então não envia a alíquota do ISS
                    ItemTrans.Valores.ValorAliquotaISSSpecified = False
                Else
                    ' Se o município não tem convênio, então envia a alíquota do ISS e não envia o código de tributação municipal
                    ItemTrans.Valores.ValorAliquotaISSSpecified = True
                    ItemTrans.CodTributacaoMunicipioSpecified = False
                End If

                ItemTrans.IbsCbsSpecified = enviarTributacaoFederalIBSCBS
                If ItemTrans.IbsCbsSpecified Then
                    ' Fixed lengths apply: six characters for the operation indicator and the
                    ' classification code, and three for the situation code.
                    If Not ItemTrans.IbsCbs.IndOperacaoSpecified OrElse ItemTrans.IbsCbs.IndOperacao.Length <> 6 Then
                        MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.CodigoTiop_nfse)
                    End If

                    If Not ItemTrans.IbsCbs.IndConsumoFinalSpecified Then
                        MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.ConsumidorFinal_nf)
                    End If

                    If Not ItemTrans.IbsCbs.CodClassTribSpecified OrElse ItemTrans.IbsCbs.CodClassTrib.Length <> 6 Then
                        MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.ClassTribCBS_nfse)
                    End If

                    If Not ItemTrans.IbsCbs.CodSituacaoTribSpecified OrElse ItemTrans.IbsCbs.CodSituacaoTrib.Length <> 3 Then
                        MensagemVal.MensagemPendenciaAdd(MensagensServicosNFSe.STCBS_nfse)
                    End If

                    ' A zero or negative operation type is left out rather than reported.
                    If ItemTrans.IbsCbs.TipoOperacaoSpecified AndAlso ItemTrans.IbsCbs.TipoOperacao <= 0 Then
                        ItemTrans.IbsCbs.TipoOperacaoSpecified = False
                    End If
                End If

                ' Copies only the lines of this DPS into MensagensServicos;
                ' RetornaResultadoValidacao then counts MensagensServicos as a whole.
                If MensagemVal.QuantidadePendencia > 0 Then
                    AdicionaMensagensPendencias(MensagemVal)
                End If
            Next

            '=========================================================================
            'Terminada as verificações de pendências, então verifica se tem pendências
            'para a execução do comando
            '=========================================================================
            Return RetornaResultadoValidacao()
        End Function

        ''' <summary>
        ''' Checks a cancellation request held in TalledexServicos(0).Consultas and fills in what
        ''' the request needs. It requires the provider CNPJ, a motive and a valid note key. It then
        ''' sets the environment, the event key, the motive text and the current timestamp, and
        ''' returns False if any pendency was recorded.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
            Dim ValidacoesNotaFiscal As New ValidacoesNotaFiscal()

            '================================================================
            'Verifica se o CNPJ do prestador de serviços está preenchido
            '================================================================
            If TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            If TalledexServicos(0).Consultas.MotivoCancelamentoSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd("O motivo do cancelamento da NFSe não foi informado.")
            End If

            ' Define o ambiente de transmissão
            TalledexServicos(0).Consultas.Rps.AmbienteTransmissao = CByte(If(Me.EmHomologacaoValue, 2, 1))
            ' The same environment codes apply as for issuing: 2 in homologation, 1 in production.
            TalledexServicos(0).Consultas.Rps.AmbienteTransmissaoSpecified = True

            '=========================================================================
            ' Valida chave NFSe antes de enviar
            '=========================================================================
            If TalledexServicos(0).Consultas.Rps.ChaveNFSeSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.ChaveNFSe_nfse)
            Else
                ' Format checking of the key is left to ValidacoesNotaFiscal; only its message is
                ' copied into the pendencies.
                Dim resultadoValidacaoChave As ResultadoExecucao = ValidacoesNotaFiscal.ValidarChaveNFSeNacional(TalledexServicos(0).Consultas.Rps.ChaveNFSe)
                If resultadoValidacaoChave.Sucesso = False Then
                    MensagensServicos.MensagemPendenciaAdd(resultadoValidacaoChave.Mensagem)
                End If
            End If

            ' Código Evento de Cancelamento
            TalledexServicos(0).Consultas.Rps.ChaveCancelamentoDPS = MontaChaveEventoDPS(TalledexServicos(0).Consultas.Rps.ChaveNFSe)
            ' The event key is the note key followed by the default event code in
            ' MontaChaveEventoDPS. It is built whether or not the key check above passed, because
            ' only the pendency count decides the result.
            TalledexServicos(0).Consultas.Rps.ChaveCancelamentoDPSSpecified = True

            ' Define a descrição do motivo de cancelamento face ao seu código
            TalledexServicos(0).Consultas.DescricaoMotivoCancelamento = RetornarDescricaoMotivoCancelamento(TalledexServicos(0).Consultas.MotivoCancelamento)
            ' Motive "1" and "2" get their own texts, and any other number gets "Outros"; a
            ' non-numeric motive makes CInt throw.
            TalledexServicos(0).Consultas.DescricaoMotivoCancelamentoSpecified = True

            ' Define a data, hora e offset atual pois o município não mais requer que esses dados estejam consistentes com o ocorrido na DPS
            ' A DPS é imutável, a obrigatoriedade de consistência com a NFS-e é controlada pela Sefin. Não há o que verificar do lado do emitente.
            TalledexServicos(0).Consultas.Rps.DataEmissao = CDate(DateTimeOffset.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))
            TalledexServicos(0).Consultas.Rps.DataEmissaoSpecified = True

            '=========================================================================
            'Terminada as verificações de pendências, então verifica se tem pendências
            'para a execução do comando
            '=========================================================================
            Return RetornaResultadoValidacao()
        End Function
        ''' <summary>
        ''' These validations always fail, matching the services above that are not offered.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean
            Return False
        End Function
        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean
            Return False
        End Function
        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean
            Return False
        End Function
        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Converts with CInt before matching, so "01" also gives "Erro na Emissão", while an empty
        ''' or non-numeric code throws.
        ''' </summary>
        Protected Function RetornarDescricaoMotivoCancelamento(codigoMotivo As String) As String
            Select Case CInt(codigoMotivo)
                Case 1
                    Return "Erro na Emissão"
                Case 2
                    Return "Serviço não Prestado"
                Case Else
                    Return "Outros"
            End Select
        End Function
#End Region
        ''' <summary>
        ''' Only raises the progress event; both sending methods call it once before their loop.
        ''' </summary>
        Protected Sub MontarMensagemEnvio()
            EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
        End Sub

        ''' <summary>
        ''' Appends every pendency line of the given object to MensagensServicos, keeping the lines
        ''' in their order.
        ''' </summary>
        Protected Sub AdicionaMensagensPendencias(ByVal mensagem As MensagensNFSe)
            MensagensServicos.MensagemPendenciaAdd(mensagem.MensagemPendencia)
        End Sub

        ''' <summary>
        ''' False when MensagensServicos holds any pendency, including ones added before the current
        ''' validation started.
        ''' </summary>
        Protected Function RetornaResultadoValidacao() As Boolean
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Every web-service failure is reported as four lines: the generic message, the service
        ''' address from the client, a header, and the exception text.
        ''' </summary>
        Protected Sub MontarMensagemPendencia(mensagemPendencia As String)
            MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
            MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me._clientService.RetornaURLServico())
            MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
            MensagensServicos.MensagemPendenciaAdd(mensagemPendencia)
        End Sub

        ''' <summary>
        ''' Unpacks the gzip note from the reply, reads it as UTF-8 and keeps it only when both
        ''' numbers are positive. An empty or missing NfseXmlGZipB64 gives an empty list.
        ''' </summary>
        Protected Function RetornarNotasFiscaisDTO(response As EnviarDPSRequestResponse) As IEnumerable(Of NfseDTO)
            Dim listaNotasFiscais As New List(Of NfseDTO)()

            If Not String.IsNullOrEmpty(response.NfseXmlGZipB64) Then
                Dim nfseBytes As Byte() = DescompactarBase64Gzip(response.NfseXmlGZipB64).UnzippedFileBytes
                Dim nfseXml As String = ObterConteudoXml(nfseBytes)

                ' nNFSe sits under infNFSe, and the DPS number is under the DPS embedded in the
                ' note. A missing element becomes 0, and the note is then dropped.
                Dim numeroNF As Integer = If(RetornaValorXml(nfseXml, "//infNFSe/nNFSe", _NAMESPACE_ARQUIVO), 0)
                Dim numeroDPS As Integer = If(RetornaValorXml(nfseXml, "//DPS/infDPS/nDPS", _NAMESPACE_ARQUIVO), 0)

                If numeroNF > 0 AndAlso numeroDPS > 0 Then
                    listaNotasFiscais.Add(New NfseDTO() With {
                        .ArquivoXML = nfseXml,
                        .ChaveNFSeNacional = response.ChaveAcesso,
                        .NumeroNF = numeroNF,
                        .NumeroRPS = numeroDPS
                    })
                End If
            End If

            Return listaNotasFiscais
        End Function

        ''' <summary>
        ''' Returns the Id attribute of infEvento from the unpacked event XML. If there is no event
        ''' payload or no Id, it returns String.Empty.
        ''' </summary>
        Protected Function RetornaCodigoEvento(response As EnviarEventoRequestResponse) As String
            Dim eventoBytes As Byte()
            Dim eventoXml As String
            Dim codigoEvento As String = String.Empty

            If Not String.IsNullOrEmpty(response.EventoXmlGZipB64) Then
                eventoBytes = DescompactarBase64Gzip(response.EventoXmlGZipB64).UnzippedFileBytes
                eventoXml = ObterConteudoXml(eventoBytes)

                codigoEvento = If(RetornaValorXml(eventoXml, "//infEvento/@Id", _NAMESPACE_ARQUIVO),
                                  String.Empty)
            End If

            Return codigoEvento
        End Function

        ''' <summary>
        ''' Encodes the XML as UTF-8 bytes before compressing. The default name "DPS.xml" is also
        ''' used when cancellation requests are packed, and mode 0 is the default.
        ''' </summary>
        Protected Function CompactarArquivoXmlGzip(ByVal conteudoArquivo As String, Optional ByVal nomeArquivo As String = "DPS.xml", Optional ByVal modoCompactacao As ModoCompactacao = 0) As IUAUGzFile
            Return Me._gZipCompressService.GzCompressFile(Encoding.UTF8.GetBytes(conteudoArquivo), nomeArquivo, modoCompactacao)
        End Function

        ''' <summary>
        ''' The Base64 text is decoded before decompression, so invalid Base64 throws a
        ''' FormatException there.
        ''' </summary>
        Protected Function DescompactarBase64Gzip(ByVal conteudoBase64 As String, Optional ByVal nomeArquivo As String = "NFSe.xml.gz") As IUAUGzFile
            Return Me._gZipCompressService.GzDesCompressFile(Convert.FromBase64String(conteudoBase64), nomeArquivo)
        End Function

        ''' <summary>
        ''' Reads the bytes as UTF-8. StreamReader also detects a byte order mark and leaves it out
        ''' of the returned text.
        ''' </summary>
        Protected Function ObterConteudoXml(ByVal nfseXmlBytes As Byte()) As String
            Using nfseXmlStream = New MemoryStream(nfseXmlBytes)
                Using nfseXmlReader = New StreamReader(nfseXmlStream, Encoding.UTF8)
                    Return nfseXmlReader.ReadToEnd()
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Maps returned items to DTOs. A null list gives an empty result, null items are skipped,
        ''' Complemento becomes Correcao, and every DTO carries the given identifier.
        ''' </summary>
        Protected Function AgregarMensagensDTO(ByVal listaMensagensItens As IEnumerable(Of MensagemItem), Optional ByVal identificador As Integer = 0) As IEnumerable(Of MensagemRetornoDTO)
            Dim listaMensagensRetornoDTO As New List(Of MensagemRetornoDTO)()

            If listaMensagensItens IsNot Nothing Then
                listaMensagensRetornoDTO.AddRange(
                    listaMensagensItens.Where(Function(e) e IsNot Nothing).Select(Function(e) New MensagemRetornoDTO() With {
                        .Codigo = e.Codigo,
                        .Descricao = e.Descricao,
                        .Correcao = e.Complemento,
                        .Identificador = identificador
                    })
                )
            End If

            Return listaMensagensRetornoDTO
        End Function

        ''' <summary>
        ''' Concatenates the municipality, the type byte, the inscription padded to 14, the series
        ''' padded to 5 and the number padded to 15. For example "1234567", 2, "123456789", "1" and
        ''' 42 give "1234567" + "2" + "00000123456789" + "00001" + "000000000000042", which is 42
        ''' characters. PadLeft never shortens longer values.
        ''' </summary>
        Protected Function MontaChaveDPS(municipioEmitente As String, tipoInscricaoEmitente As Byte, inscricaoEmitente As String, serieDPS As String, numeroDPS As Integer) As String
            Return $"{municipioEmitente}{tipoInscricaoEmitente}{inscricaoEmitente.PadLeft(14, "0"c)}{serieDPS.PadLeft(5, "0"c)}{numeroDPS.ToString().PadLeft(15, "0"c)}"
        End Function

        ''' <summary>
        ''' Simple concatenation: the key followed by the default code "101101" unless another code
        ''' is given.
        ''' </summary>
        Protected Function MontaChaveEventoDPS(chaveNFSe As String, Optional codigoEvento As String = "101101") As String
            Return $"{chaveNFSe}{codigoEvento}"
        End Function

        ''' <summary>
        ''' Returns the text of the first matching element, or the attribute value when the path
        ''' contains "@". It returns Nothing when there is no match, and LoadXml throws on malformed
        ''' XML. With a namespace, every step of the path gets the prefix ns.
        ''' </summary>
        Protected Function RetornaValorXml(conteudoXml As String, xPathElemento As String, Optional namespaceXml As String = "") As String
            Dim xmlDoc As New XmlDocument()
            Dim xmlNodo As XmlNode
            Dim nsManager As XmlNamespaceManager

            xmlDoc.LoadXml(conteudoXml)

            If Not String.IsNullOrEmpty(namespaceXml) Then
                nsManager = New XmlNamespaceManager(xmlDoc.NameTable)
                nsManager.AddNamespace("ns", namespaceXml)

                ' Rewrites the path step by step. For example, "//infDPS/nDPS" becomes
                ' "/ns:/ns:infDPS/ns:nDPS" and then "//ns:infDPS/ns:nDPS". "//infEvento/@Id" ends
                ' as "//ns:infEvento/@Id", because the last Replace takes the prefix off
                ' attributes.
                xmlNodo = xmlDoc.SelectSingleNode(xPathElemento.Replace("/", "/ns:").Replace("/ns:/ns:", "//ns:").Replace("/ns:@", "/@"), nsManager)
            Else
                xmlNodo = xmlDoc.SelectSingleNode(xPathElemento)
            End If

            ' InnerText joins all descendant text, so the path must point at a leaf element for
            ' the value to be a single field.
            If xPathElemento.Contains("@") Then
                Return If(xmlNodo IsNot Nothing, DirectCast(xmlNodo, XmlAttribute).Value, Nothing)
            Else
                Return If(xmlNodo IsNot Nothing, xmlNodo.InnerText, Nothing)
            End If
        End Function

        ''' <summary>
        ''' An exact string match against 11 national tax codes. A code with dots, spaces or a
        ''' different length never matches, so such a code leaves out all works data.
        ''' </summary>
        Protected Function DadosObrasObrigatorio(codigoTributacaoNacional As String) As Boolean
            Return {
                "070201",
                "070202",
                "070401",
                "070501",
                "070502",
                "070601",
                "070602",
                "070701",
                "070801",
                "071701",
                "071901"
            }.Contains(codigoTributacaoNacional)
        End Function

        ''' <summary>
        ''' Keeps digits only. For example, "12.345.67890/12" gives "123456789012", and null or
        ''' empty input gives String.Empty.
        ''' </summary>
        Protected Function RemoverMascaraCNO(cno As String) As String
            If String.IsNullOrEmpty(cno) Then Return String.Empty
            Return Regex.Replace(cno, "[^0-9]", "")
        End Function

        ''' <summary>
        ''' The Boolean comparison is returned as the String "True" or "False", and the caller turns
        ''' it back with CBool. It is true unless the inscription byte is 1 or the optant type is 2.
        ''' </summary>
        Protected Function DeveEnviarTributacaoFederal(tipoInscricaoPrestador As Byte, tipoOptanteSimplesNacional As Byte) As String
            Return tipoInscricaoPrestador <> 1 AndAlso tipoOptanteSimplesNacional <> 2
        End Function

        ''' <summary>
        ''' Maps each combination of PIS, COFINS and CSLL withholding to a code from 3 to 9. For
        ''' example, PIS and COFINS without CSLL give 4, and CSLL alone gives 8. Only the case with
        ''' nothing withheld falls to 0. Subclasses can override the mapping.
        ''' </summary>
        Protected Overridable Function RetornaTipoRetencaoPisCofins(deduzirPis As Boolean, deduzirCofins As Boolean, deduzirCsll As Boolean) As Byte
            Dim tipoRetencaoPisCofins As Byte

            Select Case True
                Case deduzirPis = True AndAlso deduzirCofins = True AndAlso deduzirCsll = True
                    tipoRetencaoPisCofins = 3
                Case deduzirPis = True AndAlso deduzirCofins = True AndAlso deduzirCsll = False
                    tipoRetencaoPisCofins = 4
                Case deduzirPis = True AndAlso deduzirCofins = False AndAlso deduzirCsll = False
                    tipoRetencaoPisCofins = 5
                Case deduzirPis = False AndAlso deduzirCofins = True AndAlso deduzirCsll = False
                    tipoRetencaoPisCofins = 6
                Case deduzirPis = False AndAlso deduzirCofins = True AndAlso deduzirCsll = True
                    tipoRetencaoPisCofins = 7
                Case deduzirPis = False AndAlso deduzirCofins = False AndAlso deduzirCsll = True
                    tipoRetencaoPisCofins = 8
                Case deduzirPis = True AndAlso deduzirCofins = False AndAlso deduzirCsll = True
                    tipoRetencaoPisCofins = 9
                Case Else
                    tipoRetencaoPisCofins = 0
            End Select

            Return tipoRetencaoPisCofins
        End Function

        ''' <summary>
        ''' Compares the text exactly, so only "8" maps to "9", and every other value is parsed and
        ''' decreased by one. For example, "3" gives "2". Non-numeric text makes CInt throw, and "0"
        ''' gives "-1".
        ''' </summary>
        Protected Function AjustaValorRegimeEspecialTributacao(regimeEspecialTributacao As String) As String
            Select Case regimeEspecialTributacao
                Case "8" : Return "9"
                Case Else : Return (CInt(regimeEspecialTributacao) - 1).ToString()
            End Select
        End Function
    End Class
End Namespace
