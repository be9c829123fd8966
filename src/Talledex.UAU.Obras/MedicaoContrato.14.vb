' Builds SQL statements for contract measurement reports, runs them and returns the results as
' ADODB recordsets. Most public Consultar methods get their text from a private RetornarSQL
' builder and pass it to DAL.SqlClientEntity.LoadSqlRecordset. The advances lookup instead goes
' through Repositorio.AdiantamentoContrato.loadDefaultView and returns that object's DefaultView.
' The physical-progress statement is the largest: it takes each item's quantity and price from the
' current contract or from a history snapshot, then derives previous, current, accumulated and
' remaining figures. Arguments enter the text through String.Format, and each call creates its own
' data-access object.
Imports Talledex.UAU.Comp
Imports UAUADODB
Partial Public Class MedicaoContrato
#Region "SQL's"

#Region "SQL Statement"

#Region "Sql Avanço Físico"
    ''' <summary>
    ''' Assembles the progress statement in two steps. First it chooses the item-source subquery,
    ''' then it embeds that text as placeholder {10} of the main SELECT. casaDecQtde fills the
    ''' scales {0} to {3} of the quantity columns, and casaDecPreco fills {4} to {9} of the value
    ''' and percentage columns. For example, casaDecQtde = 3 turns NUMERIC(18, {0}) into NUMERIC(18,
    ''' 3). Placeholders {11} to {13} take empresa, contrato and medicao without quotes, so medicao
    ''' must be numeric text. ConsultarAvancoFisico supplies it as CStr of an Integer.
    ''' </summary>
    Private Function RetornarSQLAvancoFisico(empresa As Short, contrato As Integer, medicao As String, casaDecQtde As Integer, casaDecPreco As Integer) As String
        ' sqlInnerContratosHist holds the source subquery chosen below, sqlMedicao the statement
        ' as it is assembled, and sql the text returned once assembly finishes.
        Dim sql, sqlInnerContratosHist, sqlMedicao As String
        ' The result picks the source of the item quantity and price below. When it is true, the
        ' contract's current items are used. Otherwise the history snapshot valid at the
        ' measurement date is used. CInt throws if medicao is not numeric text.
        Dim ehUltimaMed = New GerMedicao().VerificaUltimaMedicaoContrato(empresa, contrato, CInt(medicao))

        ' Both branches refer to the outer aliases c, ic and m. Their text is therefore valid only
        ' when placed inside the CROSS APPLY of the main statement and cannot be run on its own.
        If ehUltimaMed Then
            ' This branch must return the same four columns as the history branch (Qtde_itensHist,
            ' Preco_itensHist, totalItem, DtCriacao_ContHist), because the outer query reads them
            ' by name. GETDATE() only fills the date column. Items with zero quantity yield no
            ' row, so the CROSS APPLY drops them from the result.
            sqlInnerContratosHist = "SELECT ich.Qtde_itens AS Qtde_itensHist, ich.Preco_itens AS Preco_itensHist, ich.Qtde_itens * ich.Preco_itens totalItem, GETDATE() AS DtCriacao_ContHist 
                                FROM ItensContrato AS ich
								WHERE Contrato_itens = c.Cod_cont 
								AND Empresa_itens = c.Empresa_cont
                                AND Item_itens = ic.Item_itens AND ich.Qtde_itens > 0"
        Else
            ' TOP 1 with Num_conthist DESC takes the latest snapshot created on or before the
            ' measurement. If no snapshot qualifies, or the item's quantity there is zero, the
            ' CROSS APPLY removes the item.
            sqlInnerContratosHist = "SELECT TOP 1 ich.Qtde_itensHist, ich.Preco_itensHist, ich.Qtde_itensHist * ich.Preco_itensHist totalItem, ch.DtCriacao_ContHist 
								FROM ContratosHist AS ch 
								INNER JOIN ItensContratoHist AS ich 
								ON ich.Empresa_itensHist = ch.Empresa_ContHist
								AND ich.Contrato_itensHist = ch.Cod_ContHist
								AND ich.NumHist_itenshist = ch.Num_conthist
								AND ich.Item_itensHist = ic.Item_itens
								WHERE ch.Cod_ContHist = c.Cod_cont 
								AND ch.Empresa_ContHist = c.Empresa_cont
								AND ch.DtCriacao_ContHist <= m.DtCriacao_med AND ich.Qtde_itensHist > 0
								ORDER BY ch.Num_conthist DESC"
        End If

        ' The CROSS APPLY recomputes each item's total so that units already measured count at
        ' their measured value. It uses totalItem = ((snapshot qty - qty measured up to this
        ' measurement) * snapshot price) + value measured up to this measurement, and then price =
        ' totalItem / qty. Example: qty 100, price 10, with 30 units measured for 330. That gives
        ' totalItem = 70 * 10 + 330 = 1030 and a price of 10.3. A zero divisor is replaced by 1
        ' through NULLIF and ISNULL.
        Try
            ' medicaoAtual sums the item's rows in this measurement, excluding items listed as
            ' material in ItensContratoVinculo. Through UNION ALL it adds the applied quantities
            ' of linked materials, valued at the unit price of the measurement rows they join to.
            ' medicaoAcumAnterior repeats this with < m.Cod_med, so it covers only earlier
            ' measurements. ISNULL turns an item with nothing measured into 0. Example: qty 100,
            ' previous 30 and current 20 give qtdeTotalAcum 50 and qtdeSaldoContrato 50. In
            ' descricao, CR LF pairs and lone CR characters become spaces.
            sqlMedicao = String.Format("SELECT ic.Item_itens item, ic.Unid_itens unidade, historico.Qtde_itensHist qtde, historico.Preco_itensHist preco, historico.totalItem, 
                            REPLACE(REPLACE(ic.Descr_itens, CHAR(13) + CHAR(10), ' '), CHAR(13), ' ') descricao,
			                CAST(ISNULL(medicaoAcumAnterior.Qtde_Item, 0) AS NUMERIC(18, {0})) qtdeItemMedicaoAcumAnterior,
			                CAST(ISNULL(medicaoAtual.Qtde_Item, 0) AS NUMERIC(18, {1})) qtdeItemMedicaoAtual,
			                CAST(ISNULL(medicaoAcumAnterior.Qtde_Item, 0) + ISNULL(medicaoAtual.Qtde_Item, 0) AS NUMERIC(18, {2})) qtdeTotalAcum,
			                CAST(historico.Qtde_itensHist - (ISNULL(medicaoAcumAnterior.Qtde_Item, 0) + ISNULL(medicaoAtual.Qtde_Item, 0)) AS NUMERIC(18, {3})) qtdeSaldoContrato,
			                CAST(ISNULL(medicaoAcumAnterior.Total_Item, 0) AS NUMERIC(18, {4})) totalItemMedicaoAcumAnterior,
			                CAST(ISNULL(medicaoAtual.Total_Item, 0) AS NUMERIC(18, {5})) totalItemMedicaoAtual,
			                CAST(ISNULL(medicaoAcumAnterior.Total_Item, 0) + ISNULL(medicaoAtual.Total_Item, 0) AS NUMERIC(18, {6})) totalItemAcum,
			                CAST(historico.totalItem - (ISNULL(medicaoAcumAnterior.Total_Item, 0) + ISNULL(medicaoAtual.Total_Item, 0)) AS NUMERIC(18, {7})) totalItemSaldoContrato,
			                CAST(CAST(((ISNULL(medicaoAcumAnterior.Total_Item, 0) + ISNULL(medicaoAtual.Total_Item, 0)) / ISNULL(NULLIF(historico.totalItem,0),1)) * 100 AS NUMERIC(18, {8})) AS VARCHAR(18)) + '%' percAcum,
			                CAST(CAST((SUM(ISNULL(medicaoAcumAnterior.Total_Item, 0) + ISNULL(medicaoAtual.Total_Item, 0)) OVER() / SUM(historico.totalItem)  OVER()) * 100 AS NUMERIC(18, {9})) AS VARCHAR(18)) + '%' percAcumTotal, 
                            c.CasaDecQtde_Cont, c.CasaDecPreco_Cont
		                    FROM Contratos AS c
		                    INNER JOIN ItensContrato AS ic 
		                    ON ic.Contrato_itens = c.Cod_cont 
		                    AND ic.Empresa_itens = c.Empresa_cont
		                    INNER JOIN Medicoes AS m 
		                    ON m.Contrato_med = c.Cod_cont 
		                    AND m.Empresa_med = c.Empresa_cont
		                    CROSS APPLY (SELECT Qtde_itensHist,
												totalItem / ISNULL(NULLIF(Qtde_itensHist,0),1) Preco_itensHist,
												totalItem,
												DtCriacao_ContHist
												 FROM (
		                    				SELECT  Qtde_itensHist, 
													Preco_itensHist, 
													((Qtde_itensHist - ISNULL(itensMedicoesGeral.qtdeEmMedicoes, 0)) * Preco_itensHist) + ISNULL(itensMedicoesGeral.totalEmMedicoes, 0) totalItem, 
													DtCriacao_ContHist 
											 FROM ({10}
												) historico
											 OUTER APPLY (SELECT SUM(im.Qtde_Item) qtdeEmMedicoes, SUM(im.Total_Item) totalEmMedicoes
														  FROM ItensMedicao AS im
														  WHERE im.Empresa_Item = c.Empresa_cont
														  AND im.Contrato_Item = c.Cod_cont
														  AND im.ItensCont_Item = ic.Item_itens
														  AND im.CodMed_Item <= m.Cod_med) itensMedicoesGeral
										) historico
								) historico
                            OUTER APPLY (SELECT SUM(medicaoAtual.Qtde_Item) Qtde_Item, SUM(medicaoAtual.PrecoUnit_Item) PrecoUnit_Item, SUM(medicaoAtual.Total_Item) Total_Item 
                                            FROM ( SELECT SUM(im.Qtde_Item) Qtde_Item, SUM(im.PrecoUnit_Item) PrecoUnit_Item, SUM(im.Total_Item) Total_Item  
							                        FROM ItensMedicao AS im
							                        WHERE im.Empresa_Item = ic.Empresa_itens
							                        AND im.Contrato_Item = ic.Contrato_itens
							                        AND im.CodMed_Item = m.Cod_med
							                        AND im.ItensCont_Item = ic.Item_itens
							                        AND NOT EXISTS (SELECT NULL
												                    FROM ItensContratoVinculo AS icv 
												                    WHERE icv.Empresa_icv = im.Empresa_Item
												                    AND icv.Contrato_icv = im.Contrato_Item
												                    AND icv.ItemMat_icv = im.ItensCont_Item)
							                    UNION ALL
							                    SELECT SUM(icva.QtdeAplic_icva) Qtde_Item, SUM(im.PrecoUnit_Item) PrecoUnit_Item, SUM(icva.QtdeAplic_icva * im.PrecoUnit_Item) Total_Item
							                    FROM ItensContratoVinculoAcomp AS icva
							                    INNER JOIN ItensContratoVinculo AS icv ON icv.Num_icv = icva.NumIcv_icva
							                    INNER JOIN AcompExecContrato AS aec
							                    ON aec.Empresa_aec = icva.Empresa_icva 
							                    AND aec.Contrato_aec = icva.Contrato_icva 
							                    AND aec.Cod_aec = icva.CodMatAec_icva
							                    AND aec.CodMed_aec <= m.Cod_med
							                    INNER JOIN ItensMedicao AS im
							                    ON im.Empresa_Item = aec.Empresa_aec
							                    AND im.Contrato_Item = aec.Contrato_aec
							                    AND im.CodMed_Item = aec.CodMed_aec
							                    AND im.ItensCont_Item = aec.Item_aec
							                    INNER JOIN AcompExecContrato AS aec2 
							                    ON aec2.Empresa_aec = icva.Empresa_icva 
							                    AND aec2.Contrato_aec = icva.Contrato_icva 
							                    AND aec2.Cod_aec = icva.CodAec_icva
							                    AND aec2.CodMed_aec = m.Cod_med
							                    WHERE icva.Empresa_icva = m.Empresa_med
							                    AND icva.Contrato_icva = m.Contrato_med
							                    AND icv.ItemMat_icv = ic.Item_itens
                                            ) medicaoAtual ) medicaoAtual
		                    OUTER APPLY (SELECT SUM(medicaoAcumAnterior.Qtde_Item) Qtde_Item, SUM(medicaoAcumAnterior.PrecoUnit_Item) PrecoUnit_Item, SUM(medicaoAcumAnterior.Total_Item) Total_Item 
                                            FROM ( SELECT SUM(im.Qtde_Item) Qtde_Item, SUM(im.PrecoUnit_Item) PrecoUnit_Item, SUM(im.Total_Item) Total_Item  
							                        FROM ItensMedicao AS im
							                        WHERE im.Empresa_Item = ic.Empresa_itens
							                        AND im.Contrato_Item = ic.Contrato_itens
							                        AND im.CodMed_Item < m.Cod_med
							                        AND im.ItensCont_Item = ic.Item_itens
							                        AND NOT EXISTS (SELECT NULL
							                                    FROM ItensContratoVinculo AS icv 
							                                    WHERE icv.Empresa_icv = im.Empresa_Item
											                    AND icv.Contrato_icv = im.Contrato_Item
											                    AND icv.ItemMat_icv = im.ItensCont_Item)
							                    UNION ALL
							                    SELECT SUM(icva.QtdeAplic_icva) Qtde_Item, SUM(im.PrecoUnit_Item) PrecoUnit_Item, SUM(icva.QtdeAplic_icva * im.PrecoUnit_Item) Total_Item
							                    FROM ItensContratoVinculoAcomp AS icva
							                    INNER JOIN ItensContratoVinculo AS icv ON icv.Num_icv = icva.NumIcv_icva
							                    INNER JOIN AcompExecContrato AS aec
							                    ON aec.Empresa_aec = icva.Empresa_icva 
							                    AND aec.Contrato_aec = icva.Contrato_icva 
							                    AND aec.Cod_aec = icva.CodMatAec_icva
							                    AND aec.CodMed_aec < m.Cod_med
							                    INNER JOIN ItensMedicao AS im
							                    ON im.Empresa_Item = aec.Empresa_aec
							                    AND im.Contrato_Item = aec.Contrato_aec
							                    AND im.CodMed_Item = aec.CodMed_aec
							                    AND im.ItensCont_Item = aec.Item_aec
							                    INNER JOIN AcompExecContrato AS aec2 
							                    ON aec2.Empresa_aec = icva.Empresa_icva 
							                    AND aec2.Contrato_aec = icva.Contrato_icva 
							                    AND aec2.Cod_aec = icva.CodAec_icva
							                    AND aec2.CodMed_aec < m.Cod_med  
							                    WHERE icva.Empresa_icva = m.Empresa_med
							                    AND icva.Contrato_icva = m.Contrato_med
							                    AND icv.ItemMat_icv = ic.Item_itens
                                            ) medicaoAcumAnterior ) medicaoAcumAnterior	             
		                    WHERE ic.Empresa_itens = {11}
		                    AND ic.Contrato_itens = {12}
		                    AND m.Cod_med = {13}",
                                           New Object() {casaDecQtde, casaDecQtde, casaDecQtde, casaDecQtde, casaDecPreco, casaDecPreco, casaDecPreco,
                                               casaDecPreco, casaDecPreco, casaDecPreco, sqlInnerContratosHist, empresa, contrato, medicao})

            ' This is appended after the final WHERE, so it extends that clause with AND. It stays
            ' off for the last measurement, because there the date is GETDATE() and would usually
            ' be later than DtCriacao_med, rejecting every row.
            If Not ehUltimaMed Then
                ' historico here is the alias of the outer CROSS APPLY. DtCriacao_ContHist reaches
                ' it from the inner snapshot query, because each nested SELECT passes that column
                ' up.
                sqlMedicao &= " AND historico.DtCriacao_ContHist <= m.DtCriacao_med"
            End If

            ' sql is assigned only after the text is complete. If anything above raises an
            ' exception, control leaves through Throw before this line.
            sql = sqlMedicao
        Catch ex As Exception
            ' Throw without an argument rethrows with the original stack trace. Every catch in
            ' this class only rethrows.
            Throw
        End Try
        ' The text is only built here and never executed. ConsultarAvancoFisico is the method that
        ' runs it.
        Return sql
    End Function

    ''' <summary>
    ''' Returns one row per contract item with a valid quantity for the given measurement.
    ''' casaDecQtde and casaDecPreco set the NUMERIC scale of the quantity and money columns.
    ''' </summary>
    Public Function ConsultarAvancoFisico(empresa As Short, contrato As Integer, medicao As Integer, casaDecQtde As Integer, casaDecPreco As Integer) As Recordset
        ' Each call creates a new data-access object, so this method keeps nothing between calls.
        Dim daoApl As New DAL.SqlClientEntity
        ' The empty initial value is replaced by the builder's result before it is used.
        Dim sql As String = String.Empty

        ' Exceptions from building the text and from LoadSqlRecordset reach the same catch and are
        ' rethrown unchanged.
        Try
            ' The builder takes the measurement as text, so the integer is converted here.
            sql = RetornarSQLAvancoFisico(empresa, contrato, CStr(medicao), casaDecQtde, casaDecPreco)
            ' The WHERE requires m.Cod_med to equal medicao, and Medicoes is joined on the same
            ' company and contract. A measurement number that does not belong to this contract
            ' therefore yields an empty result instead of an error.
            Return daoApl.LoadSqlRecordset(sql)
        Catch ex As Exception
            ' Rethrowing keeps the original exception type and stack for the caller.
            Throw
        End Try
    End Function
#End Region

#Region "Procedimento de Adiantamento - Medição"
    ''' <summary>
    ''' Lists the advances linked to one measurement, with process, supplier and payment data,
    ''' ordered by advance number.
    ''' </summary>
    Public Function ConsultarProcessosAdiantamentoMedicao(empresa As Short, obra As String, contrato As Integer, medicao As Integer) As Recordset
        ' The statement is written inline rather than by a RetornarSQL builder. It runs through
        ' Repositorio.AdiantamentoContrato instead of DAL.SqlClientEntity, so the result is
        ' whatever that repository exposes as DefaultView after loading.
        Try
            ' contrato and medicao filter only VincAdiantMedicao. The process subquery TAB is
            ' filtered by empresa and obra and joined on Obra_Proc = AD.Obra_AdCont, so an advance
            ' whose Obra_AdCont differs from obra finds no TAB row and is dropped by the INNER
            ' JOIN. The INNER JOIN with PESSOAS likewise drops an advance whose supplier code has
            ' no person row.
            Dim daoAd As New Repositorio.AdiantamentoContrato
            ' Doubling each single quote keeps a work code containing an apostrophe inside the
            ' quoted literals '{1}', '{3}' and '{5}'.
            Dim obraSql As String = Replace(obra, "'", "''")
            ' TAB merges open processes (Dados_Proc with their parcels) and paid ones
            ' (ContasPagas). The outer GROUP BY uses MAX so each process and supplier yields a
            ' single row. DataPagamento comes only from ContasPagas, since the first part supplies
            ' NULL and MAX ignores NULL. The acsm OUTER APPLY sums only non-zero excess values.
            ' With none, the SUM is NULL and the select turns it into 0. The array repeats empresa
            ' and obraSql because {0} to {5} are three pairs for the three inner filters. {6} to
            ' {8} filter the link table itself.
            daoAd.loadDefaultView(String.Format("SELECT Empresa_AdMed,
                                            Contrato_AdMed,
                                            NumAdiant_AdMed,
                                            CodMed_AdMed,
                                            Valor_AdMed,
                                            CodMedOrigem_AdMed,
                                            Pessoas.Nome_Pes,
                                            TAB.ChqNome_Proc,
                                            AD.Obra_AdCont,
                                            AD.NumProc_AdCont,
                                            ISNULL(acsm.ValorExcedente_AdSiMed, 0) ValorExcedente_AdSiMed,
                                            DocFiscal_Proc,
                                            ISNULL(VlDocFisc_Proc,0) AS VlDocFisc_Proc,  
                                            TipoDoc_Proc,
                                            cpf_pes,
                                            cod_pes,
                                            DataPagamento
                                    FROM   VincAdiantMedicao
                                            INNER JOIN AdiantamentoContrato AD
                                                ON  (Empresa_AdMed = AD.Empresa_AdCont)
                                                AND (Contrato_AdMed = AD.Contrato_AdCont)
                                                AND (NumAdiant_AdMed = AD.Num_AdCont)
                                            INNER JOIN (
                                                    SELECT Empresa_Proc,
                                                            Obra_Proc,
                                                            Num_Proc,
                                                            CodForn_Proc,
                                                            MAX(ChqNome_Proc)  AS ChqNome_Proc,
                                                            MAX(DocFiscal_Proc) AS DocFiscal_Proc,
                                                            MAX(VlDocFisc_Proc) AS VlDocFisc_Proc,
                                                            MAX(TipoDoc_Proc) AS TipoDoc_Proc,
                                                            MAX(DataPagamento) AS DataPagamento
                                                    FROM   (
                                                                SELECT Dados_Proc.Empresa_Proc,
                                                                        Dados_Proc.Obra_Proc,
                                                                        Dados_Proc.Num_Proc,
                                                                        Dados_Proc.CodForn_Proc,
                                                                        Parc_Proc.ChqNome_Proc,
                                                                        MAX(Parc_Proc.DocFiscal_Proc) AS DocFiscal_Proc,
                                                                        MAX(Parc_Proc.VlDocFisc_Proc) AS VlDocFisc_Proc,
                                                                        dados_proc.TipoDoc_Proc,
                                                                        NULL DataPagamento
                                                                FROM   Dados_Proc
                                                                        LEFT JOIN Parc_Proc
                                                                            ON  Dados_Proc.Empresa_Proc = Parc_Proc.Empresa_Proc
                                                                            AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc
                                                                            AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc
                                                                WHERE  Dados_Proc.Empresa_Proc = {0}
                                                                        AND Dados_Proc.Obra_Proc = '{1}'
                                                                        AND StatusParc_Proc <> 2
                                                                GROUP BY
                                                                        Dados_Proc.Empresa_Proc,
                                                                        Dados_Proc.Num_Proc,
                                                                        Dados_Proc.Obra_Proc,
                                                                        Dados_Proc.CodForn_Proc,
                                                                        Parc_Proc.ChqNome_Proc,
                                                                        dados_proc.TipoDoc_Proc
                                                                UNION
                                                                ALL  SELECT CP.Empresa_Pag,
                                                                            CP.ObraProc_Pag,
                                                                            CP.NumProc_Pag,
                                                                            CP.CodForn_Pag,
                                                                            CP.ChqNome_Pag,
                                                                            MAX(CP.NumFiscal_Pag) AS DocFiscal_Proc,
                                                                            MAX(CP.DocFiscal_Pag) AS VlDocFisc_Proc,
                                                                            CP.TipoProc_Pag,
                                                                            MAX(cp.DataEmissao_Pag) AS dataPagamento
                                                                    FROM   ContasPagas CP
                                                                    WHERE  CP.Empresa_Pag = {2}
                                                                            AND CP.ObraProc_Pag = '{3}'
                                                                    GROUP BY
                                                                            CP.Empresa_Pag,
                                                                            CP.ObraProc_Pag,
                                                                            CP.NumProc_Pag,
                                                                            CP.CodForn_Pag,
                                                                            CP.ChqNome_Pag,
                                                                            cp.TipoProc_Pag
                                                            )                  AS Dados
                                                    GROUP BY
                                                            Empresa_Proc,
                                                            Obra_Proc,
                                                            Num_Proc,
                                                            CodForn_Proc
                                                ) TAB
                                                ON  Empresa_Proc = AD.Empresa_AdCont
                                                AND Obra_Proc = AD.Obra_AdCont
                                                AND Num_Proc = AD.NumProc_AdCont
                                            INNER JOIN PESSOAS WITH(NOLOCK)
                                                ON  Cod_Pes = CodForn_Proc
                                            LEFT JOIN (
                                                    SELECT pv.Empresa_PrVinc,
                                                            pv.Obra_PrVinc,
                                                            pv.NumProcVinc_PrVinc,
                                                            ac.Contrato_AdCont,
                                                            MAX(ac.Num_AdCont) AS AdiantPai
                                                    FROM   ProcVinc pv
                                                            INNER JOIN AdiantamentoContrato ac
                                                                ON  pv.Empresa_PrVinc = ac.Empresa_AdCont
                                                                AND pv.Obra_PrVinc = ac.Obra_AdCont
                                                                AND pv.NumProc_PrVinc = ac.NumProc_AdCont
                                                    WHERE  Empresa_PrVinc = {4}
                                                            AND Obra_PrVinc = '{5}'
                                                    GROUP BY
                                                            pv.Empresa_PrVinc,
                                                            pv.Obra_PrVinc,
                                                            pv.NumProcVinc_PrVinc,
                                                            ac.Contrato_AdCont
                                                )  AS AdiantProcVinc
                                                ON  AdiantProcVinc.Empresa_PrVinc = ad.Empresa_AdCont
                                                AND AdiantProcVinc.Obra_PrVinc = ad.Obra_AdCont
                                                AND AdiantProcVinc.NumProcVinc_PrVinc = ad.NumProc_AdCont
                                                AND AdiantProcVinc.Contrato_AdCont = ad.Contrato_AdCont
                                            OUTER APPLY (
                                        SELECT SUM(acsm.ValorExcedente_AdSiMed) ValorExcedente_AdSiMed
                                        FROM   AdContSiMed AS acsm
                                        WHERE  acsm.Empresa_AdSiMed = VincAdiantMedicao.Empresa_AdMed
                                                AND acsm.Contrato_AdSiMed = VincAdiantMedicao.Contrato_AdMed
                                                AND acsm.CodMed_AdSiMed = VincAdiantMedicao.CodMed_AdMed
                                                AND acsm.NumAdiantVinc_AdSiMed = VincAdiantMedicao.NumAdiant_AdMed
                                                AND ISNULL(acsm.ValorExcedente_AdSiMed, 0) <> 0
                                    ) acsm
                                    WHERE  Empresa_AdMed = {6}
                                            AND Contrato_AdMed = {7}
                                            AND CodMed_AdMed = {8}
                                    ORDER BY
                                            NumAdiant_AdMed ",
                                           New Object() {empresa, obraSql, empresa, obraSql, empresa, obraSql, empresa, contrato, medicao}))
            ' The rows are read back from the view filled by loadDefaultView above.
            Return daoAd.DefaultView
        Catch ex As Exception
            ' The caller receives the original exception from the repository or from
            ' String.Format.
            Throw
        End Try
    End Function
#End Region

#Region "Dados do contrato"
    ''' <summary>
    ''' Returns the contract with its contractor's name, e-mail, type and code. The INNER JOIN means
    ''' no row is returned when the contract does not exist or its CodPes_cont has no matching
    ''' person.
    ''' </summary>
    Public Function ConsultarInfoContrato(empresa As Short, contrato As Integer) As Recordset
        ' Follows the same pattern as ConsultarAvancoFisico: a fresh DAL.SqlClientEntity per call
        ' and a separate private builder for the text.
        Dim daoApl As New DAL.SqlClientEntity
        Dim sql As String = String.Empty

        Try
            ' The builder only formats text. Any database error surfaces on the next line, from
            ' LoadSqlRecordset.
            sql = RetornarSQLInfoContrato(empresa, contrato)
            ' The Cod_pes column of the returned row is the person code that ConsultarTelefone and
            ' ConsultarPessoaJuridica take as codPes.
            Return daoApl.LoadSqlRecordset(sql)
        Catch ex As Exception
            ' Rethrowing leaves handling of a failed query to the caller.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' empresa and contrato are numeric, so they are placed in the text without quotes.
    ''' </summary>
    Private Function RetornarSQLInfoContrato(empresa As Short, contrato As Integer) As String
        ' The catch can only rethrow whatever String.Format raises while placing the two numbers.
        Try
            ' Column names are unqualified, so each must exist in only one of Contratos and
            ' pessoas, or SQL Server rejects the statement as ambiguous. Filtering on both
            ' empresa_cont and cod_cont limits the result to at most the rows of that single
            ' contract key.
            Return String.Format("SELECT  Empresa_cont, Obra_cont, objeto_cont, nome_pes, Email_pes, Tipo_pes, Cod_pes 
                    From Contratos INNER JOIN pessoas 
                    ON CodPes_cont = cod_pes 
                    WHERE empresa_cont = {0} AND cod_cont = {1}", empresa, contrato)
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Telfone do contratado"
    ''' <summary>
    ''' codPes is the person code, Cod_pes, the value ConsultarInfoContrato returns for the
    ''' contractor. The result can hold several rows, one per phone, or none.
    ''' </summary>
    Public Function ConsultarTelefone(codPes As Integer) As Recordset
        ' As in the other Consultar methods, the text comes from a private builder and runs on a
        ' new data-access object.
        Dim daoApl As New DAL.SqlClientEntity
        Dim sql As String = String.Empty

        Try
            ' codPes is an Integer, so the builder places it in the SQL as a bare number.
            sql = RetornarSQLConsultaTelefone(codPes)
            ' The recordset may hold several phone rows, and the order is not fixed because the
            ' statement has no ORDER BY.
            Return daoApl.LoadSqlRecordset(sql)
        Catch ex As Exception
            ' Errors from the builder or the query pass to the caller unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the phone lookup for one person. SELECT * returns every PesTel column, so callers
    ''' read fields by name and the column set follows the table's definition.
    ''' </summary>
    Private Function RetornarSQLConsultaTelefone(codPes As Integer) As String
        ' The parentheses around the OR conditions keep the type filter from overriding the
        ' Pes_tel = {0} condition. Without them, rows of type 1 or 4 belonging to any person would
        ' match.
        Try
            ' Only phones whose Tipo_tel is 0, 1 or 4 are returned. Other types are excluded.
            Return String.Format("SELECT * FROM PesTel WHERE Pes_tel = {0}
                    AND (Tipo_tel = 0 OR Tipo_tel = 1 OR Tipo_tel = 4)", codPes)
        Catch ex As Exception
            ' Only rethrows, in line with the other builders.
            Throw
        End Try
    End Function
#End Region

#Region "Cnpj do contratado"
    ''' <summary>
    ''' Returns the PesJur row for the person, or an empty recordset when the person has none.
    ''' </summary>
    Public Function ConsultarPessoaJuridica(codPes As Integer) As Recordset
        ' A new DAL.SqlClientEntity is created per call, matching the other lookups.
        Dim daoApl As New DAL.SqlClientEntity
        Dim sql As String = String.Empty

        Try
            ' The same person code used for the phone lookup is passed through unchanged.
            sql = RetornarSQLPessoaJuridica(codPes)
            ' Whether a row comes back depends only on PesJur having an entry for this code.
            Return daoApl.LoadSqlRecordset(sql)
        Catch ex As Exception
            ' Exceptions are rethrown with their original stack.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the PesJur lookup. As with the phone query, SELECT * makes the recordset's columns
    ''' follow the table's definition.
    ''' </summary>
    Private Function RetornarSQLPessoaJuridica(codPes As Integer) As String
        Try
            ' Cod_pj is matched against the same person code used for the phones.
            Return String.Format("SELECT * FROM PesJur WHERE Cod_pj = {0}", codPes)
        Catch ex As Exception
            ' Rethrows whatever String.Format raises, as every catch in this class does.
            Throw
        End Try
    End Function
#End Region

#End Region

#End Region
End Class
