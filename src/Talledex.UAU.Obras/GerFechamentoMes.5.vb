' Moves SI order items (ItemPedSi) from one planning month to another during month closing, and
' builds the SQL that maintains order items, freight and composition rows by their full composite
' keys. For each order row to move, it queues a DELETE and then an INSERT into the working table
' ItemPedSiTemp. It runs the queued batch, and only then calls TransferirItemPedSI, so the
' transfer sees the rewritten temp rows. One path keeps its commands in a local command list; the
' other collects them in the class field _comandosEmSQL across several calls before a single
' execution. Value helpers escape single quotes before splicing text into SQL literals, and one
' method derives a freight share by prorating linked-process disbursements over stock value.
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Helpers.Sistema

Partial Public Class GerFechamentoMes

    ''' <summary>
    ''' Returns a quotation's purchase to a month. It reads every ItemPedSi row of the quotation and
    ''' picks those whose planning month is earlier than the work's first open month. For each one
    ''' it queues a delete/insert pair on ItemPedSiTemp, executes the batch and transfers to mesPl.
    ''' res.Sucesso becomes True as soon as the quotation has any rows, even if none of them
    ''' qualify. In that case only the explanatory message tells the caller that nothing was
    ''' transferred.
    ''' </summary>
    Public Function TransferirItemPedSIRetornaCotacao(empresa As Integer, obra As String, cotacao As String, mesPl As String) As Comp.ResultadoExecucao
        Dim res As New Comp.ResultadoExecucao
        Dim gerObras As New Comp.GerObras
        Dim gerItensSimulados As New Comp.GerItensSimuladosConf
        ' A separate instance is used only to build SQL text; the commands go into the local
        ' comandosSql list, not into this object's _comandosEmSQL, so this batch does not mix with
        ' commands queued by other methods.
        Dim fechamentoMes As New GerFechamentoMes
        Dim rsItemPedSI As New UAUADODB.Recordset
        Dim comandosSql As New ComandosSQLNoQuery

        Try
            res.Sucesso = False
            Dim existeItemPedSi = False
            'Primeiro consulta todos os itens da cotacao
            rsItemPedSI = gerItensSimulados.ConsultarItemPedSIPorCotacao(empresa, obra, CInt(cotacao))

            'Varre so itens dos pedidos para gerar os comandos para manipulação dos dados em tabela temporária (ItemPedSiTemp)
            If Not rsItemPedSI.EOF Then
                ' Fetched once, and only when the quotation has rows, because every row is
                ' compared against the same first open month.
                Dim primeiroMesAberto = gerObras.RetornaPrimeiroMesAbertoDaObra(CShort(empresa), obra)
                res.Sucesso = True

                While Not rsItemPedSI.EOF
                    ' Formatting MesPL as month/year drops the day, so only month and year are
                    ' compared; a row qualifies only when its planning month is strictly before
                    ' the first open month, that is, when it sits in an already closed month.
                    If CDate(primeiroMesAberto) > CDate(Format(rsItemPedSI.Fields("MesPL").Value, "MM/yyyy")) Then
                        existeItemPedSi = True

                        'Excluir esses pedidos e itens do pedido da temp (ItempedSiTemp)
                        comandosSql.AdicionarComando(fechamentoMes.MontarDeleteItemPedSITemp(rsItemPedSI.Fields("Empresa").Value,
                                                    rsItemPedSI.Fields("Obra").Value,
                                                    rsItemPedSI.Fields("Item").Value,
                                                    rsItemPedSI.Fields("Prod").Value,
                                                    rsItemPedSI.Fields("Contrato").Value,
                                                    rsItemPedSI.Fields("Comp").Value,
                                                    rsItemPedSI.Fields("InsumoPL").Value,
                                                    rsItemPedSI.Fields("Insumo").Value,
                                                    rsItemPedSI.Fields("MesPL").Value,
                                                    rsItemPedSI.Fields("NumPed").Value,
                                                    rsItemPedSI.Fields("ItemPed").Value))


                        'Inserir esses pedido na temp (ItemPedSiTemp) com o valor 0, deixando apenas com as informaçoes de cotação
                        comandosSql.AdicionarComando(fechamentoMes.MontarInsertItemPedSITemp(rsItemPedSI.Fields("Empresa").Value,
                                                    rsItemPedSI.Fields("Obra").Value,
                                                    rsItemPedSI.Fields("Item").Value,
                                                    rsItemPedSI.Fields("Prod").Value,
                                                    rsItemPedSI.Fields("Contrato").Value,
                                                    rsItemPedSI.Fields("Comp").Value,
                                                    rsItemPedSI.Fields("InsumoPL").Value,
                                                    rsItemPedSI.Fields("Insumo").Value,
                                                    rsItemPedSI.Fields("MesPL").Value,
                                                    rsItemPedSI.Fields("NumPed").Value,
                                                    rsItemPedSI.Fields("ItemPed").Value,
                                                    rsItemPedSI.Fields("Qtde").Value))

                    End If

                    ' MoveNext sits outside the If so that rows which do not qualify are skipped
                    ' rather than looping forever.
                    rsItemPedSI.MoveNext()
                End While
            End If

            ' The batch and the transfer run only when at least one delete/insert pair was queued;
            ' otherwise no SQL is executed at all.
            If existeItemPedSi Then
                'Executar todos os comandos para manipulação de dados em tabelas temporárias
                comandosSql.ExecutarComandos("ItemPedSiTemp", True, False)

                'Finalizar transferência do item ped para o mes requerido normalmente
                TransferirItemPedSI(empresa, obra, mesPl, UAUInfra.ContextoSeguranca.UsuarioUAU)
            Else
                ' Clears any earlier text so the returned result carries only this explanation of
                ' why the quotation cannot be returned.
                res.LimparMensagem()
                res.Mensagem = $"A compra da cotação {cotacao} não pode ser retornada, pois não foi encontrado pedidos aptos a serem transferidos. Será necessário reabrir o mês {mesPl} que se encontra fechado."
            End If


            Return res

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact.
            Throw
        End Try


    End Function


    ''' <summary>
    ''' Transfere itens de pedidos SI
    ''' </summary>
    ''' <remarks>Foi criado esse método especificamente para essa tarefa pois a mesma tem particularidade nos pedidos do processo, 
    ''' o anterior e atual, caso esteja com o processo fechando. No anterior buscamos todos os itens que estão fora do escopo da requisição
    ''' anterior, quando estiverem fechados e o atual no fechamento apenas no escopo do processo atual multiplicando pela qtde parcelada</remarks>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="mesPL"></param>
    Public Sub TransferirItemPedSiProcNaoAcompanhado(empresa As Integer, obra As String, mesPL As String)
        Try
            Dim mesPLProx As String

            'Obtem Mes PL da obra
            Dim mesSelecionado As Date = CDate(mesPL)
            ' The month after mesPL is derived by adding one month to the parsed date and
            ' formatting it as month/year; both the current and the next month bound the two
            ' queries below.
            mesSelecionado = mesSelecionado.AddMonths(1)
            mesPLProx = mesSelecionado.ToString("MM/yyyy")

            'Monta comando para manipular a tabela ItemPedSiTemp consultando as informaçoes em ItemPedSi
            'Pedidos do Proc Vinculados (Dos processos não lancados na rodada do fechamento, porém diferentes e anteriores a requisição)
            MontarListaDeComandosSQLParaManutencaoItemPedSITemp(BuscarItemPedSIProcNaoAcompanhadosRequisicoes(CShort(empresa), obra, mesPL, mesPLProx))
            'Pedidos do Proc Principal (Dos processos não lancados na rodada do fechamento, dentro do escopo da requisição)
            MontarListaDeComandosSQLParaManutencaoItemPedSITemp(BuscarItemPedSIProcNaoAcompanhadosPedidos(CShort(empresa), obra, mesPL, mesPLProx))

            'Executa todos os comandos
            _comandosEmSQL.ExecutarComandos("ItemPedSIPedidosProcNaoAcompanhados", True, False)

            ' Runs only after ExecutarComandos, so the transfer works on an ItemPedSiTemp that
            ' already reflects the rewritten rows from both queries.
            TransferirItemPedSI(empresa, obra, mesPL, UAUInfra.ContextoSeguranca.UsuarioUAU)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Queues, but does not execute, two commands per recordset row into the shared _comandosEmSQL:
    ''' a DELETE of that key from ItemPedSiTemp followed by an INSERT with the row's quantity. The
    ''' delete comes first so that an existing temp row for the key is replaced instead of
    ''' duplicated. An empty recordset adds nothing. Commands accumulate across calls until the
    ''' caller executes the batch.
    ''' </summary>
    Private Sub MontarListaDeComandosSQLParaManutencaoItemPedSITemp(rsItemPedSI As Recordset)
        Try
            'Monta lista de comandos para manutenção dos dados de ItemPedSi trabalhados em ItemPedSiTemp
            If Not rsItemPedSI.EOF Then
                While Not rsItemPedSI.EOF
                    'Monta comando de exclusão das informações dessa chave na tabela ItemPedSiTemp
                    _comandosEmSQL.AdicionarComando(MontarDeleteItemPedSITemp(rsItemPedSI.Fields("Empresa").Value,
                                                                  rsItemPedSI.Fields("Obra").Value,
                                                                  rsItemPedSI.Fields("Item").Value,
                                                                  rsItemPedSI.Fields("Prod").Value,
                                                                  rsItemPedSI.Fields("Contrato").Value,
                                                                  rsItemPedSI.Fields("Comp").Value,
                                                                  rsItemPedSI.Fields("InsumoPL").Value,
                                                                  rsItemPedSI.Fields("Insumo").Value,
                                                                  rsItemPedSI.Fields("MesPL").Value,
                                                                  rsItemPedSI.Fields("NumPed").Value,
                                                                  rsItemPedSI.Fields("ItemPed").Value))

                    'Monta comando de insert dessas informações na tabela ItemPedSiTemp
                    _comandosEmSQL.AdicionarComando(MontarInsertItemPedSITemp(rsItemPedSI.Fields("Empresa").Value,
                                                                  rsItemPedSI.Fields("Obra").Value,
                                                                  rsItemPedSI.Fields("Item").Value,
                                                                  rsItemPedSI.Fields("Prod").Value,
                                                                  rsItemPedSI.Fields("Contrato").Value,
                                                                  rsItemPedSI.Fields("Comp").Value,
                                                                  rsItemPedSI.Fields("InsumoPL").Value,
                                                                  rsItemPedSI.Fields("Insumo").Value,
                                                                  rsItemPedSI.Fields("MesPL").Value,
                                                                  rsItemPedSI.Fields("NumPed").Value,
                                                                  rsItemPedSI.Fields("ItemPed").Value,
                                                                  rsItemPedSI.Fields("Qtde").Value))
                    ' Advancing inside the loop is required; without it the same row would be
                    ' queued endlessly.
                    rsItemPedSI.MoveNext()
                End While
            End If
        Catch ex As Exception
            ' An exception here is written to the debug output and rethrown, so the caller
            ' does not go on to execute the commands queued in _comandosEmSQL.
            Debug.WriteLine(ex.Message)
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Makes a value safe to place inside a single-quoted SQL literal by doubling each apostrophe,
    ''' for example A'B becomes A''B; Nothing becomes an empty string, so the literal is written as
    ''' '' instead of failing.
    ''' </summary>
    Private Shared Function AspasSQL(valor As String) As String
        If valor Is Nothing Then
            Return String.Empty
        End If
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds, without executing, an UPDATE of CompIns for one row identified by company, work,
    ''' service, item, contract, product, planning input and month. camposValoresAtualizar is
    ''' spliced verbatim after SET, so the caller must pass complete, already escaped assignments.
    ''' Text keys are escaped with AspasSQL, numeric keys are written as numbers, and mesPl is
    ''' parsed with CDate before FormatarDataBD turns it into the date literal.
    ''' </summary>
    Private Function MontaAtualizacaoValoresCompIns(camposValoresAtualizar As String, empresa As Integer, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, insumoPl As String, mesPl As String) As String
        Try
            Return $"UPDATE CompIns
                        SET {camposValoresAtualizar}
                      WHERE Empresa_cins = {empresa}
                        AND Obra_cins = '{AspasSQL(obra)}'
                        AND Comp_cins = '{AspasSQL(servico)}'
                        AND Item_cins = '{AspasSQL(item)}'
                        AND Contrato_cins = {contrato}
                        AND Prod_cins = {produto}
                        AND Ins_cins = '{AspasSQL(insumoPl)}'
                        AND Mes_cins = {FormatarDataBD(CDate(mesPl), False)}"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds an UPDATE of one ItemPedSi row keyed by eleven columns; note the parameter-to-column
    ''' mapping: insumoPedido filters Insumo_pedsi, itemPL filters Item_pedsi and insumoPl filters
    ''' InsVinc_pedsi. The SET clause comes verbatim from camposValoresAtualizar.
    ''' </summary>
    Private Function MontaAtualizacaoValoresItemPedSi(camposValoresAtualizar As String, empresa As Integer, obra As String, itemPed As Integer, numPedido As Integer _
                                             , insumoPedido As String, produto As Integer, contrato As Integer, itemPL As String, servico As String, insumoPl As String, mesPl As String) As String
        Try
            Return $"UPDATE ItemPedSi
                        SET {camposValoresAtualizar}
                      WHERE Empresa_pedsi = {empresa}
                        AND Obra_pedsi = '{AspasSQL(obra)}'
                           AND Insumo_pedsi = '{AspasSQL(insumoPedido)}'
                           AND Contrato_pedsi = {contrato}
                           AND Produto_pedsi = {produto}
                           AND Servico_pedsi = '{AspasSQL(servico)}'
                           AND Item_pedsi = '{AspasSQL(itemPL)}'
                           AND InsVinc_pedsi = '{AspasSQL(insumoPl)}'
                           And PlMes_pedsi = {FormatarDataBD(CDate(mesPl), False)}
                           AND NumPedido_pedsi = {numPedido}
                           AND ItemPed_pedsi = {itemPed}"
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Same eleven-column key and parameter mapping as MontaAtualizacaoValoresItemPedSi, so a
    ''' delete and an update built from the same arguments target exactly the same row.
    ''' </summary>
    Private Function MontaDeleteItemPedSi(empresa As Integer, obra As String, itemPed As Integer, numPedido As Integer _
                                             , insumoPedido As String, produto As Integer, contrato As Integer, itemPL As String, servico As String, insumoPl As String, mesPl As String) As String
        Try
            Return $"DELETE FROM ItemPedSi
                      WHERE Empresa_pedsi = {empresa}
                        AND Obra_pedsi = '{AspasSQL(obra)}'
                        AND Insumo_pedsi = '{AspasSQL(insumoPedido)}'
                        AND Contrato_pedsi = {contrato}
                        AND Produto_pedsi = {produto}
                        AND Servico_pedsi = '{AspasSQL(servico)}'
                        AND Item_pedsi = '{AspasSQL(itemPL)}'
                        AND InsVinc_pedsi = '{AspasSQL(insumoPl)}'
                        And PlMes_pedsi = {FormatarDataBD(CDate(mesPl), False)}
                        AND NumPedido_pedsi = {numPedido}
                        AND ItemPed_pedsi = {itemPed} "
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds an UPDATE of TranspSi for one freight row identified by quotation, input, payment
    ''' condition, supplier, CapIns, the planning key (item, service, product, contract, planning
    ''' input) and month; SET text is taken verbatim from camposValoresAtualizar.
    ''' </summary>
    Private Function MontaAtualizacaoValoresTranspSi(camposValoresAtualizar As String, empresa As Integer, obra As String, cotacao As Integer _
                                                         , insumo As String, condPagamento As Integer, fornecedor As Integer, capIns As String, item As String, servico As String _
                                                         , produto As Integer, contrato As Integer, insumoPl As String, mesPl As String) As String
        Try
            Return $"UPDATE TranspSi
                        SET {camposValoresAtualizar}
                      WHERE Empresa_TransSi = {empresa}
                        AND Obra_TransSi = '{AspasSQL(obra)}'
                        AND Numcot_TransSi = {cotacao}
                        AND CodIns_TransSi = '{AspasSQL(insumo)}'
                        AND CondPag_TransSi = {condPagamento}
                        AND CodForn_TransSi = {fornecedor}
                        AND CapIns_TransSi = '{AspasSQL(capIns)}'
                        AND Item_TransSi = '{AspasSQL(item)}'
                        AND Serv_TransSi = '{AspasSQL(servico)}'
                        AND Prod_TransSi = {produto}
                        AND Contrato_TransSi = {contrato}
                        AND InsPl_TransSi = '{AspasSQL(insumoPl)}' 
                        AND Mes_TransSi = {FormatarDataBD(CDate(mesPl), False)} "
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same WHERE clause as MontaAtualizacaoValoresTranspSi, so update and delete built
    ''' from identical arguments hit the same freight row.
    ''' </summary>
    Private Function MontaDeleteTranspSi(empresa As Integer, obra As String, cotacao As Integer _
                                                         , insumo As String, condPagamento As Integer, fornecedor As Integer, capIns As String, item As String, servico As String _
                                                         , produto As Integer, contrato As Integer, insumoPl As String, mesPl As String) As String
        Try
            Return $"DELETE FROM TranspSi
                      WHERE Empresa_TransSi = {empresa}
                        AND Obra_TransSi = '{AspasSQL(obra)}'
                        AND Numcot_TransSi = {cotacao}
                        AND CodIns_TransSi = '{AspasSQL(insumo)}'
                        AND CondPag_TransSi = {condPagamento}
                        AND CodForn_TransSi = {fornecedor}
                        AND CapIns_TransSi = '{AspasSQL(capIns)}'
                        AND Item_TransSi = '{AspasSQL(item)}'
                        AND Serv_TransSi = '{AspasSQL(servico)}'
                        AND Prod_TransSi = {produto}
                        AND Contrato_TransSi = {contrato}
                        AND InsPl_TransSi = '{AspasSQL(insumoPl)}' 
                        AND Mes_TransSi = {FormatarDataBD(CDate(mesPl), False)} "
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads unapplied stock (EstSai_tmp = 0) from EstoqueTemp for one company, work and month,
    ''' summed per planning key, input and process. It is joined to Insumos for G1G2 and input type.
    ''' The OUTER APPLY brings the matching ItemProcSI line total (Qtde times Preco) and its
    ''' discount and surcharge. PrecoComAcresDesc prorates those by this row's share of the line.
    ''' With Preco_tmp 200, line total 1000, discount 50 and surcharge 10, the share is 0.2, giving
    ''' 200 - 10 + 2 = 192. Without a matching ItemProcSI line the ISNULLs turn both adjustments
    ''' into 0.
    ''' </summary>
    Private Function ConsultarEstoqueNaoAplicadoPorSI(empresa As Integer, obra As String, mes As String, Optional processo As Integer = 0) As EstoqueTemp
        Dim rsRetorno As New EstoqueTemp
        Dim sComando As String = String.Empty

        Try
            ' mes is parsed with DateTime.Parse and written back as a month/day/year literal; each
            ' filter value is assigned to a declared variable once and the WHERE clause refers
            ' only to those variables.
            sComando = $"DECLARE @Empresa_tmp1 SMALLINT;
                    SET @Empresa_tmp1 = {empresa};
                    DECLARE @Obra_tmp2 VARCHAR(5);
                    SET @Obra_tmp2 = '{AspasSQL(obra)}';
                    DECLARE @Mes_tmp3 DATETIME;
                    SET @Mes_tmp3 = '{DateTime.Parse(mes).ToString("MM/dd/yyyy")}';
                    DECLARE @EstSai_tmp4 TINYINT;
                    SET @EstSai_tmp4 = 0;
                    SELECT [Empresa_tmp],
                            [Obra_tmp],
                            [Item_tmp],
                            [Prod_tmp],
                            [Contrato_tmp],
                            [Comp_tmp],
                            [Ins_tmp],
                            [Mes_tmp],
                            [InsumoProc_tmp],
                            [NumProc_tmp],
                            SUM(Qtde_tmp)  AS Qtde_tmp, 
                            SUM(Preco_tmp) AS Preco_tmp,
                            SUM(Preco_tmp - (ISNULL(ips.ValDesconto_itsi, 0) * ISNULL(Preco_tmp/ips.Preco_itsi,0)) + (ISNULL(ips.ValAcrescimo_itsi, 0) * ISNULL(Preco_tmp/ips.Preco_itsi,0))) AS PrecoComAcresDesc,
                            SUM(CompPrecoReal_tmp)  AS CompPrecoReal_tmp, 
                            G1G2_ins                AS G1G2_tmp,
                            Tipo_ins                AS TipoIns_tmp 
                    FROM   EstoqueTemp WITH(NOLOCK)
                            INNER JOIN [Insumos]    AS [Insumos] WITH(NOLOCK)
                                ON  [EstoqueTemp].[Empresa_tmp] = [Insumos].[Empresa_ins]
                                AND [EstoqueTemp].[Obra_tmp] = [Insumos].[Obra_ins]
                                AND [EstoqueTemp].[Ins_tmp] = [Insumos].[Cod_ins]
                            OUTER APPLY (SELECT ips.Qtde_itsi * ips.Preco_itsi Preco_itsi, ips.ValDesconto_itsi, ips.ValAcrescimo_itsi
                                        FROM ItemProcSI AS ips WITH(NOLOCK)
				                        WHERE ips.Empresa_itsi = EstoqueTemp.Empresa_tmp
				                        AND ips.Obra_itsi = EstoqueTemp.Obra_tmp
				                        AND ips.Prod_itsi = EstoqueTemp.Prod_tmp
				                        AND ips.Contrato_itsi = EstoqueTemp.Contrato_tmp
				                        AND ips.Item_itsi = EstoqueTemp.Item_tmp
				                        AND ips.Comp_itsi = EstoqueTemp.Comp_tmp
				                        AND ips.InsumoProc_itsi = EstoqueTemp.InsumoProc_tmp
				                        AND ips.InsumoPL_itsi = EstoqueTemp.Ins_tmp
				                        AND ips.PLMes_itsi = EstoqueTemp.Mes_tmp
                                        AND ips.NumProc_itsi = NumProc_tmp) ips
                    WHERE  [EstoqueTemp].[Empresa_tmp] = @Empresa_tmp1
                            AND [EstoqueTemp].[Obra_tmp] = @Obra_tmp2
                            AND [EstoqueTemp].[Mes_tmp] = @Mes_tmp3
                            AND [EstoqueTemp].[EstSai_tmp] = @EstSai_tmp4"

            ' processo defaults to 0, which means all processes; any other value adds a process
            ' filter, appended after the WHERE conditions and before GROUP BY so it stays part of
            ' the WHERE clause.
            If (processo <> 0) Then
                sComando &= $" AND NumProc_tmp = {processo} "
            End If

            ' G1G2_ins and Tipo_ins are selected without aggregation, so they must be grouped as
            ' well; the result is one row per planning key, input, month and process.
            sComando &= " GROUP BY [Empresa_tmp], [Obra_tmp], [Item_tmp], [Prod_tmp], [Contrato_tmp], [Comp_tmp], [Ins_tmp], [Mes_tmp], [InsumoProc_tmp], [NumProc_tmp], [G1G2_ins], [Tipo_ins] "

            rsRetorno.loadDefaultView(sComando)

            Return rsRetorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the freight share attributable to an SI value. It lists the processes linked to the
    ''' given process and planning key and sums their net disbursements of process type 4 for the
    ''' same key. It then sums Qtde times Preco in EstoqueTemp for the process and key, and returns
    ''' valorSi divided by that stock total, times the freight, rounded to two decimals. With
    ''' valorSi 300, stock total 1200 and freight 80, the result is 0.25 times 80 = 20.00.
    ''' </summary>
    Public Function ConsultaValorTransporteParaTransf(empresa As Integer, obra As String, numProc As Integer, insumoProc As String, itemPL As String, prodPL As Integer, contratoPL As Integer, compPL As String, insumoPL As String, mesPL As String, valorSi As Double) As Double
        Try
            Dim sql As New StringBuilder
            Dim valorTransp As Double
            Dim procVinc As New ProcVinc
            Dim dadosProc As New Dados_Proc
            Dim rsEstoqueTemp As New EstoqueTemp
            'Consultar o valor do transporte do processo e dividir pelo total de estoque a ser liberado do processo para assim ter o fator de distribuição do transporte
            procVinc.loadDefaultView(String.Format("SELECT STUFF((
                           SELECT ',' + CAST(pv.NumProcVinc_PrVinc AS VARCHAR(20))
                            FROM ProcVinc AS pv
                          WHERE pv.Empresa_PrVinc = {0}
                            AND pv.Obra_PrVinc= '{1}'
                            AND pv.NumProc_PrVinc =  {2}
                            AND pv.InsumoProc_PrVinc = '{3}'
                            AND pv.Item_PrVinc = '{4}'
                            AND pv.Prod_PrVinc = {5}
                            AND pv.Contrato_PrVinc  = {6}
                            AND pv.Comp_PrVinc = '{7}'
                            AND pv.InsumoPL_PrVinc = '{8}'
                            AND pv.PLMes_PrVinc = {9}
                            ORDER BY pv.NumProcVinc_PrVinc  
                            FOR XML PATH('')
                            ), 1,1, '') AS ProcTransporte", empresa, AspasSQL(obra), numProc, AspasSQL(insumoProc), AspasSQL(itemPL), prodPL, contratoPL, AspasSQL(compPL), AspasSQL(insumoPL), FormatarDataBD(CDate(mesPL), False)))

            ' STUFF removes the leading comma of the FOR XML list, turning ,12,15 into 12,15; when
            ' no linked process matches, the list is NULL, so the null check, not RowCount, is
            ' what stops the freight lookup.
            If procVinc.RowCount > 0 AndAlso Not IsDBNull(procVinc.GetColumn("ProcTransporte")) Then
                ' The comma-separated process numbers go straight into IN (...) unquoted, which
                ' works because they are numeric values built from the linked-process query.
                sql.Append(String.Format("SELECT SUM(TotalLiq_Des) AS TotTransp 
                           FROM VwDesembolso WITH(NOLOCK) 
                          WHERE Empresa_Des = {0}
                            AND Obra_Des = '{1}'
                            AND NumProc_Des IN ({2})
                            AND ContratoPl_Des = {3}
                            AND ProdutoPl_Des = {4}
                            AND ItemPl_Des = '{5}'
                            AND CompPl_Des = '{6}'
                            AND PlMes_Des = {7}
                            AND InsumoPl_Des = '{8}'
                            AND TipoProc_Des = 4", empresa, AspasSQL(obra), procVinc.GetColumn("ProcTransporte"), contratoPL, prodPL, AspasSQL(itemPL), AspasSQL(compPL), FormatarDataBD(CDate(mesPL), False), AspasSQL(insumoPL)))

                dadosProc.loadDefaultView(sql.ToString)
                If Not dadosProc.DefaultView.EOF Then
                    ' valorTransp is the summed net disbursement of all linked processes for this
                    ' planning key and month, converted through Dec before becoming a Double.
                    valorTransp = CDbl(Dec(dadosProc.GetColumn("TotTransp")))

                    ' The same StringBuilder is reused, so it must be cleared or the stock query
                    ' would be appended to the freight query.
                    sql.Clear()
                    sql.Append($" SELECT SUM(Qtde_tmp * Preco_tmp)  As Total 
                                FROM EstoqueTemp 
                               WHERE Empresa_tmp = {empresa}
                                 AND Obra_tmp = '{AspasSQL(obra)}'
                                 AND Item_tmp = '{AspasSQL(itemPL)}'
                                 AND Mes_tmp = {FormatarDataBD(CDate(mesPL), False)}
                                 AND Comp_tmp = '{AspasSQL(compPL)}'
                                 AND Prod_tmp = {prodPL}
                                 AND contrato_tmp = {contratoPL}
                                 AND Ins_tmp = '{AspasSQL(insumoPL)}'
                                 AND NumProc_tmp = {numProc}")
                    rsEstoqueTemp.loadDefaultView(sql.ToString)

                    If Not rsEstoqueTemp.DefaultView.EOF Then
                        ' A zero stock total returns 0 early, so the division below never runs
                        ' with a zero divisor.
                        If Dbl(rsEstoqueTemp.GetColumn("Total")) = 0 Then
                            Return 0
                        End If

                        ' valorSi divided by the stock total is this value's fraction of the
                        ' process stock, and multiplying by valorTransp gives its freight portion;
                        ' midpoint values round away from zero, so 2.345 becomes 2.35.
                        Return Round(CDbl(Dec(valorSi / Dbl(rsEstoqueTemp.GetColumn("Total")) * valorTransp)), 2, MidpointRounding.AwayFromZero)
                    End If
                End If

            End If

            ' Reached when there is no linked process, the disbursement query yields no row or the
            ' stock query yields no row; in all these cases no freight is attributed.
            Return 0
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
