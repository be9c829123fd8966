' Adapts the shared NFSe service base to one municipality's SOAP web service. It supplies the
' schemas, namespaces, XSLT and fixed lists that the base class uses. It checks the data each
' service needs, recording problems as pendencies in MensagensServicos, and signs lot and
' cancellation requests with the digital certificate. It then posts the first document in
' ArquivoXMLDadosEnvio through one of two generated clients and appends the reply to
' ArquivoXMLDadosRetorno. The constructor must run first, because it fixes the test or production
' mode that chooses the URL given to both clients.
Imports Talledex.UAU.Comp.Utilitarios.Certificado.x509
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports System.Text
Imports Talledex.UAU.Fiscal.Fiscal.NFSe
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports Talledex.UAU.Fiscal.NFSe.Interfaces
Imports Talledex.UAU.Fiscal.WsContagem

Namespace NFSe.Municipios

    ''' <summary>
    ''' Each public service method returns False instead of throwing. The reason is left as
    ''' pendencies in MensagensServicos for the caller to show.
    ''' </summary>
    Public Class Contagem : Inherits TalledexServicosNFSeVersao1 : Implements IWebServerNFSe
        ''' <summary>
        ''' UrlWebService chooses between these two endpoints according to EmHomologacao, and the
        ''' constructor copies the chosen one into both clients.
        ''' </summary>
        Private Const URLProducao As String = "http://nfse.contagem.mg.gov.br/NFSEWS/Services.svc?wsdl"
        Private Const URLHomologacao As String = "http://teste.contagem.mg.gov.br/NFSEWSTESTE/Services.svc?wsdl"

        '*** Objetos Globais ***
        Protected WebServiceGeracao As basic_INFSEGeracao
        Protected WebServiceConsulta As basic_INFSEConsultas

        '*** Métodos ***
        Public Sub New(ByVal EmHomologacao As Boolean)
            '*** Instancia Objetos ***
            EmHomologacaoValue = EmHomologacao
            '*** Instancia o objeto de Geracao ***
            If WebServiceGeracao Is Nothing Then WebServiceGeracao = New basic_INFSEGeracao
            If WebServiceConsulta Is Nothing Then WebServiceConsulta = New basic_INFSEConsultas
            '*** Propriedades possíveis que podem ser alteradas ***
            WebServiceGeracao.Url = UrlWebService
            WebServiceConsulta.Url = UrlWebService
            '*** Prevenção de erro ***
            System.Net.ServicePointManager.Expect100Continue = False
        End Sub

        ''' <summary>
        ''' The same pair of files is returned for every service, since QualServico is not examined:
        ''' the municipality's NFSe schema plus the XML signature schema that validates the
        ''' signature element.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(QualServico As ServicosNFSe) As String()
            Return New String() {NFSeArquivos.ContagemNfseXSD,
                                 NFSeArquivos.xmldsig_core_schema200202121}
        End Function

        ''' <summary>
        ''' The returned resource is the stylesheet the base class uses for this municipality's
        ''' documents; the same one is returned every time.
        ''' </summary>
        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio As String
            Get
                Return NFSeArquivos.ContagemXSLT
            End Get
        End Property

        ''' <summary>
        ''' Only lot creation and cancellation are signed; any other QualServico skips the Select
        ''' and returns True without changing the documents. For a signed service, only the first
        ''' document in ArquivoXMLDadosEnvio is read. The list is then replaced by a new list that
        ''' holds just the signed version, so any later entries are dropped. The signing call
        ''' receives the root element name, the element to sign and the name of its id attribute.
        ''' </summary>
        Protected Overrides Function AssinarArquivoEnvio(QualServico As ServicosNFSe) As Boolean
            '*** Instancia Objetos ***
            Dim Assinador As New XMLAssinador
            Dim Valores As New X509Certificados
            Dim ArquivoTemp As String = ""
            Try
                Select Case QualServico
                    Case ServicosNFSe.CriarLoteRPS
                        '*** Preparar o certificado digital ***
                        If PreparaCertificadoDigital() Then
                            ' The unsigned text must be read before ArquivoXMLDadosEnvio is
                            ' replaced on the next line, since the new list starts empty.
                            ArquivoTemp = ArquivoXMLDadosEnvio(0)
                            ArquivoXMLDadosEnvio = New List(Of String)
                            ArquivoXMLDadosEnvio.Add(Assinador.AssinarElementos(ArquivoTemp, CertificadoDigital, "EnviarLoteRpsEnvio", "LoteRps", "id"))
                        Else
                            ' If the certificate cannot be prepared, the method adds no pendency
                            ' of its own here and leaves the document list untouched.
                            Return False
                        End If
                    Case ServicosNFSe.CancelarRPS
                        '*** Preparar o certificado digital ***
                        If PreparaCertificadoDigital() Then
                            ArquivoTemp = ArquivoXMLDadosEnvio(0)
                            ArquivoXMLDadosEnvio = New List(Of String)
                            ' A cancellation signs InfPedidoCancelamento inside Pedido, while a
                            ' lot signs LoteRps inside EnviarLoteRpsEnvio; the id attribute name
                            ' is the same in both cases.
                            ArquivoXMLDadosEnvio.Add(Assinador.AssinarElementos(ArquivoTemp, CertificadoDigital, "Pedido", "InfPedidoCancelamento", "id"))
                        Else
                            Return False
                        End If
                End Select
            Catch ex As Exception
                ' Any exception during signing becomes three pendencies: the standard signing
                ' message, a lead-in line and the exception text. This includes an empty
                ' ArquivoXMLDadosEnvio, where reading index 0 throws.
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
                MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' True is returned whatever QualServico is, which matches
        ''' ServicoWebServiceUtilizaCertificado below.
        ''' </summary>
        Public Overrides Function CertificadoObrigatorio(QualServico As ServicosNFSe) As Boolean
            '*** Para esta caso, o certificado é obrigatório para todos ***
            Return True
        End Function

        ''' <summary>
        ''' An empty string is returned for every record and link type, so callers get no link for
        ''' this municipality.
        ''' </summary>
        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String
            '*** Esta prefeitura não possui esta funcionalidade ***
            Return ""
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            ' The notice ends with the value of NomeSiteVerificarNFSe, so changing that property
            ' also changes the text printed on the RPS.
            Return "Este documento não tem validade fiscal, é valido apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica. Consulte a conversão deste documento em nota eletrônica pelo site: " & NomeSiteVerificarNFSe
        End Function

        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Two namespaces are returned in the same order as the files listed by
        ''' ArquivoSchemaMunicipio: the NFSe one first, then the XML signature one.
        ''' </summary>
        Protected Overrides Function NameSpaceMunicipio(QualServico As ServicosNFSe) As String()
            Return New String() {"http://www.abrasf.org.br/ABRASF/arquivos/nfse.xsd",
                                 "http://www.w3.org/2000/09/xmldsig#"}
        End Function

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                ' The leading preposition is part of the value because NomeMunicipio is joined
                ' straight after "prefeitura " in the progress messages of the service methods.
                Return "de Contagem"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://www.contagem.mg.gov.br/"
            End Get
        End Property

        ''' <summary>
        ''' Only TalledexServicos(0) is checked. The result depends on the total pendency count, so
        ''' pendencies already in MensagensServicos before this call also make it return False.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
            '*** cnpj do emitente ***
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            '*** Inscrição Municipal do Emitente ***
            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            '*** Codigo IBGE do Emitente ***
            If Not TalledexServicos(0).Consultas.PessoaConsulta.Endereco.CodigoIBGESpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If

            '*** Motivo do Cancelamento ***
            If Not TalledexServicos(0).Consultas.MotivoCancelamentoSpecified Then
                ' This check uses a literal message, not an entry from MensagensServicosNFSe.
                MensagensServicos.MensagemPendenciaAdd("O motivo do cancelamento da NFSe não foi informado.")
            End If

            '*** Número do RPS ***
            If Not TalledexServicos(0).Consultas.Rps.NumeroNFSeSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumNfAux_nf)
            End If

            '*** Verificar se houve pendencia ***
            If MensagensServicos.QuantidadePendencia > 0 Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Before a lot query, this requires the issuer's CNPJ/CPF, municipal registration and the
        ''' protocol returned when the lot was sent. Every check runs, so all the missing fields are
        ''' reported together. As in the other checks, any pendency already in MensagensServicos
        ''' also makes the result False.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean
            '*** cnpj do emitente ***
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            '*** Inscrição Municipal do Emitente ***
            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            '*** protocolo do arquivo ***
            If Not TalledexServicos(0).Consultas.ProtocoloSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If

            '*** Verificar se houve pendencia ***
            If MensagensServicos.QuantidadePendencia > 0 Then Return False
            Return True
        End Function

        ''' <summary>
        ''' A period query needs the issuer data and both dates; only the presence of each date is
        ''' checked here.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean
            '*** cnpj do emitente ***
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            '*** Inscrição Municipal do Emitente ***
            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            '*** Data inicial da consulta ***
            If Not TalledexServicos(0).Consultas.DataInicioSpecified Then
                MensagensServicos.MensagemPendenciaAdd("A data de início da consulta por período é obrigatório.")
            End If

            '*** Data final da consulta ***
            If Not TalledexServicos(0).Consultas.DataFinalSpecified Then
                MensagensServicos.MensagemPendenciaAdd("A data de final da consulta por período é obrigatório.")
            End If

            '*** Verificar se houve pendencia ***
            If MensagensServicos.QuantidadePendencia > 0 Then Return False
            Return True
        End Function

        ''' <summary>
        ''' An RPS query identifies the receipt by number, series and type together, so each of the
        ''' three must be present besides the issuer data.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean
            '*** cnpj do emitente ***
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            '*** Inscrição Municipal do Emitente ***
            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            '*** Número do RPS ***
            If Not TalledexServicos(0).Consultas.Rps.NumeroRPSSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumRPS_nf)
            End If

            '*** Série do RPS ***
            If Not TalledexServicos(0).Consultas.Rps.SerieSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)
            End If

            '*** Tipo do RPS ***
            If Not TalledexServicos(0).Consultas.Rps.TipoSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
            End If

            '*** Verificar se houve pendencia ***
            If MensagensServicos.QuantidadePendencia > 0 Then Return False
            Return True
        End Function

        ''' <summary>
        ''' The lot header is checked once, then every RPS in ListaRps is checked against its own
        ''' MensagensNFSe. This lets each note's problems be grouped and labelled with that note.
        ''' The loop also changes the notes in place: it rescales the ISS rate, shifts Status and
        ''' rewrites foreign customers' data. Anything that reads these notes after this call sees
        ''' the adjusted values.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean
            '*** cnpj do emitente ***
            If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            '*** Inscrição Municipal do Emitente ***
            If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            '*** Codigo IBGE do Emitente ***
            If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If

            '*** Gerar o conteudo do Lote ***
            Dim MensagensNota As MensagensNFSe
            For Each NotaTemp As Global.Talledex.UAU.Fiscal.NFSe.Talledex.NotaFiscal In TalledexServicos(0).EnviarLoteRPS.ListaRps
                '*** Cria um objeto temporario de mensagens ***
                MensagensNota = New MensagensNFSe(NotaTemp.Empresa, NotaTemp.CodigoControle, NotaTemp.NumeroRPS)

                '*** Verificar se os itens obrigatórios estão preenchidos ***
                With NotaTemp.Valores
                    '*** Valor Total nova nota ***
                    If Not .TotalServicosSpecified OrElse .TotalServicos = 0 Then
                        MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)
                    End If

                    If Not .ValorAliquotaISSSpecified Then
                        MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PorcISS_nfts)
                    Else
                        '*** As informações na NFSe deve ser em decimais ***
                        .ValorAliquotaISS = .ValorAliquotaISS / 100
                    End If
                End With

                '*** Natureza da Operação é obrigatório ***
                If Not NotaTemp.NaturezaOperacaoSpecified OrElse
                    NotaTemp.NaturezaOperacao < 1 OrElse
                    NotaTemp.NaturezaOperacao > 6 Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NaturezaOperacao_nfse)
                End If

                '*** Tipo de RPS ***
                If Not NotaTemp.TipoSpecified OrElse
                    NotaTemp.Tipo < 1 OrElse
                    NotaTemp.Tipo > 3 Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
                End If

                '*** Situação da NFSe ***
                If Not NotaTemp.StatusSpecified OrElse
                    NotaTemp.Status < 0 OrElse
                    NotaTemp.Status > 1 Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Status_nf)
                Else
                    NotaTemp.Status += 1
                End If

                '*** Data da emissão da Nota ***
                If Not NotaTemp.DataEmissaoSpecified Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.DataEmis_nf)
                End If

                '*** CNPJ da Empresa ***
                If Not NotaTemp.PrestadorServicos.CNPJCPFSpecified Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CNPJ_NfEnd)
                End If

                '*** Inscrição Municipal ***
                If Not NotaTemp.PrestadorServicos.InscrMunicSpecified And NotaTemp.PrestadorServicos.TipoInsc = 1 Then
                    '*** Apenas gera criticações para prestadores com Inscrição municipal ***
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_InscrMunic_NfEnd)
                End If

                '*** Codigo IBGE ***
                If Not NotaTemp.PrestadorServicos.Endereco.CodigoIBGESpecified Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CodIBGE_NfEnd)
                End If

                '*** Trata os cadastros sem CPF/CNPJ ***
                If NotaTemp.Extrangeiro Then
                    NotaTemp.TomadorServicos.CNPJCPFSpecified = False
                    NotaTemp.TomadorServicos.Endereco.CodigoIBGESpecified = True
                    NotaTemp.TomadorServicos.Endereco.CodigoIBGE = 9999999
                    NotaTemp.TomadorServicos.Endereco.UFSpecified = True
                    NotaTemp.TomadorServicos.Endereco.UF = "EX"
                    NotaTemp.TomadorServicos.Endereco.BairroSpecified = False
                    NotaTemp.TomadorServicos.Endereco.CEPSpecified = False
                    NotaTemp.TomadorServicos.Endereco.CodigoSIAFSpecified = False
                    NotaTemp.TomadorServicos.Endereco.ComplementoSpecified = False
                    NotaTemp.TomadorServicos.Endereco.EnderecoSpecified = False
                    NotaTemp.TomadorServicos.Endereco.NomeCidadeSpecified = False
                    NotaTemp.TomadorServicos.Endereco.NumeroCidadeSpecified = False
                    NotaTemp.TomadorServicos.Endereco.NumeroSpecified = False
                End If

                '*** Codigo IBGE do Servico também é obrigatório ***
                If Not NotaTemp.CodigoIBGEServicoSpecified And Not NotaTemp.Extrangeiro Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Servico_CodIBGE_cid)
                ElseIf Not NotaTemp.CodigoIBGEServicoSpecified And NotaTemp.Extrangeiro Then
                    NotaTemp.CodigoIBGEServicoSpecified = True
                    NotaTemp.CodigoIBGEServico = 9999999
                End If

                '*** Verificar se houve pendencia ***
                If MensagensNota.QuantidadePendencia > 0 Then MensagensServicos.MensagemPendenciaAdd(MensagensNota.MensagemPendencia)
            Next

            '*** Verificar se houve pendencia ***
            If MensagensServicos.QuantidadePendencia > 0 Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Checking a lot's status requires the same three fields as querying the lot.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean
            '*** cnpj do emitente ***
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            '*** Inscrição Municipal do Emitente ***
            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If
            '*** protocolo do arquivo ***
            If Not TalledexServicos(0).Consultas.ProtocoloSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If

            '*** Verificar se houve pendencia ***
            If MensagensServicos.QuantidadePendencia > 0 Then Return False
            Return True
        End Function

        ''' <summary>
        ''' The cancellation goes through the generation client. Because
        ''' ServicoWebServiceUtilizaCertificado always returns True, the certificate is always
        ''' prepared and attached first. If AssinarArquivoEnvio ran before this call,
        ''' ArquivoXMLDadosEnvio(0) holds the signed request. The server's reply is appended to
        ''' ArquivoXMLDadosRetorno rather than replacing earlier replies.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements IWebServerNFSe.CancelarRps
            Try
                '*** Adiciona o certificado digital quando há ***
                If ServicoWebServiceUtilizaCertificado Then
                    '*** Verifica o certificado digital ***
                    If Not PreparaCertificadoDigital() Then Return False
                    WebServiceGeracao.ClientCertificates.Add(CertificadoDigital)
                End If
                '*** Executa o serviço solicitado ***
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(WebServiceGeracao.CancelarNfse(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                ' Failures are recorded as four lines: the standard message, the URL used (which
                ' reveals test or production mode), a lead-in line and the exception text.
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' A lot query goes through the consultation client, so the certificate is attached to
        ''' WebServiceConsulta here, not to the generation client.
        ''' </summary>
        Public Function ConsultarLoteRps() As Boolean Implements IWebServerNFSe.ConsultarLoteRps
            Try
                '*** Adiciona o certificado digital quando há ***
                If ServicoWebServiceUtilizaCertificado Then
                    '*** Verifica o certificado digital ***
                    If Not PreparaCertificadoDigital() Then Return False
                    WebServiceConsulta.ClientCertificates.Add(CertificadoDigital)
                End If
                '*** Executa o serviço solicitado ***
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(WebServiceConsulta.ConsultarLoteRps(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                ' This is the only service method that also records where the exception happened,
                ' as two more pendency lines with the stack trace.
                MensagensServicos.MensagemPendenciaAdd(" - Local:")
                MensagensServicos.MensagemPendenciaAdd(ex.StackTrace)
                Return False
            End Try
            '*** Finaliza corretamente ***
            Return True
        End Function

        ''' <summary>
        ''' A period query calls ConsultarNfse with the first outgoing document and appends the
        ''' reply.
        ''' </summary>
        Public Function ConsultarPeriodo() As Boolean Implements IWebServerNFSe.ConsultarPeriodo
            Try
                '*** Adiciona o certificado digital quando há ***
                If ServicoWebServiceUtilizaCertificado Then
                    '*** Verifica o certificado digital ***
                    If Not PreparaCertificadoDigital() Then Return False
                    WebServiceConsulta.ClientCertificates.Add(CertificadoDigital)
                End If
                '*** Executa o serviço solicitado ***
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(WebServiceConsulta.ConsultarNfse(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            '*** Finaliza corretamente ***
            Return True
        End Function

        ''' <summary>
        ''' An RPS query calls ConsultarNfsePorRps on the consultation client and appends the reply.
        ''' </summary>
        Public Function ConsultarRps() As Boolean Implements IWebServerNFSe.ConsultarRps
            Try
                '*** Adiciona o certificado digital quando há ***
                If ServicoWebServiceUtilizaCertificado Then
                    '*** Verifica o certificado digital ***
                    If Not PreparaCertificadoDigital() Then Return False
                    WebServiceConsulta.ClientCertificates.Add(CertificadoDigital)
                End If
                '*** Executa o serviço solicitado ***
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(WebServiceConsulta.ConsultarNfsePorRps(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            '*** Finaliza corretamente ***
            Return True
        End Function

        Public ReadOnly Property EmHomologacao As Boolean Implements IWebServerNFSe.EmHomologacao
            Get
                ' This returns the flag given to the constructor.
                Return EmHomologacaoValue
            End Get
        End Property

        ''' <summary>
        ''' Sending a lot calls RecepcionarLoteRps on the generation client. Its reply is appended
        ''' to ArquivoXMLDadosRetorno for the caller to read.
        ''' </summary>
        Public Function EnviarLoteRps() As Boolean Implements IWebServerNFSe.EnviarLoteRps
            Try
                '*** Adiciona o certificado digital quando há ***
                If ServicoWebServiceUtilizaCertificado Then
                    '*** Verifica o certificado digital ***
                    If Not PreparaCertificadoDigital() Then Return False
                    WebServiceGeracao.ClientCertificates.Add(CertificadoDigital)
                End If
                '*** Executa o serviço solicitado ***
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(WebServiceGeracao.RecepcionarLoteRps(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            '*** Finaliza corretamente ***
            Return True
        End Function

        Public ReadOnly Property ServicoWebServiceUtilizaCertificado As Boolean Implements IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                ' Because this is always True, every web service call in this class requires
                ' PreparaCertificadoDigital to succeed before anything is sent.
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The lot status check calls ConsultarSituacaoLoteRps through the consultation client,
        ''' attaching the certificate first.
        ''' </summary>
        Public Function SituacaoLoteRps() As Boolean Implements IWebServerNFSe.SituacaoLoteRps
            Try
                '*** Adiciona o certificado digital quando há ***
                If ServicoWebServiceUtilizaCertificado Then
                    '*** Verifica o certificado digital ***
                    If Not PreparaCertificadoDigital() Then Return False
                    WebServiceConsulta.ClientCertificates.Add(CertificadoDigital)
                End If
                '*** Executa o serviço solicitado ***
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(WebServiceConsulta.ConsultarSituacaoLoteRps(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            '*** Finaliza corretamente ***
            Return True
        End Function

        ''' <summary>
        ''' Onde está a URL do serviço web da prefeitura
        ''' </summary>
        Public ReadOnly Property UrlWebService() As String Implements IWebServerNFSe.UrlWebService
            Get
                ' The mode is read on every access, but the clients keep whatever URL the
                ' constructor gave them.
                If EmHomologacao Then
                    Return URLHomologacao
                Else
                    Return URLProducao
                End If
            End Get
        End Property

        ''' <summary>
        ''' This builds a fixed XML declaration followed by a cabecalho element, with both the
        ''' versao attribute and the versaoDados element set to 1.00. No input is read, so every
        ''' call returns the same text.
        ''' </summary>
        Public Function CabecarioMensagemXML() As String
            Dim Sistema As New StringBuilder
            Sistema.Append("<?xml version=""1.0"" encoding=""UTF-8"" ?>")
            Sistema.Append("<cabecalho xmlns=""http://www.abrasf.org.br/nfse.xsd"" versao=""1.00"">")
            Sistema.Append("<versaoDados>1.00</versaoDados>")
            Sistema.Append("</cabecalho>")
            Return Sistema.ToString
        End Function

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            ' The end of the postal code range is given as a one-element array, the same length as
            ' FaixaCepInicialMunicipio.
            Return New String() {"32399999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            ' The start of the same range, also as a single entry, so both arrays hold exactly one
            ' bound each.
            Return New String() {"32000001"}
        End Function

        Public Overrides Function RegimeTributacao() As String()
            ' Each entry starts with its numeric code, from 1 to 6, followed by a description.
            Return New String() {"1 - Microempresa municipal",
                                 "2 - Estimativa",
                                 "3 - Sociedade de profissionais",
                                 "4 - Cooperativa",
                                 "5 - Microempresário Individual (MEI)",
                                 "6 - Microempresário e Empresa de Pequeno Porte (ME EPP)"}
        End Function

        Public Overrides Function NaturezaOperacao() As String()
            ' The codes 1 to 6 here are exactly the range that
            ' VerificarInformacoesEnvioLoteMunicipio accepts for NaturezaOperacao before sending a
            ' lot.
            Return New String() {"1 - Tributação no município",
                                 "2 - Tributação fora do município",
                                 "3 - Isenção",
                                 "4 - Imune",
                                 "5 - Exigibilidade suspensa por decisão judicial",
                                 "6 - Exigibilidade suspensa por procedimento administrativo"}
        End Function

        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            ' True tells the base class that a test environment exists, which is consistent with
            ' the separate test URL declared at the top of the class.
            Return True
        End Function

        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            ' This returns True without condition, like the other flags in this class.
            Return True
        End Function
    End Class
End Namespace
