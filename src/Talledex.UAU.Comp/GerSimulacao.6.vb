' Reads a purchasing quotation's simulations: the simulated material and service items, their
' suppliers and payment conditions, instalments and deliveries, and the service and delivery
' totals. Some methods build SQL text with String.Format and pass it to loadDefaultView or
' LoadSqlRecordset. The others set Where field values on a repository object and call
' Query.Load("AND"). Each method creates its own repository object, so calls share no state and
' none needs another to run first. Every method rethrows whatever its query raises.
Option Strict Off
Option Explicit On

Partial Public Class GerSimulacao

    ''' <summary>
    ''' The GROUP BY returns each distinct supplier and payment condition pair of one simulation
    ''' once. Rows are ordered by supplier, then by condition.
    ''' </summary>
    Public Function ConsultarFornecedorSimuladoPeloItemDaSimulacao(ByVal Empresa As Integer, _
                                                                   ByVal Cotacao As Integer, _
                                                                   ByVal Simulacao As Integer) As Repositorio.ItensSimulados
        Try
            ' The repository object is created fresh on each call and is returned filled with the
            ' grouped rows.
            Dim itensSimulados As New Repositorio.ItensSimulados()
            ' Each SQL fragment begins or ends with a space so that adjacent pieces do not run
            ' together into one token. The last WHERE value is one example: it must stay apart
            ' from GROUP BY.
            Dim query As New System.Text.StringBuilder
            ' Only key columns are selected, so each row describes a supplier and payment
            ' condition pair, not an item, and carries no quantity or price.
            query.Append("SELECT CodForn_Sim, ")
            query.Append("       Condicao_Sim, ")
            query.Append("       Empresa_sim, ")
            query.Append("       Cotacao_sim, ")
            query.Append("       NumSimu_sim ")
            query.Append(" FROM ItensSimulados")
            ' The integer arguments go into the text as literals. For example, Empresa 1, Cotacao
            ' 250 and Simulacao 3 give WHERE Empresa_sim = 1 And Cotacao_sim = 250 And NumSimu_sim
            ' = 3.
            query.Append(String.Format(" WHERE Empresa_sim = {0} ", Empresa))
            query.Append(String.Format("   And Cotacao_sim = {0} ", Cotacao))
            query.Append(String.Format("   And NumSimu_sim = {0} ", Simulacao))
            ' Empresa_sim, Cotacao_sim and NumSimu_sim are fixed by the WHERE, so they add no
            ' groups. They are listed because every selected column that is not aggregated must
            ' appear in the GROUP BY. A supplier simulated under two conditions yields two rows.
            query.Append("GROUP BY CodForn_Sim, ")
            query.Append("         Condicao_Sim, ")
            query.Append("         Empresa_sim, ")
            query.Append("         Cotacao_sim, ")
            query.Append("         NumSimu_sim ")
            query.Append("ORDER BY CodForn_Sim, ")
            query.Append("         Condicao_Sim ")

            ' The query runs only at this call, after every fragment has been appended. Any SQL
            ' error surfaces here and is rethrown by the Catch.
            itensSimulados.loadDefaultView(query.ToString)

            Return itensSimulados
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace. The other
            ' methods in this class follow the same pattern.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns every instalment row of one supplier and payment condition in a quotation, in no
    ''' fixed order.
    ''' </summary>
    Public Function ConsultarParcelamentoDoFornecedor(ByVal Empresa As Integer, _
                                                       ByVal Cotacao As Integer, _
                                                       ByVal Fornecedor As Integer, _
                                                       ByVal Condicao As Integer) As Repositorio.Parcela_cot
        Try
            Dim parcelaCot As New Repositorio.Parcela_cot()
            Dim query As New System.Text.StringBuilder
            ' SELECT * brings back every column of Parcela_cot, so the returned object carries
            ' whole instalment rows rather than a projection.
            query.Append("SELECT * ")
            query.Append(" FROM Parcela_cot ")
            ' The filter has no simulation number. Instalments are looked up by company,
            ' quotation, supplier and payment condition, so every simulation of the same quotation
            ' reads the same rows.
            query.Append(String.Format(" WHERE Empresa_parc = {0} ", Empresa))
            query.Append(String.Format("   And NumCot_parc = {0} ", Cotacao))
            query.Append(String.Format("   And CodForn_parc = {0} ", Fornecedor))
            query.Append(String.Format("   And CondPag_parc = {0} ", Condicao))

            parcelaCot.loadDefaultView(query.ToString)

            Return parcelaCot
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The INNER JOIN on ItensEntrega drops deliveries that have no items. DISTINCT returns each
    ''' Entrega row once, however many items it holds.
    ''' </summary>
    Public Function ConsultarEntregaDoFornecedor(ByVal Empresa As Integer, _
                                                       ByVal Cotacao As Integer, _
                                                       ByVal Fornecedor As Integer, _
                                                       ByVal Condicao As Integer) As Repositorio.Entrega
        Try
            Dim EntregaCot As New Repositorio.Entrega()
            Dim query As New System.Text.StringBuilder
            query.Append("SELECT DISTINCT Entrega.* ")
            query.Append(" FROM Entrega ")
            ' All five key columns must match. Items recorded under the same delivery number for
            ' another supplier or payment condition therefore do not keep a delivery in the
            ' result.
            query.Append(" INNER JOIN ItensEntrega ")
            query.Append(" ON Entrega.Num_ent =  ItensEntrega.NumEnt_ItensEnt ")
            query.Append(" AND Entrega.Empresa_ent =  ItensEntrega.Empresa_ItensEnt ")
            query.Append(" AND Entrega.NumCot_ent =  ItensEntrega.NumCot_ItensEnt ")
            query.Append(" AND Entrega.CodForn_ent =  ItensEntrega.CodForn_ItensEnt ")
            query.Append(" AND Entrega.CondPag_ent =  ItensEntrega.CondPag_ItensEnt ")
            ' The WHERE columns carry the _ent suffix and so filter Entrega. The matching
            ' ItensEntrega keys equal them through the join.
            query.Append(String.Format(" WHERE Empresa_ent = {0} ", Empresa))
            query.Append(String.Format("   And NumCot_ent = {0} ", Cotacao))
            query.Append(String.Format("   And CodForn_ent = {0} ", Fornecedor))
            query.Append(String.Format("   And CondPag_ent = {0} ", Condicao))

            ' The returned object holds only delivery rows. Their items are not included, because
            ' only Entrega.* is selected.
            EntregaCot.loadDefaultView(query.ToString)

            Return EntregaCot
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' The filters on company, quotation and simulation number select the items of a single
    ''' simulation.
    ''' </summary>
    Public Function ConsultarItensSimulados(ByVal Empresa As Integer, _
                                     ByVal Cotacao As Integer, _
                                     ByVal Simulacao As Integer) As Repositorio.ItensSimulados
        Try
            Dim objSimulacoes As New Repositorio.ItensSimulados

            ' Setting a Where field's Value adds an equality condition on that column. Company,
            ' quotation and simulation number are set together to pin one simulation.
            objSimulacoes.Where.Empresa_sim.Value = Empresa
            objSimulacoes.Where.Cotacao_sim.Value = Cotacao
            objSimulacoes.Where.NumSimu_sim.Value = Simulacao

            ' The "AND" argument joins the conditions set above with AND, so a row must match
            ' company, quotation and simulation at once. The load runs at this call.
            objSimulacoes.Query.Load("AND")

            Return objSimulacoes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This is the same selection as ConsultarItensSimulados, applied to the simulated service
    ''' items.
    ''' </summary>
    Public Function ConsultarItensSimuladosServ(ByVal Empresa As Integer, _
                                         ByVal Cotacao As Integer, _
                                         ByVal Simulacao As Integer) As Repositorio.ItensSimuladosServ
        Try
            Dim objITensSimuladosServ As New Repositorio.ItensSimuladosServ

            ' The Where fields use the _SimServ columns of the service table, mirroring the
            ' Empresa_sim, Cotacao_sim and NumSimu_sim filters of the material version.
            objITensSimuladosServ.Where.Empresa_SimServ.Value = Empresa
            objITensSimuladosServ.Where.Cotacao_SimServ.Value = Cotacao
            objITensSimuladosServ.Where.NumSimu_SimServ.Value = Simulacao

            ' As in ConsultarItensSimulados, the three conditions are combined with AND and the
            ' rows are loaded in this one step.
            objITensSimuladosServ.Query.Load("AND")

            Return objITensSimuladosServ
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the service total per supplier and work site for one simulation, read from the
    ''' confirmed service items.
    ''' </summary>
    Public Function ConsultarItensSimuladosServico(empresa As Short, _
                                                   cotacao As Integer, _
                                                   simulacao As Integer, _
                                                   Optional obra As String = "") As Repositorio.SimulacoesConf

        ' The object is created before the Try. Only the query call below is inside the Catch,
        ' which rethrows without change.
        Dim Simulacoes As New Repositorio.SimulacoesConf()

        Try
            ' The join to ItensSimuladosConfServ matches company, quotation, simulation and work
            ' site, so each confirmed simulation row collects only the service items of its own
            ' site. The INNER JOIN to Pessoas drops items whose supplier has no Pessoas row. Total
            ' is rounded after summing: quantities 3 and 2 at prices 10.5 and 1.123 give 33.746,
            ' shown as 33.75. Placeholder {3} is empty when obra is empty or Nothing. Otherwise it
            ' adds an ObraCot_Smlc condition with single quotes doubled, so obra A'B becomes
            ' 'A''B'.
            Simulacoes.loadDefaultView(String.Format("SELECT SimulacoesConf.Empresa_Smlc,
                                                     SimulacoesConf.ObraCot_Smlc,
                                                     SimulacoesConf.Numero_Smlc,
                                                     SimulacoesConf.Numcot_Smlc,
                                                     CodForn_SimcServ,
                                                     ROUND(SUM(ItensSimuladosConfServ.QtdeSimu_SimcServ * ItensSimuladosConfServ.Preco_SimcServ), 2) AS Total,
                                                     Pessoas.nome_pes
                                                FROM SimulacoesConf   WITH(NOLOCK)
                                            INNER JOIN ItensSimuladosConfServ WITH(NOLOCK)
                                                 ON  ItensSimuladosConfServ.Empresa_SimcServ = SimulacoesConf.Empresa_Smlc
                                                 AND ItensSimuladosConfServ.Cotacao_SimcServ = SimulacoesConf.Numcot_Smlc
                                                 AND ItensSimuladosConfServ.NumSimu_SimcServ = SimulacoesConf.Numero_Smlc
                                                 AND ItensSimuladosConfServ.Obra_SimcServ = SimulacoesConf.ObraCot_Smlc
                                            INNER JOIN Pessoas  WITH(NOLOCK)
                                                 ON  Pessoas.cod_pes = ItensSimuladosConfServ.CodForn_SimcServ
                                               WHERE Empresa_Smlc = {0}
                                                 AND Numcot_Smlc = {1}
                                                 AND Numero_Smlc = {2}
                                                 {3}
                                             GROUP BY
                                                     Empresa_Smlc,
                                                     ObraCot_Smlc,
                                                     Numero_Smlc,
                                                     Numcot_Smlc,
                                                     CodForn_SimcServ,
                                                     nome_pes ", empresa, cotacao, simulacao, If(Not String.IsNullOrEmpty(obra), " AND ObraCot_Smlc = '" & obra.Replace("'", "''") & "' ", "")))
            ' No row is produced for a site or supplier without confirmed service items, because
            ' both joins are INNER.
            Return Simulacoes

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns one supplier's service total per work site, counting only the supplier and condition
    ''' pairs that have no ComentFornCot row of type 0.
    ''' </summary>
    Public Function ConsultarItensSimuladosServicoSemCondicaoPagamento(empresa As Short, _
                                                   cotacao As Integer, _
                                                   simulacao As Integer, _
                                                   fornecedor As Integer) As Repositorio.Simulacoes

        Dim Simulacoes As New Repositorio.Simulacoes()

        Try
            ' Obra_ServTemp comes from ItensCotServ_temp, which is joined by company, quotation
            ' and service, so each total's work site is taken from that table and not from the
            ' simulated item. A service listed there for two sites adds its simulated rows to both
            ' sites' totals. The LEFT JOIN to ComentFornCot with Empresa_cfc IS NULL keeps only
            ' rows that have no matching type 0 comment. If condition 2 of the supplier has such a
            ' comment, all its rows are removed. Matched rows are always discarded, so several
            ' comments cannot multiply the summed rows.
            Simulacoes.loadDefaultView(String.Format("SELECT Simulacoes.Empresa_Sml,
                                                     Obra_ServTemp,
                                                     Simulacoes.Numero_Sml,
                                                     Simulacoes.Numcot_Sml,
                                                     CodForn_SimServ,
                                                     ROUND(SUM(ItensSimuladosServ.QtdeSimu_SimServ * ItensSimuladosServ.Preco_SimServ), 2) AS Total,
                                                     Pessoas.nome_pes
                                                FROM Simulacoes   WITH(NOLOCK)
                                            INNER JOIN ItensSimuladosServ WITH(NOLOCK)
                                                 ON  ItensSimuladosServ.Empresa_SimServ = Simulacoes.Empresa_Sml
                                                 AND ItensSimuladosServ.Cotacao_SimServ = Simulacoes.Numcot_Sml
                                                 AND ItensSimuladosServ.NumSimu_SimServ = Simulacoes.Numero_Sml
										    INNER JOIN ItensCotServ_temp
											     ON  ItensCotServ_temp.Empresa_ServTemp = Simulacoes.Empresa_sml
												 AND ItensCotServ_temp.Cotacao_ServTemp = Simulacoes.NumCot_sml
												 AND ItensCotServ_temp.Serv_ServTemp = ItensSimuladosServ.Serv_SimServ
											LEFT JOIN ComentFornCot 
											     ON  Empresa_cfc = Empresa_SimServ
												 AND NumCot_cfc = Cotacao_SimServ
												 AND CodForn_cfc = CodForn_SimServ
												 AND NumCondPgto_cfc = Condicao_SimServ
												 AND TipoComent_cfc = 0
                                            INNER JOIN Pessoas  WITH(NOLOCK)
                                                 ON  Pessoas.cod_pes = ItensSimuladosServ.CodForn_SimServ
                                               WHERE Empresa_Sml = {0}
                                                 AND Numcot_Sml = {1}
                                                 AND Numero_Sml = {2}
                                                 AND CodForn_SimServ = {3}
                                                 AND Empresa_cfc IS NULL
                                             GROUP BY
                                                     Empresa_Sml,
                                                     Obra_ServTemp,
                                                     Numero_Sml,
                                                     Numcot_Sml,
                                                     CodForn_SimServ,
                                                     nome_pes ", empresa, cotacao, simulacao, fornecedor))
            ' Holds one row per work site of the given supplier. It holds none when every
            ' condition of that supplier has a type 0 comment.
            Return Simulacoes

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The simulation info supplies the company, the quotation and the simulation number. Obra
    ''' narrows the result to one work site.
    ''' </summary>
    Private Function ConsultarItensSimuladosConf(ByVal infoSimulacoes As Repositorio.SimulacoesInfo, _
                                                 ByVal Obra As String) As Repositorio.ItensSimuladosConf
        Try
            Dim objITensSimuladosonf As New Repositorio.ItensSimuladosConf

            ' The three key values are copied from Empresa_sml, NumCot_sml and Numero_Sml of
            ' infoSimulacoes. Swapping NumCot_sml and Numero_Sml would load another simulation's
            ' items without raising an error.
            objITensSimuladosonf.Where.Empresa_Simc.Value = infoSimulacoes.Empresa_sml
            objITensSimuladosonf.Where.Cotacao_simc.Value = infoSimulacoes.NumCot_sml
            objITensSimuladosonf.Where.NumSimu_Simc.Value = infoSimulacoes.Numero_Sml
            ' Obra is always set, so the work site filter is never optional here, unlike the
            ' supplier filter in ConsultarItensSimuladosConfServ.
            objITensSimuladosonf.Where.Obra_Simc.Value = Obra

            ' The four conditions are joined with AND, so only the items of one simulation and one
            ' work site are loaded.
            objITensSimuladosonf.Query.Load("AND")

            Return objITensSimuladosonf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the confirmed service items of one simulation and work site. A fornecedor of 0 or
    ''' less, including the default -1, leaves the supplier unfiltered and returns all suppliers.
    ''' </summary>
    Private Function ConsultarItensSimuladosConfServ(empresa As Short, _
                                                     cotacao As Integer, _
                                                     simulacao As Integer, _
                                                     obra As String, _
                                                     Optional fornecedor As Integer = -1) As Repositorio.ItensSimuladosConfServ
        Try
            Dim response As New Repositorio.ItensSimuladosConfServ
            ' With response makes the Where assignments and the load act on the same object that
            ' is returned.
            With response
                .Where.Empresa_SimcServ.Value = empresa
                .Where.Cotacao_SimcServ.Value = cotacao
                .Where.NumSimu_SimcServ.Value = simulacao
                ' Obra is always applied, so each call reads a single work site.
                .Where.Obra_SimcServ.Value = obra

                ' Only a positive code adds the supplier condition. For example, fornecedor 15
                ' restricts the load to supplier 15.
                If fornecedor > 0 Then
                    .Where.CodForn_SimcServ.Value = fornecedor
                End If

                ' The load comes after every Where value is set, so it uses the conditions present
                ' at this call.
                .Query.Load("AND")
            End With
            Return response
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per supplier, work site, payment condition and delivery, with its value, for
    ''' materials and services. The result columns are CodForn_Simc, Obra_Simc, Condicao_Simc,
    ''' Valor, NumEnt_ItensEnt, nome_forn, EntregaMaior and TotalEntregas, because a UNION takes its
    ''' column names from the first SELECT.
    ''' </summary>
    Public Function ConsultarValorDeItensSimuladosConf(ByVal infoSimulacoes As Repositorio.SimulacoesInfo) As UAUADODB.Recordset
        ' Every part rounds twice. Each joined row's quantity times price is rounded to
        ' CasaDecPreco_Cot, then the group sum is rounded to 2 places. For materials, the quantity
        ' is the delivered quantity scaled by simulated over quoted quantity and rounded to
        ' CasaDecQtde_Cot. With decimal quantities, a delivery of 30 where 50 of 100 quoted units
        ' were simulated counts as 15, and at a price of 2.5 it gives a Valor of 37.5.
        Try
            ' The query has three UNION parts. The first covers materials delivered through
            ' ItensEntrega. The second covers services without deliveries, with the delivery
            ' number fixed at 1. The third covers services delivered through ItensEntrega.
            Dim query As New System.Text.StringBuilder
            ' TotalEntregas is a window sum inside each derived table, evaluated before the outer
            ' filter on NumSimu. It therefore adds every simulation of the quotation that shares
            ' supplier, work site and condition, with each term rounded to 6 places. EntregaMaior
            ' is a window MAX taken after the GROUP BY, so it is the highest delivery number among
            ' the result rows of that supplier, site and condition. In the second part it is
            ' always 1. This object only runs the finished text, and the method returns the
            ' recordset that LoadSqlRecordset gives back.
            Dim itensSimuladosConf As New Repositorio.ItensSimuladosConf()

            'Recupera todas as entregas que possuirem algum fornecedor com o itens com em uma entrega
            'com quantidaade <> 0 (zero).
            query.Append(String.Format(" SELECT CodForn_Simc, Obra_Simc, Condicao_Simc, ROUND(SUM(ROUND(Qtde_ItensEnt * Preco_Simc, CasaDecPreco_Cot)), 2) AS Valor, NumEnt_ItensEnt, nome_pes AS nome_forn, " & vbNewLine & _
                                                                       "                  COALESCE(MAX(NumEnt_ItensEnt) OVER(PARTITION BY CodForn_Simc, Obra_Simc, Condicao_Simc), 0)  AS EntregaMaior, TotalEntregas  " & vbNewLine & _
                                                                       "            FROM (" & vbNewLine & _
                                                                       "                SELECT ROUND(ItensEntrega.Qtde_ItensEnt * (ItensSimuladosConf.QtdeSimu_Simc / ItensCotacao.QtdeCot_item),CasaDecQtde_Cot) AS Qtde_ItensEnt, " & vbNewLine & _
                                                                       "                       ItensSimuladosConf.*, ItensEntrega.NumEnt_ItensEnt, nome_pes," & vbNewLine & _
                                                                       "                       COALESCE(SUM(ROUND(ROUND(ItensEntrega.Qtde_ItensEnt * (ItensSimuladosConf.QtdeSimu_Simc / ItensCotacao.QtdeCot_item), CasaDecQtde_Cot) * Preco_Simc, 6)) OVER(PARTITION BY CodForn_Simc, Obra_Simc, Condicao_Simc), 0) AS TotalEntregas," & vbNewLine & _
			                                                           "                              ROUND(ItensSimuladosConf.QtdeSimu_Simc *   Preco_Simc, 2) precoItem, CasaDecPreco_Cot" & vbNewLine & _
                                                                       "                FROM  ItensSimuladosConf " & vbNewLine & _
                                                                       "                INNER JOIN ItensEntrega " & vbNewLine & _
                                                                       "                      ON ItensSimuladosConf.Empresa_Simc = ItensEntrega.Empresa_ItensEnt " & vbNewLine & _
                                                                       "                      And ItensSimuladosConf.Cotacao_simc = ItensEntrega.NumCot_ItensEnt " & vbNewLine & _
                                                                       "                      And ItensSimuladosConf.CodIns_Simc = ItensEntrega.CodIns_ItensEnt " & vbNewLine & _
                                                                       "                      And ItensSimuladosConf.CodForn_Simc = ItensEntrega.CodForn_ItensEnt " & vbNewLine & _
                                                                       "                      And ItensSimuladosConf.Condicao_Simc = ItensEntrega.CondPag_ItensEnt " & vbNewLine & _
                                                                       "                INNER JOIN ItensCotacao " & vbNewLine & _
                                                                       "                      ON ItensEntrega.Empresa_ItensEnt = ItensCotacao.Empresa_item " & vbNewLine & _
                                                                       "                      And ItensEntrega.NumCot_ItensEnt = ItensCotacao.NumCot_item " & vbNewLine & _
                                                                       "                      And ItensEntrega.CodIns_ItensEnt = ItensCotacao.CodIns_item " & vbNewLine & _
                                                                       "                      And ItensEntrega.CondPag_ItensEnt = ItensCotacao.CondPag_item " & vbNewLine & _
                                                                       "                      And ItensEntrega.CodForn_ItensEnt = ItensCotacao.CodForn_item " & vbNewLine & _
                                                                       "                INNER JOIN Cotacao " & vbNewLine & _
                                                                       "                      ON Empresa_cot = ItensCotacao.Empresa_item  " & vbNewLine & _
                                                                       "                      And Num_cot = ItensCotacao.NumCot_item  " & vbNewLine & _
                                                                       "                LEFT JOIN Pessoas " & vbNewLine & _
                                                                       "                      ON cod_pes = ItensSimuladosConf.CodForn_Simc  " & vbNewLine & _
                                                                       "                WHERE Empresa_Simc = {0}" & vbNewLine & _
                                                                       "                  And Cotacao_Simc =  {1}" & vbNewLine & _
                                                                       "                  And Qtde_ItensEnt  <> 0  " & vbNewLine & _
                                                                       "            ) Tabela" & vbNewLine & _
                                                                       "            WHERE Cotacao_Simc = {2}" & vbNewLine & _
                                                                       "              And NumSimu_Simc = {3}" & vbNewLine & _
                                                                       "              And Empresa_Simc = {4}" & vbNewLine & _
                                                                       "              And Qtde_ItensEnt <> 0 " & vbNewLine & _
                                                                       "            GROUP BY CodForn_Simc, Obra_Simc, Condicao_Simc, NumEnt_ItensEnt, nome_pes, Tabela.TotalEntregas" & vbNewLine & _
                                                       "UNION" & vbNewLine & _
                                                                       "           SELECT CodForn_SimcServ AS CodForn_Simc, Obra_SimcServ, Condicao_SimcServ, ROUND(SUM(ROUND(Qtde_ItensEnt * Preco_SimcServ, CasaDecPreco_Cot)), 2) AS Valor, NumEnt_ItensEnt, nome_pes AS nome_forn, " & vbNewLine & _
                                                                       "                  COALESCE(MAX(NumEnt_ItensEnt) OVER(PARTITION BY CodForn_SimcServ, Obra_SimcServ, Condicao_SimcServ), 0)  AS EntregaMaior, TotalEntregas  " & vbNewLine & _
                                                                       "            FROM (" & vbNewLine & _
                                                                       "                SELECT ROUND(ItensCotacaoServ.QtdeCot_itemServ * (ItensSimuladosConfServ.QtdeSimu_SimcServ / ItensCotacaoServ.QtdeCot_itemServ),CasaDecQtde_Cot) AS Qtde_ItensEnt, " & vbNewLine & _
                                                                       "                       ItensSimuladosConfServ.*, 1 AS NumEnt_ItensEnt, nome_pes," & vbNewLine & _
                                                                       "                       COALESCE(SUM(ROUND(ROUND(ItensCotacaoServ.QtdeCot_itemServ * (ItensSimuladosConfServ.QtdeSimu_SimcServ / ItensCotacaoServ.QtdeCot_itemServ), CasaDecQtde_Cot) * Preco_SimcServ, 6)) OVER(PARTITION BY CodForn_SimcServ, Obra_SimcServ, Condicao_SimcServ), 0) AS TotalEntregas," & vbNewLine & _
                                                                       "                              ROUND(ItensSimuladosConfServ.QtdeSimu_SimcServ *   Preco_SimcServ, 2) precoItem, CasaDecPreco_Cot" & vbNewLine & _
                                                                       "                FROM  ItensSimuladosConfServ" & vbNewLine & _
                                                                       "                INNER JOIN ItensCotacaoServ " & vbNewLine & _
                                                                       "                      ON ItensSimuladosConfServ.Empresa_SimcServ = ItensCotacaoServ.Empresa_itemServ " & vbNewLine & _
                                                                       "                      And ItensSimuladosConfServ.Cotacao_SimcServ = ItensCotacaoServ.NumCot_itemServ " & vbNewLine & _
                                                                       "                      And ItensSimuladosConfServ.Serv_SimcServ = ItensCotacaoServ.serv_itemServ" & vbNewLine & _
                                                                       "                      And ItensSimuladosConfServ.Condicao_SimcServ = ItensCotacaoServ.CondPag_itemServ " & vbNewLine & _
                                                                       "                      And ItensSimuladosConfServ.CodForn_SimcServ = ItensCotacaoServ.CodForn_itemServ " & vbNewLine & _
			                                                           "                LEFT JOIN ComentFornCot" & vbNewLine & _
			                                                           "                     ON  Empresa_cfc = Empresa_SimcServ" & vbNewLine & _
			                                                           "                    AND NumCot_cfc = NumCot_ItemServ" & vbNewLine & _
			                                                           "                    AND CodForn_cfc = CodForn_SimcServ" & vbNewLine & _
			                                                           "                    AND NumCondPgto_cfc = Condicao_SimcServ" & vbNewLine & _
			                                                           "                    AND TipoComent_cfc = 0" & vbNewLine & _
                                                                       "                INNER JOIN Cotacao " & vbNewLine & _
                                                                       "                      ON Empresa_cot = ItensCotacaoServ.Empresa_itemServ" & vbNewLine & _
                                                                       "                      And Num_cot = ItensCotacaoServ.NumCot_itemServ  " & vbNewLine & _
                                                                       "                LEFT JOIN Pessoas " & vbNewLine & _
                                                                       "                      ON cod_pes = ItensSimuladosConfServ.CodForn_SimcServ  " & vbNewLine & _
                                                                       "                WHERE Empresa_SimcServ = {5}" & vbNewLine & _
                                                                       "                  And Cotacao_SimcServ =  {6}" & vbNewLine & _
                                                                       "                  And QtdeSimu_SimcServ  <> 0  " & vbNewLine & _
                                                                       "                  AND Empresa_cfc IS NULL" & vbNewLine & _
                                                                       "            ) Tabela" & vbNewLine & _
                                                                       "            WHERE Cotacao_SimcServ = {7}" & vbNewLine & _
                                                                       "              And NumSimu_SimcServ = {8}" & vbNewLine & _
                                                                       "              And Empresa_SimcServ = {9}" & vbNewLine & _
                                                                       "              And QtdeSimu_SimcServ <> 0 " & vbNewLine & _
                                                                       "            GROUP BY CodForn_SimcServ, Obra_SimcServ, Condicao_SimcServ, NumEnt_ItensEnt, nome_pes, Tabela.TotalEntregas" & vbNewLine & _
			vbNewLine & "UNION " & vbNewLine & vbNewLine & _
                                                                       "           SELECT CodForn_SimcServ AS CodForn_Simc, Obra_SimcServ, Condicao_SimcServ, ROUND(SUM(ROUND(Qtde_ItensEnt * Preco_SimcServ, CasaDecPreco_Cot)), 2) AS Valor, NumEnt_ItensEnt, nome_pes AS nome_forn, " & vbNewLine & _
                                                                       "                  COALESCE(MAX(NumEnt_ItensEnt) OVER(PARTITION BY CodForn_SimcServ, Obra_SimcServ, Condicao_SimcServ), 0)  AS EntregaMaior, TotalEntregas  " & vbNewLine & _
                                                                       "            FROM (" & vbNewLine & _
                                                                       "                SELECT ROUND(ItensEntrega.Qtde_ItensEnt * (ItensSimuladosConfServ.QtdeSimu_SimcServ / ItensCotacaoServ.QtdeCot_itemServ),CasaDecQtde_Cot) AS Qtde_ItensEnt, " & vbNewLine & _
                                                                       "                       ItensSimuladosConfServ.*, ItensEntrega.NumEnt_ItensEnt, nome_pes," & vbNewLine & _
                                                                       "                       COALESCE(SUM(ROUND(ROUND(ItensEntrega.Qtde_ItensEnt * (ItensSimuladosConfServ.QtdeSimu_SimcServ / ItensCotacaoServ.QtdeCot_itemServ), CasaDecQtde_Cot) * Preco_SimcServ, 6)) OVER(PARTITION BY CodForn_SimcServ, Obra_SimcServ, Condicao_SimcServ), 0) AS TotalEntregas," & vbNewLine & _
                                                                       "                              ROUND(ItensSimuladosConfServ.QtdeSimu_SimcServ *   Preco_SimcServ, 2) precoItem, CasaDecPreco_Cot" & vbNewLine & _
                                                                       "                FROM  ItensSimuladosConfServ" & vbNewLine & _
                                                                       "                INNER JOIN ItensEntrega " & vbNewLine & _
                                                                       "                      ON ItensSimuladosConfServ.Empresa_SimcServ = ItensEntrega.Empresa_ItensEnt " & vbNewLine & _
                                                                       "                      And ItensSimuladosConfServ.Cotacao_simcServ = ItensEntrega.NumCot_ItensEnt " & vbNewLine & _
                                                                       "                      And ItensSimuladosConfServ.Serv_SimcServ = ItensEntrega.CodServ_ItensEnt " & vbNewLine & _
                                                                       "                      And ItensSimuladosConfServ.CodForn_SimcServ = ItensEntrega.CodForn_ItensEnt " & vbNewLine & _
                                                                       "                      And ItensSimuladosConfServ.Condicao_SimcServ = ItensEntrega.CondPag_ItensEnt" & vbNewLine & _
                                                                       "                INNER JOIN ItensCotacaoServ " & vbNewLine & _
                                                                       "                      ON ItensEntrega.Empresa_ItensEnt = ItensCotacaoServ.Empresa_itemServ " & vbNewLine & _
                                                                       "                      And ItensEntrega.NumCot_ItensEnt = ItensCotacaoServ.NumCot_itemServ " & vbNewLine & _
                                                                       "                      And ItensEntrega.CodServ_ItensEnt = ItensCotacaoServ.serv_itemServ" & vbNewLine & _
                                                                       "                      And ItensEntrega.CondPag_ItensEnt = ItensCotacaoServ.CondPag_itemServ " & vbNewLine & _
                                                                       "                      And ItensEntrega.CodForn_ItensEnt = ItensCotacaoServ.CodForn_itemServ " & vbNewLine & _
                                                                       "                INNER JOIN Cotacao " & vbNewLine & _
                                                                       "                      ON Empresa_cot = ItensCotacaoServ.Empresa_itemServ" & vbNewLine & _
                                                                       "                      And Num_cot = ItensCotacaoServ.NumCot_itemServ  " & vbNewLine & _
                                                                       "                LEFT JOIN Pessoas " & vbNewLine & _
                                                                       "                      ON cod_pes = ItensSimuladosConfServ.CodForn_SimcServ  " & vbNewLine & _
                                                                       "                WHERE Empresa_SimcServ = {10}" & vbNewLine & _
                                                                       "                  And Cotacao_SimcServ =  {11}" & vbNewLine & _
                                                                       "                  And Qtde_ItensEnt  <> 0  " & vbNewLine & _
                                                                       "            ) Tabela" & vbNewLine & _
                                                                       "            WHERE Cotacao_SimcServ = {12}" & vbNewLine & _
                                                                       "              And NumSimu_SimcServ = {13}" & vbNewLine & _
                                                                       "              And Empresa_SimcServ = {14}" & vbNewLine & _
                                                                       "              And Qtde_ItensEnt <> 0 " & vbNewLine & _
                                                                       "            GROUP BY CodForn_SimcServ, Obra_SimcServ, Condicao_SimcServ, NumEnt_ItensEnt, nome_pes, Tabela.TotalEntregas" & vbNewLine & _
                                                                       "            ORDER BY CodForn_Simc, NumEnt_ItensEnt ", _
                                        infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.NumCot_sml, _
                                        infoSimulacoes.Numero_Sml, infoSimulacoes.Empresa_sml, infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, _
                                        infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml, infoSimulacoes.Empresa_sml, infoSimulacoes.Empresa_sml, _
                                        infoSimulacoes.NumCot_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml, infoSimulacoes.Empresa_sml))

            ' The fifteen format arguments fill {0} to {14} in groups of five, one group per UNION
            ' part, in the order company, quotation, quotation, simulation, company. UNION without
            ' ALL drops identical rows across parts. The final ORDER BY sorts the whole result by
            ' supplier, then delivery number, using the column names of the first SELECT. Only the
            ' second part excludes supplier and condition pairs with a type 0 ComentFornCot row;
            ' the first and third parts have no such filter.
            Return itensSimuladosConf.LoadSqlRecordset(query.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
