' Queries and maintains material returns (devolução de material) and the supplier credit they
' create. Most methods build SQL text, load it into a repository entity with loadDefaultView, Load
' or SqlClientEntity.LoadSqlRecordset, and hand the entity back for the caller to walk row by row.
' Supplier credit flows from ExtratoDevolucaoMaterial: ConsultarExtratoDevolucoesMaterial computes
' a running balance, ConsultarSaldoFornecedorDevolucaoMaterial reads its last row, and
' GravarDescontoDoCreditoDevolucaoMaterialPorFornecedorCompra subtracts credit already tied to
' purchases before writing a quotation discount. ExcluirDevolucaoMaterial reads a return by key,
' undoes its financial effects by operation, then flags it deleted through
' AtualizarDevolucaoMaterial. The class keeps no state besides its dispose flag.
Imports System.Text
Imports System.Globalization
Imports Talledex.UAU.Comp
Imports UAUADODB
Imports Talledex.UAU.Suprimentos.DevolucaoDeMaterial
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Vendas
Imports Talledex.UAU.Obras

''' <summary>
''' ComClass makes Visual Basic generate a COM class and interfaces, so the public members can be
''' called from COM clients as well as from .NET. No method reads instance fields; each call creates
''' its own entities, so one instance can serve many calls.
''' </summary>
<ComClass()>
Public Class GerDevolucaoMaterial
    Implements IDisposable

    Public Sub consultar()

    End Sub

    ''' <summary>
    ''' Loads the return whose primary key is numeroDevolucao. ExcluirDevolucaoMaterial checks
    ''' RowCount on the result before using it. The Catch only rethrows, so errors from
    ''' LoadByPrimaryKey reach the caller unchanged.
    ''' </summary>
    Public Function ConsultarDevolucaoMaterialPorChave(ByVal numeroDevolucao As Integer) As DevolucaoMaterial
        Try
            Dim devolucaoMaterial As New DevolucaoMaterial
            devolucaoMaterial.LoadByPrimaryKey(numeroDevolucao)

            Return devolucaoMaterial
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves the values carried in infoDevolucao through the entity's Alter.
    ''' ExcluirDevolucaoMaterial persists its deleted flag through this method, so a change here
    ''' also changes logical deletion.
    ''' </summary>
    Public Sub AtualizarDevolucaoMaterial(ByVal infoDevolucao As DevolucaoMaterialInfo)
        Try
            Dim devolucaoMaterial As New DevolucaoMaterial
            devolucaoMaterial.Alter(infoDevolucao)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lists, for one entry invoice of one company, the items that can still be returned: one row
    ''' per company, obra, invoice and insumo, with bought, applied and already returned quantities
    ''' and a payment-situation code. Returned quantities come from non-deleted returns for the same
    ''' company, obra, insumo and invoice. QtdeDevolvOperacaoAjusteProcesso takes the part with
    ''' operation 0, or whose item no longer exists in Itens_Proc, and is added to the bought
    ''' quantity. ValDiferenca_idm is quantity times price minus the stored totals. Rows are kept
    ''' only when bought plus that adjustment is above zero.
    ''' </summary>
    Public Function ConsultarItensCompraASeremDevolvidosPorNotaFiscalEntrada(ByVal codigoEmpresa As Integer, ByVal numeroNFEntrada As String) As Itens_Proc
        Try
            Dim itemCompra As New Itens_Proc
            Dim comando As New StringBuilder

            ' FormatarNumeroSql turns text such as ' 0123 ' into 123. It must run before
            ' String.Format, because the number is embedded in the SQL unquoted. Non-numeric text
            ' throws here, before any query runs.
            numeroNFEntrada = FormatarNumeroSql(numeroNFEntrada)

            ' Bought quantity per process item is QtdeProc_Item, unless the process type is in the
            ' listed set and the summed entries are smaller. For type 0 with QtdeProc 10: entries
            ' of 6 give 6, entries of 12 give 10, and no entries give 0 through ISNULL. A type
            ' outside the list gives 10. Applied quantity sums exits not tied to a return, with
            ' type 10 counting as 0. SituacaoPagamentoItem is 2 when both totals are nonzero or
            ' both are zero, 0 when only the open total is nonzero, and 1 when only the paid total
            ' is.
            comando.AppendLine(String.Format("SELECT TabDevolucao.Empresa_item, TabDevolucao.ObraProc_Item, TabDevolucao.NumNfe_Proc, TabDevolucao.CodInsProc_Item, TabDevolucao.Descr_ins, TabDevolucao.UnidProc_Item,
                                    TabDevolucao.QtdeComprada + ISNULL(Devolucao.QtdeDevolvOperacaoAjusteProcesso, 0) AS QtdeComprada,
                                    TabDevolucao.ValUnitProc_Item,
                                    TabDevolucao.QtdeAplicada, 
                                    TabDevolucao.totalAPagar, 
                                    TabDevolucao.totalPago,
                                    ISNULL(Devolucao.QtdeDevolv, 0) QtdeDevolvida, 
                                    ISNULL(Devolucao.QtdeDevolvOperacaoAjusteProcesso, 0) QtdeDevolvOperacaoAjusteProcesso, 
                                    ISNULL(Devolucao.ValDiferenca_idm, 0) ValDiferenca_idm,
                                    CASE WHEN totalAPagar <> 0 AND totalPago <> 0 THEN 2 
			                             WHEN totalApagar <> 0 THEN 0 
			                             WHEN totalPago <> 0 THEN 1 ELSE 2 END SituacaoPagamentoItem 	 
                            FROM (
	                            SELECT TabDevolucao.Empresa_item, TabDevolucao.ObraProc_Item, TabDevolucao.NumNfe_Proc, TabDevolucao.CodInsProc_Item, TabDevolucao.Descr_ins, TabDevolucao.UnidProc_Item,
			                            Adiantamento_ProcPar,
	                            SUM(ISNULL(CASE WHEN NOT TabDevolucao.TipoProc_dproc IN (0, 2, 9, 10, 11, 26) OR TabDevolucao.Qtde_ent > TabDevolucao.QtdeProc_Item THEN TabDevolucao.QtdeProc_Item ELSE TabDevolucao.Qtde_ent END, 0)) QtdeComprada,
	                            TabDevolucao.ValUnitProc_Item,
	                                SUM(CASE WHEN TabDevolucao.TipoProc_dproc = 10 THEN 0 ELSE TabDevolucao.QtdeAplic END) AS QtdeAplicada, SUM(processos.totalAPagar) totalAPagar, SUM(processos.totalPago) totalPago
	                            FROM ( 
		                            SELECT Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item, nfp.NumNfe_Proc, Itens_Proc.CodInsProc_Item, InsumosGeral.Descr_ins,
			                            Itens_Proc.UnidProc_Item, Itens_Proc.QtdeProc_Item, Itens_Proc.ValUnitProc_Item, Entrada.Qtde_ent, dpp.Adiantamento_ProcPar, dp.TipoProc_dproc,
			                            (ISNULL((SELECT SUM(Saida.Qtde_sai) AS QtdeSaida
				                            FROM   Saida 
				                            WHERE  Empresa_sai      = Empresa_item
					                            AND Obra_sai     = ObraProc_Item
					                            AND NumProc_sai = NumProc_Item
					                            AND Ins_sai      = CodInsProc_Item
					                            AND NumDev_sai IS NULL), 0))  AS QtdeAplic
		                            FROM Itens_Proc
		                            INNER JOIN vwDadosProc AS dp ON dp.Empresa_dproc = Itens_Proc.Empresa_item AND dp.Obra_dproc = Itens_Proc.ObraProc_Item AND dp.NumProc_dproc = Itens_Proc.NumProc_Item 
		                            INNER JOIN DadosProcParam AS dpp ON dpp.Empresa_ProcPar = Itens_Proc.Empresa_item AND dpp.Obra_ProcPar = Itens_Proc.ObraProc_Item AND dpp.NumProc_ProcPar = Itens_Proc.NumProc_Item 
		                            INNER JOIN Notfisc_Proc nfp ON nfp.Empresa_proc = Itens_Proc.Empresa_item AND nfp.Obra_Proc = Itens_Proc.ObraProc_Item AND nfp.Num_Proc = Itens_Proc.NumProc_Item
		                            INNER JOIN NotasFiscaisEnt  ON Empresa_nfe = nfp.Empresa_proc AND NotasFiscaisEnt.Num_nfe = nfp.NumNfe_Proc
		                            INNER JOIN InsumosGeral  ON Cod_ins = CodInsProc_Item
		                            OUTER APPLY (SELECT SUM(e.Qtde_ent) Qtde_ent
								                            FROM Entrada AS e
								                            WHERE e.Empresa_ent = dp.Empresa_dproc
								                            AND e.Obra_ent = dp.Obra_dproc
								                            AND e.NumOC_ent = dp.NumOc_dproc
                                                            AND e.NumProc_ent = dp.NumProc_dproc
								                            AND e.Ins_ent = Itens_Proc.CodInsProc_Item) Entrada
		                            WHERE Num_nfe = {0} 
		                            AND Empresa_nfe = {1}
		                            GROUP BY Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item, Itens_Proc.CodInsProc_Item, InsumosGeral.Descr_ins,
					                            Itens_Proc.UnidProc_Item, Itens_Proc.QtdeProc_Item, Itens_Proc.ValUnitProc_Item, Entrada.Qtde_ent, dpp.Adiantamento_ProcPar, nfp.NumNfe_Proc, dp.TipoProc_dproc
	                            ) AS TabDevolucao
	                            OUTER APPLY (SELECT SUM(CASE WHEN p.StatusParc_proc = 0 AND Parc_Proc.Conf_proc NOT LIKE '%V%' THEN p.TotalLiqReal_proc ELSE 0 END) totalAPagar,
						                            SUM(CASE WHEN p.StatusParc_proc = 2 OR Parc_Proc.Conf_proc LIKE '%V%' THEN p.TotalLiqReal_proc ELSE 0 END) totalPago 		
				                            FROM vwProcessos p LEFT JOIN Parc_Proc ON p.Empresa_proc = Parc_Proc.Empresa_proc AND p.Obra_proc = Parc_Proc.Obra_proc AND p.Num_proc = Parc_Proc.Num_proc AND p.NumParc_proc = Parc_Proc.NumParc_proc
				                            WHERE p.Empresa_proc = TabDevolucao.Empresa_item
					                            AND p.Obra_Proc = TabDevolucao.ObraProc_Item 
					                            AND p.Num_Proc = TabDevolucao.NumProc_Item
					                            AND p.CodItem_Proc = TabDevolucao.CodInsProc_Item
	                            ) processos
	                            GROUP BY TabDevolucao.Empresa_item, TabDevolucao.ObraProc_Item, TabDevolucao.NumNfe_Proc, TabDevolucao.CodInsProc_Item, TabDevolucao.Descr_ins, 
			                            TabDevolucao.ValUnitProc_Item, TabDevolucao.UnidProc_Item, TabDevolucao.ValUnitProc_Item, TabDevolucao.Adiantamento_ProcPar
                            ) TabDevolucao
                                OUTER APPLY (
	                            SELECT SUM(idm.QtdeDev_idm) AS QtdeDevolv,
		                                SUM(CASE WHEN dm.Operacao_devm = 0 OR ItensProcesso.CodInsProc_Item IS NULL THEN idm.QtdeDev_idm ELSE 0 END) AS QtdeDevolvOperacaoAjusteProcesso,
                                        SUM(idm.QtdeDev_idm * idm.Preco_idm) - SUM(Total_idm) AS ValDiferenca_idm
		                            FROM ItensDevolucaoMaterial idm
		                            INNER JOIN DevolucaoMaterial dm
		                            ON dm.Num_devm = idm.NumDev_idm
                                    OUTER APPLY (SELECT ip.CodInsProc_Item FROM Itens_Proc AS ip
                                                 WHERE ip.Empresa_item = idm.Empresa_idm
			                                     AND ip.ObraProc_Item = idm.Obra_idm
			                                     AND ip.NumProc_Item = idm.NumProc_idm
			                                     AND ip.CodInsProc_Item = idm.CodInsProc_idm) ItensProcesso
		                            WHERE idm.Empresa_idm = TabDevolucao.Empresa_item
		                            AND idm.Obra_idm = TabDevolucao.ObraProc_Item
		                            AND idm.CodInsProc_idm = TabDevolucao.CodInsProc_Item
		                            AND dm.NumNfEnt_devm = TabDevolucao.NumNfe_Proc
                                    AND dm.Excluido_devm = 0 
	                            )  AS Devolucao WHERE TabDevolucao.QtdeComprada + ISNULL(Devolucao.QtdeDevolvOperacaoAjusteProcesso, 0) > 0 ", numeroNFEntrada, codigoEmpresa))

            ' The column aliases computed in the SELECT (QtdeComprada, QtdeDevolvida,
            ' SituacaoPagamentoItem and the others) are the names callers must use to read these
            ' values back.
            itemCompra.CarregarConsulta(comando.ToString)

            Return itemCompra
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the processes tied to an entry invoice, one row per process and insumo. It merges
    ''' processes that still have unpaid installments (Parc_Proc status other than 2) with those
    ''' found in ContasPagas. UNION removes rows that both halves return identically. The same
    ''' company and invoice fill both halves, hence four placeholders. qtdeDeProcessos counts the
    ''' result rows sharing the insumo. qtdeComprada is QtdeProc_Item when the process has no
    ''' advance, otherwise the summed entries.
    ''' </summary>
    Function ConsultarProcessosVinculadosNF(ByVal empresa As Short, ByVal numeroNF As Integer) As Notfisc_Proc
        ' Applied quantity counts only exits with ControlaEst_sai = 1. QtdeDevolvida takes returns
        ' with an operation other than 0. ValorDevolvidoDescontoProcesso takes operation 1 only,
        ' valued as quantity times price plus the stored difference. The operation-0 quantity is
        ' summed but not selected.
        Dim processo As New Notfisc_Proc

        Try
            ' Rows are kept only when the unapplied quantity, and its value rounded to cents, are
            ' both nonzero. Example: QtdeProc 10, applied 9.999 and unit price 2.00 give 0.002,
            ' which rounds to 0.00, so the row is dropped. The NOT EXISTS drops processes without
            ' advance whose document type is 0, 2 or 11 and that have an installment lacking Q in
            ' Conf_Proc. ValidarSeFoiRealizadoAcompanhamentoDeEntrega(empresa, obra, processo)
            ' checks the same rule. Here SituacaoPagamentoItem becomes 0 when neither total is
            ' nonzero.
            processo.loadDefaultView(String.Format("SELECT Processos.*, 
                                            ISNULL(CASE WHEN totalAPagar <> 0 AND totalPago <> 0 THEN 2 
			                                            WHEN totalApagar <> 0 THEN 0 
			                                            WHEN totalPago <> 0 THEN 1 END, 0) SituacaoPagamentoItem, 
                                                   ISNULL(Aplicacao.QtdeAplicada, 0) QtdeAplicada,
                                                   ISNULL(Devolucao.QtdeDevolvida, 0) QtdeDevolvida,
                                                   ISNULL(Devolucao.ValorDevolvidoDescontoProcesso, 0) ValorDevolvidoDescontoProcesso,
                                                   COUNT(1) OVER(PARTITION BY Cod_Ins) qtdeDeProcessos,
                                                   ISNULL(CASE WHEN dpp.Adiantamento_ProcPar = 0 THEN Processos.QtdeProc_Item ELSE Entrada.Qtde_ent END, 0) qtdeComprada   
                                             FROM  (SELECT NotFisc_Proc.Empresa_proc,
                                                           NotFisc_Proc.Obra_Proc,
                                                           NotFisc_Proc.Num_Proc,
                                                           NotFisc_Proc.NumNfe_Proc,
                                                           NotasFiscaisEnt.CodPes_nfe,
                                                           Dados_Proc.NumCot_Proc,
                                                           Dados_Proc.OrdemCompra_Proc,
                                                           InsumosGeral.Cod_ins,
                                                           InsumosGeral.Descr_ins,
                                                           Itens_Proc.UnidProc_Item AS Unid_ins,
                                                           Itens_Proc.QtdeProc_Item,
                                                           Itens_Proc.ValUnitProc_Item,
                                                           Itens_Proc.Total_Item,
                                                           Dados_Proc.CodMed_Proc,
                                                           Dados_Proc.Contrato_Proc,
                                                           Dados_Proc.TipoDoc_Proc,
                                                           vp.totalAPagar,
                                                           vp.totalAPagarLiquido,
			                                               vp.totalPago,
                                                           vp.totalPagoLiquido
                                                      FROM Parc_Proc
                                                     INNER JOIN NotFisc_Proc
                                                        ON  Parc_Proc.Empresa_proc = NotFisc_Proc.Empresa_proc
                                                       AND Parc_Proc.Obra_proc = NotFisc_Proc.Obra_proc
                                                       AND Parc_Proc.Num_proc = NotFisc_Proc.Num_proc
                                                       AND Parc_Proc.NumParc_proc = NotFisc_Proc.NumParc_proc
                                                        INNER JOIN NotasFiscaisEnt
                                                            ON  Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe
                                                            AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe
                                                        INNER JOIN Empresas
                                                            ON  Empresas.Codigo_emp = Parc_Proc.Empresa_proc
                                                        INNER JOIN Obras
                                                            ON  Obras.Empresa_obr = Parc_Proc.Empresa_proc
                                                            AND Obras.cod_obr = Parc_Proc.Obra_Proc
                                                        INNER JOIN Dados_Proc
                                                            ON  NotFisc_Proc.Empresa_proc = Dados_Proc.Empresa_proc
                                                            AND NotFisc_Proc.Num_Proc = Dados_Proc.Num_Proc
                                                            AND NotFisc_Proc.Obra_Proc = Dados_Proc.Obra_Proc
                                                        INNER JOIN DadosProcParam AS dpp 
                                                            ON dpp.Empresa_ProcPar = Dados_Proc.Empresa_proc
                                                            AND dpp.Obra_ProcPar = Dados_Proc.Obra_Proc
                                                            AND dpp.NumProc_ProcPar = Dados_Proc.Num_Proc
                                                        INNER JOIN Itens_Proc 
					                                        ON  NotFisc_Proc.Empresa_proc = Itens_Proc.Empresa_item
                                                            AND NotFisc_Proc.Num_Proc = Itens_Proc.NumProc_Item
                                                            AND NotFisc_Proc.Obra_Proc = Itens_Proc.ObraProc_Item
                                                        INNER JOIN InsumosGeral ON Cod_ins = Itens_Proc.CodInsProc_Item    
                                                        INNER JOIN Pessoas ON  Pessoas.cod_pes = Dados_Proc.CodForn_Proc
                                                        CROSS APPLY (SELECT SUM(CASE WHEN vp.StatusParc_proc = 0 AND Parc_Proc.Conf_proc NOT LIKE '%V%' THEN vp.TotalLiqReal_proc ELSE 0 END) totalAPagar,
                                                                            SUM(CASE WHEN vp.StatusParc_proc = 0 AND Parc_Proc.Conf_proc NOT LIKE '%V%' THEN vp.TotalLiq_proc ELSE 0 END) totalAPagarLiquido,
						                                                    SUM(CASE WHEN vp.StatusParc_proc = 2 OR Parc_Proc.Conf_proc LIKE '%V%' THEN vp.TotalLiqReal_proc ELSE 0 END) totalPago, 
                                                                            SUM(CASE WHEN vp.StatusParc_proc = 2 OR Parc_Proc.Conf_proc LIKE '%V%' THEN vp.TotalLiq_proc ELSE 0 END) totalPagoLiquido    
                                                                     FROM VwProcessos AS vp LEFT JOIN Parc_Proc ON vp.Empresa_proc = Parc_Proc.Empresa_proc AND vp.Obra_proc = Parc_Proc.Obra_proc AND vp.Num_proc = Parc_Proc.Num_proc AND vp.NumParc_proc = Parc_Proc.NumParc_proc
                                                                     WHERE vp.Empresa_proc = Itens_Proc.Empresa_item
					                                                AND vp.Obra_Proc = Itens_Proc.ObraProc_Item 
					                                                AND vp.Num_Proc = Itens_Proc.NumProc_Item 
					                                                AND vp.CodItem_Proc = Itens_Proc.CodInsProc_Item) vp
                                                WHERE  NotFisc_Proc.Empresa_proc = {0}
                                                        AND NotFisc_Proc.NumNfe_proc = {1}
                                                        AND Parc_Proc.StatusParc_proc <> 2
                                                UNION
                                                SELECT NotFisc_Proc.Empresa_proc,
                                                        NotFisc_Proc.Obra_Proc,
                                                        NotFisc_Proc.Num_Proc,
                                                        NotFisc_Proc.NumNfe_Proc,
                                                        nfe.CodPes_nfe,
                                                        ContasPagas.NumCot_Pag,
                                                        ContasPagas.OrdemCompra_Pag,
                                                        InsumosGeral.Cod_ins,
                                                        InsumosGeral.Descr_ins,
                                                        Itens_Proc.UnidProc_Item AS Unid_ins,
                                                        Itens_Proc.QtdeProc_Item,
                                                        Itens_Proc.ValUnitProc_Item,
                                                        Itens_Proc.Total_Item,
                                                        ContasPagas.CodMed_Pag,
                                                        ContasPagas.Contrato_Pag,
                                                        Contaspagas.TipoProc_Pag,
                                                        vp.totalAPagar,
                                                        vp.totalAPagarLiquido,
			                                            vp.totalPago,
                                                        vp.totalPagoLiquido
                                                FROM   ContasPagas
                                                INNER JOIN NotFisc_Proc
                                                    ON  ContasPagas.Empresa_pag = NotFisc_Proc.Empresa_proc
                                                    AND ContasPagas.ObraProc_pag = NotFisc_Proc.Obra_proc
                                                    AND ContasPagas.NumProc_pag = NotFisc_Proc.Num_proc
                                                    AND ContasPagas.NumParc_pag = NotFisc_Proc.NumParc_proc
                                                INNER JOIN NotasFiscaisEnt AS nfe 
                                                    ON nfe.Empresa_nfe = NotFisc_Proc.Empresa_proc 
                                                    AND nfe.Num_nfe = NotFisc_Proc.NumNfe_Proc
                                                INNER JOIN Itens_Proc 
				                                    ON  NotFisc_Proc.Empresa_proc = Itens_Proc.Empresa_item
				                                    AND NotFisc_Proc.Num_Proc = Itens_Proc.NumProc_Item
				                                    AND NotFisc_Proc.Obra_Proc = Itens_Proc.ObraProc_Item
                                                CROSS APPLY (SELECT SUM(CASE WHEN vp.StatusParc_proc = 0 AND Parc_Proc.Conf_proc NOT LIKE '%V%' THEN vp.TotalLiqReal_proc ELSE 0 END) totalAPagar,
                                                                    SUM(CASE WHEN vp.StatusParc_proc = 0 AND Parc_Proc.Conf_proc NOT LIKE '%V%' THEN vp.TotalLiq_proc ELSE 0 END) totalAPagarLiquido,
					                                                SUM(CASE WHEN vp.StatusParc_proc = 2 OR Parc_Proc.Conf_proc LIKE '%V%' THEN vp.TotalLiqReal_proc ELSE 0 END) totalPago,
                                                                    SUM(CASE WHEN vp.StatusParc_proc = 2 OR Parc_Proc.Conf_proc LIKE '%V%' THEN vp.TotalLiq_proc ELSE 0 END) totalPagoLiquido
                                                                FROM VwProcessos AS vp LEFT JOIN Parc_Proc ON vp.Empresa_proc = Parc_Proc.Empresa_proc AND vp.Obra_proc = Parc_Proc.Obra_proc AND vp.Num_proc = Parc_Proc.Num_proc AND vp.NumParc_proc = Parc_Proc.NumParc_proc
                                                                WHERE vp.Empresa_proc = Itens_Proc.Empresa_item
				                                                AND vp.Obra_Proc = Itens_Proc.ObraProc_Item 
				                                                AND vp.Num_Proc = Itens_Proc.NumProc_Item 
				                                                AND vp.CodItem_Proc = Itens_Proc.CodInsProc_Item) vp
                                                INNER JOIN InsumosGeral ON Cod_ins = Itens_Proc.CodInsProc_Item
                                                LEFT JOIN DadosProcParam AS dpp
												    ON dpp.Empresa_ProcPar = ContasPagas.Empresa_pag
												    AND dpp.Obra_ProcPar = ContasPagas.ObraProc_Pag
												    AND dpp.NumProc_ProcPar = ContasPagas.NumProc_Pag
                                                INNER JOIN Empresas
                                                    ON  Empresas.Codigo_emp = ContasPagas.Empresa_pag
                                                INNER JOIN Obras
                                                    ON  Obras.Empresa_obr = ContasPagas.Empresa_pag
                                                    AND Obras.cod_obr = ContasPagas.ObraProc_pag
                                                INNER JOIN Pessoas
                                                    ON  Pessoas.cod_pes = ContasPagas.CodForn_Pag
                                                WHERE  NotFisc_Proc.Empresa_proc = {2}
                                                        AND NotFisc_Proc.NumNfe_proc = {3}
                                            ) AS Processos
                                            OUTER APPLY (
												SELECT SUM(s.Qtde_sai) AS QtdeAplicada
												FROM  Saida s
												WHERE s.Empresa_sai = Processos.Empresa_proc
												AND s.Obra_sai = Processos.Obra_Proc
												AND s.NumProc_sai = Processos.Num_Proc
												AND s.Ins_sai = Processos.Cod_ins
												AND s.ControlaEst_sai = 1 
											) AS Aplicacao
                                            OUTER APPLY (
												SELECT SUM(CASE WHEN dm.Operacao_devm <> 0 THEN idm.QtdeDev_idm ELSE 0 END) AS QtdeDevolvida,
													   SUM(CASE WHEN dm.Operacao_devm = 0 THEN idm.QtdeDev_idm ELSE 0 END) AS QtdeDevolvidaAjusteProcesso,
                                                       SUM(CASE WHEN dm.Operacao_devm = 1 THEN (idm.QtdeDev_idm * Preco_idm) + ValDiferenca_idm ELSE 0 END) AS ValorDevolvidoDescontoProcesso
												FROM ItensDevolucaoMaterial idm 
												INNER JOIN DevolucaoMaterial dm 
												ON dm.Num_devm = idm.NumDev_idm
												WHERE idm.Empresa_idm = Processos.Empresa_proc
												AND idm.Obra_idm = Processos.Obra_Proc
												AND idm.CodInsProc_idm = Processos.Cod_ins
												AND idm.NumProc_idm = Processos.Num_Proc
												AND dm.Excluido_devm = 0 
											)  AS Devolucao
											OUTER APPLY (SELECT SUM(e.Qtde_ent) Qtde_ent
											             FROM Entrada AS e
											             WHERE e.Empresa_ent = Processos.Empresa_proc
														 AND e.Obra_ent = Processos.Obra_Proc
                                                         AND e.NumProc_ent = Processos.Num_Proc
														 AND e.NumOC_ent = Processos.OrdemCompra_Proc
														 AND e.Ins_ent = Processos.Cod_ins) Entrada
											INNER JOIN DadosProcParam AS dpp 
											ON dpp.Empresa_ProcPar = Processos.Empresa_proc
											AND dpp.Obra_ProcPar = Processos.Obra_proc
											AND dpp.NumProc_ProcPar = Processos.Num_Proc 
                                            WHERE Processos.QtdeProc_Item - ISNULL(Aplicacao.QtdeAplicada, 0) <> 0
                                            AND ROUND((Processos.QtdeProc_Item - ISNULL(Aplicacao.QtdeAplicada, 0)) * valunitproc_item, 2) <> 0
                                            AND NOT EXISTS (SELECT NULL
														FROM Dados_Proc AS dp
														INNER JOIN DadosProcParam AS dpp 
														ON dpp.Empresa_ProcPar = dp.Empresa_proc
														AND dpp.Obra_ProcPar = dp.Obra_Proc
														AND dpp.NumProc_ProcPar = dp.Num_Proc
														AND dpp.Adiantamento_ProcPar = 0
														INNER JOIN Parc_Proc AS pp 
														ON dp.Empresa_proc = pp.Empresa_proc
														AND dp.Obra_Proc = pp.Obra_Proc
														AND dp.Num_Proc = pp.Num_Proc 
														AND dp.Empresa_proc = Processos.Empresa_proc
														AND dp.Obra_Proc = Processos.Obra_Proc
														AND dp.Num_Proc = Processos.Num_Proc 
														AND dp.TipoDoc_Proc IN (0, 2, 11)
														AND pp.Conf_Proc NOT LIKE '%Q%')", empresa, numeroNF, empresa, numeroNF))

            Return processo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts, for each insumo on the invoice, how many distinct unit prices its process items
    ''' carry. The inner query groups by insumo and price, and the outer query counts those groups.
    ''' An insumo bought at 5.00 in two processes and at 5.50 in a third gives QtdeReg 2. Insumos
    ''' with a single price also come back, with QtdeReg 1.
    ''' </summary>
    Public Function ConsultarItensCompraComPrecoDiferentePorNotaFiscal(ByVal codigoEmpresa As Integer, ByVal numeroNFEntrada As String) As Itens_Proc
        Try
            Dim processo As New Itens_Proc
            Dim comando As New StringBuilder

            comando.AppendLine(" SELECT TabItensPreco.CodInsProc_Item, InsumosGeral.Descr_ins, COUNT(TabItensPreco.CodInsProc_Item) AS QtdeReg")
            comando.AppendLine(" FROM (")
            comando.AppendLine("   SELECT Itens_Proc.CodInsProc_Item, Itens_Proc.ValUnitProc_Item FROM Itens_Proc")
            comando.AppendLine("     INNER JOIN Notfisc_Proc ON Empresa_proc = Empresa_item AND Obra_Proc = ObraProc_Item AND Num_Proc = NumProc_Item")
            comando.AppendLine("     INNER JOIN NotasFiscaisEnt ON Empresa_nfe = Notfisc_Proc.Empresa_proc AND NotasFiscaisEnt.Num_nfe = Notfisc_Proc.NumNfe_Proc")
            comando.AppendLine("     INNER JOIN InsumosGeral ON Cod_ins = CodInsProc_Item")
            ' The invoice number goes through FormatarNumeroSql and the company is an Integer, so
            ' both enter the text as plain digits.
            comando.AppendLine("   WHERE Num_nfe = " + FormatarNumeroSql(numeroNFEntrada) + " AND Empresa_nfe = " & codigoEmpresa)
            comando.AppendLine("   GROUP BY Itens_Proc.CodInsProc_Item, Itens_Proc.ValUnitProc_Item) TabItensPreco")
            comando.AppendLine(" INNER JOIN InsumosGeral ON Cod_ins = TabItensPreco.CodInsProc_Item")
            comando.AppendLine(" GROUP BY  TabItensPreco.CodInsProc_Item, InsumosGeral.Descr_ins")

            Dim sql As String = comando.ToString()

            processo.loadDefaultView(sql)

            Return processo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each movement category used by an EntSaiEmpAplic row tied to a return, returns its code,
    ''' its description and the highest return number (UltimaDevolv). Categories never used by a
    ''' return are absent, because every join is inner.
    ''' </summary>
    Public Function ConsultarCategoriaControleFinanceiroPorUltimaDevolucao() As CategoriasDeTipoDeMovimentacao
        Try
            Dim categoria As New CategoriasDeTipoDeMovimentacao
            Dim comando As New StringBuilder

            comando.AppendLine(" SELECT CategoriasDeTipoDeMovimentacao.Codigo_cger, CategoriasDeTipoDeMovimentacao.Desc_cger, MAX(Num_devm) AS UltimaDevolv")
            comando.AppendLine(" FROM CategoriasDeTipoDeMovimentacao ")
            comando.AppendLine("   INNER JOIN EntSaiEmpAplic ON Natureza_es = Codigo_cger")
            comando.AppendLine("   INNER JOIN DevolucaoMaterial ON Num_devm = EntSaiEmpAplic.NumDev_es")
            comando.AppendLine(" GROUP BY CategoriasDeTipoDeMovimentacao.Codigo_cger, CategoriasDeTipoDeMovimentacao.Desc_cger")

            Dim sql As String = comando.ToString()

            categoria.loadDefaultView(sql)

            Return categoria
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sucesso is true only when the process has no contract advance linked to a measurement
    ''' through AdiantamentoContrato and VincAdiantMedicao; any matching row makes it false.
    ''' Mensagem is not set here, and obra enters the SQL inside quotes.
    ''' </summary>
    Public Function VerificarProcessoVinculadoMedicao(ByVal empresa As Short, ByVal obra As String, ByVal numProcesso As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim dadosProc As New Dados_Proc
        Dim sql As String

        Try
            'Cláusula validada até o método de gravação (temporário)
            sql = String.Format(" SELECT * FROM Dados_proc 
                     INNER JOIN AdiantamentoContrato AS ac ON Empresa_proc = ac.Empresa_AdCont AND Obra_Proc = ac.Obra_AdCont AND Num_Proc = ac.NumProc_AdCont
                     INNER JOIN VincAdiantMedicao AS vam ON vam.NumAdiant_AdMed = ac.Num_AdCont AND vam.Contrato_AdMed = ac.Contrato_AdCont AND vam.Empresa_AdMed = ac.Empresa_AdCont
                     WHERE Empresa_proc = {0} AND Obra_Proc = '{1}' AND Num_Proc = {2} ",
                 empresa, obra, numProcesso)

            dadosProc.loadDefaultView(sql)

            ' The equals sign is a comparison whose Boolean result is assigned: one linked row or
            ' more gives False.
            resultado.Sucesso = dadosProc.RowCount = 0

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the process has no installment, of document type 0, 2 or 11, whose
    ''' Conf_Proc lacks the letter Q. A process of another type, or with no installments, also
    ''' returns True. Quotes in obra are doubled so the value stays inside its SQL literal.
    ''' </summary>
    Public Function ValidarSeFoiRealizadoAcompanhamentoDeEntrega(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As Boolean
        Dim sql As String = String.Empty
        Dim sqlLoader As New SqlClientEntity

        'Validação da cláusula até o método de Gravação (Temporário)
        Try
            sql = String.Format("SELECT NULL
                    FROM Dados_Proc AS dp
                    INNER JOIN Parc_Proc AS pp 
                    ON dp.Empresa_proc = pp.Empresa_proc
                    AND dp.Obra_Proc = pp.Obra_Proc
                    AND dp.Num_Proc = pp.Num_Proc 
                    AND dp.Empresa_proc = {0}
                    AND dp.Obra_Proc = '{1}'
                    AND dp.Num_Proc = {2} 
                    AND dp.TipoDoc_Proc IN (0, 2, 11)
                    AND pp.Conf_Proc NOT LIKE '%Q%'", empresa, Replace(obra, "'", "''"), processo)

            ' Only the row count matters, so the query selects NULL instead of columns.
            Return sqlLoader.LoadSqlRecordset(sql).RecordCount = 0

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when every process linked to the invoice is of type 0, 2, 10 or 11 and has no Entrada
    ''' row. Example: three such processes, none delivered, give 3 = 3 and set the message. If one
    ''' of them has entries, 3 &lt;&gt; 2 and the check passes. An invoice with no linked process
    ''' gives 0 = 0 and also fails, because the outer COUNT always returns a row.
    ''' </summary>
    Public Function ValidarSeFoiRealizadoAcompanhamentoDeEntrega(ByVal empresa As Short, ByVal numeroNF As Integer) As ResultadoExecucao
        Dim resultadoValidacao As New ResultadoExecucao
        Dim recosultado As UAUADODB.Recordset
        Dim sqlLoader As New SqlClientEntity
        Dim sqlFormatado As String

        Try
            'Validação da cláusula de "Vinculados a NF até o método de Gravação (Temporário)
            sqlFormatado = String.Format("SELECT COUNT(NumProc_dproc) qtdeProcessos, COUNT(CASE WHEN TipoProc_dproc IN (0, 2, 10, 11) AND Processo IS NULL THEN NumProc_dproc ELSE NULL END) qtdeProcessosSemAcompanhamento
                    FROM (SELECT dp.NumProc_dproc, dp.TipoProc_dproc, Entrada.Processo 
		                    FROM Notfisc_Proc AS np
		                    INNER JOIN vwDadosProc AS dp
		                    ON dp.Empresa_dproc = np.Empresa_proc
		                    AND dp.Obra_dproc = np.Obra_Proc
		                    AND dp.NumProc_dproc = np.Num_Proc
                            OUTER APPLY (SELECT e.NumProc_ent Processo
		                                FROM Entrada AS e
					                    WHERE e.Empresa_ent = dp.Empresa_dproc
					                    AND e.Obra_ent = dp.Obra_dproc
					                    AND e.NumProc_ent = dp.NumProc_dproc
		                                GROUP BY e.NumProc_ent
                            ) Entrada
		                    WHERE np.Empresa_proc = {0}
		                    AND np.NumNfe_Proc = {1} 
		                    GROUP BY dp.NumProc_dproc, dp.TipoProc_dproc, Entrada.Processo) np", empresa, numeroNF)

            recosultado = sqlLoader.LoadSqlRecordset(sqlFormatado)

            ' EOF is tested first; AndAlso then skips reading Fields on an empty recordset.
            If (Not recosultado.EOF AndAlso recosultado.Fields("qtdeProcessos").Value = recosultado.Fields("qtdeProcessosSemAcompanhamento").Value) Then
                resultadoValidacao.Mensagem = String.Format("Os processos vinculados à NF {0} ainda não foram entregues, verifique.", numeroNF)
            End If

            ' Success comes from the message alone, so any text set above means failure.
            resultadoValidacao.Sucesso = resultadoValidacao.Mensagem.Trim() = ""

            Return resultadoValidacao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the returns of the given suppliers with supplier name, company description, an
    ''' operation label, and the display numbers of the linked exit and entry invoices. The invoice
    ''' joins are left joins, so returns without invoices still appear. Labels are 0 for adjustment
    ''' in the process, 1 for installment discount and 2 for reimbursement; any other value gets the
    ''' label for supplier credit. fornecedores is a comma-separated list of numeric codes, rebuilt
    ''' by FormatarListaNumerosSql, which throws on empty or non-numeric items. The query does not
    ''' filter on Excluido_devm.
    ''' </summary>
    Public Function ConsultarDevolucoesDeMaterial(ByVal fornecedores As String, ByVal dataInicial As String, ByVal dataFinal As String) As DevolucaoMaterial
        Dim devolucao As New DevolucaoMaterial
        Dim query As New StringBuilder

        Try
            query.AppendLine(String.Format("SELECT DevolucaoMaterial.*,
                                    Pessoas.nome_pes,
                                    EMPRESAS.Desc_emp,
                                    CASE WHEN DevolucaoMaterial.Operacao_devm = 0 THEN  '0 - Ajuste do valor no processo a pagar'
       	                                 WHEN DevolucaoMaterial.Operacao_devm = 1 THEN  '1 - Lançado como desconto nas parcelas'
       		                             WHEN DevolucaoMaterial.Operacao_devm = 2 THEN  '2 - Valor reembolsado'	 
       		                             ELSE                                           '3 - Crédito com o fornecedor'   
                                    END AS DescOperacao, NotasFiscais.NumNfAux_nf  AS NumNfSaida,
                                    NotasFiscaisEnt.NumNfAux_nfe AS NumNfEnt
                                FROM DevolucaoMaterial
                                INNER JOIN Pessoas
                                ON Pessoas.cod_pes = DevolucaoMaterial.CodForn_devm   
                                INNER JOIN Empresas
                                ON Empresas.Codigo_emp = DevolucaoMaterial.Empresa_devm
                          LEFT JOIN NotasFiscais
                                 ON NotasFiscais.Empresa_nf = DevolucaoMaterial.Empresa_devm 
                                AND NotasFiscais.Num_nf = DevolucaoMaterial.NumNfSai_devm
                          LEFT JOIN NotasFiscaisEnt
                                 ON NotasFiscaisEnt.Num_nfe = DevolucaoMaterial.NumNfEnt_devm 
                                AND NotasFiscaisEnt.Empresa_nfe = DevolucaoMaterial.Empresa_devm
                            WHERE DevolucaoMaterial.CodForn_devm IN({0})", FormatarListaNumerosSql(fornecedores)))

            ' The date filter is added only when both dates are given; if either is missing, every
            ' date is returned. BETWEEN includes both ends. The non-short-circuit And evaluates
            ' both sides, which IsNullOrEmpty tolerates.
            If (Not String.IsNullOrEmpty(dataInicial) And Not String.IsNullOrEmpty(dataFinal)) Then
                query.AppendLine(String.Format(" AND DevolucaoMaterial.DataCad_devm BETWEEN {0} AND {1} ", Comp.MetodosGerais.FormatarDataBD(dataInicial, False), Comp.MetodosGerais.FormatarDataBD(dataFinal, False)))
            End If

            devolucao.loadDefaultView(query.ToString)

            Return devolucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the items of one return with insumo description, obra name, and the contract and
    ''' measurement of the process. Total is quantity times price plus ValDiferenca_idm, rounded to
    ''' cents: 2 × 10.50 − 0.30 = 20.70. The unit is taken first from the process item, then from
    ''' the insumo, then from its default unit. Itens_Proc and vwDadosProc are left joins, so items
    ''' whose process line is gone still appear, with nulls.
    ''' </summary>
    Public Function ConsultarItensDevolucaoDeMaterial(ByVal numDevolucao As Integer) As ItensDevolucaoMaterial
        Dim item As New ItensDevolucaoMaterial
        Dim sql As New StringBuilder

        Try
            sql.AppendLine(String.Format("SELECT ItensDevolucaoMaterial.*,
                                    ROUND((ItensDevolucaoMaterial.QtdeDev_idm * ItensDevolucaoMaterial.Preco_idm) + ItensDevolucaoMaterial.ValDiferenca_idm, 2)  AS Total,
                                    InsumosGeral.Descr_ins,
                                    Obras.descr_obr,
                                    vwDadosProc.Contrato_dproc,
                                    vwDadosProc.CodMed_dproc,
                                    COALESCE(Itens_Proc.UnidProc_Item, InsumosGeral.Unid_ins, uig.CodUn_UnIns) AS Unidade
                               FROM ItensDevolucaoMaterial
                               LEFT JOIN Itens_Proc
                                 ON ItensDevolucaoMaterial.Empresa_idm = Itens_Proc.Empresa_item
                                AND ItensDevolucaoMaterial.Obra_idm = Itens_Proc.ObraProc_Item
                                AND ItensDevolucaoMaterial.NumProc_idm = Itens_Proc.NumProc_Item
                                AND ItensDevolucaoMaterial.CodInsProc_idm = Itens_Proc.CodInsProc_Item
                             INNER JOIN InsumosGeral
                                 ON InsumosGeral.Cod_ins = ItensDevolucaoMaterial.CodInsProc_idm
                             LEFT JOIN UnidInsumoGeral uig ON InsumosGeral.Cod_Ins = uig.CodIns_UnIns AND uig.Padrao_UnIns = 1
                             INNER JOIN Obras
                                 ON Obras.Empresa_obr = ItensDevolucaoMaterial.Empresa_idm 
                                AND Obras.cod_obr = ItensDevolucaoMaterial.Obra_idm
                             LEFT JOIN vwDadosProc 
                                 ON ItensDevolucaoMaterial.Empresa_idm = vwDadosProc.Empresa_dproc
                                AND ItensDevolucaoMaterial.Obra_idm = vwDadosProc.Obra_dproc
                                AND ItensDevolucaoMaterial.NumProc_idm = vwDadosProc.NumProc_dproc    
                              WHERE NumDev_idm = {0}", numDevolucao))

            item.loadDefaultView(sql.ToString)

            Return item
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns each distinct obra and process pair among the items of one return, in recordset
    ''' order. A return with no items gives an empty list.
    ''' </summary>
    Public Function ConsultarObraEProcessoDevolucaoMaterial(numeroDevolucao As Integer) As List(Of Tuple(Of String, Integer))
        Dim itensDevolucao As New ItensDevolucaoMaterial
        Dim sql As String = String.Empty
        Dim obraEProcessos As New List(Of Tuple(Of String, Integer))

        Try
            sql = String.Format("SELECT idm.Obra_idm, idm.NumProc_idm
                      FROM ItensDevolucaoMaterial AS idm WHERE idm.NumDev_idm = {0}
                     GROUP BY idm.Obra_idm, idm.NumProc_idm", numeroDevolucao)

            itensDevolucao.loadDefaultView(sql)

            ' Obra_idm and NumProc_idm read the current row. MoveNext must stay at the end of the
            ' loop body, or the loop never ends.
            While Not itensDevolucao.DefaultView.EOF
                obraEProcessos.Add(New Tuple(Of String, Integer)(itensDevolucao.Obra_idm, itensDevolucao.NumProc_idm))
                itensDevolucao.DefaultView.MoveNext()
            End While

            Return obraEProcessos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the supplier credit statement, one row per ExtratoDevolucaoMaterial entry of the
    ''' listed suppliers. Each row carries its signed value (Tipo_edm 0 positive, other types
    ''' negative) and SaldoForn, the running balance up to that entry. Process, obra and company
    ''' come from the linked return items or, when there is no return, from AcrescDesc_proc. An
    ''' empresa of 0 means no company filter; each pair of placeholders expands to (empresa = 0 OR
    ''' column = empresa). Rows are sorted by supplier, entry number and date, and
    ''' ConsultarSaldoFornecedorDevolucaoMaterial relies on that order.
    ''' </summary>
    Public Function ConsultarExtratoDevolucoesMaterial(ByVal fornecedores As String, ByVal dataInicial As String, ByVal dataFinal As String, Optional ByVal empresa As Integer = 0) As ExtratoDevolucaoMaterial
        Dim extrato As New ExtratoDevolucaoMaterial
        Dim comando As New StringBuilder

        Try
            ' SaldoForn sums the signed values of the same supplier's entries with Num_edm up to
            ' the current one. An entry counts when it links to a return or discount of the row's
            ' company, or when it predates the earliest Suprimentos version-history date whose
            ' last version segment meets the threshold (GETDATE when no such date exists).
            ' Example: credit 100, debit 30 and credit 20 give SaldoForn of 100, 70 and 90.
            ' Empresa is the larger of the companies found through AcrescDesc_proc and through the
            ' return.
            comando.AppendLine(String.Format("SELECT TabAux.*,
                               Empresas.Desc_emp,
                               Obras.descr_obr,
                               (
	                             SELECT
		                             SUM(ext.Valor_edm *
		                             CASE
			                             WHEN ext.Tipo_edm = 0 THEN 1
			                             ELSE -1
		                             END) AS Saldo
	                             FROM ExtratoDevolucaoMaterial AS ext
	                             OUTER APPLY (
		                            select TOP 1 HistoricoVersoesBD.DataAtualizacao_hvbd
		                            from HistoricoVersoesBD 
		                            where Modulo_hvbd = 'Suprimentos' 
		                            and REVERSE(SUBSTRING(REVERSE(VersaoBD_hvbd), 0, CHARINDEX('.', REVERSE(VersaoBD_hvbd))-1)) >= 514 ---'10.06.0514'
		                            ORDER BY HistoricoVersoesBD.DataAtualizacao_hvbd
	                             ) VersaoSistema

	                             LEFT JOIN devolucaomaterial
		                             ON numdev_edm = num_devm
		                            AND ((devolucaomaterial.empresa_devm = TabAux.empresa)
		                            OR	 (ext.DataCad_edm < ISNULL(VersaoSistema.DataAtualizacao_hvbd, GETDATE())))

	                             LEFT JOIN ACRESCDESC_PROC
		                             ON NumEdm_acd = Num_edm
		                             AND ((acrescdesc_proc.Empresa_acd = TabAux.empresa)
		                             OR   (ext.DataCad_edm < ISNULL(VersaoSistema.DataAtualizacao_hvbd, GETDATE())))

	                             WHERE ext.CodForn_edm = TabAux.CodForn_edm
	                             AND (devolucaomaterial.num_devm IS NOT NULL
	                             OR ACRESCDESC_PROC.numedm_acd IS NOT NULL)
	                             AND ext.Num_edm <= TabAux.Num_edm

	                           )    AS SaldoForn

                        FROM   (
                                   SELECT ExtratoDevolucaoMaterial.*,
                                          ExtratoDevolucaoMaterial.Valor_edm * CASE 
                                                                                    WHEN Tipo_edm = 0 THEN 1
                                                                                    ELSE -1
                                                                               END AS ValorExtrato,
                                          Pessoas.Nome_pes,

                                          CASE 
                                               WHEN NumDev_edm IS NOT NULL THEN (
                                                        SELECT MAX(idm.NumProc_idm) AS Processo
                                                        FROM   ItensDevolucaoMaterial AS idm
                                                               INNER JOIN devolucaomaterial
                                                                    ON  numdev_edm = num_devm
                                                                    AND ({0} = 0 OR devolucaomaterial.empresa_devm = {1})
                                                        WHERE  idm.NumDev_idm = ExtratoDevolucaoMaterial.NumDev_edm
                                                    )
                                               ELSE (
                                                        SELECT MAX(NumProc_Acd) AS Processo
                                                        FROM   AcrescDesc_proc
                                                        WHERE  NumEdm_acd = Num_Edm
                                                               AND ({2} = 0 OR Empresa_acd = {3})
                                                    )
                                          END     processo,
                                          (
                                              SELECT MAX(EMPRESA)
                                              FROM   (
                                                         SELECT MAX(empresa_acd) AS Empresa
                                                         FROM   AcrescDesc_proc
                                                         WHERE  NumEdm_acd = Num_edm
                                                                AND ({4} = 0 OR empresa_acd = {5}) 
                                                         UNION
                                                         SELECT MAX(empresa_devm) AS Empresa
                                                         FROM   devolucaomaterial
                                                         WHERE  num_devm = numdev_edm
                                                                AND ({6} = 0 OR empresa_devm = {7}) 
                                                     ) Empresa
                                          )       Empresa,
                                          CASE 
                                               WHEN NumDev_edm IS NOT NULL THEN (
                                                        SELECT MAX(Obra_idm) AS Obra
                                                        FROM   ItensDevolucaoMaterial AS idm
                                                        INNER JOIN devolucaomaterial
                                                        ON  numdev_edm = num_devm
                                                        AND ({8} = 0 OR devolucaomaterial.empresa_devm = {9}) 
                                                        WHERE  idm.NumDev_idm = ExtratoDevolucaoMaterial.NumDev_edm
                                                    )
                                               ELSE (
                                                        SELECT MAX(Obra_acd) AS Obra
                                                        FROM   AcrescDesc_proc
                                                        WHERE  NumEdm_acd = Num_Edm
                                                        AND ({10} = 0 OR Empresa_acd = {11})  
                                                    )
                                          END Obra", empresa, empresa, empresa, empresa, empresa, empresa, empresa, empresa, empresa, empresa, empresa, empresa))

            ' The FROM clause and supplier filter continue the inner SELECT started above. This
            ' text and the optional date filter must be appended before ') AS TabAux' closes it.
            comando.AppendLine(String.Format("From ExtratoDevolucaoMaterial INNER JOIN Pessoas 
                                                                   ON Pessoas.cod_pes = ExtratoDevolucaoMaterial.CodForn_edm
                              WHERE CodForn_edm IN ({0})", FormatarListaNumerosSql(fornecedores)))

            ' Same rule as the returns list: both dates are needed. The filter applies to the
            ' entry date DataCad_edm, inside TabAux.
            If (Not String.IsNullOrEmpty(dataInicial) And Not String.IsNullOrEmpty(dataFinal)) Then
                comando.AppendLine(String.Format(" And DataCad_edm BETWEEN {0} And {1}", Comp.MetodosGerais.FormatarDataBD(dataInicial, False), Comp.MetodosGerais.FormatarDataBD(dataFinal, False)))
            End If

            comando.AppendLine(" ) AS TabAux")
            ' Empresa and Obra are the aliases computed inside TabAux. The inner joins to Empresas
            ' and Obras drop entries whose company or obra came out null, as entries outside the
            ' chosen company do.
            comando.AppendLine(String.Format("INNER JOIN Empresas ON Empresas.Codigo_emp = Empresa
		                     INNER JOIN Obras ON Obras.Empresa_obr = Empresa AND Obras.Cod_obr = Obra
                             WHERE ({0} = 0 OR TabAux.empresa = {1})", empresa, empresa))

            comando.AppendLine("ORDER BY CodForn_edm, Num_edm, DataCad_edm")

            extrato.loadDefaultView(comando.ToString)

            Return extrato
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Delegates to GerFornecedores and returns its result without filtering.
    ''' </summary>
    Public Function ConsultarFornecedores() As Pessoas
        Dim qp As New GerFornecedores

        Try
            Return qp.ConsultarFornecedores
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the AcrescDesc_Proc data matching company, obra, process and return, passing -1 and 1
    ''' as the last two arguments of ConsultarAcrescDescProc. It then hands the loaded data to
    ''' Excluir. The function is declared without As, so the True it returns reaches callers as
    ''' Object.
    ''' </summary>
    Public Function ExcluirAcrescDesconto(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal devolucao As Integer)
        Dim gerProc As New GerProcessoPagamento
        Dim _acrescDesconto As New AcrescDesc_Proc

        Try
            _acrescDesconto.ConsultarAcrescDescProc(empresa, obra, processo, devolucao, -1, 1)

            _acrescDesconto.Excluir(_acrescDesconto.GetInfoData())

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the return through the entity's Excluir, whereas ExcluirDevolucaoMaterial only flags
    ''' it. No statement or financial-control call is made here. The True it returns is typed
    ''' Object.
    ''' </summary>
    Public Function ExcluirDevolucaoMaterialFisicamente(ByVal NumDevolucao As Integer)
        Dim _devolucao As New DevolucaoMaterial
        Try
            _devolucao.Excluir(NumDevolucao)
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Logical deletion. For operation 2, it first removes the financial control tied to the
    ''' return, and if that reports failure it stops with the return untouched. Operation 3 deletes
    ''' the return's supplier-statement entries. Other operations have no extra step. The return is
    ''' then flagged Excluido_devm, its exit invoice number is cleared, and it is saved. An unknown
    ''' number returns Sucesso True with nothing changed.
    ''' </summary>
    Public Function ExcluirDevolucaoMaterial(ByVal NumDevolucao As Integer, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim _devolucao As New DevolucaoMaterial
        Dim gerConciliacao As New GerConciliacaoBancaria

        Try
            resultado.Sucesso = True

            ' Replaces the empty entity created above with the loaded one.
            _devolucao = ConsultarDevolucaoMaterialPorChave(NumDevolucao)

            If _devolucao.RowCount > 0 Then
                Select Case _devolucao.Operacao_devm
                    Case 2
                        ' For operation 2, the result of this call becomes the method's result,
                        ' message included, even when it succeeds.
                        resultado = gerConciliacao.ExcluirControleFinanceiroPorDevolucao(NumDevolucao, usuario)
                        If Not resultado.Sucesso Then
                            Return resultado
                        End If
                    Case 3
                        ' Using disposes the statement entity once its entries are removed.
                        Using extrato As New ExtratoDevolucaoMaterial
                            extrato.ExcluirPorNumeroDevolucao(NumDevolucao)
                        End Using
                End Select

                'Exclusão da devolução
                _devolucao.Excluido_devm = True
                ' The null is set on the entity before GetInfoData is read, so the save below
                ' writes it together with the deleted flag.
                _devolucao.SetColumnNull(_devolucao.GetInfoData.ColumnNames.NumNfSai_devm)
                AtualizarDevolucaoMaterial(_devolucao.GetInfoData)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists one supplier's debit entries (Tipo_edm 1), each with the company, obra, process,
    ''' installment and number of the AcrescDesc_Proc discount linked to it, ordered by those keys.
    ''' Debits without a discount row are excluded by the inner join.
    ''' </summary>
    Public Function ConsultarDebitosDescontoExtratoDevolucaoMaterial(ByVal fornecedor As Integer) As ExtratoDevolucaoMaterial
        Dim extrato As New ExtratoDevolucaoMaterial
        Dim sqlQuery As New StringBuilder

        Try
            sqlQuery.AppendLine(String.Format(" SELECT AcrescDesc_Proc.Empresa_acd AS Empresa,
                                        AcrescDesc_Proc.Obra_acd AS Obra,
                                        AcrescDesc_Proc.NumProc_acd As Processo,
                                        AcrescDesc_Proc.NumParc_acd AS Parcela,
                                        AcrescDesc_Proc.Numero_acd As Desconto,
                                        ExtratoDevolucaoMaterial.Valor_edm AS Valor
                              From ExtratoDevolucaoMaterial
                                        INNER Join AcrescDesc_Proc
                                            On  AcrescDesc_Proc.NumEdm_acd = ExtratoDevolucaoMaterial.Num_edm
                              WHERE  CodForn_edm = {0}
                                      And Tipo_edm = 1
                              ORDER BY AcrescDesc_Proc.Empresa_acd, AcrescDesc_Proc.Obra_acd, AcrescDesc_Proc.NumProc_acd, AcrescDesc_Proc.NumParc_acd, AcrescDesc_Proc.Numero_acd ", fornecedor))

            extrato.loadDefaultView(sqlQuery.ToString)

            Return extrato

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Checks whether a return can be deleted without the supplier's remaining credit falling below
    ''' what was already used. The supplier's entries in the company are summed by Tipo_edm, leaving
    ''' out the return being deleted, and pivoted into columns 0 and 1. Example: credits of 500, of
    ''' which 200 come from this return, leave 300; with 350 used, 300 &lt; 350 and the check fails.
    ''' Entries linked to neither a return nor a discount of the company are ignored.
    ''' </summary>
    Public Function ValidarSeSaldoCreditoSeraSuficiente(ByVal fornecedor As Integer, ByVal numeroDevolucao As Integer, empresa As Short) As ResultadoExecucao
        Dim extrato As New ExtratoDevolucaoMaterial
        Dim sqlQuery As New StringBuilder
        Dim resultadoExecucao As New ResultadoExecucao

        Try
            sqlQuery.AppendLine(String.Format("SELECT *--, CASE WHEN Tipo_edm = 0 THEN 'valorCreditoGerado' ELSE 'valorCreditoUsado' END AS Tipo 
                             FROM (
                                   SELECT Tipo_edm, sum(valor_edm) AS Saldo 
                                   FROM ExtratoDevolucaoMaterial AS ext
                                   LEFT JOIN devolucaomaterial ON numdev_edm = num_devm
                                   AND devolucaomaterial.empresa_devm = {0}
                                   AND Num_devm <> {1}
                                   LEFT JOIN ACRESCDESC_PROC ON NumEdm_acd = Num_edm
                                   AND acrescdesc_proc.Empresa_acd = {2}
                                   WHERE ext.CodForn_edm = '{3}'
                                   AND (devolucaomaterial.num_devm IS NOT NULL
                                   OR ACRESCDESC_PROC.numedm_acd IS NOT NULL)
                             GROUP BY ext.Tipo_edm ) AS TabAux PIVOT (SUM(saldo) FOR tipo_edm IN ([0], [1])) AS TabPivot", empresa, numeroDevolucao, empresa, fornecedor))

            extrato.loadDefaultView(sqlQuery.ToString)

            ' RowCount is checked first, so GetColumn is not read on an empty result. The columns
            ' are named after the pivoted Tipo_edm values.
            If (extrato.RowCount <> 0 AndAlso Dbl(extrato.GetColumn("0")) < Dbl(extrato.GetColumn("1"))) Then
                resultadoExecucao.Mensagem = "A devolução de material não poderá ser excluída, pois o valor de saldo de crédito restante não será suficiente para suprir o valor já utlizado como desconto em processos, verifique."
                resultadoExecucao.Mensagem = String.Format("Saldo de crédito restante após exclusão da devolução: {0}", Double.Parse(Dbl(extrato.GetColumn("0"))).ToString("###,###,##0.00"))
                resultadoExecucao.Mensagem = String.Format("Valor de crédito já utilizado como desconto em processos: {0}", Double.Parse(Dbl(extrato.GetColumn("1"))).ToString("###,###,##0.00"))
            End If

            ' Success depends only on whether a message was set above.
            resultadoExecucao.Sucesso = resultadoExecucao.Mensagem.Trim() = ""

            Return resultadoExecucao

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads the EntSaiEmpAplic data matching bank, account (quotes doubled), company and return,
    ''' and hands it to Excluir. It returns True whenever no exception is raised.
    ''' </summary>
    Public Function ExcluirEntSaiEmpAplic(ByVal Banco_es As Short, ByVal Conta_es As String, ByVal Empresa_es As Short, ByVal numDev_es As Integer) As Boolean
        Dim _entSaiEmpAplic As New EntSaiEmpAplic

        Try
            _entSaiEmpAplic.loadDefaultView(String.Format("SELECT * FROM EntSaiEmpAplic WHERE Banco_es = {0} AND Conta_es = '{1}' AND Empresa_es = {2} AND numDev_es = {3} ", Banco_es, Replace(Conta_es, "'", "''"), Empresa_es, numDev_es))
            _entSaiEmpAplic.Excluir(_entSaiEmpAplic.GetInfoData())

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Delegates the lookup of the return invoice number to GerNotaFiscal.
    ''' </summary>
    Public Function BuscarNumeroNotaFiscal(ByVal empresa As Short, ByVal NumNFRef_nfr As Integer) As Integer
        Dim gerNF As New GerNotaFiscal
        Dim gerDevolMaterial As New Suprimentos.DevolucaoDeMaterial.ValidacaoDevolucaoMaterial()

        Try
            Return gerNF.ConsultarNumeroNotaFiscalDevolucao(empresa, NumNFRef_nfr)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the EntSaiEmpAplic rows whose NumDev_es equals the return number, using the entity's
    ''' Where and Query builder instead of SQL text.
    ''' </summary>
    Public Function ConsultarEntSaiEmpAplicPorNumeroDevolucao(ByVal numeroDevolucao As Integer) As EntSaiEmpAplic
        Dim entSaiEmpAplic As New EntSaiEmpAplic

        Try
            With entSaiEmpAplic
                .Where.NumDev_es.Value = numeroDevolucao
                .Query.Load("AND")
            End With

            Return entSaiEmpAplic
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns at most one AdContSi row (TOP 1): one for the company and obra whose advance has a
    ''' measurement in AdContSiMed and whose process is linked to entry invoice numeroNF. An empty
    ''' entity means no such link. The invoice number is normalised by FormatarNumeroSql, and quotes
    ''' in obra are doubled.
    ''' </summary>
    Public Function VerificarSeProcessoVinculadoANFEAdiantamentoContratoMedido(ByVal empresa As Short, ByVal obra As String, ByVal numeroNF As String) As AdContSi
        Dim comando As String
        Dim adContSI As New AdContSi

        Try

            comando = String.Format(
            "SELECT TOP 1 AdContSi.* 
                     From AdContSiMed
                     CROSS APPLY(SELECT ad.*, nfe.NumNfAux_nfe
                                  From AdContSi ad
			                      INNER Join Notfisc_Proc AS np 
                                  On np.Empresa_proc = ad.Empresa_AdSi
			                      And np.Obra_Proc = ad.Obra_AdSi
			                      And np.Num_Proc = ad.NumProc_AdSi
			                      And np.NumNfe_Proc = {0}  
                                  INNER Join NotasFiscaisEnt AS nfe
                                  On nfe.Empresa_nfe = np.Empresa_proc And nfe.Num_nfe = np.NumNfe_Proc
		                          WHERE ad.Empresa_Adsi = AdContSiMed.Empresa_AdSiMed
                                  And ad.Obra_Adsi = AdContSiMed.Obra_AdSimed
                                  And ad.Num_Adsi = AdContSiMed.NumAdContSi_AdSiMed) AdContSI
                     WHERE AdContSiMed.Empresa_AdSiMed = {1}
                     And Obra_AdSiMed = '{2}'
                     And AdContSI.Empresa_AdSi Is Not NULL", FormatarNumeroSql(numeroNF), empresa, Replace(obra, "'", "''"))

            adContSI.loadDefaultView(comando)

            Return adContSI

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the simulation and, if it exists, calls the per-supplier routine once for each
    ''' supplier of the purchase being closed. Each call passes that supplier's ValorCompraForn as
    ''' the quotation total. With no simulation, nothing is written.
    ''' </summary>
    Public Sub GravarDescontoCreditoFornecedor(ByVal empresa As Short, ByVal numCotacao As Integer,
                                                ByVal numSimulacao As Integer, ByVal usuario As String,
                                                ByVal obra As String)
        Dim gerItensSimuladosConf As New GerItensSimuladosConf
        Dim gerDevolucao As New GerDevolucaoMaterial
        Dim gerSimulacao As New GerSimulacao
        Dim informacoesSimulacao As Simulacoes
        Dim dadosFornecedores As ItensSimuladosConf

        Try
            informacoesSimulacao = gerSimulacao.ConsultarSimulacoes(empresa, numCotacao, numSimulacao)
            If informacoesSimulacao.RowCount > 0 Then
                ' NumCond_Sml of the loaded simulation selects the payment condition whose
                ' suppliers are read.
                dadosFornecedores = gerItensSimuladosConf.ConsultarFornecedoresDaCompraASerFechada(empresa, obra, numCotacao, numSimulacao, informacoesSimulacao.NumCond_Sml)

                ' MoveNext at the end of the body is what ends the loop.
                While Not dadosFornecedores.DefaultView.EOF

                    ' ValorCompraForn is a computed column of the supplier query and arrives as
                    ' valorTotalCotacao.
                    gerDevolucao.GravarDescontoDoCreditoDevolucaoMaterialPorFornecedorCompra(empresa, usuario, numCotacao,
                       numSimulacao, informacoesSimulacao.NumCond_Sml, dadosFornecedores.CodForn_Simc, dadosFornecedores.GetColumn("ValorCompraForn"))

                    dadosFornecedores.MoveNext()
                End While
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Turns a supplier's available return credit into a discount on a quotation. Available credit
    ''' is the company's statement balance minus credit already recorded as Tipo 1 discounts on
    ''' quotations. A Tipo 1 discount is inserted, and the simulation updated, only if credit
    ''' remains and the quotation has no Tipo 1 discount yet. The discount is capped so that the
    ''' remaining amount keeps one cent per installment.
    ''' </summary>
    Public Sub GravarDescontoDoCreditoDevolucaoMaterialPorFornecedorCompra(codEmpresa As Integer, usuarioLogado As String, numCotacao As Integer, numSimulacao As Integer, numCondicaoPag As Integer, codFornecedor As Integer, valorTotalCotacao As Double)
        Try
            Dim descCompraFornecedor As Double = 0, descPercFornecedor As Double = 0
            Dim descMenosDescDeParcelas As Double = 0, descCreditoFornecedor As Double = 0
            Dim descCreditoVinculadoEmCompra As Double = 0, quantidadeDeParcelas As Integer = 0
            Dim valorDescontoAbatimentoCentavos As Double = 0

            ' Statement balance for this supplier in this company. A zero or negative balance
            ' skips everything below.
            descCreditoFornecedor = ConsultarSaldoFornecedorDevolucaoMaterial(codFornecedor, codEmpresa)

            If descCreditoFornecedor > 0 Then
                Dim descontos As New DescCotacao
                descontos = New GerManutencaoPat().ConsultarDescontosCotacao(codEmpresa, codFornecedor, numCotacao, numSimulacao, CByte(numCondicaoPag))
                ' Existing discounts are split by type: Tipo 0 values add to descCompraFornecedor
                ' and Tipo 1 values to descPercFornecedor. A nonzero Tipo 1 total later blocks a
                ' second credit discount on the same quotation.
                While Not descontos.DefaultView.EOF
                    If descontos.Tipo_DescCot = 0 Then
                        descCompraFornecedor += descontos.Desconto_DescCot
                    ElseIf descontos.Tipo_DescCot = 1 Then
                        descPercFornecedor += descontos.Desconto_DescCot
                    End If
                    descontos.MoveNext()
                End While

                ' Subtracts credit already placed as Tipo 1 discounts on this supplier's
                ' quotations in the company, so the same credit is not granted twice.
                descCreditoVinculadoEmCompra = ConsultarDescontoCreditoVinculadoEmComprasPorFornecedor(codFornecedor, codEmpresa)
                If descCreditoVinculadoEmCompra > 0 Then
                    descCreditoFornecedor -= descCreditoVinculadoEmCompra
                End If

                ' Both conditions must hold: credit must remain after the subtraction, and the
                ' quotation must carry no Tipo 1 discount yet.
                If descCreditoFornecedor > 0 AndAlso descPercFornecedor = 0 Then
                    quantidadeDeParcelas = New GerComentFornCot().RetornarQuantidadeTotalParcelasDaCotacao(codEmpresa,
                                                                                                           numCotacao, codFornecedor, CByte(numCondicaoPag))

                    ' With no installments found, the cap still reserves one cent.
                    If quantidadeDeParcelas = 0 Then
                        quantidadeDeParcelas = 1
                    End If
                    ' Example: total 100.00, Tipo 0 discounts of 10.00 and 3 installments give a
                    ' 0.03 reserve and 90.00 left. A credit of 90.00 leaves exactly 0, so it
                    ' becomes 89.97. A credit of 89.99 leaves 0.01, under 0.03, so it becomes
                    ' 90.00 − 0.03 = 89.97. A credit of 120.00 leaves −30.00 and also becomes
                    ' 89.97. A credit of 50.00 is kept as is.
                    valorDescontoAbatimentoCentavos = quantidadeDeParcelas * 0.01

                    ' The quotation total after Tipo 0 discounts is the ceiling for the credit
                    ' discount.
                    descMenosDescDeParcelas = valorTotalCotacao - descCompraFornecedor
                    If descMenosDescDeParcelas - descCreditoFornecedor = 0 Then
                        descCreditoFornecedor -= valorDescontoAbatimentoCentavos
                    ElseIf descMenosDescDeParcelas - descCreditoFornecedor < valorDescontoAbatimentoCentavos Then
                        descCreditoFornecedor = descMenosDescDeParcelas - valorDescontoAbatimentoCentavos
                    End If

                    '<<< Realiza a gravação do desconto >>>
                    Dim descontoFornecedorInfo As New DescCotacaoInfo
                    ' The discount is recorded as Tipo 1 with today's date. That makes it count in
                    ' ConsultarDescontoCreditoVinculadoEmComprasPorFornecedor on later runs and
                    ' blocks another insert for this quotation.
                    descontoFornecedorInfo.Empresa_DescCot = CShort(codEmpresa)
                    descontoFornecedorInfo.CodForn_DescCot = codFornecedor
                    descontoFornecedorInfo.NumCot_DescCot = numCotacao
                    descontoFornecedorInfo.NumSim_DescCot = numSimulacao
                    descontoFornecedorInfo.Condicao_DescCot = CByte(numCondicaoPag)
                    descontoFornecedorInfo.Desconto_DescCot = descCreditoFornecedor
                    descontoFornecedorInfo.Descricao_DescCot = "Desconto de crédito de devolução de material"
                    descontoFornecedorInfo.DataAlt_DescCot = Date.Today
                    descontoFornecedorInfo.UsrAlt_DescCot = usuarioLogado
                    descontoFornecedorInfo.Tipo_DescCot = 1
                    descontos.Insert(descontoFornecedorInfo)

                    ' Passes the same capped value to the simulation, so the simulation stays in
                    ' step with the inserted discount.
                    Dim atualizaSimulacao As New GerSimulacao
                    atualizaSimulacao.AtualizarSimulacaoDescontoCreditoDevolucao(codEmpresa, numCotacao, numSimulacao, numCondicaoPag, descCreditoFornecedor, 0)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reads the supplier's full statement, with no date filter, and returns SaldoForn of its last
    ''' row. Because the statement is ordered by entry number, that row holds the balance after all
    ''' entries. No rows gives 0, and an empresa of 0 counts every company. codFornecedor is
    ''' converted to the text that the supplier-list parameter expects.
    ''' </summary>
    Public Function ConsultarSaldoFornecedorDevolucaoMaterial(codFornecedor As Integer, Optional empresa As Integer = 0) As Double
        Try
            Dim valorSaldoFornecedor As Double = 0
            Dim extratoDevolMaterial As New ExtratoDevolucaoMaterial
            extratoDevolMaterial = ConsultarExtratoDevolucoesMaterial(codFornecedor, "", "", empresa)

            If extratoDevolMaterial.RowCount > 0 Then
                ' MoveLast is needed because SaldoForn is a running total; the first row would
                ' hold only the first entry.
                extratoDevolMaterial.DefaultView.MoveLast()
                valorSaldoFornecedor = extratoDevolMaterial.GetColumn("SaldoForn")
            End If
            Return valorSaldoFornecedor
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the total of the supplier's Tipo 1 quotation discounts, optionally limited to one
    ''' company; COALESCE turns no rows into 0. The left joins to approved simulation items do not
    ''' remove any discount. Grouping by the discount's own columns collapses the duplicate rows
    ''' those joins may create, so each discount counts once.
    ''' </summary>
    Public Function ConsultarDescontoCreditoVinculadoEmComprasPorFornecedor(codigoFornecedor As Integer, Optional empresa As Integer = 0) As Double
        Try
            Dim desc As New DescCotacao
            Dim comando As New StringBuilder

            comando.AppendLine(String.Format("SELECT COALESCE(SUM(TabDesc.ValorDesc),0) AS ValorDescTotCompra FROM (
                                         SELECT DescCotacao.Empresa_DescCot, DescCotacao.CodForn_DescCot, DescCotacao.NumCot_DescCot, 
                                                DescCotacao.NumSim_DescCot, DescCotacao.Condicao_DescCot, DescCotacao.Desconto_DescCot AS ValorDesc
                                         FROM DescCotacao 
                                         LEFT JOIN ItensSimuladosConf 
                                              ON  Empresa_Simc = Empresa_DescCot AND Cotacao_simc = NumCot_DescCot
		                                      AND NumSimu_Simc = NumSim_DescCot AND Condicao_Simc = Condicao_DescCot
		                                      AND CodForn_Simc = CodForn_DescCot AND Aprovado_Simc = 1 AND Status_simc = 0
                                         LEFT JOIN ItensSimuladosConfServ
                                              ON  Empresa_SimcServ = Empresa_DescCot AND Cotacao_simcServ = NumCot_DescCot
		                                      AND NumSimu_SimcServ = NumSim_DescCot AND Condicao_SimcServ = Condicao_DescCot
		                                      AND CodForn_SimcServ = CodForn_DescCot AND Aprovado_SimcServ = 1 AND Status_simcServ = 0
                                         WHERE CodForn_DescCot = {0} AND Tipo_DescCot = 1", codigoFornecedor))

            ' The company clause goes inside the inner query, before its GROUP BY, so the order of
            ' these AppendLine calls matters.
            If empresa <> 0 Then
                comando.AppendLine(String.Format("AND Empresa_DescCot = {0}", empresa))
            End If
            comando.AppendLine("GROUP BY DescCotacao.Empresa_DescCot, DescCotacao.CodForn_DescCot, DescCotacao.NumCot_DescCot,
                                        DescCotacao.NumSim_DescCot, DescCotacao.Condicao_DescCot, DescCotacao.Desconto_DescCot) AS TabDesc")

            desc.loadDefaultView(comando.ToString)

            ' GetColumn reads the single aggregate row, and the value is converted to Double on
            ' return.
            Return desc.GetColumn("ValorDescTotCompra")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums the credit entries (Tipo_edm 0) of the supplier's operation-3 returns that have items
    ''' in the given process. A return counts once even with several items, because the IN list is
    ''' grouped by return number. Returns 0 when nothing matches.
    ''' </summary>
    Public Function ConsultarValorCreditoProcessoPagamento(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal fornecedor As Integer) As Double
        Dim errT As String = String.Empty
        Dim devMaterial As New DevolucaoMaterial
        Dim valor As Double = 0

        Try
            errT = String.Format("SELECT ISNULL(SUM(edm.Valor_edm), 0) AS ValorCredito 
                    From ExtratoDevolucaoMaterial As edm
                    Where edm.NumDev_edm In (Select dm.Num_devm
						                    From ItensDevolucaoMaterial As idm
                                            INNER Join DevolucaoMaterial AS dm ON dm.Num_devm = idm.NumDev_idm
                                            WHERE idm.Empresa_idm = {0}
						                    And idm.Obra_idm = '{1}'
						                    And idm.NumProc_idm = {2}
						                    And dm.CodForn_devm = {3}
						                    And dm.Operacao_devm  = 3
						                    GROUP BY dm.Num_devm)
                    And edm.Tipo_edm = 0", empresa, Replace(obra, "'", "''"), processo, fornecedor)

            devMaterial.loadDefaultView(errT)

            ' The aggregate query always yields one row. RowCount is used as a Boolean, where
            ' nonzero means True.
            If devMaterial.RowCount Then
                valor = Dbl(devMaterial.GetColumn("ValorCredito"))
            End If

            Return valor
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists reimbursed (operation 2), non-deleted returns on processes tied to a planning product
    ''' and contract in ItemProcSI, grouped by supplier, process, insumo, unit, price and planning
    ''' insumo. valor_devolvido_por_insumopl apportions each returned value by the planning line's
    ''' share of the process item. Example: 4 × 25 = 100 of a 400 item is 0.25, so a 2 × 10 = 20
    ''' return gives 5. Quotes in the text arguments are doubled before they enter the SQL.
    ''' </summary>
    Public Function ConsultarDevolucoesVinculadoPlanejamento(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, insumo As String) As UAUADODB.Recordset
        Dim comando As New StringBuilder
        Dim sqlLoader As SqlClientEntity = New SqlClientEntity
        Dim condicao As String = String.Empty

        Try
            ' An item combined with service -1 switches to prefix matching: item 01 becomes
            ' Item_itsi LIKE '01%'. Item and servico are then cleared, so the exact-match clauses
            ' below are skipped.
            If Trim(item) <> "" AndAlso Trim(servico) = "-1" Then
                condicao = String.Format(" And Item_itsi Like '{0}%'", Replace(item, "'", "''"))

                item = ""
                servico = ""
            End If

            ' Collects the distinct processes of ItemProcSI that match the filters. Each optional
            ' clause is added only when its argument is non-empty.
            Dim processos As String = String.Format(
                    " SELECT NumProc_itsi As NumProcesso
                         FROM ItemProcSI                                                
                         WHERE Empresa_itsi = {0}
                            AND Obra_itsi = '{1}'
                            AND Prod_itsi = {2}
                            AND Contrato_itsi = {3}
                         {4}
                         {5}
                         {6}                        
                         GROUP BY 
                            NumProc_itsi ", empresa, Replace(obra, "'", "''"), produto, contrato,
                                                If(item = "", "", String.Format("AND Item_itsi = '{0}'", Replace(item, "'", "''"))),
                                                If(servico = "", "", String.Format("AND Comp_itsi = '{0}'", Replace(servico, "'", "''"))),
                                                If(insumo = "", "", String.Format("AND InsumoPL_itsi = '{0}'", Replace(insumo, "'", "''"))))

            ' The process list above is nested as a derived table and joined on process number.
            ' The exact item filter is repeated here against ItemProcSI.
            comando.AppendLine(String.Format("SELECT CodForn_devm,
                                    nome_pes,
                                    NumProc_idm,
                                    CodInsProc_idm,
                                    Descr_ins,
                                    Unidade,
                                    SUM(QtdeDev_idm) AS QtdeDev_idm,
                                    Preco_idm,
                                    SUM(Total_idm) AS Total_idm,
                                    InsumoPL_itsi,
                                    SUM(valor_devolvido_por_insumopl) AS valor_devolvido_por_insumopl                         
                            FROM (
                                    SELECT CodForn_devm,
                                           nome_pes,
                                           NumProc_idm,
                                           CodInsProc_idm,
                                           Descr_ins,
                                           COALESCE(Itens_Proc.UnidProc_Item, InsumosGeral.Unid_ins, uig.CodUn_UnIns) AS Unidade,
                                           QtdeDev_idm,
                                           Preco_idm,
                                           Total_idm,
                                           InsumoPL_itsi,
                                           ((qtde_itsi * preco_itsi) / Itens_Proc.Total_Item) * (QtdeDev_idm * Preco_idm) valor_devolvido_por_insumopl
                                    FROM ItensDevolucaoMaterial
                                    INNER JOIN DevolucaoMaterial ON Num_devm = NumDev_idm 
                                    INNER JOIN
                                          ({0}) processos ON NumProcesso = NumProc_idm
                                    INNER JOIN Pessoas ON Pessoas.cod_pes = DevolucaoMaterial.CodForn_devm
                                    LEFT JOIN Itens_Proc ON ItensDevolucaoMaterial.Empresa_idm = Itens_Proc.Empresa_item
                                        AND ItensDevolucaoMaterial.Obra_idm = Itens_Proc.ObraProc_Item
                                        AND ItensDevolucaoMaterial.NumProc_idm = Itens_Proc.NumProc_Item
                                        AND ItensDevolucaoMaterial.CodInsProc_idm = Itens_Proc.CodInsProc_Item
                                    INNER JOIN InsumosGeral ON InsumosGeral.Cod_ins = ItensDevolucaoMaterial.CodInsProc_idm
                                    LEFT JOIN UnidInsumoGeral uig ON InsumosGeral.Cod_Ins = uig.CodIns_UnIns
                                        AND uig.Padrao_UnIns = 1
                                    INNER JOIN itemprocsi ON NumProc_itsi = NumProc_idm
                                        AND itemprocsi.Empresa_itsi = DevolucaoMaterial.Empresa_devm
                                        AND itemprocsi.Obra_itsi = ItensDevolucaoMaterial.Obra_idm
                                        AND itemprocsi.InsumoProc_itsi = ItensDevolucaoMaterial.CodInsProc_idm
                                        AND ItemProcSI.Prod_itsi = {1}
                                        AND ItemProcSI.Contrato_itsi = {2}
                                    WHERE Operacao_devm = 2
                                        AND Excluido_devm = 0 
                                        {3}
                                    ", processos, produto, contrato, If(item = "", "", String.Format("AND Item_itsi = '{0}'", Replace(item, "'", "''")))))

            ' Trim here, unlike the plain comparison in the process list, treats a blank insumo as
            ' empty.
            If (Trim(insumo) <> "") Then
                comando.AppendLine(String.Format(" AND InsumoPL_itsi = '{0}'", Replace(insumo, "'", "''")))
            End If

            ' condicao holds the prefix clause when one was built, otherwise an empty string. It
            ' must be appended before the closing parenthesis below.
            comando.AppendLine(condicao)

            comando.AppendLine(") AS devolucoes
                            GROUP BY
	                            CodForn_devm,
	                            nome_pes,
	                            NumProc_idm,
	                            CodInsProc_idm,
	                            Descr_ins,
	                            Unidade,
	                            Preco_idm,
	                            InsumoPL_itsi")

            Return sqlLoader.LoadSqlRecordset(comando.ToString())

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums reimbursed, non-deleted return items per supplier and process for the companies and
    ''' obras listed in empresaObra, a comma-separated value read by fn_ListEmpObr. The inner GROUP
    ''' BY includes the return number and planning insumo, which collapses the repeated rows the
    ''' ItemProcSI join produces. The outer query then adds up quantity, price and total per
    ''' supplier and process.
    ''' </summary>
    Public Function ConsultarDevolucoesVinculadoPlanejamentoAgrupFornecedor(empresaObra As String) As UAUADODB.Recordset
        Dim comando As New StringBuilder
        Dim sqlLoader As SqlClientEntity = New SqlClientEntity

        Try
            comando.AppendLine(String.Format("  SELECT CodForn_devm,
                                       nome_pes,
                                       NumProc_idm,
                                       SUM(QtdeDev_idm) AS QtdeDev_idm,
                                       SUM(Preco_idm) AS Preco_idm,
                                       SUM(Total_idm) AS Total_idm
                                FROM
                                  (SELECT CodForn_devm,
                                          nome_pes,
                                          NumProc_idm,
                                          (QtdeDev_idm) AS QtdeDev_idm,
                                          (Preco_idm) AS Preco_idm,
                                          (Total_idm) AS Total_idm
                                   FROM ItensDevolucaoMaterial
                                   INNER JOIN DevolucaoMaterial ON Num_devm = NumDev_idm
                                   INNER JOIN fn_ListEmpObr('{0}', ',') ON Empresa = Empresa_idm
                                   AND obra = Obra_idm
                                   INNER JOIN Pessoas ON Pessoas.cod_pes = DevolucaoMaterial.CodForn_devm
                                   LEFT JOIN Itens_Proc ON ItensDevolucaoMaterial.Empresa_idm = Itens_Proc.Empresa_item
                                   AND ItensDevolucaoMaterial.Obra_idm = Itens_Proc.ObraProc_Item
                                   AND ItensDevolucaoMaterial.NumProc_idm = Itens_Proc.NumProc_Item
                                   AND ItensDevolucaoMaterial.CodInsProc_idm = Itens_Proc.CodInsProc_Item
                                   INNER JOIN InsumosGeral ON InsumosGeral.Cod_ins = ItensDevolucaoMaterial.CodInsProc_idm
                                   LEFT JOIN UnidInsumoGeral uig ON InsumosGeral.Cod_Ins = uig.CodIns_UnIns
                                   AND uig.Padrao_UnIns = 1
                                   INNER JOIN itemprocsi ON NumProc_itsi = NumProc_idm
                                   AND itemprocsi.Empresa_itsi = DevolucaoMaterial.Empresa_devm
                                   AND itemprocsi.Obra_itsi = ItensDevolucaoMaterial.Obra_idm
                                   AND itemprocsi.InsumoProc_itsi = ItensDevolucaoMaterial.CodInsProc_idm
                                   WHERE Operacao_devm = 2
                                     AND Excluido_devm = 0 
                                   GROUP BY CodForn_devm,
                                            nome_pes,
                                            NumProc_idm,
                                            QtdeDev_idm,
                                            Preco_idm,
                                            Total_idm,
                                            InsumoProc_itsi,
                                            NumDev_idm) devolucoes
                                GROUP BY CodForn_devm,
                                         nome_pes,
                                         NumProc_idm", Replace(empresaObra, "'", "''")))

            Return sqlLoader.LoadSqlRecordset(comando.ToString())

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Parses the text as a 64-bit integer in invariant culture and writes it back as plain digits:
    ''' ' -042 ' gives -42. Non-numeric text raises FormatException, values beyond the Long range
    ''' raise OverflowException, and Nothing raises ArgumentNullException. Each of these happens
    ''' before any SQL is built.
    ''' </summary>
    Private Shared Function FormatarNumeroSql(ByVal valor As String) As String
        Return Long.Parse(valor, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Applies FormatarNumeroSql to each comma-separated item, so '12, 7,3' becomes '12,7,3'. An
    ''' empty string splits into one empty item, which fails to parse.
    ''' </summary>
    Private Shared Function FormatarListaNumerosSql(ByVal valores As String) As String
        Return String.Join(",", Array.ConvertAll(valores.Split(","c), AddressOf FormatarNumeroSql))
    End Function

#Region "IDisposable Support"
    ''' <summary>
    ''' Set on the first Dispose. The class holds no resources, so disposing only sets this flag.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Later calls find the flag already set and do nothing.
        If Not Me.disposedValue Then
            Me.disposedValue = True
        End If
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
