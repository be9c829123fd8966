' Runs read-only queries over the simulations of a purchase quotation, identified by company,
' quotation number and simulation number, and returns the rows either as a raw recordset or as a
' loaded repository object. Some methods build SQL text with the keys written straight into it and
' run it through a repository's loader. The others set Where and Joins values on a repository
' object and call Query.Load. No method keeps state between calls; each creates its own repository
' and StringBuilder, and every Catch only rethrows.
Imports Talledex
Imports Talledex.UAU
Imports System.Text
Imports System.Data
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Utils.Conversion
Imports System.Math
Imports Talledex.UAU.Utils.Localization
Imports System.Linq
Imports Talledex.UAU.Utils.StrUtils
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public Class GerSimulacao
    Inherits _GerSimulacao
    Implements IDisposable


#Region "SimulacoesAprovadas"
    ''' <summary>
    ''' Returns, per supplier, payment condition and delivery number, the value of the simulated
    ''' items. It combines three blocks with UNION: materials split by their ItensEntrega
    ''' deliveries, services with no delivery rows, and services split by deliveries. Each block
    ''' scales a delivery quantity by the simulated-to-quoted ratio and rounds it to
    ''' CasaDecQtde_Cot. For example, delivery 10, quoted 20 and simulated 15 gives 7.5; at price
    ''' 3.333 with two price decimals the line is ROUND(24.9975, 2) = 25.00. The summed value is
    ''' rounded again to 2 decimals.
    ''' </summary>
    Public Function ConsultarValorDeItensSimulados(infoSimulacoes As Repositorio.SimulacoesInfo) As UAUADODB.Recordset
        Try
            ' The SQL text is built once in a single Format call, so the eighteen placeholders
            ' must stay in step with the argument list.
            Dim SQLItensEntrega As New StringBuilder
            ' This repository instance is used only to run the SQL text below and hand back its
            ' recordset.
            Dim ItensSimConf As New Repositorio.ItensSimuladosConf
            ' EntregaMaior is the highest delivery number within each supplier and condition.
            ' TotalEntregas is a window sum over every delivery row of that supplier and
            ' condition, rounded per row to 6 decimals, so it repeats on each output row.
            ' Obra_Simc is always a single space here. UNION, rather than UNION ALL, also drops
            ' rows that come out identical across the blocks.
            SQLItensEntrega.Append(String.Format("SELECT CodForn_Sim AS CodForn_Simc, ' ' as Obra_Simc, Condicao_Sim AS Condicao_Simc, ROUND(SUM(ROUND(Qtde_ItensEnt * Preco_Sim, CasaDecPreco_Cot)), 2) AS Valor, NumEnt_ItensEnt , nome_pes as nome_forn, 
                                COALESCE(MAX(NumEnt_ItensEnt) OVER(PARTITION BY CodForn_Sim, Condicao_Sim), 0)  AS EntregaMaior, TotalEntregas
                           FROM (
                               SELECT ROUND(ItensEntrega.Qtde_ItensEnt * (ItensSimulados.QtdeSimu_Sim / ItensCotacao.QtdeCot_item),CasaDecQtde_Cot) AS Qtde_ItensEnt, 
                                      ItensSimulados.*, ItensEntrega.NumEnt_ItensEnt, nome_pes,
                                      COALESCE(SUM(ROUND(ROUND(ItensEntrega.Qtde_ItensEnt * (ItensSimulados.QtdeSimu_Sim / ItensCotacao.QtdeCot_item), CasaDecQtde_Cot) * Preco_Sim, 6)) OVER(PARTITION BY CodForn_Sim, Condicao_Sim), 0) AS TotalEntregas,
                                      ROUND(ItensSimulados.QtdeSimu_Sim *   Preco_Sim, 2) precoItem, CasaDecPreco_Cot
                                FROM ItensSimulados 
                               INNER JOIN ItensEntrega 
                                     ON ItensSimulados.Empresa_Sim = ItensEntrega.Empresa_ItensEnt 
                                     And ItensSimulados.Cotacao_sim = ItensEntrega.NumCot_ItensEnt 
                                     And ItensSimulados.CodIns_Sim = ItensEntrega.CodIns_ItensEnt 
                                     And ItensSimulados.CodForn_Sim = ItensEntrega.CodForn_ItensEnt 
                                     And ItensSimulados.Condicao_Sim = ItensEntrega.CondPag_ItensEnt 
                               INNER JOIN ItensCotacao 
                                     ON ItensEntrega.Empresa_ItensEnt = ItensCotacao.Empresa_item 
                                     And ItensEntrega.NumCot_ItensEnt = ItensCotacao.NumCot_item 
                                     And ItensEntrega.CodIns_ItensEnt = ItensCotacao.CodIns_item 
                                     And ItensEntrega.CondPag_ItensEnt = ItensCotacao.CondPag_item 
                                     And ItensEntrega.CodForn_ItensEnt = ItensCotacao.CodForn_item 
                               INNER JOIN Cotacao 
                                     ON Empresa_cot = ItensCotacao.Empresa_item  
                                     And Num_cot = ItensCotacao.NumCot_item  
                               LEFT JOIN Pessoas 
                                     ON cod_pes = ItensSimulados.CodForn_Sim  
                               WHERE Empresa_Sim = {0}
                                 And Cotacao_Sim =  {1}
                                 AND NumSimu_Sim = {2}
                                 And Qtde_ItensEnt  <> 0  
                           ) Tabela
                           WHERE Cotacao_Sim = {3}
                             And NumSimu_Sim = {4}
                             And Empresa_Sim = {5}
                             And Qtde_ItensEnt <> 0 
                           GROUP BY CodForn_Sim, Condicao_Sim, NumEnt_ItensEnt, nome_pes, Tabela.TotalEntregas
                         UNION
                         SELECT CodForn_SimServ AS CodForn_Simc, ' ' as Obra_Simc, Condicao_SimServ AS Condicao_Simc, ROUND(SUM(ROUND(Qtde_ItensEnt * Preco_SimServ, CasaDecPreco_Cot)), 2) AS Valor, 1 AS NumEnt_ItensEnt , nome_pes as nome_forn, 
                                COALESCE(MAX(NumEnt_ItensEnt) OVER(PARTITION BY CodForn_SimServ, Condicao_SimServ), 0)  AS EntregaMaior, TotalEntregas
                           FROM (
                               SELECT ROUND(ItensCotacaoServ.QtdeCot_itemServ * (ItensSimuladosServ.QtdeSimu_SimServ / ItensCotacaoServ.QtdeCot_itemServ),CasaDecQtde_Cot) AS Qtde_ItensEnt, 
                                      ItensSimuladosServ.*, 1 AS NumEnt_ItensEnt, nome_pes,
                                      COALESCE(SUM(ROUND(ROUND(ItensCotacaoServ.QtdeCot_itemServ * (ItensSimuladosServ.QtdeSimu_SimServ / ItensCotacaoServ.QtdeCot_itemServ), CasaDecQtde_Cot) * Preco_SimServ, 6)) OVER(PARTITION BY CodForn_SimServ, Condicao_SimServ), 0) AS TotalEntregas,
                                      ROUND(ItensSimuladosServ.QtdeSimu_SimServ *   Preco_SimServ, 2) precoItem, CasaDecPreco_Cot
                                FROM ItensSimuladosServ 
                                INNER JOIN ItensCotacaoServ 
                                     ON ItensSimuladosServ.Empresa_SimServ  = ItensCotacaoServ.Empresa_itemServ 
                                     And ItensSimuladosServ.Cotacao_SimServ = ItensCotacaoServ.NumCot_itemServ 
                                     And ItensSimuladosServ.Serv_SimServ = ItensCotacaoServ.Serv_itemServ 
                                     And ItensSimuladosServ.Condicao_SimServ = ItensCotacaoServ.CondPag_itemServ 
                                     And ItensSimuladosServ.CodForn_SimServ = ItensCotacaoServ.CodForn_itemServ 
							   LEFT JOIN ComentFornCot
							        ON  Empresa_cfc = Empresa_SimServ
									AND NumCot_cfc = NumCot_ItemServ
									AND CodForn_cfc = CodForn_SimServ
									AND NumCondPgto_cfc = Condicao_SimServ
									AND TipoComent_cfc = 0
                               INNER JOIN Cotacao 
                                     ON Empresa_cot = ItensCotacaoServ.Empresa_itemServ  
                                     And Num_cot = ItensCotacaoServ.NumCot_itemServ  
                               LEFT JOIN Pessoas 
                                     ON cod_pes = ItensSimuladosServ.CodForn_SimServ  
                               WHERE Empresa_SimServ = {6}
                                 And Cotacao_SimServ =  {7}
                                 AND NumSimu_SimServ = {8}
                                 And QtdeSimu_SimServ <> 0 
                                 AND Empresa_cfc IS NULL
                               ) Tabela
                               WHERE Empresa_SimServ = {9}
                                 And Cotacao_SimServ = {10}
                                 And NumSimu_SimServ = {11}
                                 And QtdeSimu_SimServ <> 0 
                               GROUP BY CodForn_SimServ, Condicao_SimServ, Tabela.NumEnt_ItensEnt, nome_pes, Tabela.TotalEntregas
                         UNION
                         SELECT CodForn_SimServ AS CodForn_Simc, ' ' as Obra_Simc, Condicao_SimServ AS Condicao_Simc, ROUND(SUM(ROUND(Qtde_ItensEnt * Preco_SimServ, CasaDecPreco_Cot)), 2) AS Valor, NumEnt_ItensEnt , nome_pes as nome_forn, 
                                COALESCE(MAX(NumEnt_ItensEnt) OVER(PARTITION BY CodForn_SimServ, Condicao_SimServ), 0)  AS EntregaMaior, TotalEntregas
                           FROM (
                               SELECT ROUND(ItensEntrega.Qtde_ItensEnt * (ItensSimuladosServ.QtdeSimu_SimServ / ItensCotacaoServ.QtdeCot_itemServ),CasaDecQtde_Cot) AS Qtde_ItensEnt, 
                                      ItensSimuladosServ.*, ItensEntrega.NumEnt_ItensEnt, nome_pes,
                                      COALESCE(SUM(ROUND(ROUND(ItensEntrega.Qtde_ItensEnt * (ItensSimuladosServ.QtdeSimu_SimServ / ItensCotacaoServ.QtdeCot_itemServ), CasaDecQtde_Cot) * Preco_SimServ, 6)) OVER(PARTITION BY CodForn_SimServ, Condicao_SimServ), 0) AS TotalEntregas,
                                      ROUND(ItensSimuladosServ.QtdeSimu_SimServ *   Preco_SimServ, 2) precoItem, CasaDecPreco_Cot
                                FROM ItensSimuladosServ 
                               INNER JOIN ItensEntrega 
                                     ON ItensSimuladosServ.Empresa_SimServ = ItensEntrega.Empresa_ItensEnt 
                                     And ItensSimuladosServ.Cotacao_simServ = ItensEntrega.NumCot_ItensEnt 
                                     And ItensSimuladosServ.Serv_SimServ = ItensEntrega.CodServ_ItensEnt 
                                     And ItensSimuladosServ.CodForn_SimServ = ItensEntrega.CodForn_ItensEnt 
                                     And ItensSimuladosServ.Condicao_SimServ = ItensEntrega.CondPag_ItensEnt 
                               INNER JOIN ItensCotacaoServ 
                                     ON ItensEntrega.Empresa_ItensEnt = ItensCotacaoServ.Empresa_itemServ 
                                     And ItensEntrega.NumCot_ItensEnt = ItensCotacaoServ.NumCot_itemServ 
                                     And ItensEntrega.CodServ_ItensEnt = ItensCotacaoServ.Serv_itemServ 
                                     And ItensEntrega.CondPag_ItensEnt = ItensCotacaoServ.CondPag_itemServ 
                                     And ItensEntrega.CodForn_ItensEnt = ItensCotacaoServ.CodForn_itemServ 
                               INNER JOIN Cotacao 
                                     ON Empresa_cot = ItensCotacaoServ.Empresa_itemServ  
                                     And Num_cot = ItensCotacaoServ.NumCot_itemServ  
                               LEFT JOIN Pessoas 
                                     ON cod_pes = ItensSimuladosServ.CodForn_SimServ  
                               WHERE Empresa_SimServ = {12}
                                 And Cotacao_SimServ =  {13}
                                 AND NumSimu_SimServ = {14}
                                 And Qtde_ItensEnt  <> 0                                   
                           ) Tabela
                           WHERE Empresa_SimServ = {15}
                             And Cotacao_SimServ = {16}
                             And NumSimu_SimServ = {17}
                             And Qtde_ItensEnt  <> 0                                   
                           GROUP BY CodForn_SimServ, Condicao_SimServ, NumEnt_ItensEnt, nome_pes, Tabela.TotalEntregas
                           ORDER BY CodForn_Simc, NumEnt_ItensEnt ", infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml,
                               infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml, infoSimulacoes.Empresa_sml,
                               infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml,
                               infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml,
                               infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml,
                               infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml))

            ' The recordset is ordered by supplier and then delivery number, so one supplier's
            ' rows arrive together in delivery order.
            Return ItensSimConf.LoadSqlRecordset(SQLItensEntrega.ToString())

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace; the Try/Catch in every method
            ' here adds no handling of its own.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Sums the confirmed material items of one simulation per Obra_Simc. Each line rounds quantity
    ''' to CasaDecQtde_Cot and price to CasaDecPreco_Cot, then rounds the product to 2 decimals
    ''' before summing. For example, 2.345 at 2 decimals becomes 2.35, and 10.126 becomes 10.13;
    ''' 2.35 × 10.13 = 23.8055, which rounds to 23.81. A NULL quantity, price or decimal count is
    ''' read as 0.
    ''' </summary>
    Private Function ConsultarItensSimuladosConfParaGravar(infoSimulacoes As Repositorio.SimulacoesInfo) As UAUADODB.Recordset
        Try
            Dim SQLItens As New StringBuilder
            Dim Simu As New Repositorio.Simulacoes
            With SQLItens
                .AppendLine(" SELECT Obra_Simc")
                .AppendLine("        , SUM(ROUND(ROUND(COALESCE(QtdeSimu_Simc,0),COALESCE(CasaDecQtde_Cot,0)) * ROUND(COALESCE(Preco_Simc,0), COALESCE(CasaDecPreco_Cot,0)),2)) AS Valor")
                ' IPI is summed without COALESCE, so a group whose IPI values are all NULL yields
                ' NULL rather than 0.
                .AppendLine("        , Sum(ItensSimuladosConf.IPI_Simc) AS SomaIPI_Simc")
                .AppendLine(" FROM ItensSimuladosConf ")
                .AppendLine(" INNER JOIN Cotacao ON Empresa_Simc = Empresa_cot And Cotacao_simc = Num_cot ")
                ' Company is filtered before grouping, while quotation and simulation are checked
                ' in HAVING after grouping. Because both are grouping columns, this keeps the same
                ' groups a WHERE filter would.
                .AppendLine(" WHERE Empresa_Simc = " & infoSimulacoes.Empresa_sml)
                .AppendLine(" GROUP BY Cotacao_Simc, Obra_Simc, NumSimu_Simc")
                .AppendLine(" HAVING Cotacao_Simc = " & infoSimulacoes.NumCot_sml)
                .AppendLine("       And NumSimu_Simc = " & infoSimulacoes.Numero_Sml)
                .AppendLine(" ORDER BY Cotacao_Simc, Obra_Simc, NumSimu_Simc")
            End With

            ' The Simulacoes repository only executes the raw SQL here; the returned columns are
            ' Obra_Simc, Valor and SomaIPI_Simc.
            Return Simu.LoadSqlRecordset(SQLItens.ToString())

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta os valores por obra dos serviços simulados confirmados
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ConsultarItensSimuladosConfServParaGravar(infoSimulacoes As Repositorio.SimulacoesInfo) As UAUADODB.Recordset
        Try
            Dim SQL As New StringBuilder
            Dim Simu As New Repositorio.Simulacoes
            With SQL
                ' The columns are aliased to Obra_Simc, Valor and SomaIPI_Simc so this recordset
                ' has the same column names as the material version.
                .AppendLine(" SELECT Obra_SimcServ as Obra_Simc,  ")
                .AppendLine("        SUM(ROUND(ROUND(COALESCE(QtdeSimu_SimcServ,0),COALESCE(CasaDecQtde_Cot,0)) * ROUND(COALESCE(Preco_SimcServ,0),COALESCE(CasaDecPreco_Cot,0)),2)) AS Valor, ")
                ' Services carry no IPI, so a constant 0 fills the column.
                .AppendLine("        0 as SomaIPI_Simc")
                .AppendLine(" FROM ItensSimuladosConfServ")
                .AppendLine(" INNER JOIN Cotacao ON Empresa_SimcServ = Empresa_cot And Cotacao_SimcServ = Num_cot ")
                .AppendLine(" WHERE Empresa_SimcServ  = " & infoSimulacoes.Empresa_sml)
                .AppendLine(" GROUP BY Cotacao_SimcServ, Obra_SimcServ, NumSimu_SimcServ")
                .AppendLine(" HAVING Cotacao_SimcServ = " & infoSimulacoes.NumCot_sml)
                .AppendLine("        And NumSimu_SimcServ   = " & infoSimulacoes.Numero_Sml)
                .AppendLine(" ORDER BY Cotacao_SimcServ, Obra_SimcServ, NumSimu_SimcServ")
            End With

            ' Rows are ordered by quotation, work and simulation, and contain one row per work of
            ' the given simulation.
            Return Simu.LoadSqlRecordset(SQL.ToString())

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta as simulações confirmadas pois os itens simulados só podem ser confirmados uma vez
    ''' </summary>
    ''' <param name="infoSimulacoes"></param>
    ''' <param name="Obra"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConsultarSimulacoesConfirmada(infoSimulacoes As Repositorio.SimulacoesInfo, Obra As String) As Repositorio.SimulacoesConf
        ' Loads the confirmed simulation rows for one work that are still not approved, that is,
        ' Aprovada_Smlc = 0. The inner join to Simulacoes means a row is returned only if its
        ' parent simulation row exists, matched on company, quotation and number.
        Try
            Dim Acont As New Repositorio.SimulacoesConf
            '-------- CONSULTA SE O ITEM JÁ SIMULADO FOI APROVADA E CONFIRMADA ------------
            With Acont
                .Where.Empresa_Smlc.Value = infoSimulacoes.Empresa_sml
                .Where.Numcot_Smlc.Value = infoSimulacoes.NumCot_sml
                .Where.Numero_Smlc.Value = infoSimulacoes.Numero_Sml
                .Where.ObraCot_Smlc.Value = Obra
                ' The join columns pair each SimulacoesConf key with the matching Simulacoes key,
                ' so all three keys must agree for a row to load.
                .Joins.Add("Simulacoes", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Simulacoes").Empresa_Smlc.JoinColumn = "Empresa_sml"
                .Joins("Simulacoes").Numcot_Smlc.JoinColumn = "NumCot_sml"
                .Joins("Simulacoes").Numero_Smlc.JoinColumn = "Numero_Sml"
                .Where.Empresa_Smlc.Value = infoSimulacoes.Empresa_sml
                .Where.Numcot_Smlc.Value = infoSimulacoes.NumCot_sml
                .Where.Numero_Smlc.Value = infoSimulacoes.Numero_Sml
                .Where.ObraCot_Smlc.Value = Obra
                ' This is the one filter that differs from the keys; it limits the result to rows
                ' not yet marked approved.
                .Where.Aprovada_Smlc.Value = 0
                .Query.Load()
            End With
            '-----------------------------------------------------------------------------
            Return Acont

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta as simulações confirmadas para verificar se a simulação da compra já foi feita.
    ''' A mesma simulação não pode ser feita mais de uma vez.
    ''' </summary>
    ''' <param name="infoSimulacoes"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConsultarSimulacaoCompraConfirmada(ByVal infoSimulacoes As Repositorio.SimulacoesConfInfo) As Repositorio.SimulacoesConf
        ' Looks up confirmed simulations for the same company, quotation, number and work that are
        ' approved but whose closing is still unapproved. Unlike the private overload above, it
        ' adds no join, so no matching Simulacoes row is required. It takes its keys from a
        ' SimulacoesConfInfo rather than a SimulacoesInfo.
        Try
            Dim Acont As New Repositorio.SimulacoesConf
            '-------- CONSULTA SE O ITEM JÁ SIMULADO FOI APROVADA E CONFIRMADA ------------
            With Acont
                .Where.Empresa_Smlc.Value = infoSimulacoes.Empresa_Smlc
                .Where.Numcot_Smlc.Value = infoSimulacoes.Numcot_Smlc
                .Where.Numero_Smlc.Value = infoSimulacoes.Numero_Smlc
                .Where.ObraCot_Smlc.Value = infoSimulacoes.ObraCot_Smlc
                .Where.Aprovada_Smlc.Value = 1
                .Where.FechamentoAprovado_Smlc.Value = 0
                .Query.Load()
            End With
            '-----------------------------------------------------------------------------
            Return Acont

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Carrega informações de simulação confirmada pra uma cotação
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarSimulacoesConfirmada(ByVal empresa As Short, ByVal obra As String, simulacao As Integer, cotacao As Integer) As Repositorio.SimulacoesConf
        Dim consultar As New Repositorio.SimulacoesConf
        Dim SQL As New StringBuilder
        Try
            ' The numeric keys are written straight into the text, and obra is quoted with each
            ' single quote doubled. A work code such as O'1 is sent as 'O''1'.
            SQL.Append(String.Format("  SELECT *
                            FROM   AprovacaoSimulacaoConf
                                   INNER JOIN SimulacoesConf
                                        ON  SimulacoesConf.Empresa_Smlc = AprovacaoSimulacaoConf.Empresa_apSC
                                        AND SimulacoesConf.ObraCot_Smlc = AprovacaoSimulacaoConf.Obra_apSC
                                        AND SimulacoesConf.Numero_Smlc = AprovacaoSimulacaoConf.NumeroSim_apSC
                                        AND SimulacoesConf.Numcot_Smlc = AprovacaoSimulacaoConf.NumCot_apSC
                            WHERE  Empresa_apSC = {0}
                                   AND NumCot_apSC = {1}
                                   AND NumeroSim_apSC = {2}
                                   AND Obra_apSC = '{3}'
                                   AND Aprovada_Smlc = 1 ", empresa, cotacao, simulacao, Replace(obra, "'", "''")))
            ' loadDefaultView fills this repository object from the given SQL rather than from its
            ' Where settings.
            consultar.loadDefaultView(SQL.ToString)

            Return consultar

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Verifica se a simulação é que determina o item esta confirmado, pois pode ter um item de simulação confirmado e fechamento não aprovado
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="simulacao"></param>
    ''' <param name="cotacao"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarCotacaoSemConfirmacaoFechamento(ByVal empresa As Short, simulacao As Integer, cotacao As Integer, Optional ByVal obra As String = "") As Repositorio.SimulacoesConf
        Dim consultar As New Repositorio.SimulacoesConf
        Dim SQL As New StringBuilder
        Try
            SQL.Append(String.Format(" SELECT DISTINCT SimulacoesConf.*
                            FROM SimulacoesConf
                      CROSS APPLY(SELECT Empresa_Simc
                                    FROM ItensSimuladosConf
                                   WHERE Empresa_Simc = Empresa_Smlc
                                     AND Obra_Simc = ObraCot_Smlc
                                     AND NumSimu_Simc = Numero_Smlc 
                                     AND Cotacao_simc = Numcot_Smlc
                                     AND Status_simc = 0
                                     AND Aprovado_Simc = 1
                                UNION ALL
                                  SELECT Empresa_SimcServ
                                    FROM ItensSimuladosConfServ
                                   WHERE Empresa_SimcServ = Empresa_Smlc
                                     AND Obra_SimcServ = ObraCot_Smlc
                                     AND NumSimu_SimcServ = Numero_Smlc
                                     AND Cotacao_SimcServ = Numcot_Smlc
                                     AND Status_SimcServ = 0
                                     AND Aprovado_SimcServ = 1) As Itens
                           WHERE Empresa_Smlc = {0}
                             AND Numero_Smlc = {1}
                             AND Numcot_Smlc = {2}
                             AND FechamentoAprovado_Smlc = 0 ", empresa, simulacao, cotacao))
            ' An empty or Nothing obra leaves the filter off and covers every work. Otherwise the
            ' extra AND attaches to the WHERE clause that ends the base text, so that text must
            ' keep ending inside its WHERE.
            If Not String.IsNullOrEmpty(obra) Then
                SQL.AppendLine(String.Format("   AND ObraCot_Smlc = '{0}' ", obra.Replace("'", "''")))
            End If

            ' The rows are loaded into the returned repository object; an empty result leaves it
            ' with no rows.
            consultar.loadDefaultView(SQL.ToString)

            Return consultar

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the simulated material items of one simulation whose Aprovado_Sim equals the given
    ''' byte, so the caller chooses whether approved or unapproved items are returned. The inner
    ''' join requires the parent Simulacoes row to exist.
    ''' </summary>
    Private Function ConsultarItensSimuladosComSimulacoes(infoSimulacoes As Repositorio.SimulacoesInfo, Aprovada As Byte) As Repositorio.ItensSimulados
        Try
            Dim Acont As New Repositorio.ItensSimulados
            With Acont
                .Where.Empresa_sim.Value = infoSimulacoes.Empresa_sml
                .Where.Cotacao_sim.Value = infoSimulacoes.NumCot_sml
                .Where.NumSimu_sim.Value = infoSimulacoes.Numero_Sml
                ' The flag is compared as given, with no check that it is 0 or 1.
                .Where.Aprovado_Sim.Value = Aprovada
                .Joins.Add("Simulacoes", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Simulacoes").Empresa_sim.JoinColumn = "Empresa_sml"
                .Joins("Simulacoes").Cotacao_sim.JoinColumn = "NumCot_sml"
                .Joins("Simulacoes").NumSimu_sim.JoinColumn = "Numero_Sml"
                .Query.Load()
            End With
            '-----------------------------------------------------------------------------
            Return Acont

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta as simulações da cotação geral indicada
    ''' </summary>
    ''' <param name="cotacaoGeral"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarSimulacoesComAprovacoesPorCotacaoGeral(ByVal cotacaoGeral As Integer) As Repositorio.Simulacoes
        Try
            Dim Simu As New Repositorio.Simulacoes
            With Simu
                .Joins.Add("AprovacaoSimulacao", JoinParameter.enumJoinType.InnerJoin)
                .Joins("AprovacaoSimulacao").Empresa_sml.JoinColumn = "Empresa_apsim"
                .Joins("AprovacaoSimulacao").NumCot_sml.JoinColumn = "NumCot_apsim"
                .Joins("AprovacaoSimulacao").Numero_Sml.JoinColumn = "NumSim_apsim"
                ' Only the general quotation number is filtered, so the result can span several
                ' companies and quotations.
                .Where.NumCotG_sml.Value = cotacaoGeral
                .Query.Load()
            End With
            '-----------------------------------------------------------------------------
            Return Simu

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
