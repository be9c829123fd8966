' Implements the ABRASF 2.04 NFS-e exchange for municipalities on this layout. It checks the data
' held in TalledexServicos(0), signs the outgoing XML, posts it inside a SOAP 1.1 envelope, and
' maps the municipality's answer back onto the UAU invoices. Each step reads what the previous one
' leaves. The VerificarInformacoes methods record problems in MensagensServicos and may rewrite
' items in place. AssinarArquivoEnvio replaces ArquivoXMLDadosEnvio with its signed form, a send
' method posts ArquivoXMLDadosEnvio(0) through the nested ServicosRpsApiSoap11 client and appends
' the reply to ArquivoXMLDadosRetorno, and the matching Retorno method reads that reply and writes
' statuses through GerNotaFiscal. All steps share the inherited request and reply lists,
' certificate and cumulative message lists, so pendencies left by one step also make later checks
' return False.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Api.Client.Core.Enumeradores
Imports Talledex.UAU.Api.Client.Core.Servicos.RestSharp
Imports Talledex.UAU.Comp.Utilitarios.Certificado.x509
Imports Talledex.UAU.Comp.Utilitarios.Collections
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Fiscal.Fiscal.NFSe
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports Talledex.UAU.Fiscal.NFSe.Talledex
Imports Talledex.UAU.Fiscal.NFSe.Interfaces
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.[Enum]

Namespace NFSe.Modelos

    ''' <summary>
    ''' The class is abstract, so each municipality on this layout needs a concrete subclass. The
    ''' URL and the homologation flag passed to the constructor are the per-instance settings this
    ''' class fixes itself; messages, XML lists, the certificate and the service data all come from
    ''' the inherited base.
    ''' </summary>
    <ComVisible(False)>
    Public MustInherit Class IssNetOnLine204
        Inherits TalledexServicosNFSeVersao1
        Implements IWebServerNFSe

#Region "Código gerado para o desenvolvimento e diferenciação das prefeituras"

#Region "Implementa as interfaces para o WebService"

        ''' <summary>
        ''' Set once by the constructor and never changed. It is exposed through UrlWebService,
        ''' handed to every SOAP client built by the send methods, and echoed into the pending
        ''' messages when a post fails.
        ''' </summary>
        Private ReadOnly UrlWebServiceValue As String

        ''' <summary>
        ''' Sent as the User-Agent header of every post, because CreateApiMethodRoute adds it to
        ''' each route; being a Protected constant, the nested client class can read it directly.
        ''' </summary>
        Protected Const UserAgent As String = "UAU/10.06 (compatible; UAU software empresarial versão 10.06)"

        ''' <summary>
        ''' EmHomologacaoValue is inherited storage. Setting it here makes EmHomologacao true from
        ''' creation, which matters because several validations overwrite IBGE codes with fixed test
        ''' values whenever that flag is on.
        ''' </summary>
        Public Sub New(UrlWebService As String, NFSeHomologando As Boolean)
            EmHomologacaoValue = NFSeHomologando
            UrlWebServiceValue = UrlWebService
        End Sub

        ''' <summary>
        ''' Endereço do servidor alternativo anterior para envio do XML
        ''' </summary>
        ''' <value>string com o Endereço do servidor web</value>
        Public ReadOnly Property UrlWebService As String Implements IWebServerNFSe.UrlWebService
            Get
                Return UrlWebServiceValue
            End Get
        End Property

        ''' <summary>
        ''' Informação se o sistema deve ser utilizado em status de homologação
        ''' </summary>
        Public ReadOnly Property EmHomologacao As Boolean Implements IWebServerNFSe.EmHomologacao
            Get
                Return EmHomologacaoValue
            End Get
        End Property

        ''' <summary>
        ''' Quando for true indica que o serviço web é acessado com certificado.
        ''' </summary>
        ''' <value>boolean indicando se o certificado é utilizado para acessar o serviço web</value>
        Public ReadOnly Property ServicoWebServiceUtilizaCertificado As Boolean Implements IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                ' Always False, so none of the five send methods enters its
                ' PreparaCertificadoDigital branch. The certificate they pass to the client is
                ' whatever CertificadoDigital holds at call time, for example after
                ' AssinarArquivoEnvio prepared it for a signed service. The client only inspects
                ' that certificate when it is not Nothing.
                Return False
            End Get
        End Property
#End Region

#End Region

#Region "Enumeradores"

        ''' <summary>
        ''' Matched by name, not by value: CodigoNfCancelada.E079.ToString() yields the text "E079",
        ''' which CancelarRpsRetorno compares with the Codigo of each returned error. The numeric
        ''' value 0 is never read.
        ''' </summary>
        Private Enum CodigoNfCancelada
            'Requisição possui NFS-e já cancelada
            E079 = 0
        End Enum

#End Region

#Region "Declaração de constantes"

        ''' <summary>
        ''' Nome do arquivo que possui as informações do padrao utilizado pelo municipio
        ''' </summary>
        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio As String
            Get
                ' Returns the NFSeArquivos resource for this layout. Every subclass gets the same
                ' resource unless it overrides this property.
                Return NFSeArquivos.IssNetOnLine204
            End Get
        End Property

#End Region

#Region "Funções exclusivas"

        ''' <summary>
        ''' Só vai usar o certicado nas funções que enviam o arquivo
        ''' </summary>
        ''' <param name="QualServico"></param>
        ''' <returns></returns>
        Public Overrides Function CertificadoObrigatorio(QualServico As ServicosNFSe) As Boolean
            ' Exactly four services demand a certificate, and they are the same four that
            ' AssinarArquivoEnvio signs. Any other ServicosNFSe value returns False, so both the
            ' lot situation query and the lot query run without one.
            Select Case QualServico
                Case ServicosNFSe.CriarLoteRPS,
                     ServicosNFSe.CancelarRPS,
                     ServicosNFSe.ConsultarRPS,
                     ServicosNFSe.ConsultarPeriodo
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Assinar o arqui a ser enviado
        ''' </summary>
        ''' <returns></returns>
        Protected Overrides Function AssinarArquivoEnvio(QualServico As ServicosNFSe) As Boolean
            Dim xmlAssinador As New XMLAssinador
            Dim certificados As New X509Certificados
            Dim arquivoLote As String
            Dim arquivoAssinado As String

            Try
                ' A service not listed below falls through with ArquivoXMLDadosEnvio untouched,
                ' and the method still returns True.
                Select Case QualServico

                    Case ServicosNFSe.CriarLoteRPS
                        ' Each branch prepares the certificate before touching the XML. If
                        ' preparation fails, the request list is left unsigned and False is
                        ' returned without an exception.
                        If Not PreparaCertificadoDigital() Then
                            Return False
                        End If
                        ' A lot is signed twice. First each Rps element is signed over its
                        ' InfDeclaracaoPrestacaoServico, then EnviarLoteRpsEnvio is signed over
                        ' LoteRps by its Id attribute. Because LoteRps contains the RPS elements,
                        ' the outer signature must be computed after the inner ones, or it would
                        ' not match the final document.
                        arquivoLote = ArquivoXMLDadosEnvio(0)
                        arquivoAssinado = xmlAssinador.AssinarElementoXMLRSASHA256Novo(arquivoLote, CertificadoDigital,
                                   "Rps", "InfDeclaracaoPrestacaoServico")

                        ' The list is replaced by a one-element list, so any extra entries
                        ' previously in ArquivoXMLDadosEnvio are discarded and only index 0 is
                        ' later posted. If the outer signing throws, this assignment never happens
                        ' and the old list remains.
                        ArquivoXMLDadosEnvio = New List(Of String) From {xmlAssinador.AssinarElementoXMLRSA256(arquivoAssinado, CertificadoDigital, "EnviarLoteRpsEnvio", "LoteRps", "Id")}

                    Case ServicosNFSe.CancelarRPS
                        If Not PreparaCertificadoDigital() Then
                            Return False
                        End If

                        arquivoLote = ArquivoXMLDadosEnvio(0)
                        ' A cancellation request is signed once, over InfPedidoCancelamento inside
                        ' Pedido, referenced by its Id attribute.
                        ArquivoXMLDadosEnvio = New List(Of String) From {xmlAssinador.AssinarElementoXMLRSA256(arquivoLote, CertificadoDigital, "Pedido", "InfPedidoCancelamento", "Id")}

                    Case ServicosNFSe.ConsultarPeriodo
                        If Not PreparaCertificadoDigital() Then
                            Return False
                        End If

                        arquivoLote = ArquivoXMLDadosEnvio(0)
                        ' Both query-by-period and query-by-RPS sign the Pedido element of their
                        ' own root, using the same signing call as the per-RPS step and no Id
                        ' argument.
                        ArquivoXMLDadosEnvio = New List(Of String) From {xmlAssinador.AssinarElementoXMLRSASHA256Novo(arquivoLote, CertificadoDigital, "ConsultarNfseServicoPrestadoEnvio", "Pedido")}

                    Case ServicosNFSe.ConsultarRPS
                        If Not PreparaCertificadoDigital() Then
                            Return False
                        End If

                        arquivoLote = ArquivoXMLDadosEnvio(0)
                        ArquivoXMLDadosEnvio = New List(Of String) From {xmlAssinador.AssinarElementoXMLRSASHA256Novo(arquivoLote, CertificadoDigital, "ConsultarNfseRpsEnvio", "Pedido")}

                End Select
            Catch ex As Exception
                ' Any failure is reported as pending messages followed by the exception text, and
                ' False is returned. This includes an empty ArquivoXMLDadosEnvio, where index 0
                ' throws. The caller sees no exception, only the False result and the messages.
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
                MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        Protected Overrides Function ArquivoSchemaMunicipio(ByVal QualServico As ServicosNFSe) As String()
            ' Every service validates against the same pair: the 2.04 layout schema and the XML
            ' signature schema. The second is needed because signed documents carry signature
            ' elements from that namespace.
            Return {NFSeArquivos.schema_v204, NFSeArquivos.xmldsig_core_schema20020212}
        End Function

        ''' <summary>
        ''' String que identifica o Xmlns do XML a ser utilizado com este padrao de arquivo
        ''' </summary>
        ''' <returns>String com o Xmlns</returns>
        Protected Overrides Function NameSpaceMunicipio(ByVal QualServico As ServicosNFSe) As String()
            ' The namespaces are listed in the same order as the schemas returned by
            ' ArquivoSchemaMunicipio: the ABRASF layout first, then XML signature.
            Return {"http://www.abrasf.org.br/nfse.xsd", "http://www.w3.org/2000/09/xmldsig#"}
        End Function

        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Informa os regimes especiais de tributação aceitos pelo município
        ''' </summary>
        ''' <returns>array de string com os regimes especiais de tributação</returns>
        Public Overrides Function RegimeTributacao() As String()
            ' The number before each dash is the regime code. Lot validation gives codes 1, 2 and
            ' 3 special treatment when deciding whether ValorIss is sent for a nature 1 service in
            ' the provider's own city.
            Return {"1 - Microempresa municipal",
                    "2 - Estimativa",
                    "3 - Sociedade de profissionais",
                    "4 - Cooperativa",
                    "5 - Microempresário Individual (MEI)",
                    "6 - Microempresa ou Empresa de Pequeno Porte (ME EPP)"}
        End Function

        ''' <summary>
        ''' Informa os tipos de fatos geradores da Nota Fiscal
        ''' </summary>
        ''' <returns>array de string com as naturezas de operação possibilidades de atendimento com o município</returns>
        Public Overrides Function NaturezaOperacao() As String()
            ' Lot validation accepts all seven codes only when ValidaCEPISSNet holds for the
            ' provider CEP and the invoice was registered on or after the cutoff date in that
            ' check. Otherwise code 7 is rejected and only 1 to 6 pass.
            Return {"1 - Exigível",
                    "2 - Não incidência",
                    "3 - Isenção",
                    "4 - Exportação",
                    "5 - Imunidade",
                    "6 - Exigibilidade suspensa por decisão judicial",
                    "7 - Exigibilidade suspensa por procedimento administrativo"}
        End Function

        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            Return True
        End Function

        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Has the same body as ConsultarLoteRpsRetorno. Errors that name an RPS found in UAU are
        ''' stored on that invoice and copied to the overall observations. Errors carrying only a
        ''' code go to the overall observations alone. After any error, the lot controlled by
        ''' Consultas.NumeroControle is set to situation 3. For example, two errors, one naming a
        ''' loaded RPS and one code-only, both end up in the text stored against the lot. The method
        ''' returns True whenever the reply could be read, even if pendencies were raised.
        ''' </summary>
        Public Overrides Function SituacaoLoteRpsRetorno() As Boolean
            Dim notaFiscal As New GerNotaFiscal
            Dim NotaFiscaisLoteRPSTalledex As NFSeNotaFiscal

            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & NomeMunicipio & ". Aguarde...", TotalExecucoes)

                ' TalledexServicos(0).Retorno is only meaningful once the reply has been read. If
                ' reading fails, the pendencies are raised as an event and nothing is written to
                ' any invoice or lot.
                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                If TalledexServicos(0).Retorno.ErrosSpecified Then
                    For Each ItemRetorno In TalledexServicos(0).Retorno.Erros
                        If ItemRetorno.NotaFiscalSpecified Then
                            ' The invoice is looked up by EmpresaEscr_nf and the RPS number the
                            ' municipality returned. If it cannot be loaded, the error is silently
                            ' skipped rather than reported.
                            NotaFiscaisLoteRPSTalledex = New NFSeNotaFiscal(EmpresaEscr_nf, ItemRetorno.NotaFiscal.NumeroRPS, 0)
                            If NotaFiscaisLoteRPSTalledex.CarregouNotaFiscal Then
                                Dim mensagens = New Estrutura.MensagensNFSe(NotaFiscaisLoteRPSTalledex.Empresa_nf, NotaFiscaisLoteRPSTalledex.Num_nf, ItemRetorno.NotaFiscal.NumeroRPS)
                                mensagens.MensagemObservacaoAdd(ItemRetorno.Codigo, ItemRetorno.Descricao, ItemRetorno.Correcao)
                                notaFiscal.GravarMensagemRetornoPrefeitura(NotaFiscaisLoteRPSTalledex.Empresa_nf, NotaFiscaisLoteRPSTalledex.Num_nf, mensagens.MensagemObservacao, Usuario)
                                MensagensServicos.MensagemObservacaoAdd(mensagens.MensagemObservacao)
                            End If
                        ElseIf ItemRetorno.CodigoSpecified Then
                            MensagensServicos.MensagemObservacaoAdd(ItemRetorno.Codigo, ItemRetorno.Descricao, ItemRetorno.Correcao)
                        End If
                    Next
                    ' Se retornou lote inconsistente, aguardando processamento deve atualizar que o sistema de origem está null
                    notaFiscal.AlterarNotaFiscalLoteRPSRet(TalledexServicos(0).Consultas.NumeroControle, 3, "", 0)

                    ' Stores the full observation text, including every error added above, against
                    ' the lot number. It passes Date.MinValue, while the situation branch below
                    ' passes Date.Now.
                    notaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.MinValue)
                End If

                If TalledexServicos(0).Retorno.InformacoesSpecified Then
                    For Each ItemRetorno In TalledexServicos(0).Retorno.Informacoes
                        ' An entry with Situacao updates the lot itself and appends its
                        ' description, so several such entries each add a "Situação do lote" line
                        ' and each overwrite the lot situation in turn.
                        If ItemRetorno.SituacaoSpecified Then
                            notaFiscal.AlterarNotaFiscalLoteRPSRet(TalledexServicos(0).Consultas.NumeroControle, ItemRetorno.Situacao, "", 0)
                            MensagensServicos.MensagemObservacaoAdd("Situação do lote: " & notaFiscal.RetornaDescricaoSituacaoLote(ItemRetorno.Situacao))
                            notaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.Now)
                        Else
                            ' An entry without Situacao is treated as RPS data and goes to
                            ' AtualizarDadosRps with False. The RPS and period queries pass True
                            ' for the same argument.
                            AtualizarDadosRps(ItemRetorno, False, TipoAmbienteEmissao.PROPRIO)

                        End If
                    Next
                    ' Saved again after the loop, so the lot ends with the complete observation
                    ' text, including lines added by the last entries.
                    notaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.MinValue)

                    ' Runs once, after every returned entry has been applied, so it sees the final
                    ' situation of the lot.
                    notaFiscal.VerificarAtualizarSituacaoLoteAprovado(TalledexServicos(0).Consultas.NumeroControle)

                End If

                'Se houver mensagens de pendência, retorna as mensagens
                If MensagensServicos.QuantidadePendencia > 0 Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                End If

            Catch ex As Exception
                ' Rethrown unchanged: unlike the send methods, database or parsing failures here
                ' reach the caller as exceptions, not as pending messages.
                Throw
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Performs the same steps, in the same order, as SituacaoLoteRpsRetorno. Any change to how
        ''' lot errors or situations are recorded has to be made in both methods to keep the two
        ''' results alike.
        ''' </summary>
        Public Overrides Function ConsultarLoteRpsRetorno() As Boolean
            Dim notaFiscal As New GerNotaFiscal
            Dim NotaFiscaisLoteRPSTalledex As NFSeNotaFiscal

            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & NomeMunicipio & ". Aguarde...", TotalExecucoes)

                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                ' Each error with a NotaFiscal and a loaded invoice is saved on that invoice with
                ' Usuario and also added to the overall observations. An error with only a code is
                ' added to the overall observations alone.
                If TalledexServicos(0).Retorno.ErrosSpecified Then
                    For Each ItemRetorno In TalledexServicos(0).Retorno.Erros
                        If ItemRetorno.NotaFiscalSpecified Then
                            NotaFiscaisLoteRPSTalledex = New NFSeNotaFiscal(EmpresaEscr_nf, ItemRetorno.NotaFiscal.NumeroRPS, 0)
                            If NotaFiscaisLoteRPSTalledex.CarregouNotaFiscal Then
                                Dim mensagens = New Estrutura.MensagensNFSe(NotaFiscaisLoteRPSTalledex.Empresa_nf, NotaFiscaisLoteRPSTalledex.Num_nf, ItemRetorno.NotaFiscal.NumeroRPS)
                                mensagens.MensagemObservacaoAdd(ItemRetorno.Codigo, ItemRetorno.Descricao, ItemRetorno.Correcao)
                                notaFiscal.GravarMensagemRetornoPrefeitura(NotaFiscaisLoteRPSTalledex.Empresa_nf, NotaFiscaisLoteRPSTalledex.Num_nf, mensagens.MensagemObservacao, Usuario)
                                MensagensServicos.MensagemObservacaoAdd(mensagens.MensagemObservacao)
                            End If
                        ElseIf ItemRetorno.CodigoSpecified Then
                            MensagensServicos.MensagemObservacaoAdd(ItemRetorno.Codigo, ItemRetorno.Descricao, ItemRetorno.Correcao)
                        End If
                    Next
                    ' Se retornou lote inconsistente, aguardando processamento deve atualizar que o sistema de origem está null
                    notaFiscal.AlterarNotaFiscalLoteRPSRet(TalledexServicos(0).Consultas.NumeroControle, 3, "", 0)

                    notaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.MinValue)
                End If

                If TalledexServicos(0).Retorno.InformacoesSpecified Then
                    For Each ItemRetorno In TalledexServicos(0).Retorno.Informacoes
                        If ItemRetorno.SituacaoSpecified Then
                            ' The returned Situacao is written to the lot as it comes, and
                            ' RetornaDescricaoSituacaoLote turns it into the text appended to the
                            ' observations.
                            notaFiscal.AlterarNotaFiscalLoteRPSRet(TalledexServicos(0).Consultas.NumeroControle, ItemRetorno.Situacao, "", 0)
                            MensagensServicos.MensagemObservacaoAdd("Situação do lote: " & notaFiscal.RetornaDescricaoSituacaoLote(ItemRetorno.Situacao))
                            notaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.Now)
                        Else
                            AtualizarDadosRps(ItemRetorno, False, TipoAmbienteEmissao.PROPRIO)
                        End If
                    Next
                    notaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.MinValue)

                    ' Checked after all entries are applied, so the lot approval check sees every
                    ' RPS update made by AtualizarDadosRps.
                    notaFiscal.VerificarAtualizarSituacaoLoteAprovado(TalledexServicos(0).Consultas.NumeroControle)

                End If

                'Se houver mensagens de pendência, retorna as mensagens
                If MensagensServicos.QuantidadePendencia > 0 Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                End If

            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Reads a cancellation reply. Errors are turned into observations by
        ''' MontaMenssagensErroRetorno. If any error has code E079, meaning the note was already
        ''' cancelled, the invoice is still marked cancelled with status 1. For example, a reply
        ''' whose only error is E079 leaves the invoice at status 1 and the text saved. Informations
        ''' carry the result status, which is written to the invoice. If the invoice cannot be
        ''' loaded, the method raises the pendencies and returns False.
        ''' </summary>
        Public Overrides Function CancelarRpsRetorno() As Boolean
            Dim notaFiscal As New GerNotaFiscal
            Dim serializador As New XMLSerializador

            Dim NotaFiscaisLoteRPSTalledex As NFSeNotaFiscal

            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & NomeMunicipio & ". Aguarde...", TotalExecucoes)

                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                If TalledexServicos(0).Retorno.ErrosSpecified Then
                    ' Fills MensagensServicos from the returned errors. The observation count
                    ' tested below depends on what this inherited call adds.
                    MontaMenssagensErroRetorno()

                    'Cancelamento de Nota já cancelada, então atualiza como Cancelada.
                    If Me.MensagensServicos.QuantidadeObservacao > 0 Then
                        ' Erros is searched as a list. Only an exact, case-sensitive match with
                        ' the text "E079" triggers the forced cancellation.
                        If TalledexServicos(0).Retorno.Erros.Find(Function(x) x.Codigo = CodigoNfCancelada.E079.ToString()) IsNot Nothing Then
                            ' The invoice is located by the RPS number of the original request,
                            ' not by anything in the error, so the error needs no NotaFiscal part.
                            NotaFiscaisLoteRPSTalledex = New NFSeNotaFiscal(EmpresaEscr_nf, TalledexServicos(0).Consultas.Rps.NumeroRPS, 0)
                            If NotaFiscaisLoteRPSTalledex.CarregouNotaFiscal Then
                                NotaFiscaisLoteRPSTalledex.Status_nf = 1
                                ' Status 1 is set both on the loaded object and in the database
                                ' through AlterarNotasFiscais.
                                notaFiscal.AlterarNotasFiscais(NotaFiscaisLoteRPSTalledex.Empresa_nf, NotaFiscaisLoteRPSTalledex.Num_nf, "", 1, "", "-1")
                                notaFiscal.GravarMensagemRetornoPrefeitura(NotaFiscaisLoteRPSTalledex.Empresa_nf, NotaFiscaisLoteRPSTalledex.Num_nf, MensagensServicos.MensagemObservacao, Usuario)
                            Else
                                Me.MensagensServicos.MensagemPendenciaAdd("A NFSe não foi localizada no sistema UAU, ela pode ter sido excluída ou modificada.")
                                Me.MensagensServicos.MensagemPendenciaAdd("A NFSe " & TalledexServicos(0).Consultas.Rps.NumeroNFSe & " não será cancelada.")
                                EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                                Return False
                            End If
                        End If
                        ' Runs for every error reply that produced observations, E079 or not. It
                        ' stores them against the request's company and control code, so a plain
                        ' rejection is still recorded on the invoice.
                        notaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.Rps.Empresa, TalledexServicos(0).Consultas.Rps.CodigoControle, MensagensServicos.MensagemObservacao, Usuario)
                    End If

                End If

                If TalledexServicos(0).Retorno.InformacoesSpecified Then
                    ' na informação de cancelamento de vale verificar se a nota foi cancelada
                    For Each ItemRetorno In TalledexServicos(0).Retorno.Informacoes
                        ' Status 1 is read as success and any other value as not cancelled. The
                        ' status itself, not this text, is what gets written to the invoice below.
                        MensagensServicos.MensagemObservacaoAdd("Situação do pedido cancelamento: " & IIf(ItemRetorno.Status = 1, "NFSe cancelado com sucesso.", "NFSe não foi cancelado."))

                        If ItemRetorno.CodigoCancelamentoSpecified Then
                            MensagensServicos.MensagemObservacaoAdd("Código do cancelamento da NFSe: " & ItemRetorno.CodigoCancelamento)
                        End If

                        ' Each information entry reloads the same invoice from the request's RPS
                        ' number. With several entries, the last status written wins.
                        NotaFiscaisLoteRPSTalledex = New NFSeNotaFiscal(EmpresaEscr_nf, TalledexServicos(0).Consultas.Rps.NumeroRPS, 0)
                        If NotaFiscaisLoteRPSTalledex.CarregouNotaFiscal Then
                            ' CSByte raises an overflow for values outside the SByte range, and
                            ' that exception propagates through the rethrow below.
                            NotaFiscaisLoteRPSTalledex.Status_nf = CSByte(ItemRetorno.Status)
                            notaFiscal.AlterarNotasFiscais(NotaFiscaisLoteRPSTalledex.Empresa_nf, NotaFiscaisLoteRPSTalledex.Num_nf, "", CInt(ItemRetorno.Status), "", "-1")
                            notaFiscal.GravarMensagemRetornoPrefeitura(NotaFiscaisLoteRPSTalledex.Empresa_nf, NotaFiscaisLoteRPSTalledex.Num_nf, MensagensServicos.MensagemObservacao, Usuario)
                        Else
                            Me.MensagensServicos.MensagemPendenciaAdd("A NFSe não foi localizada no sistema UAU, ela pode ter sido excluída ou modificada.")
                            Me.MensagensServicos.MensagemPendenciaAdd("A NFSe " & TalledexServicos(0).Consultas.Rps.NumeroNFSe & " não será cancelada.")
                            EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                            ' Returns False as soon as one entry's invoice is missing, so later
                            ' entries are not processed.
                            Return False
                        End If
                    Next
                End If

                'Se houver mensagens de pendência, retorna as mensagens
                If MensagensServicos.QuantidadePendencia > 0 Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                End If

            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Reads a reply to the query by period. Errors with a code are attached to the invoice
        ''' named by the error's RPS number when it exists in UAU, and otherwise become pendencies.
        ''' Each information entry updates RPS data and then writes its status, but only while no
        ''' pendency exists at all. For example, one unknown-RPS error makes the count 1, and from
        ''' then on no entry of this reply gets its status written.
        ''' </summary>
        Public Overrides Function ConsultarPeriodoRetorno() As Boolean
            Dim notaFiscal As New GerNotaFiscal
            Dim NotaFiscaisLoteRPSTalledex As NFSeNotaFiscal
            Dim mensagens As Estrutura.MensagensNFSe
            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & NomeMunicipio & ". Aguarde...", TotalExecucoes)

                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                If TalledexServicos(0).Retorno.ErrosSpecified Then
                    For Each ItemRetorno In TalledexServicos(0).Retorno.Erros
                        If ItemRetorno.CodigoSpecified Then

                            ' Reads ItemRetorno.NotaFiscal without testing NotaFiscalSpecified,
                            ' unlike the lot methods, so this path relies on period errors always
                            ' carrying that part.
                            NotaFiscaisLoteRPSTalledex = New NFSeNotaFiscal(EmpresaEscr_nf, ItemRetorno.NotaFiscal.NumeroRPS, 0)

                            'Se existir o RPS do retorno no UAU a consulta é para o RPS, com validação por número de RPS ou se não for nota de servico
                            If NotaFiscaisLoteRPSTalledex.CarregouNotaFiscal() Then
                                mensagens = New Estrutura.MensagensNFSe(NotaFiscaisLoteRPSTalledex.Empresa_nf, NotaFiscaisLoteRPSTalledex.Num_nf, ItemRetorno.NotaFiscal.NumeroRPS)
                                mensagens.MensagemObservacaoAdd(ItemRetorno.Codigo, ItemRetorno.Descricao, ItemRetorno.Correcao)
                                notaFiscal.GravarMensagemRetornoPrefeitura(NotaFiscaisLoteRPSTalledex.Empresa_nf, NotaFiscaisLoteRPSTalledex.Num_nf, mensagens.MensagemObservacao, Usuario)
                                MensagensServicos.MensagemObservacaoAdd(mensagens.MensagemObservacao)
                            Else
                                ' An error that cannot be tied to a UAU invoice is shown as "code
                                ' - description", followed by the correction when the municipality
                                ' sent one.
                                MensagensServicos.MensagemPendenciaAdd(ItemRetorno.Codigo & " - " & ItemRetorno.Descricao)
                                If ItemRetorno.CorrecaoSpecified Then
                                    MensagensServicos.MensagemPendenciaAdd(ItemRetorno.Correcao)
                                End If
                            End If
                        End If
                    Next
                End If

                If TalledexServicos(0).Retorno.InformacoesSpecified Then
                    For Each ItemRetorno In TalledexServicos(0).Retorno.Informacoes
                        ' True is passed here, unlike the lot methods. The status write that
                        ' follows depends on the pendency count after this call, so pendencies
                        ' added inside it also block that write.
                        AtualizarDadosRps(ItemRetorno, True, TipoAmbienteEmissao.PROPRIO)

                        'NFSE - pra nao repetir codigo.
                        If MensagensServicos.QuantidadePendencia = 0 Then
                            ' The invoice is looked up by the entry's own RPS number, and the
                            ' status goes through AlterarNotasFiscais with the EmpresaEscr_nf of
                            ' the loaded object.
                            NotaFiscaisLoteRPSTalledex = New NFSeNotaFiscal(EmpresaEscr_nf, ItemRetorno.NumeroRPS, 0)
                            notaFiscal.AlterarNotasFiscais(NotaFiscaisLoteRPSTalledex.EmpresaEscr_nf, NotaFiscaisLoteRPSTalledex.Num_nf, "", CInt(ItemRetorno.Status), "", "-1")
                        End If


                    Next
                End If

                'Se houver mensagens de pendência, retorna as mensagens
                If MensagensServicos.QuantidadePendencia > 0 Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                End If

            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Same shape as ConsultarPeriodoRetorno, but every error is tied to the RPS of the
        ''' request, not the one in the error. Observations are saved once, after the error loop,
        ''' against the request's company and control code. Information entries update RPS data and
        ''' write the status while no pendency exists.
        ''' </summary>
        Public Overrides Function ConsultarRpsRetorno() As Boolean
            Dim notaFiscal As New GerNotaFiscal
            Dim NotaFiscaisLoteRPSTalledex As NFSeNotaFiscal

            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & NomeMunicipio & ". Aguarde...", TotalExecucoes)

                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                If TalledexServicos(0).Retorno.ErrosSpecified Then
                    For Each ItemRetorno In TalledexServicos(0).Retorno.Erros
                        If ItemRetorno.CodigoSpecified Then

                            ' Reloaded for every error even though the RPS number never changes
                            ' within the loop, so either every error becomes an observation or
                            ' every error becomes a pendency.
                            NotaFiscaisLoteRPSTalledex = New NFSeNotaFiscal(EmpresaEscr_nf, TalledexServicos(0).Consultas.Rps.NumeroRPS, 0)

                            'Se existir o RPS do retorno no UAU a consulta é para o RPS, com validação por número de RPS ou se não for nota de servico
                            If NotaFiscaisLoteRPSTalledex.CarregouNotaFiscal() Then
                                MensagensServicos.MensagemObservacaoAdd(ItemRetorno.Codigo, ItemRetorno.Descricao, ItemRetorno.Correcao)
                            Else
                                MensagensServicos.MensagemPendenciaAdd(ItemRetorno.Codigo & " - " & ItemRetorno.Descricao)

                                If ItemRetorno.CorrecaoSpecified Then
                                    MensagensServicos.MensagemPendenciaAdd(ItemRetorno.Correcao)
                                End If
                            End If
                        End If
                    Next
                    ' Saved only when at least one observation exists, so a reply whose errors all
                    ' became pendencies writes nothing to the invoice.
                    If Me.MensagensServicos.QuantidadeObservacao > 0 Then
                        notaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.Rps.Empresa, TalledexServicos(0).Consultas.Rps.CodigoControle, MensagensServicos.MensagemObservacao, Usuario)
                    End If
                End If

                If TalledexServicos(0).Retorno.InformacoesSpecified Then
                    For Each ItemRetorno In TalledexServicos(0).Retorno.Informacoes
                        AtualizarDadosRps(ItemRetorno, True, TipoAmbienteEmissao.PROPRIO)

                        'NFSE - pra nao repetir codigo.
                        If MensagensServicos.QuantidadePendencia = 0 Then
                            NotaFiscaisLoteRPSTalledex = New NFSeNotaFiscal(EmpresaEscr_nf, ItemRetorno.NumeroRPS, 0)
                            notaFiscal.AlterarNotasFiscais(NotaFiscaisLoteRPSTalledex.EmpresaEscr_nf, NotaFiscaisLoteRPSTalledex.Num_nf, "", CInt(ItemRetorno.Status), "", "-1")
                        End If


                    Next
                End If

                'Se houver mensagens de pendência, retorna as mensagens
                If MensagensServicos.QuantidadePendencia > 0 Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                End If


            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Posts ArquivoXMLDadosEnvio(0) as the RecepcionarLoteRps operation. The reply is
        ''' appended, not assigned, to ArquivoXMLDadosRetorno, so repeated calls on the same
        ''' instance accumulate replies. A transport failure or a non-success response ends here as
        ''' pending messages carrying the URL and the error text, with False returned.
        ''' </summary>
        Public Function EnviarLoteRps() As Boolean Implements IWebServerNFSe.EnviarLoteRps
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                End If

                ' A new client is built for each call. If the certificate is an A3 one, building
                ' it also widens the process-wide TLS settings.
                Dim servicoEnviarLoteRps As New ServicosRpsApiSoap11(UrlWebService, CertificadoDigital)

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(servicoEnviarLoteRps.EnviarLoteRps(ArquivoXMLDadosEnvio(0)))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Posts the request with the ConsultarLoteRps operation, exactly as ConsultarLoteRps below
        ''' does. Its reply is read by SituacaoLoteRpsRetorno.
        ''' </summary>
        Public Function SituacaoLoteRps() As Boolean Implements IWebServerNFSe.SituacaoLoteRps
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                End If

                Dim servicoEnviarLoteRps As New ServicosRpsApiSoap11(UrlWebService, CertificadoDigital)

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(servicoEnviarLoteRps.ConsultarLoteRps(ArquivoXMLDadosEnvio(0)))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Sends the lot query. The reply is appended to ArquivoXMLDadosRetorno for
        ''' ConsultarLoteRpsRetorno, and failures become pending messages with False returned.
        ''' </summary>
        Public Function ConsultarLoteRps() As Boolean Implements IWebServerNFSe.ConsultarLoteRps
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                End If

                Dim servicoEnviarLoteRps As New ServicosRpsApiSoap11(UrlWebService, CertificadoDigital)

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(servicoEnviarLoteRps.ConsultarLoteRps(ArquivoXMLDadosEnvio(0)))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Sends the query for one RPS with the ConsultarNfsePorRps operation. The request must
        ''' already be signed over its Pedido element, since AssinarArquivoEnvio handles
        ''' ConsultarRPS.
        ''' </summary>
        Public Function ConsultarRps() As Boolean Implements IWebServerNFSe.ConsultarRps
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                End If

                Dim servicoEnviarLoteRps As New ServicosRpsApiSoap11(UrlWebService, CertificadoDigital)
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(servicoEnviarLoteRps.ConsultarNfsePorRps(ArquivoXMLDadosEnvio(0)))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Sends the query by period with the ConsultarNfseServicoPrestado operation. The reply is
        ''' later read by ConsultarPeriodoRetorno.
        ''' </summary>
        Public Function ConsultarPeriodo() As Boolean Implements IWebServerNFSe.ConsultarPeriodo
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                End If

                Dim servicoEnviarLoteRps As New ServicosRpsApiSoap11(UrlWebService, CertificadoDigital)
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(servicoEnviarLoteRps.ConsultarNfseServicoPrestado(ArquivoXMLDadosEnvio(0)))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Sends the cancellation with the CancelarNfse operation. If the request is posted
        ''' unsigned, any rejection comes back in the reply and is handled by CancelarRpsRetorno.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements IWebServerNFSe.CancelarRps
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                End If

                Dim servicoEnviarLoteRps As New ServicosRpsApiSoap11(UrlWebService, CertificadoDigital)
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(servicoEnviarLoteRps.CancelarNfse(ArquivoXMLDadosEnvio(0)))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

#Region "Funções Buscam informações nos dados da NotaFiscal"
        ''' <summary>
        ''' Validates every RPS of the lot and also changes them in place: status shifted by one,
        ''' missing numbers set to "s/n", IBGE codes replaced, and ISS value and rate flags set.
        ''' These changes reach the sent XML only if it is generated from TalledexServicos(0) after
        ''' this method runs. Company-level problems go straight to MensagensServicos, while each
        ''' RPS collects its own messages, which are merged only when it has pendencies.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean
            Dim mensagem As MensagensNFSe
            ' NFSeTalledex supplies ValidaCEPISSNet and carries the national-environment flag of
            ' the current item. GerNotaFiscal supplies the invoice registration date for the
            ' nature-of-operation rule.
            Dim NFSeTalledex = New NFSeTalledex()
            Dim GerNotaFiscal = New GerNotaFiscal

            'Verifica as informações da empresa
            If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified Then _
             MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.InscrMunicSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            ' The homologation overwrite only happens when a code was present. A missing code is
            ' always a pendency, even in homologation.
            If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)

            ElseIf EmHomologacao Then
                TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGE = 999
            End If

            For Each ItemLote In TalledexServicos(0).EnviarLoteRPS.ListaRps
                ' Set before ValidaCEPISSNet, which receives this value, so each item is checked
                ' with its own environment.
                NFSeTalledex.AmbienteNacionalNFSe = ItemLote.AmbienteEmissaoNacional
                mensagem = New MensagensNFSe(ItemLote.Empresa, ItemLote.CodigoControle, ItemLote.NumeroRPS)

                With ItemLote.Valores
                    ' OrElse keeps TotalServicos from being read when it is absent. A present
                    ' total of zero is treated as missing.
                    If Not .TotalServicosSpecified OrElse .TotalServicos = 0.0 Then
                        mensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)
                    End If
                End With

                ' Only the length is tested: a CNAE of nine characters or more, or none at all, is
                ' rejected.
                If Not ItemLote.CNAESpecified OrElse ItemLote.CNAE.Length > 8 Then
                    mensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CNAE_nf)
                    mensagem.MensagemPendenciaAdd("O código do CNAE para o município " & NomeMunicipio & " deve ter no máximo 8 digitos numericos.")
                End If

                'Natureza da Operação -  Após 01/04/2024 tem alteração no tratamento com o estado de sergipe
                If NFSeTalledex.ValidaCEPISSNet(ItemLote.PrestadorServicos.Endereco.CEP, NFSeTalledex.AmbienteNacionalNFSe) And GerNotaFiscal.BuscarDataCadNF(ItemLote.CodigoControle).DataCad_nf >= Date.ParseExact("01/04/2024", "dd/MM/yyyy", Nothing) Then
                    If Not ItemLote.NaturezaOperacaoSpecified OrElse ItemLote.NaturezaOperacao < 1 OrElse ItemLote.NaturezaOperacao > 7 Then
                        mensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NaturezaOperacaoMunicipioISSNet_nfse)
                    End If
                ElseIf Not ItemLote.NaturezaOperacaoSpecified OrElse ItemLote.NaturezaOperacao < 1 OrElse ItemLote.NaturezaOperacao > 6 Then
                    mensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NaturezaOperacao_nfse)
                End If

                If Not ItemLote.TipoSpecified OrElse ItemLote.Tipo < 1 OrElse ItemLote.Tipo > 3 Then
                    mensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
                End If

                ' UAU keeps the status as 0 or 1, and the layout expects it one higher, so 0
                ' becomes 1 and 1 becomes 2. Because the item is changed in place, a second
                ' validation of the same data sees 1 or 2, and a 2 is then rejected.
                If Not ItemLote.StatusSpecified OrElse ItemLote.Status < 0 OrElse ItemLote.Status > 1 Then
                    mensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Status_nf)
                Else
                    ItemLote.Status += 1  'O UAU deve iniciar com zero e deve passar para 1 conforme layout do arquivo NFSE
                End If

                ' Rejected when absent or longer than five characters.
                If Not ItemLote.SerieSpecified OrElse ItemLote.Serie.Length > 5 Then
                    mensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)
                    mensagem.MensagemPendenciaAdd("A Série da RPS para o município " & NomeMunicipio & " deve ter de 1 a 5 letras.")
                End If

                If Not ItemLote.DataEmissaoSpecified Then
                    mensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.DataEmis_nf)
                End If

                'A tcPessoaRecxjdica não possui opção de pessoa estrangeira
                If Not ItemLote.PrestadorServicos.CNPJCPFSpecified Then
                    mensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CNPJ_NfEnd)
                End If
                'A verificação abaixo exige o preenchimento da InscrMunic quando a prestadora for pessoa Juridica,
                'poorem o ISSNet permite a consulta da inscrição municipal de empresas juridicas, mas não tem opção para
                'preenchimento de inscrição municipal para estrangeiro.
                If Not ItemLote.PrestadorServicos.InscrMunicSpecified And ItemLote.PrestadorServicos.TipoInsc = 1 Then
                    mensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_InscrMunic_NfEnd)
                End If
                ' In homologation both codes get the same fixed value. The later comparisons of
                ' service city and provider city then see them as equal, which changes which ISS
                ' flags are set below.
                If EmHomologacao Then
                    ItemLote.PrestadorServicos.Endereco.CodigoIBGE = 999
                    ItemLote.CodigoIBGEServico = 999
                End If

                ' Missing street numbers are filled with "s/n" and flagged as present, so they
                ' appear in the XML instead of failing validation.
                If Not ItemLote.TomadorServicos.Endereco.NumeroSpecified Then
                    ItemLote.TomadorServicos.Endereco.NumeroSpecified = True
                    ItemLote.TomadorServicos.Endereco.Numero = "s/n"
                End If
                If Not ItemLote.PrestadorServicos.Endereco.NumeroSpecified Then
                    ItemLote.PrestadorServicos.Endereco.NumeroSpecified = True
                    ItemLote.PrestadorServicos.Endereco.Numero = "s/n"
                End If

                ' For a foreign taker, the document number and most address parts are switched
                ' off, and fixed IBGE and UF values are set. This runs after the "s/n" default, so
                ' the foreign taker's Numero ends up not specified.
                If Not ItemLote.TomadorServicos.Endereco.CodigoIBGESpecified And ItemLote.TomadorServicos.TipoInsc = 1 And Not ItemLote.Extrangeiro Then
                    mensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tomador_CodIBGE_NfEnd)
                    mensagem.MensagemPendenciaAdd("O código do IBGE para tomadores que são pessoas juridicas é obrigatório para o município " & NomeMunicipio)
                ElseIf ItemLote.Extrangeiro Then
                    ItemLote.TomadorServicos.CNPJCPFSpecified = False
                    ItemLote.TomadorServicos.Endereco.CodigoIBGESpecified = True
                    ItemLote.TomadorServicos.Endereco.CodigoIBGE = 9999999
                    ItemLote.TomadorServicos.Endereco.UFSpecified = True
                    ItemLote.TomadorServicos.Endereco.UF = "EX"
                    ItemLote.TomadorServicos.Endereco.BairroSpecified = False
                    ItemLote.TomadorServicos.Endereco.CEPSpecified = False
                    ItemLote.TomadorServicos.Endereco.CodigoSIAFSpecified = False
                    ItemLote.TomadorServicos.Endereco.ComplementoSpecified = False
                    ItemLote.TomadorServicos.Endereco.NomeCidadeSpecified = False
                    ItemLote.TomadorServicos.Endereco.NumeroCidadeSpecified = False
                    ItemLote.TomadorServicos.Endereco.NumeroSpecified = False
                End If

                ' The service code must have 1 to 4 characters, and the municipal tax code,
                ' checked next, 1 to 20.
                If Not ItemLote.CodServicoSpecified OrElse ItemLote.CodServico.Length < 1 OrElse ItemLote.CodServico.Length > 4 Then
                    mensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodFisc_nf)
                    mensagem.MensagemPendenciaAdd("O código do serviço para o município " & NomeMunicipio & " deve ter de 1 a 4 letras.")
                End If

                If Not ItemLote.CodTributacaoMunicipioSpecified OrElse ItemLote.CodTributacaoMunicipio.Length < 1 OrElse ItemLote.CodTributacaoMunicipio.Length > 20 Then
                    mensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodTributacaoMunicipio_nfse)
                    mensagem.MensagemPendenciaAdd("O código de tributação do município " & NomeMunicipio & " deve ter de 1 a 20 letras.")
                End If

                If Not ItemLote.PrestadorServicos.Endereco.CodigoIBGESpecified Then
                    mensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CodIBGE_NfEnd)
                End If

                ' Foreign services without a code get a fixed code and are flagged as present
                ' instead of raising a pendency. Other services without a code are rejected.
                If Not ItemLote.CodigoIBGEServicoSpecified And Not ItemLote.Extrangeiro Then
                    mensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Servico_CodIBGE_cid)
                ElseIf Not ItemLote.CodigoIBGEServicoSpecified And ItemLote.Extrangeiro Then
                    ItemLote.CodigoIBGEServicoSpecified = True
                    ItemLote.CodigoIBGEServico = 9999999
                End If

                ' The rate is sent when a Simples Nacional provider has ISS withheld, or when the
                ' service city differs from the provider's and the nature is 1, 6 or 7. For
                ' example, nature 6 with a different service city sends it, while nature 2 in the
                ' same city without Simples withholding does not.
                If (ItemLote.OptanteSimplesNacional And ItemLote.Valores.IssRetido) OrElse ((ItemLote.CodigoIBGEServico <> ItemLote.PrestadorServicos.Endereco.CodigoIBGE) And
                    (ItemLote.NaturezaOperacao = 1 OrElse ItemLote.NaturezaOperacao = 6 OrElse ItemLote.NaturezaOperacao = 7)) Then
                    ItemLote.Valores.ValorAliquotaISSSpecified = True
                Else
                    ItemLote.Valores.ValorAliquotaISSSpecified = False
                End If

                ' The ISS value is sent for: nature 1 in the provider's city under regime 1, 2 or
                ' 3; nature 1 in another city; a Simples Nacional provider without withholding; or
                ' natures 2 to 5. For example, nature 1 in the same city with regime 4, and no
                ' Simples without withholding, reaches the Select with nature 1 and is not sent.
                If ((ItemLote.NaturezaOperacao = 1) And ItemLote.CodigoIBGEServico = ItemLote.PrestadorServicos.Endereco.CodigoIBGE And
                    ItemLote.RegimeEspecialTributacaoSpecified) AndAlso
                     ((ItemLote.RegimeEspecialTributacao = 1) Or (ItemLote.RegimeEspecialTributacao = 2) Or (ItemLote.RegimeEspecialTributacao = 3)) Then
                    ItemLote.Valores.ValorIssSpecified = True
                ElseIf ItemLote.NaturezaOperacao = 1 And
                        Not ItemLote.CodigoIBGEServico = ItemLote.PrestadorServicos.Endereco.CodigoIBGE Then
                    ItemLote.Valores.ValorIssSpecified = True
                ElseIf ItemLote.OptanteSimplesNacional And Not ItemLote.Valores.IssRetido Then
                    ItemLote.Valores.ValorIssSpecified = True
                Else
                    Select Case ItemLote.NaturezaOperacao
                        Case 2, 3, 4, 5
                            ItemLote.Valores.ValorIssSpecified = True
                        Case Else
                            ItemLote.Valores.ValorIssSpecified = False
                    End Select
                End If

                ' Per-item messages keep the company, control code and RPS number, so the merged
                ' pendencies show which RPS each problem belongs to.
                If mensagem.QuantidadePendencia > 0 Then
                    MensagensServicos.MensagemPendenciaAdd(mensagem.MensagemPendencia)
                End If
            Next

            ' The count includes company-level pendencies and anything already in
            ' MensagensServicos before this call.
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' The lot situation query needs the company document, its municipal inscription and the
        ''' receipt protocol. Because the count is cumulative, earlier pendencies also make this
        ''' return False.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            If Not TalledexServicos(0).Consultas.ProtocoloSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Requires the same three items as the situation check, which the lot query also sends.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            If Not TalledexServicos(0).Consultas.ProtocoloSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' A query for one RPS needs the company identification plus the RPS number, series and
        ''' type that identify it at the municipality.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            If Not TalledexServicos(0).Consultas.Rps.NumeroRPSSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumRPS_nf)
            If Not TalledexServicos(0).Consultas.Rps.SerieSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)
            If Not TalledexServicos(0).Consultas.Rps.TipoSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Only the presence of both dates is checked; their order and the span between them are
        ''' not validated here.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            If Not TalledexServicos(0).Consultas.DataInicioSpecified Then _
                MensagensServicos.MensagemPendenciaAdd("A data de início da consulta por período é obrigatório.")
            If Not TalledexServicos(0).Consultas.DataFinalSpecified Then _
                MensagensServicos.MensagemPendenciaAdd("A data de final da consulta por período é obrigatório.")
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' In homologation a fixed IBGE code replaces the company's. Only the value changes, so the
        ''' presence check just below still depends on the original flag. The invoice is identified
        ''' by its NFSe number, not by the RPS number used when reading the reply.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
            'Dados para cancelar o RPS
            If EmHomologacao Then
                TalledexServicos(0).Consultas.PessoaConsulta.Endereco.CodigoIBGE = 5002704
            End If
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            If Not TalledexServicos(0).Consultas.PessoaConsulta.Endereco.CodigoIBGESpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            If Not TalledexServicos(0).Consultas.MotivoCancelamentoSpecified Then _
                MensagensServicos.MensagemPendenciaAdd("O motivo do cancelamento da NFSe não foi informado.")
            If Not TalledexServicos(0).Consultas.Rps.NumeroNFSeSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumNfAux_nf)
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            End If
            Return True
        End Function

#End Region

#End Region

#Region "Classe de serviços para execução dos serviços do IssNetOnLine"

        ''' <summary>
        ''' Wraps ApiBase for the five SOAP operations of this layout. Each method builds its
        ''' envelope, posts it with the stored URL and certificate, and returns the raw reply text.
        ''' A non-success response is thrown as an exception holding that text, which the send
        ''' methods turn into pending messages.
        ''' </summary>
        Private Class ServicosRpsApiSoap11
            Inherits ApiBase

            Private ReadOnly UrlServiceValue As String
            Private ReadOnly CertificateValue As System.Security.Cryptography.X509Certificates.X509Certificate2
            Private ReadOnly CertificateTypeValue As Object

#Region "Construtor"
            Public Sub New(UrlService As String, Certificate As System.Security.Cryptography.X509Certificates.X509Certificate2)
                MyBase.New("")

                ' The certificate type is only queried when a certificate is supplied. Without
                ' one, the requests still go out, carrying Nothing as the certificate.
                Dim _certificados As X509Certificados = New X509Certificados()

                UrlServiceValue = UrlService
                CertificateValue = Certificate

                If CertificateValue IsNot Nothing Then
                    CertificateTypeValue = _certificados.CertificadoDigitalTipo(CertificateValue)

                    If CertificateTypeValue = "A3" Then
                        ' ServicePointManager.SecurityProtocol is process-wide. ORing in TLS 1.1
                        ' and 1.2 keeps the protocols already enabled and affects every later
                        ' connection in the process, not just this client.
                        Net.ServicePointManager.SecurityProtocol = Net.ServicePointManager.SecurityProtocol Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                    End If
                End If
            End Sub
#End Region

#Region "Métodos"
            ''' <summary>
            ''' Places the operation name as the nfse element of the Body and the caller's XML
            ''' inside nfseDadosMsg, under a fixed header with versaoDados 2.04. Only that exact
            ''' declaration text, with double quotes and lowercase utf-8, is stripped, so any other
            ''' form stays inside the body. Braces inside the message are safe because it is a
            ''' format argument, but literal braces added to the template would have to be doubled.
            ''' </summary>
            Private Function CreateSoapRequestBody(ByVal operation As String, ByVal message As String) As String
                Return String.Format("<soap11:Envelope xmlns:soap11=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:nfse=""http://nfse.abrasf.org.br"">
  <soap11:Header/>
  <soap11:Body>
      <nfse:{0} >
          <nfseCabecMsg>
              <cabecalho xmlns=""http://www.abrasf.org.br/nfse.xsd"" versao=""1.00"">
                  <versaoDados>2.04</versaoDados>
              </cabecalho>
          </nfseCabecMsg>
          <nfseDadosMsg>
              {1}
          </nfseDadosMsg>
      </nfse:{0}>
  </soap11:Body>
</soap11:Envelope>", operation, message.Replace("<?xml version=""1.0"" encoding=""utf-8""?>", ""))
            End Function

            ''' <summary>
            ''' The SOAP body is posted as text/xml, and the User-Agent header is set on every
            ''' route.
            ''' </summary>
            Private Function CreateApiMethodRoute() As ApiMethodRoute
                Dim route As New ApiMethodRoute(TipoMetodo.Post, TipoContent.JSON, UrlServiceValue)
                route.HeaderParameter.Add("Content-Type", "text/xml")
                route.HeaderParameter.Add("User-Agent", UserAgent)
                Return route
            End Function

            ''' <summary>
            ''' The operation element name comes from the enum member's name. False and the stored
            ''' certificate are passed to ExecutarRequest on every call, and the reply text is
            ''' returned unparsed.
            ''' </summary>
            Public Function EnviarLoteRps(xmlDocument As String) As String
                Dim request As ApiRequest = New ApiRequest()

                Try
                    request.AddValorDefault(CreateSoapRequestBody(ServiceOperations.RecepcionarLoteRps.ToString, xmlDocument))

                    Dim clientResult As ApiResponse = MyBase.ExecutarRequest(CreateApiMethodRoute(), request, False, CertificateValue)
                    If Not clientResult.ExecucaoSucesso Then
                        Throw New Exception(clientResult.Resposta)
                    End If

                    Return clientResult.Resposta
                Catch ex As Exception
                    Throw
                End Try
            End Function

            ''' <summary>
            ''' Used by both SituacaoLoteRps and ConsultarLoteRps, so both send the same operation.
            ''' </summary>
            Public Function ConsultarLoteRps(xmlDocument As String) As String
                Dim request As ApiRequest = New ApiRequest()

                Try
                    request.AddValorDefault(CreateSoapRequestBody(ServiceOperations.ConsultarLoteRps.ToString, xmlDocument))

                    Dim clientResult As ApiResponse = MyBase.ExecutarRequest(CreateApiMethodRoute(), request, False, CertificateValue)
                    If Not clientResult.ExecucaoSucesso Then
                        Throw New Exception(clientResult.Resposta)
                    End If

                    Return clientResult.Resposta
                Catch ex As Exception
                    Throw
                End Try
            End Function

            ''' <summary>
            ''' Posts the query for one RPS with the ConsultarNfsePorRps operation, returning the
            ''' raw reply or throwing its text on failure.
            ''' </summary>
            Public Function ConsultarNfsePorRps(xmlDocument As String) As String
                Dim request As ApiRequest = New ApiRequest()

                Try
                    request.AddValorDefault(CreateSoapRequestBody(ServiceOperations.ConsultarNfsePorRps.ToString, xmlDocument))

                    Dim clientResult As ApiResponse = MyBase.ExecutarRequest(CreateApiMethodRoute(), request, False, CertificateValue)
                    If Not clientResult.ExecucaoSucesso Then
                        Throw New Exception(clientResult.Resposta)
                    End If

                    Return clientResult.Resposta
                Catch ex As Exception
                    Throw
                End Try
            End Function

            ''' <summary>
            ''' Posts the query by period with the ConsultarNfseServicoPrestado operation, with the
            ''' same error handling as the other operations.
            ''' </summary>
            Public Function ConsultarNfseServicoPrestado(xmlDocument As String) As String
                Dim request As ApiRequest = New ApiRequest()

                Try
                    request.AddValorDefault(CreateSoapRequestBody(ServiceOperations.ConsultarNfseServicoPrestado.ToString, xmlDocument))

                    Dim clientResult As ApiResponse = MyBase.ExecutarRequest(CreateApiMethodRoute(), request, False, CertificateValue)
                    If Not clientResult.ExecucaoSucesso Then
                        Throw New Exception(clientResult.Resposta)
                    End If

                    Return clientResult.Resposta
                Catch ex As Exception
                    Throw
                End Try
            End Function

            ''' <summary>
            ''' Posts the cancellation with the CancelarNfse operation; the reply text is returned
            ''' unparsed for the caller to store.
            ''' </summary>
            Public Function CancelarNfse(xmlDocument As String) As String
                Dim request As ApiRequest = New ApiRequest()

                Try
                    request.AddValorDefault(CreateSoapRequestBody(ServiceOperations.CancelarNfse.ToString, xmlDocument))

                    Dim clientResult As ApiResponse = MyBase.ExecutarRequest(CreateApiMethodRoute(), request, False, CertificateValue)
                    If Not clientResult.ExecucaoSucesso Then
                        Throw New Exception(clientResult.Resposta)
                    End If

                    Return clientResult.Resposta
                Catch ex As Exception
                    Throw
                End Try
            End Function
#End Region

        End Class

        ''' <summary>
        ''' Member names are sent verbatim as SOAP operation elements through ToString, so renaming
        ''' a member changes the request the municipality receives.
        ''' </summary>
        Protected Enum ServiceOperations
            RecepcionarLoteRps
            ConsultarLoteRps
            ConsultarNfsePorRps
            ConsultarNfseServicoPrestado
            CancelarNfse
        End Enum
#End Region

    End Class

End Namespace
