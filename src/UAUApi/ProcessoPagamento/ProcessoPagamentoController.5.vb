' Reschedules the instalments of an existing payment process through one API endpoint. The request
' first passes these checks in order: the company and work exist, the user has access to the work,
' the user holds the FIANALISE alteration permission, and the process exists. Next the optional
' due-date and surcharge lists are validated, and the current instalments are filled and
' validated. GerFinanceiro validates and simulates the new schedule, requested due dates are
' applied to the simulated instalments, and they are checked against the current ones. Only after
' all of that does one thread transaction record the change, redistribute discounts and
' surcharges, renumber the instalments and commit the appropriation.
Imports System.Web.Http
Imports System.Net
Imports Swashbuckle.Swagger.Annotations

Imports Dradevio.Utils
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras
Imports UAUApi.Models
Imports UAUApi.Models.ProcessoPagamento
Imports UAUApi.ProcessoPagamento.Entidade
Imports UAUApi.ProcessoPagamento.Mapping
Imports UAUApi.Retenção.Entidade
Imports UAUApi.Retenção.Mapping
Imports UAUApi.Retencao.Entidade
Imports UAUApi.Retencao.Mapping
Imports UAUApi.ProcessoPagamento.Mapping.Retencao
Imports UAUApi.ProcessoPagamento.Mapping.VPB
Imports UAU.DocumentosDigitais
Imports UAUApi.Cobranca.Mapping
Imports UAU.Cobranca.Entidades
Imports System.Web


Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits ApiController


#Region "Public"


        ''' <summary>
        ''' Returns NaoAutorizado when the user lacks access to the work or the permission, and
        ''' BadRequest for a missing request, missing data or any failed validation. Returns
        ''' ServerError for exceptions and Ok with the generated instalments on success. Every step
        ''' reports through a ResultadoExecucao, and each failure returns at once with its message.
        ''' </summary>
        <Route("ManutencaoParcelasProcesso")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Models.ProcessoPagamento.ManutencaoParcelas))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ManutencaoParcelasProcesso(request As ManutencaoParcelasProcessoRequest) As IHttpActionResult

            Dim mResultado As New Talledex.UAU.Comp.ResultadoExecucao
            ' The authenticated user is used for the access and permission checks, the currency
            ' setting, every validation and the recording calls.
            Dim xUsuario As String = AutenticadorHandler.UsuarioAutenticado

            Dim objProcessoPagto As New GerProcessoPagamento
            Dim rsProcesso As New Dados_Proc

            Dim procesosoPagamento As New UAUApi.Models.ProcessoPagamento.ProcessoPagamento
            Dim listaParcela As New List(Of Models.ProcessoPagamento.Parcelas)

            Dim objGerObras As New GerObras
            Dim obraObj As New Talledex.UAU.Repositorio.Obras

            ' Holds the process as it is stored: Dados_proc is set from the loaded row, and its
            ' ListaParcProc is filled by PreencherValidarParcelasManutencao. It serves as the
            ' "before" side of the comparison and of the recording.
            Dim gerProcesso As New Talledex.UAU.Comp.ProcessoPagamento
            Dim objGerPermissoes As New GerPermissoes
            Dim validade As New Talledex.UAU.Comp.Seguranca.ValidadePermissao

            Dim objGerFinanceiro As New GerFinanceiro
            ' Handed to SimularManutencaoParcelas, after which its ListaParcProc holds the new
            ' instalments. That list is edited for due dates, recorded, and returned in the
            ' response.
            Dim processaPagto As New Talledex.UAU.Comp.ProcessoPagamento

            Dim objApropDt As New Talledex.UAU.Obras.ApropriacaoDataPagamento

            Dim objGerConfig As New GerConfiguracoesUAU
            Dim rsWmoedaAtiva As New ConfigUsuarios
            ' Comes from the user's WMoedaAtiva setting, or is "R$" when the user has none. It is
            ' passed to the discount distribution and to EfetivarAlteracao.
            Dim moedaAtiva As String

            Dim trans As Talledex.UAU.DAL.TransactionMgr = Nothing
            ' True only while the transaction is open and not yet committed, so the catch rolls
            ' back only a transaction that is still pending.
            Dim transOK As Boolean

            Try

                If request Is Nothing Then
                    Return ResponseHandler.BadRequest("Informe os dados para realizar manutenção do processo de pagamento!", "")
                End If

                'valida empresa e/ou obra
                If objGerObras.ConsultarObraPorChave(request.codigoEmpresa, request.codigoObra).DefaultView.EOF Then
                    Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.", "")
                End If
                'valida se o usuario tem obra
                mResultado = objGerObras.VerificarUsuarioAcessoNaObra(xUsuario, request.codigoEmpresa, request.codigoObra)
                If Not mResultado.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(mResultado.Mensagem, "")
                End If

                'verifica se usuario possui a permissao --FIANALISE
                validade = objGerPermissoes.UsuarioPossuiPermissao(xUsuario, "FIANALISE", EnumPermissaoUAU.Alteracao)
                If Not validade.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(validade.MensValidacao, "")
                End If

                If mResultado.Sucesso Then

                    rsProcesso = objProcessoPagto.ConsultarDadosProcessoPorChave(request.codigoEmpresa, request.codigoObra, request.numeroProcesso)

                    If rsProcesso.RowCount > 0 Then
                        'CONSULTAR MOEDA DA APLICATIVO
                        rsWmoedaAtiva = objGerConfig.ConsultarConfigUsuariosPorChave("WMoedaAtiva", xUsuario)
                        ' Falls back to "R$" when the user has no WMoedaAtiva row.
                        If rsWmoedaAtiva.RowCount > 0 Then
                            moedaAtiva = rsWmoedaAtiva.Valor_cfg
                        Else
                            moedaAtiva = "R$"
                        End If

                        'validar data vencimento
                        If Not IsNothing(request.listaDataVencimentoNovasParcelas) Then
                            ' An empty or absent list skips validation, and the simulated due
                            ' dates are then kept unchanged by DefinirDataVencimentoParcelas.
                            If request.listaDataVencimentoNovasParcelas.Count > 0 Then
                                mResultado = ValidarListaDataVencimentoParcela(request.listaDataVencimentoNovasParcelas, request.qtdeParcelas)
                                ' The request is rejected only when the result fails and carries a
                                ' message; a failure with an empty message lets processing
                                ' continue.
                                If Not mResultado.Sucesso And mResultado.Mensagem <> "" Then
                                    Return ResponseHandler.BadRequest(mResultado.Mensagem, "")
                                End If
                            End If
                        End If

                        If Not IsNothing(request.listaValoresAcrescimoNovasParcelas) Then
                            If request.listaValoresAcrescimoNovasParcelas.Count > 0 Then
                                'validar acresentos
                                mResultado = ValidarListaAcrescimoParcela(request.listaValoresAcrescimoNovasParcelas, request.qtdeParcelas)
                                If Not mResultado.Sucesso And mResultado.Mensagem <> "" Then
                                    Return ResponseHandler.BadRequest(mResultado.Mensagem, "")
                                End If
                            End If
                        End If

                        'preenche as parcelas
                        gerProcesso.Dados_proc = rsProcesso.GetInfoData

                        ' Dados_proc must be set first because this call works on gerProcesso with
                        ' the loaded process data.
                        mResultado = PreencherValidarParcelasManutencao(request, xUsuario, gerProcesso)

                        If Not mResultado.Sucesso Then
                            Return ResponseHandler.BadRequest(mResultado.Mensagem, "")
                        End If

                        'validar dados de manutencao
                        mResultado = objGerFinanceiro.ValidarManutencaoParcelas(gerProcesso, request.dataVencimento, request.qtdeParcelas, request.intervaloParcelas, xUsuario)

                        If Not mResultado.Sucesso Then
                            Return ResponseHandler.BadRequest(mResultado.Mensagem, "")
                        End If

                        'simular manutencao das parcelas
                        mResultado = objGerFinanceiro.SimularManutencaoParcelas(gerProcesso, request.dataVencimento, request.qtdeParcelas, request.intervaloParcelas, xUsuario, processaPagto)
                        If Not mResultado.Sucesso Then
                            Return ResponseHandler.BadRequest(mResultado.Mensagem, "")
                        End If

                        'definir a data de vencimento
                        mResultado = DefinirDataVencimentoParcelas(processaPagto.ListaParcProc, request.listaDataVencimentoNovasParcelas, xUsuario)

                        If Not mResultado.Sucesso Then
                            Return ResponseHandler.BadRequest(mResultado.Mensagem, "")
                        End If

                        'validar manutencao das parcelas
                        mResultado = objGerFinanceiro.ValidarManutencaoParcela(processaPagto.ListaParcProc, gerProcesso.ListaParcProc)

                        If Not mResultado.Sucesso Then
                            Return ResponseHandler.BadRequest(mResultado.Mensagem, "")
                        End If

                        ' Appropriation data is built only when this process appropriates cost by
                        ' payment date; otherwise objApropDt receives no instalment data before
                        ' EfetivarAlteracao.
                        If objApropDt.ApropriacaoPorDtPagamento(request.codigoEmpresa, request.codigoObra, request.numeroProcesso, True) Then
                            mResultado = objApropDt.MontarDadosParcelasApropriacaoCusto(gerProcesso, processaPagto)
                            If Not mResultado.Sucesso Then
                                Return ResponseHandler.BadRequest(mResultado.Mensagem, "")
                            End If
                        End If

                        'gravar manutencao de parcelas

                        Try

                            ' Uses the transaction bound to the current thread. Every call from
                            ' GravarManutencaoParcela through EfetivarAlteracao runs between this
                            ' begin and the commit, and each early return rolls it back explicitly
                            ' first.
                            trans = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr
                            trans.BeginTransaction()

                            transOK = True

                            mResultado = objGerFinanceiro.GravarManutencaoParcela(processaPagto, gerProcesso.ListaParcProc, xUsuario)

                            If Not mResultado.Sucesso Then
                                trans.RollbackTransaction()
                                Return ResponseHandler.BadRequest(mResultado.Mensagem, "")
                            End If

                            ' The returned result is ignored, so only an exception from this call
                            ' stops the save, and that exception leads to a rollback in the catch.
                            DistribuirDescontoAcrescimoItemProcesso(request.codigoEmpresa, request.codigoObra, request.numeroProcesso, xUsuario, moedaAtiva)

                            ' Renumbers the process instalments after the new ones are recorded.
                            objGerFinanceiro.AtualizarSequenciaParcelas(request.codigoEmpresa, request.codigoObra, request.numeroProcesso)

                            mResultado = objApropDt.EfetivarAlteracao(moedaAtiva, xUsuario, True, False, "")

                            If Not mResultado.Sucesso Then
                                trans.RollbackTransaction()
                                Return ResponseHandler.BadRequest(mResultado.Mensagem, "")
                            End If
                            'commit
                            If transOK = True Then
                                trans.CommitTransaction()
                            End If
                            ' Cleared after the commit so the catch never tries to roll back a
                            ' committed transaction.
                            transOK = False

                        Catch ex As Exception
                            If transOK Then
                                trans.RollbackTransaction()
                            End If

                            ' Any exception during recording rolls back the open transaction and
                            ' is reported as a server error.
                            Return ResponseHandler.ServerError(ex, "")
                        End Try

                        ' The response is built from the simulated instalments held by
                        ' processaPagto, including any due dates set by request.
                        Return Ok(PreencherParcelasGeradasManutencao(processaPagto))

                    Else
                        Return ResponseHandler.BadRequest("Processo informado não existe.", "")
                    End If

                Else
                    Return ResponseHandler.BadRequest(mResultado.Mensagem, "")
                End If


            Catch ex As Exception
                ' Catches exceptions raised before the transaction starts, including those
                ' rethrown by the private validators.
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function


#End Region


#Region "Private"

        ''' <summary>
        ''' Applies the requested due dates to the simulated instalments. A request sequence is the
        ''' 1-based position of an instalment in due-date order, not a stored number. For example,
        ''' simulated due dates 10/03, 10/01 and 10/02 make sequence 1 the 10/01 instalment. Each
        ''' matched instalment gets the requested due date and a payment date moved to a business
        ''' day.
        ''' </summary>
        Private Function DefinirDataVencimentoParcelas(ByRef listaNovasParcelas As List(Of Parc_ProcInfo), listaDataVencimento As List(Of DataVencimentoParcelaManutencaoRequest), usuario As String) As Talledex.UAU.Comp.ResultadoExecucao

            Dim mResultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim mGerProcesso As New GerProcessoPagamento


            Dim objTipoVenc As New GerTipoVencimento
            Dim tipoValidaFer As Byte
            Dim dataPagto As Date

            Dim mGerFinanceiro As New GerFinanceiro

            Try
                mResultado.Sucesso = True

                ' A missing or empty list returns success and leaves every instalment unchanged.
                If IsNothing(listaDataVencimento) Then Return mResultado

                If listaDataVencimento.Count = 0 Then Return mResultado

                Dim count As Short

                ' ToList fixes the order before any date is changed, so rewriting a due date
                ' inside the loop does not reorder the positions being counted.
                For Each parcela As Parc_ProcInfo In listaNovasParcelas.OrderBy(Function(x) x.DtVencParc_Proc).ToList
                    count += 1

                    ' Duplicate sequences were already rejected by
                    ' ValidarListaDataVencimentoParcela, so Find returns the only matching entry.
                    If listaDataVencimento.FindAll(Function(x) x.sequenciaParcela = count).Count > 0 Then
                        dataPagto = listaDataVencimento.Find(Function(x) x.sequenciaParcela = count).dataVencimento

                        'validar data de vencimento 
                        mResultado = mGerFinanceiro.ValidarDataPagamentoParcela(parcela.Empresa_proc, parcela.Obra_Proc, dataPagto, usuario)
                        ' Returns at the first rejected date; instalments earlier in the order
                        ' have already been changed.
                        If Not mResultado.Sucesso Then Return mResultado

                        'mudar a data de vencimento da parcela
                        parcela.DtVencParc_Proc = dataPagto

                        'data de pagamento da parcela
                        tipoValidaFer = objTipoVenc.RetornarTipoValidaFeriado(parcela.Empresa_proc, parcela.Obra_Proc)
                        ' The payment date is adjusted using the work's holiday validation type,
                        ' while the due date keeps exactly the requested value.
                        dataPagto = objTipoVenc.RetornaDataUtil(dataPagto, tipoValidaFer, parcela.Empresa_proc, parcela.Obra_Proc, EnumTipoVencimento.NaoDefinido)
                        parcela.DtPagParc_Proc = dataPagto
                    End If

                Next

                Return mResultado

            Catch ex As Exception
                ' Rethrows the exception unchanged, so the caller's catch reports it as a server
                ' error.
                Throw
            End Try

        End Function
        ''' <summary>
        ''' Checks only the sequences of the surcharge entries, not their values. A sequence above
        ''' the requested count fails first, then any repeated sequence. For example, with 3
        ''' instalments, sequences {1, 4} fail the range check, and {1, 3, 3} fail the duplicate
        ''' check.
        ''' </summary>
        Private Function ValidarListaAcrescimoParcela(listaValorAcrescimo As List(Of AcrescimoParcelaManutencaoRequest), quantidadeParcela As Integer) As Talledex.UAU.Comp.ResultadoExecucao

            Dim mResultado As New Talledex.UAU.Comp.ResultadoExecucao

            Try

                If listaValorAcrescimo.FindAll(Function(x) x.sequenciaParcela > quantidadeParcela).Count > 0 Then
                    mResultado.Sucesso = False
                    mResultado.AddMensagem("A sequência das parcelas da lista de acréscimos não pode ser maior que a quantidade de parcelas definidas.")
                    Return mResultado
                End If

                For Each item In listaValorAcrescimo
                    ' Each entry is counted against the whole list; a count above 1 means another
                    ' entry shares its sequence.
                    If listaValorAcrescimo.FindAll(Function(x) x.sequenciaParcela = item.sequenciaParcela).Count > 1 Then
                        mResultado.Sucesso = False
                        mResultado.AddMensagem("Existe sequência de parcela duplicada na lista de valores de acréscimo da parcela.")
                        Return mResultado
                    End If
                Next

                mResultado.Sucesso = True

                Return mResultado

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Rejects due-date entries with a sequence above the instalment count, a date earlier than
        ''' today, or a sequence that appears more than once. The first failing rule is the only
        ''' message returned.
        ''' </summary>
        Private Function ValidarListaDataVencimentoParcela(listaDataVencimento As List(Of DataVencimentoParcelaManutencaoRequest), quantidadeParcela As Integer) As Talledex.UAU.Comp.ResultadoExecucao

            Dim mResultado As New Talledex.UAU.Comp.ResultadoExecucao

            Try

                ' With quantidadeParcela 3, an entry with sequence 4 is rejected here before its
                ' date is looked at.
                If listaDataVencimento.FindAll(Function(x) x.sequenciaParcela > quantidadeParcela).Count > 0 Then
                    mResultado.Sucesso = False
                    mResultado.AddMensagem("A sequência das parcelas da lista de data de vencimento não pode ser maior que a quantidade de parcelas definidas.")
                    Return mResultado
                End If


                If listaDataVencimento.FindAll(Function(x) Not IsDate(x.dataVencimento)).Count > 0 Then
                    mResultado.Sucesso = False
                    mResultado.AddMensagem("A lista de data de vencimento possui datas inválidas.")
                    Return mResultado
                End If

                ' The comparison uses the current date without its time part, so a date given
                ' for today is accepted.
                If listaDataVencimento.FindAll(Function(x) x.dataVencimento < DateTime.Today).Count > 0 Then
                    mResultado.Sucesso = False
                    mResultado.AddMensagem("A lista de data de vencimento não pode conter data de vencimento inferior a data atual.")
                    Return mResultado
                End If

                ' Runs last, so a list with both a past date and a repeated sequence reports only
                ' the past date.
                For Each item In listaDataVencimento
                    If listaDataVencimento.FindAll(Function(x) x.sequenciaParcela = item.sequenciaParcela).Count > 1 Then
                        mResultado.Sucesso = False
                        mResultado.AddMensagem("A lista de data de vencimento não pode conter sequência de parcela duplicada.")
                        Return mResultado
                    End If
                Next

                mResultado.Sucesso = True

                Return mResultado
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Sets the currency and user on GerSiAprov, then distributes the process's discounts and
        ''' surcharges over its items with a fixed set of arguments. It returns success whenever the
        ''' call does not throw; any exception is rethrown to the caller's transaction block.
        ''' </summary>
        Private Function DistribuirDescontoAcrescimoItemProcesso(empresa As Short, obra As String, processo As Integer, usuario As String, moeda As String) As Talledex.UAU.Comp.ResultadoExecucao

            Dim objApropriacao As New GerSiAprov

            Dim mResultado As New Talledex.UAU.Comp.ResultadoExecucao

            Try

                objApropriacao.MoedaAtiva = moeda
                objApropriacao.Usuario = usuario

                ' Only the company, work and process vary between calls; the remaining arguments
                ' are the same literals every time.
                objApropriacao.DistribuirDescontoAcrescimoItemProcesso(empresa, obra, processo, 0, 0, -1, 2, False, "", 0, 2)
                mResultado.Sucesso = True
                Return mResultado

            Catch ex As Exception
                Throw
            End Try

        End Function

#End Region

    End Class

End Namespace
