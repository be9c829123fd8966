' Moves month-closing planning and stock into the following month.
' TransferirPlanejamentoEstoqueNaoAcompAutomatico turns stock left unapplied in the closing month
' into input compositions under matching untracked services. It queues an insert or update command
' for each pair, runs them in one batch, then generates SIs from the pending list it built and
' writes the planning history. TransferirEstoqueAdiantamentoAutomatico rebuilds advance entries
' for the transferred processes, recalculates percentages per process and generates SIs per month.
' It relies on RefazerAdiantamentoSiTransferencia, which caps each approved advance row read by
' ConsultarSiAprovadaAdiantamentoTransferir. Both return at the first failed SI generation and
' rethrow any exception unchanged.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerFechamentoMes

#Region "Planejamento"
#Region "Transferencia de Planejamento (Fechamento + Insumo não Acompanhado)"
    ''' <summary>
    ''' Reads three sources: stock unapplied in mesFecha, untracked services planned in
    ''' mesSubsequente, and untracked inputs already created. Every stock item is paired with each
    ''' service it matches, and each pair creates or updates one input composition. The list of
    ''' inputs grows as the loop runs, so a later pair with the same key updates the entry an
    ''' earlier pair created.
    ''' </summary>
    Public Function TransferirPlanejamentoEstoqueNaoAcompAutomatico(codigoEmpresa As Integer, codigoObra As String, mesFecha As String, mesSubsequente As String) As Talledex.UAU.Comp.ResultadoExecucao
        Try
            Dim resultadoExec As New Talledex.UAU.Comp.ResultadoExecucao
            Dim listaItensEstoqueNaoAplicado As New List(Of ItensProcNaoAplicados)
            Dim listaInsumosNaoAcompTransferir As New List(Of InsumosTransfNaoAcompanhados)
            Dim cComps As New ComandosSQLNoQuery
            Dim listaServNaoAcomp As New List(Of ServicosNaoAcompanhados)
            Dim cImpPlan As New GerPlanejamento
            ' Reset to 1 for every service and replaced by the service's ProdEquiq only when the
            ' stock item's Tipo is 1 or 2.
            Dim multiplicador As Double = 1
            Dim cProjecao As New ProjecaoSI
            Dim estoqueNaoAplic As EstoqueTemp = Nothing
            Dim planServico As PlanServ = Nothing
            Dim listaCompInsSI As List(Of Repositorio.ItemProcSIInfo) = Nothing
            Dim quantInsumo As Double
            Dim infoCompIns As CompIns = Nothing
            Dim bEnt As New DataSetConverter

            'itens de estoque não aplicados
            estoqueNaoAplic = ConsultarEstoqueNaoAplicadoPorSI(codigoEmpresa, codigoObra, mesFecha, 0)
            listaItensEstoqueNaoAplicado = Me.MontarListaEstoqueNaoAplicado(estoqueNaoAplic)

            'Buscar lista de servicos não acompanhados gerados na transferência de planejamento
            planServico = Me.ConsultarPlanejTransfEstoqueTemp(CStr(codigoEmpresa), codigoObra, mesSubsequente, 0, True)
            listaServNaoAcomp = Me.MontarListaServNaoAcomp(planServico)

            'Buscar insumos não acompanhados criados
            infoCompIns = Me.ConsultarInsumoTransfEstoqueTemp(CStr(codigoEmpresa), codigoObra, 0)
            listaInsumosNaoAcompTransferir = Me.MontarListaInsumosTransf(infoCompIns)


            ' ConsultarSIFrete rows for mesFecha, with both approval filters set to all, become a
            ' typed list. Their Preco_itsi values are summed per stock item below as the
            ' additional cost.
            listaCompInsSI = bEnt.DataTableToList(Of Repositorio.ItemProcSIInfo)(cImpPlan.ConsultarSIFrete(codigoEmpresa, codigoObra, SistemaConstrutor.Enumerados.SiAprov.ecTodas, SistemaConstrutor.Enumerados.SiAprov.ecTodas, "", "", "", mesFecha).GetDataTable(""))

            For Each item In listaItensEstoqueNaoAplicado
                ' Services match a stock item on contract, NumIt, service, product and item. A
                ' stock item with no match produces nothing, and one with several matches produces
                ' an entry per service.
                For Each serv In listaServNaoAcomp.Where(Function(item1) item1.IdContrato = item.Contrato AndAlso item1.NumIt = item.NumIt AndAlso item1.Servico = item.Servico AndAlso item1.Produto = item.Produto AndAlso item1.Item = item.Item).ToList
                    multiplicador = 1
                    If (New Byte() {1, 2}).Contains(CByte(item.Tipo)) Then
                        multiplicador = serv.ProdEquiq
                    End If
                    Dim ins As New InsumosTransfNaoAcompanhados
                    Dim custoAdicImp As Double = 0

                    ' The input is looked up by planning item, ItemPl, service, contract, product
                    ' and service month. Nothing found sends the pair to the creation branch.
                    ins = listaInsumosNaoAcompTransferir.Where(Function(item4) item4.Item = item.InsumoPl AndAlso item4.ItemPl = item.ItemPl AndAlso item4.Servico = serv.Servico AndAlso item4.Contrato = serv.IdContrato AndAlso item4.Produto = serv.Produto AndAlso item4.MesPl = serv.MesPl).Select(Function(ins1) ins1).ToList.FirstOrDefault
                    'inclusão de custo adicional
                    If Not IsNothing(listaCompInsSI) Then
                        ' Matches the SI rows on nine keys, including the stock item's month.
                        ' Summing no rows gives 0, so the cost adds nothing when no row matches.
                        custoAdicImp = listaCompInsSI.FindAll(Function(w) w.Empresa_itsi = item.Empresa AndAlso w.Obra_itsi = item.Obra AndAlso w.Processo_si = item.Processo AndAlso w.InsumoProc_itsi = item.Insumo AndAlso w.Numit_itsi = item.NumIt AndAlso w.Produto_itsi = item.Produto AndAlso w.Servico_itsi = item.Servico AndAlso w.Numcontrato_itsi = item.Contrato AndAlso w.MesPl_itsi = item.Mes).Sum(Function(w) w.Preco_itsi)
                    End If

                    If IsNothing(ins) Then
                        ' Creates the input in the service month right away under "ROOT". The
                        ' composition itself is only queued and written when the batch runs.
                        cImpPlan.CriarInsumoNoMes(item.Empresa, item.Obra, item.InsumoPl, serv.MesPl, "ROOT", False, Nothing, "")
                        ins = New InsumosTransfNaoAcompanhados
                        ' After creating the input, a new entry is built for this service. Its
                        ' price and ItmImp come from an entry found by a looser key of Item and
                        ' ItemPl, and then by ItmImp prefixed with ".".
                        Dim insModelo As InsumosTransfNaoAcompanhados = listaInsumosNaoAcompTransferir.Where(Function(item4) item4.Item = item.InsumoPl AndAlso item4.ItemPl = item.ItemPl).Select(Function(ins1) ins1).ToList.FirstOrDefault
                        If IsNothing(insModelo) Then
                            insModelo = listaInsumosNaoAcompTransferir.Where(Function(item5) item5.ItmImp = "." & item.InsumoPl AndAlso item5.ItemPl = item.ItemPl).Select(Function(ins2) ins2).ToList.FirstOrDefault
                        End If
                        ins.Empresa = item.Empresa
                        ins.Obra = item.Obra
                        ins.Processo = item.Processo
                        ins.InsumoProc = item.InsumoProc
                        ins.Item = item.InsumoPl
                        ins.InsumoPl = item.InsumoPl
                        ins.ItemPl = item.ItemPl
                        ins.Contrato = serv.IdContrato
                        ins.Servico = serv.Servico
                        ins.Produto = serv.Produto
                        If Not IsNothing(insModelo) Then
                            ins.ItmImp = insModelo.ItmImp
                            ins.PrecoIns = insModelo.PrecoIns
                        End If
                        ins.MesPl = serv.MesPl
                        If item.G1G2 = 1 Then
                            ' For G1G2 = 1 the quantity is per service unit, e.g. Quantidade 10,
                            ' QtdeServico 4 and multiplier 2.5 give 10 / (4 * 2.5) = 1. The
                            ' operands are Double, so a zero service quantity yields infinity or
                            ' NaN instead of an exception.
                            ins.QtdeIns = item.Quantidade / (serv.QtdeServico * multiplicador)
                            ins.QtdeOrigIns = ins.QtdeIns
                            ' When the model gave no price, a price is taken from any listed entry
                            ' with the same full key and a nonzero price. Only entries from the
                            ' query or from earlier iterations can supply it.
                            If ins.PrecoIns = 0 Then
                                Dim infoIns2 As New InsumosTransfNaoAcompanhados
                                infoIns2 = listaInsumosNaoAcompTransferir.Where(Function(ins2) ins2.Empresa = item.Empresa AndAlso ins2.Obra = item.Obra AndAlso ins2.Processo = item.Processo AndAlso ins2.InsumoProc = item.InsumoProc AndAlso ins2.ItemPl = item.ItemPl AndAlso ins2.Contrato = serv.IdContrato AndAlso ins2.Servico = serv.Servico AndAlso ins2.Produto = serv.Produto AndAlso ins2.MesPl = serv.MesPl AndAlso ins2.InsumoPl = item.InsumoPl AndAlso ins2.PrecoIns <> 0).Select(Function(ins3) ins3).ToList.FirstOrDefault
                                If Not IsNothing(infoIns2) Then
                                    ins.PrecoIns = infoIns2.PrecoIns
                                End If
                            End If
                        Else
                            ins.QtdeIns = 1
                            ins.QtdeOrigIns = 1
                            ' Other G1G2 values use one unit priced per service unit. For example,
                            ' PrecoAcresDesc 100, CompPrecoReal 20 and no additional cost with
                            ' QtdeServico 4 give 30, which is then scaled by the multiplier.
                            ins.PrecoIns = (item.PrecoAcresDesc + item.CompPrecoReal + custoAdicImp) / serv.QtdeServico()
                            ins.PrecoIns *= multiplicador
                        End If
                        ' Only the boolean after PrecoIns differs from the update branch call,
                        ' False here and True there.
                        cComps.AdicionarComando(MontarInsertUpdateCompIns(ins.Empresa, ins.Obra, ins.ItemPl, ins.Produto, ins.Contrato, ins.Servico, ins.InsumoPl, ins.MesPl, ins.QtdeIns, ins.QtdeOrigIns, ins.PrecoIns, False, "", False))
                        ' Adding the new entry lets the lookup above find it for later stock items
                        ' with the same key, so they take the update branch.
                        listaInsumosNaoAcompTransferir.Add(ins)
                    Else
                        'atualizar os dados do insumo 
                        If item.G1G2 = 1 Then
                            ' Quantities from each further stock item add up on the same entry,
                            ' and QtdeOrigIns follows the running total.
                            ins.QtdeIns += item.Quantidade / (serv.QtdeServico * multiplicador)
                            ins.QtdeOrigIns = ins.QtdeIns
                            If ins.PrecoIns = 0 Then
                                Dim infoIns2 As New InsumosTransfNaoAcompanhados
                                infoIns2 = listaInsumosNaoAcompTransferir.Where(Function(ins2) ins2.Empresa = item.Empresa AndAlso ins2.Obra = item.Obra AndAlso ins2.Processo = item.Processo AndAlso ins2.InsumoProc = item.InsumoProc AndAlso ins2.ItemPl = item.ItemPl AndAlso ins2.Contrato = serv.IdContrato AndAlso ins2.Servico = serv.Servico AndAlso ins2.Produto = serv.Produto AndAlso ins2.MesPl = serv.MesPl AndAlso ins2.InsumoPl = item.InsumoPl AndAlso ins2.PrecoIns <> 0).Select(Function(ins3) ins3).ToList.FirstOrDefault
                                If Not IsNothing(infoIns2) Then
                                    ins.PrecoIns = infoIns2.PrecoIns
                                End If
                            End If
                        Else
                            ' A zero quantity would make the division below fail, so the entry
                            ' restarts at one unit with no price before the value is added.
                            If ins.QtdeIns = 0 Then
                                ins.QtdeIns = 1
                                ins.PrecoIns = 0
                            End If
                            ins.QtdeOrigIns = ins.QtdeIns
                            quantInsumo = 0
                            quantInsumo += ((item.PrecoAcresDesc + item.CompPrecoReal + custoAdicImp) / serv.QtdeServico)
                            ' The stock value per service unit is spread over the current
                            ' quantity. For example, value 30 with QtdeServico 3 gives 10, and
                            ' with QtdeIns 2 and multiplier 1 the price rises by 5.
                            ins.PrecoIns += (quantInsumo / ins.QtdeIns) * multiplicador
                        End If
                        cComps.AdicionarComando(MontarInsertUpdateCompIns(ins.Empresa, ins.Obra, ins.ItemPl, ins.Produto, ins.Contrato, ins.Servico, ins.InsumoPl, ins.MesPl, ins.QtdeIns, ins.QtdeOrigIns, ins.PrecoIns, True, "", False))
                    End If
                    ' Each stock item and service pair queues one pending SI, whichever branch
                    ' ran. These entries are what GerarSILista generates after the loop.
                    cProjecao.listaSIGerar.Add(New SiPendInfo(item.Empresa, item.Obra, item.InsumoPl, item.Servico, item.ItemPl, 0, 0, serv.MesPl, item.Contrato, item.Produto, 0, 0, 0, 0))
                    ' The change is registered with its final price on cImpPlan, the same instance
                    ' whose history is written at the end.
                    cImpPlan.AddListaPLAlterado(item.Empresa, item.Obra, item.Produto, item.Contrato, item.ItemPl, item.Servico, item.InsumoPl, serv.MesPl, ins.PrecoIns, Repositorio.ItemPl.EnumTipoAlteracaoPlanejamento.FechamentoAutomatico)
                Next
            Next


            ' Every queued composition insert and update runs here in one call, after both loops
            ' have finished.
            cComps.ExecutarComandos("CompIns", True, False)
            resultadoExec = cProjecao.GerarSILista("ROOT", "R$")

            If resultadoExec.Sucesso = False Then
                Return resultadoExec
            End If
            'gravar o historico de alteracao do planejamento 
            cImpPlan.GravarHistoricoAlteracaoSIPorLista(Repositorio.PlanejamentoInfo.EnumOrigemAlteracaoSi.Transferencia, 0)
            resultadoExec.Sucesso = True
            resultadoExec.LimparMensagem()
            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region
#End Region

#Region "Estoque/Adiantamento"

#Region "Estoque Aplicado - Transferencia"

    ''' <summary>
    ''' Runs in this order: rebuild the advances of transferred items whose process is an advance,
    ''' then delete zero ItemProcSI rows, then recalculate percentages per process, then generate
    ''' SIs month by month. Each step reads the data the one before it wrote.
    ''' </summary>
    Public Function TransferirEstoqueAdiantamentoAutomatico(codigoEmpresa As Integer, codigoObra As String, transfEst As TransferenciaEstoque, usuarioLog As String, moedaAtiva As String, fechaAutomaticoObra As Boolean) As Talledex.UAU.Comp.ResultadoExecucao
        Try
            Dim resultadoExec As New Talledex.UAU.Comp.ResultadoExecucao
            resultadoExec.Sucesso = True
            Dim GItemProcSI As New ItemProcSI
            Dim cmdSql As ComandosSQLNoQuery
            Dim listaItemProcSI As New List(Of ItemProcSIInfo)
            Dim GSiPend As New SiPend
            Dim listaSiPend As New List(Of SiPendInfo)
            Dim listaSiPendAdiant As New List(Of SiPendInfo)
            Dim VlrTotal As Double = 0
            Dim GFechAutoItemProcSI As New GerSiAprov
            Dim ContaProc As Integer = 0
            Dim GProjecao As New ProjecaoSI

            ' Distinct process numbers from transfEst, comma-joined. When there are none the
            ' string is empty and both dictionary preloads are skipped.
            Dim todesProcTransfEst As String = String.Join(",", transfEst.GetTodosProcessos.Select(
                                   Function(x) CStr(x)).Distinct)

            If Not String.IsNullOrWhiteSpace(todesProcTransfEst) Then
                GFechAutoItemProcSI.PreencherDicApropDataPgProcessoPorChave(todesProcTransfEst)
                GFechAutoItemProcSI.PreencherDicProcPaiEFilhosPorChave(todesProcTransfEst)
            End If

            ' With no ItemProcSI rows the advance rebuild is skipped, but zero-row cleanup,
            ' percentages and SI generation still run.
            If transfEst.GetItemProcSITransf.RowCount > 0 Then
                listaItemProcSI = transfEst.GetItemProcSITransf.GetToList(Of ItemProcSIInfo)
                listaSiPend = transfEst.GetSIPendTransf.GetToList(Of SiPendInfo)
                For Each item In listaItemProcSI
                    'adiantamento
                    If transfEst.FindProcAdiant(item.NumProc_itsi) = True Then
                        'adiantamento - Recriar o adiantamento
                        listaSiPendAdiant = New List(Of SiPendInfo)
                        ' Pending SIs match the item on all ten keys. The list is rebuilt for
                        ' every advance item, so no SIs carry over from a previous item.
                        listaSiPendAdiant.AddRange(listaSiPend.Where(Function(w) w.Empresa = item.Empresa_itsi AndAlso
                                          w.Obra = item.Obra_itsi AndAlso
                                          w.NumProc_si = item.NumProc_itsi AndAlso
                                          w.InsumoProc = item.InsumoProc_itsi AndAlso
                                          w.NumIt = item.Numit_itsi AndAlso
                                          w.Servico = item.Comp_itsi AndAlso
                                          w.InsumoPL = item.InsumoPL_itsi AndAlso
                                          w.MesPl = item.PLMes_itsi AndAlso
                                          w.NumContrato = item.Contrato_itsi AndAlso
                                          w.Produto = item.Prod_itsi).Select(Function(lt) lt))
                        For Each struSi As SiPendInfo In listaSiPendAdiant
                            ' A pending SI with zero price caps the advance by the item's
                            ' quantity. Any other price caps it by the item's price.
                            If struSi.Preco_si = 0 Then
                                VlrTotal = item.Qtde_itsi
                            Else
                                VlrTotal = item.Preco_itsi
                            End If
                            'cria ComandosSql
                            cmdSql = New ComandosSQLNoQuery
                            Me.RefazerAdiantamentoSiTransferencia(item, struSi, VlrTotal, cmdSql)
                            cmdSql.ExecutarComandos("AdContSi", False, False)
                            cmdSql = Nothing
                        Next
                    End If
                Next
            End If

            ' Runs after the rebuild, over the whole obra because the last argument is empty.
            GFechAutoItemProcSI.EliminarItemProcSIZero(codigoEmpresa, codigoObra, "")

            'Calcula o percentual do item de planejamento por SI gerada sem percentual, 
            'pois os percentuais de 100% são gerador normalmente. Usado para valorização por serviço
            For ContaProc = 0 To transfEst.GetQtdeProcessos - 1
                ' Called once per process index from 0 to GetQtdeProcessos - 1, so with no
                ' processes nothing is recalculated. fechaAutomaticoObra picks fecSim or fecNao.
                GFechAutoItemProcSI.AtualizaPorcentItemProcSi(codigoEmpresa, codigoObra,
                        transfEst.GetProcessos(ContaProc), moedaAtiva, usuarioLog, False, False, True, 0,
                        If(fechaAutomaticoObra, GerSiAprov.FechamentoAutomatico.fecSim, GerSiAprov.FechamentoAutomatico.fecNao), True, False)
            Next

            ' Every month gets a new ProjecaoSI set only with empresa, obra and that month.
            For ContaProc = 0 To transfEst.GetQtdeMeses - 1 Step 1
                GProjecao = New ProjecaoSI
                GProjecao.empresa = codigoEmpresa
                GProjecao.obra = codigoObra
                GProjecao.mes = transfEst.GetSIMes(ContaProc)
                resultadoExec = GProjecao.GerarSI(usuarioLog, moedaAtiva, False, True, False, False)
                If resultadoExec.Sucesso = False Then
                    Return resultadoExec
                End If
            Next
            ' Returns the last month's result, or the initial success when there are no months.
            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Appends commands to cmdSql for every approved advance row of the item, and the caller runs
    ''' them. The Double VlrTotal arrives converted to Decimal, and the same cap applies to each row
    ''' independently, not as a running balance.
    ''' </summary>
    Public Sub RefazerAdiantamentoSiTransferencia(infoItem As ItemProcSIInfo, infoSi As SiPendInfo, valorTotal As Decimal, cmdSql As ComandosSQLNoQuery)
        Try
            Dim rsAdCont As New Recordset
            Dim diferencaAdiantamento As Decimal = 0

            'consultar todas as si aprovadas deste mes
            rsAdCont = Me.ConsultarSiAprovadaAdiantamentoTransferir(infoItem)

            ' Walks the recordset forward from its first row. When the query returns no rows, no
            ' command is added.
            While rsAdCont.EOF = False

                ' The row's price is compared rounded to two places. For example, 150.004 rounds
                ' to 150.00, which is above a cap of 100, so 100 is used; a row priced 80 keeps 80
                ' unrounded.
                If Math.Round(rsAdCont.Fields("Preco_AdSi").Value, 2) > valorTotal Then
                    diferencaAdiantamento = valorTotal
                Else
                    diferencaAdiantamento = rsAdCont.Fields("Preco_AdSi").Value
                End If
                ' The advance number, contract, contract item and SI number come from the current
                ' row, and the row itself is passed along.
                Me.MontarScriptRecriarAdiantamentoContrato(diferencaAdiantamento, rsAdCont.Fields("NumAd_AdSi").Value, rsAdCont.Fields("NumContrato_AdSi").Value, rsAdCont, infoSi, Dbl(rsAdCont.Fields("ItemCont_AdSi").Value), rsAdCont.Fields("Num_AdSI").Value, cmdSql)

                rsAdCont.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Returns the AdContSi rows that match the item on ten keys and whose price does not round to
    ''' zero. Each row gets a constant G1G2_ins of 2.
    ''' </summary>
    Public Function ConsultarSiAprovadaAdiantamentoTransferir(infoItem As ItemProcSIInfo) As Recordset
        Try
            Dim strSQL As New StringBuilder
            Dim gAdCont As New AdContSi

            ' Values go into declared T-SQL variables through String.Format. Single quotes in
            ' every text value are doubled, and the month is written as MM/dd/yyyy.
            strSQL.Append(String.Format("DECLARE @EmpresaPar SMALLINT;
                                SET @EmpresaPar = {0};
                                DECLARE @ObraPar VARCHAR(5);
                                SET @ObraPar = '{1}';
                                DECLARE @MesPar DATETIME;
                                SET @MesPar = '{2}';
                                DECLARE @InsumoPar VARCHAR(10);
                                SET @InsumoPar = '{3}';
                                DECLARE @ProcessoPar INT;
                                SET @ProcessoPar = {4};
                                DECLARE @InsumoProcPar VARCHAR(10);
                                SET @InsumoProcPar = '{5}';
                                DECLARE @ItemPar VARCHAR(50);
                                SET @ItemPar = '{6}';
                                DECLARE @ServicoPar VARCHAR(10);
                                SET @ServicoPar = '{7}';
                                DECLARE @ProdutoPar INT;
                                SET @ProdutoPar = {8};
                                DECLARE @ContratoPar INT;
                                SET @ContratoPar = {9};
                                SELECT AdContSi.*, 2 AS G1G2_ins
                                 FROM AdContSi
                                 WHERE Empresa_AdSi = @EmpresaPar
                                 And Obra_AdSi = @ObraPar
                                 And NumProc_AdSi = @ProcessoPar
                                 AND InsumoProc_AdSi = @InsumoProcPar
                                 And Item_AdSi = @ItemPar
                                 And Prod_AdSi = @ProdutoPar
                                 AND Contrato_AdSi = @ContratoPar
                                 And Comp_AdSi = @ServicoPar
                                 And InsumoPL_AdSi = @InsumoPar
                                 And PLMes_AdSi = @MesPar
                                 AND ROUND(Preco_AdSi, 2) <> 0", infoItem.Empresa_itsi, Replace(infoItem.Obra_itsi, "'", "''"), infoItem.PLMes_itsi.ToString("MM/dd/yyyy"), Replace(infoItem.InsumoPL_itsi, "'", "''"), infoItem.NumProc_itsi, Replace(infoItem.InsumoProc_itsi, "'", "''"), Replace(infoItem.Item_itsi, "'", "''"), Replace(infoItem.Comp_itsi, "'", "''"), infoItem.Prod_itsi, infoItem.Contrato_itsi))
            ' Loads the query into the AdContSi helper and returns its DefaultView recordset,
            ' positioned for the EOF loop in RefazerAdiantamentoSiTransferencia.
            gAdCont.loadDefaultView(strSQL.ToString)
            Return gAdCont.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

End Class
