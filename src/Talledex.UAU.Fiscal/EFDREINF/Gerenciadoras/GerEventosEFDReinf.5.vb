' Builds, for one EFD-Reinf event and month, a table of payments to legal-person beneficiaries,
' written into the table named by dadosEvento.tabelaNotasFiscais. It first drops that table from
' tempdb. It then fills #TabTemp with four positional INSERT ... SELECT statements, one each for
' invoice payments, bank transfers, external incomes and prize notes. Each source is tagged by
' tipoDado and filtered against the latest EventoREINF already recorded for it. A final SELECT ...
' INTO groups #TabTemp per beneficiary, payment and document and spreads the tax amounts into one
' column pair per tax type. The drop must run before that SELECT INTO, and every insert must keep
' the same 22-column order.
Imports UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base


Namespace EFDREINF.Gerenciadoras
    Partial Public Class GerEventosEFDReinf
        Implements IDisposable

#Region "Criar Tabelas temporarias de trabalho"

        ''' <summary>
        ''' Returns True when every statement has run and rethrows any exception, so it never
        ''' returns False. The gerando flag only changes the event-situation filter of the two
        ''' invoice queries. empresasGrupo is spliced verbatim inside IN (...), so it must already
        ''' be a comma-separated list that SQL can read. dadosEvento supplies the event code,
        ''' company, month bounds, reference date, SPED configuration number and destination table
        ''' name.
        ''' </summary>
        Private Function CriarTabTempNFPagtoBeneficiarioPJParcelado(ByVal dadosEvento As DadosBaseEvento, ByVal gerando As Boolean, empresasGrupo As String) As Boolean
            ' One builder is reused for all six statements. Every new statement is preceded by
            ' Clear, because without it the text of the previous command would be prefixed to the
            ' next one and executed again.
            Dim SQL As New Text.StringBuilder

            ' Used here only as the executor of raw SQL through ExecuteSql. No result set is read
            ' back; all data stays in the temporary tables on the server.
            Dim objNF As New Repositorio.NotasFiscaisEnt
            Dim objConfigsGerais As New GerConfiguracoesUAU()
            ' Holds a column name, not a date value. It is spliced into the first query both as
            ' the reported payment date and as the month filter for provisioned invoices.
            Dim dataProcessamentoLancFiscal As String = String.Empty
            ' Fixed name of the staging table. All four INSERTs target it, and the final query
            ' reads from it and joins tabEntidadesLigadas to it by name.
            Dim tabTemp As String = "#TabTemp"

            Try
                'Executando a limpeza das tabelas
                SQL.AppendFormat("IF OBJECT_ID('tempdb.dbo.{0}') IS NOT NULL BEGIN DROP TABLE {0} END", dadosEvento.tabelaNotasFiscais)
                ' The final statement creates dadosEvento.tabelaNotasFiscais with SELECT ... INTO,
                ' which fails if the table already exists. That is why the existing one is dropped
                ' first. OBJECT_ID is looked up in tempdb, so this cleanup only finds a temporary
                ' table of that name.
                objNF.ExecuteSql(SQL.ToString())

                NotificacaoEFDReinf.onExecutarAcao("Buscando pagamentos pessoa jurídica  - Evento: " + dadosEvento.CodigoEvento.ToString() + "... ")

                ' Emission date is used when WEnviarREINFPelaDtEmissao is "SIM" in any letter
                ' case, or when wdataproclancfiscal is 0 (its default is "0"). Entry/exit date is
                ' used only when the first setting is not SIM and the second is non-zero. For
                ' example, "sim" with "1" still picks DataEmis_nfe.
                If objConfigsGerais.ConsultarConfigGerais("ConfGeral", "WEnviarREINFPelaDtEmissao", "NÃO").ToUpper() = "SIM" OrElse objConfigsGerais.ConsultarConfigGerais("ConfGeral", "wdataproclancfiscal", "0") = 0 Then
                    dataProcessamentoLancFiscal = "NotasFiscaisEnt.DataEmis_nfe"
                Else
                    dataProcessamentoLancFiscal = "NotasFiscaisEnt.DataSaiEnt_nfe"
                End If

                ' Discards the DROP statement before the first insert is assembled.
                SQL.Clear()
                ' Must run before any INSERT below. The inserts name no target columns, so
                ' #TabTemp has to exist with 22 columns in the order every SELECT here produces
                ' them.
                CriarTabTempNFParaAgrupamento(tabTemp)

                ' First source: invoice payments (tipoDado 0). Two branches are combined with
                ' UNION ALL as NotasFiscaisPagamento. The first carries IRRF amounts and the
                ' second carries PIS, COFINS and CSLL amounts proportional to each paid parcel.
                ' Both are then joined to the establishment address, the tax type and the event
                ' history.
                SQL.AppendLine(String.Format("INSERT INTO {0}", tabTemp))
                SQL.AppendLine("   SELECT * FROM ( ")
                ' Every row is stamped with the event's company code as EmpresaEscr_nfe, whatever
                ' company the invoice itself was booked under. The prize-note insert further down
                ' keeps the invoice's own column instead.
                SQL.AppendLine(String.Format("		SELECT {0} As EmpresaEscr_nfe, NatRend, Tipo, Beneficiario, NomeBeneficiario, DataPagamento, Empresa_nfe, Num_nfe, ValorPagamento, ", dadosEvento.CodigoEmpresa))
                ' A base is kept only when tax was actually computed. For example, a row with
                ' TotalImposto 0 or NULL still carries its ValorPagamento, but base and tax become
                ' NULL. The final SUMs then ignore it.
                SQL.AppendLine("	 		CASE WHEN TotalImposto > 0 THEN ValBaseCalculo ELSE NULL END AS ValBaseCalculo, ")
                SQL.AppendLine("	 		CASE WHEN TotalImposto > 0 THEN TotalImposto ELSE NULL END AS TotalImposto, ")
                SQL.AppendLine("	 		Estabelecimento.CNPJ_Nfee AS nrInscEstab, TipoImposto.TipoImposto_imp, ")
                ' Maps the establishment's person type to the inscription type reported: 0 becomes
                ' 2 and 1 becomes 1. Any other value, including NULL, gives NULL because the CASE
                ' has no ELSE.
                SQL.AppendLine("	 		CASE Estabelecimento.TipoPes_Nfee WHEN 0 THEN 2 WHEN 1 THEN 1 END As tpInscEstab, NotasFiscaisPagamento.CodPes_nfe ")
                ' Invoice rows have no transfer key or external-income number. These positions are
                ' filled with NULL to keep the column order shared with the other three inserts.
                SQL.AppendLine("           ,0 as tipoDado, NULL as NumDocTransf, NULL as DataTransf, NULL as BancoDebTransf, NULL as ContaDebTransf, PorcCota_css, NULL AS RendimentoExterno ")
                SQL.AppendLine("	 	FROM ( ")
                ' IRRF branch: sums the IRRF base and tax per nature of income, beneficiary,
                ' payment date, tax code and invoice. ValorPagamento is grouped, not summed,
                ' because each row from the layer below already carries one total per invoice and
                ' date.
                SQL.AppendLine("			SELECT NatRend, Tipo_pes AS Tipo, Cpf_pes AS Beneficiario, nome_pes AS NomeBeneficiario, SUM(ValBaseCalculo) AS ValBaseCalculo, ")
                SQL.AppendLine("				SUM(ValImpostoIRRF) AS TotalImposto, DataPagamento AS DataPagamento, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, ")
                SQL.AppendLine("				NotasFiscaisEnt.CodPes_nfe, NumCimp, ValorPagamento ")
                SQL.AppendLine("			FROM ( ")
                ' Collapses the two payment sources below into one row per invoice, payment date
                ' and IRRF tax code. ValorPagamento, base and IRRF are summed across them.
                SQL.AppendLine("					SELECT NotasFiscaisEnt.Empresa_nfe,NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, ")
                SQL.AppendLine("						NotasFiscaisEnt.CodPes_nfe, NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.DataPagamento, ")
                SQL.AppendLine("						NotasFiscaisEnt.NatRend, NotasFiscaisEnt.Obra_nfe, SUM(ValorPagamento) AS ValorPagamento, ")
                SQL.AppendLine("						SUM(ValBaseCalculo) AS ValBaseCalculo, SUM(ValImpostoIRRF) AS ValImpostoIRRF, NumCimp ")
                SQL.AppendLine("				 	FROM ( ")
                ' Provisioned invoices: one row per invoice dated by the configured column and
                ' valued at the full service total and full IRRF. DISTINCT over columns that are
                ' all invoice-level merges the invoice's several parcels into that one row.
                SQL.AppendLine("						SELECT DISTINCT NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe, ")
                SQL.AppendLine(String.Format("				NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.Num_nfe, {0} AS DataPagamento, NotasFiscaisEnt.Tipo_nfe, ", dataProcessamentoLancFiscal))
                SQL.AppendLine("					NotasFiscaisEnt.CodigoTnrr_nfe AS NatRend, NotasFiscaisEnt.Obra_nfe, ValTotServ_nfets AS ValorPagamento, ")
                SQL.AppendLine("					ValBaseCalculoIRRF_nfets AS ValBaseCalculo, ValIRRF_nfets AS ValImpostoIRRF, NumCimpIRRF_nfets AS NumCimp ")
                SQL.AppendLine("					FROM ( ")
                ' Parcel keys that are provisioned, either from open parcels (status other than 2)
                ' or from paid accounts. Plain UNION removes a key present in both tables, so a
                ' parcel cannot double the join.
                SQL.AppendLine("						SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.NumParc_Proc ")
                SQL.AppendLine("					 	FROM Parc_Proc ")
                SQL.AppendLine("						INNER JOIN Dados_Proc ")
                SQL.AppendLine("							ON Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc ")
                SQL.AppendLine("							AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc ")
                SQL.AppendLine("							AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc ")
                SQL.AppendLine("						WHERE Dados_Proc.TipoDoc_Proc <> 3 -- DESCONTO VINCULADO ")
                SQL.AppendLine("							AND Parc_Proc.ProvParc_Proc = 1 ")
                SQL.AppendLine("							AND Parc_Proc.StatusParc_proc <> 2 ")
                SQL.AppendLine("						UNION ")
                SQL.AppendLine("						SELECT ContasPagas.Empresa_pag, ContasPagas.ObraProc_Pag, ContasPagas.NumProc_Pag, ContasPagas.NumParc_Pag ")
                SQL.AppendLine("					 	FROM ContasPagas ")
                SQL.AppendLine("					 	WHERE ContasPagas.TipoProc_Pag <> 3 -- DESCONTO VINCULADO ")
                SQL.AppendLine("							AND ContasPagas.ProvisaoProc_Pag = 1 ")
                SQL.AppendLine("					) AS Parc_Proc ")
                SQL.AppendLine("				 	INNER JOIN Notfisc_Proc ")
                SQL.AppendLine("						ON Parc_Proc.Empresa_proc = Notfisc_Proc.Empresa_proc ")
                SQL.AppendLine("	 					AND Parc_Proc.Obra_Proc = Notfisc_Proc.Obra_Proc ")
                SQL.AppendLine("	 					AND Parc_Proc.Num_Proc = Notfisc_Proc.Num_Proc ")
                SQL.AppendLine("	 					AND Parc_Proc.NumParc_Proc = Notfisc_Proc.NumParc_Proc ")
                SQL.AppendLine("				 	INNER JOIN NotasFiscaisEnt ")
                SQL.AppendLine("						ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe ")
                SQL.AppendLine("	 					AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe ")
                SQL.AppendLine("					 	INNER JOIN NotaFiscalEntTotalServico ")
                SQL.AppendLine("							ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets ")
                SQL.AppendLine("				 			AND NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets ")
                SQL.AppendLine("				 	WHERE NotasFiscaisEnt.Status_nfe = 1 ")
                SQL.AppendLine("	 					AND NotasFiscaisEnt.Tipo_nfe IN(1, 2) ")
                SQL.AppendLine("						AND NotasFiscaisEnt.EnviarSPEDReinf_nfe = 1 ")
                SQL.AppendLine(String.Format("				 	    AND NotasFiscaisEnt.EmpresaEscr_nfe IN ({0}) ", empresasGrupo))
                SQL.AppendLine("                                    AND NotasFiscaisEnt.PgtoPremiacaoREINF_nfe = 0 ")
                ' BETWEEN is inclusive on both bounds. The column tested is the same one chosen
                ' above, so an invoice is reported in the month of the date it is reported with.
                SQL.AppendLine(String.Format("	  				    AND {0} BETWEEN '{1}' AND '{2}' ", dataProcessamentoLancFiscal, dadosEvento.DataInicioMes, dadosEvento.DataFimMes))
                SQL.AppendLine("						AND NotasFiscaisEnt.Especie_nfe = 'NF' ")
                SQL.AppendLine("				 	    AND Notfisc_Proc.PorcentParcela_proc > 0 -- PORCENTAGEM DA PARCELA SOBRE O PROCESSO (VALIDO A PARTIR DE 01/2024) ")
                SQL.AppendLine("					UNION ALL ")
                ' Invoices paid through ContasPagas: one row per invoice and payment emission
                ' date. The IRRF base and tax are scaled by the parcel's share of the process, so
                ' several payments of one invoice each report only their own part.
                SQL.AppendLine("				 	SELECT DISTINCT NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe, ")
                SQL.AppendLine("				 		NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.Num_nfe, ContasPagas.DataEmissao_Pag AS DataPagamento, ")
                SQL.AppendLine("						NotasFiscaisEnt.Tipo_nfe, NotasFiscaisEnt.CodigoTnrr_nfe AS NatRend, NotasFiscaisEnt.Obra_nfe, ")
                ' Rebuilds the parcel's face value from the amount paid: surcharges are taken out,
                ' discounts are added back, and linked discounts are deducted. For example, 1000
                ' paid with 20 surcharge, 50 discount and 30 linked discounts gives 1000 - 20 + 50
                ' - 30 = 1000.
                SQL.AppendLine("						SUM((((ValorProc_Pag - AcrescParc_Pag + descParc_Pag) - ISNULL(Descontos.valorDescontos, 0)))) AS ValorPagamento, ")
                ' The share is applied as a plain multiplier. For example, an IRRF base of 10000
                ' with PorcentParcela_proc 0.25 gives 2500, and IRRF of 150 gives 37.5.
                SQL.AppendLine("						(ValBaseCalculoIRRF_nfets * PorcentParcela_proc) AS ValBaseCalculo, ")
                SQL.AppendLine("						(ValIRRF_nfets * PorcentParcela_proc) AS ValImpostoIRRF, NumCimpIRRF_nfets AS NumCimp ")
                SQL.AppendLine("				 	FROM ContasPagas ")
                SQL.AppendLine("				 	INNER JOIN Notfisc_Proc ON Notfisc_Proc.Empresa_proc = ContasPagas.Empresa_pag ")
                SQL.AppendLine("	 					AND Notfisc_Proc.Obra_Proc = ContasPagas.ObraProc_Pag ")
                SQL.AppendLine("	 					AND Notfisc_Proc.Num_Proc = ContasPagas.NumProc_Pag ")
                SQL.AppendLine("	 					AND Notfisc_Proc.NumParc_Proc = ContasPagas.NumParc_Pag ")
                SQL.AppendLine("				 	INNER JOIN NotasFiscaisEnt ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe ")
                SQL.AppendLine("	 					AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe ")
                SQL.AppendLine("					 	INNER JOIN NotaFiscalEntTotalServico ")
                SQL.AppendLine("							ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets ")
                SQL.AppendLine("				 			AND NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets ")
                ' Linked discounts per parcel, summed once per empresa/obra/process/parcel before
                ' the join. A parcel therefore meets at most one discount row. ISNULL turns a
                ' parcel without discounts into a deduction of 0 instead of a NULL amount.
                SQL.AppendLine("					LEFT JOIN ( ")
                SQL.AppendLine("										SELECT Empresa_acd, Obra_acd, NumProc_acd, NumParc_acd, ")
                SQL.AppendLine("											ISNULL(SUM (Valor_acd), 0) AS valorDescontos ")
                SQL.AppendLine("										FROM AcrescDesc_Proc ")
                SQL.AppendLine("										INNER JOIN DadosProcParam ")
                SQL.AppendLine("											ON DadosProcParam.Empresa_ProcPar = AcrescDesc_Proc.Empresa_acd ")
                SQL.AppendLine("											AND DadosProcParam.Obra_ProcPar = AcrescDesc_Proc.ObraFilho_Acd ")
                SQL.AppendLine("											AND DadosProcParam.NumProc_ProcPar = AcrescDesc_Proc.NumProcFilho_Acd ")
                SQL.AppendLine("										WHERE Tipo_acd = 1 ")
                SQL.AppendLine("											AND (ModoOrigem_acd = 0 OR ModoOrigem_acd = 2) ")
                SQL.AppendLine("											AND CalcDesc_acd = 1 ")
                SQL.AppendLine("										GROUP BY Empresa_acd, Obra_acd, NumProc_acd, NumParc_acd ")
                SQL.AppendLine("					 			) AS Descontos ")
                SQL.AppendLine("									ON ContasPagas.Empresa_pag = Descontos.Empresa_acd ")
                SQL.AppendLine("									AND ContasPagas.ObraProc_Pag = Descontos.Obra_acd ")
                SQL.AppendLine("									AND ContasPagas.NumProc_Pag = Descontos.NumProc_acd ")
                SQL.AppendLine("									AND ContasPagas.NumParc_Pag = Descontos.NumParc_acd ")
                SQL.AppendLine("				 	WHERE NotasFiscaisEnt.Status_nfe = 1 ")
                SQL.AppendLine("	 					AND NotasFiscaisEnt.Tipo_nfe IN(1, 2) ")
                SQL.AppendLine("						AND NotasFiscaisEnt.EnviarSPEDReinf_nfe = 1 ")
                SQL.AppendLine(String.Format("				 	    AND NotasFiscaisEnt.EmpresaEscr_nfe IN ({0}) ", empresasGrupo))
                SQL.AppendLine("                                    AND NotasFiscaisEnt.PgtoPremiacaoREINF_nfe = 0 ")
                SQL.AppendLine(String.Format("					    AND ContasPagas.DataEmissao_Pag BETWEEN '{0}' AND '{1}' ", dadosEvento.DataInicioMes, dadosEvento.DataFimMes))
                SQL.AppendLine("					    AND ContasPagas.TipoProc_Pag <> 3 -- DESCONTO VINCULADO ")
                ' Takes non-provisioned payments, plus payments of RE and OU invoices whatever
                ' their provision flag. Provisioned NF invoices are left to the first branch,
                ' which already requires Especie_nfe = 'NF'.
                SQL.AppendLine("					    AND (ContasPagas.ProvisaoProc_Pag = 0 OR Especie_nfe IN('RE', 'OU')) ")
                SQL.AppendLine("				 	    AND Notfisc_Proc.PorcentParcela_proc > 0 -- PORCENTAGEM DA PARCELA SOBRE O PROCESSO (VALIDO A PARTIR DE 01/2024) ")
                ' The scaled base and IRRF expressions are repeated in the GROUP BY because they
                ' are selected without an aggregate next to the SUM of ValorPagamento.
                SQL.AppendLine("                                GROUP BY NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe,")
                SQL.AppendLine("                                         NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.Num_nfe, ContasPagas.DataEmissao_Pag,")
                SQL.AppendLine("                                         NotasFiscaisEnt.Tipo_nfe, NotasFiscaisEnt.CodigoTnrr_nfe, NotasFiscaisEnt.Obra_nfe,")
                SQL.AppendLine("                                         (ValBaseCalculoIRRF_nfets * PorcentParcela_proc), (ValIRRF_nfets * PorcentParcela_proc), NumCimpIRRF_nfets")
                SQL.AppendLine("			 		) AS NotasFiscaisEnt ")
                SQL.AppendLine("			 	GROUP BY NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe, ")
                SQL.AppendLine("					 	NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.NatRend, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, ")
                SQL.AppendLine("                        NotasFiscaisEnt.DataPagamento, NotasFiscaisEnt.NumCimp ")
                SQL.AppendLine("		 	) AS NotasFiscaisEnt ")
                SQL.AppendLine("		 	INNER JOIN Pessoas ")
                SQL.AppendLine("				ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes ")
                ' Only beneficiaries with tipo_pes 1 and invoices with a nature of income are
                ' kept. An invoice missing CodigoTnrr_nfe or linked to another person type
                ' produces no row here.
                SQL.AppendLine("		 	WHERE Pessoas.tipo_pes = 1 ")
                SQL.AppendLine("                    AND NatRend IS NOT NULL ")
                SQL.AppendLine("		 	GROUP BY NatRend, Tipo_pes, Cpf_pes, nome_pes, DataPagamento, NumCimp, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.CodPes_nfe, ValorPagamento ")
                SQL.AppendLine("		 	UNION ALL ")
                ' PIS/COFINS/CSLL branch. Each paid parcel is crossed with the invoice's retained
                ' taxes, and each base and tax is scaled by the parcel share. For example, PIS of
                ' 65 on a base of 10000 with share 0.5 yields 5000 and 32.5.
                SQL.AppendLine("		 	SELECT NatRend, Tipo_pes AS Tipo, Cpf_pes AS Beneficiario, nome_pes AS NomeBeneficiario, SUM(ValBaseCalculo * PorcentParcela_proc) AS ValBaseCalculo, SUM(ValImposto * PorcentParcela_proc) AS TotalImposto, ")
                SQL.AppendLine("		 		DataEmissao_Pag AS DataPagamento, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.CodPes_nfe, NumCimp, SUM(ValorPagamento) AS ValorPagamento")
                SQL.AppendLine("		 	FROM ( ")
                ' One row per invoice and paid parcel, keeping PorcentParcela_proc so the outer
                ' SUMs can scale each parcel's taxes by its own share. This subquery has no date
                ' filter; the month is checked on DataEmissao_Pag after the join.
                SQL.AppendLine("		 			SELECT DataEmissao_Pag AS DataEmissao_Pag, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe, ")
                SQL.AppendLine("		 				NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe,  NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.CodigoTnrr_nfe AS NatRend, ")
                SQL.AppendLine("		 				NotasFiscaisEnt.Obra_nfe,  SUM(((ValorProc_Pag - AcrescParc_Pag + descParc_Pag) - ISNULL(Descontos.valorDescontos, 0))) AS ValorPagamento, ")
                SQL.AppendLine("                            Notfisc_Proc.PorcentParcela_proc, ContasPagas.Empresa_pag, ContasPagas.ObraProc_Pag, ContasPagas.NumProc_Pag, ContasPagas.NumParc_Pag ")
                SQL.AppendLine("				 		FROM ContasPagas ")
                SQL.AppendLine("				 		INNER JOIN Notfisc_Proc ")
                SQL.AppendLine("				 			ON Notfisc_Proc.Empresa_proc = ContasPagas.Empresa_pag ")
                SQL.AppendLine("				 			AND Notfisc_Proc.Obra_Proc = ContasPagas.ObraProc_Pag ")
                SQL.AppendLine("				 			AND Notfisc_Proc.Num_Proc = ContasPagas.NumProc_Pag ")
                SQL.AppendLine("				 			AND Notfisc_Proc.NumParc_Proc = ContasPagas.NumParc_Pag ")
                SQL.AppendLine("				 		INNER JOIN NotasFiscaisEnt ")
                SQL.AppendLine("				 			ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe ")
                SQL.AppendLine("				 			AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe ")
                SQL.AppendLine("						LEFT JOIN (")
                SQL.AppendLine("										SELECT Empresa_acd, Obra_acd, NumProc_acd, NumParc_acd, ")
                SQL.AppendLine("											ISNULL(SUM (Valor_acd), 0) AS valorDescontos ")
                SQL.AppendLine("										FROM AcrescDesc_Proc")
                SQL.AppendLine("										INNER JOIN DadosProcParam")
                SQL.AppendLine("											ON DadosProcParam.Empresa_ProcPar = AcrescDesc_Proc.Empresa_acd")
                SQL.AppendLine("											AND DadosProcParam.Obra_ProcPar = AcrescDesc_Proc.ObraFilho_Acd")
                SQL.AppendLine("											AND DadosProcParam.NumProc_ProcPar = AcrescDesc_Proc.NumProcFilho_Acd")
                SQL.AppendLine("										WHERE Tipo_acd = 1")
                SQL.AppendLine("											AND (ModoOrigem_acd = 0 OR ModoOrigem_acd = 2)")
                SQL.AppendLine("											AND CalcDesc_acd = 1")
                SQL.AppendLine("										GROUP BY Empresa_acd, Obra_acd, NumProc_acd, NumParc_acd")
                SQL.AppendLine("							) AS Descontos")
                SQL.AppendLine("								ON ContasPagas.Empresa_pag = Descontos.Empresa_acd ")
                SQL.AppendLine("								AND ContasPagas.ObraProc_Pag = Descontos.Obra_acd ")
                SQL.AppendLine("								AND ContasPagas.NumProc_Pag = Descontos.NumProc_acd ")
                SQL.AppendLine("								AND ContasPagas.NumParc_Pag = Descontos.NumParc_acd ")
                SQL.AppendLine("				 		WHERE  NotasFiscaisEnt.Status_nfe = 1 ")
                SQL.AppendLine("				 			AND NotasFiscaisEnt.Tipo_nfe IN(1, 2) ")
                SQL.AppendLine("                            And NotasFiscaisEnt.EnviarSPEDReinf_nfe = 1 ")
                SQL.AppendLine(String.Format("	                    	AND NotasFiscaisEnt.EmpresaEscr_nfe IN ({0}) ", empresasGrupo))
                SQL.AppendLine("                            AND NotasFiscaisEnt.PgtoPremiacaoREINF_nfe = 0")
                SQL.AppendLine("				 			AND ContasPagas.TipoProc_Pag <> 3 -- DESCONTO VINCULADO ")
                SQL.AppendLine("						    AND Notfisc_Proc.PorcentParcela_proc > 0 -- PORCENTAGEM DA PARCELA SOBRE O PROCESSO (VALIDO A PARTIR DE 01/2024) ")
                SQL.AppendLine("				 		GROUP BY NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe,  NotasFiscaisEnt.NumNfAux_nfe, ")
                SQL.AppendLine("				 			NotasFiscaisEnt.CodPes_nfe, NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.CodigoTnrr_nfe, NotasFiscaisEnt.Obra_nfe, ")
                SQL.AppendLine("							ContasPagas.DataEmissao_Pag, Notfisc_Proc.PorcentParcela_proc, ContasPagas.Empresa_pag, ContasPagas.ObraProc_Pag, ")
                SQL.AppendLine("                        ContasPagas.NumProc_Pag, ContasPagas.NumParc_Pag ")
                SQL.AppendLine("		 		) AS NotasFiscaisEnt ")
                ' Turns the three tax column groups of the service totals into rows keyed by tax
                ' code. An invoice retaining PIS and COFINS but no CSLL thus contributes two rows
                ' once ValImposto > 0 is applied. Identical rows are removed by UNION before the
                ' SUM.
                SQL.AppendLine("		 		INNER JOIN ( ")
                SQL.AppendLine("						 		SELECT Empresa_nfets, NumNfe_nfets, SUM(ValImposto) AS ValImposto, CodImposto, ValBaseCalculo, NumCimp ")
                SQL.AppendLine("						 		FROM ")
                SQL.AppendLine("						 			( ")
                SQL.AppendLine("						 				SELECT Empresa_nfets, NumNfe_nfets, ValPIS_nfets AS ValImposto, CodImpostoPIS_nfets AS CodImposto, ")
                SQL.AppendLine("						 					ValBaseCalculoPIS_nfets AS ValBaseCalculo, NumCimpPIS_nfets AS NumCimp")
                SQL.AppendLine("						 				FROM NotaFiscalEntTotalServico ")
                SQL.AppendLine("						 				UNION ")
                SQL.AppendLine("						 				SELECT Empresa_nfets, NumNfe_nfets, ValCOFINS_nfets AS ValImposto, CodImpostoCOFINS_nfets AS CodImposto, ")
                SQL.AppendLine("						 					ValBaseCalculoCOFINS_nfets AS ValBaseCalculo, NumCimpCOFINS_nfets AS NumCimp ")
                SQL.AppendLine("						 				FROM NotaFiscalEntTotalServico ")
                SQL.AppendLine("						 				UNION ")
                SQL.AppendLine("						 				SELECT Empresa_nfets, NumNfe_nfets, ValCSSL_nfets AS ValImposto, CodImpostoCSSL_nfets AS CodImposto, ")
                SQL.AppendLine("						 					ValBaseCalculoCSSL_nfets AS ValBaseCalculo, NumCimpCSLL_nfets AS NumCimp ")
                SQL.AppendLine("						 				FROM NotaFiscalEntTotalServico ")
                SQL.AppendLine("						 			) AS NotaFiscalEntTotalServico ")
                SQL.AppendLine("						 		GROUP BY Empresa_nfets, NumNfe_nfets, CodImposto, ValBaseCalculo, NumCimp ")
                SQL.AppendLine("				 		) NotaFiscalEntTotalServico ")
                SQL.AppendLine("				 			ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets ")
                SQL.AppendLine("				 			And NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets ")
                SQL.AppendLine("				 		INNER JOIN Pessoas ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes ")
                SQL.AppendLine(String.Format("	 		WHERE NotasFiscaisEnt.DataEmissao_Pag BETWEEN  '{0}' AND '{1}' ", dadosEvento.DataInicioMes, dadosEvento.DataFimMes))
                SQL.AppendLine("                    AND NotaFiscalEntTotalServico.ValImposto > 0 -- Somente se pussuir imposto retido, se não possuir vai pela regra do IRRF ")
                SQL.AppendLine("				 		AND Pessoas.tipo_pes = 1 ")
                SQL.AppendLine("                    AND NatRend IS NOT NULL ")
                ' Tax code NumCimp is part of the key, so each retained tax stays on its own row,
                ' each with its own SUM(ValorPagamento). The final GROUP BY merges them back into
                ' one line when their payment values are equal.
                SQL.AppendLine("		 		GROUP BY NatRend, Tipo_pes, Cpf_pes, Nome_pes, NumCimp, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.CodPes_nfe, DataEmissao_Pag ")
                SQL.AppendLine("		) AS NotasFiscaisPagamento ")
                ' Type 2 address of the invoice supplies the establishment's inscription and
                ' person type. Because this is an INNER JOIN, an invoice without such an address
                ' is not reported.
                SQL.AppendLine("	 	INNER JOIN NotasFiscaisEntEndereco AS Estabelecimento ")
                SQL.AppendLine("	 		ON Estabelecimento.NumNfe_nfee = NotasFiscaisPagamento.Num_nfe ")
                SQL.AppendLine("	 		AND Estabelecimento.Empresa_nfee = NotasFiscaisPagamento.Empresa_nfe ")
                SQL.AppendLine("	 		AND Estabelecimento.Tipo_nfee = 2 ")
                SQL.AppendLine("	 	/* Empresa de escrituração */ ")
                SQL.AppendLine("	 	LEFT JOIN ObraFiscal ")
                SQL.AppendLine("	 		ON ObraFiscal.Empresa_ofisc = Empresa_nfe ")
                SQL.AppendLine("	 	AND ObraFiscal.Obra_ofisc = Obra_nfe ")
                SQL.AppendLine("	 	LEFT JOIN Obras ")
                SQL.AppendLine("	 		ON Obras.Empresa_obr = NotasFiscaisPagamento.Empresa_nfe ")
                SQL.AppendLine("	 	AND Obras.cod_obr = NotasFiscaisPagamento.Obra_nfe ")
                ' Rows are kept only when their NumCimp resolves to a registered code and tax
                ' type. TipoImposto_imp decides which column pair the amounts land in at the final
                ' aggregation.
                SQL.AppendLine("	 	INNER JOIN CodigoImposto ")
                SQL.AppendLine("	      	ON NotasFiscaisPagamento.NumCimp = CodigoImposto.Num_Cimp ")
                SQL.AppendLine("	 	INNER JOIN TipoImposto  ")
                SQL.AppendLine("	      	ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp ")
                ' For each invoice and payment date, finds the highest event number recorded under
                ' this event code and reads that event's situation. Older events for the same
                ' payment do not affect the filter below.
                SQL.AppendLine("	 	LEFT JOIN ( ")
                SQL.AppendLine("	   				SELECT EmpresaNF_evtrnf, NumNF_evtrnf, NumEvento_evtrnf, EventoREINF.Situacao_evtr, DataPagamento_evtrnf ")
                SQL.AppendLine("	   				FROM EventoREINF ")
                SQL.AppendLine("	   				INNER JOIN ( ")
                SQL.AppendLine("	   							SELECT EmpresaNF_evtrnf, NumNF_evtrnf, DataPagamento_evtrnf, MAX(NumEvento_evtrnf) AS NumEvento_evtrnf ")
                SQL.AppendLine("	   							FROM EventoREINFNotaFiscalEntrada ")
                SQL.AppendLine("						        INNER JOIN EventoREINF ")
                SQL.AppendLine("			                        ON EventoREINF.NumEvento_evtr = EventoREINFNotaFiscalEntrada.NumEvento_evtrnf ")
                SQL.AppendLine(String.Format("						        WHERE EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
                SQL.AppendLine("	   							GROUP BY EmpresaNF_evtrnf, NumNF_evtrnf, DataPagamento_evtrnf ")
                SQL.AppendLine("					) As EventoREINFNotaFiscalEntrada ")
                SQL.AppendLine("						ON NumEvento_evtrnf = EventoREINF.NumEvento_evtr ")
                SQL.AppendLine(String.Format("					WHERE EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
                SQL.AppendLine("	 	) As EventoReinf ")
                SQL.AppendLine("			ON NotasFiscaisPagamento.Num_nfe = EventoReinf.NumNF_evtrnf ")
                SQL.AppendLine("			AND NotasFiscaisPagamento.Empresa_nfe = EventoReinf.EmpresaNF_evtrnf ")
                ' The payment date is part of the match, so each payment of an invoice is tracked
                ' separately. One payment already sent does not hide another payment of the same
                ' invoice made on a different date.
                SQL.AppendLine("			AND NotasFiscaisPagamento.DataPagamento = EventoReinf.DataPagamento_evtrnf ")
                ' Partner quota of the beneficiary in the invoice's company, taken from person
                ' partners and from company partners resolved to their person code. It is later
                ' reported as percSCP, but only for nature of income 12001.
                SQL.AppendLine("        LEFT JOIN ( ")
                SQL.AppendLine("        	SELECT Empresa_css AS CodEmpresa, CodPes_css AS Cod_Socio, PorcCota_css  ")
                SQL.AppendLine("        	FROM ContratoSocialSocio  ")
                SQL.AppendLine("        	UNION ALL  ")
                SQL.AppendLine("        	SELECT Empresa_csse AS CodEmpresa, Empresas.CodPesEmpresa_emp AS Cod_Socio, PorcCota_csse  ")
                SQL.AppendLine("        	FROM ContratoSocialSocioEmpresa  ")
                SQL.AppendLine("        	INNER JOIN Empresas  ")
                SQL.AppendLine("        	    ON Empresas.Codigo_emp = ContratoSocialSocioEmpresa.EmpresaSocia_csse  ")
                SQL.AppendLine("        ) AS ParteSocios  ")
                SQL.AppendLine("        	ON Empresa_nfe = ParteSocios.CodEmpresa  ")
                SQL.AppendLine("        	AND CodPes_nfe = ParteSocios.Cod_Socio  ")

                ' When generating, only items never reported or whose last event is Rejeitado
                ' are taken. Otherwise items whose last event is NaoEnviado are listed as well.
                ' Any other situation is excluded in both modes.
                If gerando Then
                    SQL.AppendLine("		WHERE (EventoReinf.NumNF_evtrnf IS NULL ")
                    SQL.AppendLine(String.Format("	        OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = {0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Rejeitado)))
                Else
                    ' The extra parentheses keep the NaoEnviado alternative inside the WHERE as a
                    ' single OR group. Rows with no event have a NULL Situacao_evtr and pass
                    ' through the first alternative.
                    SQL.AppendLine("		WHERE ((EventoReinf.NumNF_evtrnf IS NULL ")
                    SQL.AppendLine(String.Format("	        OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = {0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Rejeitado)))
                    SQL.AppendLine(String.Format("	        OR Situacao_evtr = ({0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.NaoEnviado)))
                End If
                ' Closes the derived table opened by SELECT * FROM, so the WHERE above applies to
                ' the joined rows before they are inserted.
                SQL.AppendLine("    ) Tab  ")

                objNF.ExecuteSql(SQL.ToString())

                NotificacaoEFDReinf.onExecutarAcao("Buscando transferências bancária pessoa jurídica  - Evento: " + dadosEvento.CodigoEvento.ToString() + "... ")
                SQL.Clear()
                ' Second source: bank transfers to companies (tipoDado 2 is not used here; these
                ' rows get 1). The transfer is identified by company, document number, date, debit
                ' bank and debit account, and those key fields are stored for later linking.
                SQL.AppendLine(String.Format("INSERT INTO {0}", tabTemp))

                SQL.AppendLine("   SELECT * FROM ( ")
                SQL.AppendLine(String.Format("		SELECT {0} As EmpresaEscr_nfe, CodigoTnrr_tb AS NatRend, Beneficiario.TipoInsc_emp AS Tipo, ", dadosEvento.CodigoEmpresa))
                SQL.AppendLine("            Beneficiario.CGC_emp AS Beneficiario, Beneficiario.Desc_emp AS NomeBeneficiario, ")
                SQL.AppendLine("        	Data_tb AS DataPagamento, Empresa_tb AS Empresa_nfe, NULL AS Num_nfe, Valor_tb AS ValorPagamento, ")
                SQL.AppendLine("        	NULL AS ValBaseCalculo, NULL AS TotalImposto, Estabelecimento.CGC_emp AS nrInscEstab, 0 AS TipoImposto_imp,  ")
                ' Tipo keeps the beneficiary company's TipoInsc_emp as stored, while tpInscEstab
                ' remaps the paying company's value (0 to 2, 1 to 1). TipoImposto_imp 0 places
                ' these rows in the IRRF column pair, where their NULL amounts leave the sums
                ' NULL.
                SQL.AppendLine("        	CASE Estabelecimento.TipoInsc_emp WHEN 0 THEN 2 WHEN 1 THEN 1 END AS tpInscEstab, TransfBco.EmpresaCred_tb AS CodPes_nfe, 1 AS tipoDado, ")
                SQL.AppendLine("        	NumDoc_tb AS NumDocTransf, Data_tb AS DataTransf, BcoDeb_tb AS BancoDebTransf, ContaDeb_tb AS ContaDebTransf, PorcCota_csse, NULL AS RendimentoExterno")
                SQL.AppendLine("		FROM TransfBco ")
                SQL.AppendLine("		INNER JOIN Empresas AS Beneficiario ")
                SQL.AppendLine("			ON TransfBco.EmpresaCred_tb = Beneficiario.Codigo_emp ")
                SQL.AppendLine("		INNER JOIN Empresas AS Estabelecimento ")
                SQL.AppendLine("			ON TransfBco.Empresa_tb = Estabelecimento.Codigo_emp ")
                ' Latest event recorded for the transfer's five-field key under this event code,
                ' with that event's situation.
                SQL.AppendLine("		LEFT JOIN (  ")
                SQL.AppendLine("					SELECT EmpresaTb_evtrtb, NumDocTb_evtrtb, DataTb_evtrtb, BcoDebTb_evtrtb, ContaDebTb_evtrtb, Situacao_evtr ")
                SQL.AppendLine("					FROM EventoREINF ")
                SQL.AppendLine("					INNER JOIN ( ")
                SQL.AppendLine("								SELECT EmpresaTb_evtrtb, NumDocTb_evtrtb, DataTb_evtrtb, BcoDebTb_evtrtb, ContaDebTb_evtrtb, MAX(NumEvento_evtrtb) AS NumEvento_evtrtb ")
                SQL.AppendLine("								FROM EventoREINFTransfBco  ")
                SQL.AppendLine("								INNER JOIN EventoREINF  ")
                SQL.AppendLine("									ON EventoREINFTransfBco.NumEvento_evtrtb = EventoREINF.NumEvento_evtr ")
                SQL.AppendLine(String.Format("								WHERE EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
                SQL.AppendLine("								GROUP BY EmpresaTb_evtrtb, NumDocTb_evtrtb, DataTb_evtrtb, BcoDebTb_evtrtb, ContaDebTb_evtrtb ")
                SQL.AppendLine("					) AS EventoREINFTransfBco ")
                SQL.AppendLine("						ON EventoREINF.NumEvento_evtr = EventoREINFTransfBco.NumEvento_evtrtb ")
                SQL.AppendLine(String.Format("					WHERE EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
                SQL.AppendLine("		) As EventoREINF  ")
                SQL.AppendLine("        	ON TransfBco.Empresa_tb = EventoREINF.EmpresaTb_evtrtb ")
                SQL.AppendLine("        	AND TransfBco.NumDoc_tb = EventoREINF.NumDocTb_evtrtb ")
                SQL.AppendLine("        	AND TransfBco.Data_tb = EventoREINF.DataTb_evtrtb ")
                SQL.AppendLine("        	AND TransfBco.BcoDeb_tb = EventoREINF.BcoDebTb_evtrtb ")
                SQL.AppendLine("        	AND TransfBco.ContaDeb_tb = EventoREINF.ContaDebTb_evtrtb ")
                ' Quota of the beneficiary company as partner of the paying company. It stays NULL
                ' when no such contract row exists, and it can duplicate rows if the pair is
                ' registered more than once.
                SQL.AppendLine("		LEFT JOIN ContratoSocialSocioEmpresa ")
                SQL.AppendLine("            ON ContratoSocialSocioEmpresa.Empresa_csse = TransfBco.Empresa_tb ")
                SQL.AppendLine("            AND ContratoSocialSocioEmpresa.EmpresaSocia_csse = Beneficiario.Codigo_emp ")
                ' Here the group filter is on the paying company itself. The transfer must be
                ' flagged for EFD-Reinf, have a nature of income and fall inside the month, and
                ' the paying company must have TipoInsc_emp 1.
                SQL.AppendLine(String.Format("		WHERE TransfBco.Empresa_tb IN ({0}) ", empresasGrupo))
                SQL.AppendLine("        	AND TransfBco.EnviarSPEDReinf_tb = 1 ")
                SQL.AppendLine("        	AND TransfBco.CodigoTnrr_tb IS NOT NULL ")
                SQL.AppendLine(String.Format("       	AND TransfBco.Data_tb BETWEEN '{0}' AND '{1}' ", dadosEvento.DataInicioMes, dadosEvento.DataFimMes))
                SQL.AppendLine("        	AND Estabelecimento.TipoInsc_emp = 1 ")
                ' Unlike the invoice queries, this condition does not depend on gerando. A
                ' transfer is taken only when it has no event or when its latest event has
                ' situation 5.
                SQL.AppendLine("        	AND (EventoReinf.NumDocTb_evtrtb IS NULL  ")
                SQL.AppendLine("        	OR (EventoReinf.NumDocTb_evtrtb IS NOT NULL AND Situacao_evtr = 5)) ")
                SQL.AppendLine("    )Tab")

                objNF.ExecuteSql(SQL.ToString())

                NotificacaoEFDReinf.onExecutarAcao("Buscando rendimentos externos pessoa jurídica  - Evento: " + dadosEvento.CodigoEvento.ToString() + "... ")
                SQL.Clear()
                SQL.AppendLine(String.Format("INSERT INTO {0}", tabTemp))

                ' Third source: external incomes (tipoDado 2), valued at gross income with no base
                ' or tax. RendimentoExterno carries NumRend_ree so the row can be tied back to its
                ' record.
                SQL.AppendLine("   SELECT * FROM ( ")
                SQL.AppendLine(String.Format("       SELECT {0} AS EmpresaEscr_nfe,", dadosEvento.CodigoEmpresa))
                SQL.AppendLine("            RendimentosExternosREINF.NatRend_ree AS NatRend, 1 As Tipo,")
                SQL.AppendLine("            RendimentosExternosREINF.Beneficiario_ree AS Beneficiario, Pessoas.nome_pes AS NomeBeneficiario,")
                SQL.AppendLine("            RendimentosExternosREINF.DataFG_ree AS DataPagamento, RendimentosExternosREINF.Empresa_ree AS Empresa_nfe,")
                SQL.AppendLine("            NULL AS Num_nfe, RendimentosExternosREINF.ValorRendBruto_ree AS ValorPagamento, NULL AS ValBaseCalculo, NULL AS TotalImposto,")
                SQL.AppendLine("            RendimentosExternosREINF.NrInscEstab_ree AS nrInscEstab, 0 AS TipoImposto_imp,")
                SQL.AppendLine("            CASE RendimentosExternosREINF.TpInscEstab_ree WHEN 0 THEN 2 WHEN 1 THEN 1 END AS tpInscEstab,")
                SQL.AppendLine("            Pessoas.cod_pes AS CodPes_nfe, 2 AS tipoDado, NULL AS NumDocTransf, NULL AS DataTransf, NULL AS BancoDebTransf, NULL AS ContaDebTransf,")
                SQL.AppendLine("            NULL AS PorcCota_css, RendimentosExternosREINF.NumRend_ree AS RendimentoExterno")
                SQL.AppendLine("        FROM RendimentosExternosREINF ")
                ' Chooses one person per identifier: the lowest cod_pes among persons with
                ' AtInat_pes = 0 and that cpf_pes. If none exists, the income is still inserted
                ' with NULL name and person code, because both joins are LEFT.
                SQL.AppendLine("        LEFT JOIN ( ")
                SQL.AppendLine("                    SELECT MIN(cod_pes) As cod_pes, cpf_pes ")
                SQL.AppendLine("                    FROM Pessoas ")
                SQL.AppendLine("                    WHERE AtInat_pes = 0 ")
                SQL.AppendLine("                    GROUP BY cpf_pes ")
                SQL.AppendLine("        ) As PrimeiraPessoa ")
                SQL.AppendLine("            On PrimeiraPessoa.cpf_pes = RendimentosExternosREINF.Beneficiario_ree ")
                SQL.AppendLine("        LEFT JOIN Pessoas ")
                SQL.AppendLine("            On Pessoas.cpf_pes = RendimentosExternosREINF.Beneficiario_ree ")
                SQL.AppendLine("            And Pessoas.cod_pes = PrimeiraPessoa.cod_pes ")
                SQL.AppendLine("        LEFT JOIN (")
                SQL.AppendLine("                    Select EventoREINFRendimentosExternos.NumRend_evtre, EventoREINFRendimentosExternos.NumEvento_evtre,")
                SQL.AppendLine("                        EventoREINF.Situacao_evtr")
                SQL.AppendLine("                    FROM EventoREINF")
                SQL.AppendLine("                    INNER JOIN (")
                SQL.AppendLine("                                Select EventoREINFRendimentosExternos.NumRend_evtre, MAX(EventoREINFRendimentosExternos.NumEvento_evtre) As NumEvento_evtre")
                SQL.AppendLine("                                FROM EventoREINFRendimentosExternos")
                SQL.AppendLine("                                INNER JOIN EventoREINF")
                SQL.AppendLine("                                    On EventoREINF.NumEvento_evtr = EventoREINFRendimentosExternos.NumEvento_evtre")
                SQL.AppendLine(String.Format("                               WHERE EventoREINF.CodEvento_evtr = '{0}'", dadosEvento.CodigoEvento))
                SQL.AppendLine("                                GROUP BY EventoREINFRendimentosExternos.NumRend_evtre")
                SQL.AppendLine("                    ) As EventoREINFRendimentosExternos")
                SQL.AppendLine("                        ON EventoREINFRendimentosExternos.NumEvento_evtre = EventoREINF.NumEvento_evtr")
                SQL.AppendLine(String.Format("                   WHERE EventoREINF.CodEvento_evtr = '{0}'", dadosEvento.CodigoEvento))
                SQL.AppendLine("        ) As EventoReinf")
                SQL.AppendLine("            ON EventoReinf.NumRend_evtre = RendimentosExternosREINF.NumRend_ree")
                SQL.AppendLine(String.Format("       WHERE RendimentosExternosREINF.Empresa_ree IN ({0})", empresasGrupo))
                ' Only beneficiary identifiers of exactly 14 characters are taken here.
                SQL.AppendLine("           AND LEN(RendimentosExternosREINF.Beneficiario_ree) = 14")
                ' Style 103 renders the period as dd/mm/yyyy, and its last seven characters are
                ' mm/yyyy. These are compared with the reference date formatted MM/yyyy, so any
                ' day inside the reference month matches.
                SQL.AppendLine(String.Format("           AND (RIGHT(CONVERT(VARCHAR(10), RendimentosExternosREINF.PeriodoApur_ree, 103), 7)) = '{0:MM/yyyy}'", dadosEvento.DataReferencia))
                ' Latest event per income record under this event code. As with transfers, only
                ' records without an event or whose latest event has situation 5 are taken,
                ' regardless of gerando.
                SQL.AppendLine("        	AND (EventoReinf.NumRend_evtre IS NULL")
                SQL.AppendLine("        	OR (EventoReinf.NumRend_evtre IS NOT NULL AND EventoReinf.Situacao_evtr = 5)) ")
                SQL.AppendLine("    )Tab")

                objNF.ExecuteSql(SQL.ToString())

                NotificacaoEFDReinf.onExecutarAcao("Buscando pagamentos de brindes pessoa jurídica  - Evento: " + dadosEvento.CodigoEvento.ToString() + "... ")
                SQL.Clear()
                SQL.AppendLine(String.Format("INSERT INTO {0}", tabTemp))

                ' Fourth source: prize payments. These are invoices with PgtoPremiacaoREINF_nfe =
                ' 1, which the first query excludes with = 0, so an invoice goes through exactly
                ' one of the two invoice paths. Unlike the other inserts, EmpresaEscr_nfe is the
                ' invoice's own column.
                SQL.AppendLine("SELECT EmpresaEscr_nfe, NotasFiscaisEnt.CodigoTnrr_nfe As NatRend, Pessoas.Tipo_pes AS Tipo, Pessoas.Cpf_pes As Beneficiario, ")
                SQL.AppendLine("   Pessoas.Nome_pes As NomeBeneficiario, NotasFiscaisEnt.DataSorteioREINF_nfe As DataPagamento, Empresa_nfe, Num_nfe, ")
                ' Prize rows are dated by the draw date. The prize value fills both ValorPagamento
                ' and the base, and the invoice total is used as TotalImposto; the tax type comes
                ' from the IRRF code.
                SQL.AppendLine("   NotasFiscaisEnt.ValorPremioREINF_nfe AS ValorPagamento, NotasFiscaisEnt.ValorPremioREINF_nfe AS ValBaseCalculo, ")
                SQL.AppendLine("   NotasFiscaisEnt.ValorTotNota_nfe AS TotalImposto, Estabelecimento.CNPJ_Nfee AS nrInscEstab, TipoImposto.TipoImposto_imp, ")
                SQL.AppendLine("   CASE Estabelecimento.TipoPes_Nfee WHEN 0 THEN 2 WHEN 1 THEN 1 END As tpInscEstab, NotasFiscaisEnt.CodPes_nfe, ")
                SQL.AppendLine("   0 as tipoDado, NULL as NumDocTransf, NULL as DataTransf, NULL as BancoDebTransf, NULL as ContaDebTransf, ")
                SQL.AppendLine("   NULL AS PorcCota_css, NULL AS RendimentoExterno ")
                SQL.AppendLine("FROM NotasFiscaisEnt ")
                SQL.AppendLine("INNER JOIN NotaFiscalEntTotalServico  ")
                SQL.AppendLine("  	ON NotaFiscalEntTotalServico.Empresa_nfets = NotasFiscaisEnt.Empresa_nfe  ")
                SQL.AppendLine("  	AND NotaFiscalEntTotalServico.NumNfe_nfets = NotasFiscaisEnt.Num_nfe ")
                SQL.AppendLine("INNER JOIN NotasFiscaisEntEndereco As Estabelecimento ")
                SQL.AppendLine("  	ON Estabelecimento.NumNfe_nfee = NotasFiscaisEnt.Num_nfe  ")
                SQL.AppendLine("  	AND Estabelecimento.Empresa_nfee = NotasFiscaisEnt.Empresa_nfe ")
                SQL.AppendLine(String.Format("  	AND Estabelecimento.Tipo_nfee = {0} /* Empresa de escrituração */ ", Int(GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao)))
                SQL.AppendLine("LEFT JOIN ObraFiscal  ")
                SQL.AppendLine("  	ON ObraFiscal.Empresa_ofisc = NotasFiscaisEnt.Empresa_nfe  ")
                SQL.AppendLine("  	AND ObraFiscal.Obra_ofisc = NotasFiscaisEnt.Obra_nfe  ")
                SQL.AppendLine("LEFT JOIN Obras ")
                SQL.AppendLine("  	ON Obras.Empresa_obr = NotasFiscaisEnt.Empresa_nfe ")
                SQL.AppendLine("  	AND Obras.cod_obr = NotasFiscaisEnt.Obra_nfe ")
                ' The issuer address must exist and have TipoPes_Nfee 1, while the establishment
                ' comes from the bookkeeping-company address. Both joins are INNER, so an invoice
                ' missing either address is skipped.
                SQL.AppendLine("INNER JOIN NotasFiscaisEntEndereco As Prestador ")
                SQL.AppendLine("  	ON Prestador.NumNfe_nfee = NotasFiscaisEnt.Num_nfe  ")
                SQL.AppendLine("  	AND Prestador.Empresa_nfee = NotasFiscaisEnt.Empresa_nfe ")
                SQL.AppendLine(String.Format("  	AND Prestador.Tipo_nfee = {0} /* Emitente */ ", Int(GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente)))
                SQL.AppendLine("LEFT JOIN PesFiscal  ")
                SQL.AppendLine("  	ON PesFiscal.CodPes_pfis = NotasFiscaisEnt.CodPes_nfe ")
                SQL.AppendLine("LEFT JOIN Pessoas ")
                SQL.AppendLine("    ON Pessoas.cod_pes = NotasFiscaisEnt.CodPes_nfe ")
                SQL.AppendLine("INNER JOIN CodigoImposto ")
                SQL.AppendLine("	ON NotaFiscalEntTotalServico.NumCimpIRRF_nfets = CodigoImposto.Num_Cimp ")
                SQL.AppendLine("INNER JOIN TipoImposto ")
                SQL.AppendLine("	ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp ")
                ' Latest event per invoice, without the payment date in the key that the first
                ' query uses. Any event for the invoice under this code therefore decides whether
                ' the prize is included.
                SQL.AppendLine("LEFT JOIN ( ")
                SQL.AppendLine("  		    SELECT EmpresaNF_evtrnf, NumNF_evtrnf, NumEvento_evtrnf, EventoREINF.Situacao_evtr ")
                SQL.AppendLine("  		    FROM EventoREINF ")
                SQL.AppendLine("  		    INNER JOIN ( ")
                SQL.AppendLine("  			            SELECT EmpresaNF_evtrnf, NumNF_evtrnf, MAX(NumEvento_evtrnf) As NumEvento_evtrnf ")
                SQL.AppendLine("  			            FROM EventoREINFNotaFiscalEntrada ")
                SQL.AppendLine("						INNER JOIN EventoREINF ")
                SQL.AppendLine("			                ON EventoREINF.NumEvento_evtr = EventoREINFNotaFiscalEntrada.NumEvento_evtrnf ")
                SQL.AppendLine(String.Format("						WHERE EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
                SQL.AppendLine("  			            GROUP BY EmpresaNF_evtrnf, NumNF_evtrnf ")
                SQL.AppendLine("  		    ) AS EventoREINFNotaFiscalEntrada ")
                SQL.AppendLine("  		        ON NumEvento_evtrnf = EventoREINF.NumEvento_evtr ")
                SQL.AppendLine(String.Format("			WHERE EventoREINF.CodEvento_evtr = '{0}'", dadosEvento.CodigoEvento))
                SQL.AppendLine("  ) AS EventoReinf ")
                SQL.AppendLine("  	ON NotasFiscaisEnt.Num_nfe = EventoReinf.NumNF_evtrnf ")
                SQL.AppendLine("  	AND NotasFiscaisEnt.Empresa_nfe = EventoReinf.EmpresaNF_evtrnf ")
                SQL.AppendLine("WHERE NotasFiscaisEnt.Status_nfe = 1 ")
                SQL.AppendLine("    AND NotasFiscaisEnt.Tipo_nfe In (1, 2) ")
                SQL.AppendLine("    AND NotasFiscaisEnt.EnviarSPEDReinf_nfe = 1 ")
                SQL.AppendLine("    AND Prestador.TipoPes_Nfee = 1 ")
                SQL.AppendLine("    AND NotasFiscaisEnt.CodigoTnrr_nfe IS NOT NULL")
                SQL.AppendLine("    AND NotasFiscaisEnt.PgtoPremiacaoREINF_nfe = 1")
                SQL.AppendLine(String.Format("   AND NotasFiscaisEnt.DataSorteioREINF_nfe BETWEEN  '{0}'  AND  '{1}' ", dadosEvento.DataInicioMes, dadosEvento.DataFimMes))
                SQL.AppendLine(String.Format("   AND NotasFiscaisEnt.EmpresaEscr_nfe in ({0}) ", empresasGrupo))

                ' No derived-table wrapper is used here, so the situation filter is added to the
                ' existing WHERE with AND. The alternatives are the same as in the first query for
                ' each value of gerando.
                If gerando Then
                    SQL.AppendLine("   AND (EventoReinf.NumNF_evtrnf IS NULL ")
                    SQL.AppendLine(String.Format("   OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = {0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Rejeitado)))
                Else
                    SQL.AppendLine("   AND ((EventoReinf.NumNF_evtrnf IS NULL ")
                    SQL.AppendLine(String.Format("   OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = {0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Rejeitado)))
                    SQL.AppendLine(String.Format("   OR Situacao_evtr = ({0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.NaoEnviado)))
                End If

                objNF.ExecuteSql(SQL.ToString())

                SQL.Clear()
                ' Final aggregation from #TabTemp into the destination table, one row per company,
                ' document, beneficiary, payment date, payment value, SCP data and transfer or
                ' income key. TotalNota is the grouped ValorPagamento, so tax rows with equal
                ' payment values collapse into one line.
                SQL.AppendLine("SELECT EmpresaEscr_nfe, Empresa_nfe, Num_nfe, tipo, tpInscEstab, nrInscEstab, Beneficiario, NomeBeneficiario, ISNULL(NatRend, '') AS NatRend, DataPagamento, ValorPagamento AS TotalNota, ")
                ' SUM skips NULLs and the CASE yields NULL for other tax types, so a group with no
                ' IRRF row gets NULL here rather than 0. Each column is rounded to two decimals
                ' after summing, not per row.
                SQL.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 0 THEN ValBaseCalculo ELSE NULL END), 2) AS ValBaseIRRF, ")
                SQL.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 0 THEN TotalImposto ELSE NULL END), 2) As ValImpIRRF, ")
                SQL.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 2 THEN ValBaseCalculo ELSE NULL END), 2) As ValBasePIS, ")
                SQL.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 2 THEN TotalImposto ELSE NULL END), 2) As ValImpPIS, ")
                SQL.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 3 THEN ValBaseCalculo ELSE NULL END), 2) As ValBaseCOFINS, ")
                SQL.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 3 THEN TotalImposto ELSE NULL END), 2) As ValImpCOFINS, ")
                SQL.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 4 THEN ValBaseCalculo ELSE NULL END), 2) As ValBaseCSLL, ")
                SQL.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 4 THEN TotalImposto ELSE NULL END), 2) As ValImpCSLL, ")
                ' The aggregated-tax base uses MAX while its tax uses SUM. Two rows for codes 11
                ' and 12 that share a base of 1000 therefore give a base of 1000 and the sum of
                ' both taxes, not a base of 2000.
                SQL.AppendLine("	ROUND(MAX(CASE WHEN TipoImposto_imp In(11, 12) THEN ValBaseCalculo ELSE NULL END), 2) As ValBaseAgregado, ")
                SQL.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp In(11, 12) THEN TotalImposto ELSE NULL END), 2) As ValImpAgregado, ")

                SQL.AppendLine("    tabEntidadesLigadas.IdentificadorSCP_efisc AS nrInscSCP, ")
                ' The partner quota is reported only when nature of income is 12001 and the
                ' establishment company has an SCP identifier. Otherwise it is NULL even when a
                ' quota was found.
                SQL.AppendLine("    CASE WHEN NatRend = '12001' AND tabEntidadesLigadas.IdentificadorSCP_efisc IS NOT NULL THEN PorcCota_css ELSE NULL END AS percSCP ")
                SQL.AppendLine("    , tipoDado, NumDocTransf, DataTransf, BancoDebTransf, ContaDebTransf, RendimentoExterno ")
                ' SELECT ... INTO creates the destination table with the columns and types
                ' produced by this query. This is why the table was dropped at the start.
                SQL.AppendLine(String.Format("INTO {0} ", dadosEvento.tabelaNotasFiscais))
                SQL.AppendLine(String.Format("FROM {0}", tabTemp))
                ' Companies linked in the given SPED PIS/COFINS configuration with legal nature 03
                ' and group type 1, excluding the event's own company. Their SCP identifier is
                ' attached to rows whose Empresa_nfe matches; other rows get NULL.
                SQL.AppendLine("LEFT JOIN ( ")
                SQL.AppendLine("			SELECT SPEDPisCofinsGrupo.Empresa_spcg, EmpFiscal.IdentificadorSCP_efisc ")
                SQL.AppendLine("			FROM ConfigSPEDPisCofins ")
                SQL.AppendLine("			INNER JOIN SPEDPisCofinsGrupo ")
                SQL.AppendLine("				ON ConfigSPEDPisCofins.Num_cspc = SPEDPisCofinsGrupo.NumCspc_spcg ")
                SQL.AppendLine("			INNER JOIN EmpFiscal ")
                SQL.AppendLine("				ON SPEDPisCofinsGrupo.Empresa_spcg = EmpFiscal.Empresa_efisc ")
                SQL.AppendLine(String.Format("			WHERE ConfigSPEDPisCofins.Num_cspc = {0} ", dadosEvento.CodigoConfiguracaoSPED))
                SQL.AppendLine("				AND ConfigSPEDPisCofins.NaturezaJuridica_cspc = '03' ")
                SQL.AppendLine(String.Format("				AND SPEDPisCofinsGrupo.Empresa_spcg <> {0} ", dadosEvento.CodigoEmpresa))
                SQL.AppendLine("				AND SPEDPisCofinsGrupo.Tipo_spcg = 1 ")
                SQL.AppendLine(") AS tabEntidadesLigadas ")
                SQL.AppendLine(String.Format("	ON {0}.Empresa_nfe = tabEntidadesLigadas.Empresa_spcg ", tabTemp))
                ' PorcCota_css and the SCP identifier are part of the key. Rows that differ only
                ' in partner quota therefore stay on separate lines instead of being merged.
                SQL.AppendLine("GROUP BY EmpresaEscr_nfe, Empresa_nfe, Num_nfe, tipo, tpInscEstab, nrInscEstab, Beneficiario, NomeBeneficiario, NatRend, DataPagamento, ValorPagamento, tabEntidadesLigadas.IdentificadorSCP_efisc, PorcCota_css ")
                SQL.AppendLine(", tipoDado, NumDocTransf, DataTransf, BancoDebTransf, ContaDebTransf, RendimentoExterno")

                objNF.ExecuteSql(SQL.ToString())

                ' Reached only when every statement has executed without error.
                Return True
            Catch ex As Exception
                ' Rethrows the original exception unchanged, so a failure in any statement stops
                ' the remaining ones. The destination table is then left absent, since it was
                ' dropped at the start and the final SELECT INTO never ran.
                Throw
            End Try
        End Function

#End Region

    End Class
End Namespace
