' These validations check a payment process before it is integrated. Each returns a
' ResultadoExecucao whose Sucesso turns false and whose messages pile up, so one run reports every
' problem found. The planning-link validation walks each process item and its PL links, looks each
' link up in the planning and checks type consistency, contract linkage, duplicates, quantity,
' price, decimal places and category rules. Links that pass are fed into a SiPendenteValidacao,
' which runs a final plan-versus-SI check and may be handed back to the caller by reference. The
' other methods delegate item by item to physical-control, month-closing, replanning, add/discount
' distribution and accounting-history checks, and every exception is rethrown unchanged.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices

Partial Public Class GerValidacoesProcessoPagamento

    '<summary>
    'Método responsável por verificar os dados de insumo/vínculo do processo antes de gerar a integração (API JSON)
    '</summary>
    Private Function ValidacoesVinculosProcessoPagamentoAPI(ByVal itensProcesso As List(Of ItensProcessoPagamento), ByVal casasDecQtde As Byte, ByVal casasDecPreco As Byte, ByVal tipoDocProcesso As Byte,
                                                           ByVal contratoVinculadoPorItem As Boolean, ByVal numeroContrato As Integer, ByVal usuario As String, ByRef oSiPendValidacao As SiPendente.SiPendenteValidacao, Optional tipoUtilizacaoPlan As Integer = 0, Optional numeroMedicao As Integer = 0) As ResultadoExecucao
        ' resultado collects every message for the whole call, while resultado2 acts as a per-item
        ' gate: it is reopened for each item, and once closed it skips the item's remaining PL
        ' links and the detailed quantity and price checks.
        Dim resultado As New ResultadoExecucao
        Dim resultado2 As New ResultadoExecucao
        Dim planej As New GerPlanejamento
        Dim rec As New UAUADODB.Recordset
        Dim g1g2, casas As Byte
        Dim xLocal As Object = String.Empty
        Dim qtde As Double
        Dim validacao As Boolean
        Dim oSiPend As New SiPendente.SiPendenteValidacao
        Dim ccust As Object = String.Empty
        Dim mensagem As String = String.Empty
        Dim categorias As New GerCategorias
        Dim pos As Integer
        ' Stays empty unless a contract number is given, and an empty list enables the
        ' inactive-link and measurement-type checks further down.
        Dim listaContratoPl As New List(Of ContratoPlInfo)
        Dim contratoPossuiPl As Boolean
        Dim siValido As Boolean = False


        Try
            resultado.Sucesso = True

            ' The contract's PL links are loaded only when there are items and a nonzero contract
            ' number, and the company of the first item is used for the query.
            If Not itensProcesso.Count = 0 Then
                If Not numeroContrato = 0 Then
                    Using gerenciadorContratos As New GerContratos

                        listaContratoPl = gerenciadorContratos.ConsultarContratoPl(itensProcesso.First.Itens_proc.Empresa_item, numeroContrato).GetToList(Of ContratoPlInfo)()
                        ' This flag feeds the first argument of the final Validar call, which is
                        ' true only when the contract has no PL links.
                        contratoPossuiPl = listaContratoPl.Count <> 0


                    End Using
                End If
            End If

            ' Each item is checked independently, and failures go into resultado without stopping
            ' the loop, so later items are still validated.
            For Each oItemProc As ItensProcessoPagamento In itensProcesso

                ' Starting at 0 means the first link of an item never counts as a type mix. The
                ' value left after the loops is the type of the last link looked up, and it drives
                ' the Verba flag of the final validation.
                g1g2 = 0
                resultado2.Sucesso = True

                '- Valida o Planejamento
                If oItemProc.ListaItemProcSi.Count > 0 Then
                    For Each oitemproc_si As ItemProcSIInfo In oItemProc.ListaItemProcSi
                        ' validacao tracks whether this single link may be added to the pending
                        ' SI, separately from the per-item gate, so a bad quantity or price
                        ' rejects only this link.
                        validacao = True
                        If resultado2.Sucesso Then
                            ' Context text appended to the link's messages. CDate requires
                            ' PLMes_itsi to hold a date.
                            xLocal = "Empresa: " & oitemproc_si.Empresa_itsi & "  Obra: " & oitemproc_si.Obra_itsi & "  Insumo do processo: " & oitemproc_si.InsumoProc_itsi & "  Mês PL: " & _
                            CDate(oitemproc_si.PLMes_itsi).ToString("MM/yyyy") & "  Composição: " & oitemproc_si.Comp_itsi & "  Item: " & _
                            oitemproc_si.Item_itsi & "  Produto: " & oitemproc_si.Prod_itsi & "  Insumo PL: " & oitemproc_si.InsumoPL_itsi

                            ' An empty recordset means the link does not exist in the planning.
                            ' The not-found message is added further down, but the gate stays
                            ' open, so the item's next link is still checked.
                            rec = planej.ConsultarCompIns(oitemproc_si.Empresa_itsi, oitemproc_si.Obra_itsi,
                                                          oitemproc_si.PLMes_itsi, oitemproc_si.Comp_itsi,
                                                          oitemproc_si.Item_itsi, oitemproc_si.Contrato_itsi, oitemproc_si.Prod_itsi,
                                                          oitemproc_si.InsumoPL_itsi, True, True, True)
                            If Not rec.EOF Then
                                ' Verifica se existe insumo informado na SI com os insumos do processo que serão pagos
                                If (g1g2 <> rec("G1G2_ins").Value) _
                                    And (g1g2 <> 0) Then
                                    resultado.AddMensagem("Para o item <" + oitemproc_si.InsumoProc_itsi.ToString +
                                                          "> foi informado vínculo PL do tipo <1 - Qtde> e <2 - Verba>. Os vínculos do item devem ser todos do mesmo tipo.")
                                    resultado.Sucesso = False
                                    resultado2.Sucesso = False
                                End If

                                ' An inactive planning link (AtInat_pi = 1) is rejected only when
                                ' no contract PL list was loaded.
                                If rec("AtInat_pi").Value = 1 AndAlso listaContratoPl.Count = 0 Then
                                    resultado.AddMensagem(String.Format("O vínculo PL informado está inativo no planejamento{0}{1}.", Environment.NewLine, xLocal))
                                    resultado.Sucesso = False
                                    validacao = False
                                End If

                                If Not numeroContrato = 0 Then
                                    ' The link must match a contract PL row on all eight keys. The
                                    ' month is compared as an "MM/yyyy" string, because that is
                                    ' how the PL month is tested here.
                                    If listaContratoPl.Count <> 0 AndAlso listaContratoPl.Where(Function(w) (w.Empresa_ContPl = oitemproc_si.Empresa_itsi) _
                                                                                         AndAlso (w.Obra_ContPl = oitemproc_si.Obra_itsi) _
                                                                                         AndAlso (w.Contrato_ContPl = oitemproc_si.Contrato_itsi) _
                                                                                         AndAlso (w.PlMes_CtrPl = CDate(oitemproc_si.PLMes_itsi).ToString("MM/yyyy")) _
                                                                                         AndAlso (w.Serv_ContPl = oitemproc_si.Comp_itsi) _
                                                                                         AndAlso (w.Item_ContPl = oitemproc_si.Item_itsi) _
                                                                                         AndAlso (w.Produto_ContPl = oitemproc_si.Prod_itsi) _
                                                                                         AndAlso (w.Ins_ContPl = oitemproc_si.InsumoPL_itsi)).Count = 0 Then
                                        resultado.AddMensagem(String.Format("O vínculo PL informado não está vinculado no contrato {0}{1}.",
                                                                            Environment.NewLine, xLocal))
                                        resultado.Sucesso = False
                                        validacao = False
                                    End If

                                    ' With a measurement number and a contract without PL links,
                                    ' the planning input must have payment type 1.
                                    If listaContratoPl.Count = 0 And numeroMedicao <> 0 AndAlso rec("Tpagto_insm").Value <> 1 Then
                                        resultado.AddMensagem(String.Format("O vínculo PL informado não é do tipo 1 - Medição. Verifique a configuração do insumo no planejamento {0}{1}.", Environment.NewLine, xLocal))
                                        resultado.Sucesso = False
                                        validacao = False
                                    End If
                                End If

                                ' Duplicates within the same item are searched only when the
                                ' contract is not linked by item. Count > 1 includes the link
                                ' itself. Because the gate closes, only the first of two identical
                                ' links is reported.
                                If Not contratoVinculadoPorItem Then
                                    If oItemProc.ListaItemProcSi.Where(Function(w) (w.Empresa_itsi = oitemproc_si.Empresa_itsi) _
                                                                       AndAlso (w.Obra_itsi = oitemproc_si.Obra_itsi) _
                                                                       AndAlso (w.Item_itsi = oitemproc_si.Item_itsi) _
                                                                       AndAlso (w.Contrato_itsi = oitemproc_si.Contrato_itsi) _
                                                                       AndAlso (w.Prod_itsi = oitemproc_si.Prod_itsi) _
                                                                       AndAlso (w.Comp_itsi = oitemproc_si.Comp_itsi) _
                                                                       AndAlso (w.InsumoPL_itsi = oitemproc_si.InsumoPL_itsi) _
                                                                       AndAlso (w.PLMes_itsi = oitemproc_si.PLMes_itsi)).Count > 1 Then
                                        resultado.AddMensagem("O item <" + oitemproc_si.InsumoProc_itsi.ToString +
                                                              "> possui vínculo Pl informado mais de uma vez com as mesmas informações.   " & xLocal)
                                        resultado.Sucesso = False
                                        resultado2.Sucesso = False
                                    End If

                                End If

                                ' Keeps this link's type so the next link of the same item is
                                ' compared against it.
                                g1g2 = rec("G1G2_ins").Value

                                '- Verifica se G1G2 da Si/Contr esta ok em relação ao doc do proc(13 - admto caixa obra)
                                If g1g2 = 1 And tipoDocProcesso = 13 Then
                                    resultado.AddMensagem("Processo de pagamento do tipo de documento <13 - Adiantamento de caixa de obra> não permite vínculo Pl do tipo <1 - Qtde>. " & xLocal)
                                    resultado.Sucesso = False
                                    resultado2.Sucesso = False
                                End If

                                ' Reached only while no type mix, duplicate or type-13 conflict
                                ' has closed the gate for this item.
                                If resultado2.Sucesso Then

                                    ' Verifica se quantiadade foi preenchida com valor != 0
                                    If MetodosGerais.Dbl(oitemproc_si.Qtde_itsi) = 0 Then
                                        resultado.AddMensagem("Vínculo PL informado está com a quantidade zerada." & xLocal)
                                        resultado.Sucesso = False
                                        validacao = False
                                    End If

                                    ' Verifica se quantiadade foi preenchida com valor = 1, se vinculo for do tipo 2 (Verba)
                                    If (MetodosGerais.Dbl(oitemproc_si.Qtde_itsi) <> 1) And (rec("G1G2_ins").Value = 2) Then
                                        resultado.AddMensagem("Para Vínculo PL do tipo <2 - Verba> a quantidade informada deve ser <1>.  " & xLocal)
                                        resultado.Sucesso = False
                                        validacao = False
                                    End If

                                    ' Verifica se preço foi preenchido com valor != 0
                                    If MetodosGerais.Dbl(oitemproc_si.Preco_itsi) = 0 Then
                                        resultado.AddMensagem("Vínculo PL informado para o item <" + oitemproc_si.InsumoProc_itsi.ToString +
                                                              "> está com preço zerado." & xLocal)
                                        resultado.Sucesso = False
                                        validacao = False
                                    End If

                                    ' Decimal places are checked for every document type except
                                    ' 29.
                                    If Not tipoDocProcesso = 29 Then 'Diferente de processo do tipo - emissão de NF
                                        'Verifica se o campo quantidade tem casas decimais permitida de acordo 
                                        ' com a configuração do sistema
                                        pos = InStr(oitemproc_si.Qtde_itsi, ",")
                                        ' The digits after the comma are cut again after the
                                        ' allowed count, and any nonzero remainder fails. Example:
                                        ' with casasDecQtde = 3, "12,3450" leaves "0" and passes,
                                        ' while "12,3456" leaves "6" and fails.
                                        If pos > 0 AndAlso MetodosGerais.Dbl(Mid(Mid(oitemproc_si.Qtde_itsi, pos + 1), casasDecQtde + 1)) > 0 Then
                                            resultado.AddMensagem("A quantidade do vínculo PL possui casas decimais que ultrapassam a configurada no sistema (" & casasDecQtde & ")  " & xLocal)
                                            resultado.Sucesso = False
                                            validacao = False
                                        End If
                                        'Verifica se o campo preço tem casas decimais permitida de acordo 
                                        ' com a configuração do sistema
                                        pos = InStr(oitemproc_si.Preco_itsi, ",")
                                        ' Verba prices always allow 2 decimal places, and other
                                        ' types use the configured price precision.
                                        If pos > 0 Then
                                            If rec.Fields("G1G2_ins").Value <> 2 Then
                                                casas = casasDecPreco
                                            Else
                                                casas = 2
                                            End If
                                            If MetodosGerais.Dbl(Mid(Mid(oitemproc_si.Preco_itsi, pos + 1), casas + 1)) > 0 Then
                                                If rec.Fields("G1G2_ins").Value = 2 Then
                                                    resultado.AddMensagem("O preço do vínculo PL possui casas decimais que ultrapassam a quantidade permitida para vínculo do tipo <2 - Verba>. " &
                                                                          " Quantidade de casas decimais permitida <" & casas & ">  " & xLocal)
                                                Else
                                                    resultado.AddMensagem("O preço do vínculo PL possui casas decimais que ultrapassam a configurada no sistema (" & casas & ")  " & xLocal)
                                                End If
                                                resultado.Sucesso = False
                                                validacao = False
                                            End If
                                        End If
                                    End If
                                    ccust = String.Empty
                                    ' Validações Cat insumo - Comp/Ins X Controle
                                    mensagem = categorias.validarCategorias(oitemproc_si.Empresa_itsi, oitemproc_si.Obra_itsi, rec("CatIns_ins").Value & "", oitemproc_si.InsumoProc_itsi, oitemproc_si.InsumoPL_itsi, False, 0, False)

                                    If Not String.IsNullOrEmpty(mensagem) Then
                                        resultado.AddMensagem(mensagem)
                                        resultado.Sucesso = False
                                        validacao = False
                                    End If

                                    ' Only a link that passed every check above is added to the
                                    ' pending SI.
                                    If validacao Then
                                        ' Type 1 sends the quantity itself. Otherwise the value is
                                        ' quantity times price, rounded to 2 places through Format
                                        ' and parsed back. Example: 1 × 1234.567 becomes 1234.57.
                                        If rec("G1G2_ins").Value = 1 Then
                                            qtde = oitemproc_si.Qtde_itsi
                                        Else
                                            qtde = Convert.ToDouble(Decimal.Parse(Format(oitemproc_si.Qtde_itsi * oitemproc_si.Preco_itsi, "###,###,###,###,##0.00")))
                                            'Verba
                                        End If

                                        ' Every accepted link of every item goes into the one
                                        ' oSiPend instance, so the final validation sees them all
                                        ' together.
                                        oSiPend.AdicionarSIGerar(oitemproc_si.Empresa_itsi, oitemproc_si.Obra_itsi, oitemproc_si.Item_itsi,
                                                                 oitemproc_si.Contrato_itsi, oitemproc_si.Prod_itsi, oitemproc_si.Comp_itsi,
                                                                 oitemproc_si.InsumoPL_itsi, oitemproc_si.PLMes_itsi, qtde,
                                                                 rec("G1G2_ins").Value, 0, oitemproc_si.InsumoProc_itsi)

                                        ' Marks that at least one link was accepted. Without any,
                                        ' the plan-versus-SI validation is not run at all.
                                        siValido = True

                                    End If
                                End If

                            Else
                                resultado.AddMensagem("Vínculo PL não foi encontrado no planejamento da obra. Verifique os dados informados.  " & xLocal)
                                resultado.Sucesso = False
                            End If
                        End If
                    Next
                Else
                    '- Para insumo que não passa pela SI (Tipo Ins <> 2 ou caso de Ins do tipo 2 mas que não esta passando pela Si
                    resultado.AddMensagem("Não foi informado vínculo de planejamento para o item <" + oItemProc.Itens_proc.CodInsProc_Item + "> .")
                    resultado.Sucesso = False
                End If

                ' Contract-item links are checked only for duplicates, and only when the contract
                ' is linked by item.
                If oItemProc.ListaAdContSi.Count > 0 Then
                    For Each oItemProc_AdSi As AdContSiInfo In oItemProc.ListaAdContSi
                        xLocal = "Empresa: " & oItemProc_AdSi.Empresa_AdSi & "  Obra: " & oItemProc_AdSi.Obra_AdSi & "  Insumo do processo: " & oItemProc_AdSi.InsumoProc_AdSi & "  Mês PL: " & _
                            CDate(oItemProc_AdSi.PLMes_AdSi).ToString("MM/yyyy") & "  Composição: " & oItemProc_AdSi.Comp_AdSi & "  Item: " & _
                            oItemProc_AdSi.Item_AdSi & "  Produto: " & oItemProc_AdSi.Prod_AdSi & "  Insumo PL: " & oItemProc_AdSi.InsumoPL_AdSi

                        If contratoVinculadoPorItem Then

                            ' Appended directly to the context text, with no separator before it.
                            xLocal &= "Item Contrato: " & oItemProc_AdSi.ItemCont_AdSi
                            ' The match uses ten keys, including the contract item and contract
                            ' number. Count > 1 includes the link itself.
                            If oItemProc.ListaAdContSi.Where(Function(w) (w.Empresa_AdSi = oItemProc_AdSi.Empresa_AdSi) _
                                                             AndAlso (w.Obra_AdSi = oItemProc_AdSi.Obra_AdSi) _
                                                             AndAlso (w.Item_AdSi = oItemProc_AdSi.Item_AdSi) _
                                                             AndAlso (w.ItemCont_AdSi = oItemProc_AdSi.ItemCont_AdSi) _
                                                             AndAlso (w.Contrato_AdSi = oItemProc_AdSi.Contrato_AdSi) _
                                                             AndAlso (w.NumContrato_AdSi = oItemProc_AdSi.NumContrato_AdSi) _
                                                             AndAlso (w.Prod_AdSi = oItemProc_AdSi.Prod_AdSi) _
                                                             AndAlso (w.Comp_AdSi = oItemProc_AdSi.Comp_AdSi) _
                                                             AndAlso (w.InsumoPL_AdSi = oItemProc_AdSi.InsumoPL_AdSi) _
                                                             AndAlso (w.PLMes_AdSi = oItemProc_AdSi.PLMes_AdSi)).Count > 1 Then
                                resultado.AddMensagem("O item <" + oItemProc_AdSi.InsumoProc_AdSi.ToString +
                                                              "> possui vínculo Pl informado mais de uma vez, para o mesmo item de contrato. " & xLocal & vbNewLine & vbNewLine)
                                resultado.Sucesso = False
                                resultado2.Sucesso = False
                                ' Stops scanning this item's contract links after the first
                                ' duplicate, so it is reported once.
                                Exit For
                            End If
                        End If


                    Next
                End If

            Next

            ' Runs even if other messages were already collected, as long as at least one link was
            ' accepted.
            If siValido Then
                ' -------------------------------------------------
                ' Validações específicas do plan X SI
                ' --------------------------------------------------
                oSiPend.PermiteTransfVerbaEntreInsumos = True
                ' The second argument is true when the last link looked up was of type 2, Verba.
                oSiPend.Validar(Not contratoPossuiPl, g1g2 = 2, False, tipoUtilizacaoPlan)
                ' Any non-blank text from the pending-SI validation is a failure.
                If Not Trim(oSiPend.MensagemValidacao) = "" Then
                    resultado.AddMensagem(oSiPend.MensagemValidacao)
                    resultado.Sucesso = False
                Else
                    'Verifica a existencia de insumos do plan. X SI, com saldo a fazer, para que possam ser acionados
                    ' pela rotina de transf. de verbas.
                    If oSiPend.ExisteInsumosParaTransfVerba Then
                        oSiPendValidacao = oSiPend
                    End If
                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' For each process item, gathers physical-control messages; all items are checked before
    ''' returning.
    ''' </summary>
    <ComVisible(False)>
    Public Function ValidarControleFisicoProcIntegrar(ByVal insumosProc As List(Of ItensProcessoPagamento),
                                                 Optional ByVal usuario As String = "", Optional ByVal processoReqCompra As Boolean = False) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim resultadoFinal As New ResultadoExecucao
        ' One instance serves all items and the later update.
        Dim InsumoCompraControleFisico As New InsumoCompraControleFisico

        Try
            resultadoFinal.Sucesso = True

            For Each itemProc As ItensProcessoPagamento In insumosProc
                resultado = InsumoCompraControleFisico.ObterDadosItemConFisicoProcIntegrar(itemProc.Itens_proc.Empresa_item, itemProc.Itens_proc.ObraProc_Item, itemProc.Itens_proc.CodInsProc_Item,
                                                                                itemProc.Itens_proc.UnidProc_Item, itemProc.Itens_proc.QtdeProc_Item,
                                                                                itemProc.Itens_proc.ValUnitProc_Item, processoReqCompra)

                ' A non-empty message from an item marks the whole result as failed but does not
                ' stop the loop.
                If Not String.IsNullOrEmpty(resultado.Mensagem) Then
                    resultadoFinal.AddMensagem(resultado.Mensagem)
                    resultadoFinal.Sucesso = False
                End If
            Next

            'Atualiza o vínculo no Controle Físico
            If Not String.IsNullOrEmpty(usuario) Then
                ' With an empty user, nothing is updated and the call is a pure check. With a
                ' user, the update runs only when every item passed and there is something in the
                ' consumption list.
                If resultadoFinal.Sucesso Then
                    If InsumoCompraControleFisico.CountListaConsumoInsumo > 0 Then InsumoCompraControleFisico.AtualizarVinculoControleFisico(usuario)
                Else
                    Return resultadoFinal
                End If
            End If

            Return resultadoFinal

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns success whenever the check call returns, so a failure can only surface as an
    ''' exception thrown from VerificarDistribuicaoAcrescDesc, which is rethrown.
    ''' </summary>
    Public Function ValidarDistribuicaoAcrescDescProcIntegrar(ByVal processo As ProcessoPagamento) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim SiAprov As New GerSiAprov

        Try
            SiAprov.VerificarDistribuicaoAcrescDesc(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.Dados_proc.Num_Proc)

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    '<summary>
    'Verifica se para cada insumo do processo existe uma SI com a mesma data, aprovada e ainda não utilizada em processo
    'para composições e insumos de GND.
    '</summary>
    <ComVisible(False)>
    Public Function ValidarFechamentoMesObra(ByVal insumosProc As List(Of ItensProcessoPagamento)) As ResultadoExecucao

        ' Each item is checked against the SI month closing, and every item's message is
        ' collected. An empty list returns success.
        Dim resultado As New ResultadoExecucao
        Dim resultadoFinal As New ResultadoExecucao
        Dim gerproc As New GerProcessoPagamento

        Try
            resultadoFinal.Sucesso = True

            For Each itemProc As ItensProcessoPagamento In insumosProc
                resultado = gerproc.ValidarSIFechamentoMes(itemProc.Itens_proc.Empresa_item, itemProc.Itens_proc.ObraProc_Item, itemProc.Itens_proc.NumProc_Item, itemProc.Itens_proc.CodInsProc_Item)

                If Not String.IsNullOrEmpty(resultado.Mensagem) Then
                    resultadoFinal.AddMensagem(resultado.Mensagem)
                    resultadoFinal.Sucesso = False
                End If
            Next

            Return resultadoFinal

        Catch ex As Exception
            Throw
        End Try
    End Function

    'Verifica se a obra foi novamente replanejada (Replanejamento Geral por exemplo)
    'Foi considerado no sistema apenas fechamento de mês
    'Cenário onde FM TP1 no mes 10, faz o replanejamento da Obra, onde o FM foi estornado
    'e TP2 tenta integrar um processo pois no mes 10 o FM não esta ativo. Caso seja feito um
    'novo FM mais a frente em outro mês, o item em questão voltaria a fazer parte das integrações
    'de processo da Contabilidade. Com esta rotina a integração é bloqueada até que o FM seja
    'feito novamente.
    Public Function ValidarReplanejamento(ByVal processo As ProcessoPagamento) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim gerenciadorObras As New GerObras

        Try
            resultado.Sucesso = True

            ' Blocks the payment request while the replanning of the process's company and work is
            ' not recorded.
            If Not gerenciadorObras.GravouReplanejamento(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc) Then
                resultado.Sucesso = False
                resultado.AddMensagem("Não será possível solicitar o pagamento. O replanejamento ainda não foi gravado.")
                Return resultado
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' tipoMensagem is an output: 0 means nothing is missing, 1 the payable history, 2 the paid
    ''' history, and 3 both.
    ''' </summary>
    <ComVisible(False)>
    Public Function ValidarHistoricoContabil(ByVal listaParcelas As List(Of Parc_ProcInfo), ByVal tipoDocProcesso As Byte, ByRef tipoMensagem As Byte) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim resultadoFinal As New ResultadoExecucao
        Dim GerProcessoPagamento As New GerProcessoPagamento
        Dim gerUAU As New GerConfiguracoesUAU
        Dim eParcela As New Parc_ProcInfo
        Dim histoContabil As Boolean
        ' Reset before the Try, so a caller always gets 0 when the list is empty or the setting is
        ' off.
        tipoMensagem = 0

        Try
            resultadoFinal.Sucesso = True

            ' A null or empty list passes without reading the configuration.
            If listaParcelas Is Nothing OrElse listaParcelas.Count = 0 Then
                Return resultadoFinal
            End If

            ' The setting is read once, from the first parcel's company, and applies to every
            ' parcel in the list.
            histoContabil = (gerUAU.ConsultaConfigEmpresa(listaParcelas.FirstOrDefault().Empresa_proc, "WHistoricoContabil", "") = "Sim")

            For Each eParcela In listaParcelas

                If histoContabil Then
                    tipoMensagem = 0
                    If String.IsNullOrEmpty(eParcela.HistLanc_Proc) Then
                        tipoMensagem = 1
                    End If
                    ' Document type 13 is exempt from the paid history. Example: both histories
                    ' empty on a type 1 document gives 1 and then 3.
                    If tipoDocProcesso <> 13 AndAlso String.IsNullOrEmpty(eParcela.HistLancPago_Proc) Then
                        tipoMensagem = If(tipoMensagem = 0, 2, 3)
                    End If
                End If

                Select Case tipoMensagem
                    Case 1 : resultado.AddMensagem("Histórico contábil a pagar é obrigatório, conforme configuração do sistema.")
                    Case 2 : resultado.AddMensagem("Histórico contábil pago é obrigatório, conforme configuração do sistema.")
                    Case 3 : resultado.AddMensagem("Histórico contábil a pagar e pago são obrigatórios, conforme configuração do sistema.")
                End Select

                ' Stops at the first parcel with a missing history, so tipoMensagem describes that
                ' parcel.
                If Not String.IsNullOrEmpty(resultado.Mensagem) Then
                    Exit For
                End If

            Next

            ' The explanation of where the setting lives is appended only when a history was
            ' missing.
            If Not String.IsNullOrEmpty(resultado.Mensagem) Then
                resultadoFinal.AddMensagem(resultado.Mensagem)
                resultadoFinal.AddMensagem(" ")
                resultadoFinal.AddMensagem("Configuração: Histórico contábil/complementar obrigatório.")
                resultadoFinal.AddMensagem("Localizada em: Cadastro da empresa --> Config. Fiscais --> Fiscal geral.")
                resultadoFinal.Sucesso = False
            End If

            Return resultadoFinal

        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
