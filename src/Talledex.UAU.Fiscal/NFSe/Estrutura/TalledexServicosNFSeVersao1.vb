' Builds, signs and validates version-1 NFSe requests to a city, then applies the city's replies.
' It covers cancelling an RPS, sending an RPS lot, checking a lot's situation, querying a lot,
' querying by period and querying one RPS. Each Envio method loads data through the Estrutura
' builders and throws when data is missing. It then runs a municipal check hook, serializes,
' transforms with ArquivoXSLTMunicipio, signs and validates, returning False with pendencies at
' the first failed step. Each Retorno method first calls LerArquivoRetornoPrefeitura, then turns
' errors into messages and writes lot or note state through GerNotaFiscal and AtualizarDadosRps.
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Fiscal.Utilitarios

Namespace NFSe.Estrutura


    ''' <summary>
    ''' Base for version-1 city services. Each Envio method builds one ServicosNFSeTalledex,
    ''' serializes and signs it, and the matching Retorno method reads the city's reply into that
    ''' same instance. Envio and Retorno must therefore run on the same object, in that order.
    ''' </summary>
    Public MustInherit Class TalledexServicosNFSeVersao1
        Inherits TalledexServicosNFSe

        ''' <summary>
        ''' Default False. A subclass can override it to change the second argument given to
        ''' ServicoLoteRps. Its only read in this class is in EnviarLoteRpsEnvio, so overriding it
        ''' affects lot sending and no other service here.
        ''' </summary>
        Protected Overridable ReadOnly Property CarregarPISCOFINSMesmoSemRetencao As Boolean
            Get
                Return False
            End Get
        End Property

#Region "Método das RPS"

        ''' <summary>
        ''' Builds the cancellation request for note Num_nf of company Empresa_nf, with Motivo as
        ''' the reason. Unlike the other Envio methods, its Catch turns any exception into
        ''' pendencies and a False result, including the two "not found" throws below. Callers
        ''' therefore see a failure only through the return value and onPendenciasExecucao. True
        ''' means the request file was built, signed and validated; this method does not transmit
        ''' it.
        ''' </summary>
        Public Overrides Function CancelarRpsEnvio(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer, ByVal Motivo As String) As Boolean
            Dim xmlCriar As XMLSerializador = New XMLSerializador
            Dim ServicoTalledex As Talledex.ServicosNFSeTalledex = New Talledex.ServicosNFSeTalledex()
            Try
                ServicoTalledex.ServicoExecutar = Fiscal.NFSe.ServicosNFSe.CancelarRPS
                ' Step count passed with every onExecutarAcao call: cancellation and lot sending
                ' use 11, the query services 10. The Retorno methods reuse whatever value the
                ' Envio method left here.
                Me.TotalExecucoes = 11
                EventosNFSe.onExecutarAcao("Buscando as informações da NFSe para executar o cancelamento com o município " & Me.NomeMunicipio, Me.TotalExecucoes)
                ' ServicoRPS loads the note, and its ConsultasRps becomes the request's Consultas.
                ' The reason is set on it first, so it is part of what gets serialized later.
                Dim Servico As Estrutura.ServicoRPS = New Estrutura.ServicoRPS(Empresa_nf, Num_nf)
                Servico.ConsultasRps.MotivoCancelamentoSpecified = True
                Servico.ConsultasRps.MotivoCancelamento = Motivo
                ServicoTalledex.ConsultasSpecified = True
                ServicoTalledex.Consultas = Servico.ConsultasRps
                EventosNFSe.onExecutarAcao("Buscando as informações da empresa para cancelar a RPS para o município " & Me.NomeMunicipio, Me.TotalExecucoes)
                ' PessoaConsulta identifies the filing company EmpresaEscr_nf. The checks below
                ' need both the note and this company before anything is serialized.
                ServicoTalledex.Consultas.PessoaConsultaSpecified = True
                ServicoTalledex.Consultas.PessoaConsulta = New Estrutura.ServicoEmpresaEnvio(EmpresaEscr_nf).EmpresaEscr
                ' RpsSpecified is false when ServicoRPS found no note for the Empresa_nf/Num_nf
                ' pair. The throw lands in this method's Catch, which reports the message as a
                ' pendency.
                If Not ServicoTalledex.Consultas.RpsSpecified Then
                    Throw New Exception("Não foi localizada a NFSe da empresa " & Empresa_nf & " com o número de controle " & Num_nf)
                End If
                If Not ServicoTalledex.Consultas.PessoaConsulta.CodigoSpecified Then
                    Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar o serviço de cancelamento das RPS.")
                End If
                ' From here on, MensagensServicos collects the pendencies forwarded on each early
                ' return. It carries the note's NFSe number, whereas ConsultarRpsEnvio passes the
                ' RPS number.
                MensagensServicos = New MensagensNFSe(ServicoTalledex.ServicoExecutar, NomeMunicipio, EmpresaEscr_nf, Empresa_nf, Num_nf, ServicoTalledex.Consultas.Rps.NumeroNFSe)
                ' Every later step reads TalledexServicos(0) and ArquivoXMLTalledex(0), so this
                ' method expects both lists to be empty on entry. The Retorno methods then read
                ' the same index 0.
                TalledexServicos.Add(ServicoTalledex)
                EventosNFSe.onExecutarAcao("Verificando as informações da NFSe que será cancelada no município " & Me.NomeMunicipio, Me.TotalExecucoes)
                ' City-specific check, run after the Add so it can inspect TalledexServicos(0). A
                ' False result only forwards MensagemPendencia, so any reason for refusing has to
                ' be in MensagensServicos.
                If Not VerificarInformacoesCancelarRpsMunicipio() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                EventosNFSe.onExecutarAcao("Criando o arquivo de cancelamento da NFSe. Aguarde...", Me.TotalExecucoes)
                ' The generic request XML goes into ArquivoXMLTalledex. The city's XSLT then turns
                ' it into the city's own layout in ArquivoXMLDadosEnvio, and that transformed file
                ' is what the next steps work on.
                ArquivoXMLTalledex.Add(xmlCriar.Serializar(TalledexServicos(0)))
                ArquivoXMLDadosEnvio.Add(NFUtilitarios.ProcessarXMLporXSLT(ArquivoXMLTalledex(0), ArquivoXSLTMunicipio))
                EventosNFSe.onExecutarAcao("Assinando o arquivo de envio. Aguarde...", Me.TotalExecucoes)
                ' Signing runs before validation, and both receive the service code of the
                ' request. Either failing stops the method with False after forwarding the
                ' pendencies gathered so far.
                If Not AssinarArquivoEnvio(TalledexServicos(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                EventosNFSe.onExecutarAcao("Validando o arquivo de envio com o modelo da prefeitura. Aguarde...", Me.TotalExecucoes)
                If Not ValidarArquivoEnvio(TalledexServicos(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
            Catch ex As Exception
                ' A fresh MensagensNFSe is built because the exception may be thrown before
                ' MensagensServicos was set for this call. The NFSe number is empty since the note
                ' may never have been loaded.
                MensagensServicos = New MensagensNFSe(Fiscal.NFSe.ServicosNFSe.CancelarRPS, NomeMunicipio, EmpresaEscr_nf, Empresa_nf, Num_nf, "")
                MensagensServicos.MensagemPendenciaAdd("Não foi possível executar o serviço de cancelamento da NFSe.")
                MensagensServicos.MensagemPendenciaAdd("Mensagem que o sistema retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Applies the city's answer to a cancellation. Error entries are formatted by
        ''' MontaMenssagensErroRetorno and stored on the requested note, and each Informacoes entry
        ''' sets the note's status from the reply. The loop stops with False at the first entry
        ''' whose note cannot be loaded, so entries after it are not applied. Exceptions propagate
        ''' to the caller.
        ''' </summary>
        Public Overrides Function CancelarRpsRetorno() As Boolean
            Dim GeraNF As GerNotaFiscal = New GerNotaFiscal
            Dim RpsNotaFiscal As NFSeNotaFiscal = New NFSeNotaFiscal
            Dim xmlLerTalledex As XMLSerializador = New XMLSerializador
            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                ' Error text is recorded against the note named by Consultas.Rps (Empresa and
                ' CodigoControle), which is the request that was sent. It is recorded only when
                ' MontaMenssagensErroRetorno produced at least one observation.
                If TalledexServicos(0).Retorno.ErrosSpecified Then
                    Me.MontaMenssagensErroRetorno()
                    If MensagensServicos.QuantidadeObservacao > 0 Then
                        GeraNF.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.Rps.Empresa, TalledexServicos(0).Consultas.Rps.CodigoControle, _
                                                               MensagensServicos.MensagemObservacao, Usuario)
                    End If
                End If
                If TalledexServicos(0).Retorno.InformacoesSpecified Then
                    For Each Retorno As Talledex.DadosRetorno In TalledexServicos(0).Retorno.Informacoes
                        ' Status 1 gives the text "NFSe cancelado com sucesso.". Any other value,
                        ' such as 2, gives the failure text, yet that same value is still written
                        ' as the note's status below.
                        MensagensServicos.MensagemObservacaoAdd("Situação do pedido cancelamento: " & IIf(Retorno.Status = 1, "NFSe cancelado com sucesso.", "NFSe não foi cancelado."))
                        If Retorno.CodigoCancelamentoSpecified Then MensagensServicos.MensagemObservacaoAdd("Código do cancelamento da NFSe: " & Retorno.CodigoCancelamento)
                        ' The note is reloaded by filing company and the requested RPS number, not
                        ' by the Empresa_nf/Num_nf used when sending. It must still exist under
                        ' that RPS number, or the else branch ends the method with False.
                        RpsNotaFiscal = New NFSeNotaFiscal(EmpresaEscr_nf, TalledexServicos(0).Consultas.Rps.NumeroRPS, 0)
                        If RpsNotaFiscal.CarregouNotaFiscal Then
                            RpsNotaFiscal.Status_nf = Retorno.Status
                            ' Retorno.Status is stored unchanged both on the loaded object and
                            ' through AlterarNotasFiscais. The observation text written next is
                            ' read after the status lines of this pass were added.
                            GeraNF.AlterarNotasFiscais(RpsNotaFiscal.Empresa_nf, RpsNotaFiscal.Num_nf, "", Retorno.Status, "", "-1")
                            GeraNF.GravarMensagemRetornoPrefeitura(RpsNotaFiscal.Empresa_nf, RpsNotaFiscal.Num_nf, MensagensServicos.MensagemObservacao, Usuario)
                        Else
                            MensagensServicos.MensagemPendenciaAdd("A NFSe não foi localizada no sistema UAU, ela pode ter sido excluída ou modificada.")
                            MensagensServicos.MensagemPendenciaAdd("A NFSe " & TalledexServicos(0).Consultas.Rps.NumeroNFSe & " não será cancelada.")
                            EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                            Return False
                        End If
                    Next
                End If
                ' Pendencies left at this point do not change the result: they are reported, and
                ' the method still returns True.
                If MensagensServicos.QuantidadePendencia > 0 Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function


        ''' <summary>
        ''' Builds the lot-sending request for lot Num_nflt. Missing data raises exceptions that
        ''' this method rethrows, so, unlike with CancelarRpsEnvio, the caller must handle them.
        ''' Failures in the later steps return False with pendencies instead.
        ''' </summary>
        Public Overrides Function EnviarLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean
            Dim xmlCriar As XMLSerializador = New XMLSerializador
            Dim ServicoTalledex As Talledex.ServicosNFSeTalledex = New Talledex.ServicosNFSeTalledex()
            Try
                ServicoTalledex.ServicoExecutar = Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                Me.TotalExecucoes = 11
                ' ServicoLoteRps loads the lot and its RPS list, given the
                ' CarregarPISCOFINSMesmoSemRetencao value chosen by the subclass.
                Dim Servicos As Estrutura.ServicoLoteRps = New Estrutura.ServicoLoteRps(Num_nflt, Me.CarregarPISCOFINSMesmoSemRetencao)
                EventosNFSe.onExecutarAcao("Buscando as informações de envio do lote de RPS para o município " & Me.NomeMunicipio, Me.TotalExecucoes)
                ServicoTalledex.EnviarLoteRPSSpecified = True
                ServicoTalledex.EnviarLoteRPS = Servicos.LoteRps
                EventosNFSe.onExecutarAcao("Buscando as informações da empresa de envio do lote para o município " & Me.NomeMunicipio, Me.TotalExecucoes)
                ServicoTalledex.EnviarLoteRPS.PessoaLoteSpecified = True
                ServicoTalledex.EnviarLoteRPS.PessoaLote = New Estrutura.ServicoEmpresaEnvio(EmpresaEscr_nf).EmpresaEscr
                ' A QuantidadeRPS below 1 covers both an empty lot and a lot that no longer
                ' exists. The message names the lot's control number Num_nflt.
                If ServicoTalledex.EnviarLoteRPS.QuantidadeRPS < 1 Then
                    Throw New Exception("Não foi localizado nenhuma RPS para o lote informado, ou o lote não existe mais. Número de controle do lote " & Num_nflt & ".")
                End If
                If Not ServicoTalledex.EnviarLoteRPS.PessoaLote.CodigoSpecified Then
                    Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar a consulta da RPS.")
                End If
                ' Cities that authenticate per service get the configured login and password, with
                ' the matching Specified flags, on every RPS's PrestadorServicos. This happens
                ' before the object is added and serialized, so both the municipal check and the
                ' file see them.
                If MunicipioUsaLoginSenhaServico Then
                    For Each rps As Talledex.NotaFiscal In ServicoTalledex.EnviarLoteRPS.ListaRps
                        rps.PrestadorServicos.Usuario = LoginServico
                        rps.PrestadorServicos.Senha = SenhaServico
                        rps.PrestadorServicos.UsuarioSpecified = True
                        rps.PrestadorServicos.SenhaSpecified = True
                    Next
                End If
                ' Messages for this run are keyed by the internal lot number Num_nflt and by the
                ' lot's NumeroLote.
                MensagensServicos = New MensagensNFSe(ServicoTalledex.ServicoExecutar, NomeMunicipio, EmpresaEscr_nf, Num_nflt, ServicoTalledex.EnviarLoteRPS.NumeroLote)
                TalledexServicos.Add(ServicoTalledex)
                EventosNFSe.onExecutarAcao("Fazendo a validação dos dados a ser enviado no lote de RPS para o município " & Me.NomeMunicipio, Me.TotalExecucoes)
                If Not Me.VerificarInformacoesEnvioLoteMunicipio() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                EventosNFSe.onExecutarAcao("Criando o arquivo de envio do lote de RPS. Aguarde...", Me.TotalExecucoes)
                ' This path produces one document for the whole lot. MontaLoteArquivosIndividuais
                ' and ProcessarXMLPorXSLTEmLote produce one per RPS instead.
                ArquivoXMLTalledex.Add(xmlCriar.Serializar(TalledexServicos(0)))
                ArquivoXMLDadosEnvio.Add(NFUtilitarios.ProcessarXMLporXSLT(ArquivoXMLTalledex(0), ArquivoXSLTMunicipio))
                EventosNFSe.onExecutarAcao("Assinando o arquivo de envio. Aguarde...", Me.TotalExecucoes)
                If Not AssinarArquivoEnvio(Me.TalledexServicos(0).ServicoExecutar) Then
                    Me.EventosNFSe.onPendenciasExecucao(Me.MensagensServicos.MensagemPendencia)
                    Return False
                End If
                EventosNFSe.onExecutarAcao("Validando o arquivo de envio com o modelo da prefeitura. Aguarde...", Me.TotalExecucoes)
                If Not Me.ValidarArquivoEnvio(Me.TalledexServicos(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(Me.MensagensServicos.MensagemPendencia)
                    Return False
                End If
            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Produces one serialized request for each RPS of the lot whose NumeroNFSe is 0. Each
        ''' request carries a lot with QuantidadeRPS 1 and a one-item ListaRps. RPS that already
        ''' have a number produce nothing, so the result can be shorter than the lot, or empty.
        ''' Example: RPS with NumeroNFSe 0, 15 and 0 give two strings.
        ''' </summary>
        Public Function MontaLoteArquivosIndividuais(ByVal serializador As XMLSerializador, ByVal servico As Talledex.ServicosNFSeTalledex) As List(Of String)
            Dim ArquivoXMLTalledexLote = New List(Of String)
            Try
                For Each notafiscal In servico.EnviarLoteRPS.ListaRps

                    If notafiscal.NumeroNFSe = 0 Then
                        Dim novaNotaFiscal As New Global.Talledex.UAU.Fiscal.NFSe.Talledex.NotaFiscal()
                        novaNotaFiscal = notafiscal

                        Dim novoLoteRPS As New Global.Talledex.UAU.Fiscal.NFSe.Talledex.LoteRPS()
                        novoLoteRPS = servico.EnviarLoteRPS
                        novoLoteRPS.QuantidadeRPS = 1
                        novoLoteRPS.ListaRps = New List(Of Global.Talledex.UAU.Fiscal.NFSe.Talledex.NotaFiscal)() From {novaNotaFiscal}

                        Dim novoServicoNFSeTalledex As New Global.Talledex.UAU.Fiscal.NFSe.Talledex.ServicosNFSeTalledex()
                        novoServicoNFSeTalledex = servico
                        novoServicoNFSeTalledex.EnviarLoteRPS = novoLoteRPS
                        ' Each string is the whole ServicosNFSeTalledex serialized with the
                        ' one-RPS lot, so the service code and the other request fields appear in
                        ' every document.
                        ArquivoXMLTalledexLote.Add(serializador.Serializar(novoServicoNFSeTalledex))
                    End If
                Next
            Catch ex As Exception
                Throw
            End Try
            Return ArquivoXMLTalledexLote
        End Function

        ''' <summary>
        ''' Applies ArquivoXSLTMunicipio to each input in turn. The output keeps the input's order
        ''' and length, so item i of the result is the city-format version of item i of
        ''' MontaLoteArquivosIndividuais's result. An empty list gives an empty list. A transform
        ''' failure propagates, and the partial result is discarded.
        ''' </summary>
        Public Function ProcessarXMLPorXSLTEmLote(ByVal arquivos As List(Of String)) As List(Of String)
            Dim ArquivoXMLDadosEnvioLote As New List(Of String)
            Try
                For Each arquivo As String In arquivos
                    ArquivoXMLDadosEnvioLote.Add(NFUtilitarios.ProcessarXMLporXSLT(arquivo, ArquivoXSLTMunicipio))
                Next
            Catch ex As Exception
                Throw
            End Try
            Return ArquivoXMLDadosEnvioLote
        End Function

        ''' <summary>
        ''' Applies the city's answer to a lot submission. Errors are recorded on the lot as a
        ''' whole. Information entries either mark the lot as received with its protocol or update a
        ''' single RPS, and the lot's approval state is re-checked afterwards.
        ''' </summary>
        Public Overrides Function EnviarLoteRpsRetorno() As Boolean
            Dim GeraNF As GerNotaFiscal = New GerNotaFiscal
            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                If TalledexServicos(0).Retorno.ErrosSpecified Then
                    For Each Erro As Talledex.Mensagens In TalledexServicos(0).Retorno.Erros
                        ' Each error adds its code, description and correction. When the city tied
                        ' the error to one RPS, the RPS number is added after them.
                        MensagensServicos.MensagemObservacaoAdd(Erro.Codigo, Erro.Descricao, Erro.Correcao)
                        If Erro.NotaFiscalSpecified Then
                            If Erro.NotaFiscal.NumeroRPSSpecified Then
                                MensagensServicos.MensagemObservacaoAdd("Número da RPS que ocorreu o erro: " & Erro.NotaFiscal.NumeroRPS)
                            End If
                        End If
                    Next
                    ' The lot messages are stored under the lot's NumeroControle with the lot's
                    ' DataCadastro, and the lot status becomes 1 with an empty protocol. With no
                    ' observations, neither write happens.
                    If MensagensServicos.QuantidadeObservacao > 0 Then
                        GeraNF.GravarMensagemRetornoPrefeitura(TalledexServicos(0).EnviarLoteRPS.NumeroControle, MensagensServicos.MensagemObservacao, TalledexServicos(0).EnviarLoteRPS.DataCadastro)
                        GeraNF.AlterarNotaFiscalLoteRPSRet(TalledexServicos(0).EnviarLoteRPS.NumeroControle, 1, "", 0)
                    End If
                End If
                If TalledexServicos(0).Retorno.InformacoesSpecified Then
                    For Each Informacao As Talledex.DadosRetorno In TalledexServicos(0).Retorno.Informacoes
                        If Informacao.TipoEnvioSpecified Then
                            ' TipoEnvio 0 is handled as receipt of the lot. Status 2 and the
                            ' city's Protocolo are stored, the observation labels it "2 - Não
                            ' Processado", and the message is saved with the current time.
                            If Informacao.TipoEnvio = 0 Then
                                GeraNF.AlterarNotaFiscalLoteRPSRet(TalledexServicos(0).EnviarLoteRPS.NumeroControle, 2, Informacao.Protocolo, 0)
                                MensagensServicos.MensagemObservacaoAdd("Status do lote: Lote recebido pelo município " & Me.NomeMunicipio)
                                MensagensServicos.MensagemObservacaoAdd("Situação do lote: 2 - Não Processado")
                                GeraNF.GravarMensagemRetornoPrefeitura(TalledexServicos(0).EnviarLoteRPS.NumeroControle, MensagensServicos.MensagemObservacao, Date.Now)
                            ElseIf Informacao.TipoEnvio = 1 And Informacao.NumeroNFSpecified And Informacao.NumeroRPSSpecified Then
                                ' TipoEnvio 1 updates one RPS only when both the NFSe and RPS
                                ' numbers are present. Other TipoEnvio values, and entries without
                                ' TipoEnvioSpecified, are ignored. The False argument differs from
                                ' the True passed by the period and single-RPS queries.
                                Me.AtualizarDadosRps(Informacao, False, Global.Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.[Enum].TipoAmbienteEmissao.PROPRIO)
                            End If
                        End If
                    Next
                    ' Runs once after the loop, so the approval check sees every RPS update made
                    ' above.
                    GeraNF.VerificarAtualizarSituacaoLoteAprovado(TalledexServicos(0).EnviarLoteRPS.NumeroControle)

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
        ''' Builds the request asking the city for the processing situation of lot Num_nflt. Missing
        ''' lot or company data raises exceptions that propagate to the caller.
        ''' </summary>
        Public Overrides Function SituacaoLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean
            Dim xmlCriar As XMLSerializador = New XMLSerializador
            Dim ServicoTalledex As Talledex.ServicosNFSeTalledex = New Talledex.ServicosNFSeTalledex()
            Try
                ServicoTalledex.ServicoExecutar = Fiscal.NFSe.ServicosNFSe.SituacaoLoteRPS
                Me.TotalExecucoes = 10
                Dim Servico As Estrutura.ServicoLote = New Estrutura.ServicoLote(Num_nflt)
                EventosNFSe.onExecutarAcao("Buscando as informações de consulta da situação do lote para o município " & Me.NomeMunicipio, Me.TotalExecucoes)
                ServicoTalledex.ConsultasSpecified = True
                ServicoTalledex.Consultas = Servico.ConsultasSituacao
                EventosNFSe.onExecutarAcao("Buscando as informações da empresa para consulta da situação do lote para o município " & Me.NomeMunicipio, Me.TotalExecucoes)
                ServicoTalledex.Consultas.PessoaConsultaSpecified = True
                ServicoTalledex.Consultas.PessoaConsulta = New Estrutura.ServicoEmpresaEnvio(EmpresaEscr_nf).EmpresaEscr
                ' The check here is on NumeroLote, whereas ConsultarLoteRpsEnvio checks
                ' NumeroControle on the same ConsultasSituacao structure.
                If Not ServicoTalledex.Consultas.NumeroLoteSpecified Then
                    Throw New Exception("Não foi localizado nenhuma RPS para o lote informado, ou o lote não existe mais. Número de controle do lote " & Num_nflt & ".")
                End If
                If Not ServicoTalledex.Consultas.PessoaConsulta.CodigoSpecified Then
                    Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar a consulta da situação do lote.")
                End If
                ' Messages are keyed by Num_nflt and the lot's NumeroLote, the same pair lot
                ' sending uses.
                MensagensServicos = New MensagensNFSe(ServicoTalledex.ServicoExecutar, NomeMunicipio, EmpresaEscr_nf, Num_nflt, ServicoTalledex.Consultas.NumeroLote)
                TalledexServicos.Add(ServicoTalledex)
                EventosNFSe.onExecutarAcao("Fazendo a validação dos dados a ser consultado no município " & Me.NomeMunicipio, Me.TotalExecucoes)
                If Not VerificarInformacoesSituacaoLoteMunicipio() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                EventosNFSe.onExecutarAcao("Criando o arquivo de consulta da situação do lote de RPS. Aguarde...", Me.TotalExecucoes)
                ArquivoXMLTalledex.Add(xmlCriar.Serializar(TalledexServicos(0)))
                ArquivoXMLDadosEnvio.Add(NFUtilitarios.ProcessarXMLporXSLT(ArquivoXMLTalledex(0), ArquivoXSLTMunicipio))
                EventosNFSe.onExecutarAcao("Assinando o arquivo de envio. Aguarde...", Me.TotalExecucoes)
                If Not AssinarArquivoEnvio(TalledexServicos(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                EventosNFSe.onExecutarAcao("Validando o arquivo de envio com o modelo da prefeitura. Aguarde...", Me.TotalExecucoes)
                If Not ValidarArquivoEnvio(TalledexServicos(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Applies a lot-situation reply. On errors, the lot status is set to 3 whether or not any
        ''' observation was produced. Each information entry's Situacao is stored as the lot status
        ''' unchanged. Unlike the other Retorno methods, this one never forwards leftover pendencies
        ''' at the end.
        ''' </summary>
        Public Overrides Function SituacaoLoteRpsRetorno() As Boolean
            Dim GeraNF As GerNotaFiscal = New GerNotaFiscal
            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                If TalledexServicos(0).Retorno.ErrosSpecified Then
                    For Each Erro As Talledex.Mensagens In TalledexServicos(0).Retorno.Erros
                        MensagensServicos.MensagemObservacaoAdd(Erro.Codigo, Erro.Descricao, Erro.Correcao)
                    Next
                    If MensagensServicos.QuantidadeObservacao > 0 Then
                        ' Error observations are stored on the lot with the current time, not with
                        ' the lot's DataCadastro.
                        GeraNF.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.Now)
                    End If
                    GeraNF.AlterarNotaFiscalLoteRPSRet(TalledexServicos(0).Consultas.NumeroControle, 3, "", 0)
                End If
                If TalledexServicos(0).Retorno.InformacoesSpecified Then
                    For Each Informacao As Talledex.DadosRetorno In TalledexServicos(0).Retorno.Informacoes
                        ' The city's Situacao value is written as-is and also turned into text by
                        ' RetornaDescricaoSituacaoLote. The observation is recorded once per
                        ' entry.
                        GeraNF.AlterarNotaFiscalLoteRPSRet(TalledexServicos(0).Consultas.NumeroControle, Informacao.Situacao, "", 0)
                        MensagensServicos.MensagemObservacaoAdd("Situação do lote: " & GeraNF.RetornaDescricaoSituacaoLote(Informacao.Situacao))
                        GeraNF.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.Now)
                    Next
                End If
            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Builds the request to fetch the RPS results of lot Num_nflt. It reuses
        ''' ServicoLote.ConsultasSituacao but requires NumeroControle, and adds the service
        ''' credentials when the city uses them.
        ''' </summary>
        Public Overrides Function ConsultarLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean
            Dim xmlCriar As XMLSerializador = New XMLSerializador
            Dim ServicoTalledex As Talledex.ServicosNFSeTalledex = New Talledex.ServicosNFSeTalledex()
            Try
                ServicoTalledex.ServicoExecutar = Fiscal.NFSe.ServicosNFSe.ConsultarLoteRPS
                Me.TotalExecucoes = 10
                Dim Servicos As Estrutura.ServicoLote = New Estrutura.ServicoLote(Num_nflt)
                EventosNFSe.onExecutarAcao("Buscando as informações do lote de RPS para o município " & Me.NomeMunicipio, Me.TotalExecucoes)
                ServicoTalledex.ConsultasSpecified = True
                ServicoTalledex.Consultas = Servicos.ConsultasSituacao
                EventosNFSe.onExecutarAcao("Buscando as informações da empresa para consulta das RPS do lote para o município " & Me.NomeMunicipio, Me.TotalExecucoes)
                ServicoTalledex.Consultas.PessoaConsultaSpecified = True
                ServicoTalledex.Consultas.PessoaConsulta = New Estrutura.ServicoEmpresaEnvio(EmpresaEscr_nf).EmpresaEscr
                If Not ServicoTalledex.Consultas.NumeroControleSpecified Then
                    Throw New Exception("Não foi localizado o lote de RPS com o número de controle " & Num_nflt)
                End If
                If Not ServicoTalledex.Consultas.PessoaConsulta.CodigoSpecified Then
                    Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar o serviço de consulta das RPS por lote.")
                End If
                MensagensServicos = New MensagensNFSe(ServicoTalledex.ServicoExecutar, NomeMunicipio, EmpresaEscr_nf, Num_nflt, ServicoTalledex.Consultas.NumeroLote)
                EventosNFSe.onExecutarAcao("Verificando as informações do lote que será consultado no município " & Me.NomeMunicipio, Me.TotalExecucoes)
                ' Credentials go on the consulting company here, not on each RPS as in lot
                ' sending. They are set before the Add, so the municipal check and the serialized
                ' file both see them.
                If MunicipioUsaLoginSenhaServico Then
                    ServicoTalledex.Consultas.PessoaConsulta.Senha = SenhaServico
                    ServicoTalledex.Consultas.PessoaConsulta.Usuario = LoginServico
                    ServicoTalledex.Consultas.PessoaConsulta.UsuarioSpecified = True
                    ServicoTalledex.Consultas.PessoaConsulta.SenhaSpecified = True
                End If
                TalledexServicos.Add(ServicoTalledex)
                If Not VerificarInformacoesConsultaLoteMunicipio() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                EventosNFSe.onExecutarAcao("Criando o arquivo de consulta das RPS do lote. Aguarde...", Me.TotalExecucoes)
                ArquivoXMLTalledex.Add(xmlCriar.Serializar(TalledexServicos(0)))
                ArquivoXMLDadosEnvio.Add(NFUtilitarios.ProcessarXMLporXSLT(ArquivoXMLTalledex(0), ArquivoXSLTMunicipio))
                EventosNFSe.onExecutarAcao("Assinando o arquivo de envio. Aguarde...", Me.TotalExecucoes)
                If Not AssinarArquivoEnvio(TalledexServicos(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                EventosNFSe.onExecutarAcao("Validando o arquivo de envio com o modelo da prefeitura. Aguarde...", Me.TotalExecucoes)
                If Not ValidarArquivoEnvio(TalledexServicos(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Applies a lot-query reply. Errors tied to an RPS are stored on that note and copied into
        ''' the lot messages, and other errors are kept only when they carry a code. The lot then
        ''' gets status 3 and its messages. Information entries update each RPS and trigger the
        ''' approval check.
        ''' </summary>
        Public Overrides Function ConsultarLoteRpsRetorno() As Boolean
            Dim GeraNF As GerNotaFiscal = New GerNotaFiscal
            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                If TalledexServicos(0).Retorno.ErrosSpecified Then
                    For Each Erro As Talledex.Mensagens In TalledexServicos(0).Retorno.Erros
                        If Erro.NotaFiscalSpecified Then
                            Dim RpsNotaFiscal As NFSeNotaFiscal = New NFSeNotaFiscal(EmpresaEscr_nf, Erro.NotaFiscal.NumeroRPS, 0)
                            ' An error naming an RPS that is not found for the filing company is
                            ' dropped: it reaches neither a note nor the lot messages.
                            If RpsNotaFiscal.CarregouNotaFiscal Then
                                ' A separate MensagensNFSe keeps the note's record limited to its
                                ' own error, while MensagensServicos gathers all of them for the
                                ' lot.
                                Dim MensagemErro As MensagensNFSe = New MensagensNFSe(RpsNotaFiscal.Empresa_nf, RpsNotaFiscal.Num_nf, Erro.NotaFiscal.NumeroRPS)
                                MensagemErro.MensagemObservacaoAdd(Erro.Codigo, Erro.Descricao, Erro.Correcao)
                                GeraNF.GravarMensagemRetornoPrefeitura(RpsNotaFiscal.Empresa_nf, RpsNotaFiscal.Num_nf, MensagemErro.MensagemObservacao, Usuario)
                                MensagensServicos.MensagemObservacaoAdd(MensagemErro.MensagemObservacao)
                            End If
                        Else
                            ' An error with no RPS and no code adds nothing.
                            If Erro.CodigoSpecified Then
                                MensagensServicos.MensagemObservacaoAdd(Erro.Codigo, Erro.Descricao, Erro.Correcao)
                            End If
                        End If
                    Next
                    ' Status 3 and the lot message are written whenever the reply carries errors,
                    ' even if none of them produced a message. The date argument is Nothing here,
                    ' unlike the Date.Now used by the situation query.
                    GeraNF.AlterarNotaFiscalLoteRPSRet(TalledexServicos(0).Consultas.NumeroControle, 3, "", 0)
                    GeraNF.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Nothing)
                End If
                If TalledexServicos(0).Retorno.InformacoesSpecified Then
                    For Each Informacao As Talledex.DadosRetorno In TalledexServicos(0).Retorno.Informacoes
                        Me.AtualizarDadosRps(Informacao, False, Global.Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.[Enum].TipoAmbienteEmissao.PROPRIO)
                    Next
                    ' When a reply has both errors and information, the lot message is written
                    ' here a second time.
                    GeraNF.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Nothing)
                    GeraNF.VerificarAtualizarSituacaoLoteAprovado(TalledexServicos(0).Consultas.NumeroControle)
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
        ''' Builds a query for RPS between DataInicio and DataFinal. It fills the Consultas of the
        ''' new request directly instead of taking one from an Estrutura builder.
        ''' </summary>
        Public Overrides Function ConsultarPeriodoEnvio(ByVal DataInicio As Date, ByVal DataFinal As Date) As Boolean
            Dim xmlCriar As XMLSerializador = New XMLSerializador
            Dim ServicoTalledex As Talledex.ServicosNFSeTalledex = New Talledex.ServicosNFSeTalledex()
            Try
                ServicoTalledex.ServicoExecutar = Fiscal.NFSe.ServicosNFSe.ConsultarPeriodo
                Me.TotalExecucoes = 10
                EventosNFSe.onExecutarAcao("Buscando as informações para consulta por período das RPS para o município " & Me.NomeMunicipio, Me.TotalExecucoes)
                ServicoTalledex.ConsultasSpecified = True
                ServicoTalledex.Consultas.DataInicioSpecified = True
                ' Formatting as yyyy-MM-dd and parsing back with CDate drops the time of day. A
                ' value at 14:30 becomes midnight of the same day, for both ends of the range.
                ServicoTalledex.Consultas.DataInicio = CDate(DataInicio.ToString("yyyy-MM-dd"))
                ServicoTalledex.Consultas.DataFinalSpecified = True
                ServicoTalledex.Consultas.DataFinal = CDate(DataFinal.ToString("yyyy-MM-dd"))
                EventosNFSe.onExecutarAcao("Buscando as informações da empresa para consulta das RPS por período para o município " & Me.NomeMunicipio, Me.TotalExecucoes)
                ServicoTalledex.Consultas.PessoaConsultaSpecified = True
                ServicoTalledex.Consultas.PessoaConsulta = New Estrutura.ServicoEmpresaEnvio(EmpresaEscr_nf).EmpresaEscr
                If Not ServicoTalledex.Consultas.DataInicioSpecified And Not ServicoTalledex.Consultas.DataFinalSpecified Then
                    Throw New Exception("Não foi localizado nenhuma informação para executar a consulta por período.")
                End If
                If Not ServicoTalledex.Consultas.PessoaConsulta.CodigoSpecified Then
                    Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar o serviço de consulta das RPS por período")
                End If
                ' The messages receive the original arguments, time part included, not the
                ' truncated values placed in the request.
                MensagensServicos = New MensagensNFSe(ServicoTalledex.ServicoExecutar, NomeMunicipio, EmpresaEscr_nf, DataInicio, DataFinal)
                TalledexServicos.Add(ServicoTalledex)
                EventosNFSe.onExecutarAcao("Verificando as informações do período que será consultado no município  " & Me.NomeMunicipio, Me.TotalExecucoes)
                If Not VerificarInformacoesConsultaPeriodoMunicipio() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                EventosNFSe.onExecutarAcao("Criando o arquivo de consulta das RPS por período. Aguarde...", Me.TotalExecucoes)
                ArquivoXMLTalledex.Add(xmlCriar.Serializar(TalledexServicos(0)))
                ArquivoXMLDadosEnvio.Add(NFUtilitarios.ProcessarXMLporXSLT(ArquivoXMLTalledex(0), ArquivoXSLTMunicipio))
                EventosNFSe.onExecutarAcao("Assinando o arquivo de envio. Aguarde...", Me.TotalExecucoes)
                If Not AssinarArquivoEnvio(TalledexServicos(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                EventosNFSe.onExecutarAcao("Validando o arquivo de envio com o modelo da prefeitura. Aguarde...", Me.TotalExecucoes)
                If Not ValidarArquivoEnvio(TalledexServicos(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Applies a period-query reply. A coded error that names a known RPS is stored on that
        ''' note and echoed to the run's observations. A coded error whose RPS is not found becomes
        ''' a pendency. Each information entry updates its RPS with the True flag. No lot record is
        ''' touched.
        ''' </summary>
        Public Overrides Function ConsultarPeriodoRetorno() As Boolean
            Dim GeraNF As GerNotaFiscal = New GerNotaFiscal
            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                If TalledexServicos(0).Retorno.ErrosSpecified Then
                    For Each Erro As Talledex.Mensagens In TalledexServicos(0).Retorno.Erros
                        If Erro.CodigoSpecified Then
                            ' The note is looked up by the RPS number carried inside the error,
                            ' since a period query has no single requested RPS.
                            Dim RpsNotaFiscal As NFSeNotaFiscal = New NFSeNotaFiscal(EmpresaEscr_nf, Erro.NotaFiscal.NumeroRPS, 0)
                            If RpsNotaFiscal.CarregouNotaFiscal Then
                                Dim MensagemErro As MensagensNFSe = New MensagensNFSe(RpsNotaFiscal.Empresa_nf, RpsNotaFiscal.Num_nf, Erro.NotaFiscal.NumeroRPS)
                                MensagemErro.MensagemObservacaoAdd(Erro.Codigo, Erro.Descricao, Erro.Correcao)
                                GeraNF.GravarMensagemRetornoPrefeitura(RpsNotaFiscal.Empresa_nf, RpsNotaFiscal.Num_nf, MensagemErro.MensagemObservacao, Usuario)
                                MensagensServicos.MensagemObservacaoAdd(MensagemErro.MensagemObservacao)
                            Else
                                ' An error with code 10 and description X is listed as "10 - X",
                                ' and its correction follows as a separate pendency when present.
                                MensagensServicos.MensagemPendenciaAdd(Erro.Codigo & " - " & Erro.Descricao)
                                If Erro.CorrecaoSpecified Then MensagensServicos.MensagemPendenciaAdd(Erro.Correcao)
                            End If
                        End If
                    Next
                End If
                If TalledexServicos(0).Retorno.InformacoesSpecified Then
                    For Each Informacao As Talledex.DadosRetorno In TalledexServicos(0).Retorno.Informacoes
                        Me.AtualizarDadosRps(Informacao, True, Global.Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.[Enum].TipoAmbienteEmissao.PROPRIO)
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

        ''' <summary>
        ''' Builds the query for one RPS, Num_nf of company Empresa_nf. Unlike cancellation,
        ''' exceptions from missing data propagate to the caller.
        ''' </summary>
        Public Overrides Function ConsultarRpsEnvio(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer) As Boolean
            Dim xmlCriar As XMLSerializador = New XMLSerializador
            Dim ServicoTalledex As Talledex.ServicosNFSeTalledex = New Talledex.ServicosNFSeTalledex()
            Try
                ServicoTalledex.ServicoExecutar = Fiscal.NFSe.ServicosNFSe.ConsultarRPS
                Me.TotalExecucoes = 10
                EventosNFSe.onExecutarAcao("Buscando as informações para consulta da RPS para o município " & Me.NomeMunicipio, Me.TotalExecucoes)
                Dim Servico As Estrutura.ServicoRPS = New Estrutura.ServicoRPS(Empresa_nf, Num_nf)
                ServicoTalledex.ConsultasSpecified = True
                ServicoTalledex.Consultas = Servico.ConsultasRps
                EventosNFSe.onExecutarAcao("Buscando as informações da empresa para consulta da RPS para o município " & Me.NomeMunicipio, Me.TotalExecucoes)
                ServicoTalledex.Consultas.PessoaConsultaSpecified = True
                ServicoTalledex.Consultas.PessoaConsulta = New Estrutura.ServicoEmpresaEnvio(EmpresaEscr_nf).EmpresaEscr
                If Not ServicoTalledex.Consultas.RpsSpecified Then
                    Throw New Exception("Não foi localizado nenhuma informação para executar a consulta da RPS de número de controle " & Num_nf & " da empresa " & Empresa_nf & ".")
                End If
                If Not ServicoTalledex.Consultas.PessoaConsulta.CodigoSpecified Then
                    Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar a consulta da RPS.")
                End If
                ' The run's messages carry the RPS number rather than the NFSe number used by
                ' cancellation.
                MensagensServicos = New MensagensNFSe(ServicoTalledex.ServicoExecutar, NomeMunicipio, EmpresaEscr_nf, Empresa_nf, Num_nf, ServicoTalledex.Consultas.Rps.NumeroRPS)
                TalledexServicos.Add(ServicoTalledex)
                EventosNFSe.onExecutarAcao("Verificando as informações da RPS que será consultado no município  " & Me.NomeMunicipio, Me.TotalExecucoes)
                If Not VerificarInformacoesConsultaRpsMunicipio() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                EventosNFSe.onExecutarAcao("Criando o arquivo de consulta da RPS. Aguarde...", Me.TotalExecucoes)
                ArquivoXMLTalledex.Add(xmlCriar.Serializar(TalledexServicos(0)))
                ArquivoXMLDadosEnvio.Add(NFUtilitarios.ProcessarXMLporXSLT(ArquivoXMLTalledex(0), ArquivoXSLTMunicipio))
                EventosNFSe.onExecutarAcao("Assinando o arquivo de envio. Aguarde...", Me.TotalExecucoes)
                If Not AssinarArquivoEnvio(TalledexServicos(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                EventosNFSe.onExecutarAcao("Validando o arquivo de envio com o modelo da prefeitura. Aguarde...", Me.TotalExecucoes)
                If Not ValidarArquivoEnvio(TalledexServicos(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Applies a single-RPS query reply. Every coded error is checked against the requested RPS
        ''' from Consultas.Rps, not against a number inside the error. Errors become observations if
        ''' that note still exists and pendencies otherwise. Observations are stored on the
        ''' requested note, and information entries update the RPS with the True flag.
        ''' </summary>
        Public Overrides Function ConsultarRpsRetorno() As Boolean
            Dim GeraNF As GerNotaFiscal = New GerNotaFiscal
            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If
                If TalledexServicos(0).Retorno.ErrosSpecified Then
                    For Each Erro As Talledex.Mensagens In TalledexServicos(0).Retorno.Erros
                        If Erro.CodigoSpecified Then
                            ' The lookup key does not change between passes, so coded errors
                            ' normally all go the same way: all to observations or all to
                            ' pendencies.
                            Dim RpsNotaFiscal As NFSeNotaFiscal = New NFSeNotaFiscal(EmpresaEscr_nf, TalledexServicos(0).Consultas.Rps.NumeroRPS, 0)
                            If RpsNotaFiscal.CarregouNotaFiscal Then
                                MensagensServicos.MensagemObservacaoAdd(Erro.Codigo, Erro.Descricao, Erro.Correcao)
                            Else
                                MensagensServicos.MensagemPendenciaAdd(Erro.Codigo & " - " & Erro.Descricao)
                                If Erro.CorrecaoSpecified Then MensagensServicos.MensagemPendenciaAdd(Erro.Correcao)
                            End If
                        End If
                    Next
                    ' Stored by the Empresa and CodigoControle of the request, the same key
                    ' CancelarRpsRetorno uses.
                    If MensagensServicos.QuantidadeObservacao > 0 Then
                        GeraNF.GravarMensagemRetornoPrefeitura(TalledexServicos(0).Consultas.Rps.Empresa, TalledexServicos(0).Consultas.Rps.CodigoControle, MensagensServicos.MensagemObservacao, Usuario)
                    End If
                End If
                If TalledexServicos(0).Retorno.InformacoesSpecified Then
                    For Each Informacao As Talledex.DadosRetorno In TalledexServicos(0).Retorno.Informacoes
                        Me.AtualizarDadosRps(Informacao, True, Global.Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.[Enum].TipoAmbienteEmissao.PROPRIO)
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


        ''' <summary>
        ''' Lê o arquivo de retorno da prefeitura que está como string e grava no objeto 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function LerArquivoRetornoPrefeitura() As Boolean
            ' A fresh instance receives the deserialized reply; only its Retorno is kept
            ' afterwards.
            Dim ServicoTalledex As Talledex.ServicosNFSeTalledex = New Talledex.ServicosNFSeTalledex()
            Dim xmlLerTalledex As XMLSerializador = New XMLSerializador
            Dim ExceptionTemp, ExceptionFailsafe As Exception
            Try
                ' The list is replaced, so after this call ArquivoXMLTalledex holds the translated
                ' reply, not the serialized request built by the Envio method.
                ArquivoXMLTalledex = New List(Of String)
                ' Requires the city's raw reply at ArquivoXMLDadosRetorno(0). ArquivoXSLTMunicipio
                ' turns it back into the generic structure before deserialization.
                ArquivoXMLTalledex.Add(NFUtilitarios.ProcessarXMLporXSLT(ArquivoXMLDadosRetorno(0), ArquivoXSLTMunicipio))
                ' On failure, the generic pendency comes first, followed by the text of the
                ' exception chain when one was supplied.
                If Not xmlLerTalledex.Deserializar(ArquivoXMLTalledex(0), ServicoTalledex, ExceptionTemp) Then
                    MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaArquivoRetorno)
                    If ExceptionTemp IsNot Nothing Then
                        MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                        ExceptionFailsafe = ExceptionTemp
                        ' Walks the chain from the outer exception to the innermost. An error A
                        ' wrapping B, which wraps nothing, adds A's message, then B's, then stops.
                        ' Both variables advance together, so each message is added once.
                        Do
                            MensagensServicos.MensagemPendenciaAdd(ExceptionFailsafe.Message)
                            If ExceptionTemp.InnerException Is Nothing Then Exit Do
                            ExceptionFailsafe = ExceptionTemp.InnerException
                            ExceptionTemp = ExceptionFailsafe
                        Loop
                    End If
                    Return False
                End If
                ' Only Retorno is copied onto TalledexServicos(0). The request data already there
                ' (Consultas, EnviarLoteRPS) stays in place, because every Retorno method reads it
                ' to find the lot or RPS to update. A reply without Retorno yields a pendency and
                ' False, and no caller writes to the database in that case.
                If ServicoTalledex.RetornoSpecified Then
                    Me.TalledexServicos(0).RetornoSpecified = True
                    Me.TalledexServicos(0).Retorno = ServicoTalledex.Retorno
                Else
                    MensagensServicos.MensagemPendenciaAdd("O retorno da prefeitura não retornou nenhuma informação consistente para ser gravada no sistema.")
                    MensagensServicos.MensagemPendenciaAdd("A execução desse serviço não será atualizada no UAU.")
                    Return False
                End If
            Catch ex As Exception
                Throw
            End Try
            ' True only when Retorno was copied, so callers can then read
            ' TalledexServicos(0).Retorno.
            Return True
        End Function

    End Class

End Namespace
