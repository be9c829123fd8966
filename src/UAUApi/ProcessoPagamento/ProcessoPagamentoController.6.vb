' These helpers convert between the API's payment-process request and response models and the UAU
' component objects. The maintenance path checks each requested installment against the stored
' ones and the new values and surcharges supplied. It collects every error in a ResultadoExecucao
' instead of throwing, and loads whatever passes into a ProcessoPagamento that the caller owns,
' passed ByRef. A second helper maps a ProcessoPagamento's installments back into the response
' model, copying only the columns that are not null. The create path builds a new
' ProcessoPagamento from a GravarProcessoRequest: first its header from the request and the stored
' obra, then its sub-lists from other helpers in a fixed order, because later steps read what
' earlier ones produced.
Imports System.Web
Imports System.Web.Http

Imports Swashbuckle.Swagger.Annotations
Imports TalledexUAU = Talledex.UAU
Imports UAUApi.Client.Models
Imports UAUApi.Common
Imports UAUApi.Models
Imports UAUApi.Filters
Imports System.Runtime.Caching
Imports Talledex.UAU.Repositorio

Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Each listed installment must exist under the request's empresa/obra/processo key and
        ''' must have no D or V in Conf_Proc; valid ones are appended to processoManutParc. A
        ''' failure sets Sucesso to False and the loop goes on, so the caller gets all messages
        ''' together. Only an acréscimo total mismatch returns early. The caller must check Sucesso
        ''' before using processoManutParc, since it may be partly filled on failure.
        ''' </summary>
        Private Function PreencherValidarParcelasManutencao(ByVal processoRequest As Models.ProcessoPagamento.ManutencaoParcelasProcessoRequest, ByVal usuario As String, ByRef processoManutParc As TalledexUAU.Comp.ProcessoPagamento) As TalledexUAU.Comp.ResultadoExecucao
            Dim result As New TalledexUAU.Comp.ResultadoExecucao
            ' This instance is replaced on every iteration by the row returned from
            ' ConsultarParcProcPorChave.
            Dim bParcelaBll As New TalledexUAU.Repositorio.Parc_Proc
            Dim ProcessoPagamentoBLL As New TalledexUAU.Comp.GerProcessoPagamento
            Dim financeiroBLL As New TalledexUAU.Comp.GerFinanceiro
            ' New values are numbered by their position in the list, from 1. The counter advances
            ' even for rejected values so numbers stay tied to positions: values [100, 0, 50] add
            ' sequences 1 and 3, and value 0 only produces a message.
            Dim countSequencia As Integer = 1

            Try
                result.Sucesso = True

                ' An empty list returns at once with this single message and adds nothing to
                ' processoManutParc.
                If processoRequest.listaParcelasManutencao.Count = 0 Then
                    result.AddMensagem("Nenhuma parcela foi informada para manutenção.")
                    result.Sucesso = False
                    Return result
                End If

                'Validações das parcelas informadas
                For Each manutencaoParcelaProcRequest In processoRequest.listaParcelasManutencao

                    'Obter as informações das parcelas no banco de dados
                    bParcelaBll = ProcessoPagamentoBLL.ConsultarParcProcPorChave(processoRequest.codigoEmpresa, processoRequest.codigoObra, processoRequest.numeroProcesso, manutencaoParcelaProcRequest.numeroParcela)
                    ' A RowCount of 0 means no stored installment has this number under the given
                    ' key.
                    If bParcelaBll.RowCount > 0 Then

                        ' Any D or V in the confirmation flags blocks the installment; other
                        ' letters do not. So "DQ" is rejected and "Q" alone is accepted.
                        If bParcelaBll.Conf_Proc.Contains("D") Or bParcelaBll.Conf_Proc.Contains("V") Then
                            result.AddMensagem(String.Format("Não será possível dar manutenção em parcelas com confirmação de Data ou Valor (DV). Verifique a parcela <{0}>!", manutencaoParcelaProcRequest.numeroParcela))
                            result.Sucesso = False
                        Else
                            ' The stored row data added here is what the acréscimo total below is
                            ' summed from.
                            processoManutParc.AdicionarParcProc(bParcelaBll.GetInfoData)
                        End If
                    Else
                        result.AddMensagem(String.Format("Parcela <{0}> não localizada em contas a pagar. Verifique!", manutencaoParcelaProcRequest.numeroParcela))
                        result.Sucesso = False
                    End If

                    ' The count runs once for each occurrence. A number listed twice therefore
                    ' adds this message twice, and a valid duplicated installment is also appended
                    ' twice above.
                    If processoRequest.listaParcelasManutencao.FindAll(Function(x) x.numeroParcela = manutencaoParcelaProcRequest.numeroParcela).Count > 1 Then
                        result.Sucesso = False
                        result.AddMensagem("Existe número de parcela duplicada para realizar manutenção.")
                    End If
                Next

                'Validações dos valores das parcelas informadas
                If Not (Information.IsNothing(processoRequest.listaValoresNovasParcelas)) Then
                    For Each valorParcelas As Models.ProcessoPagamento.ValorParcelaManutencaoRequest In processoRequest.listaValoresNovasParcelas
                        ' Zero counts as invalid together with negatives. Such entries still use
                        ' up a sequence number.
                        If valorParcelas.valorParcela <= 0 Then
                            result.AddMensagem("O valor da parcela não pode ser zerado ou negativo. Verifique a lista de valores das parcelas!")
                            result.Sucesso = False
                        Else
                            processoManutParc.AdicionarValorParcelaPorSequencia(New TalledexUAU.Comp.ValoresParcelaPorSequencia With {.ValorParcela = valorParcelas.valorParcela, .SequenciaParcela = countSequencia})
                        End If
                        countSequencia += 1
                    Next
                End If

                ' Acréscimo checks run only when at least one acréscimo entry is given; otherwise
                ' the original surcharges are not compared at all.
                If Not (Information.IsNothing(processoRequest.listaValoresAcrescimoNovasParcelas)) AndAlso processoRequest.listaValoresAcrescimoNovasParcelas.Count > 0 Then

                    'validação do total de acréscimo das parcelas
                    Dim valorTotalAcresc As Double = CDbl(CDec(processoRequest.listaValoresAcrescimoNovasParcelas.FindAll(Function(x) x.sequenciaParcela > 0).Sum(Function(x) x.valorAcrescimo)))
                    ' Sums AcrescParc_Proc over every installment now in
                    ' processoManutParc.ListaParcProc, including those appended in the loop above.
                    ' The new installments must therefore spread exactly the same total surcharge
                    ' as the ones they replace.
                    Dim valorTotalParc_Proc As Double = CDbl(CDec(processoManutParc.ListaParcProc.Select(Function(list) list).Sum(Function(x) x.AcrescParc_Proc)))

                    ' On a mismatch the method returns before any acréscimo is added. Messages
                    ' from the earlier checks stay in the result.
                    If Decimal.Compare(valorTotalAcresc, valorTotalParc_Proc) <> 0 Then
                        result.Sucesso = False
                        result.AddMensagem(String.Format("O valor total de acréscimo <{0}> informado para as parcelas, deve ser igual ao valor total de acréscimo <{1}> das parcelas de origem.", FormatNumber(valorTotalAcresc, 2), FormatNumber(valorTotalParc_Proc, 2)))
                        Return result
                    End If

                    ' Unlike the values above, each acréscimo keeps the sequence number given in
                    ' the request instead of one based on its position.
                    For Each acrescimo As Models.ProcessoPagamento.AcrescimoParcelaManutencaoRequest In processoRequest.listaValoresAcrescimoNovasParcelas.FindAll(Function(x) x.sequenciaParcela > 0)
                        processoManutParc.AdicionarValorAcrescimoParcelaPorSequencia(New TalledexUAU.Comp.ValoresAcrescimoParcelaPorSequencia With {.ValorAcrescimo = acrescimo.valorAcrescimo, .SequenciaParcela = acrescimo.sequenciaParcela})
                    Next
                End If

                ' Sucesso can be False here even though some installments and values were already
                ' added to processoManutParc.
                Return result

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Header keys come from Dados_proc and there is one output Parcelas for each
        ''' Parc_ProcInfo, in list order. Each column is copied only when IsColumnNull reports it as
        ''' not null, so null columns leave the model property at its default.
        ''' </summary>
        Private Function PreencherParcelasGeradasManutencao(ByVal procMntParcelas As TalledexUAU.Comp.ProcessoPagamento) As Models.ProcessoPagamento.ManutencaoParcelas

            Dim newParcelas As New Models.ProcessoPagamento.ManutencaoParcelas
            Dim parcela As Models.ProcessoPagamento.Parcelas

            Try
                newParcelas.codigoEmpresa = procMntParcelas.Dados_proc.Empresa_proc
                newParcelas.codigoObra = procMntParcelas.Dados_proc.Obra_Proc
                newParcelas.numeroProcesso = procMntParcelas.Dados_proc.Num_Proc
                ' The list is created before the loop, so an empty ListaParcProc yields an empty
                ' list rather than Nothing.
                newParcelas.listaNovasParcelas = New List(Of Models.ProcessoPagamento.Parcelas)
                For Each bParcela As TalledexUAU.Repositorio.Parc_ProcInfo In procMntParcelas.ListaParcProc
                    parcela = New Models.ProcessoPagamento.Parcelas
                    parcela.Numero = bParcela.NumParc_Proc
                    If (Not bParcela.IsColumnNull("DtVencParc_Proc")) Then
                        parcela.DataVencimento = bParcela.DtVencParc_Proc
                    End If
                    If (Not bParcela.IsColumnNull("DtPagParc_Proc")) Then
                        parcela.DataPagamento = bParcela.DtPagParc_Proc
                    End If
                    If (Not bParcela.IsColumnNull("ValorParc_Proc")) Then
                        parcela.Valor = bParcela.ValorParc_Proc
                    End If
                    If (Not bParcela.IsColumnNull("ProvParc_Proc")) Then
                        parcela.Provisionado = bParcela.ProvParc_Proc
                    End If
                    If (Not bParcela.IsColumnNull("VlDocFisc_Proc")) Then
                        parcela.ValorTotalDocumentoFiscal = bParcela.VlDocFisc_Proc
                    End If
                    If (Not bParcela.IsColumnNull("StatusParc_proc")) Then
                        parcela.Status = bParcela.StatusParc_proc
                    End If
                    If (Not bParcela.IsColumnNull("BanContParc_proc")) Then
                        parcela.Banco = bParcela.BanContParc_proc
                    End If
                    If (Not bParcela.IsColumnNull("Conta_Proc")) Then
                        parcela.Conta = bParcela.Conta_Proc
                    End If
                    If (Not bParcela.IsColumnNull("TipopagParc_proc")) Then
                        parcela.FormaPagamento = bParcela.TipopagParc_proc
                    End If
                    If (Not bParcela.IsColumnNull("PrioParc_Proc")) Then
                        parcela.Prioridade = bParcela.PrioParc_Proc
                    End If
                    If (Not bParcela.IsColumnNull("UsrConfDt_Proc")) Then
                        parcela.UsuarioConfirmouData = bParcela.UsrConfDt_Proc
                    End If
                    If (Not bParcela.IsColumnNull("UsrConfVl_Proc")) Then
                        parcela.UsuarioConfirmouValor = bParcela.UsrConfVl_Proc
                    End If
                    If (Not bParcela.IsColumnNull("UsrConfQdade_Proc")) Then
                        parcela.UsuarioConfirmouQuantidade = bParcela.UsrConfQdade_Proc
                    End If
                    If (Not bParcela.IsColumnNull("UsrConfEmiss_Proc")) Then
                        parcela.UsuarioConfirmouEmissao = bParcela.UsrConfEmiss_Proc
                    End If
                    If (Not bParcela.IsColumnNull("Conf_Proc")) Then
                        parcela.ConfirmarDVQ = bParcela.Conf_Proc
                    End If
                    If (Not bParcela.IsColumnNull("ConfEmissao_Proc")) Then
                        parcela.ConfirmarEmissao = bParcela.ConfEmissao_Proc
                    End If
                    If (Not bParcela.IsColumnNull("TipoChq_Proc")) Then
                        parcela.TipoEmissao = bParcela.TipoChq_Proc
                    End If
                    If (Not bParcela.IsColumnNull("ChqNome_Proc")) Then
                        parcela.Nominal = bParcela.ChqNome_Proc
                    End If
                    If (Not bParcela.IsColumnNull("AcrescParc_Proc")) Then
                        parcela.Acrescimo = bParcela.AcrescParc_Proc
                    End If
                    If (Not bParcela.IsColumnNull("DescParc_Proc")) Then
                        parcela.Desconto = bParcela.DescParc_Proc
                    End If
                    ' This is the only column read without an IsColumnNull check.
                    parcela.DocumentoFiscalEntregue = bParcela.DocEntreg_Proc
                    If (Not bParcela.IsColumnNull("DataConfDt_Proc")) Then
                        parcela.DataConferenciaDataProcesso = bParcela.DataConfDt_Proc
                    End If
                    If (Not bParcela.IsColumnNull("DataConfVl_Proc")) Then
                        parcela.DataConferenciaValor = bParcela.DataConfVl_Proc
                    End If
                    If (Not bParcela.IsColumnNull("DataConfQdade_Proc")) Then
                        parcela.DataConferenciaQuantidade = bParcela.DataConfQdade_Proc
                    End If
                    If (Not bParcela.IsColumnNull("CodigoBarra_Proc")) Then
                        parcela.CodigoDeBarras = bParcela.CodigoBarra_Proc
                    End If
                    If (Not bParcela.IsColumnNull("StatusBoleto_Proc")) Then
                        parcela.TipoPagamento = bParcela.StatusBoleto_Proc
                    End If
                    If (Not bParcela.IsColumnNull("Grupo_Proc")) Then
                        parcela.GrupoParcelas = bParcela.Grupo_Proc
                    End If
                    If (Not bParcela.IsColumnNull("DocFiscal_Proc")) Then
                        parcela.NumeroDocumentofiscal = bParcela.DocFiscal_Proc
                    End If
                    If (Not bParcela.IsColumnNull("ObsPag_Proc")) Then
                        parcela.ObservacaoPagamento = bParcela.ObsPag_Proc
                    End If
                    If (Not bParcela.IsColumnNull("ObsEntreg_Proc")) Then
                        parcela.ObservacaoEntrega = bParcela.ObsEntreg_Proc
                    End If
                    If (Not bParcela.IsColumnNull("DtDocFisc_Proc")) Then
                        parcela.DataDocumentoFiscal = bParcela.DtDocFisc_Proc
                    End If
                    If (Not bParcela.IsColumnNull("DtEnvio_Proc")) Then
                        parcela.DataEnvioAoBanco = bParcela.DtEnvio_Proc
                    End If
                    If (Not bParcela.IsColumnNull("AgCedente_Proc")) Then
                        parcela.AgenciaCedente = bParcela.AgCedente_Proc
                    End If
                    If (Not bParcela.IsColumnNull("CodigoCedente_Proc")) Then
                        ' CInt throws if the stored value is not numeric or does not fit in
                        ' Integer; the Catch below rethrows that exception unchanged.
                        parcela.CodigoCedente = CInt(bParcela.CodigoCedente_Proc)
                    End If
                    If (Not bParcela.IsColumnNull("NossoNumero_Proc")) Then
                        parcela.NossoNumero = bParcela.NossoNumero_Proc
                    End If
                    If (Not bParcela.IsColumnNull("ObraFisc_Proc")) Then
                        parcela.ObraFiscal = bParcela.ObraFisc_Proc
                    End If
                    If (Not bParcela.IsColumnNull("EndEntr_Proc")) Then
                        parcela.EnderecoEntrega = bParcela.EndEntr_Proc
                    End If
                    If (Not bParcela.IsColumnNull("EndPag_Proc")) Then
                        parcela.EnderecoPagamento = bParcela.EndPag_Proc
                    End If
                    If (Not bParcela.IsColumnNull("NumReg_Proc")) Then
                        parcela.NumeroRegistro = bParcela.NumReg_Proc
                    End If
                    If (Not bParcela.IsColumnNull("HistLanc_Proc")) Then
                        parcela.HistoricoLancamentoContabil = bParcela.HistLanc_Proc
                    End If
                    If (Not bParcela.IsColumnNull("CategMovFin_Proc")) Then
                        parcela.CategoriaMovimentacaoFinanceira = bParcela.CategMovFin_Proc
                    End If
                    If (Not bParcela.IsColumnNull("HistLancPago_Proc")) Then
                        parcela.HistoricoLancamentoContabilPago = bParcela.HistLancPago_Proc
                    End If
                    If (Not bParcela.IsColumnNull("ConvenioConta_Proc")) Then
                        parcela.Convenio = bParcela.ConvenioConta_Proc
                    End If
                    If (Not bParcela.IsColumnNull("DataAprovEmissao_proc")) Then
                        parcela.DataAprovacaoEmissao = bParcela.DataAprovEmissao_proc
                    End If
                    If (Not bParcela.IsColumnNull("UsrAprovEmissao_proc")) Then
                        parcela.UsuarioAprovouEmissao = bParcela.UsrAprovEmissao_proc
                    End If
                    If (Not bParcela.IsColumnNull("DataInicioCorrecao_Proc")) Then
                        parcela.DataInicioReajuste = bParcela.DataInicioCorrecao_Proc
                    End If
                    If (Not bParcela.IsColumnNull("IndiceReajuste_proc")) Then
                        parcela.IndiceReajuste = bParcela.IndiceReajuste_proc
                    End If
                    If (Not bParcela.IsColumnNull("EnviadoComoRiscoSacado_proc")) Then
                        parcela.EnviadoComoRiscoSacado = bParcela.EnviadoComoRiscoSacado_proc
                    End If

                    ' Each installment is added after all its columns are mapped, keeping the
                    ' order of ListaParcProc.
                    newParcelas.listaNovasParcelas.Add(parcela)
                Next

                Return newParcelas
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' If processoRequest is Nothing, an empty ProcessoPagamento is returned rather than
        ''' Nothing. With processoMedicao True, the documentos fiscais are not filled. The request's
        ''' Obra is overwritten when the obra is found, and the caller sees that change.
        ''' </summary>
        Private Function PreencherInfoProcessoPagamento(ByVal processoRequest As Models.ProcessoPagamento.GravarProcessoRequest,
                                                        ByVal usuario As String, Optional processoMedicao As Boolean = False) As TalledexUAU.Comp.ProcessoPagamento

            Dim newProcessoPagamento As New TalledexUAU.Comp.ProcessoPagamento
            Dim obraBLL As New TalledexUAU.Comp.GerObras
            Dim itenBLL As New TalledexUAU.Comp.ItensProcessoPagamento
            Dim obraRet As Talledex.UAU.Repositorio.Obras

            Try


                If Not Information.IsNothing(processoRequest) Then
                    Dim dadosProc As New Talledex.UAU.Repositorio.Dados_ProcInfo
                    dadosProc.Empresa_proc = processoRequest.Empresa
                    dadosProc.Obra_Proc = processoRequest.Obra
                    ' An empty or missing user is stored as a null column; any other value is
                    ' stored in upper case.
                    If String.IsNullOrEmpty(usuario) Then
                        dadosProc.SetColumnNull(dadosProc.ColumnNames.User_Proc)
                    Else
                        dadosProc.User_Proc = usuario.ToUpper
                    End If

                    If String.IsNullOrEmpty(processoRequest.CodigoFornecedor) Then
                        dadosProc.SetColumnNull(dadosProc.ColumnNames.CodForn_Proc)
                    Else
                        dadosProc.CodForn_Proc = processoRequest.CodigoFornecedor
                    End If

                    ' The date is stored as text in the short date pattern ("d") of the current
                    ' culture.
                    dadosProc.Data_Proc = Now.ToString("d")
                    dadosProc.NumCot_Proc = 0

                    If String.IsNullOrEmpty(processoRequest.TipoProcesso) Then
                        dadosProc.SetColumnNull(dadosProc.ColumnNames.TipoDoc_Proc)
                    Else
                        dadosProc.TipoDoc_Proc = processoRequest.TipoProcesso
                    End If

                    ' These overrides replace any TipoProcesso from the request. ControlarEstoque
                    ' = 1 with TipoItem 1 gives 2 whatever AcompanhaEntrega is, while
                    ' ControlarEstoque = 1, TipoItem = 2 and AcompanhaEntrega = 1 gives 10.
                    If processoRequest.ControlarEstoque = 1 And Not processoRequest.TipoItem = 2 Then
                        dadosProc.TipoDoc_Proc = 2
                    ElseIf processoRequest.AcompanhaEntrega = 1 Then
                        dadosProc.TipoDoc_Proc = 10
                    End If

                    newProcessoPagamento.ControlarEstoque = processoRequest.ControlarEstoque
                    newProcessoPagamento.AcompanharEntrega = processoRequest.AcompanhaEntrega
                    If Not Information.IsNothing(processoRequest.Parametro.VincularDocFiscalTodosProcessos) Then
                        newProcessoPagamento.vincularDocFiscalTodosProcesso = processoRequest.Parametro.VincularDocFiscalTodosProcessos
                    End If

                    dadosProc.IntExt_Proc = "E"
                    dadosProc.CodMed_Proc = 0

                    ' If no obra is found (EOF), the EmpPaga, EmpFatura and fiscal obra columns
                    ' are left untouched and Obra keeps the request's value.
                    obraRet = obraBLL.ConsultarObraChave(processoRequest.Empresa, processoRequest.Obra)
                    If Not obraRet.DefaultView.EOF Then
                        If obraRet.TipoOC_obr = 0 Then 'atribuir na criação do processo a obra atual como paga
                            dadosProc.SetColumnNull(dadosProc.ColumnNames.EmpPaga_Proc)
                            dadosProc.SetColumnNull(dadosProc.ColumnNames.EmpFatura_Proc)
                        Else
                            ' DBNull on the obra maps to a null column, never to a default value.
                            If IsDBNull(obraRet.EmpPaga_obr) Then
                                dadosProc.SetColumnNull(dadosProc.ColumnNames.EmpPaga_Proc)
                            Else
                                dadosProc.EmpPaga_Proc = obraRet.EmpPaga_obr
                            End If
                            If IsDBNull(obraRet.EmpFatura_obr) Then
                                dadosProc.SetColumnNull(dadosProc.ColumnNames.EmpFatura_Proc)
                            Else
                                dadosProc.EmpFatura_Proc = obraRet.EmpFatura_obr
                            End If
                        End If
                        ' The fiscal obra is copied whatever TipoOC_obr is.
                        If IsDBNull(obraRet.Fisc_obr) Then
                            dadosProc.SetColumnNull(dadosProc.ColumnNames.ObrFiscal_Proc)
                        Else
                            dadosProc.ObrFiscal_Proc = obraRet.Fisc_obr
                        End If

                    End If

                    If Not obraRet.DefaultView.EOF Then
                        ' The stored obra code replaces the one in the request. The helpers below
                        ' that read processoRequest.Obra then use the same code as Dados_proc.
                        dadosProc.Obra_Proc = obraRet.Cod_obr
                        processoRequest.Obra = obraRet.Cod_obr
                    End If

                    dadosProc.Contrato_Proc = 0
                    dadosProc.Anexos_proc = 0
                    dadosProc.NumEnt_Proc = 0
                    newProcessoPagamento.Dados_proc = dadosProc
                    ' Order matters: DadosProcParam is read further down for NumCsf_ProcPar,
                    ' listaAcrescDesc is passed to the item builder and its Count to the linked
                    ' processes, and Dados_proc must already be set for the helpers that take
                    ' newProcessoPagamento.
                    newProcessoPagamento.DadosProcParam = PeencherInfoParametroProc(processoRequest)
                    newProcessoPagamento.ListaParcProc = PreencherInfoParcelasProc(processoRequest.Parcelas, processoRequest)
                    newProcessoPagamento.listaAcrescDesc = PreencherInfoDesconto(processoRequest.Parcelas, processoRequest, usuario)
                    If Not processoMedicao Then
                        ' In the medição path listaNotFiscProc is not assigned, so it keeps
                        ' whatever a new ProcessoPagamento holds.
                        newProcessoPagamento.listaNotFiscProc = PreencherInfoDocumentoFiscal(processoRequest.Parcelas, processoRequest.Empresa, processoRequest.Obra, processoRequest.CodigoFornecedor)
                    End If
                    newProcessoPagamento.ListaItensProcesso = PreencherInfoItensProc(processoRequest.Itens, newProcessoPagamento.listaAcrescDesc, processoRequest)
                    ' The type checked here is the final TipoDoc_Proc after the overrides above.
                    If newProcessoPagamento.Dados_proc.TipoDoc_Proc = 13 Then
                        newProcessoPagamento.DadosCaixaObra = PreencherInfoCaixaObra(newProcessoPagamento)
                    End If
                    ' Both ordem de compra helpers run on every request, after items and caixa
                    ' data are in place.
                    newProcessoPagamento.DadosOrdemCompra = PreencherInfoOrdemCompra(newProcessoPagamento, processoRequest)
                    newProcessoPagamento.ListaItemOrdemCompra = PreencherInfoItemOrdemCompra(newProcessoPagamento)

                    If (newProcessoPagamento.Dados_proc.TipoDoc_Proc = 11) Then 'ADICIONAR NO PROCESSO DE ITENS PATRIMONIO OS DADOS
                        newProcessoPagamento.listaPatrimonio = PreencherInfoPatrimonio(processoRequest)
                    End If

                    Dim lseqProcVin As Integer
                    ' A null NumCsf_ProcPar becomes 0 before it is passed on as the linked-process
                    ' sequence.
                    lseqProcVin = If(newProcessoPagamento.DadosProcParam.IsColumnNull("NumCsf_ProcPar"), 0, newProcessoPagamento.DadosProcParam.NumCsf_ProcPar)

                    ' The user is passed in upper case, or unchanged when it is empty or Nothing.
                    ' This matches the handling of User_Proc above.
                    newProcessoPagamento.ListaProcessoVinculado = MontarDadosProcessoVinculado(processoRequest, If(String.IsNullOrEmpty(usuario), usuario, usuario.ToUpper()), lseqProcVin, newProcessoPagamento.listaAcrescDesc.Count)
                End If

                ' The catch blocks here and above only rethrow, so every exception reaches the
                ' calling action with its original stack trace.
                Return newProcessoPagamento
            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class
End Namespace
