' Builds a temporary table, named by dadosEvento.tabelaNotasFiscais, that holds retained-tax
' totals for each entry invoice and payment date where the beneficiary person has tipo_pes 1. Any
' table of that name is dropped first, because the main statement is a SELECT ... INTO and cannot
' create a table that already exists. The query text is built in one StringBuilder and run through
' NotasFiscaisEnt.ExecuteSql. It gathers IRRF rows and PIS/COFINS/CSLL rows, turns them into one
' column per tax type, and drops payments that already have an accepted event. SCP identifiers and
' partner percentages are then joined in.
Imports Talledex.UAU.BaseDados
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Repositorio
Imports System.Text

Namespace EFDREINF.Gerenciadoras
Partial Public Class GerEventosEFDReinf : Implements IDisposable
    ''' <summary>
    ''' empresasGrupo is pasted as-is inside IN (...), so it must be a comma-separated list of
    ''' company codes, and an empty string makes the SQL invalid. When gerando is False, payments
    ''' whose latest event was excluded are also kept. The function returns True when the statement
    ''' runs and otherwise rethrows the error.
    ''' </summary>
    Private Function CriarTabTempNFPagtoBeneficiarioPJ(dadosEvento As DadosBaseEvento, gerando As Boolean, empresasGrupo As String) As Boolean
        ' This is set only after both statements succeed, and the Catch rethrows, so the caller
        ' never receives False.
        Dim lRetorno As Boolean

        ' The same builder first holds the DROP statement and is then cleared and reused for the
        ' main query.
        Dim sSQL As New StringBuilder
        ' This instance is used only to run raw SQL, twice in this method.
        Dim nfENT As New NotasFiscaisEnt

        Try

            ' Both {0} placeholders take the same table name. The existence check lets this run on
            ' the first call and on every repeat call without failing.
            sSQL.AppendFormat("IF OBJECT_ID('tempdb.dbo.{0}') IS NOT NULL BEGIN DROP TABLE {0} END", dadosEvento.tabelaNotasFiscais)
            nfENT.ExecuteSql(sSQL.ToString)

            NotificacaoEFDReinf.onExecutarAcao("Buscando pagamentos pessoa jurídica  - Evento: " & dadosEvento.CodigoEvento.ToString & "... ")

            ' Without this Clear, the DROP text would be prepended to the SELECT ... INTO.
            sSQL.Clear()

            ' The outer query groups tabDados by invoice, beneficiary, nature code and payment
            ' date, and spreads the per-tax rows across fixed columns.
            sSQL.AppendLine("SELECT EmpresaEscr_nfe, Empresa_nfe, Num_nfe, tipo, tpInscEstab, nrInscEstab, Beneficiario, NomeBeneficiario, ISNULL(NatRend, '') AS NatRend, DataPagamento, ValTotalBruto AS TotalNota, ")
            ' TipoImposto_imp 0, 2, 3 and 4 feed the IRRF, PIS, COFINS and CSLL columns. ELSE NULL
            ' makes a tax with no rows come out as NULL rather than 0. For example, an invoice
            ' with one IRRF row of base 1000 and tax 15 and no PIS row gives ValBaseIRRF 1000,
            ' ValImpIRRF 15 and ValBasePIS NULL.
            sSQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 0 THEN ValBaseCalculo ELSE NULL END) AS ValBaseIRRF, ")
            sSQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 0 THEN TotalImposto ELSE NULL END) As ValImpIRRF, ")
            sSQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 2 THEN ValBaseCalculo ELSE NULL END) As ValBasePIS, ")
            sSQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 2 THEN TotalImposto ELSE NULL END) As ValImpPIS, ")
            sSQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 3 THEN ValBaseCalculo ELSE NULL END) As ValBaseCOFINS, ")
            sSQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 3 THEN TotalImposto ELSE NULL END) As ValImpCOFINS, ")
            sSQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 4 THEN ValBaseCalculo ELSE NULL END) As ValBaseCSLL, ")
            sSQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 4 THEN TotalImposto ELSE NULL END) As ValImpCSLL, ")
            ' For types 11 and 12 the base uses MAX while the tax uses SUM. If both rows carry
            ' base 1000, with tax 10 and tax 5, the result is base 1000 and tax 15 rather than
            ' base 2000.
            sSQL.AppendLine("	MAX(CASE WHEN TipoImposto_imp In(11, 12) THEN ValBaseCalculo ELSE NULL END) As ValBaseAgregado, ")
            sSQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp In(11, 12) THEN TotalImposto ELSE NULL END) As ValImpAgregado, ")
            sSQL.AppendLine("    tabEntidadesLigadas.IdentificadorSCP_efisc AS nrInscSCP, ")
            ' percSCP is filled only when NatRend is '12001' and the invoice company matched a
            ' linked entity with an SCP identifier. tipoDado is always 0 for rows built here.
            sSQL.AppendLine("    CASE WHEN NatRend = '12001' AND tabEntidadesLigadas.IdentificadorSCP_efisc IS NOT NULL THEN ParteSocios.PorcCota_css ELSE NULL END AS percSCP, 0 as tipoDado, ")
            ' These columns are empty strings on every row this query writes.
            sSQL.AppendLine("    '' AS NumDocTransf, '' AS DataTransf,'' AS BancoDebTransf,'' AS ContaDebTransf, '' AS RendimentoExterno ")
            ' SELECT ... INTO creates the table from the column list above, which is why the DROP
            ' at the start must run first.
            sSQL.AppendLine(String.Format("INTO {0} ", dadosEvento.tabelaNotasFiscais))
            sSQL.AppendLine("FROM ( ")

            ' Every row gets dadosEvento.CodigoEmpresa as EmpresaEscr_nfe, whichever company of
            ' empresasGrupo wrote the invoice.
            sSQL.AppendLine(String.Format("		SELECT {0} As EmpresaEscr_nfe, NatRend, Tipo, Beneficiario, NomeBeneficiario, DataPagamento, Empresa_nfe, Num_nfe, ValTotalBruto, ", dadosEvento.CodigoEmpresa))
            ' When TotalImposto is zero or negative, both the base and the tax become NULL, so
            ' rows with nothing retained add nothing to the column sums above.
            sSQL.AppendLine("	 		CASE WHEN TotalImposto > 0 THEN ValBaseCalculo ELSE NULL END AS ValBaseCalculo, ")
            sSQL.AppendLine("	 		CASE WHEN TotalImposto > 0 THEN TotalImposto ELSE NULL END AS TotalImposto, ")
            sSQL.AppendLine("	 		Estabelecimento.CNPJ_Nfee AS nrInscEstab, TipoImposto.TipoImposto_imp, ")
            ' TipoPes_Nfee 0 maps to 2 and 1 maps to 1. Any other value gives a NULL tpInscEstab.
            sSQL.AppendLine("	 		CASE Estabelecimento.TipoPes_Nfee WHEN 0 THEN 2 WHEN 1 THEN 1 END As tpInscEstab, NotasFiscaisPagamento.CodPes_nfe ")
            sSQL.AppendLine("	 	FROM ( ")
            ' This is the first branch: IRRF per invoice, dated by the invoice's earliest
            ' qualifying date, which is computed below.
            sSQL.AppendLine("	 			SELECT NatRend, Tipo_pes AS Tipo, Cpf_pes AS Beneficiario, nome_pes AS NomeBeneficiario, SUM(ValBaseCalculo) AS ValBaseCalculo, ")
            sSQL.AppendLine("	 				SUM(ValImpostoIRRF) AS TotalImposto, DataEmis_nfe AS DataPagamento, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, ")
            sSQL.AppendLine("	 				NotasFiscaisEnt.CodPes_nfe, NumCimp, ValTotalBruto ")
            sSQL.AppendLine("	 			FROM ( ")
            ' This UNION merges invoices reached through provisioned installments with invoices
            ' reached through paid accounts, and removes identical rows.
            sSQL.AppendLine("	 					SELECT NotasFiscaisEnt.Empresa_nfe,NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, ")
            sSQL.AppendLine("	 						NotasFiscaisEnt.CodPes_nfe, NotasFiscaisEnt.Especie_nfe,  MIN(NotasFiscaisEnt.DataEmis_nfe) AS DataEmis_nfe, ")
            sSQL.AppendLine("	 						NotasFiscaisEnt.NatRend, NotasFiscaisEnt.Obra_nfe ")
            sSQL.AppendLine("	 					FROM ( ")
            sSQL.AppendLine("	 						SELECT NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe, ")
            sSQL.AppendLine("	 							NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.DataEmis_nfe, NotasFiscaisEnt.Tipo_nfe, ")
            sSQL.AppendLine("	 							NotasFiscaisEnt.CodigoTnrr_nfe AS NatRend, NotasFiscaisEnt.Obra_nfe ")
            ' In the provision path, the invoice must be an 'NF', must be flagged for REINF, and
            ' must have an issue date inside the month.
            sSQL.AppendLine("	 						FROM Parc_Proc ")
            sSQL.AppendLine("							INNER JOIN Dados_Proc")
            sSQL.AppendLine("								ON Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc ")
            sSQL.AppendLine("								AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc ")
            sSQL.AppendLine("								AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc ")
            sSQL.AppendLine("	 						INNER JOIN Notfisc_Proc ")
            sSQL.AppendLine("								ON Parc_Proc.Empresa_proc = Notfisc_Proc.Empresa_proc ")
            sSQL.AppendLine("	  							AND Parc_Proc.Obra_Proc = Notfisc_Proc.Obra_Proc ")
            sSQL.AppendLine("	  							AND Parc_Proc.Num_Proc = Notfisc_Proc.Num_Proc ")
            sSQL.AppendLine("	  							AND Parc_Proc.NumParc_Proc = Notfisc_Proc.NumParc_Proc ")
            sSQL.AppendLine("	 						INNER JOIN NotasFiscaisEnt ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe ")
            sSQL.AppendLine("	  							AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe ")
            sSQL.AppendLine("	 						WHERE Parc_Proc.ProvParc_Proc = 1 ")
            sSQL.AppendLine("								AND Dados_Proc.TipoDoc_Proc <> 3 -- DESCONTO VINCULADO ")
            sSQL.AppendLine("	  							AND NotasFiscaisEnt.Status_nfe = 1 ")
            sSQL.AppendLine("	  							AND NotasFiscaisEnt.Tipo_nfe IN(1, 2) ")
            sSQL.AppendLine("								AND NotasFiscaisEnt.Especie_nfe = 'NF'")
            sSQL.AppendLine("                                And NotasFiscaisEnt.EnviarSPEDReinf_nfe = 1 ")
            sSQL.AppendLine(String.Format("	  		    				AND NotasFiscaisEnt.DataEmis_nfe BETWEEN '{0}' AND '{1}' ", dadosEvento.DataInicioMes, dadosEvento.DataFimMes))
            sSQL.AppendLine(String.Format("	 							AND NotasFiscaisEnt.EmpresaEscr_nfe IN ({0}) ", empresasGrupo))
            sSQL.AppendLine("	 						UNION ")
            sSQL.AppendLine("	 						SELECT NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe, ")
            sSQL.AppendLine("	 							NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.Num_nfe, ")
            ' In the payment path, an 'NF' whose payment has ProvisaoProc_Pag 0 takes the
            ' payment's issue date, and any other 'NF' keeps the invoice date. Other kinds of
            ' document always take the payment date. This path has no date filter of its own.
            sSQL.AppendLine("								CASE NotasFiscaisEnt.Especie_nfe ")
            sSQL.AppendLine("									WHEN 'NF' THEN ")
            sSQL.AppendLine("										CASE ContasPagas.ProvisaoProc_Pag ")
            sSQL.AppendLine("											WHEN 0 THEN ContasPagas.DataEmissao_Pag ")
            sSQL.AppendLine("	 										ELSE NotasFiscaisEnt.DataEmis_nfe ")
            sSQL.AppendLine("										END ")
            sSQL.AppendLine("									ELSE ContasPagas.DataEmissao_Pag ")
            sSQL.AppendLine("	 							END AS DataEmis_nfe, NotasFiscaisEnt.Tipo_nfe, NotasFiscaisEnt.CodigoTnrr_nfe AS NatRend, NotasFiscaisEnt.Obra_nfe ")
            sSQL.AppendLine("	 						FROM ContasPagas ")
            sSQL.AppendLine("	 						INNER JOIN Notfisc_Proc ON Notfisc_Proc.Empresa_proc = ContasPagas.Empresa_pag ")
            sSQL.AppendLine("	  							AND Notfisc_Proc.Obra_Proc = ContasPagas.ObraProc_Pag ")
            sSQL.AppendLine("	  							AND Notfisc_Proc.Num_Proc = ContasPagas.NumProc_Pag ")
            sSQL.AppendLine("	  							AND Notfisc_Proc.NumParc_Proc = ContasPagas.NumParc_Pag ")
            sSQL.AppendLine("	 						INNER JOIN NotasFiscaisEnt ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe ")
            sSQL.AppendLine("	  							AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe ")
            sSQL.AppendLine("	 						WHERE NotasFiscaisEnt.Status_nfe = 1 ")
            sSQL.AppendLine("	  							AND NotasFiscaisEnt.Tipo_nfe IN(1, 2) ")
            sSQL.AppendLine("								And NotasFiscaisEnt.EnviarSPEDReinf_nfe = 1 ")
            sSQL.AppendLine(String.Format("	 							AND NotasFiscaisEnt.EmpresaEscr_nfe IN ({0}) ", empresasGrupo))
            sSQL.AppendLine("								AND ContasPagas.TipoProc_Pag <> 3 -- DESCONTO VINCULADO ")
            sSQL.AppendLine("	 						) AS NotasFiscaisEnt ")
            ' Grouping folds each invoice to its earliest date, and HAVING keeps the invoice only
            ' if that date is in the month. For example, an invoice paid on the 10th and the 25th
            ' yields a single row dated the 10th.
            sSQL.AppendLine("	 					GROUP BY NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe, ")
            sSQL.AppendLine("	 						NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.NatRend, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe ")
            sSQL.AppendLine(String.Format("	 						HAVING MIN(NotasFiscaisEnt.DataEmis_nfe) BETWEEN '{0}' AND '{1}' ", dadosEvento.DataInicioMes, dadosEvento.DataFimMes))
            sSQL.AppendLine("	 			) AS NotasFiscaisEnt ")
            sSQL.AppendLine("	 			INNER JOIN ( ")
            ' IRRF values, code link (NumCimp) and gross service total come from the service
            ' totals row of the invoice.
            sSQL.AppendLine("	 						SELECT Empresa_nfets, NumNfe_nfets, ValIRRF_nfets AS ValImpostoIRRF, CodImpostoIRRF_nfets AS CodImpostoIRRF, ")
            sSQL.AppendLine("	 							ValBaseCalculoIRRF_nfets AS ValBaseCalculo, NumCimpIRRF_nfets AS NumCimp, ValTotServ_nfets AS ValTotalBruto ")
            sSQL.AppendLine("	 						FROM  NotaFiscalEntTotalServico ")
            sSQL.AppendLine("	 						LEFT JOIN NotaFiscalEntTotalProduto ON NotaFiscalEntTotalServico.Empresa_nfets = NotaFiscalEntTotalProduto.Empresa_nfetp ")
            sSQL.AppendLine("	 							AND NotaFiscalEntTotalServico.NumNfe_nfets = NotaFiscalEntTotalProduto.NumNfe_nfetp ")
            sSQL.AppendLine("	 			) NotaFiscalEntTotalServico ")
            sSQL.AppendLine("	 				ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets ")
            sSQL.AppendLine("	 				AND NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets ")
            ' The join to Pessoas supplies the beneficiary's document and name. The filters keep
            ' only tipo_pes 1 and invoices that have a nature-of-income code.
            sSQL.AppendLine("	 			INNER JOIN Pessoas ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes ")
            sSQL.AppendLine("	 			WHERE Pessoas.tipo_pes = 1 ")
            sSQL.AppendLine("                    AND NatRend IS NOT NULL ")
            sSQL.AppendLine("	 			GROUP BY NatRend, Tipo_pes, Cpf_pes, nome_pes, DataEmis_nfe, NumCimp, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.CodPes_nfe, ValTotalBruto ")
            ' UNION ALL keeps IRRF and PIS/COFINS/CSLL rows for the same invoice side by side. The
            ' outer query tells them apart by NumCimp through TipoImposto.
            sSQL.AppendLine("	 			UNION ALL ")
            ' In the second branch, DataPagamento is the earliest payment date of the invoice, and
            ' the taxes are summed per tax code.
            sSQL.AppendLine("	 			SELECT NatRend, Tipo_pes AS Tipo, Cpf_pes AS Beneficiario, nome_pes AS NomeBeneficiario, SUM(ValBaseCalculo) AS ValBaseCalculo, SUM(ValImposto) AS TotalImposto, ")
            sSQL.AppendLine("	 				DataEmissao_Pag AS DataPagamento, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.CodPes_nfe, NumCimp, ValTotalBruto ")
            sSQL.AppendLine("	 			FROM ( ")
            ' MIN takes each invoice's first payment date across all its paid installments. The
            ' month filter is applied to this value further down.
            sSQL.AppendLine("	 					SELECT MIN(DataEmissao_Pag) AS DataEmissao_Pag, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe, ")
            sSQL.AppendLine("	 						NotasFiscaisEnt.NumNfAux_nfe,  NotasFiscaisEnt.CodPes_nfe,  NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.CodigoTnrr_nfe AS NatRend, ")
            sSQL.AppendLine("	 						NotasFiscaisEnt.Obra_nfe ")
            sSQL.AppendLine("	 					FROM ContasPagas ")
            sSQL.AppendLine("	 					INNER JOIN Notfisc_Proc ")
            sSQL.AppendLine("	 						ON Notfisc_Proc.Empresa_proc = ContasPagas.Empresa_pag ")
            sSQL.AppendLine("	 						AND Notfisc_Proc.Obra_Proc = ContasPagas.ObraProc_Pag ")
            sSQL.AppendLine("	 						AND Notfisc_Proc.Num_Proc = ContasPagas.NumProc_Pag ")
            sSQL.AppendLine("	 						AND Notfisc_Proc.NumParc_Proc = ContasPagas.NumParc_Pag ")
            sSQL.AppendLine("	 					INNER JOIN NotasFiscaisEnt ")
            sSQL.AppendLine("	 						ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe ")
            sSQL.AppendLine("	 						AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe ")
            sSQL.AppendLine("	 					WHERE  NotasFiscaisEnt.Status_nfe = 1 ")
            sSQL.AppendLine("	 						AND NotasFiscaisEnt.Tipo_nfe IN(1, 2) ")
            sSQL.AppendLine("                            And NotasFiscaisEnt.EnviarSPEDReinf_nfe = 1 ")
            sSQL.AppendLine(String.Format("	                    	AND NotasFiscaisEnt.EmpresaEscr_nfe IN ({0}) ", empresasGrupo))
            sSQL.AppendLine("	 						AND ContasPagas.TipoProc_Pag <> 3 -- DESCONTO VINCULADO ")
            sSQL.AppendLine("	 				GROUP BY NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe,  NotasFiscaisEnt.NumNfAux_nfe, ")
            sSQL.AppendLine("	 						NotasFiscaisEnt.CodPes_nfe, NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.CodigoTnrr_nfe, NotasFiscaisEnt.Obra_nfe ")
            sSQL.AppendLine("	 				) AS NotasFiscaisEnt ")
            sSQL.AppendLine("	 				INNER JOIN ( ")
            ' The three SELECTs turn the PIS, COFINS and CSLL columns into one row each. UNION
            ' drops rows that are fully identical, and the GROUP BY sums tax per code and base.
            sSQL.AppendLine("	 					SELECT Empresa_nfets, NumNfe_nfets, SUM(ValImposto) AS ValImposto, CodImposto, ValBaseCalculo, NumCimp, ValTotalBruto ")
            sSQL.AppendLine("	 					FROM ")
            sSQL.AppendLine("	 						( ")
            sSQL.AppendLine("	 							SELECT Empresa_nfets, NumNfe_nfets, ValPIS_nfets AS ValImposto, CodImpostoPIS_nfets AS CodImposto, ")
            sSQL.AppendLine("	 								ValBaseCalculoPIS_nfets AS ValBaseCalculo, ")
            sSQL.AppendLine("	 								NumCimpPIS_nfets AS NumCimp, ValTotServ_nfets AS ValTotalBruto ")
            sSQL.AppendLine("	 							FROM NotaFiscalEntTotalServico ")
            sSQL.AppendLine("	 							LEFT JOIN NotaFiscalEntTotalProduto ON NotaFiscalEntTotalServico.Empresa_nfets = NotaFiscalEntTotalProduto.Empresa_nfetp ")
            sSQL.AppendLine("	 								AND NotaFiscalEntTotalServico.NumNfe_nfets = NotaFiscalEntTotalProduto.NumNfe_nfetp ")
            sSQL.AppendLine("	 							UNION ")
            sSQL.AppendLine("	 							SELECT Empresa_nfets, NumNfe_nfets, ValCOFINS_nfets AS ValImposto, CodImpostoCOFINS_nfets AS CodImposto, ")
            sSQL.AppendLine("	 								ValBaseCalculoCOFINS_nfets AS ValBaseCalculo, NumCimpCOFINS_nfets AS NumCimp, ValTotServ_nfets AS ValTotalBruto ")
            sSQL.AppendLine("	 							FROM NotaFiscalEntTotalServico ")
            sSQL.AppendLine("	 							LEFT JOIN NotaFiscalEntTotalProduto ON NotaFiscalEntTotalServico.Empresa_nfets = NotaFiscalEntTotalProduto.Empresa_nfetp ")
            sSQL.AppendLine("	 								AND NotaFiscalEntTotalServico.NumNfe_nfets = NotaFiscalEntTotalProduto.NumNfe_nfetp ")
            sSQL.AppendLine("	 							UNION ")
            sSQL.AppendLine("	 							SELECT Empresa_nfets, NumNfe_nfets, ValCSSL_nfets AS ValImposto, CodImpostoCSSL_nfets AS CodImposto, ")
            sSQL.AppendLine("	 								ValBaseCalculoCSSL_nfets AS ValBaseCalculo, NumCimpCSLL_nfets AS NumCimp, ValTotServ_nfets AS ValTotalBruto ")
            sSQL.AppendLine("	 							FROM NotaFiscalEntTotalServico ")
            sSQL.AppendLine("	 							LEFT JOIN NotaFiscalEntTotalProduto ")
            sSQL.AppendLine("	 								ON NotaFiscalEntTotalServico.Empresa_nfets = NotaFiscalEntTotalProduto.Empresa_nfetp ")
            sSQL.AppendLine("	 								AND NotaFiscalEntTotalServico.NumNfe_nfets = NotaFiscalEntTotalProduto.NumNfe_nfetp ")
            sSQL.AppendLine("	 						) AS NotaFiscalEntTotalServico ")
            sSQL.AppendLine("	 					GROUP BY Empresa_nfets, NumNfe_nfets, CodImposto, ValBaseCalculo, NumCimp, ValTotalBruto ")
            sSQL.AppendLine("	 				) NotaFiscalEntTotalServico ")
            sSQL.AppendLine("	 					ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets ")
            sSQL.AppendLine("	 					AND NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets ")
            sSQL.AppendLine("	 				INNER JOIN Pessoas ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes ")
            ' The invoice's earliest payment date must fall within the month being processed.
            sSQL.AppendLine(String.Format("	 			WHERE NotasFiscaisEnt.DataEmissao_Pag BETWEEN  '{0}' AND '{1}' ", dadosEvento.DataInicioMes, dadosEvento.DataFimMes))
            sSQL.AppendLine("                    AND NotaFiscalEntTotalServico.ValImposto > 0 -- Somente se pussuir imposto retido, se não possuir vai pela regra do IRRF ")
            sSQL.AppendLine("	 				AND Pessoas.tipo_pes = 1 ")
            sSQL.AppendLine("                    AND NatRend IS NOT NULL ")
            sSQL.AppendLine("	 			GROUP BY NatRend, Tipo_pes, Cpf_pes, Nome_pes, DataEmissao_Pag, NumCimp, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.CodPes_nfe, ValTotalBruto ")
            sSQL.AppendLine("		) AS NotasFiscaisPagamento ")

            ' Only the address record with Tipo_nfee 2 is used, and it supplies the CNPJ. Invoices
            ' without such a record drop out because this is an inner join.
            sSQL.AppendLine("	 	INNER JOIN NotasFiscaisEntEndereco AS Estabelecimento ")
            sSQL.AppendLine("	 		ON Estabelecimento.NumNfe_nfee = NotasFiscaisPagamento.Num_nfe ")
            sSQL.AppendLine("	 		AND Estabelecimento.Empresa_nfee = NotasFiscaisPagamento.Empresa_nfe ")
            sSQL.AppendLine("	 		AND Estabelecimento.Tipo_nfee = 2 ")

            sSQL.AppendLine("	 	/* Empresa de escrituração */ ")
            sSQL.AppendLine("	 	LEFT JOIN ObraFiscal ")
            sSQL.AppendLine("	 		ON ObraFiscal.Empresa_ofisc = Empresa_nfe ")
            sSQL.AppendLine("	 	AND ObraFiscal.Obra_ofisc = Obra_nfe ")
            sSQL.AppendLine("	 	LEFT JOIN Obras ")
            sSQL.AppendLine("	 		ON Obras.Empresa_obr = NotasFiscaisPagamento.Empresa_nfe ")
            sSQL.AppendLine("	 	AND Obras.cod_obr = NotasFiscaisPagamento.Obra_nfe ")

            ' NumCimp leads to CodigoImposto and then to TipoImposto, which provides the
            ' TipoImposto_imp used by the pivot. Rows whose code has no match are dropped.
            sSQL.AppendLine("	 	INNER JOIN CodigoImposto ")
            sSQL.AppendLine("	      	ON NotasFiscaisPagamento.NumCimp = CodigoImposto.Num_Cimp ")
            sSQL.AppendLine("	 	INNER JOIN TipoImposto  ")
            sSQL.AppendLine("	      	ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp ")

            sSQL.AppendLine("	 	LEFT JOIN ( ")
            ' The inner query takes the highest event number per invoice, company and payment date
            ' for this event code. The outer query reads that event's situation, so only the
            ' latest event counts.
            sSQL.AppendLine("	   				SELECT EmpresaNF_evtrnf, NumNF_evtrnf, NumEvento_evtrnf, EventoREINF.Situacao_evtr, DataPagamento_evtrnf ")
            sSQL.AppendLine("	   				FROM EventoREINF ")
            sSQL.AppendLine("	   				INNER JOIN ( ")
            sSQL.AppendLine("	   							SELECT EmpresaNF_evtrnf, NumNF_evtrnf, DataPagamento_evtrnf, MAX(NumEvento_evtrnf) AS NumEvento_evtrnf ")
            sSQL.AppendLine("	   							FROM EventoREINFNotaFiscalEntrada ")
            sSQL.AppendLine("						        INNER JOIN EventoREINF ")
            sSQL.AppendLine("			                        ON EventoREINF.NumEvento_evtr = EventoREINFNotaFiscalEntrada.NumEvento_evtrnf ")
            sSQL.AppendLine(String.Format("						        WHERE EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
            sSQL.AppendLine("	   							GROUP BY EmpresaNF_evtrnf, NumNF_evtrnf, DataPagamento_evtrnf ")
            sSQL.AppendLine("					) As EventoREINFNotaFiscalEntrada ")
            sSQL.AppendLine("						ON NumEvento_evtrnf = EventoREINF.NumEvento_evtr ")
            sSQL.AppendLine(String.Format("					WHERE EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
            sSQL.AppendLine("	 	) As EventoReinf ")
            ' Because the payment date is part of the match, a new payment date on an invoice that
            ' was already reported counts as not yet reported.
            sSQL.AppendLine("			ON NotasFiscaisPagamento.Num_nfe = EventoReinf.NumNF_evtrnf ")
            sSQL.AppendLine("			AND NotasFiscaisPagamento.Empresa_nfe = EventoReinf.EmpresaNF_evtrnf ")
            sSQL.AppendLine("			AND NotasFiscaisPagamento.DataPagamento = EventoReinf.DataPagamento_evtrnf ")

            ' When generating, only payments with no event, or whose latest event was rejected,
            ' are kept.
            If gerando Then
                sSQL.AppendLine("		WHERE (EventoReinf.NumNF_evtrnf IS NULL ")
                ' Int turns the enum into its numeric value, which is written straight into the
                ' SQL.
                sSQL.AppendLine(String.Format("	        OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = {0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Rejeitado)))
            Else
                ' Otherwise, payments whose latest event was excluded are also kept. The extra
                ' parentheses wrap the whole OR condition.
                sSQL.AppendLine("		WHERE ((EventoReinf.NumNF_evtrnf IS NULL ")
                sSQL.AppendLine(String.Format("	        OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = {0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Rejeitado)))
                sSQL.AppendLine(String.Format("	        OR Situacao_evtr = ({0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Excluido)))
            End If

            ' This closes tabDados, the per-tax rows that the outer SELECT pivots.
            sSQL.AppendLine(") AS tabDados ")

            ' Linked entities are the group companies of the SPED configuration with
            ' NaturezaJuridica '03' and Tipo_spcg 1, leaving out CodigoEmpresa itself. As a
            ' result, invoices of CodigoEmpresa get a NULL nrInscSCP.
            sSQL.AppendLine("LEFT JOIN ( ")
            sSQL.AppendLine("			SELECT SPEDPisCofinsGrupo.Empresa_spcg, EmpFiscal.IdentificadorSCP_efisc ")
            sSQL.AppendLine("			FROM ConfigSPEDPisCofins ")
            sSQL.AppendLine("			INNER JOIN SPEDPisCofinsGrupo ")
            sSQL.AppendLine("				ON ConfigSPEDPisCofins.Num_cspc = SPEDPisCofinsGrupo.NumCspc_spcg ")
            sSQL.AppendLine("			INNER JOIN EmpFiscal ")
            sSQL.AppendLine("				ON SPEDPisCofinsGrupo.Empresa_spcg = EmpFiscal.Empresa_efisc ")
            sSQL.AppendLine(String.Format("			WHERE ConfigSPEDPisCofins.Num_cspc = {0} ", dadosEvento.CodigoConfiguracaoSPED))
            sSQL.AppendLine("				AND ConfigSPEDPisCofins.NaturezaJuridica_cspc = '03' ")
            sSQL.AppendLine(String.Format("				AND SPEDPisCofinsGrupo.Empresa_spcg <> {0} ", dadosEvento.CodigoEmpresa))
            sSQL.AppendLine("				AND SPEDPisCofinsGrupo.Tipo_spcg = 1 ")
            sSQL.AppendLine(") AS tabEntidadesLigadas ")
            sSQL.AppendLine("	ON tabDados.Empresa_nfe = tabEntidadesLigadas.Empresa_spcg ")

            ' Partner shares come from both person partners and company partners. Company partners
            ' are matched through the company's person code, so the beneficiary can be either
            ' kind.
            sSQL.AppendLine("LEFT JOIN ( ")
            sSQL.AppendLine("			SELECT Empresa_css AS CodEmpresa, CodPes_css AS Cod_Socio, PorcCota_css ")
            sSQL.AppendLine("			FROM ContratoSocialSocio ")

            sSQL.AppendLine("			UNION ALL ")

            sSQL.AppendLine("			SELECT Empresa_csse AS CodEmpresa, Empresas.CodPesEmpresa_emp AS Cod_Socio, PorcCota_csse ")
            sSQL.AppendLine("			FROM ContratoSocialSocioEmpresa ")
            sSQL.AppendLine("			INNER JOIN Empresas ")
            sSQL.AppendLine("				ON Empresas.Codigo_emp = ContratoSocialSocioEmpresa.EmpresaSocia_csse ")
            sSQL.AppendLine(") AS ParteSocios ")
            sSQL.AppendLine("	ON tabDados.Empresa_nfe = ParteSocios.CodEmpresa ")
            sSQL.AppendLine("	AND tabDados.CodPes_nfe = ParteSocios.Cod_Socio ")

            ' The SCP identifier and the share percentage are grouping keys, so they can appear in
            ' the SELECT list without an aggregate.
            sSQL.AppendLine("GROUP BY EmpresaEscr_nfe, Empresa_nfe, Num_nfe, tipo, tpInscEstab, nrInscEstab, Beneficiario, NomeBeneficiario, NatRend, DataPagamento, ValTotalBruto, tabEntidadesLigadas.IdentificadorSCP_efisc, ParteSocios.PorcCota_css ")

            ' This runs the whole SELECT ... INTO. Any SQL error is caught and rethrown to the
            ' caller.
            nfENT.ExecuteSql(sSQL.ToString)

            lRetorno = True

        Catch ex As Exception
            ' Throw rethrows the original exception with its stack trace intact.
            Throw
        End Try

        Return lRetorno
    End Function
End Class
End Namespace
