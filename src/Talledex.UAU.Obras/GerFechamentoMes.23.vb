' Handles the planning balances left on verba-type and quantity-type inputs when a construction
' month is closed. The pre-close step loads the inputs with a balance into a shared list field
' (ListaInsumosVerbaComSaldo or ListaInsumosQtdeComSaldo), then validates them according to
' infoVoltaAutomatico.AcaoSaldoSI_va. Depending on that action, validation blocks the close and
' logs the inputs per month, sets DadosParaTransferir, or checks contract links before a discard.
' The action step then moves the balances. Verba balances go to the next month or are spread
' linearly or proportionally over later periods, and are saved together with approved services;
' quantity balances only go to the next month. The pre-close step must run first, because the
' validation and transfer methods read the lists it fills.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.GerConsolidarOutrosEmpreendimentos
Imports Talledex.UAU.Comp.GerObras
Imports Talledex.UAU.Comp.IGerObras
Imports Talledex.UAU.Repositorio


Partial Public Class GerFechamentoMes


    ''' <summary>
    ''' Turns each verba balance of mesFechamento into one InsumoFechadoInfo per distribution period
    ''' found in ListaInsumosVerbaComSaldoDistribuindoPorPeriodoAux for the same key (Empresa, Obra,
    ''' Produto, Contrato, ItemPl, Servico, InsumoPl). Each share is ValorPendente times that
    ''' period's PorcDistribuicaoSaldo. An empty result means no period matched, which the caller
    ''' reports as a failure.
    ''' </summary>
    Private Function MontarListaInsumoVerbaDistribuirLinearOuProporcionalFechamento(ListaInsumosVerba As List(Of InsumosVerbaSaldoPL), mesFechamento As Date, dadosObra As DadosObraFecharMes) As List(Of InsumoFechadoInfo)
        Try
            Dim listaInsumosPlano As New List(Of InsumoFechadoInfo), planoInfo As New InsumoFechadoInfo, gerSi As New GerSi, siPend As New SiPend
            ' This call runs before the loops below read
            ' ListaInsumosVerbaComSaldoDistribuindoPorPeriodoAux, so the periods must be available
            ' by then.
            MontarListaInsumosVerbaComSaldoDistribuindoPorPeriodo(dadosObra)

            Dim totalInsumosMes As Integer, totalInsumosMesCont As Integer, valorTotalGerado As Double
            ' Only balances whose MesFechamento equals the month being closed are distributed;
            ' other entries in the list are ignored.
            For Each itemInsumoVerbaComSaldo In (From x In ListaInsumosVerba
                                                 Where x.MesFechamento = mesFechamento).ToList

                ' The period count for the key is taken with the same filter the inner loop uses,
                ' so the counter reaches this number exactly on the last period of the key. When
                ' the count is zero, the inner loop does not run and the balance produces no
                ' entry.
                totalInsumosMes = (From x In
                                   ListaInsumosVerbaComSaldoDistribuindoPorPeriodoAux
                                   Where
                                      x.Empresa = itemInsumoVerbaComSaldo.Empresa _
                                   And x.Obra = itemInsumoVerbaComSaldo.Obra _
                                   And x.Produto = itemInsumoVerbaComSaldo.Produto _
                                   And x.Contrato = itemInsumoVerbaComSaldo.Contrato _
                                   And x.ItemPl = itemInsumoVerbaComSaldo.ItemPl _
                                   And x.Servico = itemInsumoVerbaComSaldo.Servico _
                                   And x.InsumoPl = itemInsumoVerbaComSaldo.InsumoPl).Count

                ' The counters and valorTotalGerado run across the periods of one key and are
                ' reset when its last period is reached.
                For Each itemInsumoVerbaComSaldoHoje In (From x In
                                                             ListaInsumosVerbaComSaldoDistribuindoPorPeriodoAux
                                                         Where
                                                            x.Empresa = itemInsumoVerbaComSaldo.Empresa _
                                                         And x.Obra = itemInsumoVerbaComSaldo.Obra _
                                                         And x.Produto = itemInsumoVerbaComSaldo.Produto _
                                                         And x.Contrato = itemInsumoVerbaComSaldo.Contrato _
                                                         And x.ItemPl = itemInsumoVerbaComSaldo.ItemPl _
                                                         And x.Servico = itemInsumoVerbaComSaldo.Servico _
                                                         And x.InsumoPl = itemInsumoVerbaComSaldo.InsumoPl)
                    'Gera o item do insumo a ser planejado.
                    planoInfo = New InsumoFechadoInfo
                    planoInfo.Empresa_if = itemInsumoVerbaComSaldo.Empresa
                    planoInfo.Obra_if = itemInsumoVerbaComSaldo.Obra
                    planoInfo.Prod_if = itemInsumoVerbaComSaldo.Produto
                    planoInfo.Contrato_if = itemInsumoVerbaComSaldo.Contrato
                    planoInfo.Item_if = itemInsumoVerbaComSaldo.ItemPl
                    planoInfo.Comp_if = itemInsumoVerbaComSaldo.Servico
                    planoInfo.Ins_if = itemInsumoVerbaComSaldo.InsumoPl
                    ' MesPl_if receives the target period's month, while MesVo_if keeps the month
                    ' the balance came from.
                    planoInfo.MesPl_if = itemInsumoVerbaComSaldoHoje.MesFechamento
                    planoInfo.MesVo_if = itemInsumoVerbaComSaldo.MesFechamento
                    ' Example: a balance of 100 with PorcDistribuicaoSaldo 0.5 and 0.5 gives 50
                    ' and 50. With three shares of 1/3 each, if ArredN returns 33.33 for every
                    ' share, the shares add up to 99.99.
                    planoInfo.Valor_if = (ArredN((itemInsumoVerbaComSaldo.ValorPendente * itemInsumoVerbaComSaldoHoje.PorcDistribuicaoSaldo), 2))
                    valorTotalGerado = valorTotalGerado + planoInfo.Valor_if
                    totalInsumosMesCont = totalInsumosMesCont + 1
                    listaInsumosPlano.Add(planoInfo)
                    ' Marks the last period of the current key; this is where the remainder is
                    ' settled and the accumulators are cleared for the next key.
                    If totalInsumosMes = totalInsumosMesCont Then

                        ' The last share absorbs any difference between the balance and the sum of
                        ' the shares. With the 1/3 example, 100 − 99.99 = 0.01 is added, so the
                        ' share becomes ArredN(33.333… + 0.01, 2). The comparison is an exact
                        ' Double equality.
                        If (Not (valorTotalGerado = itemInsumoVerbaComSaldo.ValorPendente)) Then
                            planoInfo.Valor_if = (ArredN((itemInsumoVerbaComSaldo.ValorPendente * itemInsumoVerbaComSaldoHoje.PorcDistribuicaoSaldo) + (itemInsumoVerbaComSaldo.ValorPendente - valorTotalGerado), 2))
                        End If
                        ' Without this reset, the next key's shares would be compared against a
                        ' running total that still includes this key's values.
                        valorTotalGerado = 0.0
                        totalInsumosMes = 0
                        totalInsumosMesCont = 0
                    End If

                Next
            Next
            ' Entries appear grouped by balance and, within each balance, in the order of the
            ' matching Aux entries.
            Return listaInsumosPlano
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Loading must come before validation, because ValidacoesInsumosVerbaComSaldo reads only the
    ''' ListaInsumosVerbaComSaldo field that CarregarListasInsumosVerbaComSaldo fills.
    ''' </summary>
    Private Function ExecutarAcoesPreFechamentoInsumosVerbaComSaldo(dadosObraFecharMes As DadosObraFecharMes, mesFechamento As Date) As ResultadoExecucao
        Try
            Dim resultExec As New ResultadoExecucao
            resultExec.Sucesso = True

            'Carrega as listas de insumos que estao com verbas e saldo para serem validados.
            CarregarListasInsumosVerbaComSaldo(dadosObraFecharMes, mesFechamento)

            ' The local resultExec is never returned; the outcome comes entirely from the
            ' validation.
            Return ValidacoesInsumosVerbaComSaldo(dadosObraFecharMes)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the verba transfer only for the transfer and discard actions. For Bloquear or any other
    ''' value, it returns the initial result with Sucesso = True and does nothing.
    ''' </summary>
    Function ExecutarAcoesInsumosVerbaComSaldo(dadosObra As DadosObraFecharMes, mesFechamento As Date) As ResultadoExecucao
        Try
            Dim resultExec As New ResultadoExecucao, GerProcessoPagamento As New GerProcessoPagamento

            resultExec.Sucesso = True

            ' Transferir saldo insumo verba
            Select Case dadosObra.infoVoltaAutomatico.AcaoSaldoSI_va
                Case EnumeradoresFech.EnumSiSaldo.transProxMes,
                     EnumeradoresFech.EnumSiSaldo.transProporcional,
                     EnumeradoresFech.EnumSiSaldo.transLinear,
                     EnumeradoresFech.EnumSiSaldo.excluir
                    resultExec = TransferirSaldoInsumoVerba(dadosObra, mesFechamento)
            End Select

            Return resultExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the rows to save and writes them in one call to GravarDistribuicaoInsumoVerba. The
    ''' rows are approved services executed before the month (only when AcaoServicoNaoAcompanhado_va
    ''' is 2) plus the distributed verba balances. The save still runs when there are no verba
    ''' balances, with an empty input array.
    ''' </summary>
    Private Function TransferirSaldoInsumoVerba(dadosObra As DadosObraFecharMes, mesFechamento As Date) As ResultadoExecucao
        Try
            Dim resultExec As New ResultadoExecucao, listaInsumosPlano As New List(Of InsumoFechadoInfo), GeracaoTransferenciaVerba As New GeracaoTransferenciaVerba
            Dim listaServicosPlano As New List(Of ServicoFechadoInfo)
            resultExec.Sucesso = True

            ' Services qualify only if their DataExecucao is strictly earlier than mesFechamento.
            If (dadosObra.infoVoltaAutomatico.AcaoServicoNaoAcompanhado_va = 2) Then
                listaServicosPlano.AddRange((From list In ListaServicosAprovados
                                             Where
                                                list.DataExecucao < mesFechamento
                                             Select list))
            End If

            ' When ListaInsumosVerbaComSaldo is empty, the distribution is skipped and
            ' listaInsumosPlano stays empty.
            If ListaInsumosVerbaComSaldo.Count > 0 Then

                Select Case dadosObra.infoVoltaAutomatico.AcaoSaldoSI_va
                    Case EnumeradoresFech.EnumSiSaldo.transProxMes,
                         EnumeradoresFech.EnumSiSaldo.excluir
                        ' Next-month transfer and discard share one builder, which receives the
                        ' action value. The target month is MesSubsequente of the first entry in
                        ' listaMesesFechamento, so that list must not be empty, or First throws.
                        listaInsumosPlano = MontarListaInsumoVerbaDistribuirFechamento(ListaInsumosVerbaComSaldo, mesFechamento, (From x In dadosObra.listaMesesFechamento).First.MesSubsequente, dadosObra.infoVoltaAutomatico.AcaoSaldoSI_va)

                    Case EnumeradoresFech.EnumSiSaldo.transLinear,
                         EnumeradoresFech.EnumSiSaldo.transProporcional
                        ' Linear and proportional distribution both use the per-period
                        ' percentages; the difference between them lies in how those percentages
                        ' were prepared, not in this method.
                        listaInsumosPlano = MontarListaInsumoVerbaDistribuirLinearOuProporcionalFechamento(ListaInsumosVerbaComSaldo, mesFechamento, dadosObra)

                        ' With balances present but no planned periods, nothing is saved and the
                        ' method returns early, before GravarDistribuicaoInsumoVerba.
                        If listaInsumosPlano.Count = 0 Then
                            resultExec.Sucesso = False
                            resultExec.Mensagem = "Não foi possível realizar o fechamento do mês, pois não há planejamento dos insumos para os meses a serem distribuídos."

                            ' The Mensagem setter appends, so the month details follow the generic
                            ' message, and only when distribution months are known.
                            If (Not IsNothing(dadosObra) AndAlso
                                Not IsNothing(dadosObra.listaMesesDistribTransfSaldoSI) AndAlso
                                dadosObra.listaMesesDistribTransfSaldoSI.Count > 0) Then

                                ' Both month lines come from the first entry of
                                ' listaMesesDistribTransfSaldoSI: its Mes, converted to Date,
                                ' gives the start month.
                                resultExec.Mensagem =
                                    $"Mês inicial da distribuição: {CType((From x In dadosObra.listaMesesDistribTransfSaldoSI).First.Mes, Date).ToString("MM/yyyy")}"

                                ' The end month is that same first entry's MesSubsequente,
                                ' formatted as MM/yyyy.
                                resultExec.Mensagem =
                                    $"Mês final da distribuição: {(From x In dadosObra.listaMesesDistribTransfSaldoSI).First.MesSubsequente.ToString("MM/yyyy")}"
                            End If

                            Return resultExec
                        End If

                End Select
            End If

            ' The services array, the inputs array and _rsServicoAnteriorBkp are passed together,
            ' so both kinds of rows are written in a single call.
            resultExec = GeracaoTransferenciaVerba.GravarDistribuicaoInsumoVerba(listaServicosPlano.ToArray, listaInsumosPlano.ToArray, _rsServicoAnteriorBkp, usuario)
            If Not resultExec.Sucesso Then Return resultExec
            ' Success is set once the save has succeeded.
            resultExec.Sucesso = True

            Return resultExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replaces the ListaInsumosVerbaComSaldo field with a freshly built list for the month; later
    ''' validation and transfer work on this snapshot.
    ''' </summary>
    Private Sub CarregarListasInsumosVerbaComSaldo(dadosObra As DadosObraFecharMes, mesFechamento As Date)
        Try
            Dim GerPlanejamento As New GerPlanejamento

            ListaInsumosVerbaComSaldo = MontarListaInsumosVerbaComSaldo(dadosObra, mesFechamento)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation depends on the action configured for the balance. Only Bloquear can turn Sucesso
    ''' to False; the other actions can only set DadosParaTransferir.
    ''' </summary>
    Private Function ValidacoesInsumosVerbaComSaldo(dadosObra As DadosObraFecharMes) As ResultadoExecucao
        Try
            Dim resultExec As New ResultadoExecucao With {.Sucesso = True}
            resultExec.Sucesso = True

            ' Verifica se existe saldo de insumos com verba que deverá ser movimentado na obra
            Select Case dadosObra.infoVoltaAutomatico.AcaoSaldoSI_va

                ' Blocks the close and logs the inputs whenever the loaded list is not empty; an
                ' empty list keeps Sucesso = True.
                Case EnumeradoresFech.EnumSiSaldo.Bloquear
                    resultExec = MontarMensagemBloqueioInsumosVerbaComSaldo(ListaInsumosVerbaComSaldo, dadosObra)

                Case EnumeradoresFech.EnumSiSaldo.transProxMes,
                     EnumeradoresFech.EnumSiSaldo.transLinear,
                     EnumeradoresFech.EnumSiSaldo.transProporcional
                    ' The flag is only ever set to True here, never cleared, so an earlier True is
                    ' kept.
                    If ListaInsumosVerbaComSaldo.Count > 0 Then dadosObra.DadosParaTransferir = True

                Case EnumeradoresFech.EnumSiSaldo.excluir
                    ' Contracts are looked up only when no earlier step has already flagged data
                    ' to transfer, which avoids one lookup per input.
                    If dadosObra.DadosParaTransferir = False Then
                        dadosObra.DadosParaTransferir = ValidacoesDescartarSaldoInsVincContrato(ListaInsumosVerbaComSaldo)
                    End If

            End Select

            Return resultExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the text block for one input. It ends with a blank line so that consecutive blocks
    ''' stay separated when concatenated in the blocking log.
    ''' </summary>
    Private Function MontarMensagemDadosInsumoVerbaComSaldo(dadosInsumo As InsumosVerbaSaldoPL) As String
        Try
            Dim msg As String = "Insumo: " & dadosInsumo.InsumoPl & " - " & dadosInsumo.DescInsumoPl & VbCrLf
            msg = msg & "Serviço: " & dadosInsumo.Servico & " - " & dadosInsumo.DescServico & VbCrLf
            msg = msg & "Produto: " & dadosInsumo.Produto & VbCrLf
            msg = msg & "Contrato: " & dadosInsumo.Contrato & VbCrLf
            msg = msg & "Item: " & dadosInsumo.ItemPl & VbCrLf
            ' The month is concatenated with the default Date-to-String conversion, unlike the
            ' MM/yyyy format used in the service message.
            msg = msg & "Mês: " & dadosInsumo.MesFechamento & VbCrLf
            msg = msg & "Saldo: " & dadosInsumo.ValorPendente & VbCrLf & VbCrLf

            Return msg
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The service description is not taken from PlanServInfo. It is fetched from GerPlanTotal
    ''' using the full key (empresa, obra, item, serviço, produto, contrato). Empresa and obra
    ''' descriptions come from _descEmpresa and _descObra.
    ''' </summary>
    Private Function MontarMensagemDadosServico(dadosServ As PlanServInfo, mesSubsequente As Date) As String
        Try
            Dim msg As String, GerPlanTotal As New GerPlanTotal

            msg = "Empresa: " & dadosServ.Empresa_pls & " - " & _descEmpresa & VbCrLf
            msg = msg & "Obra: " & dadosServ.Obra_pls & " - " & _descObra & VbCrLf
            ' ConsultarPlanTotalPorChave runs once per message, so building messages for many
            ' services costs one query each.
            msg = msg & "Serviço: " & dadosServ.Serv_pls & " - " & GerPlanTotal.ConsultarPlanTotalPorChave(dadosServ.Empresa_pls, dadosServ.Obra_pls, dadosServ.Item_pls, dadosServ.Serv_pls, dadosServ.Prod_pls, dadosServ.Contrato_pls).Descr_plt & VbCrLf
            msg = msg & "Produto: " & dadosServ.Prod_pls & VbCrLf
            msg = msg & "Contrato: " & dadosServ.Contrato_pls & VbCrLf
            msg = msg & "Item: " & dadosServ.Item_pls & VbCrLf
            msg = msg & "Mês: " & mesSubsequente.ToString("MM/yyyy") & VbCrLf & VbCrLf & VbCrLf

            Return msg
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Produces a failing result with a header, and writes one AddLogFechamentoAutomatico entry
    ''' (code 6) per distinct MesFechamento. Each entry holds the header text followed by the
    ''' details of that month's inputs.
    ''' </summary>
    <ComVisible(False)>
    Function MontarMensagemBloqueioInsumosVerbaComSaldo(listaInsumosVerba As List(Of InsumosVerbaSaldoPL), dadosObra As DadosObraFecharMes) As ResultadoExecucao
        Try
            Dim str As String = String.Empty, resultExec As New ResultadoExecucao, dataAx As Date = DateTime.MinValue, cont As Integer = 0

            resultExec.Sucesso = True
            ' An empty list returns Sucesso = True with no messages and no log.
            If Not (listaInsumosVerba.Count = 0) Then
                resultExec.AddMensagem("Não foi possível prosseguir com o fechamento do mês. Os insumos de verba listados possuem saldo de planejamento sendo necessário ser transferido ou zerado.")
                ' Empresa and Obra in the header come from the first entry of the unsorted list;
                ' the list is assumed to belong to a single company and project.
                resultExec.AddMensagem("Empresa: " & (From x In listaInsumosVerba).First.Empresa & " - " & DescEmpresa)
                resultExec.AddMensagem("Obra: " & (From x In listaInsumosVerba).First.Obra & " - " & DescObra)
                resultExec.AddMensagem("")

                ' Sorting by month groups each month's inputs together. Example with months Jan,
                ' Jan and Feb: the Feb item flushes the Jan block holding two inputs, and the last
                ' item logs the Feb block.
                For Each item In (From x In listaInsumosVerba Order By x.MesFechamento).ToList
                    cont = cont + 1

                    ' DateTime.MinValue serves as the "no previous month" marker, so nothing is
                    ' logged before the first item.
                    If (dataAx <> item.MesFechamento And dataAx <> DateTime.MinValue) Then
                        AddLogFechamentoAutomatico(dadosObra, dataAx, 6, resultExec.Mensagem & str, 1, False)
                        str = ""
                    End If
                    str = str & MontarMensagemDadosInsumoVerbaComSaldo(item)
                    ' The last item always flushes its month, because no later month change will
                    ' trigger a log.
                    If (cont = listaInsumosVerba.Count) Then
                        AddLogFechamentoAutomatico(dadosObra, item.MesFechamento, 6, resultExec.Mensagem & str, 1, False)
                        str = ""
                    End If

                    dataAx = item.MesFechamento
                Next

                ' The result fails whenever at least one input has a balance, no matter how many
                ' log entries were written.
                resultExec.Sucesso = False
            End If

            Return resultExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True as soon as one input with TipoPgto = 1 has BuscarVerbaEmContrato greater than
    ''' 0. Otherwise, including for an empty list, it returns False.
    ''' </summary>
    <ComVisible(False)>
    Function ValidacoesDescartarSaldoInsVincContrato(listaInsumosVerba As List(Of InsumosVerbaSaldoPL)) As Boolean
        Try
            Dim valInsumoContrato As Boolean = False, gerContrato As New GerContratos

            If listaInsumosVerba.Count > 0 Then
                ' Only inputs whose TipoPgto is 1 are checked against contracts; all others are
                ' skipped.
                For Each ItemInsumo In (From x In listaInsumosVerba
                                        Where x.TipoPgto = 1).ToList

                    ' The search stops at the first match, so the remaining inputs are never
                    ' queried.
                    If (gerContrato.BuscarVerbaEmContrato(ItemInsumo.Empresa, ItemInsumo.Obra, ItemInsumo.Servico,
                                                          ItemInsumo.InsumoPl, ItemInsumo.ItemPl, ItemInsumo.Contrato, ItemInsumo.Produto, 0) > 0) Then
                        valInsumoContrato = True
                        Exit For
                    End If
                Next
            End If

            Return valInsumoContrato
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Função para carregar os insumos quantitativos com saldo de SiPend.
    Function ConsultarInsumosQtdeComSaldo(empresa As Short, obra As String, mesFechamento As Date) As UAUADODB.Recordset
        ' Returns the quantity-type inputs of a month that have a pending SiPend quantity. Only
        ' rows with G1G2_ins = 1, Tipo_ins other than 1 and PgtoEnc_ins null or 0 are kept, and
        ' the service description comes from PlanTotal.
        Try
            Dim strSQL As New StringBuilder
            Dim compIns As New CompIns

            ' Values are formatted into the SQL text. Single quotes in obra are doubled so the
            ' value stays inside its string literal, and the month is written as MM/dd/yyyy.
            strSQL.Append(String.Format("DECLARE @EmpresaPar SMALLINT;
                        SET @EmpresaPar = {0};
                        DECLARE @ObraPar VARCHAR(5);
                        SET @ObraPar = '{1}';
                        DECLARE @MesPar DATETIME;
                        SET @MesPar = '{2}';
                        SELECT Item_cins,
                                Comp_cins,
                                Descr_plt,
                                Contrato_cins,
                                Prod_cins,
                                Ins_cins,
                                Descr_ins,
                                G1G2_ins,
                                Tipo_ins,
                                Preco_cins,
                                Coef_cins,
                                Qdade_si
                            FROM CompIns
                                INNER JOIN Insumos WITH(NOLOCK)
                                    ON  Insumos.Empresa_ins = CompIns.Empresa_cins
                                    AND Insumos.Obra_ins = CompIns.Obra_cins
                                    AND Insumos.Cod_ins = CompIns.Ins_cins
                                INNER JOIN SiPend
                                    ON  Empresa_si = Empresa_cins
                                    AND Obra_si = Obra_cins
                                    AND Item_si = Item_cins
                                    AND Contrato_si = Contrato_cins
                                    AND Prod_si = Prod_cins
                                    AND Ins_si = Ins_cins
                                    AND PlMes_si = Mes_cins
                                    AND Comp_si = Comp_cins
                                 INNER JOIN PlanTotal
                                    ON  PlanTotal.Empresa_plt = CompIns.Empresa_cins
                                    AND PlanTotal.Obra_plt = CompIns.Obra_cins
                                    AND PlanTotal.Contrato_plt = CompIns.Contrato_cins
                                    AND PlanTotal.Prod_plt = CompIns.Prod_cins
                                    AND PlanTotal.Item_plt = CompIns.Item_cins
                                    AND PlanTotal.Serv_plt = CompIns.Comp_cins
                        WHERE Empresa_cins = @EmpresaPar
                          AND Obra_cins = @ObraPar
                          AND Mes_cins = @MesPar
                          AND G1G2_ins = 1 
                          AND Tipo_ins <> 1
                          AND COALESCE(PgtoEnc_ins, 0) = 0 ",
                                        empresa, Replace(obra, "'", "''"), mesFechamento.ToString("MM/dd/yyyy")))

            ' loadDefaultView runs the query text and fills compIns, whose DefaultView is returned
            ' next.
            compIns.loadDefaultView(strSQL.ToString)

            ' The BusinessEntity cast exposes DefaultView, the recordset that
            ' MontarListaInsumosQtdeComSaldo walks row by row.
            Return DirectCast(compIns, Talledex.UAU.DAL.BusinessEntity).DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Converts each recordset row into an InsumosQuantidadeSaldoPL, taking Empresa and Obra from
    ''' dadosObra and the month from the parameter. With Option Strict Off, field values are
    ''' converted implicitly.
    ''' </summary>
    Private Function MontarListaInsumosQtdeComSaldo(dadosObra As DadosObraFecharMes, mesFechamento As Date) As List(Of InsumosQuantidadeSaldoPL)
        Try
            'Consulta os insumos quantitativos com saldo em após o fechamento.
            Dim rsInsumosOrcamento As UAUADODB.Recordset = ConsultarInsumosQtdeComSaldo(dadosObra.Empresa, dadosObra.Obra, mesFechamento)

            'Montar a lista de insumos quantitativos com saldo.
            Do While Not rsInsumosOrcamento.EOF

                ' Rows are added to the existing ListaInsumosQtdeComSaldo field rather than to a
                ' new list, so that field must already be instantiated.
                ListaInsumosQtdeComSaldo.Add(New InsumosQuantidadeSaldoPL With {.Empresa = dadosObra.Empresa,
                                                                                .Obra = dadosObra.Obra,
                                                                                .InsumoPl = rsInsumosOrcamento.Fields("Ins_cins").Value,
                                                                                .DescInsumoPl = rsInsumosOrcamento.Fields("Descr_ins").Value,
                                                                                .Servico = rsInsumosOrcamento.Fields("Comp_cins").Value,
                                                                                .DescServico = rsInsumosOrcamento.Fields("Descr_plt").Value,
                                                                                .Produto = rsInsumosOrcamento.Fields("Prod_cins").Value,
                                                                                .Contrato = rsInsumosOrcamento.Fields("Contrato_cins").Value,
                                                                                .ItemPl = rsInsumosOrcamento.Fields("Item_cins").Value,
                                                                                .Coeficiente = rsInsumosOrcamento.Fields("Coef_cins").Value,
                                                                                .Preco = rsInsumosOrcamento.Fields("Preco_cins").Value,
                                                                                .QuantidadePendente = rsInsumosOrcamento.Fields("Qdade_si").Value,
                                                                                .MesFechamento = mesFechamento,
                                                                                .TipoInsumo = rsInsumosOrcamento.Fields("Tipo_ins").Value})

                rsInsumosOrcamento.MoveNext()
            Loop

            ' The returned list is the ListaInsumosQtdeComSaldo field itself, which the caller
            ' then assigns back to the same field.
            Return ListaInsumosQtdeComSaldo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills ListaInsumosQtdeComSaldo for the month, which the quantity validation and transfer
    ''' read afterwards.
    ''' </summary>
    Private Sub CarregarListasInsumosQtdeComSaldo(dadosObra As DadosObraFecharMes, mesFechamento As Date)
        Try
            Dim GerPlanejamento As New GerPlanejamento

            ListaInsumosQtdeComSaldo = MontarListaInsumosQtdeComSaldo(dadosObra, mesFechamento)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the quantity balances and validates them, in that order; the validation reads only the
    ''' field filled by the load.
    ''' </summary>
    Private Function ExecutarAcoesPreFechamentoInsumosQtdeComSaldo(dadosObraFecharMes As DadosObraFecharMes, mesFechamento As Date) As ResultadoExecucao
        Try
            Dim resultExec As New ResultadoExecucao
            resultExec.Sucesso = True

            'Carrega as listas de insumos que estao quantitativos com saldo para serem validados.
            CarregarListasInsumosQtdeComSaldo(dadosObraFecharMes, mesFechamento)

            ' The local resultExec is never returned; the outcome comes entirely from the
            ' validation.
            Return ValidacoesInsumosQtdeComSaldo(dadosObraFecharMes)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For quantity inputs, only next-month transfer moves balances; linear, proportional, discard
    ''' and block all return Sucesso = True with no changes.
    ''' </summary>
    Private Function ExecutarAcoesInsumosQtdeComSaldo(dadosObraFecharMes As DadosObraFecharMes, mesFechamento As Date) As ResultadoExecucao
        Try
            Dim resultExec As New ResultadoExecucao With {.Sucesso = True}

            ' The transfer uses _usuario as the acting user.
            Select Case dadosObraFecharMes.infoVoltaAutomatico.AcaoSaldoSI_va
                Case EnumeradoresFech.EnumSiSaldo.transProxMes
                    'Realiza a transferencia do saldo do insumo.
                    resultExec = TransferirSaldoInsumoQtde(dadosObraFecharMes, mesFechamento, _usuario)
            End Select

            Return resultExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For quantity inputs, only Bloquear and next-month transfer are handled; the other actions
    ''' leave the result successful and DadosParaTransferir unchanged.
    ''' </summary>
    Private Function ValidacoesInsumosQtdeComSaldo(dadosObra As DadosObraFecharMes) As ResultadoExecucao
        Try
            Dim resultExec As New ResultadoExecucao With {.Sucesso = True}
            resultExec.Sucesso = True

            ' Only Bloquear can set Sucesso to False here, and only when the quantity list is not
            ' empty.
            Select Case dadosObra.infoVoltaAutomatico.AcaoSaldoSI_va

                Case EnumeradoresFech.EnumSiSaldo.Bloquear
                    resultExec = MontarMensagemBloqueioInsumosQtdeComSaldo(ListaInsumosQtdeComSaldo, dadosObra)

                ' Flags data to transfer only when at least one quantity input has a pending
                ' balance.
                Case EnumeradoresFech.EnumSiSaldo.transProxMes
                    If ListaInsumosQtdeComSaldo.Count > 0 Then dadosObra.DadosParaTransferir = True

            End Select

            Return resultExec
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
