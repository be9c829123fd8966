' Builds the text of one SQL Server query that lists confirmed quotation simulations
' (SimulacoesConf rows with Aprovada_Smlc = 0 and a quotation type other than 4) that a given user
' may approve. For each row it also computes totals, days waited and the user's position in the
' approval chain. The method runs nothing; it only returns the SQL string. Fragments go into one
' StringBuilder in a fixed order, and each later fragment closes parentheses or WHERE clauses
' opened by an earlier one, so appends cannot be reordered. The user, department, cargo and
' company/work list are written into the text as quoted literals. The Pendentes query type, a
' quotation number and a day count each add extra predicates.
Imports System.Linq
Imports Talledex.UAU.Util
Imports Talledex.UAU.Transf
Imports rubi = Utils
Imports System.Text
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports Talledex.UAU.Contratos.Model
Imports System.Reflection.Emit
Imports System.Web.Services.Description
Imports Talledex.UAU.AtendimentoCliente.Model
Imports Interfaces
Imports Talledex.Repositorio.Implementation
Imports Interfaces.Repositorio
Imports Talledex.UAU.Workflow.BPM
Imports Talledex.UAU.Workflow.BPM.WorkflowModels

Partial Public Class GerSimulacao
    Implements IDisposable



#Region "Fluxo BPM"

    'Monta consulta para carregar as Cotações de Serviço com Confirmação Pendente
    Public Function MontarConsultaCotacoesConfirmacaoPendente(empresaObraSel As String _
                                                              , Usuario As String _
                                                              , departamento As String _
                                                              , cargo As String _
                                                              , Optional tipoConsulta As Aprovacao.Enumeradores.EnTipoConsultaAprovacao = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes _
                                                              , Optional cotacao As Integer = 0 _
                                                              , Optional numero_dias As Integer = 0) As String
        ' Holds the finished SQL. It is assigned only after every fragment has been appended, so
        ' the method either returns the whole query or throws.
        Dim Filtro As String
        ' Collects the fragments. The text opens with two nested derived tables, "SELECT * FROM
        ' (SELECT ... FROM (SELECT", and the last append closes them with ") AS TabCotacoes".
        ' Every fragment in between must keep that nesting balanced.
        Dim Consulta As New System.Text.StringBuilder()
        ' This fragment from the class is placed at {1} of the large join fragment, after the last
        ' OUTER APPLY and before the join to Simulacoes. The WHERE that follows refers to
        ' ProcCotGeral, ProcCot and ItensReaproveitamento, which none of the joins here declare,
        ' so the fragment has to supply them for the query to be valid.
        Dim filtroCotacaoServico As String = Me.FiltroCotacaoServicoPendente()
        ' A Nothing user becomes an empty string. Apostrophes are doubled so the name stays inside
        ' its quoted literal: for example O'Neil is written as 'O''Neil'. This escaped value is
        ' used for every user placeholder below.
        Dim usuarioSql As String = If(Usuario, String.Empty).Replace("'", "''")

        Try
            ' The outer CASE picks the first matching WHEN. If the user already approved, the
            ' position is 1. Under structure 3 it is that branch's SequenciaAprovador. Without
            ' sequence control it is 0. Otherwise the user's sequence minus 1 is compared with the
            ' approval count. Example: with sequence 2, one approval gives 0 (current), none gives
            ' 2 (posterior), and three give 1 (prior). When no department is given, {0} adds a
            ' branch that turns "prior" into 0 for a user who has not approved yet. DiasAprovacao
            ' falls back to days since Data_Smlc when there are no approvals.
            Consulta.Append(String.Format("SELECT
                          *
                        FROM (SELECT
                          *,
                          ROW_NUMBER() OVER (ORDER BY Empresa_Smlc ASC) AS Row,
                           CASE
		                            WHEN TotalDeAprovacoes.QtdAprovUsr > 0 THEN 1
                                    WHEN TabAprov.TipoEstruturaAprov = 3 THEN TabAprov.SequenciaAprovador
                                    WHEN TabAprov.TipoEstruturaAprov <> 3 AND  ControlaSequencia = 0 THEN CASE WHEN TotalDeAprovacoes.QtdAprovUsr > 0 THEN 1 ELSE 0 END
                                    {0}
		                            WHEN TabAprov.TipoEstruturaAprov <> 3 AND (TabAprov.SequenciaAprovador - 1) = TotalDeAprovacoes.QtdAprovacoes THEN 0
		                            WHEN TabAprov.TipoEstruturaAprov <> 3 AND (TabAprov.SequenciaAprovador - 1) < TotalDeAprovacoes.QtdAprovacoes THEN 1
		                            WHEN TabAprov.TipoEstruturaAprov <> 3 AND (TabAprov.SequenciaAprovador - 1) > TotalDeAprovacoes.QtdAprovacoes THEN 2
                                    ELSE 0
	                          END AS PosicaoDoAprovador,
                           DATEDIFF(DAY, TabSimulacoesConf.Data_Smlc, GETDATE()) As DiasTotais,
                           CASE 
                               WHEN TotalDeAprovacoes.QtdDiasAprov IS NULL THEN DATEDIFF(DAY, TabSimulacoesConf.Data_Smlc, GETDATE())
                               ELSE TotalDeAprovacoes.QtdDiasAprov
                           END As DiasAprovacao
                        FROM (SELECT  NumCot_Smlc,
                                Cotacao.Anexos_cot AS Anexos_Smlc,
                                Numero_Smlc,
                                ObraCot_Smlc,
                                obras.descr_obr,
                                ValorTot_Smlc AS SubTotalCot,
                                Frete_Smlc,
                                Usr_Smlc,
                                Data_Smlc,
                                Empresa_Smlc,
                                Descricao_cot,
                                Desc_emp,
                                TabNunCont.NumContServico_temp,
                                Cotacao.Tipo_cot,
                                Cotacao.casaDecPreco_cot,
                                Cotacao.casaDecQtde_cot,
                                MIN(ParcCotConf.Dtvenc_parc)  AS Data_Venc,
		                          CASE
			                        WHEN Cotacao.Tipo_cot = 0 THEN '0 - Cot. material regular'
                                    WHEN Cotacao.Tipo_cot = 1  THEN '1 - Cot. material adiant. contrato'
                                    WHEN Cotacao.Tipo_cot = 2  THEN '2 - Cot. serviço regular'
                                    WHEN Cotacao.Tipo_cot = 3  THEN '3 - Cot. patrimônio'
                                    WHEN Cotacao.Tipo_cot = 5  THEN '5 - Cot. material emergencial'
                                    WHEN Cotacao.Tipo_cot = 6  THEN '6 - Cot. manutenção de patrimônio'
                                    WHEN Cotacao.Tipo_cot = 7  THEN '7 - Cot. material regularização'
                                    WHEN Cotacao.Tipo_cot = 8  THEN '8 - Cot. material complemento'
                                    WHEN Cotacao.Tipo_cot = 9  THEN '9 - Cot. serviço emergencial'
                                    WHEN Cotacao.Tipo_cot = 10 THEN '10 - Cot. serviço regularização'
                                    WHEN Cotacao.Tipo_cot = 11 THEN '11 - Cot. serviço complemento'
                                    WHEN Cotacao.Tipo_cot = 12 THEN '12 - Cot. serviço adiant. contrato'
                                END AS DescTipoCot,
                                ISNULL(ValorDIfAliq,0) AS ValorDIfAliq, 
                                ISNULL(ValorDesconto,0) AS ValorDesconto, 
                                ISNULL(ValorTransporte,0) AS ValorTransporte ,
                                ValorTot_Smlc + ISNULL(ValorTransporte,0) - ISNULL(ValorDesconto,0) AS ValorTotalCot,
                                (ValorTot_Smlc + ISNULL(ValorTransporte,0) - ISNULL(ValorDesconto,0))  + ISNULL(ValorDIfAliq,0) AS ValorTotalDifICMS, 
			                    condicaoPagamento 
                        FROM   SimulacoesConf ", If(String.IsNullOrEmpty(departamento), " WHEN TabAprov.TipoEstruturaAprov <> 3 AND (TabAprov.SequenciaAprovador - 1 ) < TotalDeAprovacoes.QtdAprovacoes AND TotalDeAprovacoes.QtdAprovUsr = 0 THEN 0", "")))

            'Join Select Multi-Empresa/Obra  
            If Not String.IsNullOrEmpty(empresaObraSel) Then
                ' Runs only when a company/work list is given. It inner-joins the pairs returned
                ' by fn_ListEmpObr, with a comma as separator, so only simulations whose company
                ' and work appear in the list remain. With Nothing or an empty string there is no
                ' restriction. It must directly follow "FROM SimulacoesConf", which the previous
                ' fragment ends with.
                Consulta.AppendLine(String.Format(" INNER JOIN (SELECT * FROM fn_ListEmpObr('{0}',',')) AS EmpObr
                                     ON SimulacoesConf.Empresa_Smlc = empresa 
                                    AND SimulacoesConf.ObraCot_Smlc = obra ", empresaObraSel.Replace("'", "''")))
            End If

            ' The CROSS APPLY over material and service items gives one row per distinct supplier
            ' and payment condition. Because rows are grouped by condicaoPagamento, a simulation
            ' can appear once per condition. ObrasUsr drops works the user is not linked to.
            ' PorcObra is this simulation's share of all simulations for the same company and
            ' quotation. Example: 300 of 1000 gives 0.3, so a discount of 100 becomes 30.00.
            ' Transport cost is shared the same way, counting only transports whose supplier and
            ' condition occur in a simulated item. ValorTotalCot is value plus transport minus
            ' discount: 1000 + 50 - 20 = 1030.
            Consulta.AppendLine(String.Format("			INNER JOIN Empresas 
                                    ON  Empresas.Codigo_emp = SimulacoesConf.Empresa_Smlc
                                INNER JOIN Cotacao
                                    ON  (Empresa_Smlc = Empresa_Cot)
                                INNER JOIN obras
                                    ON  SimulacoesConf.ObraCot_Smlc = obras.cod_obr
                                    AND SimulacoesConf.Empresa_Smlc = obras.Empresa_obr
                                    AND (NumCot_Smlc = Num_cot)
			                        CROSS APPLY (SELECT ItensSimuladosConf.CodForn_Simc, ItensSimuladosConf.Condicao_Simc condicaoPagamento
							                        FROM ItensSimuladosConf
                                  WHERE ItensSimuladosConf.NumSimu_Simc = SimulacoesConf.Numero_Smlc 
                                    AND ItensSimuladosConf.Cotacao_simc = SimulacoesConf.Numcot_Smlc
                                    AND ItensSimuladosConf.Obra_Simc = SimulacoesConf.ObraCot_Smlc
                                    AND ItensSimuladosConf.Empresa_Simc = SimulacoesConf.Empresa_Smlc
                                  UNION  
                                 SELECT ItensSimuladosConfServ.CodForn_SimcServ, ItensSimuladosConfServ.Condicao_SimcServ condicaoPagamento
                                   FROM ItensSimuladosConfServ 
                                  WHERE ItensSimuladosConfServ.NumSimu_SimcServ = SimulacoesConf.Numero_Smlc 
                                    AND ItensSimuladosConfServ.Cotacao_SimcServ = SimulacoesConf.Numcot_Smlc 
                                    AND ItensSimuladosConfServ.Obra_SimcServ = SimulacoesConf.ObraCot_Smlc 
									                        AND ItensSimuladosConfServ.Empresa_SimcServ = SimulacoesConf.Empresa_Smlc
				                                ) AS ItensSimuladosConf
                                LEFT JOIN ParcCotConf
                                    ON  ParcCotConf.Empresa_parc = SimulacoesConf.Empresa_Smlc
                                    AND ParcCotConf.ObraCot_parc = SimulacoesConf.ObraCot_Smlc
                                    AND ParcCotConf.NumCot_parc = SimulacoesConf.Numcot_Smlc
                                    AND ParcCotConf.NumSimu_parc = SimulacoesConf.Numero_Smlc
                                    AND parccotconf.CodForn_parc = ItensSimuladosConf.CodForn_Simc
                                LEFT JOIN (
                                        SELECT DISTINCT Cotacao.Empresa_cot,
                                                Cotacao.Num_cot,
                                                NumContServico_temp
                                        FROM   Cotacao
                                                 OUTER APPLY( SELECT NumContServico_temp 
                                                     FROM ItensCot_temp
                                                    WHERE Cotacao.Empresa_cot = ItensCot_temp.Empresa_temp
                                                      AND Cotacao.Num_cot = ItensCot_temp.Cotacao_temp
						                            UNION 
			   	                                   SELECT Contrato_ServTemp 
                                                     FROM ItensCotServ_temp
						                            WHERE Empresa_cot = ItensCotServ_temp.Empresa_ServTemp
						                              AND Cotacao.Num_cot = ItensCotServ_temp.Cotacao_ServTemp) AS Item
                                        WHERE  Cotacao.Tipo_cot IN (1, 12)
                                    )                        AS TabNunCont
                                    ON  TabNunCont.Empresa_cot = Cotacao.Empresa_cot
                                    AND TabNunCont.Num_cot = Cotacao.Num_cot
                            CROSS APPLY(SELECT obrusr.Usr_uo
                                              FROM obrusr 
                                            WHERE obrusr.Emp_uo = SimulacoesConf.Empresa_Smlc
                                              AND obrusr.Obr_uo = SimulacoesConf.ObraCot_Smlc
                                              AND obrusr.Usr_uo = '{0}') AS ObrasUsr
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
                                            AND EXISTS(
                                                SELECT NULL 
                                                        FROM ItensSimuladosConf AS isc
                                                        WHERE isc.Empresa_Simc = Transporte.Empresa_Trans
                                                        AND isc.Cotacao_simc = Transporte.Numcot_trans
                                                        AND isc.Condicao_Simc = Transporte.CondPag_trans
                                                    AND isc.CodForn_Simc = Transporte.CodForn_trans
                                                UNION 
											                    SELECT NULL 
                                                    FROM ItensSimuladosConfServ AS isc
                                                    WHERE isc.Empresa_SimcServ = Transporte.Empresa_Trans
                                                    AND isc.Cotacao_simcServ = Transporte.Numcot_trans
                                                    AND isc.Condicao_SimcServ = Transporte.CondPag_trans
                                                    AND isc.CodForn_SimcServ = Transporte.CodForn_trans
                                                )) AS TabFrete                      
                                OUTER APPLY(
			                        SELECT COALESCE(
				                            SUM(
					                            ItensSimuladosConf.QtdeSimu_Simc*COALESCE(DiferencaICMSCotacao.ValorDifICMS_dic ,0)
				                            )
				                            ,0
			                            )                                  AS ValorDIfAliq
		                            FROM   ItensSimuladosConf
				                            INNER JOIN DiferencaICMSCotacao  AS DiferencaICMSCotacao
					                        ON  ItensSimuladosConf.Empresa_Simc = DiferencaICMSCotacao.Empresa_dic
						                        AND ItensSimuladosConf.Cotacao_simc = DiferencaICMSCotacao.NumCot_dic
						                        AND ItensSimuladosConf.CodIns_Simc = DiferencaICMSCotacao.CodIns_dic
						                        AND ItensSimuladosConf.Condicao_Simc = DiferencaICMSCotacao.CondPag_dic
						                        AND ItensSimuladosConf.CodForn_Simc = DiferencaICMSCotacao.CodForn_dic
		                              WHERE  ItensSimuladosConf.Empresa_Simc = SimulacoesConf.Empresa_Smlc
				                            AND ItensSimuladosConf.Obra_Simc = SimulacoesConf.ObraCot_Smlc
				                            AND ItensSimuladosConf.Cotacao_simc = SimulacoesConf.Numcot_Smlc
				                            AND ItensSimuladosConf.NumSimu_Simc = SimulacoesConf.Numero_Smlc
     	                        ) AS TabValorDIfAliq    
                        {1}                       
                     		INNER JOIN Simulacoes 
								                      ON Simulacoes.Empresa_sml = SimulacoesConf.Empresa_Smlc
									                      AND Simulacoes.NumCot_sml = SimulacoesConf.Numcot_Smlc
									                      AND Simulacoes.Numero_Sml = SimulacoesConf.Numero_Smlc
                        WHERE COALESCE(Tipo_Cot, 0) <> 4
                                AND Aprovada_Smlc = 0
                          AND ProcCotGeral.Empresa_proc IS NULL 
                          AND ProcCot.Empresa_proc IS NULL 
                          AND (ItensReaproveitamento.Empresa_iroc IS NULL OR (ItensReaproveitamento.Empresa_iroc IS NOT NULL AND ItensReaproveitamento.qtde <> 0)) 
                        GROUP BY
                                NumCot_Smlc,
                                Cotacao.Anexos_cot,
                                Numero_Smlc,
                                ObraCot_Smlc,
                                obras.descr_obr,
                                ValorTot_Smlc,
                                Frete_Smlc,
                                Usr_Smlc,
                                Data_Smlc,
                                Empresa_Smlc,
                                Descricao_cot,
                                Desc_emp,
                                TabNunCont.NumContServico_temp,
                                Cotacao.Tipo_cot,
                                Cotacao.casaDecPreco_cot,
                                Cotacao.CasaDecQtde_Cot,
                                ValorDIfAliq,
                                ValorDesconto,
                                ValorTransporte, 
							                  condicaoPagamento) AS TabSimulacoesConf        
	            CROSS APPLY ( /*'Regra
                                          ' -> TipoEstruturaAprov
                                          '     1 - Estrutura de Aprovação por Departamento
                                          '     2 - Estrutura de Aprovação por Faixa de Aprovação (Cargo e Departamento)
                                          '     3 - Não utilizar as aprovações acima e sim as configurações de qtd. de aprovação na empresa ou obra nos respectivos cadastros.
                                          ' ->  PosicaoDoAprovador
                                          '      0 - Atual - Aprovador atual do processo.
                                          '      1 - Anterior - Aprovador anterior do processo, ou seja, já aprovei e estou aguardando as outras aprovações.
                                          '      2 - Posterior - Aprovador posterior do processo, ou seja, estou aguardando as outras aprovações.
                                          ' ->  DiasTotais
                                          '      Representa a quantidade de dias entre a criação da medição até a ultima aprovação.
                                          ' ->  DiasAprovacao
                                          '      Representa a quantidade de dias da ultima aprovação com a data atual.
                                          'Obs: - A definição da Posicao está relacionado com a sequencia do usuário na estrutura e a quantidade de aprovações do processo.
			                                    - Colocado o TOP 1 para situações em que o usuário não seleciona departamento e o mesmo pertence a mais de uma sequência na estrutura,
					                              Sempre deve considerar a primeira sequencia.
                               */
                            
                              SELECT * FROM (
                                 SELECT
                                  1 AS TipoEstruturaAprov,
					                   aed.Sequencia_ApEmpDep AS SequenciaAprovador,
					                  '1' AS AprovacaoSeqUsuario,
                                 ae.ControlarSeq_ApEmp As ControlaSequencia,
                                  ROW_NUMBER() OVER (ORDER BY  aed.Sequencia_ApEmpDep ASC) AS RowNum
                                        FROM obrusr 
			                     INNER JOIN AprovEmpresa ae
			                       ON obrusr.Emp_uo = ae.Empresa_ApEmp
			                     INNER JOIN AprovEmpDepartamento aed
			                       ON ae.Num_ApEmp = aed.Num_ApEmpDep
			                     INNER JOIN UsrLot ul
			                       ON aed.CodDep_ApEmpDep = ul.Depto_ul
                                        AND ul.User_ul = obrusr.Usr_uo 
                                        WHERE obrusr.Obr_uo = TabSimulacoesConf.ObraCot_Smlc 
                                        AND obrusr.Emp_uo = TabSimulacoesConf.Empresa_Smlc
                                        AND obrusr.Usr_uo = '{2}' 
                                        AND ae.Tipo_ApEmp = 5 
                                        AND ((ae.Obra_ApEmp IS NULL
                                        AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = TabSimulacoesConf.Empresa_Smlc AND ap2.Obra_ApEmp = TabSimulacoesConf.ObraCot_Smlc AND ap2.Tipo_ApEmp = 5)
			                              )
					                     OR (ae.Obra_ApEmp = TabSimulacoesConf.ObraCot_Smlc)
					                     )
			                     {3}", usuarioSql, filtroCotacaoServico, usuarioSql, If(Not String.IsNullOrEmpty(departamento), " AND  ul.Depto_ul = '" & departamento.Trim.Replace("'", "''") & "'", "")))

            ' Only the Pendentes query type narrows the department branch, the first branch of
            ' TabAprov. The structure-1 rows are bound to AprovEmpresa rows of Tipo_ApEmp 5; a
            ' work-specific row is used, and the company-wide row (Obra_ApEmp NULL) applies only
            ' when no row for that work exists. Other query types keep every sequence the user
            ' holds.
            If tipoConsulta = EnTipoConsultaAprovacao.Pendentes Then
                ' When the structure controls sequence, the user's department must be the one at
                ' sequence approvals + 1. Example: two AprovacaoSimulacaoConf rows for the
                ' simulation mean only the department at sequence 3 passes. This text continues
                ' the WHERE left open after {3}, so it must come before the next fragment closes
                ' the derived table.
                Consulta.AppendLine("AND (	(ae.ControlarSeq_ApEmp = 0)
                                        Or  (ae.ControlarSeq_ApEmp = 1 
							                     AND ul.Depto_ul = (SELECT aed2.CodDep_ApEmpDep FROM AprovEmpDepartamento aed2
                                                                 WHERE aed2.Num_ApEmpDep = aed.Num_ApEmpDep
																						                     AND aed2.Sequencia_ApEmpDep = (SELECT COUNT(1) + 1 FROM AprovacaoSimulacaoConf
																							                            WHERE AprovacaoSimulacaoConf.Empresa_apSC = TabSimulacoesConf.Empresa_Smlc 
																							                            AND AprovacaoSimulacaoConf.Obra_apSC = TabSimulacoesConf.ObraCot_Smlc
																							                            And AprovacaoSimulacaoConf.NumCot_apSC = TabSimulacoesConf.Numcot_Smlc
																									                     AND AprovacaoSimulacaoConf.NumeroSim_apSC = TabSimulacoesConf.Numero_Smlc)))
				                     )")
            End If

            ' Closes the department branch and keeps RowNum 1, the lowest sequence. This handles a
            ' user with no department chosen who sits at several sequences. UNION ALL then adds
            ' the range branch: the FaixaAprovacao whose initial and final values include
            ' ValorTotalCot (both bounds inclusive), matched to the user's department and cargo.
            ' {1} and {2} add the department and cargo filters only when those values are
            ' non-empty. A whitespace-only value still adds a filter comparing against an empty
            ' string after Trim.
            Consulta.AppendLine(String.Format(" ) As Estrutura WHERE Estrutura.RowNum = 1
                             UNION ALL
					                     SELECT * FROM ( 
                                     SELECT
                                       2 AS TipoEstruturaAprov,
						                        FaixaAprovDepartamento.Sequencia_fApDep AS SequenciaAprovador,
			                               '1' AS AprovacaoSeqUsuario,
                                        ae.ControlarSeq_ApEmp As ControlaSequencia,
                                        ROW_NUMBER() OVER (ORDER BY FaixaAprovDepartamento.Sequencia_fApDep ASC) AS RowNum
                                        FROM obrusr 
						                     INNER JOIN AprovEmpresa ae
						                     ON obrusr.Emp_uo = ae.Empresa_ApEmp
						                     INNER JOIN EstruturaAprovacao
						                     ON EstruturaAprovacao.Num_EstAp = ae.NumEstruturaAprovacao_ApEmp
			                            INNER JOIN FaixaAprovacao 
						                        ON FaixaAprovacao.NumEstAp_faixaAp = EstruturaAprovacao.Num_EstAp 
			                            AND FaixaAprovacao.ValorInicial_faixaAp <= TabSimulacoesConf.ValorTotalCot 
			                            AND FaixaAprovacao.ValorFinal_faixaAp >= TabSimulacoesConf.ValorTotalCot 
			                            INNER JOIN FaixaAprovDepartamento 
						                        ON FaixaAprovDepartamento.NumFaixaAp_fApDep = FaixaAprovacao.Num_FaixaAp 
			                            AND FaixaAprovDepartamento.NumEstAp_fApDep = FaixaAprovacao.NumEstAp_faixaAp 
			                            INNER JOIN UsrLot ul 
			                            ON ul.Depto_ul = FaixaAprovDepartamento.CodCadDepartamentos_fApDep 
			                            AND ul.Cargo_ul = FaixaAprovDepartamento.CodCadCargos_fApDep 
			                            AND ul.User_ul = obrusr.Usr_uo 
			                            WHERE ObrUsr.Obr_uo = TabSimulacoesConf.ObraCot_Smlc
			                            AND ObrUsr.Emp_uo =TabSimulacoesConf.Empresa_Smlc
			                            AND ObrUsr.Usr_uo = '{0}' 
			                            AND ae.Tipo_ApEmp = 5 
                                        AND ((ae.Obra_ApEmp IS NULL
                                        AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = TabSimulacoesConf.Empresa_Smlc AND ap2.Obra_ApEmp = TabSimulacoesConf.ObraCot_Smlc AND ap2.Tipo_ApEmp = 5)
			                                  )
						                      OR (ae.Obra_ApEmp = TabSimulacoesConf.ObraCot_Smlc)
						                     )
                                        {1}
                                        {2}", usuarioSql, If(Not String.IsNullOrEmpty(departamento), " AND  ul.Depto_ul = '" & departamento.Trim.Replace("'", "''") & "'", ""), If(Not String.IsNullOrEmpty(cargo), " AND  ul.Cargo_ul = '" & cargo.Trim.Replace("'", "''") & "'", "")))

            ' For Pendentes, a range structure with sequence control admits the user only at the
            ' next pending sequence, just as the department branch does.
            If tipoConsulta = EnTipoConsultaAprovacao.Pendentes Then
                ' The subquery returns the outer row's department only if a range row with the
                ' same department, cargo, range and structure sits at sequence approvals + 1.
                ' Otherwise it yields NULL and the equality fails. Example: after one approval,
                ' only the department and cargo at sequence 2 pass.
                Consulta.AppendLine(" AND ((ae.ControlarSeq_ApEmp = 0)
				                        OR  (ae.ControlarSeq_ApEmp = 1  
			                            AND   ul.Depto_ul = (SELECT FaixaAprovDepartamento.CodCadDepartamentos_fApDep 
						                                    FROM FaixaAprovDepartamento faixa 
						                                    WHERE faixa.CodCadDepartamentos_fApDep = FaixaAprovDepartamento.CodCadDepartamentos_fApDep 
                                                                AND faixa.CodCadCargos_fApDep =FaixaAprovDepartamento.CodCadCargos_fApDep 
						                                    AND faixa.NumFaixaAp_fApDep = FaixaAprovacao.Num_FaixaAp 
						                                    AND faixa.NumEstAp_fApDep = FaixaAprovacao.NumEstAp_faixaAp 
                                                                                                             And faixa.Sequencia_fApDep = (SELECT COUNT(1) + 1 FROM AprovacaoSimulacaoConf
							                        WHERE AprovacaoSimulacaoConf.Empresa_apSC = TabSimulacoesConf.Empresa_Smlc 
							                        AND AprovacaoSimulacaoConf.Obra_apSC = TabSimulacoesConf.ObraCot_Smlc
							                        And AprovacaoSimulacaoConf.NumCot_apSC = TabSimulacoesConf.Numcot_Smlc
                                                    And AprovacaoSimulacaoConf.NumeroSim_apSC = TabSimulacoesConf.Numero_Smlc))
			                                  ))")
            End If

            ' Closes the range branch and adds branch 3. That branch yields at most one row and
            ' only when no Tipo_ApEmp 5 AprovEmpresa row exists for the company or this work, so
            ' it never overlaps branches 1 and 2. Its SequenciaAprovador is the user's own
            ' approval count (0 if none), and its sequence control is 0. Branches 1 and 2 can both
            ' yield a row, so a simulation may repeat. When no branch yields a row, CROSS APPLY
            ' drops the simulation. TotalDeAprovacoes counts all approvals, days since the latest
            ' one, and the user's own approvals.
            Consulta.AppendLine(String.Format(" ) As Estrutura WHERE Estrutura.RowNum = 1
                           UNION ALL
					                     SELECT TOP 1
                                       3 AS TipoEstruturaAprov,
						                        ISNULL(Aprovacoes.QtdAprovada, 0) AS SequenciaAprovador,
			                              '1' AS AprovacaoSeqUsuario,
                                       0 As ControlaSequencia,
                                       0 AS RowNum
                            FROM obrusr 
                        LEFT JOIN AprovEmpresa ae 
                               ON obrusr.Emp_uo = ae.Empresa_ApEmp 
                              AND ae.Obra_ApEmp IS NULL
                              AND ae.Tipo_ApEmp = 5                          
                        LEFT JOIN AprovEmpresa aeo
                               ON obrusr.Emp_uo = aeo.Empresa_ApEmp 
                              AND aeo.Obra_ApEmp = TabSimulacoesConf.ObraCot_Smlc
						      AND aeo.Tipo_ApEmp = 5
					                     LEFT JOIN (SELECT COUNT(*) AS QtdAprovada,UsrAprov_apSC FROM AprovacaoSimulacaoConf
										                     WHERE AprovacaoSimulacaoConf.Empresa_apSC = TabSimulacoesConf.Empresa_Smlc
										                     AND AprovacaoSimulacaoConf.Obra_apSC = TabSimulacoesConf.ObraCot_Smlc
										                     AND AprovacaoSimulacaoConf.NumCot_apSC = TabSimulacoesConf.Numcot_Smlc
										                     AND AprovacaoSimulacaoConf.NumeroSim_apSC = TabSimulacoesConf.Numero_Smlc
										                     AND AprovacaoSimulacaoConf.UsrAprov_apSC = '{0}'
								                     GROUP BY AprovacaoSimulacaoConf.UsrAprov_apSC
							                       ) AS Aprovacoes
					                     ON Aprovacoes.UsrAprov_apSC = obrusr.Usr_uo
                        WHERE obrusr.Obr_uo = TabSimulacoesConf.ObraCot_Smlc 
                            AND obrusr.Emp_uo = TabSimulacoesConf.Empresa_Smlc 
                            AND obrusr.Usr_uo =  '{1}' 
					                    AND NOT EXISTS (SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = TabSimulacoesConf.Empresa_Smlc AND (ap2.Obra_ApEmp IS NULL OR ap2.Obra_ApEmp = TabSimulacoesConf.ObraCot_Smlc) AND ap2.Tipo_ApEmp = 5)
		                     ) AS TabAprov
		               OUTER APPLY (SELECT COUNT(*) AS QtdAprovacoes, DATEDIFF(DAY, MAX(DataAprov_apSC), GETDATE()) As QtdDiasAprov,
                                         (SELECT COUNT(*) AS QtdAprovUsr 
                                       FROM AprovacaoSimulacaoConf Aprov
					                                WHERE Aprov.Empresa_apSC = TabSimulacoesConf.Empresa_Smlc
						                            AND Aprov.Obra_apSC = TabSimulacoesConf.ObraCot_Smlc
                                          AND Aprov.NumCot_apSC = TabSimulacoesConf.Numcot_Smlc
                                          AND Aprov.NumeroSim_apSC = TabSimulacoesConf.Numero_Smlc
                                          AND Aprov.UsrAprov_apSC = '{2}'
                                  ) AS QtdAprovUsr 
                                            FROM AprovacaoSimulacaoConf
						                        WHERE AprovacaoSimulacaoConf.Empresa_apSC = TabSimulacoesConf.Empresa_Smlc 
						                        AND AprovacaoSimulacaoConf.Obra_apSC = TabSimulacoesConf.ObraCot_Smlc
						                        And AprovacaoSimulacaoConf.NumCot_apSC = TabSimulacoesConf.Numcot_Smlc
						                        AND AprovacaoSimulacaoConf.NumeroSim_apSC = TabSimulacoesConf.Numero_Smlc	
					                 ) AS TotalDeAprovacoes", usuarioSql, usuarioSql, Trim(usuarioSql)))

            ' Keeps only simulations whose ValorTotalCot is at most the value fn_ObterValorAlcada
            ' returns for the company, the work, 11 and the user. ValorTotalCot excludes
            ' ValorDIfAliq. Example: a result of 5000 keeps a total of 4800 and drops one of 5200.
            Consulta.AppendLine(String.Format(" WHERE dbo.fn_ObterValorAlcada(TabSimulacoesConf.Empresa_Smlc, TabSimulacoesConf.ObraCot_Smlc, 11, '{0}') >= ValorTotalCot", usuarioSql))

            ' For Pendentes, simulations the user has already approved are removed. Because
            ' position 1 requires an existing approval by the user, Pendentes results never show
            ' position 1.
            If tipoConsulta = EnTipoConsultaAprovacao.Pendentes Then
                Consulta.AppendLine(String.Format("AND NOT EXISTS (SELECT NULL 
                                            FROM AprovacaoSimulacaoConf
						                        WHERE AprovacaoSimulacaoConf.Empresa_apSC = TabSimulacoesConf.Empresa_Smlc 
						                        AND AprovacaoSimulacaoConf.Obra_apSC = TabSimulacoesConf.ObraCot_Smlc
						                        And AprovacaoSimulacaoConf.NumCot_apSC = TabSimulacoesConf.Numcot_Smlc
						                        AND AprovacaoSimulacaoConf.NumeroSim_apSC = TabSimulacoesConf.Numero_Smlc	
                                            AND AprovacaoSimulacaoConf.UsrAprov_apSC = '{0}') ", usuarioSql))
            End If

            ' Both checks pass when no general UsrProg attribute exists. Otherwise the work-level
            ' ObrUsrPerm level, if present, decides; the general attribute counts only when no
            ' work-level row exists. Example: general 64 with no work row passes, but a work row
            ' of 32 fails even with general 64. Quotations of type 5, labelled emergency material
            ' in the CASE, must also pass the same test for the second program code. Other types
            ' skip that test.
            Consulta.AppendLine(String.Format("  AND EXISTS(SELECT * FROM(SELECT (SELECT ObrUsrPerm.Nivel_po
			                                               FROM ObrUsrPerm
			                                              WHERE ObrUsrPerm.Usr_po = '{0}'
					                                            AND ObrUsrPerm.Prg_po = 'ALANALISE'
					                                            AND ObrUsrPerm.Emp_po = TabSimulacoesConf.Empresa_Smlc
					                                            AND ObrUsrPerm.Obra_po = TabSimulacoesConf.ObraCot_Smlc) AS PermObra,				   
                                                        (SELECT up.Atrib_up
			                                               FROM   UsrProg AS up
			                                              WHERE  up.User_up = '{1}'
					                                            AND up.Prog_up = 'ALANALISE') AS PermGeral) AS TabPerm
                                                  WHERE ((TabPerm.PermGeral IS NULL) OR (TabPerm.PermObra >= {2}) OR (TabPerm.PermObra IS NULL AND TabPerm.PermGeral >= {3})))
                        AND (TabSimulacoesConf.Tipo_cot = 5 AND EXISTS(SELECT * FROM(SELECT (SELECT ObrUsrPerm.Nivel_po
			                                                                           FROM ObrUsrPerm
			                                                                          WHERE ObrUsrPerm.Usr_po = '{4}'
					                                                                        AND ObrUsrPerm.Prg_po = 'ALCOTEMERGENCIAL'
					                                                                        AND ObrUsrPerm.Emp_po = TabSimulacoesConf.Empresa_Smlc
					                                                                        AND ObrUsrPerm.Obra_po = TabSimulacoesConf.ObraCot_Smlc) AS PermObra,				   
                                                                                    (SELECT up.Atrib_up
			                                                                           FROM UsrProg AS up
			                                                                          WHERE up.User_up = '{5}'
					                                                                        AND up.Prog_up = 'ALCOTEMERGENCIAL') AS PermGeral) AS TabPerm
                                                                        WHERE ((TabPerm.PermGeral IS NULL) OR (TabPerm.PermObra >= {6}) OR (TabPerm.PermObra IS NULL AND TabPerm.PermGeral >= {7}))
             )  OR  TabSimulacoesConf.Tipo_cot <> 5)
             AND AprovacaoSeqUsuario = 1 ", usuarioSql, usuarioSql, Convert.ToInt32(64), Convert.ToInt32(64), usuarioSql, usuarioSql, Convert.ToInt32(64), Convert.ToInt32(64)))

            ' A positive quotation number limits the result to that quotation. Zero (the default)
            ' or a negative number leaves all quotations.
            If cotacao > 0 Then
                ' The integer is formatted directly, unquoted, because it is numeric.
                Consulta.Append(String.Format(" AND TabSimulacoesConf.Numcot_Smlc = {0} ", cotacao))
            End If

            ' A positive day count keeps only rows waiting at least that many days. Zero (the
            ' default) or a negative count disables the filter.
            If numero_dias > 0 Then
                ' The DiasAprovacao expression is repeated because a SELECT alias cannot be used
                ' in the WHERE at the same level. Example: a last approval 10 days ago passes a
                ' filter of 7; with no approvals, days since Data_Smlc are compared instead.
                Consulta.Append(String.Format(" AND (CASE 
                                        WHEN TotalDeAprovacoes.QtdDiasAprov IS NULL THEN DATEDIFF(DAY, TabSimulacoesConf.Data_Smlc, GETDATE())
                                        ELSE TotalDeAprovacoes.QtdDiasAprov
                                    END) >= {0} ", numero_dias))
            End If

            ' Closes the derived table opened right after the first "SELECT * FROM (", so the
            ' returned text is a complete statement whose columns include Row, numbered by
            ' Empresa_Smlc.
            Consulta.AppendLine(" ) AS TabCotacoes")

            Filtro = Consulta.ToString

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so callers
            ' see formatting failures exactly as raised.
            Throw  
        End Try

        ' The caller receives only SQL text and is responsible for running it.
        Return Filtro

    End Function

#End Region


End Class
