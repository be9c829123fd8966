' Option Strict Off lets recordset field values be assigned to typed properties without explicit
' casts. The code builds the SQL that lists purchase-quotation simulations for approval, and wraps
' the approval queries for measurements, quotations, quotation confirmations, contracts and
' purchase orders. Most methods create a manager object (GerCotacao, GerSimulacao, GerContratos,
' GerItensPedidos, GerMedicao) and ask it for a query string or a result. They then either run
' that query through LoadSqlRecordset or return the manager's answer directly.
' RetornaQuerySimulacoes only returns text: the caller supplies the filtering fragment and an
' optional approver-sequence apply block, then executes the query. Every Try block rethrows
' exceptions unchanged, so errors reach the caller as raised.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports UAUADODB


Partial Public Class GerAprovacao
    Inherits DtoAprovacao

    ''' <summary>
    ''' Builds the simulation listing query but does not run it. Three String.Format slots are
    ''' filled before the caller's text. {0} gets the column fragment from
    ''' GerCotacao.MontaTipoResult. {1} gets the approver-position and day-count columns. {2} gets
    ''' empresasObras with each single quote doubled, so it stays a valid literal for
    ''' dbo.fn_ListEmpObr, which splits it on commas. queryCotacao is appended verbatim between the
    ''' joins and the GROUP BY, so any WHERE it carries filters rows before grouping. Literal braces
    ''' added to either formatted block must be doubled. queryCotacao is concatenated outside
    ''' String.Format and needs no escaping.
    ''' </summary>
    Public Function RetornaQuerySimulacoes(empresasObras As String, queryCotacao As String, Optional crossSequenciaAprovador As String = "", Optional tipoConsulta As Comp.Aprovacao.Enumeradores.EnTipoConsultaAprovacao = EnTipoConsultaAprovacao.Pendentes, Optional usuario As String = "", Optional departamento As String = "") As String
        ' Used in this method only to get the select-list fragment placed right after
        ' PedidoSimulacao.ObraCotacao in the outer SELECT.
        Dim gerCotacao As New GerCotacao

        ' The inner query computes money values per simulation. Total is the net value plus
        ' transport: ValorTot_Sml 1000, Desconto_Sml 50 and 30 of transport give 980. Transporte
        ' sums Valor_trans only for transport rows whose supplier and payment condition appear
        ' among this simulation's material or service items. That sum is rounded to two decimals
        ' and becomes 0 when no rows match. Data_Venc is the earliest installment due date among
        ' the payment conditions the simulation's items use. DescOrigem maps origem_sml 0 to 3 to
        ' text, with a null origin counted as 0 ('Manual').
        Return String.Format("SELECT Tabela.*,PedidoSimulacao.ObraCotacao ,{0},
       TabNunCont.NumContServico_temp,
        {1}
        FROM   (
           SELECT Aprovada_sml,
                  Simulacoes.NumCond_Sml AS condicaoPagamento,
                  Simulacoes.Empresa_Sml,
                  Desc_emp,
                  Simulacoes.NumCot_sml,
                  Simulacoes.Numero_Sml,
                  Simulacoes.Frete_Sml,
                  Simulacoes.ValorTot_Sml,
                  Simulacoes.Desconto_Sml,
                  (Simulacoes.ValorTot_Sml - Simulacoes.Desconto_Sml) + ISNULL(Transporte.ValorTransporte, 0) AS Total,
                  ISNULL(Transporte.ValorTransporte, 0) AS ValTransp,
                  Simulacoes.Usr_Sml,
                  Simulacoes.Data_Sml,
                  SimulacoesConf.Usr_Smlc,
                  SimulacoesConf.Data_Smlc,
                  COALESCE(CAST(SimulacoesConf.Aprovada_Smlc AS VARCHAR), '') AS Aprovada_Smlc,
                  
				  (SELECT Cotacao4.Anexos_cot
				  FROM Cotacao AS Cotacao4
				  WHERE Cotacao4.Num_Cot = Simulacoes.NumCot_sml
					AND Cotacao4.Empresa_cot = Simulacoes.Empresa_Sml
				  GROUP BY Cotacao4.Anexos_cot) AS Anexos_sml,

                  COALESCE(Simulacoes.NumSmlG_sml, 0) AS NumSmlG_sml,
                  Simulacoes.NumCotG_Sml,
                  COALESCE(Simulacoes.origem_sml, 0) AS origem_sml,
                  CASE COALESCE(Simulacoes.origem_sml, 0) WHEN 0 THEN 'Manual' WHEN 1 THEN 'Melhor valor de compra' WHEN 2 THEN 'Melhor entrega' WHEN 3 THEN 'Melhor qualidade do fornecedor' ELSE '' END DescOrigem,
                  (
                      SELECT COALESCE(Cotacao2.Descricao_cot, '')
                      FROM   Cotacao AS Cotacao2
                      WHERE  Cotacao2.Num_Cot = Simulacoes.NumCot_sml
                             AND Cotacao2.Empresa_cot = Simulacoes.Empresa_Sml
                      GROUP BY
                             Cotacao2.Descricao_cot
                  )                      AS Descricao_cot,
                  (
                      SELECT COALESCE(Cotacao3.Tipo_cot, 0)
                      FROM   Cotacao AS Cotacao3
                      WHERE  Cotacao3.Num_Cot = Simulacoes.NumCot_sml
                             AND Cotacao3.Empresa_cot = Simulacoes.Empresa_Sml
                      GROUP BY
                             Cotacao3.Tipo_cot
                  )                      AS Tipo_cot,
                  ISNULL(VlPrecoMeta.TotalMeta,0)  AS SubTotalPrecoMeta,
                  ISNULL((
                      VlPrecoMeta.TotalMeta - Simulacoes.Desconto_Sml + ISNULL(Transporte.ValorTransporte, 0)
                  ),0)                      AS TotalPrecoMeta,
                  COALESCE(
                      (
                          SELECT SUM(
                                     ((its.QtdeSimu_Sim * its.Preco_Sim) / 100) * PorcDifICMS_dic
                                 )
                          FROM   DiferencaICMSCotacao
                                 INNER JOIN ItensSimulados AS its
                                      ON  its.Empresa_sim = DiferencaICMSCotacao.Empresa_dic
                                      AND its.cotacao_sim = DiferencaICMSCotacao.NumCot_dic
                                      AND its.CodIns_Sim = DiferencaICMSCotacao.CodIns_dic
                                      AND its.Condicao_Sim = DiferencaICMSCotacao.CondPag_dic
                                      AND its.CodForn_Sim = DiferencaICMSCotacao.CodForn_dic
                                      AND its.NumSimu_sim = Numero_sml
                          WHERE  Empresa_dic = Empresa_sml
                                 AND NumCot_dic = NumCot_sml
                      ),
                      0
                  )                      AS DifAliqICMS,
                  Parcela_cot.Data_Venc
           FROM   Simulacoes
                  INNER JOIN Empresas
                       ON  Empresas.Codigo_emp = Simulacoes.Empresa_sml
                  INNER JOIN (SELECT * FROM dbo.fn_ListEmpObr('{2}', ',')) EmpresasObras ON EmpresasObras.Empresa = Simulacoes.Empresa_sml
                  INNER JOIN Cotacao
                       ON  Cotacao.Num_Cot = Simulacoes.NumCot_sml
                  FULL OUTER JOIN SimulacoesConf
                       ON  Simulacoes.Empresa_sml = SimulacoesConf.Empresa_Smlc
                       AND Simulacoes.Numero_Sml = SimulacoesConf.Numero_Smlc
                       AND Simulacoes.NumCot_sml = SimulacoesConf.Numcot_Smlc
                  OUTER APPLY (SELECT
						            ROUND(ISNULL(SUM(Valor_trans), 0), 2) AS ValorTransporte
					            FROM Transporte
					            WHERE Transporte.Empresa_Trans = Simulacoes.Empresa_sml
		                        AND Transporte.Numcot_trans = Simulacoes.NumCot_sml
		                        AND EXISTS (SELECT 1 FROM ItensSimulados its2
		                                     WHERE its2.Empresa_sim = Transporte.Empresa_Trans
		                                       AND its2.cotacao_sim = Transporte.Numcot_trans
		                                       AND its2.NumSimu_sim = Simulacoes.Numero_Sml
		                                       AND its2.Condicao_Sim = Transporte.CondPag_trans
		                                       AND its2.CodForn_Sim = Transporte.CodForn_trans
		                                    UNION ALL
		                                    SELECT 1 FROM ItensSimuladosServ its3
		                                     WHERE its3.Empresa_SimServ = Transporte.Empresa_Trans
		                                       AND its3.Cotacao_SimServ = Transporte.Numcot_trans
		                                       AND its3.NumSimu_SimServ = Simulacoes.Numero_Sml
		                                       AND its3.Condicao_SimServ = Transporte.CondPag_trans
		                                       AND its3.CodForn_SimServ = Transporte.CodForn_trans)
							) AS Transporte
                  OUTER APPLY (
						              SELECT MIN(parcela_cot.Dtvenc_parc) AS Data_Venc 
								      FROM Parcela_cot
								         WHERE  Parcela_cot.Empresa_parc = Simulacoes.Empresa_sml
								         AND Parcela_cot.NumCot_parc = Simulacoes.NumCot_sml
								         AND parcela_cot.CondPag_parc IN (SELECT its4.Condicao_Sim FROM ItensSimulados its4
								                                           WHERE its4.Empresa_sim = Simulacoes.Empresa_sml
								                                             AND its4.cotacao_sim = Simulacoes.NumCot_sml
								                                             AND its4.NumSimu_sim = Simulacoes.Numero_Sml
								                                          UNION
								                                          SELECT its5.Condicao_SimServ FROM ItensSimuladosServ its5
								                                           WHERE its5.Empresa_SimServ = Simulacoes.Empresa_sml
								                                             AND its5.Cotacao_SimServ = Simulacoes.NumCot_sml
								                                             AND its5.NumSimu_SimServ = Simulacoes.Numero_Sml)
					      ) Parcela_cot
                  LEFT JOIN (
                           SELECT totPreco.Empresa_sim AS Empresa_sim,
                                  totPreco.NumSimu_sim AS NumSimu_sim,
                                  totPreco.cotacao_sim AS Cotacao_sim,
                                  SUM(totPreco.TotalMeta) AS TotalMeta
                           FROM   (
                                      SELECT DISTINCT ItensSimulados.Empresa_sim,
                                             ItensSimulados.NumSimu_sim,
                                             ItensSimulados.cotacao_sim,
                                             ItensSimulados.CodIns_Sim,
                                             ItensSimulados.CodForn_Sim,
                                             ItensSimulados.Condicao_Sim,
                                             (
                                                 (
                                                     CASE 
                                                          WHEN TemFrete_cfc IN (0, 2, 3) THEN CASE 
                                                                                                   WHEN 
                                                                                                        PrecoMeta.PrecoMetaFOB_PrecoMeta 
                                                                                                        > 0 THEN 
                                                                                                        PrecoMeta.PrecoMetaFOB_PrecoMeta
                                                                                                   ELSE CASE 
                                                                                                             WHEN 
                                                                                                                  PrecoMeta.PrecoMeta_PrecoMeta 
                                                                                                                  > 0 THEN 
                                                                                                                  PrecoMeta.PrecoMeta_PrecoMeta
                                                                                                             ELSE 
                                                                                                                  Preco_Sim
                                                                                                        END
                                                                                              END
                                                          ELSE CASE 
                                                                    WHEN PrecoMeta.PrecoMeta_PrecoMeta > 0 THEN 
                                                                         PrecoMeta.PrecoMeta_PrecoMeta
                                                                    ELSE Preco_Sim
                                                               END
                                                     END
                                                 ) * QtdeSimu_Sim
                                             ) AS TotalMeta
                                      FROM   ItensSimulados
                                             LEFT JOIN ComentFornCot
                                                  ON  Empresa_sim = Empresa_cfc
                                                  AND cotacao_sim = NumCot_cfc
                                                  AND CodForn_Sim = CodForn_cfc
                                                  AND Condicao_Sim = NumCondPgto_cfc
                                             INNER JOIN Cotacao
                                                  ON  Empresa_Sim = Empresa_cot
                                                  AND Cotacao_Sim = Num_cot
                                             INNER JOIN ItensCotacao
                                                  ON  ItensSimulados.Empresa_sim = ItensCotacao.Empresa_item
                                                  AND ItensSimulados.Cotacao_sim = ItensCotacao.NumCot_item
                                                  AND ItensSimulados.CodIns_sim = ItensCotacao.CodIns_item
                                                  AND ItensSimulados.CodForn_sim = ItensCotacao.CodForn_item
                                                  AND ItensSimulados.Condicao_sim = ItensCotacao.CondPag_item
                                             INNER JOIN InsumosGeral
                                                  ON  (ItensSimulados.CodIns_Sim = InsumosGeral.Cod_Ins)
                                             INNER JOIN Empresas
                                                  ON  Empresas.Codigo_emp = Cotacao.Empresa_cot
                                             INNER JOIN ItensCotPrecoMeta
                                                  ON  ItensCotPrecoMeta.Empresa_ItCotMeta = ItensSimulados.Empresa_sim
                                                  AND ItensCotPrecoMeta.NumCot_ItCotMeta = ItensSimulados.cotacao_sim
                                             INNER JOIN PrecoMeta
                                                  ON  PrecoMeta.Num_PrecoMeta = ItensCotPrecoMeta.NumPrecoMeta_ItCotMeta
                                                  AND PrecoMeta.Insumo_PrecoMeta = InsumosGeral.Cod_ins
                                      WHERE  InsumosGeral.ControlaPrecoMeta_Ins = 1
                                      UNION
                                      SELECT ItensSimulados.Empresa_SIM,
                                             ItensSimulados.NumSimu_sim,
                                             ItensSimulados.cotacao_sim,
                                             NULL,
                                             NULL,
                                             NULL,
                                             SUM(Preco_Sim * QtdeSimu_Sim) AS TotalMeta
                                      FROM   ItensSimulados
                                             INNER JOIN Cotacao
                                                  ON  Empresa_Sim = Empresa_cot
                                                  AND Cotacao_Sim = Num_cot
                                             INNER JOIN ItensCotacao
                                                  ON  ItensSimulados.Empresa_sim = ItensCotacao.Empresa_item
                                                  AND ItensSimulados.Cotacao_sim = ItensCotacao.NumCot_item
                                                  AND ItensSimulados.CodIns_sim = ItensCotacao.CodIns_item
                                                  AND ItensSimulados.CodForn_sim = ItensCotacao.CodForn_item
                                                  AND ItensSimulados.Condicao_sim = ItensCotacao.CondPag_item
                                             INNER JOIN InsumosGeral
                                                  ON  (ItensSimulados.CodIns_Sim = InsumosGeral.Cod_Ins)
                                             INNER JOIN Empresas
                                                  ON  Empresas.Codigo_emp = Cotacao.Empresa_cot
                                      WHERE  (
                                                 ItensSimulados.CodIns_Sim NOT IN (SELECT Insumo_PrecoMeta
                                                                                   FROM   PrecoMeta
                                                                                          INNER JOIN ItensCotPrecoMeta
                                                                                               ON  
                                                                                                   ItensCotPrecoMeta.NumPrecoMeta_ItCotMeta = 
                                                                                                   PrecoMeta.Num_PrecoMeta
                                                                                   WHERE  
                                                                                          ItensCotPrecoMeta.Empresa_ItCotMeta = 
                                                                                          ItensSimulados.Empresa_sim
                                                                                          AND 
                                                                                              ItensCotPrecoMeta.NumCot_ItCotMeta = 
                                                                                              ItensSimulados.cotacao_sim)
                                                 OR InsumosGeral.ControlaPrecoMeta_Ins = 0
                                             )
                                    GROUP BY ItensSimulados.Empresa_SIM, ItensSimulados.NumSimu_sim, ItensSimulados.cotacao_sim
                                  ) totPreco
                           GROUP BY
                                  totPreco.Empresa_sim,
                                  totPreco.NumSimu_sim,
                                  totPreco.cotacao_sim
                       ) VlPrecoMeta
                       ON  Simulacoes.Empresa_sml = VlPrecoMeta.Empresa_sim
                       AND Simulacoes.Numero_sml = VlPrecoMeta.NumSimu_sim
                       AND Simulacoes.NumCot_sml = VlPrecoMeta.Cotacao_sim
                  ", gerCotacao.MontaTipoResult(),
                     If(String.IsNullOrEmpty(crossSequenciaAprovador.Trim()),
                    "1 AS PosicaoDoAprovador, CASE 
	                                                                                            WHEN Aprovada_Smlc = 0 THEN DATEDIFF(DAY, Data_Sml, GETDATE())
	                                                                                            ELSE DATEDIFF(DAY, Data_Sml, TabAprovacoes.DtUltimaAprovacao)
                                                                                            END [DiasTotais],
                                                                                            DATEDIFF(DAY,TabAprovacoes.DtUltimaAprovacao, GETDATE()) As DiasAprovacao",
                    String.Format(" CASE 
                                                                                                                                                                                WHEN TotalDeAprovacoes.QtdAprovUsr > 0 THEN 1
                                                                                                                                                                                WHEN EstruturaAprov.TipoEstruturaAprov = 3 THEN EstruturaAprov.SequenciaAprovador
                                                                                                                                                                                WHEN EstruturaAprov.TipoEstruturaAprov <> 3 AND  ControlaSequencia = 0 THEN CASE WHEN TotalDeAprovacoes.QtdAprovUsr > 0 THEN 1 ELSE 0 END
                                                                                                                                                                                {0}
                                                                                                                                                                                WHEN EstruturaAprov.TipoEstruturaAprov <> 3 AND (EstruturaAprov.SequenciaAprovador - 1 ) = TotalDeAprovacoes.QtdAprovacoes  THEN 0
                                                                                                                                                                                WHEN EstruturaAprov.TipoEstruturaAprov <> 3 AND (EstruturaAprov.SequenciaAprovador - 1 ) < TotalDeAprovacoes.QtdAprovacoes  THEN 1
                                                                                                                                                                                WHEN EstruturaAprov.TipoEstruturaAprov <> 3 AND (EstruturaAprov.SequenciaAprovador - 1 ) > TotalDeAprovacoes.QtdAprovacoes  THEN 2
                                                                                                                                                                            END AS PosicaoDoAprovador,
                                                                                                                                                                            DATEDIFF(DAY, Data_Sml, GETDATE()) AS DiasTotais, 
                                                                                                                                                                            CASE 
                                                                                                                                                                               WHEN TotalDeAprovacoes.DiasAprovacao IS NULL THEN DATEDIFF(DAY, Data_Sml, GETDATE())
                                                                                                                                                                               ELSE TotalDeAprovacoes.DiasAprovacao
                                                                                                                                                                            END AS DiasAprovacao",
                                 If(String.IsNullOrEmpty(departamento),
                                    " WHEN EstruturaAprov.TipoEstruturaAprov <> 3 AND (EstruturaAprov.SequenciaAprovador - 1 ) < TotalDeAprovacoes.QtdAprovacoes AND TotalDeAprovacoes.QtdAprovUsr = 0 THEN 0",
                                    ""))),
                  If(empresasObras, "").Replace("'", "''")) &
                 queryCotacao &
                 String.Format("
           GROUP BY
                  Aprovada_sml,
                  Simulacoes.NumCond_Sml,
                  Simulacoes.Empresa_Sml,
                  Desc_emp,
                  Simulacoes.NumCot_sml,
                  Simulacoes.Numero_Sml,
                  Simulacoes.Frete_Sml,
                  Simulacoes.ValorTot_Sml,
                  Simulacoes.Desconto_Sml,
                  Simulacoes.ValorTot_Sml,
                  Simulacoes.Usr_Sml,
                  Simulacoes.Data_Sml,
                  SimulacoesConf.Usr_Smlc,
                  SimulacoesConf.Data_Smlc,
                  COALESCE(CAST(SimulacoesConf.Aprovada_Smlc AS VARCHAR), ''),
                  Simulacoes.NumSmlG_sml,
                  Simulacoes.NumCotG_Sml,
                  VlPrecoMeta.TotalMeta,
                  VlPrecoMeta.TotalMeta,
                  COALESCE(Simulacoes.origem_sml, 0),
                  Parcela_cot.Data_Venc,
                  Transporte.ValorTransporte
                  
       ) Tabela
       LEFT JOIN (
                SELECT DISTINCT Cotacao.Empresa_cot,
                       Cotacao.Num_cot,
                       NumContServico_temp
                FROM   Cotacao
           CROSS APPLY(SELECT NumContServico_temp 
                         FROM ItensCot_temp
                        WHERE Cotacao.Empresa_cot = ItensCot_temp.Empresa_temp
                          AND Cotacao.Num_cot = ItensCot_temp.Cotacao_temp
						UNION 
			   	       SELECT Contrato_ServTemp 
                         FROM ItensCotServ_temp
						WHERE Empresa_cot = ItensCotServ_temp.Empresa_ServTemp
						  AND Cotacao.Num_cot = ItensCotServ_temp.Cotacao_ServTemp) AS Item
                WHERE  Cotacao.Tipo_cot IN (1, 12)
            ) AS TabNunCont
            ON  TabNunCont.Empresa_cot = Tabela.Empresa_Sml
            AND TabNunCont.Num_cot = Tabela.NumCot_sml
       {0}

                                            OUTER APPLY (
       SELECT PedidoSimulacao.ObraCotacao
         FROM (SELECT (SELECT ObraCot + ', ' AS 'text()'
                         FROM (SELECT Empresa_temp AS EmpresaPed,Cotacao_temp AS  CotacaoPed ,ItensCot_temp.Obra_temp AS  ObraCot
                                 FROM ItensCot_temp 
                               UNION  
                               SELECT Empresa_ServTemp AS EmpresaPed, Cotacao_ServTemp AS CotacaoPed , Obra_ServTemp AS  ObraCot
                                 FROM ItensCotServ_temp) AS PedidoSimulacao
                        WHERE PedidoSimulacao.EmpresaPed =  Empresa_Sml
                          AND PedidoSimulacao.CotacaoPed = NumCot_sml
                        FOR XML PATH('')) AS ObraCotacao) AS PedidoSimulacao) AS PedidoSimulacao
                        
                        WHERE PedidoSimulacao.ObraCotacao is not null

            ORDER BY
                   Tabela.NumSmlG_sml,
                   Tabela.NumCotG_sml,
                   Tabela.Empresa_Sml,
                   Tabela.NumCot_sml,
                   Tabela.Numero_Sml",
                 If(String.IsNullOrEmpty(crossSequenciaAprovador),
                    " OUTER APPLY (SELECT COUNT(*) AS QtdAprovacoes, DATEDIFF(DAY, MAX(DataAprov_ApSim), GETDATE()) As DiasAprovacao FROM AprovacaoSimulacao
			                            WHERE AprovacaoSimulacao.Empresa_apsim = Empresa_sml
				                            AND AprovacaoSimulacao.NumCot_apsim = NumCot_sml
				                            AND AprovacaoSimulacao.NumSim_apsim = Numero_Sml
                            ) AS TotalDeAprovacoes 
                            CROSS APPLY (SELECT  MIN(DataAprov_ApSim) As DtPrimeiraAprovacao,
											 MAX(DataAprov_ApSim) As DtUltimaAprovacao
					                    FROM AprovacaoSimulacao WHERE AprovacaoSimulacao.Empresa_apsim = Empresa_sml
					                        AND AprovacaoSimulacao.NumCot_apsim = NumCot_sml
				                            AND AprovacaoSimulacao.NumSim_apsim = Numero_Sml) As TabAprovacoes",
                    crossSequenciaAprovador))

    End Function

    ''' <summary>
    ''' Reverses approval of a contract measurement by delegating to GerMedicao.DesaprovarMedicao
    ''' and returning its result. CShort narrows empresa and medicao, so values outside -32768 to
    ''' 32767 raise an OverflowException before the call. The delegate takes obra after the
    ''' measurement number and login last, unlike this method's order.
    ''' </summary>
    Public Function DesaprovarProcessoMedicao(login As String, empresa As Integer, obra As String, contrato As Integer, medicao As Integer, departamento As String, cargo As String) As ResultadoExecucao

        Try

            Dim med As New GerMedicao
            Dim resultado As New ResultadoExecucao()

            Return med.DesaprovarMedicao(CShort(empresa), contrato, CShort(medicao), obra, departamento, cargo, login)

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace; every method
            ' here ends with this pattern.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Retorna os processos de cotação do login
    ''' </summary>
    Public Function ConsultarTipoProcessoCotacao(login As String, Optional empresa As Integer = 0, Optional obra As String = "", Optional numcotacao As Integer = -1) As List(Of AprovacoesProcessos)
        Try
            Dim cot As GerCotacao
            cot = New GerCotacao()
            Dim cotObj As New Cotacao()
            Dim rs As New UAUrecordset
            Dim objAprovacoes As AprovacoesProcessos
            Dim listaAprovacoes As List(Of AprovacoesProcessos)

            objAprovacoes = New AprovacoesProcessos()
            listaAprovacoes = New List(Of AprovacoesProcessos)()

            Dim strConsultaMob As String
            Dim listDictionaryRecordSet As Specialized.ListDictionary = Nothing
            ' Always requests pending quotations for this login. The defaults for empresa, obra
            ' and numcotacao (0, "" and -1) are passed to MontaConsultaCotacoesMob unchanged.
            strConsultaMob = cot.MontaConsultaCotacoesMob(login, empresa, numcotacao, obra, Nothing, EnTipoConsultaAprovacao.Pendentes)

            ' listDictionaryRecordSet is still Nothing, so the query runs through the Cotacao data
            ' object with no parameter dictionary.
            rs = cotObj.LoadSqlRecordset(strConsultaMob, listDictionaryRecordSet)

            ' Copies each row into the current AprovacoesProcessos object; an empty recordset
            ' leaves the list empty.
            While (Not rs.EOF)
                objAprovacoes.CodigoEmpresa = rs.Fields("CodEmpresa").Value
                objAprovacoes.NomeEmpresa = rs.Fields("Empresa").Value
                ' The obra code and the obra name both come from the same ObraCotacao column.
                objAprovacoes.CodigoObra = rs.Fields("ObraCotacao").Value
                objAprovacoes.NomeObra = rs.Fields("ObraCotacao").Value
                objAprovacoes.NumeroProcesso = rs.Fields("CodCotacao").Value
                objAprovacoes.ValorProcesso = rs.Fields("TotalComDifICMS").Value

                listaAprovacoes.Add(objAprovacoes)

                ' A fresh instance is created only after the add, so each list entry is a separate
                ' object. Reusing one instance would leave every entry holding the last row's
                ' values.
                objAprovacoes = New AprovacoesProcessos()
                rs.MoveNext()
            End While

            Return listaAprovacoes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Delegates to GerSimulacao.ConsultarCotacoesConfirmacaoPendente, which takes empresaObra
    ''' before login. It returns the DefaultView of that result as the Recordset. cotacao and
    ''' numero_dias are forwarded even when left at 0.
    ''' </summary>
    Public Function ConsultarTipoProcessoConfirmacaoCotacao(login As String, empresaObra As String, tipoConsulta As EnTipoConsultaAprovacao, Optional departamento As String = "", Optional cargo As String = "", Optional cotacao As Integer = 0, Optional numero_dias As Integer = 0) As Recordset
        Try
            Dim gSimulacao As New GerSimulacao()
            Dim rs As New UAUrecordset

            Return gSimulacao.ConsultarCotacoesConfirmacaoPendente(empresaObra, login, departamento, cargo, tipoConsulta, cotacao, numero_dias).DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna os processos de contratos do login
    ''' </summary>
    Public Function ConsultarTipoProcessoContrato(login As String, empresaObra As String, tipoConsulta As EnTipoConsultaAprovacao, Optional departamento As String = "", Optional cargo As String = "") As Recordset

        Try
            Dim contrato As New GerContratos()
            Dim contratoObj As New Contratos()
            Dim rs As New UAUrecordset
            Dim objAprovacoes As New AprovacoesProcessos()
            Dim listaAprovacoes As New List(Of AprovacoesProcessos)()

            Dim strConsultaMob As String
            Dim listDictionaryRecordSet As Specialized.ListDictionary = Nothing

            ' login, departamento, cargo, empresaObra and tipoConsulta come from the caller. The
            ' other arguments of the contract approval query are fixed at 0, -1, an empty string
            ' and 0.
            strConsultaMob = contrato.MontarConsultaAprovacoesPendentesContrato(login, departamento, cargo, 0, -1, "", empresaObra, tipoConsulta, 0)

            ' The loaded recordset is returned as is, without mapping rows into
            ' AprovacoesProcessos.
            rs = contratoObj.LoadSqlRecordset(strConsultaMob, listDictionaryRecordSet)

            Return rs
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns pending purchase-order items for the login, always as a recordset and never left
    ''' unassigned, because a baseline result is fetched before the permission check.
    ''' </summary>
    Public Function ConsultarTipoProcessoPedido(login As String, empresaObra As String, Optional departamento As String = "", Optional cargo As String = "", Optional tipoAprovacao As EnTipoConsultaAprovacao = EnTipoConsultaAprovacao.Pendentes, Optional numPedido As Integer = 0, Optional diasAprovacao As Integer = -1, Optional tipoPedido As EnTipoPedido = EnTipoPedido.Material_Servico) As UAUrecordset

        Dim gItensPedido As New GerItensPedidos
        Dim rsItensPedidosEmpty As UAUrecordset
        Try
            Dim listaMateriais As String
            Dim listaServicos As String

            ' The baseline uses the filter '-1|-1', empty material and service lists, Pendentes,
            ' 0, -1 and Material_Servico. This is what the caller receives when
            ' ValidarPermissaoAprovacaoPedido rejects the login.
            rsItensPedidosEmpty = CType(gItensPedido.ConsultarItensPedidosPendentesLista("-1|-1", "", "", EnTipoConsultaAprovacao.Pendentes, "", "", "", 0, -1, EnTipoPedido.Material_Servico), UAUrecordset)

            If gItensPedido.ValidarPermissaoAprovacaoPedido(login) Then

                ' The material and service lists are built per user from empresaObra, departamento
                ' and cargo, and are needed only when the login has approval permission.
                listaMateriais = gItensPedido.MontarListaPedidosMaterialPendentesPorUsuario(login, empresaObra, departamento, cargo)
                listaServicos = gItensPedido.MontarListaPedidosServicoPendentesPorUsuario(login, empresaObra, departamento, cargo)

                ' The same listing call now runs with the caller's filters, and its result
                ' replaces the baseline. tipoAprovacao, numPedido, diasAprovacao and tipoPedido
                ' only take effect through this call.
                rsItensPedidosEmpty = CType(gItensPedido.ConsultarItensPedidosPendentesLista(empresaObra, listaMateriais, listaServicos, tipoAprovacao, login, departamento, cargo, numPedido, diasAprovacao, tipoPedido), UAUrecordset)

            End If

            Return rsItensPedidosEmpty
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
