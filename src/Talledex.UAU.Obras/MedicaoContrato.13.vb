' Builds the SQL text for a contract's measurement bulletin without running it. The query returns
' one row per measurement with its gross, net, discounted, withheld and advance amounts, each
' computed for that measurement alone and again cumulatively up to it. The private function
' formats the company and contract numbers into a fixed query. It can then add a ceiling on the
' measurement code taken from a comma-separated selection, and it finally closes the derived table
' and appends the ordering. The steps must run in that order, because the filter belongs inside
' the derived table and ORDER BY belongs outside it.
Imports Talledex.UAU.Geral
Imports System.Windows.Forms
Imports Talledex.UAU.Dados
Imports Talledex.UAU.Criptografia
Imports Talledex.UAU.Obras.Interfaces
Imports Talledex.UAU.Obras.Classes
Imports Talledex.UAU.Fiscal.Classes
Imports System.Data.SqlClient
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.HelpersNET.Extensions
Imports Talledex.UAU.Reports.Services.Interfaces
Imports Talledex.UAU.Injector.Core
Imports Talledex.Sistema.Integracao.ViewModels
Imports Talledex.UAU.Obras.ViewModels
Imports Talledex.UAU.Dal.AccessControl
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces

Partial Public Class MedicaoContrato
    Implements IDisposable

    ''' <summary>
    ''' Builds, but does not run, the SQL for the measurement bulletin of one contract.
    ''' medicoesSelecionadas is a comma-separated list of measurement codes that limits the rows to
    ''' codes up to the highest one listed.
    ''' </summary>
    Private Function RetornarSQLBoletimMedicao(ByVal empresa As Short, ByVal contrato As Integer, Optional medicoesSelecionadas As String = "") As String

        ' Starts empty and is filled only inside the Try. If anything throws, the exception is
        ' rethrown, so a partial or empty string is never returned.
        Dim strSQL As String = String.Empty

        ' Building the text can fail in String.Format, for example with a FormatException if a
        ' literal brace is added to the query without doubling it as {{ or }}. The only
        ' placeholders are {0} for the company and {1} for the contract.
        Try
            ' The inner SELECT gives one row per measurement m of the contract, joined to its
            ' contract and to its supplier, which may be absent. Each OUTER APPLY returns a single
            ' aggregate row, so a measurement is never dropped for lack of data, and ISNULL turns
            ' empty sums into 0. Blocks named ConsiderandoAnteriores repeat a sum with Cod_med <=
            ' m.Cod_med, which makes it cumulative up to that measurement. The outer SELECT
            ' derives SaldoAdiantamento from the cumulative columns. For example, advances to date
            ' of 1000, plus cumulative material items of 200, minus 300 discounted so far, gives
            ' 900.
            strSQL = String.Format("SELECT DISTINCT BOLETIM.*, BOLETIM.TotalAdiantamentosNaData + BOLETIM.ValorMedicoesAdiantadasConsiderandoAnteriores - BOLETIM.ValorDescontadoConsiderandoAnteriores SaldoAdiantamento
                    FROM (
	                    SELECT m.Empresa_med Empresa, m.Contrato_med Contrato, m.Cod_med Medicao, m.Obs_med observacao, c.Obra_cont Obra, m.DtCriacao_med DataCriacaoMedicao, 
							  ItensProcesso.DtInicio_aec DataInicio, 
							  ItensProcesso.DtFim_aec DataFim, 
							  ISNULL(MedicoesAdiantadas.ValorBrutoMedicao, 0) ValorBrutoMedicao,
                              ISNULL(MedicoesAdiantadasConsiderandoAnteriores.ValorBrutoMedicao, 0) ValorBrutoMedicaoConsiderandoAnteriores,
							  (ISNULL(MedicoesAdiantadas.ValorBrutoMedicao, 0) + ISNULL(Materiais2.totalItemMaterial, 0) - (ISNULL(MedicoesAdiantadas.ValorAdiantado, 0) + ISNULL(VincAdiantMedicao.Valor_AdMed, 0) + ISNULL(DescontoNormal.valor, 0))) - ISNULL(Retencao.ValorRetencoesItensMedicao, 0) ValorLiquidoMedicao,
							  ISNULL(Adiantamentos.Valor_AdCont, 0) + ISNULL(DescontoNormal.valor, 0) TotalAdiantamentos,
							  ISNULL(AdiantamentosNaData.Valor_AdCont, 0) + ISNULL(DescontoNormalConsiderandoAnteriores.valor, 0) TotalAdiantamentosNaData,
							  ISNULL(VincAdiantMedicao.Valor_AdMed, 0) TotalAdiantamentosVinculados,
							  ISNULL(MedicoesAdiantadas.ValorAdiantado, 0) + ISNULL(VincAdiantMedicao.Valor_AdMed, 0) + ISNULL(DescontoNormal.valor, 0) ValorDescontado,
							  ISNULL(MedicoesAdiantadasConsiderandoAnteriores.ValorAdiantado, 0) + ISNULL(VincAdiantMedicaoConsiderandoAnteriores.Valor_AdMed, 0) + ISNULL(DescontoNormalConsiderandoAnteriores.valor, 0) ValorDescontadoConsiderandoAnteriores,
							  ISNULL(Materiais2.totalItemMaterial, 0) ValorMedicoesAdiantadas,
							  ISNULL(MateriaisConsiderandoAnteriores.totalItemMaterial, 0) ValorMedicoesAdiantadasConsiderandoAnteriores,											  												 
							  ISNULL(Retencao.ValorRetencoesItensMedicao, 0) ValorRetencoes,
							  ISNULL(MedicoesAdiantadas.ValorBrutoMedicao, 0) + ISNULL(Materiais2.totalItemMaterial, 0) - (ISNULL(MedicoesAdiantadas.ValorAdiantado, 0) + ISNULL(VincAdiantMedicao.Valor_AdMed, 0) + ISNULL(DescontoNormal.valor, 0)) ValorTotNota_nfe,
							  nfe.NumNfAux_nfe,
                              m.Ultima_med, c.CasaDecQtde_Cont, c.CasaDecPreco_Cont, p.cod_pes CodFornecedorMedicao, p.nome_pes FornecedorMedicao
						   FROM Medicoes AS m
                           LEFT JOIN Pessoas AS p 
						   ON p.cod_pes = m.CodPes_med
						   INNER JOIN Contratos AS c 
						   ON c.Empresa_cont = m.Empresa_med 
						   AND c.Cod_cont = m.Contrato_med
                           OUTER APPLY (SELECT TOP 1 nfe.NumNfAux_nfe
                                        FROM vwDadosProc AS dp 
										LEFT JOIN Notfisc_Proc AS np 
										ON np.Empresa_proc = dp.Empresa_dproc
										AND np.Obra_Proc = dp.Obra_dproc
										AND np.Num_Proc = dp.NumProc_dproc
										LEFT JOIN NotasFiscaisEnt AS nfe
										ON nfe.Empresa_nfe = np.Empresa_proc
										AND nfe.Num_nfe = np.NumNfe_Proc
										WHERE dp.Empresa_dproc = m.Empresa_med 
										AND dp.Contrato_dproc = m.Contrato_med
										AND dp.CodMed_dproc = m.Cod_med
                                        ORDER BY dp.NumProc_dproc
									) nfe
						   OUTER APPLY (SELECT SUM(dm.Valor_DescM) valor
						                FROM DescMedicao AS dm
						                WHERE dm.Empresa_DescM = m.Empresa_med
										AND dm.Contrato_DescM = m.Contrato_med
										AND dm.CodMed_DescM = m.Cod_med
										AND dm.Tipo_DescM = 0) DescontoNormal
						   
						   OUTER APPLY (SELECT SUM(dm.Valor_DescM) valor
						                FROM DescMedicao AS dm
						                WHERE dm.Empresa_DescM = m.Empresa_med
										AND dm.Contrato_DescM = m.Contrato_med
										AND dm.CodMed_DescM <= m.Cod_med
										AND dm.Tipo_DescM = 0) DescontoNormalConsiderandoAnteriores
										
						   OUTER APPLY (SELECT SUM(ROUND(vam.Valor_AdMed, 2)) Valor_AdMed
										FROM VincAdiantMedicao AS vam
										WHERE vam.Empresa_AdMed = m.Empresa_med
										AND vam.Contrato_AdMed = m.Contrato_med
										AND vam.CodMed_AdMed = m.Cod_med) VincAdiantMedicao
						   
						   OUTER APPLY (SELECT SUM(ROUND(vam.Valor_AdMed, 2)) Valor_AdMed
										FROM VincAdiantMedicao AS vam
										WHERE vam.Empresa_AdMed = m.Empresa_med
										AND vam.Contrato_AdMed = m.Contrato_med
										AND vam.CodMed_AdMed <= m.Cod_med) VincAdiantMedicaoConsiderandoAnteriores
										
						  OUTER APPLY (
                                            SELECT 
                                                SUM(COALESCE(v.Valor, 0) * (ac.valor_adcont / 100.0)) AS Valor_AdCont
                                            FROM AdiantamentoContrato AS ac
                                            LEFT JOIN (
                                                -- Parc_Proc: (ValorParc_Proc + AcrescParc_Proc - DescParc_Proc)
                                                SELECT 
                                                    p.Empresa_Proc AS Empresa,
                                                    p.Obra_Proc    AS Obra,
                                                    p.Num_Proc     AS NumProc,
                                                    CAST(
                                                        CAST(p.ValorParc_Proc  AS NUMERIC(18,2)) +
                                                        CAST(p.AcrescParc_Proc AS NUMERIC(18,2)) -
                                                        CAST(p.DescParc_Proc   AS NUMERIC(18,2))
                                                    AS NUMERIC(18,2)) AS Valor
                                                FROM Parc_Proc p

                                                UNION ALL

                                                -- ContasPagas: somente pagas (Status_Pag = 1)
                                                SELECT
                                                    cp.Empresa_Pag  AS Empresa,
                                                    cp.ObraProc_Pag AS Obra,
                                                    cp.NumProc_Pag  AS NumProc,
                                                    CAST(cp.ValorProc_Pag AS NUMERIC(18,2)) AS Valor
                                                FROM ContasPagas cp
                                                WHERE cp.Status_Pag = 1
                                            ) v
                                              ON v.Empresa = ac.Empresa_AdCont
                                             AND v.Obra    = ac.Obra_AdCont
                                             AND v.NumProc = ac.NumProc_AdCont
										WHERE ac.Empresa_AdCont = c.Empresa_cont
										AND ac.Obra_AdCont = c.Obra_cont
										AND ac.Contrato_AdCont = c.Cod_cont
										AND ac.DataCad_AdCont <= m.DtCriacao_med
										AND ac.DataCad_AdCont > ISNULL((SELECT MAX(m2.DtCriacao_med)
										                                FROM Medicoes AS m2
										                                WHERE m2.Empresa_med = m.Empresa_med
																		AND m2.Contrato_med = m.Contrato_med 
																		AND m2.Cod_med < m.Cod_med), '01/01/1899')) Adiantamentos
						   OUTER APPLY (
                                            SELECT 
                                                SUM(COALESCE(v.Valor, 0) * (ac.valor_adcont / 100.0)) AS Valor_AdCont
                                            FROM AdiantamentoContrato AS ac
                                            LEFT JOIN (
                                                -- Parc_Proc: (ValorParc_Proc + AcrescParc_Proc - DescParc_Proc)
                                                SELECT 
                                                    p.Empresa_Proc AS Empresa,
                                                    p.Obra_Proc    AS Obra,
                                                    p.Num_Proc     AS NumProc,
                                                    CAST(
                                                        CAST(p.ValorParc_Proc  AS NUMERIC(18,2)) +
                                                        CAST(p.AcrescParc_Proc AS NUMERIC(18,2)) -
                                                        CAST(p.DescParc_Proc   AS NUMERIC(18,2))
                                                    AS NUMERIC(18,2)) AS Valor
                                                FROM Parc_Proc p

                                                UNION ALL

                                                -- ContasPagas: somente pagas (Status_Pag = 1)
                                                SELECT
                                                    cp.Empresa_Pag  AS Empresa,
                                                    cp.ObraProc_Pag AS Obra,
                                                    cp.NumProc_Pag  AS NumProc,
                                                    CAST(cp.ValorProc_Pag AS NUMERIC(18,2)) AS Valor
                                                FROM ContasPagas cp
                                                WHERE cp.Status_Pag = 1
                                            ) v
                                              ON v.Empresa = ac.Empresa_AdCont
                                             AND v.Obra    = ac.Obra_AdCont
                                             AND v.NumProc = ac.NumProc_AdCont
										WHERE ac.Empresa_AdCont = c.Empresa_cont
										AND ac.Obra_AdCont = c.Obra_cont
										AND ac.Contrato_AdCont = c.Cod_cont
										AND ac.DataCad_AdCont <= m.DtCriacao_med) AdiantamentosNaData
																	
						   OUTER APPLY (SELECT SUM(ROUND(ValorRetencoesItensMedicao * (taxa / 100 ), 2)) ValorRetencoesItensMedicao FROM (
						   					/*ABATE DO TOTAL DO ITEM DA MEDIÇÃO OS FAT. DIRETOS E DESCONTOS NORMAIS DO TIPO DE CÁLCULO 1, QUE NÃO COMPOE A BASE DE CÁLCULO
											 NO CASO DE FAT DIRETO CONSIDERADA A POSSIBILIDADE DE O CONTRATO SER VINCULADO POR ITEM OU POR CONTRATO, QUANDO FOR POR CONTRATO É REALIZADO O CÁLCULO PROPORCIONAL*/
											SELECT im.Total_Item - CASE WHEN isnull(fatDireto.Valor_AdSiMed, 0) <> 0 then isnull(fatDireto.Valor_AdSiMed, 0) else (ISNULL(vam.Valor_AdMed, 0) * (im.Total_Item / SUM(im.Total_Item) OVER())) end - 
													(ISNULL(DescNormal.valor_calc_desc, 0) * (im.Total_Item / SUM(im.Total_Item) OVER())) ValorRetencoesItensMedicao, 
											DescItensContrato.taxa
											FROM ItensMedicao AS im
											OUTER APPLY (SELECT SUM(dic.Taxa_descI) taxa
														 FROM DescItensContrato AS dic
														 INNER JOIN DescontoContrato AS dc 
														 ON dc.Cod_DescCon = dic.Cod_DescI
														 WHERE dic.Empresa_descI = im.Empresa_Item
														AND dic.Contrato_descI = im.Contrato_Item
														AND dic.Item_descI = im.ItensCont_Item
														AND dc.Tipo_DescCon = 2) DescItensContrato
											 OUTER APPLY (SELECT SUM(CASE WHEN dm.CalcDesc_DescM = 1 THEN dm.Valor_DescM ELSE 0 END) valor_calc_desc 
														FROM DescMedicao AS dm
														WHERE dm.Empresa_DescM = m.Empresa_med
														AND dm.Contrato_DescM = m.Contrato_med
														AND dm.CodMed_DescM = m.Cod_med
														AND dm.Tipo_DescM = 0) DescNormal
											OUTER APPLY (SELECT SUM(CASE WHEN ad.CalcDesc_AdCont = 1 THEN acsm.Valor_AdSiMed ELSE 0 END) Valor_AdSiMed
														 FROM AdContSiMed AS acsm
														 INNER JOIN VincAdiantMedicao vam
															on acsm.Empresa_AdSiMed = vam.Empresa_AdMed
															and acsm.Contrato_AdSiMed = vam.Contrato_AdMed
															and acsm.CodMed_AdSiMed = vam.CodMed_AdMed
															and acsm.NumAdiantVinc_AdSiMed = vam.NumAdiant_AdMed
														INNER JOIN AdiantamentoContrato AD 
															on ad.Empresa_AdCont = vam.Empresa_AdMed
															and ad.Contrato_AdCont = vam.Contrato_AdMed
															and ad.Num_AdCont = vam.NumAdiant_AdMed
														 WHERE acsm.Empresa_AdSiMed = im.Empresa_Item
														 and acsm.Contrato_AdSiMed = im.Contrato_Item
														 and acsm.CodMed_AdSiMed = im.CodMed_Item
														 and acsm.ItemContrato_AdSiMed = im.ItensCont_Item
														) fatDireto
											OUTER APPLY (
												SELECT sum(CASE WHEN ad.CalcDesc_AdCont = 1 THEN vam.Valor_AdMed ELSE 0 END)  Valor_AdMed
												from VincAdiantMedicao vam
												INNER JOIN AdiantamentoContrato AD 
															on ad.Empresa_AdCont = vam.Empresa_AdMed
															and ad.Contrato_AdCont = vam.Contrato_AdMed
															and ad.Num_AdCont = vam.NumAdiant_AdMed
												left join AdContSiMed acsm
													on acsm.Empresa_AdSiMed = vam.Empresa_AdMed
													and acsm.Contrato_AdSiMed = vam.Contrato_AdMed
													and acsm.CodMed_AdSiMed = vam.CodMed_AdMed
													and acsm.NumAdiantVinc_AdSiMed = vam.NumAdiant_AdMed
												where vam.Empresa_AdMed = im.Empresa_Item
												and vam.Contrato_AdMed = im.Contrato_Item
												and vam.CodMed_AdMed = im.CodMed_Item
												and acsm.Empresa_AdSiMed is null 
											) vam
											WHERE im.Empresa_Item = m.Empresa_med
											AND im.Contrato_Item = m.Contrato_med 
											AND im.CodMed_Item = m.Cod_med) Retencao
										) Retencao
										          
						   CROSS APPLY (SELECT MIN(aec.DtInicio_aec) DtInicio_aec, MAX(aec.DtFim_aec) DtFim_aec
									   FROM ItensMedicao AS im 
									   INNER JOIN AcompExecContrato AS aec 
									   ON aec.Empresa_aec = im.Empresa_Item
									   AND aec.Contrato_aec = im.Contrato_Item
									   AND aec.Serv_aec = im.Ins_Item
									   AND aec.Item_aec  = im.ItensCont_Item
									   AND aec.CodMed_aec = im.CodMed_Item
									   WHERE im.Empresa_Item = m.Empresa_med
									   AND im.Contrato_Item = m.Contrato_med
									   AND im.CodMed_Item = m.Cod_med) ItensProcesso
						   
						   OUTER APPLY (
								 SELECT SUM(TotalAdiantPorSi)  AS TotalAdiantamentos,
									   SUM(VinculadoPorSi)    AS TotalVinculadoPorSI
								 FROM   (   SELECT NumAd_AdSi,
											   Empresa_AdSi,
											   obra_adsi,
											   Contrato_AdSi,
											   ItemCont_AdSi,
											   InsumoPl_AdSi,
											   NumProc_AdSi,
											   NumContrato_AdSi,   
											   AdContSi.Preco_AdSi + ISNULL(SUM(AdiantDescVinculado.Preco_AdSi), 0)  AS TotalAdiantPorSi,
											   ISNULL(SUM(AdiantamentoVinculado.Valor_AdSiMed), 0) + ISNULL(SUM(AdiantDescVinculado.Valor_AdSiMed), 0) VinculadoPorSi,
											   InsumoProc_AdSi,
											   Num_AdSi
										  FROM AdContSi
										  OUTER APPLY (SELECT SUM(ad.Preco_AdSi) Preco_AdSi, SUM(AdiantamentoVinculadoDeDescVinculado.Valor_AdSiMed) Valor_AdSiMed
														FROM adcontsi ad
														 INNER JOIN AdiantamentoContrato ac
														 ON ac.Empresa_AdCont = ad.Empresa_AdSi
														 AND ac.Contrato_AdCont = ad.NumContrato_AdSi
														 AND ac.Num_AdCont = ad.NumAd_AdSi
														 OUTER APPLY(
															   SELECT SUM(acsm.Valor_AdSiMed) Valor_AdSiMed
															   FROM AdContSiMed AS acsm 
															   WHERE acsm.NumAdContSi_AdSiMed = ad.Num_AdSi
														 ) AdiantamentoVinculadoDeDescVinculado
														WHERE  ad.Empresa_AdSi = AdContSi.Empresa_AdSi
															 AND ad.Obra_AdSi = adcontsi.Obra_AdSi
															 AND ad.NumContrato_AdSi = adcontsi.NumContrato_AdSi
															 AND ad.NumProc_AdSi = adcontsi.NumProc_AdSi
															 AND ac.DescontoVinc_AdCont = 1
															 AND ad.ItemCont_AdSi = adcontsi.ItemCont_AdSi
															 AND NOT EXISTS(SELECT NULL
																		FROM AdContSi adsi
																		WHERE adsi.Empresa_AdSi = AdContSi.Empresa_AdSi
																		AND adsi.Obra_AdSi = AdContSi.Obra_AdSi
																		AND adsi.NumContrato_AdSi = AdContSi.NumContrato_AdSi
																		AND adsi.NumAd_AdSi = AdContSi.NumAd_AdSi)) AdiantDescVinculado
										  OUTER APPLY(
											 SELECT SUM(acsm.Valor_AdSiMed) Valor_AdSiMed
											 FROM AdContSiMed AS acsm 
											 WHERE acsm.NumAdContSi_AdSiMed = AdContSi.Num_AdSi
										  ) AdiantamentoVinculado
											WHERE  Empresa_AdSi = m.Empresa_med
										  AND NumContrato_AdSi = m.Contrato_med
										  AND ItemCont_AdSi IN (SELECT Item_itens
														 FROM   ItensMedicao
														 INNER JOIN ItensContrato
														 ON  ItensMedicao.Empresa_Item = ItensContrato.Empresa_itens
														 AND ItensMedicao.Contrato_Item = ItensContrato.Contrato_itens
														 AND ItensMedicao.ItensCont_Item = ItensContrato.Item_itens
														 AND ItensMedicao.Ins_Item = ItensContrato.Serv_itens
														 WHERE  Empresa_Item = m.Empresa_med
														 AND Contrato_Item = m.Contrato_med
														 AND CodMed_Item = m.Cod_med)
										  GROUP BY
											   NumAd_AdSi,
											   NumContrato_AdSi,
											   Empresa_AdSi,
											   Contrato_AdSi,
											   InsumoPl_AdSi,
											   AdContSi.Preco_AdSi,
											   NumProc_AdSi,
											   Obra_AdSi,
											   ItemCont_AdSi,
											   InsumoProc_AdSi,
											   Num_AdSi,
											   NumContrato_AdSi
									) AS TabTotAdiantPorItem
						   ) Adiantamento2
						   
						   OUTER APPLY (
                       					SELECT SUM(im.Total_Item)  + SUM(ISNULL(Materiais.total_item_material, 0)) ValorBrutoMedicao,
                       						   SUM(ISNULL(Materiais.total_item_material, 0)) ValorAdiantado,
                       						   SUM(Materiais.taxaMaterial) taxaMaterial,
                       						   SUM(ISNULL(Materiais.total_item_material, 0) * Materiais.taxaMaterial) ValorRetencaoMateriais
										FROM ItensMedicao AS im
										INNER JOIN ItensContrato AS ic 
										ON  im.Empresa_Item = ic.Empresa_itens
										AND im.Contrato_Item = ic.Contrato_itens
										AND im.ItensCont_Item = ic.Item_itens
										AND im.Ins_Item = ic.Serv_itens
										AND ((ic.TipoServMat_Itens = 0)
										OR  (ic.TipoServMat_Itens = 1
										        AND NOT EXISTS (SELECT NULL
										                        FROM ItensContratoVinculo AS icv 
										                        WHERE icv.Empresa_icv =  ic.Empresa_itens 
										                        AND icv.Contrato_icv = ic.Contrato_itens
														        AND icv.ItemMat_icv = ic.Item_itens))) 
										OUTER APPLY (SELECT SUM(icva.QtdeAplic_icva * ISNULL(itensMedicaoMaterial.PrecoUnit_Item, 0)) total_item_material
															,SUM(ROUND(RetencaoMaterial.taxaMaterial, 2)) taxaMaterial 
													FROM AcompExecContrato AS aec 
													INNER JOIN ItensContratoVinculoAcomp AS icva 
													ON icva.Empresa_icva = aec.Empresa_aec 
													AND icva.Contrato_icva = aec.Contrato_aec 
													AND icva.CodAec_icva = aec.Cod_aec
													INNER JOIN ItensContratoVinculo AS icv
													ON icv.Num_icv = icva.NumIcv_icva
													AND icv.ItemServ_icv = ic.Item_itens
													OUTER APPLY(SELECT im2.PrecoUnit_Item
													            FROM ItensMedicao AS im2
													            INNER JOIN AcompExecContrato AS aec2
													            ON aec2.Empresa_aec = im2.Empresa_Item
																AND aec2.Contrato_aec = im2.Contrato_Item
																AND aec2.CodMed_aec = im2.CodMed_Item
																AND aec2.Item_aec = im2.ItensCont_Item
													            WHERE aec2.Empresa_aec = icva.Empresa_icva
																AND aec2.Contrato_aec = icva.Contrato_icva
																AND aec2.Cod_aec = icva.CodMatAec_icva
																/*AND aec2.CodMed_aec <= im.CodMed_Item*/
													) itensMedicaoMaterial
													OUTER APPLY (SELECT SUM(dic.Taxa_descI)/100 taxaMaterial
															FROM DescItensContrato AS dic
															INNER JOIN DescontoContrato AS dc 
															ON dc.Cod_DescCon = dic.Cod_DescI
															WHERE dic.Empresa_descI = ic.Empresa_itens
																AND dic.Contrato_descI = ic.Contrato_itens
																AND dic.Item_descI = ic.Item_itens
                                                                AND dc.Tipo_DescCon = 2) RetencaoMaterial 
													WHERE aec.Empresa_aec = im.Empresa_Item
													AND aec.Contrato_aec = im.Contrato_Item
													AND aec.CodMed_aec = im.CodMed_Item
										) Materiais
										WHERE im.Empresa_Item = m.Empresa_med
										AND im.Contrato_Item = m.Contrato_med
										AND im.CodMed_Item = m.Cod_med
							   )  MedicoesAdiantadas
									
									OUTER APPLY (
                       					SELECT SUM(im.Total_Item)  + SUM(ISNULL(Materiais.total_item_material, 0)) ValorBrutoMedicao,
                                                SUM(ISNULL(Materiais.total_item_material, 0)) ValorAdiantado
										FROM ItensMedicao AS im
										INNER JOIN ItensContrato AS ic 
										ON  im.Empresa_Item = ic.Empresa_itens
										AND im.Contrato_Item = ic.Contrato_itens
										AND im.ItensCont_Item = ic.Item_itens
										AND im.Ins_Item = ic.Serv_itens
										AND ((ic.TipoServMat_Itens = 0)
										OR   (ic.TipoServMat_Itens = 1
										        AND NOT EXISTS (SELECT NULL
										                        FROM ItensContratoVinculo AS icv 
										                        WHERE icv.Empresa_icv =  ic.Empresa_itens 
										                        AND icv.Contrato_icv = ic.Contrato_itens
														        AND icv.ItemMat_icv = ic.Item_itens)))
										OUTER APPLY (SELECT SUM(icva.QtdeAplic_icva * ISNULL(itensMedicaoMaterial.PrecoUnit_Item, 0)) total_item_material
													FROM AcompExecContrato AS aec 
													INNER JOIN ItensContratoVinculoAcomp AS icva 
													ON icva.Empresa_icva = aec.Empresa_aec 
													AND icva.Contrato_icva = aec.Contrato_aec 
													AND icva.CodAec_icva = aec.Cod_aec
													INNER JOIN ItensContratoVinculo AS icv
													ON icv.Num_icv = icva.NumIcv_icva
                                                    AND icv.ItemServ_icv = ic.Item_itens
													OUTER APPLY(SELECT im2.PrecoUnit_Item
													            FROM ItensMedicao AS im2
													            INNER JOIN AcompExecContrato AS aec2
													            ON aec2.Empresa_aec = im2.Empresa_Item
																AND aec2.Contrato_aec = im2.Contrato_Item
																AND aec2.CodMed_aec = im2.CodMed_Item
																AND aec2.Item_aec = im2.ItensCont_Item
													            WHERE aec2.Empresa_aec = icva.Empresa_icva
																AND aec2.Contrato_aec = icva.Contrato_icva
																AND aec2.Cod_aec = icva.CodMatAec_icva
																/*AND aec2.CodMed_aec <= im.CodMed_Item*/
													) itensMedicaoMaterial
													OUTER APPLY (SELECT SUM(dic.Taxa_descI)/100 taxaMaterial
															FROM DescItensContrato AS dic
															INNER JOIN DescontoContrato AS dc 
															ON dc.Cod_DescCon = dic.Cod_DescI
															WHERE dic.Empresa_descI = ic.Empresa_itens
																AND dic.Contrato_descI = ic.Contrato_itens
																AND dic.Item_descI = ic.Item_itens) RetencaoMaterial 
													WHERE aec.Empresa_aec = im.Empresa_Item
													AND aec.Contrato_aec = im.Contrato_Item
													AND aec.CodMed_aec = im.CodMed_Item
											) Materiais
										WHERE im.Empresa_Item = m.Empresa_med
										AND im.Contrato_Item = m.Contrato_med
										AND im.CodMed_Item <= m.Cod_med
									)  MedicoesAdiantadasConsiderandoAnteriores
									
									OUTER APPLY (SELECT SUM(im2.Total_Item) totalItemMaterial
												 FROM ItensMedicao AS im2
												 INNER JOIN ItensContrato AS ic2 
												ON  im2.Empresa_Item = ic2.Empresa_itens
												AND im2.Contrato_Item = ic2.Contrato_itens
												AND im2.ItensCont_Item = ic2.Item_itens
												AND im2.Ins_Item = ic2.Serv_itens
												AND ic2.TipoServMat_Itens = 1
											  INNER JOIN ItensContratoVinculo AS icv 
											  ON icv.Empresa_icv = ic2.Empresa_itens 
											  AND icv.Contrato_icv = ic2.Contrato_itens 
											  AND icv.ItemMat_icv = ic2.Item_itens
											 WHERE im2.Empresa_Item = m.Empresa_med
												 AND im2.Contrato_Item = m.Contrato_med
												 AND im2.CodMed_Item = m.Cod_med
									) Materiais2
									
									OUTER APPLY (SELECT SUM(im2.Total_Item) totalItemMaterial
												 FROM ItensMedicao AS im2
												 INNER JOIN ItensContrato AS ic2 
												ON  im2.Empresa_Item = ic2.Empresa_itens
												AND im2.Contrato_Item = ic2.Contrato_itens
												AND im2.ItensCont_Item = ic2.Item_itens
												AND im2.Ins_Item = ic2.Serv_itens
												AND ic2.TipoServMat_Itens = 1
											  INNER JOIN ItensContratoVinculo AS icv 
											  ON icv.Empresa_icv = ic2.Empresa_itens 
											  AND icv.Contrato_icv = ic2.Contrato_itens 
											  AND icv.ItemMat_icv = ic2.Item_itens
					  						 WHERE im2.Empresa_Item = m.Empresa_med
												 AND im2.Contrato_Item = m.Contrato_med
												 AND im2.CodMed_Item <= m.Cod_med
									) MateriaisConsiderandoAnteriores
						   WHERE m.Empresa_med = {0}
						   AND m.Contrato_med = {1} ", empresa, contrato)

            ' Nothing or an empty string means no extra filter, so every measurement of the
            ' contract is returned.
            If Not String.IsNullOrEmpty(medicoesSelecionadas) Then
                ' Collects the codes that parse from the selection. Only its maximum is used, so
                ' repeated codes or codes out of order do not change the result.
                Dim codigosMedicao As New List(Of Integer)
                ' Split keeps empty entries and surrounding spaces, so " 7" and "" both reach the
                ' loop. The Trim in the parse handles the spaces, and empty entries fail to parse.
                For Each item As String In medicoesSelecionadas.Split(","c)
                    ' TryParse leaves 0 here on failure, but the value is added only on success.
                    ' Text such as "12a", or a number beyond the Integer range, is dropped. A
                    ' signed entry such as "-1" parses and gives a ceiling below every positive
                    ' code.
                    Dim codigo As Integer
                    ' Entries that are not integers, including blanks from doubled or trailing
                    ' commas, are skipped silently. If none parse, no filter is added.
                    If Integer.TryParse(item.Trim(), codigo) Then codigosMedicao.Add(codigo)
                Next
                ' Max() throws on an empty list, so the count check must stay before it.
                If codigosMedicao.Count > 0 Then
                    ' Only the highest selected code is used, so every measurement up to it is
                    ' returned, not just the selected ones. For example, "3, 7" gives Cod_med <= 7
                    ' and returns measurements 1 to 7. Earlier rows must stay in the result
                    ' because the cumulative columns and the balance are read per measurement in
                    ' order. Only parsed integers reach the SQL text. The condition joins the
                    ' inner WHERE, so it has to be appended before the derived table is closed.
                    ' The base text ends in a space after the contract number, which keeps this
                    ' AND separate from it.
                    strSQL &= String.Format("AND m.Cod_med <= {0}", codigosMedicao.Max())
                End If
            End If

            ' This closes the derived table opened after FROM. The ORDER BY has to be outside it,
            ' because SQL Server rejects ORDER BY in a derived table without TOP. The leading
            ' space separates it from the appended filter, which has no trailing space.
            strSQL &= " ) BOLETIM 
                          ORDER BY BOLETIM.Empresa, BOLETIM.Contrato, BOLETIM.Medicao "

            ' Assigning the function name sets the return value. The code after it only leaves the
            ' Try block.
            RetornarSQLBoletimMedicao = strSQL

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace. The handler adds no other
            ' handling.
            Throw
        End Try

    End Function

End Class
