' Builds a purchase order header and its items from a payment process, and checks a simplified
' payment process against its contract. PreencherInfoOrdemCompra fills the order from the process
' data, the work record, an optional corporate agreement or purchase requisition and a global
' follow-up setting. When a requisition number is present it also writes ControlarEstoque and
' AcompanharEntrega back onto the process, and those flags then decide the order's confirmation
' status and origin. ValidarContratoAdiantamento checks the contract's status, then calls the
' per-item or per-contract planning-link validator, or compares the item total with the contract
' balance. Each validator collects messages and reports success only when none were added.
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Newtonsoft.Json
Imports Talledex.UAU.CalculoParcelas
Partial Public Class GerProcessoPagamentoSimplificado
    ''' <summary>
    ''' The agreement path runs only when both numAcordoCorporativo and the process's requisition
    ''' number are above zero. The default origemRequisicao of -1 matches neither 3 nor 4, so the
    ''' requisition's payment-days note is written only when a caller passes one of those values.
    ''' </summary>
    Private Function PreencherInfoOrdemCompra(processo As ProcessoPagamento, numAcordoCorporativo As Integer, Optional origemRequisicao As Integer = -1) As OrdemCompraInfo
        Dim resultadoExe As New ResultadoExecucao
        Dim infoPagadora As New OrdemCompraInfo()
        Dim totalAcresc As Double
        Dim infoObra As New Repositorio.Obras
        Dim compObra As New GerObras
        Dim compConfigUAU As New GerConfiguracoesUAU
        Dim repAC As New AcordoCorporativo()
        Dim compReqCompra As New GerRequisicaoCompra
        Dim infoReqCompra As New RequisicaoCompra
        Try
            resultadoExe.Sucesso = False
            infoPagadora.Empresa_Ocp = processo.Dados_proc.Empresa_proc
            infoPagadora.Obra_Ocp = processo.Dados_proc.Obra_Proc
            infoPagadora.CodForn_Ocp = processo.Dados_proc.CodForn_Proc
            infoPagadora.DataGer_Ocp = processo.Dados_proc.Data_Proc
            infoPagadora.Usuario_Ocp = processo.Dados_proc.User_Proc

            ' When no work row is found (EOF), the order falls back to ParaPagamento with paying
            ' and billing company set to 0, rather than the null columns used for single-company
            ' works.
            infoObra = compObra.ConsultarObraChave(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc)
            If Not infoObra.DefaultView.EOF Then
                ' TipoOC_obr equal to 0 gives a single-company order with the paying and billing
                ' company columns nulled. Any other value makes it multi-company and copies both
                ' companies from the process.
                If infoObra.TipoOC_obr = 0 Then
                    infoPagadora.Tipo_Ocp = TipoOC.ParaPagamento
                    infoPagadora.SetColumnNull(infoPagadora.ColumnNames.EmpPaga_Ocp)
                    infoPagadora.SetColumnNull(infoPagadora.ColumnNames.EmpFatura_Ocp)
                Else
                    infoPagadora.Tipo_Ocp = TipoOC.MultiEmpresa
                    infoPagadora.EmpPaga_Ocp = processo.Dados_proc.EmpPaga_Proc
                    infoPagadora.EmpFatura_Ocp = processo.Dados_proc.EmpFatura_Proc
                    ' Left cuts the address to 150 characters, so a 170-character concatenation
                    ' loses its last 20. The same text is used for both the payment address and
                    ' the delivery address.
                    infoPagadora.EndPag_Ocp = Microsoft.VisualBasic.Left(infoObra.EnderEntr_obr + ", " + infoObra.SetorEntr_obr + " " + infoObra.CidEntr_obr + "-  " + infoObra.UfEntr_obr + ", CEP: " + infoObra.CepEntr_obr, 150)
                    infoPagadora.EndEntr_Ocp = Microsoft.VisualBasic.Left(infoObra.EnderEntr_obr + ", " + infoObra.SetorEntr_obr + " " + infoObra.CidEntr_obr + "-  " + infoObra.UfEntr_obr + ", CEP: " + infoObra.CepEntr_obr, 150)
                End If
            Else
                infoPagadora.Tipo_Ocp = TipoOC.ParaPagamento
                infoPagadora.EmpPaga_Ocp = 0
                infoPagadora.EmpFatura_Ocp = 0
            End If


            ' Formatting with "#,##0.00" and parsing back with CDbl rounds the summed
            ' additions/discounts to two decimals, for example 10.456 + 2 gives 12.46. Both steps
            ' use the current culture.
            totalAcresc = CDbl(Format(processo.listaAcrescDesc.Sum(Function(f) f.Valor_acd), "#,##0.00"))
            infoPagadora.Desc_Ocp = totalAcresc
            infoPagadora.TipoEndPag_Ocp = TipoEndPag.CadastroFornecedor
            infoPagadora.TemFrete_Ocp = TemFrete.NaoPossui
            infoPagadora.TipoEndEntr_Ocp = TipoEndEntr.CadastroObra
            infoPagadora.TipoEndPag_Ocp = TipoOC.ParaPagamento
            infoPagadora.NumCot_Ocp = 0
            infoPagadora.TipoPgto_Ocp = TipoPgto.AVista
            'TRATAMENTO PARA PROCESSOS VINDOS DA REQUISIÇÃO DE COMPRA

            If numAcordoCorporativo > 0 And processo.numRequisicaoCompra > 0 Then
                repAC.ConsultarPorChave(numAcordoCorporativo)

                ' If the agreement is not found, the observation, agreement number and both
                ' process flags are left as they were.
                If repAC.RowCount <> 0 Then
                    infoPagadora.ObsPag_Ocp = "O pagamento será de: " & repAC.DiasPagamento_ac & " dia(s) após emissão da NF"
                    infoPagadora.NumAc_Ocp = numAcordoCorporativo
                    processo.ControlarEstoque = repAC.ControlaEst_ac
                    processo.AcompanharEntrega = repAC.AcompEntrega_ac
                End If

                infoReqCompra = compReqCompra.ConsultarDadosRequisicaoCompra(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.numRequisicaoCompra)
                If infoReqCompra.RowCount <> 0 Then
                    ' A requisition with a freight order number above 0 sets TemFrete_Ocp to 3,
                    ' otherwise to 1. Both replace the NaoPossui default, but only when the
                    ' requisition row exists.
                    If infoReqCompra.NumPedFrete_ReqComp > 0 Then
                        infoPagadora.TemFrete_Ocp = 3
                    Else
                        infoPagadora.TemFrete_Ocp = 1
                    End If
                End If
            ElseIf processo.numRequisicaoCompra > 0 Then
                ' A requisition without an agreement always turns stock control off and delivery
                ' tracking on. Unless the document type is Fisico or GnreIndSoft, this leads to
                ' the EntregaLocal origin below.
                processo.ControlarEstoque = 0
                processo.AcompanharEntrega = 1
                If New Integer() {3, 4}.Contains(origemRequisicao) Then
                    infoReqCompra = compReqCompra.ConsultarDadosRequisicaoCompra(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.numRequisicaoCompra)
                    If infoReqCompra.RowCount <> 0 Then
                        infoPagadora.ObsPag_Ocp = "O pagamento será de: " & infoReqCompra.DiasPgtoAposEmissaoNF_ReqComp & " dia(s) após emissão da NF"
                    End If
                End If
            End If
            'TRATAMENTO DO STATUS DE CONFIRMAÇÃO DA ORDEM, VERIFICADO A OBRA MARCA PARA UTILIZAR FOLLOW_UP
            If ((processo.AcompanharEntrega = 1 Or processo.ControlarEstoque = 1) And UCase(compConfigUAU.ConsultarConfigGerais("ConfGeral", "WHabilitaFollowUP", "Nao")) = "SIM" And compObra.VerificarSeObraUtilizaFollowUP(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc) And processo.Dados_proc.CodMed_Proc = 0) Then
                ' The status is Pending only when all of these hold: tracking or stock control
                ' equals 1, the WHabilitaFollowUP setting reads "SIM" in any case (it defaults to
                ' "Nao"), the work uses follow-up, and CodMed_Proc is 0. Because And does not
                ' short-circuit, the configuration and work lookups run every time.
                infoPagadora.StatusConfForn_Ocp = StatusConfForn.Pendente
            Else
                infoPagadora.StatusConfForn_Ocp = StatusConfForn.NaoAplicado
            End If
            'DEFINE A ORIGEM DA OC DE ACORDO COM OS PARAMETROS
            If processo.Dados_proc.TipoDoc_Proc = GerParamProcPagamento.TipoDocOrigens.Fisico Then
                ' The Fisico and GnreIndSoft document types fix the origin no matter what the two
                ' process flags hold.
                infoPagadora.Origem_Ocp = GerProcessoPagamento.OrigOrdemDeCompra.DadoFisico
            ElseIf processo.Dados_proc.TipoDoc_Proc = GerParamProcPagamento.TipoDocOrigens.GnreIndSoft Then
                infoPagadora.Origem_Ocp = GerProcessoPagamento.OrigOrdemDeCompra.PagamentoSimplificado
            Else
                ' Stock control takes precedence: when both flags are set the origin is Estoque.
                ' FollowUp is chosen only when neither flag is set.
                If processo.ControlarEstoque Then
                    infoPagadora.Origem_Ocp = GerProcessoPagamento.OrigOrdemDeCompra.Estoque
                ElseIf processo.AcompanharEntrega Then
                    infoPagadora.Origem_Ocp = GerProcessoPagamento.OrigOrdemDeCompra.EntregaLocal
                Else
                    infoPagadora.Origem_Ocp = GerProcessoPagamento.OrigOrdemDeCompra.FollowUp
                End If
            End If
            infoPagadora.TransfCusto_Ocp = False
            ' The order's quantity and price decimal places come from the process parameters, not
            ' from the work or the agreement.
            infoPagadora.CasaDecQtde_Ocp = processo.DadosProcParam.CasaDecQtde_ProcPar
            infoPagadora.CasaDecPreco_Ocp = processo.DadosProcParam.CasaDecPreco_ProcPar
            Return infoPagadora
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Items are numbered in ListaItensProcesso order, and each one is handed to
    ''' processo.AdicionarItemOrdemCompra. The method returns processo.ListaItemOrdemCompra rather
    ''' than a list it builds itself.
    ''' </summary>
    Private Function PreencherInfoItemOrdemCompra(processo As ProcessoPagamento) As List(Of ItensOrdemCompraInfo)
        Try
            Dim itemOrdem As New ItensOrdemCompraInfo()
            Dim contadorItem As Integer
            Dim query = From ordenaLista In processo.ListaItensProcesso
                        Order By ordenaLista.Itens_proc.CodInsProc_Item
            For Each itemProc In processo.ListaItensProcesso
                itemOrdem = New ItensOrdemCompraInfo()
                contadorItem = contadorItem + 1
                itemOrdem.Empresa_Ioc = itemProc.Itens_proc.Empresa_item
                itemOrdem.Obra_Ioc = itemProc.Itens_proc.ObraProc_Item
                ' The counter starts at 0 and is incremented before use, so three process items
                ' become items 1, 2 and 3.
                itemOrdem.Item_Ioc = contadorItem
                itemOrdem.CodInsumo_Ioc = itemProc.Itens_proc.CodInsProc_Item
                itemOrdem.Unidade_Ioc = itemProc.Itens_proc.UnidProc_Item
                itemOrdem.Qtde_Ioc = itemProc.Itens_proc.QtdeProc_Item
                itemOrdem.Preco_Ioc = itemProc.Itens_proc.ValUnitProc_Item
                ' Transferred quantity, extra quantity, IPI, ICMS and quotation all start at zero.
                ' Only company, work, input code, unit, quantity and unit price come from the
                ' process item.
                itemOrdem.QtdeTrans_Ioc = 0
                itemOrdem.QtdeAMais_Ioc = 0
                itemOrdem.PorcIpi_Ioc = 0
                itemOrdem.ValorIpi_Ioc = 0
                itemOrdem.PorcIcms_Ioc = 0
                itemOrdem.ValorIcms_Ioc = 0
                itemOrdem.Cotacao_Ioc = 0
                processo.AdicionarItemOrdemCompra(itemOrdem)
            Next
            Return processo.ListaItemOrdemCompra
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums the planning links of every item by key (product, contract, item, service, input)
    ''' before any checking. Each summed value is then compared once with that key's remaining
    ''' balance in the contract, so links spread across several items are checked together.
    ''' </summary>
    Private Function ValidarVinculoPlContratoPorContrato(processo As DTOProcessoPgtoSimplificado) As ResultadoExecucao
        Try

            Dim resultadoExecucao As New ResultadoExecucao With {
                .Sucesso = False
            }
            Dim listaContPl As New List(Of ContratoPlInfo)
            Dim infoContPl As New ContratoPl
            Dim compContrato As New GerContratos
            Dim posicao As Integer
            Dim MsgErro As String = ""

            'Faz um For para varrer todos os vinculos e somar para o contrato de material
            'de serviços, securando a soma por contratoPl, produtoPl, contrato, item, 
            'servico e insumo de planejamento

            For Each item In processo.Itens
                For Each vinc In item.VinculoPL

                    ' Each link's key is built with the process's company, work and contract
                    ' number, so all sums fall under the same contract.
                    Dim infoContPlaux As New ContratoPlInfo
                    infoContPlaux.Empresa_ContPl = processo.Empresa
                    infoContPlaux.Obra_ContPl = processo.Obra
                    infoContPlaux.CodCont_ContPl = processo.NumeroContrato
                    infoContPlaux.Produto_ContPl = vinc.CodigoProduto
                    infoContPlaux.Contrato_ContPl = vinc.Contrato
                    infoContPlaux.Item_ContPl = vinc.Item
                    infoContPlaux.Serv_ContPl = vinc.Servico
                    infoContPlaux.Ins_ContPl = vinc.Insumo

                    posicao = -1
                    ' Links for which Module1.match returns true against an existing entry are
                    ' added into it. For example, links of 2 × 10 and 3 × 5 on the same key
                    ' accumulate to 35.
                    posicao = listaContPl.FindIndex(Function(p) Module1.match(p, infoContPlaux))
                    If posicao > -1 Then
                        Dim infoContPlAux1 = listaContPl(posicao)
                        infoContPlAux1.ValorAprov_ContPl += vinc.Quantidade * vinc.Preco
                    Else
                        infoContPlaux.ValorAprov_ContPl = vinc.Quantidade * vinc.Preco
                        listaContPl.Add(infoContPlaux)
                    End If
                Next
            Next

            For Each prodPl In listaContPl
                ' MsgErro is rebuilt for each summed entry and identifies its key. It is appended
                ' to whichever error message that entry produces.
                MsgErro = "ProdutoPl : " & prodPl.Produto_ContPl & vbCrLf &
                        "ContratoPl: " & prodPl.Contrato_ContPl & vbCrLf &
                        "ServiçoPl : " & prodPl.Serv_ContPl & vbCrLf &
                        "ItemPl    : " & prodPl.Item_ContPl & vbCrLf &
                        "InsumoPl  : " & prodPl.Ins_ContPl & vbCrLf & vbCrLf

                infoContPl = compContrato.ConsultarContratoPlPorChave(prodPl.Empresa_ContPl, prodPl.Obra_ContPl, prodPl.CodCont_ContPl, prodPl.Produto_ContPl, prodPl.Contrato_ContPl, prodPl.Item_ContPl, prodPl.Serv_ContPl, prodPl.Ins_ContPl)
                If infoContPl.RowCount > 0 Then
                    ' The available balance is ValorVinc_ContPl minus ValorAprov_ContPl, computed
                    ' in Decimal. With 1000 linked and 700 approved the balance is 300, so a sum
                    ' of 350 is rejected.
                    If CDec(prodPl.ValorAprov_ContPl) > CDec(infoContPl.ValorVinc_ContPl) - CDec(infoContPl.ValorAprov_ContPl) Then
                        resultadoExecucao.AddMensagem("O valor vinculado a Si é maior que o saldo da Si no contrato." & vbCrLf &
                                                      "Valor vinculado SI: " & CDec(prodPl.ValorAprov_ContPl) & vbCrLf &
                                                      "Saldo SI contrato : " & CDec(infoContPl.ValorVinc_ContPl) - CDec(infoContPl.ValorAprov_ContPl) & vbCrLf &
                                                      MsgErro)
                    End If
                Else
                    ' No planning row exists for this key under the process's contract.
                    resultadoExecucao.AddMensagem("A Si informada não pertence ao contrato de material e serviço <" & processo.NumeroContrato & ">" & vbCrLf &
                                                  MsgErro)
                End If
            Next
            ' Every entry is checked before this point, so every failing key is reported together.
            ' Success is set only when no message was added.
            If String.IsNullOrEmpty(resultadoExecucao.Mensagem) Then
                resultadoExecucao.Sucesso = True
            End If
            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the contract's item balance table once, then narrows its DefaultView for each link.
    ''' Each link is checked on its own value rather than on a sum.
    ''' </summary>
    Private Function ValidarVinculoPlContratoPorItem(processo As DTOProcessoPgtoSimplificado) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao With {
                .Sucesso = False
            }

            Dim compContrato As New GerContratos
            Dim infoItemCont As New ItensContrato
            Dim infoItensContSi As New ItensContSi
            Dim mensagem As String = ""
            Dim filtro As String = ""

            infoItensContSi = compContrato.ConsultarSaldoVinculoItensContrato(processo.Empresa, processo.Obra, processo.NumeroContrato, False)
            If infoItensContSi.RowCount > 0 Then
                For Each item In processo.Itens
                    For Each vinc In item.VinculoPL
                        ' Work, ItemPl, service and input are written into the filter as quoted
                        ' text, while contract, item, product and planning contract are written as
                        ' bare numbers.
                        filtro = " Obra_ItSi = '" & processo.Obra &
                                    "' AND Contrato_ItSi = " & processo.NumeroContrato & " AND Item_ItSi = " & vinc.NumeroItemContrato &
                                    " AND Produto_ItSi = " & vinc.CodigoProduto &
                                    " AND ContratoPl_ItSi = " & vinc.Contrato &
                                    "  AND ItemPl_ItSi = '" & vinc.Item & "' And Serv_ItSi = '" & vinc.Servico & "' AND Ins_ItSi = '" & vinc.Insumo & "'"
                        ' The contract item must exist before the balance filter is used.
                        ' Otherwise a message about the missing item is added instead.
                        infoItemCont = compContrato.ConsultarItensContratoPorChave(processo.Empresa, processo.NumeroContrato, vinc.NumeroItemContrato)
                        If infoItemCont.RowCount > 0 Then
                            ' RowCount and GetColumn("Saldo") are read after the filter is set, so
                            ' the check relies on them reflecting the filtered view.
                            infoItensContSi.DefaultView.Filter = filtro
                            If infoItensContSi.RowCount > 0 Then
                                ' A link of 10 × 25 = 250 against a Saldo of 200 is rejected.
                                If CDec(vinc.Quantidade) * CDec(vinc.Preco) > CDec(infoItensContSi.GetColumn("Saldo")) Then
                                    mensagem = "O valor informado para a SI, é maior que o saldo da SI no item do contrato:" & vbCrLf &
                                                "Insumo Proc. : " & item.CodItem & vbCrLf &
                                                "ProdutoPl    : " & vinc.CodigoProduto & vbCrLf &
                                                "ContratoPl   : " & vinc.Contrato & vbCrLf &
                                                "ServiçoPl    : " & vinc.Servico & vbCrLf &
                                                "ItemPl       : " & vinc.Item & vbCrLf &
                                                "InsumoPl     : " & vinc.Insumo & vbCrLf &
                                                "Item Contrato: " & vinc.NumeroItemContrato & vbCrLf &
                                                "Valor Vinc.  : " & CDec(vinc.Quantidade) * CDec(vinc.Preco) & vbCrLf &
                                                "Saldo Item   : " & CDec(infoItensContSi.GetColumn("Saldo")) & vbCrLf & vbCrLf
                                    ' InStr equal to 0 keeps identical messages from being added
                                    ' twice, for example when the same link appears under two
                                    ' items.
                                    If InStr(resultadoExecucao.Mensagem, mensagem) = 0 Then
                                        resultadoExecucao.AddMensagem(mensagem)
                                    End If
                                End If
                            Else
                                mensagem = "A SI informada, não foi encontrada no item de contrato selecionado: " & vbCrLf &
                                            "ProdutoPl      : " & vinc.CodigoProduto & vbCrLf &
                                            "ContratoPl     : " & vinc.Contrato & vbCrLf &
                                            "ServiçoPl      : " & vinc.Servico & vbCrLf &
                                            "ItemPl         : " & vinc.Item & vbCrLf &
                                            "InsumoPl       : " & vinc.Insumo & vbCrLf &
                                            "Item Contrato  : " & vinc.NumeroItemContrato & vbCrLf &
                                            "Numero Contrato: " & processo.NumeroContrato & vbCrLf & vbCrLf

                                If InStr(resultadoExecucao.Mensagem, mensagem) = 0 Then
                                    resultadoExecucao.AddMensagem(mensagem)
                                End If
                            End If
                            ' The filter is cleared so the next link starts from the full table.
                            infoItensContSi.DefaultView.Filter = ""
                        Else
                            mensagem = "O item de contrato informado <" & vinc.NumeroItemContrato & ">, não existe no contrato <" & processo.NumeroContrato & ">" & vbCrLf & vbCrLf
                            If InStr(resultadoExecucao.Mensagem, mensagem) = 0 Then
                                resultadoExecucao.AddMensagem(mensagem)
                            End If
                        End If

                    Next
                Next
            Else
                ' With no balance rows at all, a single message is added and no link is examined.
                resultadoExecucao.AddMensagem("Não foram encontradas Si's vinculadas aos itens do contrato <" & processo.NumeroContrato & ">")
            End If
            If String.IsNullOrEmpty(resultadoExecucao.Mensagem) Then
                resultadoExecucao.Sucesso = True
            End If
            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The contract must exist in the company, be approved and be in the Normal situation. Each of
    ''' these failures returns immediately with Sucesso False.
    ''' </summary>
    Private Function ValidarContratoAdiantamento(processo As DTOProcessoPgtoSimplificado, valorTotItens As Double) As ResultadoExecucao
        Try

            Dim infoCont As New Contratos
            Dim compContrato As New GerContratos
            Dim saldoCont As Double = 0
            Dim infoContPl As New ContratoPl
            Dim infoItensContSi As New ItensContSi
            Dim resultadoExecucao As New ResultadoExecucao With {
                .Sucesso = False
            }
            Dim resultadoExeVinclPlToContr As New ResultadoExecucao With {
                .Sucesso = False
            }

            infoCont = compContrato.ConsultarContrato(processo.Empresa, processo.NumeroContrato)
            If infoCont.RowCount > 0 Then
                If infoCont.Status_cont <> StatusCont.Aprovado Then
                    resultadoExecucao.AddMensagem("O contrato " & processo.NumeroContrato & ", não está aprovado.")
                    Return resultadoExecucao
                ElseIf infoCont.Situacao_cont <> SituacaoCont.Normal Then
                    ' Choose picks the text by Situacao_cont from 1 to 4, so 2 gives "Cancelado".
                    ' This branch sets Mensagem directly instead of calling AddMensagem.
                    resultadoExecucao.Mensagem = $"O contrato {processo.NumeroContrato} está ''{Choose(infoCont.Situacao_cont, "Paralisado", "Cancelado", "Concluído", "Em encerramento")}''."
                    Return resultadoExecucao
                End If
            Else
                resultadoExecucao.AddMensagem("O contrato " & processo.NumeroContrato & ", não existe na empresa " & processo.Empresa)
                Return resultadoExecucao
            End If

            ' Contracts with planning links use the per-item validator when item-level links exist
            ' and set Continua to True; otherwise they use the per-contract validator and set
            ' Continua to False. Continua is set even when validation fails. Contracts without
            ' planning links skip both validators and are checked against the total item balance.
            If compContrato.ConsultarVinculosContratoComPL(processo.Empresa, processo.NumeroContrato).RowCount > 0 Then
                If compContrato.ConsultarVinculoContratoPorItemAoPlanejamentoPorContrato(processo.Empresa, processo.Obra, processo.NumeroContrato).RowCount > 0 Then
                    resultadoExeVinclPlToContr = ValidarVinculoPlContratoPorItem(processo)
                    If Not resultadoExeVinclPlToContr.Sucesso Then
                        resultadoExecucao.AddMensagem(resultadoExeVinclPlToContr.Mensagem)
                    End If
                    resultadoExecucao.Continua = True
                Else
                    resultadoExeVinclPlToContr = ValidarVinculoPlContratoPorContrato(processo)
                    If Not resultadoExeVinclPlToContr.Sucesso Then
                        resultadoExecucao.AddMensagem(resultadoExeVinclPlToContr.Mensagem)
                    End If
                    resultadoExecucao.Continua = False
                End If
            Else
                saldoCont = compContrato.BuscarSaldoTotalItensDoContrato(processo.Empresa, processo.NumeroContrato, True)
                ' For example, items totalling 5,000 against a balance of 4,500 are rejected, and
                ' the method returns at once.
                If valorTotItens > saldoCont Then
                    resultadoExecucao.AddMensagem("O valor total dos itens do processo está maior que o saldo disponível no contrato.")
                    Return resultadoExecucao
                End If
            End If

            ' Success requires that no message was collected, so any validator failure passed up
            ' above leaves Sucesso False.
            If String.IsNullOrEmpty(resultadoExecucao.Mensagem) Then
                resultadoExecucao.Sucesso = True
            End If
            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
