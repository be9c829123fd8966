' Reads the simulated service items of a quotation and the inputs linked to them, for purchasing
' and payment processing. Three methods build SQL text with String.Format and load it into
' repository objects through LoadFromSqlRepository; the fourth assembles its query through the
' repository's column, join and where builders instead. Each method creates its own repository and
' StringBuilder, so no state is shared between calls. The only ordering inside a method is in the
' first query, where a count of items per fiscal service code is read before the SQL is built, to
' decide whether a code filter is appended.
Imports System.Data.SqlClient
Imports Talledex.UAU.Infra.Excecoes
Imports Talledex.UAU.Repositorio.Contantes
Imports Talledex.UAU.Helpers
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Seguranca.Services.Contracts
Imports Talledex.UAU.SeguracaServicoUtil
Imports Talledex.UAU.Pessoas.Service.Fachada.Contratos

Partial Public Class GerSimulacao
    Inherits _GerSimulacao
    Implements IDisposable

    ''' <summary>
    ''' Returns the simulated items of one supplier, site and simulation for a single delivery
    ''' number, with the delivery quantity and any freight service attached to each row. Rows are
    ''' only returned when the item has a matching ItensEntrega row whose delivery number equals
    ''' entrega. Items without freight still appear, with null transport columns, because Transporte
    ''' and its composition are left joined.
    ''' </summary>
    Public Function ConsultarItensSimulacaoPorFornecedorPorEntrega(ByVal empresa As Short, ByVal cotacao As Integer, ByVal simulacao As Short, ByVal codFornecedor As Integer, ByVal obra As String,
                                                                   ByVal codServFisc As String, ByVal filtrarNumCsf_comp As Boolean, ByVal entrega As Integer) As Repositorio.ItensSimuladosConfServ
        ' Stays empty until LoadFromSqlRepository fills it at the end, and is returned as the
        ' method's result.
        Dim itensSimulacao As New Repositorio.ItensSimuladosConfServ()

        Dim sql As New StringBuilder()

        ' The handler only rethrows with a bare Throw, which keeps the original stack trace; no
        ' cleanup or translation happens here.
        Try

            'verifica se existe mais de um item na cotação com num csf

            Dim qtdeItens As Integer = CInt(RetornaQtdeItensConfServPorCSF(empresa, cotacao, simulacao, codFornecedor, obra))

            sql.AppendLine("SELECT [Empresa_SimcServ]," & vbNewLine &
                                       "[Obra_SimcServ]," & vbNewLine &
                                       "[Serv_SimcServ]," & vbNewLine &
                                       "[Cotacao_SimcServ], ")

            sql.AppendLine(" [QtdeSimu_SimcServ], ")

            ' OVER() with no partition gives every row the same total over the whole result set.
            ' The window is evaluated after WHERE, including the fiscal code clause appended
            ' later. Example: two rows with 2 and 3 both get 5.
            sql.AppendLine(" SUM(ItensSimuladosConfServ.QtdeSimu_SimcServ) OVER() AS [QtdeSimuTotal_SimcServ], ")

            ' Qtde_itensEnt comes from the CROSS APPLY below, so the quantity shown is the one for
            ' the delivery selected by the {5} filter.
            sql.AppendLine(" Qtde_itensEnt AS [QtdeItemPorEntrega], ")

            ' Placeholders {0}–{3} and {5} are numeric and inserted unquoted. The site {4} is
            ' quoted: a Nothing value becomes an empty string and single quotes are doubled.
            ' Example: O'A becomes O''A. CROSS APPLY acts like an inner join, yielding one row per
            ' delivery of the item, and the final WHERE line keeps only delivery entrega. The SQL
            ' must end with that WHERE line, because the optional filter below is appended
            ' straight after it as another AND.
            sql.AppendLine(String.Format("[Preco_SimcServ]," & vbNewLine &
                                         "[Composicoes].[Descr_comp]," & vbNewLine &
                                         "[Unid_ItemServ]," & vbNewLine &
                                         "[Composicoes].[NumCsf_comp]," & vbNewLine &
                                         "[Codins_trans] As ServTransp," & vbNewLine &
                                         "[ComposicaoTransp].[Descr_comp] AS DescrServTransp," & vbNewLine &
                                         "[ComposicaoTransp].[Unid_comp] As UnidServTransp," & vbNewLine &
                                         "[ComposicaoTransp].[NumCsf_comp] AS NumCsfTransp," & vbNewLine &
                                         "[Transporte].[CapIns_Trans] As CapTransp," & vbNewLine &
                                         "[ComposicaoTransp].[CategMovFin_comp] AS CategMovFinTransp," & vbNewLine &
                                         "[Valor_trans] As ValorTransp," & vbNewLine &
                                         "[Condicao_SimcServ]" & vbNewLine &
                            "FROM ItensSimuladosConfServ" & vbNewLine &
                            "        INNER JOIN [Composicoes] AS [Composicoes] " & vbNewLine &
                            "           ON [ItensSimuladosConfServ].[Serv_SimcServ] = [Composicoes].[Cod_comp]" & vbNewLine &
                            "        INNER JOIN Simulacoes" & vbNewLine &
                            "           ON ItensSimuladosConfServ.Empresa_SimcServ = Simulacoes.Empresa_sml" & vbNewLine &
                            "          AND ItensSimuladosConfServ.NumSimu_SimcServ = Simulacoes.Numero_Sml" & vbNewLine &
                            "          AND ItensSimuladosConfServ.Cotacao_SimcServ = Simulacoes.NumCot_sml" & vbNewLine &
                            "          AND ItensSimuladosConfServ.Condicao_SimcServ = Simulacoes.NumCond_Sml" & vbNewLine &
                            "        INNER JOIN ItensCotacaoServ AS ics" & vbNewLine &
                            "           ON  ItensSimuladosConfServ.Empresa_SimcServ = ics.Empresa_ItemServ" & vbNewLine &
                            "          AND ItensSimuladosConfServ.Cotacao_SimcServ = ics.NumCot_ItemServ" & vbNewLine &
                            "          AND ItensSimuladosConfServ.Serv_SimcServ = ics.Serv_ItemServ" & vbNewLine &
                            "          AND ItensSimuladosConfServ.CodForn_SimcServ = ics.CodForn_ItemServ" & vbNewLine &
                            "          AND ItensSimuladosConfServ.Condicao_SimcServ = ics.CondPag_ItemServ " & vbNewLine &
                            "						CROSS APPLY (" & vbCrLf &
                            "							    SELECT  ItensEntrega.NumEnt_ItensEnt, ItensEntrega.Qtde_itensEnt" & vbCrLf &
                            "							    FROM ItensEntrega " & vbCrLf &
                            "                               WHERE ItensEntrega.Empresa_ItensEnt = Empresa_SimcServ" & vbCrLf &
                            "								      AND ItensEntrega.NumCot_ItensEnt = Cotacao_SimcServ" & vbCrLf &
                            "								      AND ItensEntrega.CondPag_ItensEnt = Condicao_SimcServ" & vbCrLf &
                            "								      AND ItensEntrega.CodServ_ItensEnt = Serv_SimcServ" & vbCrLf &
                            "								      AND ItensEntrega.CodForn_ItensEnt = CodForn_SimcServ" & vbCrLf &
                            "						    ) ItensEntrega " & vbNewLine &
                            "        LEFT JOIN Transporte " & vbNewLine &
                            "           ON empresa_trans = Empresa_SimcServ " & vbNewLine &
                            "          AND Numcot_trans = Cotacao_SimcServ " & vbNewLine &
                            "          AND CodForn_trans = CodForn_SimcServ " & vbNewLine &
                            "          AND CondPag_trans = Condicao_SimcServ" & vbNewLine &
                            "        LEFT JOIN [Composicoes] AS [ComposicaoTransp] " & vbNewLine &
                            "          ON [Transporte].[CodIns_trans] = [ComposicaoTransp].[Cod_comp]" & vbNewLine &
                            "		LEFT JOIN [ComentFornCot] AS [ComentFornCot] " & vbNewLine &
                            "          ON [ItensSimuladosConfServ].[Empresa_SimcServ] = [ComentFornCot].[Empresa_cfc]" & vbNewLine &
                            "		 AND [ItensSimuladosConfServ].[Cotacao_SimcServ] = [ComentFornCot].[NumCot_cfc]" & vbNewLine &
                            "		 AND [ItensSimuladosConfServ].[CodForn_SimcServ] = [ComentFornCot].[CodForn_cfc]" & vbNewLine &
                            "         AND ItensSimuladosConfServ.Condicao_SimcServ = ComentFornCot.NumCondPgto_cfc" & vbNewLine &
                            "         AND ComentFornCot.TipoComent_cfc = 0" & vbNewLine &
                            "       WHERE [ItensSimuladosConfServ].[Empresa_SimcServ] = {0}" & vbNewLine &
                            "         AND [ItensSimuladosConfServ].[Cotacao_SimcServ] = {1}" & vbNewLine &
                            "         AND [ItensSimuladosConfServ].[NumSimu_SimcServ] = {2}" & vbNewLine &
                            "         AND [ItensSimuladosConfServ].[CodForn_SimcServ] = {3}" & vbNewLine &
                            "         AND [ItensSimuladosConfServ].[Obra_SimcServ] = '{4}'" & vbNewLine &
                            "         AND [ItensEntrega].[NumEnt_ItensEnt] = {5} ", empresa, cotacao, simulacao, codFornecedor, If(obra, String.Empty).Replace("'", "''"), entrega))


            ' Both operands are evaluated because And does not short-circuit; the filter needs the
            ' flag on and more than one item found by the count above.
            If filtrarNumCsf_comp And qtdeItens > 1 Then
                If Not String.IsNullOrEmpty(codServFisc) Then
                    ' The code is compared as a quoted string with its apostrophes doubled,
                    ' matching the escaping used for the site.
                    sql.AppendLine(String.Format(" AND Composicoes.NumCsf_comp = '{0}'", codServFisc.Replace("'", "''")))
                Else
                    ' An empty or Nothing code does not drop the filter; it restricts the result
                    ' to compositions that have no fiscal code at all.
                    sql.AppendLine(" AND Composicoes.NumCsf_comp Is NULL")
                End If
            End If

            ' Executes the assembled text as it stands; the repository receives no separate
            ' parameters, so every value must already be embedded and escaped.
            itensSimulacao.LoadFromSqlRepository(sql.ToString())

            Return itensSimulacao

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns, for one service of a quotation and one supplier, the inputs linked to the service's
    ''' order items, with the quantity each one receives from the simulation. Qtde_ItemSi is the
    ''' item's share of the order quantity, times the simulated quantity, divided by the number of
    ''' deliveries and then by the number of installments. Example: 30 out of 100 gives 0.3; times
    ''' 50 simulated gives 15; with 3 deliveries and a null installment count, the result is 15 / 3
    ''' / 1 = 5.
    ''' </summary>
    Public Function ConsultarInsumosVinculadosAosItensDaCotacao(ByVal empresa As Short, ByVal obra As String, ByVal servico As String, ByVal numCotacao As Integer, ByVal codFornecedor As Integer) As Repositorio.ItensCotServ_temp

        ' Filled by LoadFromSqlRepository and returned as is.
        Dim insumos As New Repositorio.ItensCotServ_temp()
        Dim sql As New StringBuilder()

        ' The handler only rethrows, so database errors reach the caller unchanged.
        Try

            ' The numerator is cast to NUMERIC(38, 18) so the share is computed in decimal. The
            ' denominator subquery sums Qtde_Pedsi over every temporary row with the same company,
            ' site, service and quotation, so shares of one service add up across its rows. NULLIF
            ' followed by ISNULL turns a delivery or installment count of 0 or NULL into 1, which
            ' avoids dividing by zero. GROUP BY also lists QtdeSimu_SimcServ, QtdeEnt_cfc and
            ' QtdeParc_cfc because the computed column uses them outside the SUM. String arguments
            ' are quoted, with Nothing turned into an empty string and apostrophes doubled;
            ' numbers are inserted unquoted.
            sql.AppendLine(String.Format(" SELECT [Empresa_ServTemp], [Obra_ServTemp], [Cotacao_ServTemp], [NumPedido_ServTemp], [ItemPed_ServTemp], [ItemContrato_PedSi]," & vbNewLine &
                                     "[Serv_ServTemp], [InsVinc_pedsi], [Descr_ins], [Unid_ins], [Item_pedsi], [Produto_pedsi], [Contrato_pedsi], [Servico_pedsi]," & vbNewLine &
                                     "[PlMes_pedsi], [Cap_ServTemp], " & vbNewLine &
                                     "(SUM(CAST(Qtde_Pedsi As NUMERIC(38, 18))) / (" & vbCrLf &
                                     "    SELECT SUM(COALESCE(Qtde_Pedsi, 0))" & vbCrLf &
                                     "    FROM ItensCotServ_temp As Tab1" & vbCrLf &
                                     "    INNER JOIN ItemPedSI AS Tab2 ON Tab1.Empresa_ServTemp = Tab2.Empresa_PedSi" & vbCrLf &
                                     "    AND Tab1.Obra_ServTemp = Tab2.Obra_PedSi" & vbCrLf &
                                     "    AND Tab1.Serv_ServTemp = Tab2.Insumo_PedSi" & vbCrLf &
                                     "    AND Tab1.ItemPed_ServTemp = Tab2.ItemPed_PedSi" & vbCrLf &
                                     "    AND Tab1.NumPedido_ServTemp = Tab2.NumPedido_PedSi" & vbCrLf &
                                     "    WHERE tab1.Empresa_ServTemp = ItemPedSI.Empresa_pedsi" & vbCrLf &
                                     "    AND Tab1.Obra_ServTemp = ItemPedSI.Obra_pedSi" & vbCrLf &
                                     "    AND Tab1.Serv_ServTemp = ItensCotServ_temp.Serv_ServTemp" & vbCrLf &
                                     "    AND Tab1.Cotacao_ServTemp = ItensCotServ_temp.Cotacao_ServTemp)) * ItensSimuladosConfServ.QtdeSimu_SimcServ / " & vbCrLf &
                                     "                                                         CASE WHEN QtdeEnt_cfc Is NULL THEN 1 Else ISNULL(NULLIF(QtdeEnt_cfc,0),1) End /" & vbCrLf &
                                     "                                                         CASE WHEN QtdeParc_cfc IS NULL THEN 1 Else ISNULL(NULLIF(QtdeParc_cfc,0),1) End As Qtde_ItemSi " & vbNewLine &
                                     "  FROM ItensCotServ_temp" & vbNewLine &
                                     "  INNER JOIN [ItemPedSI] AS [ItemPedSI] ON [ItensCotServ_temp].[Empresa_ServTemp] = [ItemPedSI].[Empresa_pedsi]" & vbNewLine &
                                     "  AND [ItensCotServ_temp].[Obra_ServTemp] = [ItemPedSI].[Obra_pedsi] " & vbNewLine &
                                     "  AND [ItensCotServ_temp].[Serv_ServTemp] = [ItemPedSI].[Insumo_pedsi]" & vbNewLine &
                                     "  AND [ItensCotServ_temp].[NumPedido_ServTemp] = [ItemPedSI].[NumPedido_pedsi]" & vbNewLine &
                                     "  INNER JOIN [Insumos] AS [Insumos] ON Empresa_pedsi = [Insumos].[Empresa_ins] " & vbNewLine &
                                     "  AND Obra_pedsi = [Insumos].[Obra_ins]" & vbNewLine &
                                     "  AND InsVinc_pedsi = [Insumos].[Cod_ins]" & vbNewLine &
                                     "  INNER JOIN [ItensSimuladosConfServ] AS [ItensSimuladosConfServ] ON [ItensCotServ_temp].[Empresa_ServTemp] = [ItensSimuladosConfServ].[Empresa_SimcServ]" & vbNewLine &
                                     "  AND [ItensCotServ_temp].[Obra_ServTemp] = [ItensSimuladosConfServ].[Obra_SimcServ]" & vbNewLine &
                                     "  AND [ItensCotServ_temp].[Serv_ServTemp] = [ItensSimuladosConfServ].[Serv_SimcServ]" & vbNewLine &
                                     "  AND [ItensCotServ_temp].[Cotacao_ServTemp] = [ItensSimuladosConfServ].[Cotacao_SimcServ]" & vbNewLine &
                                     "  LEFT JOIN ItensEntrega ON Empresa_ItensEnt = Empresa_SimcServ" & vbNewLine &
                                     "  AND NumCot_ItensEnt = Cotacao_SimcServ" & vbNewLine &
                                     "  AND CondPag_ItensEnt = Condicao_SimcServ" & vbNewLine &
                                     "  AND CodIns_ItensEnt = Serv_SimcServ" & vbNewLine &
                                     "  AND CodForn_ItensEnt = CodForn_SimcServ" & vbNewLine &
                                     "  LEFT JOIN ComentFornCot ON Empresa_cfc = Empresa_ServTemp" & vbNewLine &
                                     "  AND NumCot_cfc = Cotacao_ServTemp" & vbNewLine &
                                     "  AND NumCondPgto_cfc = Condicao_SimcServ" & vbNewLine &
                                     "  AND CodForn_cfc = CodForn_SimcServ" & vbNewLine &
                                     "  AND TipoComent_cfc = 0" & vbNewLine &
                                     "  WHERE [ItensCotServ_temp].[Empresa_ServTemp] = {0}" & vbNewLine &
                                     "  AND [ItensCotServ_temp].[Cotacao_ServTemp] = {1}" & vbNewLine &
                                     "  AND [ItensCotServ_temp].[Obra_ServTemp] = '{2}'" & vbNewLine &
                                     "  AND [ItensCotServ_temp].[Serv_ServTemp] = '{3}'" & vbNewLine &
                                     "  AND CodForn_SimcServ = {4}" & vbNewLine &
                                     "  GROUP BY [Empresa_ServTemp], [Obra_ServTemp], [Cotacao_ServTemp], [NumPedido_ServTemp], [ItemPed_ServTemp], [ItemContrato_PedSi]," & vbNewLine &
                                     "           [Serv_ServTemp], [InsVinc_pedsi], [Descr_ins], [Unid_ins], [Item_pedsi], [Produto_pedsi], [Contrato_pedsi], [Servico_pedsi]," & vbNewLine &
                                     "           [PlMes_pedsi], [Cap_ServTemp], [Empresa_pedsi], [Obra_pedsi], [QtdeSimu_SimcServ], [QtdeEnt_cfc], [QtdeParc_cfc] ", empresa, numCotacao, If(obra, String.Empty).Replace("'", "''"), If(servico, String.Empty).Replace("'", "''"), codFornecedor))
            ' Runs the text built above and loads its rows into the temporary-items repository.
            insumos.LoadFromSqlRepository(sql.ToString())

            Return insumos

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns the inputs linked to the freight item of a quotation for one supplier and payment
    ''' condition, read from TranspSI. Columns are aliased to the names returned by
    ''' ConsultarInsumosVinculadosAosItensDaCotacao, so callers can handle both results as
    ''' ItensCotServ_temp. Quantity is fixed at 1 and the order and contract item numbers at 0,
    ''' because freight rows have no order behind them. Only numeric arguments are formatted in, so
    ''' no quoting or escaping is needed.
    ''' </summary>
    Public Function ConsultarInsumosVinculadosAoItemFreteDaCotacao(empresa As Short, cotacao As Integer, fornecedor As Integer, condicao As Integer) As ItensCotServ_temp
        Dim insumos As New Repositorio.ItensCotServ_temp()
        Dim sql As New StringBuilder()

        Try

            ' The multi-line literal keeps its line breaks and indentation in the SQL text, which
            ' the database ignores as whitespace.
            sql.AppendLine(String.Format("SELECT InsPl_TransSi AS InsVinc_pedsi,
                               Descr_ins,
                               Unid_ins,
                               1 As Qtde_ItemSi,
                               Item_TransSi AS Item_pedsi,
                               Prod_TransSi As Produto_pedsi,
                               Contrato_TransSi AS Contrato_pedsi,
                               Serv_TransSi As Servico_pedsi,
                               Mes_TransSi AS PlMes_pedsi,
                               0 As NumPedido_ServTemp, 
                               0 AS ItemPed_ServTemp, 
                               0 AS ItemContrato_PedSi,
                               Valor_TransSi
                        From Transporte
                        INNER Join TranspSI
                           On Empresa_TransSi = Empresa_Trans 
                           And Numcot_TransSi = Numcot_trans 
                           And CodIns_TransSi = CodIns_trans 
                           And CapIns_TransSi = CapIns_Trans 
                           And CondPag_TransSi = CondPag_trans 
                           And CodForn_TransSi = CodForn_trans
                        INNER Join Insumos AS Insumos 
                           On Empresa_TransSi = Empresa_ins
                           And Obra_TransSi = Obra_ins
                           And InsPl_TransSi = Cod_ins
                        WHERE Empresa_Trans = {0}
                           And NumCot_Trans = {1}
                           And CodForn_Trans = {2}
                           And CondPag_Trans = {3}", empresa, cotacao, fornecedor, condicao))

            ' Loads whatever matches; with no transport for the quotation, the repository simply
            ' has no rows.
            insumos.LoadFromSqlRepository(sql.ToString())

            Return insumos

        Catch ex As Exception
            ' The handler only rethrows, so failures reach the caller unchanged.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' FIltra por NumCsf também
    ''' </summary>
    Public Function ExisteProcessoPgtoGeradoParaFornecedorDaSimulacao(empresa As Short, obra As String, cotacao As Integer,
                                                             codFornecedor As Integer, simulacao As Short, tipoDoc As GerProcessoPagamento.TipoOrigemProcesso,
                                                                      codigoServFiscal As Integer) As Boolean
        ' Returns True when at least one active item (status 0) of the given simulation, supplier
        ' and site already has a payment process of type tipoDoc. The match is made on company,
        ' site, quotation, service code and supplier through a derived table of processes. Passing
        ' -1 as codigoServFiscal skips the fiscal code check.
        Try

            Dim itensSimulacao As New Repositorio.ItensSimuladosConfServ()
            Dim sql As New StringBuilder()

            ' NumProc_dproc and NumCsf_ProcPar come from the joined derived table, not from
            ' ItensSimuladosConfServ. Only the presence of rows is tested at the end, so these
            ' columns do not affect the result.
            itensSimulacao.Query.AddResultColumn("Empresa_SimcServ")
            itensSimulacao.Query.AddResultColumn("Obra_SimcServ")
            itensSimulacao.Query.AddResultColumn("Cotacao_SimcServ")
            itensSimulacao.Query.AddResultColumn("NumSimu_SimcServ")
            itensSimulacao.Query.AddResultColumn("CodForn_SimcServ")
            itensSimulacao.Query.AddResultColumn("Serv_SimcServ")
            itensSimulacao.Query.AddResultColumn("NumProc_dproc")
            itensSimulacao.Query.AddResultColumn("NumCsf_ProcPar")

            ' The derived query yields one row per process item: the process header from
            ' vwDadosProc, its fiscal code from DadosProcParam and its input or service code from
            ' Itens_Proc. TipoProc_dproc is selected so that the outer filter on it can refer to
            ' the derived column by name.
            sql.AppendLine(" SELECT vwDadosProc.Empresa_dproc, vwDadosProc.Obra_dproc, vwDadosProc.NumCot_dproc, Itens_Proc.CodInsProc_Item, vwDadosProc.CodForn_dproc, ")
            sql.AppendLine("         vwDadosProc.NumProc_dproc, DadosProcParam.NumCsf_ProcPar, vwDadosProc.TipoProc_dproc ")
            sql.AppendLine(" FROM   vwDadosProc ")
            sql.AppendLine(" INNER JOIN DadosProcParam ")
            sql.AppendLine("     ON  Empresa_ProcPar = vwDadosProc.Empresa_dproc ")
            sql.AppendLine("     AND Obra_ProcPar = vwDadosProc.Obra_dproc ")
            sql.AppendLine("     AND NumProc_ProcPar = vwDadosProc.NumProc_dproc ")
            sql.AppendLine(" INNER JOIN Itens_Proc  ")
            sql.AppendLine("    ON  Empresa_item = vwDadosProc.Empresa_dproc ")
            sql.AppendLine("    AND ObraProc_Item = vwDadosProc.Obra_dproc ")
            sql.AppendLine("    AND NumProc_Item = vwDadosProc.NumProc_dproc ")


            ' The text is registered as an INNER join named Processo, so simulated items with no
            ' matching process are dropped and leave the result empty.
            itensSimulacao.Joins.Add(sql.ToString(), "Processo", JoinParameter.enumJoinType.INNER, True)

            ' Each condition equates a repository column with the derived column named in
            ' JoinColumn. The service code is matched to CodInsProc_Item, and the quotation to
            ' NumCot_dproc.
            itensSimulacao.Joins("Processo").AddJoinCondition(itensSimulacao.Joins("ItensSimuladosConfServ"), Repositorio._ItensSimuladosConfServ.Parameters.Empresa_SimcServ, WhereParameter.Operand.Igual).JoinColumn = "Empresa_dproc"
            itensSimulacao.Joins("Processo").AddJoinCondition(itensSimulacao.Joins("ItensSimuladosConfServ"), Repositorio._ItensSimuladosConfServ.Parameters.Obra_SimcServ, WhereParameter.Operand.Igual).JoinColumn = "Obra_dproc"
            itensSimulacao.Joins("Processo").AddJoinCondition(itensSimulacao.Joins("ItensSimuladosConfServ"), Repositorio._ItensSimuladosConfServ.Parameters.Cotacao_SimcServ, WhereParameter.Operand.Igual).JoinColumn = "NumCot_dproc"
            itensSimulacao.Joins("Processo").AddJoinCondition(itensSimulacao.Joins("ItensSimuladosConfServ"), Repositorio._ItensSimuladosConfServ.Parameters.Serv_SimcServ, WhereParameter.Operand.Igual).JoinColumn = "CodInsProc_Item"
            itensSimulacao.Joins("Processo").AddJoinCondition(itensSimulacao.Joins("ItensSimuladosConfServ"), Repositorio._ItensSimuladosConfServ.Parameters.CodForn_SimcServ, WhereParameter.Operand.Igual).JoinColumn = "CodForn_dproc"

            ' Each where parameter needs both Value and Operator set. The simulation number is
            ' checked here rather than in the join, since the derived table has no simulation
            ' column.
            itensSimulacao.Where.Empresa_SimcServ.Value = empresa
            itensSimulacao.Where.Empresa_SimcServ.Operator = WhereParameter.Operand.Igual
            itensSimulacao.Where.Obra_SimcServ.Value = obra
            itensSimulacao.Where.Obra_SimcServ.Operator = WhereParameter.Operand.Igual
            itensSimulacao.Where.Cotacao_SimcServ.Value = cotacao
            itensSimulacao.Where.Cotacao_SimcServ.Operator = WhereParameter.Operand.Igual
            itensSimulacao.Where.CodForn_SimcServ.Value = codFornecedor
            itensSimulacao.Where.CodForn_SimcServ.Operator = WhereParameter.Operand.Igual
            itensSimulacao.Where.NumSimu_SimcServ.Value = simulacao
            itensSimulacao.Where.NumSimu_SimcServ.Operator = WhereParameter.Operand.Igual
            ' Status 0 limits the check to simulated items in that state; rows in any other status
            ' never make the method return True.
            itensSimulacao.Where.Status_SimcServ.Value = 0
            itensSimulacao.Where.Status_SimcServ.Operator = WhereParameter.Operand.Igual
            ' The process type is added by column name because TipoProc_dproc belongs to the
            ' derived join, not to the repository's own Where fields.
            itensSimulacao.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "TipoProc_dproc", SqlDbType.VarChar, WhereParameter.Operand.Igual, tipoDoc)

            ' -1 is the value for "any fiscal code"; any other value, including 0, adds an
            ' equality filter on NumCsf_ProcPar.
            If codigoServFiscal <> -1 Then
                itensSimulacao.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumCsf_ProcPar", SqlDbType.Int, WhereParameter.Operand.Igual,
                                                   codigoServFiscal)
            End If

            ' The query runs here, so every result column, join and filter must be registered
            ' before this call.
            itensSimulacao.Query.Load("AND")

            ' EOF right after loading means no row matched, so no process exists yet for this
            ' supplier, and the method returns False.
            If itensSimulacao.DefaultView.EOF Then
                Return False
            Else
                Return True
            End If


        Catch ex As Exception
            ' The handler only rethrows, so a database failure reaches the caller as an exception,
            ' not as False.
            Throw
        End Try

    End Function

End Class
