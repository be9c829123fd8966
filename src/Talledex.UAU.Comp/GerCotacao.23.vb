' Builds SQL text for the mobile views of a quote simulation and runs part of it. Each query
' builder takes one of two branches depending on CotacaoServico(tipoCotacao): a materials branch
' over ItensSimulados and InsumosGeral, or a services branch over ItensSimuladosServ and
' Composicoes. Both branches filter the simulation either by the general quote number
' (NumCotG_sml) or by quote number plus company, and always by simulation number.
' consultaEmpresasMob and ConsultaItensEmpresaMob take the text from their builder, run it through
' LoadSqlRecordset as an adCmdText command and return the recordset. The methods keep no state of
' their own; every filter value is an Integer concatenated into the text.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.DAL
Imports System.Text
Imports Talledex.UAU.Api.Client.Core
Imports System.Linq
Imports System.Web.Script.Serialization
Imports UAUADODB
Imports TipoCadastroPF = Talledex.UAU.Pessoas.Services.CadastroPessoaFisica.TipoCadastroPF

Partial Public Class GerCotacao

    ''' <summary>
    ''' Returns the SQL that lists, for one supplier in one simulation, each simulated item with its
    ''' description, unit, rounded price, quantity and total. The rounding uses the decimal places
    ''' stored on the Cotacao row. codEmpresa defaults to -1 and is read only when seCotacaoGeral is
    ''' False, so a caller that leaves it out in that mode gets the filter Empresa_sml = -1.
    ''' </summary>
    Public Function QueryConsultaItensFornecedorMob(CodFornecedor As Integer, NumSimulacao As Integer, tipoCotacao As Integer, codCotacao As Integer, seCotacaoGeral As Boolean, Optional codEmpresa As Integer = -1) As String
        Dim strSQL As New StringBuilder

        With strSQL
            ' CotacaoServico decides the branch: False yields the materials query, True the
            ' services query. Both produce the same column names, so callers can read either
            ' result the same way.
            If Not CotacaoServico(tipoCotacao) Then
                .AppendLine("SELECT InsumosGeral.Descr_ins AS Descricao, ")
                .AppendLine("       ic.Unid_item AS Unidade, ")
                .AppendLine("       is1.CodIns_Sim AS Insumo, ")
                .AppendLine("       is1.CodForn_Sim AS Fornecedor, ")
                .AppendLine("       c.Num_cot AS Cotacao, ")
                .AppendLine("       c.Empresa_cot As CodEmpresa, ")
                .AppendLine("       c.CasaDecPreco_Cot AS CasaDecPreco, ")
                .AppendLine("       c.CasaDecQtde_Cot AS CasaDecQuantidade, ")
                ' Price and quantity are rounded to the quote's own decimal places, and COALESCE
                ' turns a null value into 0, so the app never receives null for these columns.
                .AppendLine("       COALESCE(ROUND(is1.Preco_Sim, c.CasaDecPreco_Cot), 0) AS Preco, ")
                .AppendLine("       COALESCE(ROUND(is1.QtdeSimu_Sim, c.CasaDecQtde_Cot), 0) AS Quantidade, ")
                ' Total rounds each factor first and then rounds the product to 2 places. For
                ' example, price 10.456 with 2 price decimals becomes 10.46 and quantity 3.333
                ' with 2 quantity decimals becomes 3.33. The product 10.46 × 3.33 = 34.8318 is
                ' then stored as 34.83.
                .AppendLine("       COALESCE(ROUND(ROUND(is1.Preco_Sim, c.CasaDecPreco_Cot) * ROUND(is1.QtdeSimu_Sim, c.CasaDecQtde_Cot), 2), 0) AS Total, ")
                .AppendLine("       CASE ")
                ' The target price replaces the simulated price only when it is greater than zero.
                ' When there is no PrecoMeta row, or the item has ControlaPrecoMeta_Ins other than
                ' 1, the LEFT JOIN leaves pm null and the rounded simulated price is used instead.
                .AppendLine("           WHEN pm.PrecoMeta_PrecoMeta > 0 THEN pm.PrecoMeta_PrecoMeta ")
                .AppendLine("           ELSE COALESCE(ROUND(is1.Preco_Sim, c.CasaDecPreco_Cot), 0) ")
                .AppendLine("       END AS PrecoMeta, ")
                ' TotalMeta repeats the PrecoMeta CASE and multiplies it by the rounded quantity.
                ' Unlike Total, the product is neither rounded to 2 places nor wrapped in
                ' COALESCE.
                .AppendLine("       ( ")
                .AppendLine("           ( ")
                .AppendLine("               CASE ")
                .AppendLine("                   WHEN pm.PrecoMeta_PrecoMeta > 0 THEN pm.PrecoMeta_PrecoMeta ")
                .AppendLine("                   ELSE COALESCE(ROUND(is1.Preco_Sim, c.CasaDecPreco_Cot), 0) ")
                .AppendLine("               END ")
                .AppendLine("           ) * ROUND(is1.QtdeSimu_Sim, c.CasaDecQtde_Cot) ")
                .AppendLine("       ) AS TotalMeta, ")
                .AppendLine("       ( ")
                ' Obra comes from a correlated lookup in ItensCot_temp that matches the quote,
                ' company and input. When no temp row matches, the column is null, but the item
                ' row is still returned.
                .AppendLine("           SELECT TOP 1 Obra_temp ")
                .AppendLine("           FROM   ItensCot_temp ict ")
                .AppendLine("           WHERE  c.Num_cot = ict.Cotacao_temp ")
                .AppendLine("               AND c.Empresa_cot = ict.Empresa_temp ")
                .AppendLine("               AND is1.CodIns_Sim = ict.Insumo_temp ")
                .AppendLine("       ) AS Obra ")
                .AppendLine("FROM   ItensSimulados is1 ")
                .AppendLine("       INNER JOIN Simulacoes s ")
                .AppendLine("            ON  s.NumCot_sml = is1.cotacao_sim ")
                .AppendLine("            AND s.Numero_Sml = is1.NumSimu_sim ")
                .AppendLine("            AND s.Empresa_sml = is1.Empresa_sim ")
                ' The join to ItensCotacao also matches supplier and payment condition. As a
                ' result, only simulated items that have a quote item with the same condition
                ' appear, and that row supplies the unit.
                .AppendLine("       INNER JOIN ItensCotacao ic ")
                .AppendLine("            ON  ic.Empresa_item = is1.Empresa_sim ")
                .AppendLine("            AND ic.NumCot_item = is1.cotacao_sim ")
                .AppendLine("            AND ic.CodIns_item = is1.CodIns_Sim ")
                .AppendLine("            AND ic.CodForn_item = is1.CodForn_Sim ")
                .AppendLine("            AND ic.CondPag_item = is1.Condicao_Sim ")
                .AppendLine("       INNER JOIN InsumosGeral ")
                .AppendLine("            ON  is1.CodIns_Sim = InsumosGeral.Cod_Ins ")
                .AppendLine("       INNER JOIN Cotacao c ")
                .AppendLine("            ON  c.Empresa_cot = s.Empresa_sml ")
                .AppendLine("            AND c.Num_cot = s.NumCot_sml ")
                ' Target prices are reached through ItensCotPrecoMeta for the quote's company and
                ' number. Both joins are LEFT, so items without a target price are not dropped.
                .AppendLine("       LEFT JOIN ItensCotPrecoMeta icpm ")
                .AppendLine("            ON  icpm.Empresa_ItCotMeta = c.Empresa_cot ")
                .AppendLine("            AND icpm.NumCot_ItCotMeta = c.Num_cot ")
                .AppendLine("       LEFT JOIN PrecoMeta pm ")
                .AppendLine("            ON  pm.Num_PrecoMeta = icpm.NumPrecoMeta_ItCotMeta ")
                .AppendLine("            AND pm.Insumo_PrecoMeta = InsumosGeral.Cod_ins ")
                .AppendLine("            AND InsumosGeral.ControlaPrecoMeta_Ins = 1")
                .AppendLine("WHERE")
                ' In general mode the simulation is matched only by NumCotG_sml, which covers
                ' every company's quote under that general quote. Otherwise the quote number and
                ' the company must both match.
                If seCotacaoGeral Then
                    .AppendLine("       s.NumCotG_sml = " & codCotacao)
                Else
                    .AppendLine("       s.NumCot_sml = " & codCotacao)
                    .AppendLine("       AND s.Empresa_sml = " & codEmpresa)
                End If
                ' The simulation and supplier filters apply in both modes and come after the
                ' mode-specific lines, each joined with AND.
                .AppendLine("       AND is1.NumSimu_sim = " & NumSimulacao)
                .AppendLine("       AND is1.CodForn_Sim = " & CodFornecedor)
            Else
                ' The services branch reads compositions instead of inputs. Its Insumo column
                ' holds Cod_comp, so the app sees the same column name for both kinds of quote.
                .AppendLine("SELECT co.Descr_comp AS Descricao, ")
                .AppendLine("       co.Unid_comp AS Unidade, ")
                .AppendLine("       co.Cod_comp AS Insumo, ")
                .AppendLine("       iss.CodForn_SimServ AS Fornecedor, ")
                .AppendLine("       c.Num_cot AS Cotacao, ")
                .AppendLine("       c.Empresa_cot As CodEmpresa, ")
                .AppendLine("       COALESCE(ROUND(iss.Preco_SimServ, c.CasaDecPreco_Cot), 0) AS Preco, ")
                .AppendLine("       COALESCE(ROUND(iss.QtdeSimu_SimServ, c.CasaDecQtde_Cot), 0) AS Quantidade, ")
                .AppendLine("       COALESCE(ROUND(ROUND(iss.Preco_SimServ, c.CasaDecPreco_Cot) * ROUND(iss.QtdeSimu_SimServ, c.CasaDecQtde_Cot), 2), 0) AS Total, ")
                .AppendLine("       c.CasaDecPreco_Cot AS CasaDecPreco, ")
                .AppendLine("       c.CasaDecQtde_Cot AS CasaDecQuantidade, ")
                ' Target prices have no counterpart for services. Both columns are returned as
                ' NULL to keep the result's column set the same as the materials branch.
                .AppendLine("       NULL AS PrecoMeta, ")
                .AppendLine("       NULL AS TotalMeta, ")
                .AppendLine("       ( ")
                ' Obra is looked up in ItensCotServ_temp by service code rather than by input
                ' code, and is null when no temp row matches.
                .AppendLine("           SELECT TOP 1 Obra_ServTemp ")
                .AppendLine("           FROM   ItensCotServ_temp icst ")
                .AppendLine("           WHERE  c.Num_cot = icst.Cotacao_ServTemp ")
                .AppendLine("               AND c.Empresa_cot = icst.Empresa_ServTemp ")
                .AppendLine("               AND iss.Serv_SimServ = icst.Serv_ServTemp ")
                .AppendLine("       ) AS Obra ")
                .AppendLine("FROM   ItensSimuladosServ iss ")
                .AppendLine("       INNER JOIN Simulacoes s ")
                .AppendLine("            ON  s.NumCot_sml = iss.Cotacao_SimServ ")
                .AppendLine("            AND s.Numero_Sml = iss.NumSimu_SimServ ")
                .AppendLine("            AND s.Empresa_sml = iss.Empresa_SimServ ")
                ' The INNER JOIN to Composicoes drops any simulated service whose code has no
                ' composition row.
                .AppendLine("       INNER JOIN Composicoes co ")
                .AppendLine("			ON iss.Serv_SimServ = co.Cod_comp ")
                .AppendLine("       INNER JOIN Cotacao c ")
                .AppendLine("            ON  c.Empresa_cot = s.Empresa_sml ")
                .AppendLine("            AND c.Num_cot = s.NumCot_sml ")
                .AppendLine("WHERE")
                If seCotacaoGeral Then
                    .AppendLine("       s.NumCotG_sml = " & codCotacao)
                Else
                    .AppendLine("       s.NumCot_sml = " & codCotacao)
                    .AppendLine("       AND s.Empresa_sml = " & codEmpresa)
                End If
                .AppendLine("       AND iss.NumSimu_SimServ = " & NumSimulacao)
                .AppendLine("       AND iss.CodForn_SimServ = " & CodFornecedor)
            End If
        End With

        ' The text is returned without running it. Running it is left to the caller.
        Return strSQL.ToString()
    End Function

    ''' <summary>
    ''' Runs the company summary query through an ItensSimulados instance. It always keeps the
    ''' default ordering, because semOrderBy is not passed.
    ''' </summary>
    Public Function consultaEmpresasMob(NumSimulacao As Integer, tipoCotacao As Integer, codCotacao As Integer, seCotacaoGeral As Boolean, Optional codEmpresa As Integer = -1) As UAUrecordset

        Try
            Dim _itenssim As New ItensSimulados()

            Dim strSQL As String = QueryConsultaEmpresasMob(NumSimulacao, tipoCotacao, codCotacao, seCotacaoGeral, codEmpresa)
            Return _itenssim.LoadSqlRecordset(strSQL, , CommandTypeEnum.adCmdText)
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so the Try
            ' block adds no handling of its own.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the SQL that summarizes one simulation per company and quote, with subtotal,
    ''' quantity, ICMS rate difference, discount, freight and totals. When semOrderBy is True, the
    ''' text ends without an ORDER BY clause.
    ''' </summary>
    Public Function QueryConsultaEmpresasMob(NumSimulacao As Integer, tipoCotacao As Integer, codCotacao As Integer, seCotacaoGeral As Boolean, Optional codEmpresa As Integer = -1, Optional semOrderBy As Boolean = False) As String
        Dim strSQL As New StringBuilder

        With strSQL
            If Not CotacaoServico(tipoCotacao) Then
                ' The materials summary is a derived table wrapped by an outer SELECT, which adds
                ' the two totals. For example, SubTotal 1000, ValorTransp 50 and Desconto 30 give
                ' Total 1020. With DifAliqICMS 18 on top, TotalComDifICMS is 1038.
                .AppendLine("SELECT EmpresasSim.*, ")
                .AppendLine("       ( ")
                .AppendLine("           EmpresasSim.SubTotal + EmpresasSim.ValorTransp - ")
                .AppendLine("           EmpresasSim.Desconto ")
                .AppendLine("       ) AS Total, ")
                .AppendLine("       ( ")
                .AppendLine("           EmpresasSim.DifAliqICMS + EmpresasSim.SubTotal + ")
                .AppendLine("           EmpresasSim.ValorTransp - EmpresasSim.Desconto ")
                .AppendLine("       ) AS TotalComDifICMS ")
                .AppendLine("FROM   ( ")
                .AppendLine("           SELECT e.Codigo_emp AS CodEmpresa, ")
                .AppendLine("                  e.Desc_emp AS NomeEmpresa, ")
                .AppendLine("                  is1.cotacao_sim AS Cotacao, ")
                .AppendLine("                  COALESCE( ")
                .AppendLine("                      SUM( ")
                .AppendLine("                          ROUND( ")
                ' SubTotal sums per-item values that are each rounded to 2 places after their
                ' factors are rounded. This matches the Total column of the item query, so the
                ' item totals add up to this subtotal.
                .AppendLine("                              ROUND(is1.QtdeSimu_Sim, c.CasaDecQtde_Cot) * ROUND(is1.Preco_Sim, c.CasaDecPreco_Cot), ")
                .AppendLine("                              2 ")
                .AppendLine("                          ) ")
                .AppendLine("                      ), ")
                .AppendLine("                      0 ")
                .AppendLine("                  ) AS SubTotal, ")
                ' Quantidade sums the raw simulated quantities without rounding. It adds
                ' quantities across different items and units.
                .AppendLine("                  COALESCE(SUM(is1.QtdeSimu_Sim), 0) AS Quantidade, ")
                .AppendLine("                  COALESCE( ")
                .AppendLine("                      SUM( ")
                ' The ICMS difference uses the unrounded quantity and price times the percentage.
                ' For example, quantity 10, price 20 and 5 percent give (200 / 100) × 5 = 10.
                ' Items without a DiferencaICMSCotacao row contribute null, which SUM skips, and
                ' COALESCE turns an all-null sum into 0.
                .AppendLine("                          ((is1.QtdeSimu_Sim * is1.Preco_Sim) / 100) ")
                .AppendLine("                          * di.PorcDifICMS_dic ")
                .AppendLine("                      ), ")
                .AppendLine("                      0 ")
                .AppendLine("                  ) AS DifAliqICMS, ")
                .AppendLine("                  COALESCE( ")
                .AppendLine("                      ( ")
                ' The discount is a correlated subquery tied to the outer row's company and quote.
                ' It sums DescCotacao for this simulation. When no discount row exists, the
                ' subquery returns no row and the outer COALESCE gives 0.
                .AppendLine("                          SELECT COALESCE(SUM(DescCotacao.Desconto_DescCot), 0) AS ")
                .AppendLine("                                 Val ")
                .AppendLine("                          FROM   DescCotacao ")
                .AppendLine("                                 INNER JOIN Cotacao ")
                .AppendLine("                                      ON  DescCotacao.Empresa_DescCot = Cotacao.Empresa_cot ")
                .AppendLine("                                      AND DescCotacao.NumCot_DescCot = Cotacao.Num_cot ")
                .AppendLine("                          WHERE")
                If seCotacaoGeral Then
                    .AppendLine("                             Cotacao.NumCotG_cot = " & codCotacao)
                Else
                    .AppendLine("                             Cotacao.Num_cot = " & codCotacao)
                    .AppendLine("                             AND Cotacao.Empresa_cot = " & codEmpresa)
                End If
                .AppendLine("                                 AND DescCotacao.NumSim_DescCot = " & NumSimulacao)
                .AppendLine("                                 AND DescCotacao.Empresa_DescCot = e.Codigo_emp ")
                .AppendLine("                                 AND DescCotacao.NumCot_DescCot = is1.cotacao_sim ")
                ' The GROUP BY columns match the mode's WHERE filter, so within one outer row the
                ' subquery collapses to a single value.
                .AppendLine("                          GROUP BY ")
                If seCotacaoGeral Then
                    .AppendLine("                             Cotacao.NumCotG_cot")
                Else
                    .AppendLine("                             Cotacao.Num_cot, ")
                    .AppendLine("                             Cotacao.Empresa_cot")
                End If
                .AppendLine("                      ), ")
                .AppendLine("                      0 ")
                .AppendLine("                  ) AS Desconto, ")
                .AppendLine("                  COALESCE( ")
                .AppendLine("                      ( ")
                ' Freight sums Transporte rows for the outer row's company and quote. It counts
                ' only suppliers that have at least one item in this simulation, which the EXISTS
                ' clause checks. Freight of suppliers outside the simulation is left out.
                .AppendLine("                          SELECT SUM(t.Valor_trans) AS Val ")
                .AppendLine("                          FROM   Transporte t ")
                .AppendLine("                                 INNER JOIN Simulacoes ")
                .AppendLine("                                      ON  t.Empresa_Trans = Simulacoes.Empresa_sml ")
                .AppendLine("                                      AND t.Numcot_trans = Simulacoes.NumCot_sml ")
                .AppendLine("                          WHERE ")
                If seCotacaoGeral Then
                    .AppendLine("                             Simulacoes.NumCotG_sml = " & codCotacao)
                Else
                    .AppendLine("                             Simulacoes.NumCot_sml = " & codCotacao)
                    .AppendLine("                             AND Simulacoes.Empresa_sml = " & codEmpresa)
                End If
                .AppendLine("                                 AND Simulacoes.Numero_Sml = " & NumSimulacao)
                .AppendLine("                                 AND t.Empresa_Trans = e.Codigo_emp ")
                .AppendLine("                                 AND t.Numcot_trans = is1.cotacao_sim ")
                ' This EXISTS matches on supplier only, not on payment condition, unlike the
                ' services freight below.
                .AppendLine("                                 AND EXISTS ( ")
                .AppendLine("                                         SELECT 1 ")
                .AppendLine("                                         FROM   ItensSimulados ")
                .AppendLine("                                         WHERE  ItensSimulados.Empresa_sim = ")
                .AppendLine("                                                Simulacoes.Empresa_sml ")
                .AppendLine("                                                AND ItensSimulados.cotacao_sim = ")
                .AppendLine("                                                    Simulacoes.NumCot_sml ")
                .AppendLine("                                                AND ItensSimulados.CodForn_Sim = ")
                .AppendLine("                                                    t.CodForn_trans ")
                .AppendLine("                                                AND ItensSimulados.NumSimu_sim = ")
                .AppendLine("                                                    Simulacoes.Numero_Sml ")
                .AppendLine("                                     ) ")
                ' As with the discount, grouping by the mode's filter columns keeps the freight
                ' subquery to one value per outer row, and COALESCE gives 0 when there is no
                ' freight.
                .AppendLine("                          GROUP BY ")
                If seCotacaoGeral Then
                    .AppendLine("                             Simulacoes.NumCotG_sml")
                Else
                    .AppendLine("                             Simulacoes.NumCot_sml, ")
                    .AppendLine("                             Simulacoes.Empresa_sml")
                End If
                .AppendLine("                      ), ")
                .AppendLine("                      0 ")
                .AppendLine("                  ) AS ValorTransp ")
                ' The base rows are simulated items joined to their simulation, quote and company.
                ' Each company of a general quote therefore yields its own row.
                .AppendLine("           FROM   ItensSimulados is1 ")
                .AppendLine("                  INNER JOIN Simulacoes s ")
                .AppendLine("                       ON  s.NumCot_sml = is1.cotacao_sim ")
                .AppendLine("                       AND s.Numero_Sml = is1.NumSimu_sim ")
                .AppendLine("                       AND s.Empresa_sml = is1.Empresa_sim ")
                .AppendLine("                  INNER JOIN Cotacao c ")
                .AppendLine("                       ON  c.Empresa_cot = s.Empresa_sml ")
                .AppendLine("                       AND c.Num_cot = s.NumCot_sml ")
                .AppendLine("                  INNER JOIN Empresas e ")
                .AppendLine("                       ON  is1.Empresa_sim = e.Codigo_emp ")
                ' The LEFT JOIN keys on company, quote, input, payment condition and supplier.
                ' Items with no ICMS difference entry stay in the result and add nothing to
                ' DifAliqICMS.
                .AppendLine("                  LEFT JOIN DiferencaICMSCotacao di ")
                .AppendLine("                       ON  is1.Empresa_sim = di.Empresa_dic ")
                .AppendLine("                       AND is1.cotacao_sim = di.NumCot_dic ")
                .AppendLine("                       AND is1.CodIns_Sim = di.CodIns_dic ")
                .AppendLine("                       AND is1.Condicao_Sim = di.CondPag_dic ")
                .AppendLine("                       AND is1.CodForn_Sim = di.CodForn_dic ")
                .AppendLine("           WHERE  ")
                If seCotacaoGeral Then
                    .AppendLine("                             s.NumCotG_sml = " & codCotacao)
                Else
                    .AppendLine("                             s.NumCot_sml = " & codCotacao)
                    .AppendLine("                             AND s.Empresa_sml = " & codEmpresa)
                End If
                .AppendLine("                  AND s.Numero_Sml = " & NumSimulacao)
                ' Grouping is by quote and company, so in general mode there is one row per
                ' company quote under the general quote.
                .AppendLine("           GROUP BY ")
                .AppendLine("                  is1.cotacao_sim, ")
                .AppendLine("                  e.Codigo_emp, ")
                .AppendLine("                  e.Desc_emp ")
                .AppendLine("       ) AS EmpresasSim ")
                ' Ordering is by company name, applied to the outer SELECT because ORDER BY cannot
                ' sit inside the derived table.
                If Not semOrderBy Then
                    .AppendLine("ORDER BY ")
                    .AppendLine("       EmpresasSim.NomeEmpresa ASC")
                End If
            Else
                ' The services summary is a single flat query. Total equals SubTotal and includes
                ' no freight or discount, unlike the materials Total. DifAliqICMS and
                ' TotalComDifICMS are fixed at 0.
                .AppendLine("SELECT iss.Empresa_SimServ AS CodEmpresa, ")
                .AppendLine("       e.Desc_emp AS NomeEmpresa, ")
                .AppendLine("       iss.Cotacao_SimServ AS Cotacao, ")
                .AppendLine("       COALESCE( ")
                .AppendLine("           SUM( ")
                .AppendLine("               ROUND( ")
                .AppendLine("                   ROUND(iss.QtdeSimu_SimServ, c.CasaDecQtde_Cot) * ROUND(iss.Preco_SimServ, c.CasaDecPreco_Cot), ")
                .AppendLine("                   2 ")
                .AppendLine("               ) ")
                .AppendLine("           ), ")
                .AppendLine("           0 ")
                .AppendLine("       ) AS SubTotal, ")
                .AppendLine("       COALESCE( ")
                .AppendLine("           SUM( ")
                .AppendLine("               ROUND( ")
                .AppendLine("                   ROUND(iss.QtdeSimu_SimServ, c.CasaDecQtde_Cot) * ROUND(iss.Preco_SimServ, c.CasaDecPreco_Cot), ")
                .AppendLine("                   2 ")
                .AppendLine("               ) ")
                .AppendLine("           ), ")
                .AppendLine("           0 ")
                .AppendLine("       ) AS Total, ")
                .AppendLine("       COALESCE(SUM(iss.QtdeSimu_SimServ), 0) AS Quantidade, ")
                .AppendLine("       0 AS DifAliqICMS, ")
                ' The discount comes straight from the simulation row (Desconto_Sml), not from
                ' DescCotacao as in the materials branch.
                .AppendLine("       s.Desconto_Sml AS Desconto, ")
                .AppendLine("       Transporte.ValorTransporte AS ValorTransp, ")
                .AppendLine("       0 AS TotalComDifICMS ")
                .AppendLine("FROM   ItensSimuladosServ iss ")
                .AppendLine("       INNER JOIN Simulacoes s ")
                .AppendLine("            ON  s.NumCot_sml = iss.Cotacao_SimServ ")
                .AppendLine("            AND s.Numero_Sml = iss.NumSimu_SimServ ")
                .AppendLine("            AND s.Empresa_sml = iss.Empresa_SimServ ")
                .AppendLine("       INNER JOIN Cotacao c ")
                .AppendLine("            ON  c.Empresa_cot = s.Empresa_sml ")
                .AppendLine("            AND c.Num_cot = s.NumCot_sml ")
                ' The company name is taken through the quote's company, which the joins make
                ' equal to the item's company.
                .AppendLine("       INNER JOIN Empresas e ON e.Codigo_emp = c.Empresa_cot ")
                ' APPLY yields one row per item even with no freight, because ISNULL gives 0, so
                ' items are never dropped. Freight is summed over the supplier and payment
                ' condition pairs that have items in this simulation for the item's company and
                ' quote.
                .AppendLine(" OUTER APPLY (SELECT
						                        ROUND(ISNULL(SUM(Valor_trans), 0), 2) AS ValorTransporte
					                        FROM Transporte
					                        WHERE Transporte.Empresa_Trans = iss.Empresa_SimServ
		                                    AND Transporte.Numcot_trans = iss.Cotacao_SimServ
		                                    AND EXISTS (SELECT 1
		                                                FROM ItensSimuladosServ iss2
		                                                WHERE iss2.Empresa_SimServ = iss.Empresa_SimServ
		                                                AND iss2.Cotacao_SimServ = iss.Cotacao_SimServ
		                                                AND iss2.NumSimu_SimServ = iss.NumSimu_SimServ
		                                                AND iss2.CodForn_SimServ = Transporte.CodForn_trans
		                                                AND iss2.Condicao_SimServ = Transporte.CondPag_trans)
				                        ) AS Transporte ") 'SE REMOVER A JUNÇÃO COM Transporte PRECISA ALTERAR NO APP TAMBÉM
                ' The filters follow the same two modes as the other queries. The simulation
                ' number is always required.
                .AppendLine("WHERE  ")
                If seCotacaoGeral Then
                    .AppendLine("       s.NumCotG_sml = " & codCotacao)
                Else
                    .AppendLine("       s.NumCot_sml = " & codCotacao)
                    .AppendLine("       AND s.Empresa_sml = " & codEmpresa)
                End If
                .AppendLine("       AND s.Numero_Sml = " & NumSimulacao)
                .AppendLine("GROUP BY ")
                .AppendLine("       iss.Empresa_SimServ, ")
                .AppendLine("       e.Desc_emp, ")
                ' ValorTransporte and Desconto_Sml must be grouped because they are not
                ' aggregated. Every item of one company and quote carries the same freight, so
                ' this adds no rows.
                .AppendLine("       iss.Cotacao_SimServ, Transporte.ValorTransporte, s.Desconto_Sml ")
                ' When ordering is kept, rows are sorted by company name only.
                If Not semOrderBy Then
                    .AppendLine("ORDER BY ")
                    .AppendLine("       e.Desc_emp")
                End If

            End If
        End With

        ' Returns the text. The caller decides whether to run it directly or use it inside a
        ' larger statement.
        Return strSQL.ToString()
    End Function

    ''' <summary>
    ''' Runs the per-company item query through a Simulacoes instance. Here codEmpresa is required
    ''' rather than optional, and it is passed through to QueryConsultaItensEmpresaMob with the
    ''' other filters.
    ''' </summary>
    Public Function ConsultaItensEmpresaMob(NumSimulacao As Integer, tipoCotacao As Integer, codCotacao As Integer, seCotacaoGeral As Boolean, codEmpresa As Integer) As UAUrecordset
        Dim _simul As New Simulacoes()
        Dim strSQL As String = QueryConsultaItensEmpresaMob(NumSimulacao, tipoCotacao, codCotacao, seCotacaoGeral, codEmpresa)
        Return _simul.LoadSqlRecordset(strSQL, , CommandTypeEnum.adCmdText)

    End Function

End Class
