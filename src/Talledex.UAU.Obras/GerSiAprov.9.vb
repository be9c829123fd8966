' Approves the SI items of a transferred process: it walks a temporary recordset of
' contract/advance rows and turns each row into one or more SI items under
' dadosprocAprovSI.NovoProcessoPrincipal in obraDestino. For each row it first derives an amount,
' either a converted quantity (g1g2_tmp = 1) or a two-decimal value. It then takes one of three
' paths: record only the direct-billing link, create a single item without consuming planning, or
' consume pending planning rows month by month, creating one item per planning row used. Every
' created item updates the contract links, direct-billing links and pending planning through
' GerAdiantamentoContrato and MobileIntegration.Utilitarios.UAUObras. The first failure returns a
' ResultadoExecucao carrying the message, and rows already written are not undone here.
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerSiAprov

    ''' <summary>
    ''' Rows must expose the *_tmp fields, Unid_item, Unid_ins, PrecoUnit_item, TotalAdContSi and
    ''' Preco_itsi, and the cursor is consumed to EOF. mesPL must parse with CDate. obra identifies
    ''' the source process and obraDestino the process receiving the items.
    ''' </summary>
    Public Function AprovarSiTransf(rsAdContSiTemp As Recordset, dadosprocAprovSI As DadosProcessoAprovarSi, empresa As Short, obra As String,
                                    obraDestino As String, mesPL As String, usuario As String, Optional transfAdiant As Boolean = False, Optional contrato As Integer = 0, Optional numAdCont As Integer = 0, Optional gerandoDescVincFatDireto As Boolean = False) As ResultadoExecucao
        Try

            Dim resultado As New ResultadoExecucao
            Dim gppc As New GerProcessoPagamento
            Dim itsi As New Itens_Proc
            Dim obr As New Repositorio.Obras
            Dim resDecPrincProc As Tuple(Of Integer, Integer)
            Dim msgRet As String = ""
            Dim gcun As New GerConversaoUnid
            ' Chosen per row from the work's physical (quantity) or financial (value) usage flag.
            ' When set, planning from the requested month onward may be consumed; otherwise only
            ' that exact month may be.
            Dim validaQuantMes As Boolean
            Dim qdadeSiG2 As Double
            Dim vlrDispSiG2 As Double
            Dim sucessoLimitPlt As Boolean
            Dim QdeSiG2Preta As Double
            Dim VlSiG2Preta As Double
            Dim gerPlt As New GerPlanejamento
            Dim filtro As String
            Dim rsSiG2PendCriado As Recordset
            Dim itContRet As String = ""
            Dim tipoCustoInfo As Boolean
            Dim gerAdContrato As New GerAdiantamentoContrato
            ' Running total of quantity or value actually taken from planning rows for the current
            ' source row; it feeds the "available" and "missing" lines of the failure message.
            Dim auxAux As Double = 0

            Dim subGerado As Boolean = False

            Dim qtdeSI As Double
            Dim sucesso As Boolean
            Dim msgValLimitPlnt As String

            ' When no PL contract is found for this contract, every row later gets an explicit
            ' pending-planning limit check before items are created.
            If CBool(New GerContratos().ConsultarContratoPLPorContratos(empresa, obra, CStr(contrato)).RowCount = 0) Then '16/09/2023 [PROD-1526] [Item 2]
                subGerado = True
            End If

            obr = New GerObras().ConsultarObraPorChave(empresa, obra)

            ' Item1 is the decimal count used for quantities and Item2 the count used for unit
            ' prices; both come from the new principal process.
            resDecPrincProc = gppc.RetornaQtdeCasasDecProcesso(empresa, obra, dadosprocAprovSI.NovoProcessoPrincipal)

            While Not rsAdContSiTemp.EOF
                ' Quantity-controlled rows: qtde_tmp2 is converted from the item unit to the input
                ' unit, and the unit price is converted the same way. Either conversion failing
                ' stops the whole method with the converter's message.
                If rsAdContSiTemp.Fields("g1g2_tmp").Value = 1 Then
                    If Not gcun.Converter(0, Dec(rsAdContSiTemp.Fields("qtde_tmp2").Value), qdadeSiG2, _
                    rsAdContSiTemp.Fields("Unid_item").Value, _
                    rsAdContSiTemp.Fields("Unid_ins").Value, _
                    resDecPrincProc.Item1, False, True, msgRet, "") Then
                        'Envia msg retorno
                        resultado.Mensagem = msgRet
                        Return resultado
                    Else
                        msgRet = ""
                        ' msgRet is cleared so that a message from the first conversion does not
                        ' leak into this one or into later calls.
                        If Not gcun.Converter(1, Dec(rsAdContSiTemp.Fields("PrecoUnit_item").Value), vlrDispSiG2, _
                        rsAdContSiTemp.Fields("Unid_item").Value, _
                        rsAdContSiTemp.Fields("Unid_ins").Value, _
                        resDecPrincProc.Item2, False, True, msgRet, "") Then
                            'Envia msg retorno
                            resultado.Mensagem = msgRet
                            Return resultado
                        End If

                    End If

                    '30/05/2022 [PROD-357] [Item 3]
                    validaQuantMes = CBool(obr.TipoUtilFis_Obr)
                Else
                    ' Value-controlled rows are treated as a single unit whose value is qtde_tmp2
                    ' rounded to two decimals, so the amount compared against planning is this
                    ' value.
                    qdadeSiG2 = 1
                    vlrDispSiG2 = Dec(FormatNumber(Dec(rsAdContSiTemp.Fields("qtde_tmp2").Value), 2))

                    '30/05/2022 [PROD-357] [Item 3]
                    validaQuantMes = CBool(obr.TipoUtilFin_Obr)
                End If

                ' Direct-billing discount generation with a known month only records the billing
                ' link for the full derived value. No item is created, no planning is checked, and
                ' the row is not counted toward the failure message.
                If gerandoDescVincFatDireto And Not IsDBNull(rsAdContSiTemp.Fields("mes_tmp").Value) Then
                    itContRet = Trim(rsAdContSiTemp.Fields("insproc_tmp").Value & "")

                    gerAdContrato.InserirAtualizarVinculosFaturamentoDireto(empresa, obraDestino, dadosprocAprovSI.NovoProcessoPrincipal, itContRet, contrato, vlrDispSiG2,
                                                                            rsAdContSiTemp.Fields("serv_tmp").Value, rsAdContSiTemp.Fields("item_tmp").Value, rsAdContSiTemp.Fields("contrato_tmp").Value,
                                                                            rsAdContSiTemp.Fields("produto_tmp").Value, rsAdContSiTemp.Fields("ins_tmp").Value, rsAdContSiTemp.Fields("mes_tmp").Value,
                                                                            numAdCont, Dbl(rsAdContSiTemp.Fields("itemcont_tmp").Value))
                Else
                    ' The limit is checked against the first day of mesPL's month and uses
                    ' quantity for g1g2_tmp = 1 rows and value otherwise. Planning is only
                    ' verified here, not consumed.
                    If subGerado Then '16/09/2023 [PROD-1526] [Item 2]

                        sucessoLimitPlt = gerPlt.VerificarPlPendente(empresa, obraDestino, "01/" & CDate(mesPL).ToString("MM/yyyy"), rsAdContSiTemp.Fields("serv_tmp").Value, rsAdContSiTemp.Fields("ins_tmp").Value, rsAdContSiTemp.Fields("item_tmp").Value,
                                                                   rsAdContSiTemp.Fields("contrato_tmp").Value, rsAdContSiTemp.Fields("produto_tmp").Value,
                                                                   If(rsAdContSiTemp.Fields("g1g2_tmp").Value = 1, Dec(qdadeSiG2), Dec(vlrDispSiG2)),
                                                                   msgRet, False, Nothing, 0, False, 0)

                        If Not sucessoLimitPlt Then
                            resultado.Mensagem = msgRet
                            Return resultado
                        End If
                    End If


                    ' When the advance total does not exceed the item price, one item of quantity
                    ' 1 and value vlrDispSiG2 is created in mes_tmp without looking at pending
                    ' planning. For quantity rows that value is the converted unit price.
                    If rsAdContSiTemp.Fields("TotalAdContSi").Value <= rsAdContSiTemp.Fields("Preco_itsi").Value Then
                        VlSiG2Preta = vlrDispSiG2

                        QdeSiG2Preta = 1

                        sucesso = True

                        msgValLimitPlnt = "" 'Não faz validação de limite do plt neste momento

                        ' The empty limit message and the trailing flags create the item without
                        ' planning consumption, unlike the call inside the planning loop.
                        resultado = MobileIntegration.Utilitarios.UAUObras.CriarItemProcSi(empresa, obraDestino, dadosprocAprovSI.NovoProcessoPrincipal,
                                                 rsAdContSiTemp.Fields("insproc_tmp").Value, rsAdContSiTemp.Fields("item_tmp").Value,
                                                 rsAdContSiTemp.Fields("contrato_tmp").Value, rsAdContSiTemp.Fields("produto_tmp").Value,
                                                 rsAdContSiTemp.Fields("serv_tmp").Value, rsAdContSiTemp.Fields("ins_tmp").Value,
                                                 rsAdContSiTemp.Fields("mes_tmp").Value,
                                                 Dec(QdeSiG2Preta), Dec(VlSiG2Preta), rsAdContSiTemp.Fields("g1g2_tmp").Value, usuario, False, 0, 0,
                                                 msgValLimitPlnt, False, "", False, True)

                        If resultado.Sucesso = False Then Return resultado

                        'Para este caso não controla contrato para adiantamento 21/02/2024
                        gerAdContrato.AtualizarValoresVinculosDeContrato(empresa, contrato, VlSiG2Preta, rsAdContSiTemp.Fields("serv_tmp").Value, rsAdContSiTemp.Fields("item_tmp").Value, rsAdContSiTemp.Fields("contrato_tmp").Value, rsAdContSiTemp.Fields("produto_tmp").Value, rsAdContSiTemp.Fields("ins_tmp").Value)


                        ' Links are recorded against this row's own insproc_tmp and mes_tmp, since
                        ' no planning row supplied a month here.
                        gerAdContrato.InserirAtualizarVinculosFaturamentoDireto(empresa, obraDestino, dadosprocAprovSI.NovoProcessoPrincipal, _
                                                                                rsAdContSiTemp.Fields("insproc_tmp").Value, contrato, _
                                                                                VlSiG2Preta, _
                                                                                rsAdContSiTemp.Fields("serv_tmp").Value, _
                                                                                rsAdContSiTemp.Fields("item_tmp").Value, _
                                                                                rsAdContSiTemp.Fields("contrato_tmp").Value, _
                                                                                rsAdContSiTemp.Fields("produto_tmp").Value, _
                                                                                rsAdContSiTemp.Fields("ins_tmp").Value, _
                                                                                rsAdContSiTemp.Fields("mes_tmp").Value, _
                                                                                numAdCont, Dbl(rsAdContSiTemp.Fields("itemcont_tmp").Value))

                        ' sucesso is True at this point, so the failure block after fimloop is
                        ' skipped and the outer loop moves on to the next source row.
                        GoTo fimloop
                    End If

                    'Insert 30/05/2022 [PROD-357] [Item 3]
                    If validaQuantMes Then
                        ' The month is mes_tmp when present, otherwise mesPL. For example, with
                        ' mes_tmp null and mesPL in March, the filter becomes PlMes_si >= March or
                        ' PlMes_si = March, depending on validaQuantMes.
                        filtro = " AND PlMes_si >= " & FormatarDataBD(CDate(If(IsDBNull(rsAdContSiTemp.Fields("mes_tmp").Value),
                                                                         mesPL, rsAdContSiTemp.Fields("mes_tmp").Value)), False)

                    Else
                        filtro = " AND PlMes_si = " & FormatarDataBD(CDate(If(IsDBNull(rsAdContSiTemp.Fields("mes_tmp").Value),
                                                                         mesPL, rsAdContSiTemp.Fields("mes_tmp").Value)), False)
                    End If
                    '----------------------------

                    rsSiG2PendCriado = gerPlt.ConsultarSiPendente(empresa, obraDestino,
                                                    rsAdContSiTemp.Fields("produto_tmp").Value, rsAdContSiTemp.Fields("contrato_tmp").Value,
                                                    rsAdContSiTemp.Fields("item_tmp").Value, rsAdContSiTemp.Fields("serv_tmp").Value,
                                                    rsAdContSiTemp.Fields("ins_tmp").Value, filtro, Not transfAdiant, False)

                    ' Both counters are reset per source row because qdadeSiG2 and vlrDispSiG2 are
                    ' decremented while planning is consumed and would otherwise mix rows.
                    qtdeSI = 0
                    auxAux = 0

                    ' qtdeSI keeps the original requested amount before consumption starts, so the
                    ' message can later report requested minus consumed.
                    If rsAdContSiTemp.Fields("g1g2_tmp").Value = 1 Then
                        qtdeSI = qdadeSiG2
                    Else
                        qtdeSI = vlrDispSiG2
                    End If

                    ' Stays False if the pending recordset is empty, which leads directly to the
                    ' "not enough planning" message with 0 available.
                    sucesso = False

                    While Not rsSiG2PendCriado.EOF
                        'Verificação Quantidade
                        If rsAdContSiTemp.Fields("g1g2_tmp").Value = 1 Then
                            'Preta
                            If qdadeSiG2 <= Dec(rsSiG2PendCriado.Fields("Qdade_si").Value) Then
                                ' Greedy consumption: if the remaining quantity fits in this
                                ' planning row, all of it is taken and the loop finishes. For
                                ' example, 150 needed against rows of 100 and 80 takes 100, leaves
                                ' 50, then takes 50 from the second row.
                                QdeSiG2Preta = Dec(qdadeSiG2)

                                sucesso = True
                            Else
                                ' The row is exhausted: its whole Qdade_si is taken, the remainder
                                ' is carried to the next planning row, and sucesso stays False.
                                If qdadeSiG2 > Dec(rsSiG2PendCriado.Fields("Qdade_si").Value) Then
                                    QdeSiG2Preta = Dec(rsSiG2PendCriado.Fields("Qdade_si").Value)
                                    qdadeSiG2 = Dec(qdadeSiG2 - QdeSiG2Preta)

                                    sucesso = False
                                End If
                            End If

                            ' Quantity items carry the converted unit price as their value; only
                            ' the quantity varies per planning row.
                            VlSiG2Preta = vlrDispSiG2

                            ' Accumulates the quantity taken, so after the 100 and 50 example
                            ' auxAux equals 150, the requested amount.
                            auxAux = auxAux + QdeSiG2Preta
                        Else
                            'Vermelha
                            'Verificação Valor
                            If vlrDispSiG2 <= Dec(FormatNumber(Dec(rsSiG2PendCriado.Fields("Qdade_si").Value) * Dec(rsSiG2PendCriado.Fields("Preco_si").Value), 2)) Then
                                ' The capacity of a value row is Qdade_si times Preco_si rounded
                                ' to two decimals. A request of 500.00 against a row of 2 × 120.00
                                ' = 240.00 takes 240.00 and leaves 260.00 for the next row.
                                VlSiG2Preta = vlrDispSiG2

                                sucesso = True

                            Else
                                If vlrDispSiG2 > Dec(FormatNumber(Dec(rsSiG2PendCriado.Fields("Qdade_si").Value) * Dec(rsSiG2PendCriado.Fields("Preco_si").Value), 2)) Then
                                    VlSiG2Preta = Dec(FormatNumber(Dec(rsSiG2PendCriado.Fields("Qdade_si").Value) * Dec(rsSiG2PendCriado.Fields("Preco_si").Value), 2))

                                    ' Both operands and the result are rounded to two decimals so
                                    ' repeated subtraction across planning rows does not drift
                                    ' below cent precision.
                                    vlrDispSiG2 = Dec(FormatNumber(Dec(FormatNumber(vlrDispSiG2, 2)) - Dec(FormatNumber(VlSiG2Preta, 2)), 2))

                                    sucesso = False
                                End If
                            End If

                            ' Value items always use quantity 1, and the value taken from the row
                            ' goes into VlSiG2Preta.
                            QdeSiG2Preta = 1

                            auxAux = auxAux + VlSiG2Preta
                        End If

                        ' For transfers of advances, the item code comes from the original
                        ' principal process in obra. If that lookup returns no rows, itContRet
                        ' keeps whatever value it held before.
                        If Not transfAdiant Then '30/10/2023
                            itContRet = Trim(rsAdContSiTemp.Fields("insproc_tmp").Value & "")
                        Else
                            itsi = gppc.ConsultarItensProcPorProcesso(empresa, obra, dadosprocAprovSI.ProcessoPrincipal)
                            If itsi.RowCount <> 0 Then
                                itContRet = Trim(itsi.CodInsProc_Item)
                            End If
                        End If

                        'Gerar Item de Si
                        tipoCustoInfo = If(rsSiG2PendCriado.Fields("ValidarCusto_plt").Value & "" = "", False, rsSiG2PendCriado.Fields("ValidarCusto_plt").Value)

                        ' Unlike the direct path, the item is dated with the planning row's month
                        ' PlMes_si and carries that row's ValidarCusto_plt flag, which is False
                        ' when the field is null or empty.
                        resultado = MobileIntegration.Utilitarios.UAUObras.CriarItemProcSi(empresa, obraDestino, dadosprocAprovSI.NovoProcessoPrincipal,
                                                             itContRet,
                                                             rsAdContSiTemp.Fields("item_tmp").Value,
                                                             rsAdContSiTemp.Fields("contrato_tmp").Value,
                                                             rsAdContSiTemp.Fields("produto_tmp").Value,
                                                             rsAdContSiTemp.Fields("serv_tmp").Value,
                                                             rsAdContSiTemp.Fields("ins_tmp").Value,
                                                             rsSiG2PendCriado.Fields("PlMes_si").Value,
                                                             Dec(QdeSiG2Preta), Dec(VlSiG2Preta),
                                                             rsAdContSiTemp.Fields("g1g2_tmp").Value, usuario, True, 0, 0, "", tipoCustoInfo, "", False, True)

                        If resultado.Sucesso = False Then Return resultado 'Rolar transação

                        'Atualizar SaldosAdCont, caso existir
                        If Not transfAdiant Then '30/10/2023
                            ' Contract balances and direct-billing links are updated only for
                            ' normal approvals, using the value taken from this planning row and
                            ' its month.
                            gerAdContrato.AtualizarValoresVinculosDeContrato(empresa, contrato, VlSiG2Preta, rsAdContSiTemp.Fields("serv_tmp").Value, rsAdContSiTemp.Fields("item_tmp").Value, rsAdContSiTemp.Fields("contrato_tmp").Value, rsAdContSiTemp.Fields("produto_tmp").Value, rsAdContSiTemp.Fields("ins_tmp").Value)

                            'Inserir/Atualizar VinculosFaturamento_Fin
                            gerAdContrato.InserirAtualizarVinculosFaturamentoDireto(empresa, obraDestino, dadosprocAprovSI.NovoProcessoPrincipal, _
                                                                            itContRet, contrato, _
                                                                            VlSiG2Preta, _
                                                                            rsAdContSiTemp.Fields("serv_tmp").Value, _
                                                                            rsAdContSiTemp.Fields("item_tmp").Value, _
                                                                            rsAdContSiTemp.Fields("contrato_tmp").Value, _
                                                                            rsAdContSiTemp.Fields("produto_tmp").Value, _
                                                                            rsAdContSiTemp.Fields("ins_tmp").Value, _
                                                                            rsSiG2PendCriado.Fields("PlMes_si").Value, _
                                                                            numAdCont, Dbl(rsAdContSiTemp.Fields("itemcont_tmp").Value))
                        End If '30/10/2023

                        'Atualizando o PL_SI

                        MobileIntegration.Utilitarios.UAUObras.SIPendGerarSI(empresa, obraDestino, rsAdContSiTemp.Fields("ins_tmp").Value,
                                        rsAdContSiTemp.Fields("serv_tmp").Value, rsAdContSiTemp.Fields("item_tmp").Value,
                                        rsSiG2PendCriado.Fields("PlMes_si").Value, rsAdContSiTemp.Fields("contrato_tmp").Value,
                                        rsAdContSiTemp.Fields("produto_tmp").Value, usuario, False)

                        ' Leaving the loop once the request is fully covered keeps later planning
                        ' rows untouched.
                        If sucesso Then GoTo fimloop

                        ' Reaching this point means the current planning row was exhausted and a
                        ' remainder is still pending.
                        rsSiG2PendCriado.MoveNext()
                    End While

' Reached after the planning loop ends (covered or exhausted) and from the direct-creation path.
fimloop:
                    ' Planning ran out before the request was covered. Items already created for
                    ' consumed rows stay written, and only the message reports the shortfall.
                    If Not sucesso Then
                        ' For example, 150 requested with planning rows of 100 and 30 gives auxAux
                        ' 130 and 20 missing.
                        Dim qtdeFaltante As Double = Dec(qtdeSI - auxAux)

                        resultado.Sucesso = False
                        resultado.Mensagem = "Não existe planejamento suficiente para:"
                        resultado.AddMensagem("")
                        resultado.AddMensagem("Insumo: " & rsAdContSiTemp.Fields("ins_tmp").Value & " - " & rsAdContSiTemp.Fields("descrins_tmp").Value)
                        resultado.AddMensagem("Serviço: " & rsAdContSiTemp.Fields("serv_tmp").Value & " - " & rsAdContSiTemp.Fields("descrserv_tmp").Value)
                        resultado.AddMensagem("Item: " & rsAdContSiTemp.Fields("item_tmp").Value)
                        resultado.AddMensagem("Contrato: " & rsAdContSiTemp.Fields("contrato_tmp").Value)
                        resultado.AddMensagem("Produto: " & rsAdContSiTemp.Fields("produto_tmp").Value)
                        ' The month shown always comes from mesPL, even when the search used the
                        ' row's mes_tmp.
                        resultado.AddMensagem("Mês: " & If(validaQuantMes, "A partir de " & CDate(mesPL).ToString("MM/yyyy"), CDate(mesPL).ToString("MM/yyyy")))

                        ' Labels follow the row's control type; value rows report amounts in the
                        ' same variables used for quantities.
                        If rsAdContSiTemp.Fields("g1g2_tmp").Value = 1 Then
                            resultado.AddMensagem("Quantidade solicitada: " & qtdeSI)
                            resultado.AddMensagem("Quantidade disponível: " & auxAux)
                            resultado.AddMensagem("Quantidade faltante: " & qtdeFaltante)
                        Else
                            resultado.AddMensagem("Valor solicitado: " & qtdeSI)
                            resultado.AddMensagem("Valor disponível: " & auxAux)
                            resultado.AddMensagem("Valor faltante: " & qtdeFaltante)
                        End If

                        ' Quantity rows point the user to "Quantidade" and every other row to
                        ' "Verba".
                        resultado.AddMensagem("Por favor, verifique a " & If(rsAdContSiTemp.Fields("g1g2_tmp").Value <> 1, "Verba", "Quantidade") & " disponível.")

                        Return resultado
                    End If
                End If

                ' Advanced only after a row is fully handled, because every failure above returns
                ' before this point.
                rsAdContSiTemp.MoveNext()
            End While

            ' Sucesso is set only after every source row was processed without an early return; an
            ' empty recordset also ends here as success.
            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so callers see the failing call
            ' rather than this method.
            Throw
        End Try
    End Function

End Class
