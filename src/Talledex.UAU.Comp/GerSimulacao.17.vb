' Builds SQL text for reading quotation simulations and their approvals, and checks whether a user
' or simulation may be approved. The query methods concatenate their arguments into the SQL text
' and hand it to a new repository object, whose loaded result is returned to the caller. The
' validation helpers start from a ResultadoExecucao marked successful and replace it with the
' result of RetornaMensagemSimulacaoNaoAprovada when the blocking condition holds. No state is
' shared between methods; each call creates its own repositories and managers, and Catch blocks
' only rethrow.
Imports System.Text
Imports System.Xml.XPath
Imports Talledex.UAU.Api.Client.Core
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports Talledex.UAU.Comp.DTOs
Imports Talledex.UAU.Comp.Produtos
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DataBaseManager
Imports Talledex.UAU.DataBaseManager.DTOs
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Seguranca
Imports Talledex.UAU.Utils.Excel
Imports Newtonsoft.Json

Partial Public Class GerSimulacao

    ''' <summary>
    ''' This lists the simulations of a quotation, one row per simulation number, ordered by that
    ''' number. With seCotacaoGeral the filter uses NumCotG_sml and codEmpresa drops out of the main
    ''' WHERE. The approval counts below take the company and quotation from each simulation row.
    ''' </summary>
    Private Function RetornaSimulacoesPorCotacaoAPP(Usuario As String, codCotacao As Integer, seCotacaoGeral As Boolean, Optional codEmpresa As Integer = -1) As Repositorio.Simulacoes
        Dim oSimulacoes As New Repositorio.Simulacoes
        Dim str As New StringBuilder

        Try
            With str
                ' Outer projection over ResumoSimulacaoTransp. That derived table already holds
                ' per-number sums and the transport value, so this level only renames columns and
                ' adds transport to the totals.
                .AppendLine("SELECT ResumoSimulacaoTransp.ValorTot_Sml AS SubTotal, ")
                .AppendLine("ResumoSimulacaoTransp.Desconto_Sml AS Desconto, ")
                .AppendLine("ResumoSimulacaoTransp.origem_sml AS Origem, ")
                ' Origin codes 0 to 3 get fixed labels and any other code gets an empty string. A
                ' NULL origin never reaches this CASE, because the innermost select turns it into
                ' 0 with COALESCE, so it shows as 'Manual'.
                .AppendLine("CASE ResumoSimulacaoTransp.origem_sml WHEN 0 THEN 'Manual' WHEN 1 THEN 'Melhor valor de compra' WHEN 2 THEN 'Melhor entrega' WHEN 3 THEN 'Melhor qualidade do fornecedor' ELSE '' END DescOrigem, ")
                .AppendLine("ResumoSimulacaoTransp.Numero_Sml AS NumeroSimulacao, ")
                .AppendLine("ResumoSimulacaoTransp.DifAliqICMS AS DifAliqICMS, ")
                ' Worked example: ValorTot 1000, Desconto 50, DifAliqICMS 20 and transport 30 give
                ' TotComDifICMS 1000 + 20 - 50 = 970, so this column is 970 + 30 = 1000. Total on
                ' the next line is 950 + 30 = 980.
                .AppendLine("(ResumoSimulacaoTransp.TotComDifICMS + ResumoSimulacaoTransp.ValorTransp) AS TotalComDifICMS, ")
                .AppendLine("(ResumoSimulacaoTransp.Total + ResumoSimulacaoTransp.ValorTransp) AS Total, ")
                .AppendLine("ResumoSimulacaoTransp.ValorTransp AS ValorTransporte, ")
                ' AprovacaoSeqUsuario is the constant string '1' on every row. It is not computed
                ' from any approval data.
                .AppendLine("'1' AS AprovacaoSeqUsuario, ConfirmacaoSmlAuto, ")
                .AppendLine("Aprovada_Sml, NumCond_Sml ").AppendLine("FROM   ( SELECT *, ")
                ' Correlated subquery that sums the freight for each grouped simulation number.
                ' COALESCE turns "no matching Transporte rows" into 0 rather than NULL, so the
                ' additions on the outer level never yield NULL because of missing freight.
                .AppendLine("             COALESCE(( ")
                .AppendLine("                  SELECT SUM(TempTransp.Valor_trans) AS ValorTransp ")
                .AppendLine("                  FROM   ( ")
                ' DISTINCT t.* keeps a Transporte row from being summed once per item line.
                ' Without it, a supplier with several items would have its freight counted once
                ' for each item.
                .AppendLine("                             SELECT DISTINCT t.* ")
                .AppendLine("                             FROM   Simulacoes s ")
                .AppendLine("                                    INNER JOIN Cotacao ON Cotacao.Empresa_cot = s.Empresa_sml AND Cotacao.Num_cot = s.NumCot_sml ")
                ' Material items (ItensSimulados) and service items (ItensSimuladosServ) are
                ' merged into one column set. UNION drops repeated
                ' company/quotation/simulation/condition/supplier tuples, so freight applies to
                ' suppliers of either kind of item.
                .AppendLine("                                    CROSS APPLY (
							                                        SELECT IS1.Empresa_sim, IS1.cotacao_sim, is1.NumSimu_sim, is1.Condicao_Sim, IS1.CodForn_Sim 
							                                        FROM ItensSimulados is1 
							                                        WHERE is1.cotacao_sim = s.NumCot_sml
							                                         AND is1.NumSimu_sim = s.Numero_Sml
							                                         AND is1.Empresa_sim = s.Empresa_sml
							                                         UNION 
							                                        SELECT IS1.Empresa_SimServ, IS1.Cotacao_SimServ, is1.NumSimu_SimServ, is1.Condicao_SimServ, IS1.CodForn_SimServ
							                                        FROM ItensSimuladosServ is1 
							                                        WHERE is1.cotacao_simServ = s.NumCot_sml
							                                         AND is1.NumSimu_simServ = s.Numero_Sml
							                                         AND is1.Empresa_simServ = s.Empresa_sml
						                                         ) is1 ")
                .AppendLine("                                    INNER JOIN Transporte t ")
                .AppendLine("                                        ON  t.Empresa_Trans = is1.Empresa_sim ")
                ' Freight is matched on supplier and on payment condition. A Transporte row for
                ' the same supplier under another condition is not included.
                .AppendLine("                                        AND t.Numcot_trans = is1.cotacao_sim AND t.CodForn_trans = is1.CodForn_Sim AND t.CondPag_trans = is1.Condicao_Sim ")
                ' Parcela_cot is joined only to test for existence in the WHERE below. Its columns
                ' are not summed.
                .AppendLine("                                   LEFT JOIN Parcela_cot AS pc ")
                .AppendLine("                                        ON  s.NumCot_sml = pc.NumCot_parc AND s.Empresa_sml = pc.Empresa_parc ")
                .AppendLine("                       WHERE ")
                ' The freight subquery repeats the quotation filter of the main query, so both
                ' levels see the same set of simulations. With seCotacaoGeral the filter is
                ' NumCotG_sml alone and spans every company.
                If seCotacaoGeral Then
                    .AppendLine("                                        s.NumCotG_sml = " & codCotacao)
                Else
                    .AppendLine("                                        s.NumCot_sml = " & codCotacao)
                    .AppendLine("                                        AND s.Empresa_sml = " & codEmpresa)
                End If

                ' A simulation counts only if its quotation has installments, or if Tipo_cot is 2
                ' or 4. The same rule is applied again on the main rows further down.
                .AppendLine("                                        AND (pc.NumCot_parc IS NOT NULL OR Cotacao.Tipo_cot IN (2, 4)) ")
                ' The correlation to the outer row uses the simulation number only. Under
                ' seCotacaoGeral, freight from every company's simulation with that number is
                ' added together.
                .AppendLine("                                        AND S.Numero_Sml = ResumoSimulacao.Numero_Sml ")
                .AppendLine("                             ) AS TempTransp ")
                .AppendLine("                  ), 0) AS ValorTransp ")
                ' Second level: sums value, discount and ICMS difference per simulation number.
                ' Because the GROUP BY also includes origin, auto-confirmation flag, Aprovada_Sml
                ' and NumCond_Sml, simulations that share a number but differ in any of those come
                ' out as separate rows.
                .AppendLine("           FROM   (SELECT SUM(ValorTot_Sml) AS ValorTot_Sml, ")
                .AppendLine("                          SUM(Desconto_Sml) AS Desconto_Sml, ")
                .AppendLine("                          origem_sml, ")
                .AppendLine("                          Numero_Sml, ")
                .AppendLine("                          SUM(DifAliqICMS) AS DifAliqICMS, ")
                ' TotComDifICMS is value plus ICMS difference minus discount. Total two lines
                ' below is value minus discount, without ICMS.
                .AppendLine("                          SUM(ValorTot_Sml + DifAliqICMS - Desconto_Sml) AS ")
                .AppendLine("                          TotComDifICMS, ")
                .AppendLine("                          SUM(ValorTot_Sml - Desconto_Sml) AS Total, AprovacaoAuto.ConfirmacaoSmlAuto, ")
                .AppendLine("                          Aprovada_Sml, NumCond_Sml ").AppendLine("                    FROM   (SELECT Simulacoes.Empresa_Sml, ")
                .AppendLine("                                   Simulacoes.NumCot_sml, ")
                .AppendLine("                                   Simulacoes.Numero_Sml, ")
                .AppendLine("                                   Simulacoes.ValorTot_Sml, ")
                .AppendLine("                                   Simulacoes.Desconto_Sml, ")
                .AppendLine("                                   COALESCE(Simulacoes.origem_sml, 0) AS origem_sml, ")
                ' ICMS rate difference for the simulated material items of this simulation. Each
                ' item contributes (quantity × price / 100) × PorcDifICMS_dic. For example, 10 ×
                ' 50 = 500, and 500 / 100 × 12 = 60. Service items are not included. COALESCE
                ' gives 0 when no DiferencaICMSCotacao rows match.
                .AppendLine("                                        COALESCE(( ")
                .AppendLine("                                                SELECT SUM( ")
                .AppendLine("                                                       ((its.QtdeSimu_Sim * its.Preco_Sim) / 100) * PorcDifICMS_dic) ")
                .AppendLine("                                                FROM   DiferencaICMSCotacao ")
                .AppendLine("                                                       INNER JOIN ItensSimulados AS its ")
                .AppendLine("                                                            ON  its.Empresa_sim = DiferencaICMSCotacao.Empresa_dic ")
                .AppendLine("                                                            AND its.cotacao_sim = DiferencaICMSCotacao.NumCot_dic ")
                .AppendLine("                                                            AND its.CodIns_Sim = DiferencaICMSCotacao.CodIns_dic ")
                .AppendLine("                                                            AND its.Condicao_Sim = DiferencaICMSCotacao.CondPag_dic ")
                .AppendLine("                                                            AND its.CodForn_Sim = DiferencaICMSCotacao.CodForn_dic ")
                .AppendLine("                                                            AND its.NumSimu_sim = Numero_sml ")
                .AppendLine("                                                WHERE  Empresa_dic = Empresa_sml AND NumCot_dic = NumCot_sml ), 0 ) AS DifAliqICMS,")
                .AppendLine("                                                Aprovada_Sml, Simulacoes.NumCond_Sml ")
                ' The inner joins to Empresas and Cotacao drop simulations whose company or
                ' quotation row does not exist. The LEFT JOIN keeps a simulation even without
                ' installments, so that the test below can decide.
                .AppendLine("                                 FROM   Simulacoes ")
                .AppendLine("                                        INNER JOIN Empresas    ON  Empresas.Codigo_emp = Simulacoes.Empresa_sml ")
                .AppendLine("                                        INNER JOIN Cotacao     ON  Cotacao.Num_Cot = Simulacoes.NumCot_sml AND Cotacao.Empresa_cot = Simulacoes.Empresa_sml ")
                .AppendLine("                                        LEFT  JOIN Parcela_cot AS pc ")
                .AppendLine("                                                               ON  Simulacoes.NumCot_sml = pc.NumCot_parc AND Simulacoes.Empresa_sml = pc.Empresa_parc ")
                .AppendLine("                                 WHERE ")
                If seCotacaoGeral Then
                    .AppendLine("                                        Simulacoes.NumCotG_sml = " & codCotacao)
                Else
                    .AppendLine("                                        Simulacoes.NumCot_sml = " & codCotacao)
                    .AppendLine("                                        AND Simulacoes.Empresa_sml = " & codEmpresa)
                End If

                .AppendLine("                                        AND (pc.Empresa_parc IS NOT NULL OR Tipo_cot IN (2, 4)) ")
                ' AND binds tighter than OR here. A status of 0 always passes. A status of 3
                ' passes when someone other than Usuario has an approval recorded for this exact
                ' simulation. It also passes when the quotation has no approval records at all for
                ' that company; that second count is not limited to the simulation number.
                .AppendLine("                                        AND ((Aprovada_Sml = 0 OR Aprovada_Sml = 3 AND ( SELECT COUNT(*) Qtde from AprovacaoSimulacao AS as1 WHERE as1.NumCot_apsim = Simulacoes.NumCot_sml ")
                .AppendLine("                                        AND as1.NumSim_apsim = Simulacoes.Numero_Sml AND as1.Empresa_apsim = Simulacoes.Empresa_Sml ")
                ' Single quotes in the user login are doubled, so the value stays inside the SQL
                ' literal. A Nothing user becomes an empty string.
                .AppendLine($"                          AND as1.UsrAprov_apsim <> '{If(Usuario, String.Empty).Replace("'", "''")}' ")
                .AppendLine("                                        ) > 0) ")
                .AppendLine("                                        OR (Aprovada_Sml = 0 OR Aprovada_Sml = 3 AND ( SELECT COUNT(*) Qtde from AprovacaoSimulacao AS as1 WHERE as1.NumCot_apsim = Simulacoes.NumCot_sml ")
                .AppendLine("                                        AND as1.Empresa_apsim = Simulacoes.Empresa_Sml ")
                .AppendLine("                                        ) = 0) ) ")
                .AppendLine("                                         ")
                ' First-level grouping is per simulation row. This collapses the duplicates that
                ' the Parcela_cot join creates when a quotation has several installments.
                .AppendLine("                                 GROUP BY ")
                .AppendLine("                                        Simulacoes.Empresa_Sml, ")
                .AppendLine("                                        Simulacoes.NumCot_sml, ")
                .AppendLine("                                        Simulacoes.Numero_Sml, ")
                .AppendLine("                                        Simulacoes.ValorTot_Sml, ")
                .AppendLine("                                        Simulacoes.Desconto_Sml, ")
                .AppendLine("                                        COALESCE(Simulacoes.origem_sml, 0),")
                .AppendLine("                                        Aprovada_Sml, NumCond_Sml ")
                ' ConfirmacaoSmlAuto is 1 when at least one work site of the simulation's
                ' temporary service items qualifies, and 0 otherwise. A site qualifies when its
                ' ObraAprovacoes count is 0, or when it has no ObraAprovacoes row with a value of
                ' 0 or more and the company's WConfCotacao setting is 0. Only service items are
                ' examined, so a simulation with materials only gets 0.
                .AppendLine("                             ) AS Tabela
                                                          OUTER APPLY (SELECT  CASE WHEN COUNT(*) = 0 THEN 0 ELSE 1 END AS ConfirmacaoSmlAuto
						                                                         FROM (SELECT DISTINCT Empresa_ServTemp,Cotacao_ServTemp,Obra_ServTemp
								                                                          FROM ItensCotServ_temp
									                                                         INNER JOIN ItensSimuladosServ AS iss
										                                                         ON ItensCotServ_temp.Empresa_ServTemp = iss.Empresa_SimServ
										                                                         AND ItensCotServ_temp.Cotacao_ServTemp = iss.Cotacao_SimServ
										                                                         AND ItensCotServ_temp.Serv_ServTemp = iss.Serv_SimServ
									                                                         OUTER APPLY (SELECT
											                                                         oa.NumAprovSimulacao_oa
										                                                         FROM ObraAprovacoes AS oa
										                                                         WHERE oa.Empresa_oa = Empresa_ServTemp
										                                                         AND oa.Obra_oa = Obra_ServTemp
										                                                         AND oa.NumAprovSimulacao_oa >= 0) ObraAprov
									                                                         OUTER APPLY (SELECT
											                                                         ce.Valor_cfg
										                                                         FROM ConfigEmpresas AS ce
										                                                         WHERE ce.CodEmp_cfg = Empresa_ServTemp
										                                                         AND ce.Configuracao_cfg = 'WConfCotacao'
										                                                         AND ce.Valor_cfg >= 0) ConfigEmp
									                                                         WHERE Empresa_ServTemp = Tabela.Empresa_sml
									                                                         AND Cotacao_ServTemp = Tabela.NumCot_sml
									                                                         AND iss.NumSimu_SimServ = Tabela.Numero_Sml
									                                                         AND (ObraAprov.NumAprovSimulacao_oa = 0
									                                                         OR (ConfigEmp.Valor_cfg = 0
									                                                         AND ObraAprov.NumAprovSimulacao_oa IS NULL))) AS AprovacaoAuto) AS AprovacaoAuto ")
                ' ConfirmacaoSmlAuto is part of the GROUP BY because it is computed per simulation
                ' row before aggregation. Rows with the same number but different flags therefore
                ' stay apart.
                .AppendLine("                      GROUP BY ")
                .AppendLine("                             Numero_Sml, ")
                .AppendLine("                             origem_sml,")
                .AppendLine("                             AprovacaoAuto.ConfirmacaoSmlAuto,")
                .AppendLine("                             Aprovada_Sml, NumCond_Sml ")
                .AppendLine("                  ) AS ResumoSimulacao ")
                .AppendLine("       ) AS ResumoSimulacaoTransp ")
                .AppendLine("ORDER BY ")
                .AppendLine("       Numero_Sml")
            End With
            ' The assembled SQL goes to loadDefaultView of the repository object, and that same
            ' object is returned with whatever it loaded.
            oSimulacoes.loadDefaultView(str.ToString)

            Return oSimulacoes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the totals of a single simulation identified by company, quotation and number. Unlike
    ''' the list query, it applies no installment or approval-status filter and computes no ICMS
    ''' difference. It also returns Tipo_cot and Aprovada_Sml, so callers can check the quotation
    ''' type and the current status.
    ''' </summary>
    Public Function ConsultarDadosSimulacaoAprovar(empresa As Short, simulacao As Integer, cotacao As Integer) As Repositorio.Simulacoes
        Dim oSimulacoes As New Repositorio.Simulacoes

        Dim str As New System.Text.StringBuilder

        Try

            ' Placeholder order differs from the parameter order: {0} is the quotation, {1} the
            ' company and {2} the simulation number. Freight here comes only from material items
            ' and is matched by supplier without the payment condition, so it can differ from the
            ' freight in the list query for the same simulation.
            str.Append(String.Format(" SELECT Tabela.ValorTot_Sml AS SubTotal
	                        ,Tabela.Desconto_Sml AS Desconto
	                        ,Tabela.Numero_Sml AS NumeroSimulacao
	                        ,(Tabela.Total + Tabela.ValorTransp) AS Total
	                        ,Tabela.ValorTransp AS ValorTransporte
	                        ,Empresa_Sml
	                        ,NumCot_sml
                            ,Tipo_cot
                            ,Aprovada_Sml
                         FROM (SELECT
		                         *
		                        ,COALESCE((SELECT
				                         SUM(TempTransp.Valor_trans) AS ValorTransp
			                         FROM (SELECT DISTINCT
					                         t.*
				                         FROM Simulacoes s
				                         INNER JOIN Cotacao
					                         ON Cotacao.Empresa_cot = s.Empresa_sml
					                         AND Cotacao.Num_cot = s.NumCot_sml
				                         INNER JOIN ItensSimulados is1
					                         ON is1.cotacao_sim = s.NumCot_sml
					                         AND is1.NumSimu_sim = s.Numero_Sml
					                         AND is1.Empresa_sim = s.Empresa_sml
				                         INNER JOIN Transporte t
					                         ON t.Empresa_Trans = is1.Empresa_sim
					                         AND t.Numcot_trans = is1.cotacao_sim
					                         AND t.CodForn_trans = is1.CodForn_Sim
				                         WHERE s.NumCot_sml = Tabela.NumCot_sml
				                         AND s.Empresa_sml = Tabela.Empresa_sml
				                         AND S.Numero_Sml = Tabela.Numero_Sml) AS TempTransp)
		                         , 0) AS ValorTransp
	                         FROM (SELECT
			                         SUM(ValorTot_Sml) AS ValorTot_Sml
			                        ,SUM(Desconto_Sml) AS Desconto_Sml
			                        ,origem_sml
			                        ,Numero_Sml
			                        ,SUM(ValorTot_Sml - Desconto_Sml) AS Total
			                        ,Empresa_Sml
			                        ,NumCot_sml
			                        ,Tipo_cot
                                    ,Aprovada_Sml
		                         FROM (SELECT
				                         Simulacoes.Empresa_Sml
				                        ,Simulacoes.NumCot_sml
				                        ,Simulacoes.Numero_Sml
				                        ,Simulacoes.ValorTot_Sml
				                        ,Simulacoes.Desconto_Sml
				                        ,COALESCE(Simulacoes.origem_sml, 0) AS origem_sml
				                        ,Cotacao.Tipo_cot
                                        ,Aprovada_Sml
			                         FROM Simulacoes
			                         INNER JOIN Empresas
				                         ON Empresas.Codigo_emp = Simulacoes.Empresa_sml
			                         INNER JOIN Cotacao
				                         ON Cotacao.Num_Cot = Simulacoes.NumCot_sml
				                         AND Cotacao.Empresa_cot = Simulacoes.Empresa_sml
			                         WHERE Simulacoes.NumCot_sml = {0}
			                         AND Simulacoes.Empresa_sml = {1}
			                         AND Simulacoes.Numero_Sml = {2}
			                         GROUP BY Simulacoes.Empresa_Sml
					                         ,Simulacoes.NumCot_sml
					                         ,Simulacoes.Numero_Sml
					                         ,Simulacoes.ValorTot_Sml
					                         ,Simulacoes.Desconto_Sml
					                         ,COALESCE(Simulacoes.origem_sml, 0)
					                         ,Tipo_cot
                                             ,Aprovada_Sml) AS Tabela
		                         GROUP BY Numero_Sml
				                         ,origem_sml
				                         ,Empresa_Sml
				                         ,NumCot_sml
				                         ,Tipo_cot
                                         ,Aprovada_Sml) AS Tabela) AS Tabela
                                ", cotacao, empresa, simulacao))

            oSimulacoes.loadDefaultView(str.ToString)


            Return oSimulacoes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the recorded approvals of one simulation together with each approver's name. The INNER
    ''' JOIN on usuarios drops any approval whose login has no matching user row. The recordset from
    ''' LoadSqlRecordset is returned without a Try block.
    ''' </summary>
    Public Function RetornaUsuariosQueAprovaramAPP(codCotacao As Integer, numSimulacao As Integer, codEmpresa As Integer) As UAUrecordset
        Dim pObjSimulacoes As New Repositorio.Simulacoes
        Dim sbQuery As New System.Text.StringBuilder


        With sbQuery
            .AppendLine("SELECT  ")
            .AppendLine("aps.Empresa_apsim, aps.NumSim_apsim, aps.NumCot_apsim, aps.UsrAprov_apsim, usr.Nome_usr ")
            .AppendLine("FROM    ")
            .AppendLine("  AprovacaoSimulacao as aps ")
            .AppendLine("INNER JOIN usuarios usr ON  usr.Login_usr = aps.UsrAprov_apsim")
            .AppendLine(" WHERE ")
            .AppendLine(" aps.NumCot_apsim = " & codCotacao)
            .AppendLine("  AND aps.NumSim_apsim = " & numSimulacao)
            .AppendLine("  AND aps.Empresa_apsim = " & codEmpresa)
        End With

        Return pObjSimulacoes.LoadSqlRecordset(sbQuery.ToString)

    End Function

    ''' <summary>
    ''' The pending count is the number of rows returned by ConsultarCotacoesConfirmacaoPendente in
    ''' Pendentes mode, with both trailing numeric arguments passed as 0. Empty department and cargo
    ''' are passed through unchanged.
    ''' </summary>
    Public Function ConsultarQuantidadeCotacaoPendentePorObra(empresaObraSel As String, usuario As String,
                                                              Optional departamento As String = "", Optional cargo As String = "") As Integer

        Try
            Dim ObpSimulacoesConf As New Repositorio.SimulacoesConf
            Return ConsultarCotacoesConfirmacaoPendente(empresaObraSel, usuario, departamento, cargo, EnTipoConsultaAprovacao.Pendentes, 0, 0).RowCount
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns whether the user holds approval authorization on ALSIMULCOT. For TipoCotacao 5, the
    ''' answer is replaced by the result of the ALCOTEMERGENCIAL check, so both permissions are
    ''' needed. For every other type, only the first check counts.
    ''' </summary>
    Protected Friend Function ValidaPermissaoAprovacaoSimulacao(Usuario As String, TipoCotacao As Byte) As Boolean
        Try
            Dim ObpValidaPermissao As New Seguranca.ValidadePermissao
            Dim ObpGerPermissoes As New GerPermissoes

            ObpValidaPermissao = ObpGerPermissoes.UsuarioPossuiPermissao(Usuario, ProgramasPermUAU.ALSIMULCOT, EnumPermissaoUAU.Autorizacao_Aprovacao)

            ' The second check runs only after the first succeeded. A user without ALSIMULCOT is
            ' therefore refused for type 5 without the emergency permission being consulted.
            If ObpValidaPermissao.TemPermissao And TipoCotacao = 5 Then
                ' Se o usuário possuir a ALSIMULCOT, mas não possuir a ALCOTEMERGENCIAL, não é permitida a aprovação:
                ObpValidaPermissao = ObpGerPermissoes.UsuarioPossuiPermissao(Usuario, ProgramasPermUAU.ALCOTEMERGENCIAL, EnumPermissaoUAU.Autorizacao_Aprovacao)
            End If

            Return ObpValidaPermissao.TemPermissao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the company setting WaprovacaoSimulacao. An empty value, or Nothing (which VB compares
    ''' equal to an empty string), means approval is not configured. Otherwise the value must
    ''' convert with CInt: "2" gives True, "0" gives False, and a non-numeric text throws.
    ''' </summary>
    Private Function SeEmpresaConfiguradaAprovacao(Empresa As Integer) As Boolean
        Dim objConfEmpresa As Object

        objConfEmpresa = New GerConfiguracoesUAU().ConsultaConfigEmpresa(Empresa, "WaprovacaoSimulacao", "")

        If objConfEmpresa = String.Empty Then
            Return False
        End If

        Return CInt(objConfEmpresa) > 0
    End Function

    ''' <summary>
    ''' Blocks approval when the quotation already has an approved simulation, or when it has none
    ''' left in a non-approved state. Both lookups pass -1 as the simulation argument. The check
    ''' works at the quotation level, not on the single simulation in InfoSimulacao.
    ''' </summary>
    Private Function ValidaSimulacaoJaAprovada(InfoSimulacao As SimulacoesInfo) As ResultadoExecucao
        Try

            Dim GerSim As New GerSimulacao
            Dim Resultado As New ResultadoExecucao

            Resultado.Sucesso = True

            Dim RetSimAprov As Simulacoes = GerSim.ConsultarSimulacoesComStatusAprovada(InfoSimulacao.Empresa_sml, InfoSimulacao.NumCot_sml, -1)
            Dim RetSimNaoAprov As Simulacoes = GerSim.ConsultarSimulacoesComStatusNaoAprovada(InfoSimulacao.Empresa_sml, InfoSimulacao.NumCot_sml, -1)

            ' Or evaluates both counts. Either condition alone is enough to return the "already
            ' approved" message with Sucesso taken from RetornaMensagemSimulacaoNaoAprovada.
            If RetSimAprov.RowCount > 0 Or RetSimNaoAprov.RowCount = 0 Then
                Resultado = GerSim.RetornaMensagemSimulacaoNaoAprovada(InfoSimulacao, False, "Motivo    : A simulação já encontra-se aprovada.", String.Empty, "aprovar")

                Return Resultado
            End If

            Return Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Enforces one approval per user per simulation. It looks up approvals matching company,
    ''' quotation, simulation number and Usr_Sml, and fails if any row exists. Otherwise the result
    ''' stays successful.
    ''' </summary>
    Private Function ValidaSeUsuarioAprovouSimulacao(InfoSimulacao As SimulacoesInfo) As ResultadoExecucao
        Try

            Dim GerSimDto As New DtoDadosAprovacaoSimulacao
            Dim Resultado As New ResultadoExecucao

            Resultado.Sucesso = True

            Dim RetSimUsrAprov As AprovacaoSimulacao = GerSimDto.ConsultarAprovacaoSimulacoes(InfoSimulacao.Empresa_sml, InfoSimulacao.NumCot_sml, InfoSimulacao.Numero_Sml, InfoSimulacao.Usr_Sml)

            If RetSimUsrAprov.RowCount > 0 Then
                ' The message embeds Usr_Sml, so the caller sees which login already approved. The
                ' result comes from a fresh GerSimulacao instance rather than from this one.
                Resultado = New GerSimulacao().RetornaMensagemSimulacaoNaoAprovada(InfoSimulacao, False, "Já existe uma aprovação do usuário " & InfoSimulacao.Usr_Sml & ". Só é possível uma aprovação por usuário", String.Empty, "aprovar")

                Return Resultado
            End If

            Return Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
