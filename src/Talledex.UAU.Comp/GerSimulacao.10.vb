' Supplies data about confirmed quotation simulations: a prorated total for one work site of a
' quotation, a grouped read of confirmed service items, reusable SQL OUTER APPLY fragments for
' pending service quotations, and the text recorded when an installment due date changes. The
' total is computed by raw SQL loaded into a SimulacoesConf view. The service item read is built
' through the query, join and where objects of ItensSimuladosConfServ and loaded in one call. The
' methods share no state; each builds and returns its own object or string.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerSimulacao
    Implements IDisposable

#Region "Simulação - Novas tabelas"

    ''' <summary>
    ''' Each SimulacoesConf row of the given company, work site and quotation gets a share of
    ''' discount and freight. The share is its ValorTot_Smlc divided by the sum over all work sites
    ''' of the same quotation. Example: sites worth 300 and 700, a discount of 50 and freight of 20
    ''' give the 300 site a PorcObra of 0.3, so its total is 300 + 6.00 - 15.00 = 291.00.
    ''' </summary>
    Public Function RetornaTotalCotacaoSimulacaoConf(ByVal empresa As Short, ByVal obra As String, ByVal cotacao As Integer) As Double

        Dim cmd As New Text.StringBuilder
        Dim simConf As New SimulacoesConf
        Try
            ' Company and quotation are numeric and are formatted straight into the text. The work
            ' site is the only text value, so a null becomes empty and single quotes are doubled
            ' to keep the literal closed. The discount is limited to the same simulation number.
            ' Freight counts only Transporte rows whose supplier and payment condition appear
            ' among the ItensSimuladosConf rows of the quotation. ISNULL turns a missing discount
            ' or freight into 0 before ROUND to two places.
            cmd.Append(
                String.Format("SELECT ValorTot_Smlc + ISNULL(ValorTransporte,0) - ISNULL(ValorDesconto,0) AS ValorTotalCot
                           FROM SimulacoesConf 
                            CROSS APPLY(SELECT Sum(ValorTot_Smlc) AS SomaValorTot_Smlc,  SimulacoesConf.ValorTot_Smlc / Sum(ValorTot_Smlc) AS PorcObra
                                          FROM SimulacoesConf SConf
                                         WHERE SConf.Empresa_Smlc = SimulacoesConf.Empresa_Smlc 
                                           AND SConf.NumCot_Smlc = SimulacoesConf.Numcot_Smlc)  AS TabPorcObraCot    
                            OUTER APPLY(SELECT ROUND(PorcObra * ISNULL(Sum(Desconto_DescCot),0),2) AS ValorDesconto 
                                          FROM DescCotacao 
                                         WHERE Empresa_DescCot = SimulacoesConf.Empresa_Smlc 
                                           AND NumCot_DescCot = SimulacoesConf.Numcot_Smlc 
                                           AND NumSim_DescCot = SimulacoesConf.Numero_Smlc) AS TabDesconto
                            OUTER APPLY(SELECT ROUND(PorcObra * ISNULL(SUM(Valor_trans),0),2) as ValorTransporte
                                            FROM Transporte 
                                           WHERE Empresa_Trans = SimulacoesConf.Empresa_Smlc 
                                             AND NumCot_Trans = SimulacoesConf.Numcot_Smlc 
                                             AND EXISTS(SELECT NULL 
                                                          FROM ItensSimuladosConf AS isc
                                                         WHERE isc.Empresa_Simc = Transporte.Empresa_Trans
                                                           AND isc.Cotacao_simc = Transporte.Numcot_trans
                                                           AND isc.Condicao_Simc = Transporte.CondPag_trans
                                                           AND isc.CodForn_Simc = Transporte.CodForn_trans)) AS TabFrete                     
                          WHERE SimulacoesConf.Empresa_Smlc = {0} 
                            AND SimulacoesConf.ObraCot_Smlc = '{1}'
                            AND SimulacoesConf.Numcot_Smlc = {2}", empresa, If(obra, String.Empty).Replace("'", "''"), cotacao))
            ' Runs the text as built and loads the resulting rows into the default view of
            ' simConf.
            simConf.loadDefaultView(cmd.ToString)

            ' With no matching simulation the total is 0 rather than an error; if several rows
            ' match, only the value GetColumn reads from the loaded view is returned.
            If simConf.RowCount > 0 Then
                Return CDbl(simConf.GetColumn("ValorTotalCot"))
            Else
                Return 0
            End If

        Catch ex As Exception
            ' Rethrows the same exception with its original stack trace; nothing is translated or
            ' swallowed here.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns three OUTER APPLY clauses meant to be appended to a query whose FROM already exposes
    ''' SimulacoesConf and Cotacao, since the fragments refer to those tables by name.
    ''' ItensReaproveitamento pairs reused purchase order items with non-excluded temporary service
    ''' quotation items of the same company, work site and quotation. Its QTDE counts the approvals
    ''' of the order's quotation and is 0 when there are none.
    ''' </summary>
    Private Function FiltroCotacaoServicoPendente() As String
        Try

            ' String.Concat adds no separator, so each piece must end or start with a space, as
            ' they do now. ProcCotGeral applies to grouped quotations (tipo_cot 2 with NumCotG_cot
            ' > 0) and finds a DADOS_PROC or ContasPagas row on any quotation of the same group
            ' that has no AprovacaoSimulacaoConf row. ProcCot does the same for ungrouped tipo 2
            ' quotations (NumCotG_cot null or 0), but only for the quotation itself. A non-null
            ' Empresa_proc in either result marks such a record.
            Return String.Concat(" OUTER APPLY (" &
                                 "   SELECT iroc.Empresa_iroc, ISNULL(aprovacao.QTDE, 0) QTDE " &
                                 "FROM ItensReaproveitamentoOC iroc " & vbCrLf &
                                 "   INNER JOIN dbo.ItensOrdemCompra AS ioc " & vbCrLf &
                                 "   ON ioc.Empresa_Ioc = iroc.Empresa_iroc  " & vbCrLf &
                                 "   AND ioc.Obra_Ioc = iroc.Obra_iroc  " & vbCrLf &
                                 "   AND ioc.NumeroOC_Ioc = iroc.NumeroOC_iroc  " & vbCrLf &
                                 "   AND ioc.Item_Ioc = iroc.ItemOc_iroc  " & vbCrLf &
                                 "   AND ioc.CodInsumo_Ioc = iroc.CodInsumo_iroc " & vbCrLf &
                                 "   INNER JOIN ItensCotServ_temp AS icst  " & vbCrLf &
                                 "   ON iroc.Empresa_iroc = icst.Empresa_ServTemp " & vbCrLf &
                                 "   AND iroc.NumPedido_iroc = icst.NumPedido_ServTemp  " & vbCrLf &
                                 "   AND iroc.CodInsumo_iroc = icst.Serv_ServTemp " & vbCrLf &
                                 "   AND iroc.ItemPed_iroc = icst.ItemPed_ServTemp " & vbCrLf &
                                 "   OUTER APPLY (SELECT COUNT(*) qtde  " & vbCrLf &
                                 "                FROM AprovacaoSimulacaoConf " & vbCrLf &
                                 "                WHERE Empresa_apSC = ioc.Empresa_Ioc " & vbCrLf &
                                 "                AND NumCot_apSC = ioc.Cotacao_Ioc) aprovacao " & vbCrLf &
                                 "   WHERE iroc.Empresa_iroc  = SimulacoesConf.Empresa_Smlc " & vbCrLf &
                                 "   AND iroc.Obra_iroc = SimulacoesConf.ObraCot_Smlc " & vbCrLf &
                                 "   AND ioc.Cotacao_Ioc = SimulacoesConf.Numcot_Smlc " & vbCrLf &
                                 "   AND icst.Excluido_Servtemp = 0) ItensReaproveitamento ",
                                 "OUTER APPLY( " &
                                 "    SELECT TOP 1 " &
                                 "                 Empresa_proc " &
                                 "    FROM   DADOS_PROC " &
                                 "           INNER JOIN Cotacao  AS c " &
                                 "                ON  c.Empresa_cot = DADOS_PROC.Empresa_proc " &
                                 "                AND C.Num_cot = DADOS_PROC.NumCot_Proc " &
                                 "    WHERE  COTACAO.NumCotG_cot > 0 " &
                                 "           AND COTACAO.tipo_cot = 2 " &
                                 "           AND C.NumCotG_cot = COTACAO.NumCotG_cot " &
                                 "           AND ( " &
                                 "                   SELECT COUNT(1) " &
                                 "                   FROM   AprovacaoSimulacaoConf AS asc1 " &
                                 "                   WHERE  asc1.Empresa_apSC = Empresa_proc " &
                                 "                          AND asc1.NumCot_apSC = NumCot_Proc " &
                                 "               ) = 0 ",
                                 "    UNION " &
                                 "    SELECT TOP 1 ContasPagas.Empresa_pag " &
                                 "    FROM   ContasPagas " &
                                 "           INNER JOIN Cotacao AS c " &
                                 "                ON  c.Empresa_cot = ContasPagas.Empresa_pag " &
                                 "                AND C.Num_cot = ContasPagas.NumCot_Pag " &
                                 "    WHERE  COTACAO.NumCotG_cot > 0 " &
                                 "           AND COTACAO.tipo_cot = 2 " &
                                 "           AND C.NumCotG_cot = COTACAO.NumCotG_cot " &
                                 "           AND ( " &
                                 "                   SELECT COUNT(1) " &
                                 "                   FROM   AprovacaoSimulacaoConf AS asc1 " &
                                 "                   WHERE  asc1.Empresa_apSC = ContasPagas.Empresa_pag " &
                                 "                          AND asc1.NumCot_apSC = ContasPagas.NumCot_Pag " &
                                 "               ) = 0 " &
                                 ")                                     AS ProcCotGeral  ",
                                 "OUTER APPLY( " &
                                 "    SELECT TOP 1 Empresa_proc " &
                                 "    FROM   DADOS_PROC " &
                                 "    WHERE  Empresa_proc        = cotacao.Empresa_cot " &
                                 "           AND NumCot_Proc     = cotacao.Num_cot " &
                                 "           AND COTACAO.tipo_cot = 2 " &
                                 "           AND ISNULL(COTACAO.NumCotG_cot, 0) = 0 " &
                                 "           AND ( " &
                                 "                   SELECT COUNT(1) " &
                                 "                   FROM   AprovacaoSimulacaoConf AS asc1 " &
                                 "                   WHERE  asc1.Empresa_apSC = Empresa_proc " &
                                 "                          AND asc1.NumCot_apSC = NumCot_Proc " &
                                 "               ) = 0 ",
                                 "    UNION " &
                                 "    SELECT TOP 1 ContasPagas.Empresa_pag " &
                                 "    FROM   ContasPagas " &
                                 "    WHERE  ContasPagas.Empresa_pag = cotacao.Empresa_cot " &
                                 "           AND ContasPagas.NumCot_Pag = cotacao.Num_cot " &
                                 "           AND COTACAO.tipo_cot = 2 " &
                                 "           AND ISNULL(COTACAO.NumCotG_cot, 0) = 0 " &
                                 "           AND ( " &
                                 "                   SELECT COUNT(1) " &
                                 "                   FROM   AprovacaoSimulacaoConf AS asc1 " &
                                 "                   WHERE  asc1.Empresa_apSC = Empresa_pag " &
                                 "                          AND asc1.NumCot_apSC = NumCot_Pag " &
                                 "               ) = 0 " &
                                 ")                                     AS ProcCot")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta os itens de serviço das simulações confirmadas pela simulação selecionada
    ''' </summary>
    Public Function ConsultarItensSimulacoesConfirmadasDeServico(ByVal empresa As Short, ByVal numCotacao As Integer, ByVal simulacao As Short, ByVal codFornecedor As Integer, ByVal agruparPorNumCsf_comp As Boolean, Optional ByVal obra As String = "") As ItensSimuladosConfServ

        ' The query, join and where settings made below are turned into one grouped SELECT by
        ' Load, and this entity is returned already loaded.
        Dim itenSimulado As New ItensSimuladosConfServ

        Try
            ' Every plain column added here must also be passed to AddGroupBy further down,
            ' because the SELECT is grouped and SQL Server rejects non-aggregated columns that are
            ' missing from GROUP BY.
            itenSimulado.Query.AddResultColumn("Empresa_SimcServ")
            itenSimulado.Query.AddResultColumn("Obra_SimcServ")
            itenSimulado.Query.AddResultColumn("CodForn_SimcServ")
            itenSimulado.Query.AddResultColumn("Cotacao_SimcServ")
            itenSimulado.Query.AddResultColumn("Fisc_obr")
            itenSimulado.Query.AddResultColumn("ApropriarCustoDtPgto_Obr")
            itenSimulado.Query.AddResultColumn("CasaDecQtde_Cot")
            itenSimulado.Query.AddResultColumn("CasaDecPreco_Cot")
            itenSimulado.Query.AddResultColumn("Nome_pes")
            itenSimulado.Query.AddResultColumn("NumSimu_SimcServ")
            ' When true, NumCsf_comp is a grouping column, giving one row per distinct
            ' NumCsf_comp. When false, MAX keeps a single value, so services with different
            ' NumCsf_comp fall into the same row.
            If agruparPorNumCsf_comp Then
                itenSimulado.Query.AddResultColumn("NumCsf_comp")
            Else
                itenSimulado.Query.AddResultExpression("MAX(Composicoes.NumCsf_comp)", "NumCsf_comp")
            End If

            itenSimulado.Query.AddResultColumn("ObsEntrega_cfc")
            itenSimulado.Query.AddResultColumn("ObsPgto_cfc")
            itenSimulado.Query.AddResultColumn("HistLanc_cot")
            itenSimulado.Query.AddResultColumn("HistLancPago_cot")
            ' SubTotal rounds quantity and price to the quotation's decimal places before
            ' multiplying, then rounds each product to two places before summing. Example:
            ' quantity 2.346 with 2 places becomes 2.35 and price 10.006 becomes 10.01; 2.35 ×
            ' 10.01 = 23.5235 adds 23.52.
            itenSimulado.Query.AddResultExpression("SUM " &
                                                                "(ROUND " &
                                                                "(ROUND(ItensSimuladosConfServ.QtdeSimu_SimcServ, CasaDecQtde_Cot)" &
                                                                                  " * ROUND(ItensSimuladosConfServ.Preco_SimcServ, CasaDecPreco_Cot), 2))", "SubTotal")

            ' Freight columns come from the Transporte join and are grouped as well. Each matching
            ' Transporte record therefore yields a separate row whose SubTotal sums the items
            ' joined to it.
            itenSimulado.Query.AddResultColumn("CodForn_trans")
            itenSimulado.Query.AddResultColumn("CodEmp_trans")
            itenSimulado.Query.AddResultColumn("Valor_trans")
            itenSimulado.Query.AddResultColumn("Datavenc_trans")
            itenSimulado.Query.AddResultColumn("CategMovFin_cot")

            ' Left outer joins keep an item even when its work site, quotation, person,
            ' composition or freight row is missing; the columns from the missing table come back
            ' null.
            itenSimulado.Joins.Add("Obras", JoinParameter.enumJoinType.LeftOuter)
            itenSimulado.Joins("Obras").Empresa_SimcServ.JoinColumn = "Empresa_obr"
            itenSimulado.Joins("Obras").Obra_SimcServ.JoinColumn = "Cod_obr"

            itenSimulado.Joins.Add("Cotacao", JoinParameter.enumJoinType.LeftOuter)
            itenSimulado.Joins("Cotacao").Empresa_SimcServ.JoinColumn = "Empresa_cot"
            itenSimulado.Joins("Cotacao").Cotacao_SimcServ.JoinColumn = "Num_cot"

            'Join com a tabela ComentFornCot - é possivel que exista mais de um serviço no ComentFornCot
            itenSimulado.Joins.Add("ComentFornCot", JoinParameter.enumJoinType.RightOuter)
            itenSimulado.Joins("ComentFornCot").Empresa_SimcServ.JoinColumn = "Empresa_cfc"
            itenSimulado.Joins("ComentFornCot").Cotacao_SimcServ.JoinColumn = "NumCot_cfc"
            itenSimulado.Joins("ComentFornCot").CodForn_SimcServ.JoinColumn = "CodForn_cfc"

            itenSimulado.Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftOuter)
            itenSimulado.Joins("Pessoas").CodForn_SimcServ.JoinColumn = "Cod_pes"

            itenSimulado.Joins.Add("Composicoes", JoinParameter.enumJoinType.LeftOuter)
            ' A composition is matched only by service code.
            itenSimulado.Joins("Composicoes").Serv_SimcServ.JoinColumn = "Cod_comp"

            ' Freight matches on company, quotation, supplier and payment condition, so an item
            ' picks up only the freight of its own supplier and condition.
            itenSimulado.Joins.Add("Transporte", JoinParameter.enumJoinType.LeftOuter)
            itenSimulado.Joins("Transporte").Empresa_SimcServ.JoinColumn = "Empresa_Trans"
            itenSimulado.Joins("Transporte").Cotacao_SimcServ.JoinColumn = "Numcot_trans"
            itenSimulado.Joins("Transporte").CodForn_SimcServ.JoinColumn = "CodForn_trans"
            itenSimulado.Joins("Transporte").Condicao_SimcServ.JoinColumn = "CondPag_trans"

            ' Only items of the given company, quotation and simulation with Status_SimcServ 0 are
            ' read.
            itenSimulado.Where.Empresa_SimcServ.Value = empresa
            itenSimulado.Where.Empresa_SimcServ.Operator = WhereParameter.Operand.Equal
            itenSimulado.Where.Cotacao_SimcServ.Value = numCotacao
            itenSimulado.Where.Cotacao_SimcServ.Operator = WhereParameter.Operand.Equal
            itenSimulado.Where.NumSimu_SimcServ.Value = simulacao
            itenSimulado.Where.NumSimu_SimcServ.Operator = WhereParameter.Operand.Equal
            itenSimulado.Where.Status_SimcServ.Value = 0
            itenSimulado.Where.Status_SimcServ.Operator = WhereParameter.Operand.Equal

            ' A supplier code of 0 or less reads all suppliers of the simulation.
            If codFornecedor > 0 Then
                itenSimulado.Where.CodForn_SimcServ.Value = codFornecedor
                itenSimulado.Where.CodForn_SimcServ.Operator = WhereParameter.Operand.Equal
            End If

            ' An empty or omitted work site reads all work sites. Only Value is set here, so the
            ' operator keeps the where parameter's default.
            If Not String.IsNullOrEmpty(obra) Then
                itenSimulado.Where.Obra_SimcServ.Value = obra
            End If

            itenSimulado.Query.AddGroupBy("Empresa_SimcServ")
            itenSimulado.Query.AddGroupBy("Obra_SimcServ")
            itenSimulado.Query.AddGroupBy("CodForn_SimcServ")
            itenSimulado.Query.AddGroupBy("Cotacao_SimcServ")
            itenSimulado.Query.AddGroupBy("Fisc_obr")
            itenSimulado.Query.AddGroupBy("ApropriarCustoDtPgto_Obr")
            itenSimulado.Query.AddGroupBy("CasaDecQtde_Cot")
            itenSimulado.Query.AddGroupBy("CasaDecPreco_Cot")
            itenSimulado.Query.AddGroupBy("Nome_pes")
            itenSimulado.Query.AddGroupBy("NumSimu_SimcServ")
            If agruparPorNumCsf_comp Then
                itenSimulado.Query.AddGroupBy("NumCsf_comp")
            End If
            itenSimulado.Query.AddGroupBy("ObsEntrega_cfc")
            itenSimulado.Query.AddGroupBy("ObsPgto_cfc")
            itenSimulado.Query.AddGroupBy("HistLanc_cot")
            itenSimulado.Query.AddGroupBy("HistLancPago_cot")
            itenSimulado.Query.AddGroupBy("CodForn_trans")
            itenSimulado.Query.AddGroupBy("CodEmp_trans")
            itenSimulado.Query.AddGroupBy("Valor_trans")
            itenSimulado.Query.AddGroupBy("Datavenc_trans")
            itenSimulado.Query.AddGroupBy("CategMovFin_cot")

            ' Load builds and runs the SELECT with the where filters joined by AND.
            itenSimulado.Query.Load("AND")

            Return itenSimulado

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' The comment text that records a change of the due date of a confirmed installment.
    ''' </summary>
    Public Function MontarComentarioAlteracaoDtPagamentoParcela(ByVal codFornecedor As Integer, ByVal parcela As Integer, ByVal numEntrega As Integer,
                                                                ByVal dataAnterior As Date, ByVal dataNova As Date) As String
        ' The arguments are placed out of parameter order: parcela fills {0}, numEntrega fills {1}
        ' and codFornecedor fills {2}. In .NET the "/" in the dd/MM/yyyy format is the current
        ' culture's date separator, so cultures that use another separator show it instead of a
        ' slash.
        Return String.Format("Data de vencimento da parcela {0} da entrega {1} do fornecedor {2} alterada de {3} para {4}.",
                             parcela, numEntrega, codFornecedor, dataAnterior.ToString("dd/MM/yyyy"), dataNova.ToString("dd/MM/yyyy"))
    End Function

End Class
