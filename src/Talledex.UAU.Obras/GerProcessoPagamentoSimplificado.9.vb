' Validates and assembles simplified payment processes for this partial class. ValidaSis walks
' each process item and its PL links. It checks the item's unit against the unit registry and the
' insumo's unit links, then checks each linked planned insumo's link type and unit conversion,
' collecting every failure as a message on one ResultadoExecucao. PreencherInfoProcessoPagamento
' turns the incoming DTO into a ProcessoPagamento in a fixed order: header and obra-derived
' companies first, then items, then parameters that read the filled items, then parcels, and
' finally purchase-order data for invoice-like documents. The other helpers copy parcels and
' additions/discounts into new lists, build a single contract advance record, register parcels as
' measurement parcels and map one addition/discount to its measurement form. Every method rethrows
' any exception unchanged.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Comp.Utilitarios
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerProcessoPagamentoSimplificado
#Region "Validações Processo"
    ''' <summary>
    ''' Returns a result that starts as successful and is set to False by any failed check. Messages
    ''' accumulate, so several items can report errors in one call. A Nothing item list yields
    ''' success with no messages.
    ''' </summary>
    Private Function ValidaSis(processo As ProcessoPagamento) As ResultadoExecucao
        Dim resultadoExec As New ResultadoExecucao
        Dim objAcordoCorporativoNotaFiscal As New Fiscal.GerNotaFiscalEntrada
        Dim rsDadosBase As New RecordsetClass
        Dim rsAux As New RecordsetClass
        Dim gerPla As New GerPlanejamento
        Dim perm As New ValidadePermissao
        Dim objGerpermissoes As New GerPermissoes
        Dim objConv As New GerConversaoUnid
        Dim conversao As Double
        Dim rsInsumo As New Repositorio.Insumos
        Dim rsUnidInsumo As New UnidInsumoGeral
        Dim rsUnidade As New Repositorio.Unidade
        Dim objGerUnidade As New GerUnidade
        Try
            resultadoExec.Sucesso = True

            If processo.ListaItensProcesso IsNot Nothing Then

                For Each itemProcesso In processo.ListaItensProcesso
                    ' These per-item flags record which link types (quantity or amount) were seen
                    ' among this item's PL links. They drive the mixed-type and quantity-sum
                    ' checks that run after the inner loop.
                    Dim qtdVinculoTipoG1 = False
                    Dim qtdVinculoTipoG2 = False

                    ' Items without PL links skip every check, including the unit checks below.
                    If itemProcesso.ListaItemProcSi IsNot Nothing Then
                        For Each vinculoPL In itemProcesso.ListaItemProcSi
                            ' Unit checks run only for items whose tipoItem is not 2. Because they
                            ' sit inside the link loop, they are repeated for every PL link of the
                            ' item.
                            If itemProcesso.tipoItem <> 2 Then
                                rsUnidade = objGerUnidade.ConsultarUnidadesPorCodigoUnidade(itemProcesso.Itens_proc.UnidProc_Item)
                                If rsUnidade.RowCount = 0 Then
                                    resultadoExec.AddMensagem($"A unidade <{itemProcesso.Itens_proc.UnidProc_Item}> informada no insumo '{itemProcesso.Itens_proc.CodInsProc_Item}', não está cadastrada no UAU.")
                                    resultadoExec.Sucesso = False
                                    ' Exit For leaves only the link loop. The type and sum checks
                                    ' after it still run for this item, and the outer loop moves
                                    ' on to the next item.
                                    Exit For
                                End If
                                ' AtInat_Un = 1 marks the unit as inactive in the shared unit
                                ' registry.
                                If rsUnidade.AtInat_Un = 1 Then
                                    resultadoExec.AddMensagem($"A unidade <{itemProcesso.Itens_proc.UnidProc_Item}> está inativa no cadastro de unidades.")
                                    resultadoExec.Sucesso = False
                                    Exit For
                                End If
                                'Validação de unidades do insumo
                                rsUnidInsumo = New UnidInsumoGeral()
                                ' Looks up the insumo/unit pair, so a unit that exists in the
                                ' registry must also be linked to this specific insumo.
                                rsUnidInsumo.LoadByPrimaryKey(itemProcesso.Itens_proc.CodInsProc_Item, itemProcesso.Itens_proc.UnidProc_Item)
                                If rsUnidInsumo.RowCount = 0 Then
                                    resultadoExec.AddMensagem("A unidade <" & itemProcesso.Itens_proc.UnidProc_Item & "> não está cadastrada para o insumo <" & itemProcesso.Itens_proc.CodInsProc_Item & ">.")
                                    resultadoExec.Sucesso = False
                                    Exit For
                                End If
                                ' Inactivity is checked here on the insumo-unit link, separately
                                ' from the unit's own flag checked above.
                                If rsUnidInsumo.AtInat_UnIns = 1 Then
                                    resultadoExec.AddMensagem($"A unidade <{itemProcesso.Itens_proc.UnidProc_Item}> está inativa no vínculo de unidades do insumo <{itemProcesso.Itens_proc.CodInsProc_Item}>.")
                                    resultadoExec.Sucesso = False
                                    Exit For
                                End If
                            End If

                            ' Looks up the linked planned insumo by company, obra and insumo code.
                            ' The link-type and conversion checks below apply only when the
                            ' document is not a purchase order.
                            rsInsumo = gerPla.ConsultarInsumosPorChave(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, vinculoPL.InsumoPL_itsi)
                            If processo.Dados_proc.TipoDoc_Proc <> TipoDocProc.OrdemCompra Then
                                If Not rsInsumo.DefaultView.EOF Then
                                    ' For non purchase-order documents, the first quantity-type
                                    ' link stops the link loop with an error, so later links of
                                    ' the item are not examined.
                                    If rsInsumo.G1G2_ins = TipoQtdeVer.Quantidade Then
                                        resultadoExec.AddMensagem(" O insumo PL < " & vinculoPL.InsumoPL_itsi & " > tem um vínculo do tipo <1 - Qtde>, " & vbCrLf & "para gerar o processo o vínculo deve ser do tipo <2 - Verba>.")
                                        resultadoExec.Sucesso = False
                                        Exit For
                                    End If
                                    ' Records the type of the current link. Given the rejection
                                    ' just above, this point is reached only by links that are not
                                    ' of the quantity type.
                                    If rsInsumo.G1G2_ins = TipoQtdeVer.Quantidade Then
                                        qtdVinculoTipoG1 = True
                                    Else
                                        qtdVinculoTipoG2 = True
                                    End If

                                    ' Converts the item quantity from the process unit to the
                                    ' planned insumo's unit and writes the result into conversao.
                                    ' A result of 0 is read below as no conversion available.
                                    Call objConv.Converter(TipoConversao.PorItem, itemProcesso.Itens_proc.QtdeProc_Item, conversao, itemProcesso.Itens_proc.UnidProc_Item, rsInsumo.Unid_ins, 0,
                                                           True, True, "", "")

                                    ' The zero-conversion rejection is tied to quantity-type
                                    ' links, so amount-type links accept a missing conversion.
                                    If rsInsumo.G1G2_ins = TipoQtdeVer.Quantidade And conversao = 0 Then
                                        resultadoExec.AddMensagem("A unidade [" & itemProcesso.Itens_proc.UnidProc_Item & "] do insumo " & itemProcesso.Itens_proc.CodInsProc_Item & " não possui conversão para a unidade [" & rsInsumo.Unid_ins & "] do insumo " & vinculoPL.InsumoPL_itsi & " planejado." & vbCrLf & "Não será possível aprovar este(s) insumo(s) para a cotação.")
                                        resultadoExec.Sucesso = False
                                        Exit For
                                    End If
                                Else
                                    ' EOF on the lookup means no planned insumo exists for that
                                    ' company, obra and code.
                                    resultadoExec.AddMensagem(" O insumo PL < " & vinculoPL.InsumoPL_itsi & " > não está cadastrado.")
                                    resultadoExec.Sucesso = False
                                    Exit For
                                End If
                            End If
                        Next
                        ' An item whose links mix both types is rejected, except for purchase
                        ' orders. This check adds a message without leaving any loop.
                        If qtdVinculoTipoG1 Then
                            If qtdVinculoTipoG2 Then
                                If processo.Dados_proc.TipoDoc_Proc <> TipoDocProc.OrdemCompra Then
                                    resultadoExec.AddMensagem("Para o item <" & itemProcesso.Itens_proc.CodInsProc_Item & "> foi informado vínculo Pl do tipo <1 - Qtde> e <2 - Verba>. Os vinculos do item devem ser todos do mesmo tipo.")
                                    resultadoExec.Sucesso = False
                                End If
                            End If
                        End If

                        ' When every link seen is of quantity type, the link quantities must add
                        ' up exactly to the item quantity. For example, an item of 10 with links
                        ' of 4 and 6 passes, while links of 4 and 5 fail.
                        If qtdVinculoTipoG1 And qtdVinculoTipoG2 = False Then
                            ' Both sides go through Decimal.Parse with the current culture, so a
                            ' value that does not format as a number raises FormatException, which
                            ' the Catch rethrows.
                            Dim decqtdItem = Decimal.Parse(itemProcesso.Itens_proc.QtdeProc_Item)
                            If decqtdItem <> Decimal.Parse(itemProcesso.ListaItemProcSi.Select(Function(list) list).Sum(Function(x) x.Qtde_itsi)) Then
                                resultadoExec.AddMensagem($"A soma da quantidade dos vinculos está diferente da quantidade do item. Devem ser iguais, pois os vinculos do item são do tipo <1 - Qtde>. Verifique o item <{itemProcesso.Itens_proc.CodInsProc_Item}> e seus vinculos.")
                                resultadoExec.Sucesso = False
                            End If
                        End If
                    End If
                Next
            End If
            Return resultadoExec
        Catch ex As Exception
            ' Rethrows unchanged, keeping the original stack trace, so error handling is left to
            ' the caller.
            Throw
        End Try
    End Function
#End Region
#Region "Preencher Processo"

    ''' <summary>
    ''' Builds a full process from the DTO. With a Nothing DTO it returns a bare ProcessoPagamento
    ''' whose Dados_proc and lists are left unset. The login is stored upper-cased, or as a null
    ''' column when empty.
    ''' </summary>
    Private Function PreencherInfoProcessoPagamento(dadosProcesso As DTOProcessoPgtoSimplificado, loginUsrLogado As String) As ProcessoPagamento

        Dim processo As New ProcessoPagamento
        Dim gerObra As New GerObras
        Dim rsObra As New Repositorio.Obras
        Dim itemProcesso = New ItensProcessoPagamento
        Dim dadosProc As New Dados_ProcInfo
        Dim dadosProcPar As New DadosProcParamInfo
        Try
            'Preenchimento dos dados base para o processo de pagamento
            If Not IsNothing(dadosProcesso) Then
                dadosProc = New Dados_ProcInfo
                ' New processes start with zero purchase order, quote, measurement, contract,
                ' attachment and entry numbers, fixed here rather than taken from the DTO.
                dadosProc.OrdemCompra_Proc = 0
                dadosProc.Empresa_proc = dadosProcesso.Empresa
                dadosProc.Obra_Proc = dadosProcesso.Obra
                If String.IsNullOrEmpty(loginUsrLogado) Then
                    dadosProc.SetColumnNull(dadosProc.ColumnNames.User_Proc)
                Else
                    dadosProc.User_Proc = loginUsrLogado.ToUpper
                End If

                If String.IsNullOrEmpty(dadosProcesso.CodigoFornecedor) Then
                    dadosProc.SetColumnNull(dadosProc.ColumnNames.CodForn_Proc)
                Else
                    dadosProc.CodForn_Proc = dadosProcesso.CodigoFornecedor
                End If
                ' The date is stored as the current culture's short-date string for the moment of
                ' the call.
                dadosProc.Data_Proc = Now.ToString("d")

                dadosProc.NumCot_Proc = 0
                processo.numRequisicaoCompra = dadosProcesso.RequisicaoCompra
                dadosProc.TipoDoc_Proc = dadosProcesso.TipoProcesso
                processo.ControlarEstoque = dadosProcesso.ControlarEstoque
                processo.AcompanharEntrega = dadosProcesso.AcompanhaEntrega
                dadosProc.IntExt_Proc = "E"
                dadosProc.CodMed_Proc = 0

                ' The obra record overrides Obra_Proc with its own code and supplies the paying,
                ' billing and fiscal companies. If no obra is found, those columns keep whatever
                ' they held.
                rsObra = gerObra.ConsultarObraChave(dadosProcesso.Empresa, dadosProcesso.Obra)
                If Not rsObra.DefaultView.EOF Then
                    dadosProc.Obra_Proc = rsObra.Cod_obr
                    ' For obras of the branch-companies type, both paying and billing companies
                    ' are set to null regardless of what the obra record holds.
                    If rsObra.TipoOC_obr = TipoOC.FiliaisEmpresas Then
                        dadosProc.SetColumnNull(dadosProc.ColumnNames.EmpPaga_Proc)
                        dadosProc.SetColumnNull(dadosProc.ColumnNames.EmpFatura_Proc)
                    Else
                        If IsDBNull(rsObra.EmpPaga_obr) Then
                            dadosProc.SetColumnNull(dadosProc.ColumnNames.EmpPaga_Proc)
                        Else
                            dadosProc.EmpPaga_Proc = rsObra.EmpPaga_obr
                        End If
                        If IsDBNull(rsObra.EmpFatura_obr) Then
                            dadosProc.SetColumnNull(dadosProc.ColumnNames.EmpFatura_Proc)
                        Else
                            dadosProc.EmpFatura_Proc = rsObra.EmpFatura_obr
                        End If
                    End If
                    ' The fiscal obra is copied for every obra type, with a database null becoming
                    ' a null column.
                    If IsDBNull(rsObra.Fisc_obr) Then
                        dadosProc.SetColumnNull(dadosProc.ColumnNames.ObrFiscal_Proc)
                    Else
                        dadosProc.ObrFiscal_Proc = rsObra.Fisc_obr
                    End If
                End If

                dadosProc.Contrato_Proc = 0
                dadosProc.Anexos_proc = 0
                dadosProc.NumEnt_Proc = 0
                processo.Dados_proc = dadosProc

                ' The additions/discounts list is created empty before the items are filled
                ' because it is passed to PreencherInfoItensProc, so it must exist beforehand.
                processo.listaAcrescDesc = New List(Of AcrescDesc_ProcInfo)()
                processo.listaNotFiscProc = New List(Of Notfisc_ProcInfo)()

                processo.DadosCaixaObra = New CaixaObraInfo()

                ' Order matters here. The parameters read Dados_proc and the first filled item,
                ' and the parcel count set below overrides the QtdeParcelas value that the
                ' parameter step took from the DTO's parcel list.
                processo.ListaItensProcesso = PreencherInfoItensProc(dadosProcesso.Itens, processo.listaAcrescDesc, dadosProcesso)
                processo.DadosProcParam = PeencherInfoParametroProc(processo, dadosProcesso)

                processo.ListaParcProc = PreencherInfoParcelasProc(dadosProcesso, dadosProcesso.Parcelas)
                processo.DadosProcParam.QtdeParcelas_ProcPar = processo.ListaParcProc.Count

                ' Only invoice, simplified invoice, tax receipt and title settlement documents get
                ' a generated purchase order with its items and delivery-date history.
                If {TipoDocProc.NotaFiscal, TipoDocProc.NotaFaturaSimp, TipoDocProc.CupomFiscal, TipoDocProc.QuitacaoTitulo}.
                    Contains(processo.Dados_proc.TipoDoc_Proc) Then
                    processo.DadosOrdemCompra = PreencherInfoOrdemCompra(processo, dadosProcesso.NumeroAcordoCorp, dadosProcesso.OrigemRequisicao)
                    processo.ListaItemOrdemCompra = PreencherInfoItemOrdemCompra(processo)
                    ' Planned MI-simplified and indirect contract measurement requisitions use the
                    ' DTO's expected delivery date. Others use the first parcel's due date, so the
                    ' parcel list must not be empty or First throws InvalidOperationException.
                    If {TipoReqCompras.Planejamento_MI_Simplificado, TipoReqCompras.Contrato_Medicao_IND}.Contains(dadosProcesso.OrigemRequisicao) Then
                        processo.DadosHistoricoDTEntrega = PreencherInfoHistoricoDtEntrega(processo, dadosProcesso.DataPrevisaoEntrega)
                    Else
                        processo.DadosHistoricoDTEntrega = PreencherInfoHistoricoDtEntrega(processo, processo.ListaParcProc.First().DtVencParc_Proc)
                    End If
                End If
                processo.listaPatrimonio = New List(Of PatrimonioInfo)
                processo.ListaProcessoVinculado = New List(Of ProcessoPagamento)
            End If

            Return processo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the process parameter row from the already-filled process header and items, with
    ''' decimal places read from the global configuration.
    ''' </summary>
    Private Function PeencherInfoParametroProc(processo As ProcessoPagamento,
                                                   dadosProcesso As DTOProcessoPgtoSimplificado) As DadosProcParamInfo
        Dim dadosProcPar As New DadosProcParamInfo
        Dim configuracao As New GerConfiguracoesUAU
        Dim casasDec As New CasaDecimal
        Dim gerComp As New GerComposicoes
        Dim rsComps As New Repositorio.Composicoes
        dadosProcPar = New DadosProcParamInfo()
        dadosProcPar.Empresa_ProcPar = processo.Dados_proc.Empresa_proc
        dadosProcPar.Obra_ProcPar = processo.Dados_proc.Obra_Proc
        casasDec = configuracao.ObterConfiguracaoDeCasasDecimais()
        dadosProcPar.CasaDecQtde_ProcPar = casasDec.Qtde
        dadosProcPar.CasaDecPreco_ProcPar = casasDec.Preco
        dadosProcPar.ReterImposto_ProcPar = False
        ' The certificate number is copied only when a tax type is also present, so a NumCimp
        ' without TipoImposto is ignored.
        If dadosProcesso.TipoImposto.HasValue Then
            dadosProcPar.TipoImposto_ProcPar = dadosProcesso.TipoImposto.Value
            If dadosProcesso.NumCimp.HasValue Then
                dadosProcPar.NumCimp_procpar = dadosProcesso.NumCimp.Value
            End If
        End If
        ' Rate, retroaction, advance and zero-measurement fields start at neutral values, and the
        ' tax base date is null.
        dadosProcPar.Aliquota_ProcPar = 0.0R
        dadosProcPar.SetColumnNull(dadosProcPar.ColumnNames.DataBaseImposto_ProcPar)
        dadosProcPar.Adiantamento_ProcPar = False
        dadosProcPar.MedicaoZero_ProcPar = False
        dadosProcPar.Retroagir_ProcPar = 0

        dadosProcPar.QtdeParcelas_ProcPar = dadosProcesso.Parcelas.Count
        ' Item type 2 turns on tax withholding and takes NumCsf from the composition whose code is
        ' the first item's insumo code. An empty item list, a missing composition or an empty
        ' NumCsf all store null.
        If dadosProcesso.TipoItem = 2 Then
            dadosProcPar.ReterImposto_ProcPar = True
            If processo.ListaItensProcesso.Count > 0 Then
                rsComps = gerComp.ConsultarComposicoesPorChave(processo.ListaItensProcesso(0).Itens_proc.CodInsProc_Item)
                If Not rsComps.DefaultView.EOF Then
                    If String.IsNullOrEmpty(rsComps.NumCsf_comp) Then
                        dadosProcPar.SetColumnNull(dadosProcPar.ColumnNames.NumCsf_ProcPar)
                    Else
                        dadosProcPar.NumCsf_ProcPar = rsComps.NumCsf_comp
                    End If
                Else
                    dadosProcPar.SetColumnNull(dadosProcPar.ColumnNames.NumCsf_ProcPar)
                End If
            Else
                dadosProcPar.SetColumnNull(dadosProcPar.ColumnNames.NumCsf_ProcPar)
            End If
        Else
            dadosProcPar.ReterImposto_ProcPar = False
            dadosProcPar.SetColumnNull(dadosProcPar.ColumnNames.NumCsf_ProcPar)
        End If
        dadosProcPar.ApropDataPgto_procpar = dadosProcesso.ApropDataPgto

        dadosProcPar.SetColumnNull(dadosProcPar.ColumnNames.NumCidPracaPgto_ProcPar)
        dadosProcPar.Frete_ProcPar = False
        ' Freight is flagged only for electronic engineering requisitions; every other origin
        ' keeps it False.
        If dadosProcesso.OrigemRequisicao = TipoReqCompras.Requisicao_engenharia_eletronica Then
            dadosProcPar.Frete_ProcPar = True
        End If

        Return dadosProcPar
    End Function
    ''' <summary>
    ''' Produces a list with exactly one advance record for the DTO's contract, dated today and
    ''' registered to the given user. Its total is the process value passed in, and its Valor field
    ''' is always 100.
    ''' </summary>
    Private Function PreencherInfoAdiantamentoContrato(processoPgto As DTOProcessoPgtoSimplificado,
                                                       valorProcesso As Double,
                                                       usuarioLogado As String) As List(Of AdiantamentoContratoInfo)
        Try

            Dim listaCalculoParcelas As New List(Of AdiantamentoContratoInfo)
            Dim parcela As New AdiantamentoContratoInfo
            Dim gerConfig As New GerConfiguracoesUAU

            parcela.Empresa_AdCont = processoPgto.Empresa
            parcela.Obra_AdCont = processoPgto.Obra
            parcela.Contrato_AdCont = processoPgto.NumeroContrato
            parcela.Valor_AdCont = 100
            parcela.DataCad_AdCont = Date.Today
            parcela.UsrCad_AdCont = usuarioLogado
            ' CalcDesc becomes 1 when the general setting WCompoeBaseCalculo reads "Nao" and 0 for
            ' any other value. "Nao" is also passed as the lookup's third argument.
            parcela.CalcDesc_AdCont = If(gerConfig.ConsultarConfigGerais("ConfGeral", "WCompoeBaseCalculo", "Nao") = "Nao",
                1, 0)
            parcela.DescontoVinc_AdCont = False
            parcela.Total_AdCont = valorProcesso
            listaCalculoParcelas.Add(parcela)

            Return listaCalculoParcelas

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a new list with one CopiarObjetoUtil copy per parcel of the process, in the same
    ''' order. A Nothing source list gives an empty list.
    ''' </summary>
    Private Function PreencherInfoParcelasProc(dadosProcesso As ProcessoPagamento) As List(Of Parc_ProcInfo)


        Dim listaParcProc As New List(Of Parc_ProcInfo)
        Dim parcela As New Parc_ProcInfo()
        Dim ut As New CopiarObjetoUtil
        Try
            If Not IsNothing(dadosProcesso.ListaParcProc) Then
                For Each parcAcrescDesc As Parc_ProcInfo In dadosProcesso.ListaParcProc
                    parcela = New Parc_ProcInfo()
                    ' The copy returned by CopiarObjeto replaces the instance created on the line
                    ' above, so each list entry is whatever CopiarObjeto returns.
                    parcela = ut.CopiarObjeto(parcAcrescDesc)
                    listaParcProc.Add(parcela)
                Next
            End If

            Return listaParcProc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Registers every process parcel as a measurement parcel through the process itself, passing
    ''' the header's contract and measurement code. Nothing happens when the parcel list is Nothing.
    ''' </summary>
    Private Sub AdicionarParcelasMedicao(dadosProcesso As ProcessoPagamento)
        Try

            If Not IsNothing(dadosProcesso.ListaParcProc) Then
                For Each parcProc As Parc_ProcInfo In dadosProcesso.ListaParcProc
                    ' The last argument is 1 for measurement documents and 0 for any other
                    ' document type.
                    dadosProcesso.AdicionarParcProcMedicaoPorParcProc(parcProc,
                                                                      dadosProcesso.Dados_proc.Contrato_Proc,
                                                                      dadosProcesso.Dados_proc.CodMed_Proc,
                                                                      If(dadosProcesso.Dados_proc _
                                                                             .TipoDoc_Proc = TipoDocProc.Medicao, 1, 0))
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same copy pattern as the parcels: a new list of copies of listaAcrescDesc, empty
    ''' when the source list is Nothing.
    ''' </summary>
    Private Function PreencherInfoDescontosProc(dadosProcesso As ProcessoPagamento) _
        As List(Of AcrescDesc_ProcInfo)

        Dim listaAcrscDescProc As New List(Of AcrescDesc_ProcInfo)
        Dim descontosProc As New AcrescDesc_ProcInfo
        Dim ut As New CopiarObjetoUtil
        Try
            If Not IsNothing(dadosProcesso.listaAcrescDesc) Then
                For Each acrescDesc As AcrescDesc_ProcInfo In dadosProcesso.listaAcrescDesc
                    descontosProc = New AcrescDesc_ProcInfo()
                    descontosProc = ut.CopiarObjeto(acrescDesc)
                    listaAcrscDescProc.Add(descontosProc)
                Next
            End If

            Return listaAcrscDescProc
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Maps one process addition/discount to its measurement counterpart. Contract and measurement
    ''' code come from the arguments rather than from the source record; the remaining fields are
    ''' copied across.
    ''' </summary>
    Private Function PreencherInfoDescontosMedicao(desconto As AcrescDesc_ProcInfo, contrato As Integer, medicao As Short) As AcresDescMedicaoInfo
        Dim descontoMed As New AcresDescMedicaoInfo
        Try
            descontoMed.Empresa_Acd = desconto.Empresa_acd
            descontoMed.Contrato_Acd = contrato
            descontoMed.CodMed_Acd = medicao
            descontoMed.Num_Acd = desconto.Numero_acd
            descontoMed.NumProc_Acd = desconto.NumProc_acd

            descontoMed.NumParc_Acd = desconto.NumParc_acd
            descontoMed.Tipo_Acd = desconto.Tipo_acd
            descontoMed.Modo_Acd = desconto.Modo_acd
            descontoMed.Valor_Acd = desconto.Valor_acd

            ' Child process and parcel numbers are carried over only for the Caixa_Obra mode. For
            ' other modes they keep the defaults of the newly created object.
            If desconto.Modo_acd = Enumeradores.ModosAcrescDesc.Caixa_Obra Then
                descontoMed.NumProcFilho_Acd = desconto.NumProcFilho_Acd
                descontoMed.NumParcFilho_Acd = desconto.NumParcFilho_Acd
            End If
            Return descontoMed
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


End Class
