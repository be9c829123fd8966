' Builds and runs SQL for purchase-closing data of quotation simulations, and builds the failure
' messages for a simulation or a purchase closing that cannot go ahead. Most methods put their
' arguments into a SQL string with String.Format. Integer arguments go in as digits, the text obra
' is quoted with its single quotes doubled, and comma-separated quotation lists pass through
' ListaCotacoes. Each query method creates its own repository object, such as ParcCotConf,
' AprovacaoSimulacaoConf, TransporteConf or TranspSi, loads it and returns it, so no state is
' shared between calls. The two message methods look up company and obra descriptions through
' GerEmpresas and GerObras and return a ResultadoExecucao whose Sucesso is False.
Imports System.Text
Imports UAU.Dal.Contracts
Imports UAU.Dal.Interfaces
Imports Talledex.UAU.Repositorio
Imports UAU.Helpers

Partial Public Class GerSimulacao
    Inherits _GerSimulacao

    ''' <summary>
    ''' Builds the fechamento-de-compra query for one simulation of one quotation and returns the
    ''' SQL text without running it. Empresa, cotacao and simulacao are Integers, so only digits
    ''' reach the SQL; obra is the only text value and is quoted before it is added.
    ''' </summary>
    Public Function MontarConsultaSimulacoesParaFechamentoCompra(empresa As Integer, cotacao As Integer, simulacao As Integer, Optional obra As String = "") As String
        ' Prices are shared out per obra in proportion to value. ValorTrans is the group's rounded
        ' item value divided by TotalCotacao.valorTotalCot, then multiplied by the freight value.
        ' For example, a value of 300 against a total of 1000 with freight of 50 gives 300 / 1000
        ' * 50 = 15.00. Desconto uses the same ratio with the summed DescCotacao discount, so a
        ' discount of 20 gives 6.00. TotalCot is Valor + ValorTrans - Desconto, which is 300 + 15
        ' - 6 = 309. TotalCotacao groups by company, quotation, simulation, supplier and condition
        ' but not by obra, so each obra gets its own share.
        Try
            ' The service branch of the CROSS APPLY keeps a service item only when at least one
            ' AprovacaoSimulacaoConf row exists for its empresa, obra, simulation and quotation.
            ' Its condition comes from Simulacoes.NumCond_Sml, because service items carry no
            ' condition column of their own.
            Dim sb As New System.Text.StringBuilder
            ' StatusAprovacao_sap keeps one status per supplier in this priority: 0 first, then 2,
            ' then 1. tabstatus maps status 0 to 0, 1 to 2 and 2 to 1, MIN picks the mapped value,
            ' and the CASE maps it back. For example, requests with statuses 1 and 2 map to 2 and
            ' 1, MIN gives 1, and the result is 2. A status outside 0 to 2 maps to NULL and comes
            ' out as 1. TabNunCont is filled only for quotations with Tipo_cot = 1. Data_Venc is
            ' the earliest due date of the instalments for the same obra, simulation and supplier.
            sb.Append(String.Format("  SELECT ItensSimuladosConf.Condicao_Simc, 
                                  ItensSimuladosConf.CodForn_Simc, 
                                  ItensSimuladosConf.Cotacao_simc,
                                  Cotador_cot, UsrCad_cot,  
                                  ItensSimuladosConf.Obra_Simc,Obras.Descr_obr, 
                                  ROUND(SUM(ROUND(ItensSimuladosConf.QtdeSimu_Simc * ItensSimuladosConf.Preco_Simc,2)) / ROUND(TotalCotacao.valorTotalCot,2) * ISNULL(MAX(Transporte.Valor_trans), 0),2) AS ValorTrans, 
                                  SUM(ItensSimuladosConf.QtdeSimu_Simc) AS SomaQtde, ItensSimuladosConf.NumSimu_Simc,  
                                  SUM(ROUND(ItensSimuladosConf.QtdeSimu_Simc * ItensSimuladosConf.Preco_Simc, 2)) AS Valor, 
                                  ROUND(SUM(ROUND(ItensSimuladosConf.QtdeSimu_Simc * ItensSimuladosConf.Preco_Simc,2)) / ROUND(TotalCotacao.valorTotalCot,2) * ISNULL(MAX(TabDesconto.VlDesconto), 0),2) AS Desconto, 
                                  SUM(ROUND(ItensSimuladosConf.QtdeSimu_Simc * ItensSimuladosConf.Preco_Simc, 2))  + ROUND(SUM(ROUND(ItensSimuladosConf.QtdeSimu_Simc * ItensSimuladosConf.Preco_Simc,2)) / ROUND(TotalCotacao.valorTotalCot,2) * ISNULL(MAX(Transporte.Valor_trans), 0),2)  - ROUND(SUM(ROUND(ItensSimuladosConf.QtdeSimu_Simc * ItensSimuladosConf.Preco_Simc,2)) / ROUND(TotalCotacao.valorTotalCot,2) * ISNULL(MAX(TabDesconto.VlDesconto), 0),2) AS TotalCot, 
                                  Pessoas.nome_pes,ItensSimuladosConf.Empresa_simc, 
                                  Desc_emp, 
                                  TabNunCont.NumContServico_temp, 
                                  ISNULL(Cotacao.Tipo_Cot,0) as Tipo_cot , 
                                  SimulacoesConf.Anexos_smlc, 
                                  StatusAprovacao_sap, 
                                  ISNULL((SELECT DescCotacao.Tipo_DescCot AS TipoDesc 
                                            FROM DescCotacao   
		                                   WHERE Empresa_DescCot = Empresa_Simc 
		                                     AND CodForn_DescCot = CodForn_Simc   
			                                 AND NumCot_DescCot = Cotacao_simc 
			                                 AND NumSim_DescCot = NumSimu_Simc   
			                                 AND Condicao_DescCot = Condicao_Simc  
			                                 AND Tipo_DescCot = 1), 0) AS TipoDesconto, 
			                                 Data_Venc, 
			                                 SUM(ISNULL(CotacaoServicoAcordoCorp.Qtde, 0)) QtdeServicoAcordo, 
			                                 FechamentoAprovado_Smlc  
                             FROM Cotacao  
	                         CROSS APPLY(SELECT NumSimu_Simc, Cotacao_simc, Empresa_Simc, Obra_Simc,Condicao_Simc, CodForn_Simc, QtdeSimu_Simc, Preco_Simc, Aprovado_Simc,Status_simc, CodIns_Simc                
	                                       FROM ItensSimuladosConf isc               
				                          WHERE Cotacao.Empresa_cot = isc.Empresa_Simc 
				                            AND Cotacao.Num_cot = isc.Cotacao_Simc              
					                       UNION ALL
                                        SELECT NumSimu_SimcServ, Cotacao_SimcServ, Empresa_SimcServ, Obra_SimcServ, s.NumCond_Sml, CodForn_SimcServ ,QtdeSimu_SimcServ, Preco_SimcServ, Aprovado_SimcServ, Status_SimcServ, Serv_SimcServ
                                          FROM ItensSimuladosConfServ
                                     INNER JOIN Simulacoes AS s
	                                        ON ItensSimuladosConfServ.Empresa_SimcServ = s.Empresa_sml
		                                   AND ItensSimuladosConfServ.Cotacao_SimcServ = s.NumCot_sml
		                                   AND ItensSimuladosConfServ.NumSimu_SimcServ = s.Numero_Sml
                                     CROSS APPLY (SELECT TOP 1  Empresa_apSC
	                                                FROM AprovacaoSimulacaoConf
	                                               WHERE Empresa_apSC = Empresa_SimcServ
	                                                 AND Obra_apSC = Obra_SimcServ
	                                                 AND NumeroSim_apSC = NumSimu_SimcServ
	                                                 AND NumCot_apSC = Cotacao_SimcServ) AS AprovacaoSimulacaoConf
                                     WHERE Empresa_SimcServ = Cotacao.Empresa_cot
                                       AND Cotacao_SimcServ = Cotacao.Num_cot ) AS ItensSimuladosConf  
                         INNER JOIN SimulacoesConf    
                                 ON SimulacoesConf.Numero_Smlc = ItensSimuladosConf.NumSimu_Simc    
                                AND SimulacoesConf.Numcot_Smlc = ItensSimuladosConf.Cotacao_simc    
		                        AND SimulacoesConf.Empresa_Smlc = ItensSimuladosConf.Empresa_Simc    
		                        AND SimulacoesConf.ObraCot_Smlc = ItensSimuladosConf.Obra_Simc  
                         INNER JOIN Empresas ON Empresas.Codigo_emp = ItensSimuladosConf.Empresa_Simc 
                         LEFT JOIN Pessoas 
                                ON ItensSimuladosConf.CodForn_Simc = Pessoas.cod_pes 
                         LEFT JOIN Transporte 
                                ON ItensSimuladosConf.Cotacao_simc = Transporte.Numcot_trans   
	                           AND ItensSimuladosConf.Condicao_Simc = Transporte.CondPag_trans   
	                           AND ItensSimuladosConf.CodForn_Simc = Transporte.CodForn_trans   
	                           AND ItensSimuladosConf.Empresa_Simc = Transporte.Empresa_trans 
	                           OUTER APPLY( SELECT SUM(DescCotacao.Desconto_DescCot) AS VlDesconto
	                                          FROM DescCotacao
	                                         WHERE Empresa_DescCot = Empresa_Simc
	                                           AND CodForn_DescCot = CodForn_Simc
	                                           AND NumCot_DescCot = Cotacao_simc
	                                           AND NumSim_DescCot = NumSimu_Simc
	                                           AND Condicao_DescCot = Condicao_Simc ) AS TabDesconto 
	                         INNER JOIN ( SELECT ItensSimuladosConf.Empresa_simc AS Empresa
		                                        ,ItensSimuladosConf.Cotacao_simc AS Cotacao
		                                        ,ItensSimuladosConf.NumSimu_Simc AS Simulacao
		                                        ,ItensSimuladosConf.CodForn_Simc AS CodForn
		                                        ,ItensSimuladosConf.Condicao_Simc AS Condicao
		                                        ,SUM(ROUND(QtdeSimu_Simc * Preco_Simc, 2)) AS valorTotalCot
	                                        FROM ItensSimuladosConf
	                                 GROUP BY ItensSimuladosConf.Empresa_simc
			                                 ,ItensSimuladosConf.Cotacao_simc
			                                 ,ItensSimuladosConf.NumSimu_Simc
			                                 ,ItensSimuladosConf.CodForn_Simc
			                                 ,ItensSimuladosConf.Condicao_Simc 
	                             UNION 
			                              SELECT Empresa_SimcServ
		                                        ,Cotacao_SimcServ
		                                        ,NumSimu_SimcServ
		                                        ,CodForn_SimcServ
		                                        ,s.NumCond_Sml
		                                        ,SUM(QtdeSimu_SimcServ * Preco_SimcServ) AS valorTotalCot
	                                        FROM ItensSimuladosConfServ
	                                        INNER JOIN Simulacoes AS s
		                                      ON ItensSimuladosConfServ.Empresa_SimcServ = s.Empresa_sml
		                                     AND ItensSimuladosConfServ.Cotacao_SimcServ = s.NumCot_sml
		                                     AND ItensSimuladosConfServ.NumSimu_SimcServ = s.Numero_Sml
	                                        GROUP BY Empresa_SimcServ
			                                        ,Cotacao_SimcServ
			                                        ,NumSimu_SimcServ
			                                        ,CodForn_SimcServ
			                                        ,s.NumCond_Sml)   AS TotalCotacao    
			                          ON  ItensSimuladosConf.Empresa_Simc = TotalCotacao.Empresa   
			                         AND ItensSimuladosConf.Cotacao_simc = TotalCotacao.Cotacao   
			                         AND ItensSimuladosConf.NumSimu_Simc = TotalCotacao.Simulacao   
			                         AND ItensSimuladosConf.CodForn_Simc = TotalCotacao.CodForn   
			                         AND ItensSimuladosConf.Condicao_Simc = TotalCotacao.Condicao 
			                         INNER JOIN Obras ON Obras.cod_obr = ItensSimuladosConf.Obra_Simc 
			                         AND Obras.empresa_obr = ItensSimuladosConf.Empresa_simc 
			                         LEFT JOIN (SELECT DISTINCT Cotacao.Empresa_cot
		                                                       ,Cotacao.Num_cot
		                                                       ,ItensCot_temp.NumContServico_temp
	                         FROM Cotacao
	                         LEFT JOIN ItensCot_temp
		                         ON Cotacao.Empresa_cot = ItensCot_temp.Empresa_temp
		                         AND Cotacao.Num_cot = ItensCot_temp.Cotacao_temp
	                         WHERE Cotacao.Tipo_cot = 1 ) AS TabNunCont 
	                         ON  TabNunCont.Empresa_cot = Cotacao.Empresa_cot 
                             AND TabNunCont.Num_cot = Cotacao.Num_cot   
                         LEFT JOIN Usuarios ON Cotador_cot = Login_usr  LEFT JOIN ( SELECT
		                         Empresa_sap
		                        ,NumCot_sap
		                        ,NumSimu_sap
		                        ,CodForn_sap
		                        ,CASE
			                         WHEN MIN(tabstatus.St1) = 0 THEN 0
			                         WHEN MIN(tabstatus.St1) = 1 THEN 2
			                         ELSE 1
		                         END AS StatusAprovacao_sap
	                         FROM SolicitacaoAprovacaoPlanejamento
	                         LEFT JOIN (SELECT
			                         0 AS Sol1
			                        ,0 AS St1 UNION SELECT
			                         1 AS Sol2
			                        ,2 AS St1 UNION SELECT
			                         2 AS Sol3
			                        ,1 AS St3) AS tabstatus
		                         ON StatusAprovacao_sap = tabstatus.Sol1
	                         GROUP BY Empresa_sap
			                         ,NumCot_sap
			                         ,NumSimu_sap
			                         ,CodForn_sap ) SolicitacaoApPl       
			                         ON  SolicitacaoApPl.Empresa_sap = Empresa_Simc 
			                         AND SolicitacaoApPl.NumCot_sap = Cotacao_simc 
			                         AND SolicitacaoApPl.NumSimu_sap = NumSimu_Simc 
			                         AND SolicitacaoApPl.CodForn_sap = CodForn_Simc  
			                         OUTER APPLY ( SELECT MIN(ParcCotConf.Dtvenc_parc) AS Data_Venc
	                         FROM ParcCotConf
	                         WHERE ParcCotConf.Empresa_parc = ItensSimuladosConf.Empresa_Simc
	                         AND ParcCotConf.ObraCot_parc = ItensSimuladosConf.Obra_Simc
	                         AND ParcCotConf.NumCot_parc = ItensSimuladosConf.Cotacao_simc              
	                         AND ParcCotConf.NumSimu_parc = ItensSimuladosConf.NumSimu_Simc              
	                         AND parccotconf.CodForn_parc = ItensSimuladosConf.CodForn_Simc) AS Data_Venc 
	                         OUTER APPLY ( SELECT COUNT(1) Qtde
	                         FROM ItensCotServ_temp AS icst
	                         INNER JOIN RequisicaoCompra AS rc
		                         ON rc.Empresa_ReqComp = icst.Empresa_ServTemp
		                         AND rc.Obra_ReqComp = icst.Obra_ServTemp
		                         AND rc.NumPedFrete_ReqComp = icst.NumPedido_ServTemp
	                         WHERE icst.Empresa_ServTemp = ItensSimuladosConf.Empresa_simc
	                         AND icst.Cotacao_ServTemp = ItensSimuladosConf.Cotacao_simc) CotacaoServicoAcordoCorp 
	                         WHERE ItensSimuladosConf.Aprovado_Simc = 1 
	                         AND ISNULL(Cotacao.Tipo_Cot, 0) <> 4 
	                         AND SimulacoesConf.Aprovada_Smlc <> 2 
                             AND ItensSimuladosConf.Status_simc = 0  
	                         AND ItensSimuladosConf.Empresa_Simc = {0} 
	                         AND ItensSimuladosConf.Cotacao_simc = {1}
                             and ItensSimuladosConf.NumSimu_Simc = {2}", empresa, cotacao, simulacao))

            ' This filter is optional. When obra is Nothing or empty, every obra of the simulation
            ' is returned. Single quotes are doubled so the name stays inside its SQL literal.
            If Not String.IsNullOrEmpty(obra) Then
                ' The leading space matters because the first Append ends right after the last
                ' simulation condition with no line break, so this condition is joined directly
                ' onto it.
                sb.AppendLine(String.Format(" AND ItensSimuladosConf.Obra_Simc = '{0}'", obra.Replace("'", "''")))
            End If

            ' The GROUP BY must come after every WHERE condition, including the optional obra
            ' filter. It must also list every non-aggregated column of the SELECT, in the same
            ' form (for example ISNULL(Cotacao.Tipo_Cot,0)), so a column added to the SELECT has
            ' to be added here as well.
            sb.AppendLine("     GROUP BY ItensSimuladosConf.Condicao_Simc,  ItensSimuladosConf.CodForn_Simc, ItensSimuladosConf.Cotacao_simc, 
	                                   ItensSimuladosConf.Empresa_simc, Cotador_cot, UsrCad_cot, FechamentoAprovado_Smlc,  
			                           ItensSimuladosConf.Obra_Simc, Obras.Descr_obr,  TotalCotacao.valorTotalCot,          
			                           ItensSimuladosConf.NumSimu_Simc, Transporte.Numcot_trans,           
			                           Transporte.CondPag_trans, Transporte.CodForn_trans , Pessoas.nome_pes, Desc_emp, 
			                           TabNunCont.NumContServico_temp, ISNULL(Cotacao.Tipo_Cot,0) , 
			                           SimulacoesConf.Anexos_smlc, StatusAprovacao_sap, Data_Venc ")

            ' Only the SQL text is returned. This method opens no connection and runs nothing.
            Return sb.ToString
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception and keeps its original stack
            ' trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cotacoes is a comma-separated list of quotation numbers. ListaCotacoes reduces it to plain
    ''' integers, so a non-numeric entry raises an exception before any query runs.
    ''' </summary>
    Public Function ConsultarParcCotConfPorCotacoes(empresa As Integer, obra As String, cotacoes As String) As ParcCotConf
        ' Unlike MontarConsultaSimulacoesParaFechamentoCompra, an empty or Nothing obra is not
        ' skipped here. It becomes the literal '' and matches only rows whose ObraCot_parc is an
        ' empty string.
        Try
            ' Each call creates a new ParcCotConf, so rows loaded by one call never appear in
            ' another call's result.
            Dim parcCotConf As New ParcCotConf
            ' ListaCotacoes is evaluated while the format arguments are built, so an invalid list
            ' throws before CarregarConsulta is called.
            parcCotConf.CarregarConsulta(String.Format("SELECT *
                                      FROM ParcCotConf 
                                     WHERE Empresa_parc = {0}
                                       AND ObraCot_parc = '{1}'
                                       AND NumCot_parc IN ({2})", empresa, If(obra, "").Replace("'", "''"), ListaCotacoes(cotacoes)))
            ' The caller gets the same object that CarregarConsulta loaded.
            Return parcCotConf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' COALESCE makes the result 0 when no instalment matches, so the returned field is never
    ''' DBNull. The format arguments are not in column order: {5} is simulacao and goes last.
    ''' </summary>
    Public Function RetornarTotalParcCotConfPorEntrega(empresa As Short, obra As String, cotacao As Integer, simulacao As Integer, fornecedor As Integer, entrega As Integer) As Double
        ' Empresa arrives as a Short here, while most other methods take an Integer, but
        ' String.Format still writes it as plain digits.
        Try
            ' The ParcCotConf instance only serves to run the statement through LoadSqlRecordset.
            ' It is not loaded with rows the way the CarregarConsulta methods are.
            Dim parcCotConf As New ParcCotConf

            ' The builder holds a single statement, and the result is read back by its alias
            ' TotalValorEntrega, so the alias and the Fields key must stay the same.
            Dim strSql As New StringBuilder
            ' The sum covers every instalment of one delivery. For example, instalments of 150.50
            ' and 49.50 for delivery 2 give 200. A delivery with no instalments gives 0.
            strSql.AppendLine(String.Format("SELECT COALESCE(SUM(Valorvenc_parc), 0) AS TotalValorEntrega
                                    FROM ParcCotConf 
                                    WHERE Empresa_Parc = {0}
                                    AND NumCot_Parc = {1}
                                    AND ObraCot_Parc = '{2}'
                                    AND CodForn_Parc = {3}
                                    AND NumEnt_Parc = {4}
                                    AND NumSimu_Parc = {5} ", empresa, cotacao, If(obra, "").Replace("'", "''"), fornecedor, entrega, simulacao))

            ' Value is an Object, and returning it from a function declared As Double converts it
            ' implicitly. COALESCE makes sure that conversion never receives DBNull.
            Return parcCotConf.LoadSqlRecordset(strSql.ToString).Fields("TotalValorEntrega").Value

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The result is not filtered by obra or delivery. Values are summed per supplier and due date
    ''' across all of them and ordered by supplier, then by date. Nome_pes is null for a supplier
    ''' with no Pessoas row.
    ''' </summary>
    Public Function ConsultarParcCotConfSimulacaoCotacaoServicoSemEntrega(empresa As Integer, cotacao As Integer, simulacao As Integer) As ParcCotConf
        ' The query filters only by company, quotation and simulation, so it covers instalments of
        ' every obra and delivery for that simulation.
        Try
            ' A fresh object is created for each call, as in the other query methods.
            Dim parcCotConf As New ParcCotConf
            ' Nome_pes has to be in the GROUP BY because it is selected without an aggregate. For
            ' example, two instalments for supplier 10 due on the same date, 100 in one obra and
            ' 50 in another, come back as a single row of 150.
            parcCotConf.CarregarConsulta(String.Format("SELECT Dtvenc_parc, SUM(ParcCotConf.ValorVenc_parc) AS ValorVenc_parc, CodForn_parc, Nome_pes
                                      FROM ParcCotConf  LEFT JOIN Pessoas  ON CodForn_parc = Cod_pes
                                     WHERE Empresa_parc = {0}
                                       AND NumCot_parc = {1}
                                       AND NumSimu_parc = {2}
                                     GROUP BY Dtvenc_parc,  CodForn_parc, Nome_pes
                                     ORDER BY CodForn_parc, Dtvenc_parc ", empresa, cotacao, simulacao))
            ' The returned rows are already ordered by supplier and then by due date, so callers
            ' can rely on that order.
            Return parcCotConf
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Payment types 1 to 6 put a fixed label in front of the note, and a null note becomes an
    ''' empty string after the label. Any other type, or a null type, returns ObsPgto_cfc unchanged,
    ''' including null. SELECT * returns the columns of all four joined tables.
    ''' </summary>
    Public Function ConsultarParcCotComComentFornCot(empresa As Integer, obra As String, cotacao As Integer, simulacao As Integer, fornecedor As Integer, parcela As Integer, entrega As Integer) As ParcCotConf
        ' Every key of one instalment is a filter, but the INNER JOINs can still drop it. An
        ' instalment is not returned when its supplier has no ComentFornCot row, or when its
        ' simulation's NumCond_Sml does not match the comment's NumCondPgto_cfc.
        Try
            Dim parcCotConf As New ParcCotConf
            ' The label is chosen from TipoPgto_cfc. For example, type 6 with the note "chave 123"
            ' gives "Pagamento via PIX. chave 123", and type 6 with a null note gives "Pagamento
            ' via PIX. ". ObsPgtoOC_cfc is added next to the original ObsPgto_cfc column and does
            ' not replace it.
            parcCotConf.CarregarConsulta(String.Format("SELECT *,
                                        CASE 
			                                WHEN TipoPgto_cfc = 1 THEN 'Pagamento em carteira. ' + ISNULL(ObsPgto_cfc, '')
			                                WHEN TipoPgto_cfc = 2 THEN 'Pagamento em cobrança bancária. ' + ISNULL(ObsPgto_cfc, '')
			                                WHEN TipoPgto_cfc = 3 THEN 'Pagamento com crédito em conta. ' + ISNULL(ObsPgto_cfc, '')
			                                WHEN TipoPgto_cfc = 4 THEN 'Pagamento com depósito em conta. ' + ISNULL(ObsPgto_cfc, '')
			                                WHEN TipoPgto_cfc = 5 THEN 'Pagamento com cartão de crédito. ' + ISNULL(ObsPgto_cfc, '')
			                                WHEN TipoPgto_cfc = 6 THEN 'Pagamento via PIX. ' + ISNULL(ObsPgto_cfc, '')
			                            ELSE ObsPgto_cfc
		                                END ObsPgtoOC_cfc
                                      FROM ParcCotConf  
                                     INNER JOIN ComentFornCot ON Empresa_cfc = Empresa_parc 
                                       AND NumCot_cfc = NumCot_parc 
                                       AND CodForn_cfc = CodForn_parc 
                                     INNER JOIN Simulacoes ON Empresa_sml = Empresa_cfc AND NumCot_sml = NumCot_cfc AND NumCond_Sml = NumCondPgto_cfc AND Numero_Sml = NumSimu_parc
									 INNER JOIN SimulacoesConf ON Empresa_Smlc = Empresa_sml AND Numero_Smlc = Numero_Sml AND Numcot_Smlc = NumCot_sml
                                     WHERE Empresa_parc = {0}
                                       AND ObraCot_parc = '{1}'
                                       AND NumCot_parc = {2}
                                       AND NumSimu_parc = {3}
                                       AND CodForn_parc = {4} 
                                       AND Parcela_parc = {5}
                                       AND NumEnt_parc = {6} ", empresa, If(obra, "").Replace("'", "''"), cotacao, simulacao, fornecedor, parcela, entrega))
            ' The returned object holds the joined row set built by the query above.
            Return parcCotConf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every AprovacaoSimulacaoConf row of one company and obra for the listed quotations.
    ''' This is the same table whose rows decide, in the fechamento query, which service items are
    ''' kept.
    ''' </summary>
    Public Function ConsultarAprovacoesSimulacoessConfPorCotacoes(empresa As Integer, obra As String, cotacoes As String) As AprovacaoSimulacaoConf
        Try
            ' Each call gets its own repository object.
            Dim aprovacaoSimulacaoConf As New AprovacaoSimulacaoConf
            ' An obra that is Nothing is compared as '', in the same way as in the other list
            ' methods, and a list with no numbers produces "IN ()".
            aprovacaoSimulacaoConf.CarregarConsulta(String.Format("SELECT * 
                                    FROM AprovacaoSimulacaoConf AS asc1
                                WHERE Empresa_apSC = {0}
                                    AND Obra_apSC = '{1}' 
                                    AND NumCot_apSC IN ({2})", empresa, If(obra, "").Replace("'", "''"), ListaCotacoes(cotacoes)))
            ' The loaded repository is returned to the caller unchanged.
            Return aprovacaoSimulacaoConf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The query has the same filter as ConsultarParcCotConfPorCotacoes: instalments of one company
    ''' and obra for a list of quotations.
    ''' </summary>
    Public Function ConsultarParcelasCotacaoConfPorCotacoes(empresa As Integer, obra As String, cotacoes As String) As ParcCotConf
        Try
            Dim parcelasCotacaoConf As New ParcCotConf
            ' Quotation numbers reach the IN list only as integers that ListaCotacoes has
            ' re-formatted.
            parcelasCotacaoConf.CarregarConsulta(String.Format(" SELECT * 
                                       FROM ParcCotConf
                                      WHERE Empresa_parc = {0}
                                        AND ObraCot_parc = '{1}'
                                        AND NumCot_parc IN ({2})", empresa, If(obra, "").Replace("'", "''"), ListaCotacoes(cotacoes)))
            ' The returned object holds every instalment column, because the query uses SELECT *.
            Return parcelasCotacaoConf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads TransporteConf, which has an obra column, and not the Transporte table that the
    ''' fechamento query joins by quotation, condition, supplier and company.
    ''' </summary>
    Public Function ConsultarTransportesCotacaoConfPorCotacoes(empresa As Integer, obra As String, cotacoes As String) As TransporteConf
        Try
            Dim transportesConf As New TransporteConf
            ' The obra filter uses Obra_trans, and the quotation list goes through ListaCotacoes
            ' like the other list queries.
            transportesConf.CarregarConsulta(String.Format(" SELECT *
                                         FROM TransporteConf
                                        WHERE Empresa_Trans = {0}
                                          AND Obra_trans = '{1}'
                                          AND Numcot_trans IN ({2})", empresa, If(obra, "").Replace("'", "''"), ListaCotacoes(cotacoes)))
            ' The returned object holds every freight row for the obra and the listed quotations.
            Return transportesConf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike the other list methods, this one fills the repository with loadDefaultView and not
    ''' CarregarConsulta.
    ''' </summary>
    Public Function ConsultarVinculosTransportesCotacaoConfPorCotacoes(empresa As Integer, obra As String, cotacoes As String) As TranspSi
        Try
            Dim repositorio As New TranspSi
            ' DISTINCT drops rows that are identical in every TranspSi column.
            repositorio.loadDefaultView(String.Format(" SELECT DISTINCT TranspSi.* 
       	                                  FROM TranspSi
       	                                 WHERE Empresa_TransSi = {0}
       	                                   AND Obra_TransSi = '{1}'
       	                                   AND Numcot_TransSi IN ({2})", empresa, If(obra, "").Replace("'", "''"), ListaCotacoes(cotacoes)))
            ' The loaded TranspSi object is returned as it is.
            Return repositorio
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns a list such as " 12, ,+7 " into "12,7". Blank entries are skipped and duplicates are
    ''' kept. An entry that is not an integer throws FormatException, and one outside the Integer
    ''' range throws OverflowException. Formatting with the invariant culture keeps the output to
    ''' plain digits and a minus sign. A list that is empty or has only blanks returns "", and the
    ''' callers then build "IN ()", which SQL Server rejects.
    ''' </summary>
    Private Shared Function ListaCotacoes(cotacoes As String) As String
        ' Entries are collected as strings that have already been re-formatted, so the joined text
        ' holds only normalized numbers.
        Dim numeros As New System.Collections.Generic.List(Of String)
        ' A cotacoes value of Nothing is treated as an empty string, which splits into one blank
        ' entry and so gives an empty result.
        For Each item As String In If(cotacoes, "").Split(","c)
            ' Trimming before the blank check means that an entry made only of spaces, such as "
            ' ", is skipped and not parsed.
            Dim valor As String = item.Trim()
            ' Continue For skips an empty entry such as the middle one in "1,,2", so no stray
            ' comma reaches the IN list.
            If valor = "" Then Continue For
            ' Parsing and then re-formatting normalizes each entry. For example, "+7" becomes "7"
            ' and "007" becomes "7". A value such as "1.5" or "7)" makes Parse throw, so the text
            ' of the entry itself never reaches the SQL.
            numeros.Add(Integer.Parse(valor, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        ' The numbers are joined with commas and no spaces, keeping the order and duplicates of
        ' the input. For example, "3,1,3" stays "3,1,3".
        Return String.Join(",", numeros)
    End Function

    ''' <summary>
    ''' Always returns Sucesso = False with one multi-line message. DescricaoAcao supplies the verb
    ''' of the first line. The obra line appears only when obra is not empty, and the general
    ''' quotation and simulation lines appear only when blnSimGeral is True.
    ''' </summary>
    Public Function RetornaMensagemSimulacaoNaoAprovada(infoSimulacoes As SimulacoesInfo, blnSimGeral As Boolean, strMotivo As String, obra As String, Optional descricaoAcao As String = "aprovar") As ResultadoExecucao
        ' Returns a value rather than throwing: the failure is carried in the ResultadoExecucao
        ' message.
        Try
            Dim resultado As New ResultadoExecucao
            ' GerEmpresas and GerObras are created on each call and used only for the description
            ' lookups below.
            Dim gerencialEmpresas As New GerEmpresas
            Dim gerencialObra As New GerObras
            Dim sb As New StringBuilder
            resultado.Sucesso = False
            ' DescricaoAcao goes straight into the sentence. For example, "cancelar" gives "Não
            ' foi possível cancelar a simulação."
            sb.AppendLine("Não foi possível " & descricaoAcao & " a simulação.")
            sb.AppendLine("Simulação  " & infoSimulacoes.Numero_Sml)
            ' The company description comes from a lookup by Empresa_sml. The text is built from
            ' whatever that lookup returns.
            sb.AppendLine("Empresa    " & infoSimulacoes.Empresa_sml & " - " & gerencialEmpresas.ConsultarEmpresaChave(infoSimulacoes.Empresa_sml).Desc_emp)

            If Not String.IsNullOrEmpty(obra) Then
                ' The obra description is looked up by the simulation's company together with the
                ' obra argument, not with any obra field of SimulacoesInfo.
                sb.AppendLine("Obra    " & obra & " - " & gerencialObra.ConsultarObraPorChave(infoSimulacoes.Empresa_sml, obra).Descr_obr)
            End If

            sb.AppendLine("Cotação    " & infoSimulacoes.NumCot_sml)
            ' BlnSimGeral alone decides whether the general quotation and simulation lines are
            ' printed. Their values come from NumCotG_sml and NumSmlG_sml.
            If blnSimGeral Then
                sb.AppendLine("Cot. Geral " & infoSimulacoes.NumCotG_sml)
                sb.AppendLine("Sim. Geral " & infoSimulacoes.NumSmlG_sml)
            End If
            ' A blank reason leaves out the Motivo section. StrMotivo must not be Nothing, because
            ' Trim is called on it directly.
            If strMotivo.Trim <> "" Then
                sb.AppendLine("Motivo     ")
                sb.AppendLine("* " & strMotivo.Trim)
            End If
            ' The whole text, line breaks included, is added as one message, not as one message
            ' per line.
            resultado.AddMensagem(sb.ToString())
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike RetornaMensagemSimulacaoNaoAprovada, this message always prints the obra, taken from
    ''' ObraCot_Smlc, and never prints the general quotation lines.
    ''' </summary>
    Public Function RetornaMensagemFechamentoCompraNaoAprovado(infoSimulacoes As SimulacoesConfInfo, blnSimGeral As Boolean, strMotivo As String) As ResultadoExecucao
        ' Sucesso is always False here as well, and the heading text is fixed: there is no
        ' descricaoAcao argument.
        Try
            Dim resultado As New ResultadoExecucao
            Dim gerencialEmpresas As New GerEmpresas
            Dim gerencialObra As New GerObras
            Dim sb As New StringBuilder
            resultado.Sucesso = False
            sb.AppendLine("Não foi possível aprovar o fechamento da compra.")
            sb.AppendLine("Simulação: " & infoSimulacoes.Numero_Smlc)
            sb.AppendLine("Empresa: " & infoSimulacoes.Empresa_Smlc & " - " & gerencialEmpresas.ConsultarEmpresaChave(infoSimulacoes.Empresa_Smlc).Desc_emp)
            ' The obra description is looked up with ObraCot_Smlc, so this line is printed even
            ' when that field is empty.
            sb.AppendLine("Obra: " & infoSimulacoes.ObraCot_Smlc & " - " & gerencialObra.ConsultarObraPorChave(infoSimulacoes.Empresa_Smlc, infoSimulacoes.ObraCot_Smlc).Descr_obr)
            ' The labels in this message end with a colon, while
            ' RetornaMensagemSimulacaoNaoAprovada pads its labels with spaces, so the two texts
            ' are laid out differently.
            sb.AppendLine("Cotação: " & infoSimulacoes.Numcot_Smlc)

            ' StrMotivo must not be Nothing, because Trim is called on it directly. A blank reason
            ' leaves out the Motivo section.
            If strMotivo.Trim <> "" Then
                sb.AppendLine("Motivo: ")
                sb.AppendLine("* " & strMotivo.Trim)
            End If
            ' The whole text goes into a single message, as in
            ' RetornaMensagemSimulacaoNaoAprovada.
            resultado.AddMensagem(sb.ToString())
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
