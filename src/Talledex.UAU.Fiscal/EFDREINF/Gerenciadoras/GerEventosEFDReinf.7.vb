' Builds, for one event code and one month, a SQL Server table of payments made to individual
' beneficiaries. It draws on four sources: invoice payments split by installment, bank transfers,
' externally recorded income and prize payments. Each source is appended by its own INSERT into
' the temp table #TabTemp. A final SELECT ... INTO then pivots those rows into the table named by
' dadosEvento.tabelaNotasFiscais, with one base/tax column pair per tax type. All queries are
' assembled as text in one shared StringBuilder, cleared before each stage and run through a
' single NotasFiscaisEnt instance. A row already sent under the same event code is skipped unless
' the status of its latest event allows it to be sent again.
Imports System.Text
Imports Talledex.UAU.DAL.Generics
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Repositorio

Namespace EFDREINF.Gerenciadoras
    Partial Public Class GerEventosEFDReinf
        Implements IDisposable

#Region "Variaveis"
        ''' <summary>
        ''' Returns True once every stage has run; any database error is rethrown, so callers see
        ''' either True or an exception. When gerando is False, rows whose latest event has the
        ''' Excluido status are also taken, both for invoice payments and for prizes. empresasGrupo
        ''' is placed verbatim inside SQL IN (...) lists, so it must be a non-empty comma-separated
        ''' list of company codes.
        ''' </summary>
        Private Function CriarTabTempNFPagtoBeneficiarioPFParcelado(dadosEvento As DadosBaseEvento, gerando As Boolean, empresasGrupo As String) As Boolean
            ' Starts as False and only becomes True after the last statement runs, so a False
            ' result can never reach the caller.
            Dim retorno As Boolean
            ' A single builder is reused for all six statements, which is why it is cleared
            ' between stages.
            Dim strSql As New StringBuilder
            ' Used only as the channel for ExecuteSql. The temp table #TabTemp must still exist
            ' between its calls for the later INSERTs and the final SELECT to find it.
            Dim notasFiscaisEnt As New NotasFiscaisEnt
            ' Name of the staging table shared by all four INSERTs and the final SELECT. The
            ' INSERTs give no column list, so each SELECT must yield the same 22 columns in the
            ' same order, ending with PorcCota and RendimentoExterno.
            Dim tabelaTemporaria As String = "#TabTemp"

            Try
                ' The destination table is dropped first because the final SELECT ... INTO creates
                ' it, and SQL Server fails SELECT INTO when the target already exists.
                strSql.AppendFormat("IF OBJECT_ID('tempdb.dbo.{0}') IS NOT NULL BEGIN DROP TABLE {0} END",
                                    dadosEvento.tabelaNotasFiscais)
                notasFiscaisEnt.ExecuteSql(strSql.ToString)

                ' início do processo de gravação na Tabela das Notas 
                NotificacaoEFDReinf.onExecutarAcao(String.Concat("Buscando pagamentos pessoa física  - Evento: ", dadosEvento.CodigoEvento.ToString, "... "))
                ' Clearing here keeps the DROP text from being prefixed to the next statement.
                strSql.Clear()

                ' Must run before the first INSERT, since every INSERT below targets
                ' tabelaTemporaria by name.
                CriarTabTempNFParaAgrupamento(tabelaTemporaria)

                ' Stage one covers invoice payments. It is built from three nested levels: payment
                ' rows per installment, installments per first payment date, and sums per
                ' beneficiary, date and tax code.
                strSql.AppendLine(String.Format("INSERT INTO {0}", tabelaTemporaria))
                strSql.AppendLine("   SELECT * FROM ( ")
                ' The declaring company code is stamped on every row as EmpresaEscr_nfe, whatever
                ' company issued or paid the invoice.
                strSql.AppendLine(String.Format("		SELECT {0} As EmpresaEscr_nfe, NatRend, Tipo, Beneficiario, NomeBeneficiario, DataPagamento, Empresa_nfe, Num_nfe, ValorPagamento, ", dadosEvento.CodigoEmpresa))
                ' Base and tax are kept only when the summed tax is positive, so a zero-tax group
                ' contributes NULLs instead of zeros to the later SUMs.
                strSql.AppendLine("	 		CASE WHEN TotalImposto > 0 THEN ValBaseCalculo ELSE NULL END AS ValBaseCalculo, ")
                strSql.AppendLine("	 		CASE WHEN TotalImposto > 0 THEN TotalImposto ELSE NULL END AS TotalImposto, ")
                strSql.AppendLine("	 		Estabelecimento.CNPJ_Nfee AS nrInscEstab, TipoImposto.TipoImposto_imp, ")
                ' Maps the establishment person type 0 to 2 and 1 to 1; any other value yields
                ' NULL. tipoDado 0 marks rows that came from invoices.
                strSql.AppendLine("	 		CASE Estabelecimento.TipoPes_Nfee WHEN 0 THEN 2 WHEN 1 THEN 1 END As tpInscEstab, NotasFiscaisPagamento.CodPes_nfe, 0 as tipoDado, ")
                strSql.AppendLine("	 		NULL as NumDocTransf, NULL as DataTransf, NULL as BancoDebTransf, NULL as ContaDebTransf, PorcCota_css, NULL AS RendimentoExterno")
                strSql.AppendLine("	 	FROM ( ")
                ' The middle level merges installments of the same invoice that share beneficiary,
                ' first payment date, income nature and tax code, summing their base, IRRF and
                ' paid value.
                strSql.AppendLine("				SELECT NatRend, Tipo_pes As Tipo, Cpf_pes As Beneficiario, nome_pes As NomeBeneficiario, SUM(ValBaseCalculo) As ValBaseCalculo, ")
                strSql.AppendLine("	 				SUM(ValImpostoIRRF) As TotalImposto, DataEmissao_Pag As DataPagamento, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, ")
                strSql.AppendLine("	 				NotasFiscaisEnt.CodPes_nfe, NumCimp, SUM(ValorPagamento) AS ValorPagamento ")
                strSql.AppendLine("	 			FROM ( ")
                strSql.AppendLine("	 					SELECT NotasFiscaisEnt.Empresa_nfe,NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, ")
                ' The first payment date of an installment becomes its payment date. The HAVING
                ' below filters on this date, not on each individual payment.
                strSql.AppendLine("	 						NotasFiscaisEnt.CodPes_nfe, NotasFiscaisEnt.Especie_nfe,  MIN(DataEmissao_Pag) As DataEmissao_Pag, ")
                strSql.AppendLine("	 						NotasFiscaisEnt.NatRend, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.PorcentParcela_proc, ")
                ' ValBaseCalculo and ValImpostoIRRF are grouped, not summed. If one installment is
                ' paid in two rows of 300 and 200, the result is ValorPagamento 500 with the
                ' installment's IRRF counted once.
                strSql.AppendLine("							SUM(ValorPagamento) AS ValorPagamento, ValBaseCalculo, ValImpostoIRRF, NumCimp, ")
                strSql.AppendLine("							NotasFiscaisEnt.Empresa_pag, NotasFiscaisEnt.ObraProc_Pag, NotasFiscaisEnt.NumProc_Pag, NotasFiscaisEnt.NumParc_Pag ")
                strSql.AppendLine("	 					FROM ( ")
                strSql.AppendLine("	 							SELECT NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe, ")
                strSql.AppendLine("	 								NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.Num_nfe, ContasPagas.DataEmissao_Pag, ")
                strSql.AppendLine("	 								NotasFiscaisEnt.Tipo_nfe, NotasFiscaisEnt.CodigoTnrr_nfe As NatRend, NotasFiscaisEnt.Obra_nfe, ")
                ' Net paid value of a payment row. For example, 1000 - 50 + 20 - 30 in discounts
                ' gives 940. A row with no matching discount subtracts 0 thanks to ISNULL.
                strSql.AppendLine("									(((ValorProc_Pag - AcrescParc_Pag + descParc_Pag) - ISNULL(Descontos.valorDescontos, 0))) AS ValorPagamento, ")
                ' Invoice-level IRRF and base are scaled by the installment's share of the
                ' process. With PorcentParcela_proc at 0.4, an IRRF of 150.00 becomes 60.00 for
                ' that installment.
                strSql.AppendLine("									(ValIRRF_nfets * PorcentParcela_proc) AS ValImpostoIRRF, (ValBaseCalculoIRRF_nfets * PorcentParcela_proc) AS ValBaseCalculo, ")
                strSql.AppendLine("									NumCimpIRRF_nfets AS NumCimp, Notfisc_Proc.PorcentParcela_proc, ContasPagas.Empresa_pag, ContasPagas.ObraProc_Pag, ")
                strSql.AppendLine("									ContasPagas.NumProc_Pag, ContasPagas.NumParc_Pag ")
                strSql.AppendLine("	 							FROM ContasPagas ")
                strSql.AppendLine("	 							INNER JOIN Notfisc_Proc ")
                strSql.AppendLine("                                    ON Notfisc_Proc.Empresa_proc = ContasPagas.Empresa_pag ")
                strSql.AppendLine("	  								AND Notfisc_Proc.Obra_Proc = ContasPagas.ObraProc_Pag ")
                strSql.AppendLine("	  								AND Notfisc_Proc.Num_Proc = ContasPagas.NumProc_Pag ")
                strSql.AppendLine("	  								AND Notfisc_Proc.NumParc_Proc = ContasPagas.NumParc_Pag ")
                strSql.AppendLine("	 							INNER JOIN NotasFiscaisEnt ")
                strSql.AppendLine("                                    ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe ")
                strSql.AppendLine("	  								AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe ")
                strSql.AppendLine("								INNER JOIN NotaFiscalEntTotalServico ")
                strSql.AppendLine("									ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets ")
                strSql.AppendLine("	 								AND NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets ")
                ' Discount totals per installment come only from entries with Tipo_acd 1,
                ' ModoOrigem_acd 0 or 2 and CalcDesc_acd 1, and are linked through DadosProcParam.
                strSql.AppendLine("								LEFT JOIN ( ")
                strSql.AppendLine("											SELECT Empresa_acd, Obra_acd, NumProc_acd, NumParc_acd, ")
                strSql.AppendLine("												ISNULL(SUM (Valor_acd), 0) AS valorDescontos ")
                strSql.AppendLine("											FROM AcrescDesc_Proc ")
                strSql.AppendLine("											INNER JOIN DadosProcParam ")
                strSql.AppendLine("												ON DadosProcParam.Empresa_ProcPar = AcrescDesc_Proc.Empresa_acd ")
                strSql.AppendLine("												AND DadosProcParam.Obra_ProcPar = AcrescDesc_Proc.ObraFilho_Acd ")
                strSql.AppendLine("												AND DadosProcParam.NumProc_ProcPar = AcrescDesc_Proc.NumProcFilho_Acd ")
                strSql.AppendLine("											WHERE Tipo_acd = 1 ")
                strSql.AppendLine("												AND (ModoOrigem_acd = 0 OR ModoOrigem_acd = 2) ")
                strSql.AppendLine("												AND CalcDesc_acd = 1 ")
                strSql.AppendLine("											GROUP BY Empresa_acd, Obra_acd, NumProc_acd, NumParc_acd ")
                strSql.AppendLine("								) AS Descontos ")
                strSql.AppendLine("									ON ContasPagas.Empresa_pag = Descontos.Empresa_acd ")
                strSql.AppendLine("									AND ContasPagas.ObraProc_Pag = Descontos.Obra_acd ")
                strSql.AppendLine("									AND ContasPagas.NumProc_Pag = Descontos.NumProc_acd ")
                strSql.AppendLine("									AND ContasPagas.NumParc_Pag = Descontos.NumParc_acd ")
                strSql.AppendLine("	 							WHERE NotasFiscaisEnt.Status_nfe = 1 ")
                ' Invoice status, type and send flag restrict which invoices can appear.
                ' PgtoPremiacaoREINF_nfe = 0 keeps prize invoices out of this stage, because the
                ' prize stage selects the value 1.
                strSql.AppendLine("	  								AND NotasFiscaisEnt.Tipo_nfe In(1, 2) ")
                strSql.AppendLine("									AND NotasFiscaisEnt.EnviarSPEDReinf_nfe = 1 ")
                strSql.AppendLine(String.Format("									AND NotasFiscaisEnt.EmpresaEscr_nfe In ({0}) ", empresasGrupo))
                strSql.AppendLine("                                    AND NotasFiscaisEnt.PgtoPremiacaoREINF_nfe = 0")
                strSql.AppendLine("								    AND ContasPagas.TipoProc_Pag <> 3 -- DESCONTO VINCULADO ")
                ' Installments with a zero or negative share are dropped, so their IRRF and base,
                ' which would be scaled to zero anyway, never enter the sums.
                strSql.AppendLine("								    AND Notfisc_Proc.PorcentParcela_proc > 0 -- PORCENTAGEM DA PARCELA SOBRE O PROCESSO (VALIDO A PARTIR DE 01/2024) ")
                strSql.AppendLine("	 					) As NotasFiscaisEnt ")
                strSql.AppendLine("	 					GROUP BY NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe, ")
                strSql.AppendLine("	 					    NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.NatRend, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, ")
                strSql.AppendLine("							NotasFiscaisEnt.PorcentParcela_proc, ValBaseCalculo, ValImpostoIRRF, NumCimp, ")
                strSql.AppendLine("							NotasFiscaisEnt.Empresa_pag, NotasFiscaisEnt.ObraProc_Pag, NotasFiscaisEnt.NumProc_Pag, NotasFiscaisEnt.NumParc_Pag ")
                ' An installment falls in the month when its earliest payment date lies between
                ' the period start and end. A later payment of an installment first paid in an
                ' earlier month is therefore not picked up here.
                strSql.AppendLine(String.Format("	 					HAVING MIN(DataEmissao_Pag) BETWEEN '{0}' AND '{1}' ", dadosEvento.DataInicioMes, dadosEvento.DataFimMes))
                strSql.AppendLine("	 			) AS NotasFiscaisEnt ")
                strSql.AppendLine("	 			INNER JOIN Pessoas ")
                strSql.AppendLine("					ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes ")
                ' Only people whose tipo_pes is 0 are kept. Invoices with no income nature code
                ' are dropped here, before any tax lookup.
                strSql.AppendLine("                WHERE Pessoas.tipo_pes = 0 ")
                strSql.AppendLine("                    AND NatRend IS NOT NULL ")
                strSql.AppendLine("	 			GROUP BY NatRend, Tipo_pes, Cpf_pes, nome_pes, DataEmissao_Pag, NumCimp, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.CodPes_nfe ")
                strSql.AppendLine("		) AS NotasFiscaisPagamento ")
                ' Inner join: an invoice with no address record of type 2 yields no row at all.
                strSql.AppendLine("	 	INNER JOIN NotasFiscaisEntEndereco AS Estabelecimento ")
                strSql.AppendLine("	 		ON Estabelecimento.NumNfe_nfee = NotasFiscaisPagamento.Num_nfe ")
                strSql.AppendLine("	 		AND Estabelecimento.Empresa_nfee = NotasFiscaisPagamento.Empresa_nfe ")
                strSql.AppendLine("	 		AND Estabelecimento.Tipo_nfee = 2 ")
                strSql.AppendLine("	 	/* Empresa de escrituração */ ")
                strSql.AppendLine("	 	LEFT JOIN ObraFiscal ")
                strSql.AppendLine("	 		ON ObraFiscal.Empresa_ofisc = Empresa_nfe ")
                strSql.AppendLine("	 	AND ObraFiscal.Obra_ofisc = Obra_nfe ")
                strSql.AppendLine("	 	LEFT JOIN Obras ")
                strSql.AppendLine("	 		ON Obras.Empresa_obr = NotasFiscaisPagamento.Empresa_nfe ")
                strSql.AppendLine("	 	AND Obras.cod_obr = NotasFiscaisPagamento.Obra_nfe ")
                ' Inner joins on the tax code: groups whose NumCimp has no CodigoImposto or
                ' TipoImposto match are dropped, and TipoImposto_imp later decides which output
                ' column receives the amounts.
                strSql.AppendLine("	 	INNER JOIN CodigoImposto ")
                strSql.AppendLine("	      	ON NotasFiscaisPagamento.NumCimp = CodigoImposto.Num_Cimp ")
                strSql.AppendLine("	 	INNER JOIN TipoImposto ")
                strSql.AppendLine("	      	ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp ")
                strSql.AppendLine("	 	LEFT JOIN ( ")
                ' For each invoice and payment date, picks the event with the highest number under
                ' the current event code and returns that event's status. This tells which
                ' payments were already sent and how that submission ended.
                strSql.AppendLine("	   				SELECT EmpresaNF_evtrnf, NumNF_evtrnf, NumEvento_evtrnf, EventoREINF.Situacao_evtr, DataPagamento_evtrnf ")
                strSql.AppendLine("	   				FROM EventoREINF ")
                strSql.AppendLine("	   				INNER JOIN ( ")
                strSql.AppendLine("	   							SELECT EmpresaNF_evtrnf, NumNF_evtrnf, DataPagamento_evtrnf, MAX(NumEvento_evtrnf) AS NumEvento_evtrnf ")
                strSql.AppendLine("	   							FROM EventoREINFNotaFiscalEntrada ")
                strSql.AppendLine("						        INNER JOIN EventoREINF ")
                strSql.AppendLine("			                        ON EventoREINF.NumEvento_evtr = EventoREINFNotaFiscalEntrada.NumEvento_evtrnf ")
                strSql.AppendLine(String.Format("						        WHERE EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
                strSql.AppendLine("	   							GROUP BY EmpresaNF_evtrnf, NumNF_evtrnf, DataPagamento_evtrnf ")
                strSql.AppendLine("					) As EventoREINFNotaFiscalEntrada ")
                strSql.AppendLine("						ON NumEvento_evtrnf = EventoREINF.NumEvento_evtr ")
                strSql.AppendLine(String.Format("					WHERE EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
                strSql.AppendLine("	 	) As EventoReinf ")
                strSql.AppendLine("			ON NotasFiscaisPagamento.Num_nfe = EventoReinf.NumNF_evtrnf ")
                strSql.AppendLine("			AND NotasFiscaisPagamento.Empresa_nfe = EventoReinf.EmpresaNF_evtrnf ")
                ' Matching also on payment date lets a later payment of the same invoice count as
                ' new even when an earlier date was already sent.
                strSql.AppendLine("			AND NotasFiscaisPagamento.DataPagamento = EventoReinf.DataPagamento_evtrnf ")
                strSql.AppendLine("        LEFT JOIN ( ")
                ' Partner shares come from both individual partners and partner companies, the
                ' latter mapped to the person code of the partner company. The share is kept only
                ' for the SCP percentage computed at the end.
                strSql.AppendLine("        	SELECT Empresa_css AS CodEmpresa, CodPes_css AS Cod_Socio, PorcCota_css  ")
                strSql.AppendLine("        	FROM ContratoSocialSocio  ")
                strSql.AppendLine("        	UNION ALL  ")
                strSql.AppendLine("        	SELECT Empresa_csse AS CodEmpresa, Empresas.CodPesEmpresa_emp AS Cod_Socio, PorcCota_csse  ")
                strSql.AppendLine("        	FROM ContratoSocialSocioEmpresa  ")
                strSql.AppendLine("        	INNER JOIN Empresas  ")
                strSql.AppendLine("        	    ON Empresas.Codigo_emp = ContratoSocialSocioEmpresa.EmpresaSocia_csse  ")
                strSql.AppendLine("        ) AS ParteSocios  ")
                strSql.AppendLine("        	ON NotasFiscaisPagamento.Empresa_nfe = ParteSocios.CodEmpresa  ")
                strSql.AppendLine("        	AND NotasFiscaisPagamento.CodPes_nfe = ParteSocios.Cod_Socio  ")

                ' When generating, only payments with no earlier event, or whose latest event was
                ' rejected, are taken.
                If gerando Then
                    strSql.AppendLine("		WHERE (EventoReinf.NumNF_evtrnf IS NULL ")
                    strSql.AppendLine(String.Format("	        OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = {0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Rejeitado)))
                Else
                    ' When not generating, payments whose latest event has the Excluido status are
                    ' added to the generating criteria.
                    strSql.AppendLine("		WHERE ((EventoReinf.NumNF_evtrnf IS NULL ")
                    strSql.AppendLine(String.Format("	        OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = {0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Rejeitado)))
                    strSql.AppendLine(String.Format("	        OR Situacao_evtr = ({0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Excluido)))
                End If

                ' Closes the outer SELECT * wrapper, so the WHERE above applies to the fully
                ' joined rows.
                strSql.AppendLine("    ) Tab ")

                notasFiscaisEnt.ExecuteSql(strSql.ToString)

                'transferências bancárias
                NotificacaoEFDReinf.onExecutarAcao(String.Concat("Buscando transferências bancárias pessoa física  - Evento: ", dadosEvento.CodigoEvento.ToString, "... "))
                strSql.Clear()

                ' Stage two covers bank transfers. The beneficiary and establishment are both
                ' company records, and tipoDado 1 marks these rows.
                strSql.AppendLine(String.Format("INSERT INTO {0}", tabelaTemporaria))
                strSql.AppendLine("   SELECT * FROM ( ")
                strSql.AppendLine(String.Format("       SELECT {0} As EmpresaEscr_nfe, CodigoTnrr_tb AS NatRend, Beneficiario.TipoInsc_emp AS Tipo, ", dadosEvento.CodigoEmpresa))
                strSql.AppendLine("            Beneficiario.CGC_emp AS Beneficiario, Beneficiario.Desc_emp AS NomeBeneficiario, ")
                ' Transfers carry no invoice number and no tax, so Num_nfe, base and tax are NULL.
                ' The transfer amount itself is the payment value.
                strSql.AppendLine("        	Data_tb AS DataPagamento, Empresa_tb AS Empresa_nfe, NULL AS Num_nfe, Valor_tb AS ValorPagamento,  ")
                strSql.AppendLine("        	NULL AS ValBaseCalculo, NULL AS TotalImposto, Estabelecimento.CGC_emp AS nrInscEstab, 0 AS TipoImposto_imp,  ")
                ' The transfer's document number, date, debit bank and debit account are copied
                ' through so that later steps can identify the transfer without an invoice.
                strSql.AppendLine("        	CASE Estabelecimento.TipoInsc_emp WHEN 0 THEN 2 WHEN 1 THEN 1 END As tpInscEstab, TransfBco.EmpresaCred_tb AS CodPes_nfe, 1 AS tipoDado, ")
                strSql.AppendLine("        	NumDoc_tb AS NumDocTransf, Data_tb AS DataTransf, BcoDeb_tb AS BancoDebTransf, ContaDeb_tb AS ContaDebTransf, PorcCota_csse, NULL AS RendimentoExterno")
                strSql.AppendLine("        FROM TransfBco ")
                strSql.AppendLine("        INNER JOIN Empresas AS Beneficiario ")
                strSql.AppendLine("        	ON TransfBco.EmpresaCred_tb = Beneficiario.Codigo_emp ")
                strSql.AppendLine("        INNER JOIN Empresas AS Estabelecimento ")
                strSql.AppendLine("        	ON TransfBco.Empresa_tb = Estabelecimento.Codigo_emp ")
                strSql.AppendLine("        LEFT JOIN (  ")
                ' The latest event per transfer is keyed on five columns: company, document
                ' number, date, debit bank and debit account. Changing any of these makes a
                ' transfer look unsent.
                strSql.AppendLine("        			SELECT EmpresaTb_evtrtb, NumDocTb_evtrtb, DataTb_evtrtb, BcoDebTb_evtrtb, ContaDebTb_evtrtb, Situacao_evtr ")
                strSql.AppendLine("        			FROM EventoREINF ")
                strSql.AppendLine("        			INNER JOIN ( ")
                strSql.AppendLine("        						SELECT EmpresaTb_evtrtb, NumDocTb_evtrtb, DataTb_evtrtb, BcoDebTb_evtrtb, ContaDebTb_evtrtb, MAX(NumEvento_evtrtb) AS NumEvento_evtrtb ")
                strSql.AppendLine("        						FROM EventoREINFTransfBco  ")
                strSql.AppendLine("        						INNER JOIN EventoREINF  ")
                strSql.AppendLine("        							ON EventoREINFTransfBco.NumEvento_evtrtb = EventoREINF.NumEvento_evtr ")
                strSql.AppendLine(String.Format("       						WHERE EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
                strSql.AppendLine("        						GROUP BY EmpresaTb_evtrtb, NumDocTb_evtrtb, DataTb_evtrtb, BcoDebTb_evtrtb, ContaDebTb_evtrtb ")
                strSql.AppendLine("        			) AS EventoREINFTransfBco ")
                strSql.AppendLine("        				ON EventoREINF.NumEvento_evtr = EventoREINFTransfBco.NumEvento_evtrtb ")
                strSql.AppendLine(String.Format("       			WHERE EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
                strSql.AppendLine("        ) As EventoREINF  ")
                strSql.AppendLine("        	ON TransfBco.Empresa_tb = EventoREINF.EmpresaTb_evtrtb ")
                strSql.AppendLine("        	AND TransfBco.NumDoc_tb = EventoREINF.NumDocTb_evtrtb ")
                strSql.AppendLine("        	AND TransfBco.Data_tb = EventoREINF.DataTb_evtrtb ")
                strSql.AppendLine("        	AND TransfBco.BcoDeb_tb = EventoREINF.BcoDebTb_evtrtb ")
                strSql.AppendLine("        	AND TransfBco.ContaDeb_tb = EventoREINF.ContaDebTb_evtrtb ")
                ' The partner share here comes only from company partnerships between the paying
                ' company and the beneficiary company. A missing link leaves PorcCota_csse NULL.
                strSql.AppendLine("        LEFT JOIN ContratoSocialSocioEmpresa ")
                strSql.AppendLine("            ON ContratoSocialSocioEmpresa.Empresa_csse = TransfBco.Empresa_tb ")
                strSql.AppendLine("            AND ContratoSocialSocioEmpresa.EmpresaSocia_csse = Beneficiario.Codigo_emp ")
                ' Transfers are limited to the group's companies, flagged for sending, with an
                ' income nature code and dated within the month.
                strSql.AppendLine(String.Format("       WHERE TransfBco.Empresa_tb IN ({0}) ", empresasGrupo))
                strSql.AppendLine("        	AND TransfBco.EnviarSPEDReinf_tb = 1 ")
                strSql.AppendLine("        	AND TransfBco.CodigoTnrr_tb IS NOT NULL ")
                strSql.AppendLine(String.Format("	        AND TransfBco.Data_tb BETWEEN '{0}' AND '{1}' ", dadosEvento.DataInicioMes, dadosEvento.DataFimMes))
                strSql.AppendLine("        	AND Beneficiario.TipoInsc_emp = 0 ") ' Pessoa física
                ' Unlike the invoice stages, this test ignores gerando. It keeps only unsent
                ' transfers or those whose latest event status is 5.
                strSql.AppendLine("        	AND (EventoReinf.NumDocTb_evtrtb IS NULL  ")
                strSql.AppendLine("        	OR (EventoReinf.NumDocTb_evtrtb IS NOT NULL AND Situacao_evtr = 5)) ")
                strSql.AppendLine("    ) Tab ")

                notasFiscaisEnt.ExecuteSql(strSql.ToString)

                'rendimentos externos pessoa física
                NotificacaoEFDReinf.onExecutarAcao(String.Concat("Buscando rendimentos externos pessoa física  - Evento: ", dadosEvento.CodigoEvento.ToString, "... "))
                strSql.Clear()

                ' Stage three covers external income, marked by tipoDado 2. Its record number
                ' travels in RendimentoExterno, while Tipo is fixed at 0 and no tax values are
                ' set.
                strSql.AppendLine(String.Format("INSERT INTO {0}", tabelaTemporaria))
                strSql.AppendLine("   SELECT * FROM ( ")
                strSql.AppendLine(String.Format("       SELECT {0} AS EmpresaEscr_nfe,", dadosEvento.CodigoEmpresa))
                strSql.AppendLine("            RendimentosExternosREINF.NatRend_ree AS NatRend, 0 As Tipo,")
                strSql.AppendLine("            RendimentosExternosREINF.Beneficiario_ree AS Beneficiario, Pessoas.nome_pes AS NomeBeneficiario,")
                strSql.AppendLine("            RendimentosExternosREINF.DataFG_ree AS DataPagamento, RendimentosExternosREINF.Empresa_ree AS Empresa_nfe,")
                strSql.AppendLine("            NULL AS Num_nfe, RendimentosExternosREINF.ValorRendBruto_ree AS ValorPagamento, NULL AS ValBaseCalculo, NULL AS TotalImposto,")
                strSql.AppendLine("            RendimentosExternosREINF.NrInscEstab_ree AS nrInscEstab, 0 AS TipoImposto_imp,")
                strSql.AppendLine("            CASE RendimentosExternosREINF.TpInscEstab_ree WHEN 0 THEN 2 WHEN 1 THEN 1 END AS tpInscEstab,")
                strSql.AppendLine("            Pessoas.cod_pes AS CodPes_nfe, 2 AS tipoDado, NULL AS NumDocTransf, NULL AS DataTransf, NULL AS BancoDebTransf, NULL AS ContaDebTransf,")
                strSql.AppendLine("            NULL AS PorcCota_css, RendimentosExternosREINF.NumRend_ree AS RendimentoExterno")
                strSql.AppendLine("        FROM RendimentosExternosREINF ")
                strSql.AppendLine("        LEFT JOIN ( ")
                ' Picks, for each identifier, the lowest active person code. The join to Pessoas
                ' then brings in that one person's name, so several records sharing an identifier
                ' do not duplicate the income.
                strSql.AppendLine("                    SELECT MIN(cod_pes) As cod_pes, cpf_pes ")
                strSql.AppendLine("                    FROM Pessoas ")
                strSql.AppendLine("                    WHERE AtInat_pes = 0 ")
                strSql.AppendLine("                    GROUP BY cpf_pes ")
                strSql.AppendLine("        ) AS PrimeiraPessoa ")
                strSql.AppendLine("            ON PrimeiraPessoa.cpf_pes = RendimentosExternosREINF.Beneficiario_ree ")
                strSql.AppendLine("        LEFT JOIN Pessoas ")
                ' Both joins are LEFT, so income whose identifier has no active person is kept,
                ' with NULL name and person code.
                strSql.AppendLine("            ON Pessoas.cpf_pes = RendimentosExternosREINF.Beneficiario_ree ")
                strSql.AppendLine("            AND Pessoas.cod_pes = PrimeiraPessoa.cod_pes ")
                strSql.AppendLine("        LEFT JOIN (")
                strSql.AppendLine("                    SELECT EventoREINFRendimentosExternos.NumRend_evtre, EventoREINFRendimentosExternos.NumEvento_evtre,")
                strSql.AppendLine("                        EventoREINF.Situacao_evtr")
                strSql.AppendLine("                    FROM EventoREINF")
                strSql.AppendLine("                    INNER JOIN (")
                ' The latest event is chosen per income record number alone, because this source
                ' has no invoice or transfer key.
                strSql.AppendLine("                                SELECT EventoREINFRendimentosExternos.NumRend_evtre, MAX(EventoREINFRendimentosExternos.NumEvento_evtre) AS NumEvento_evtre")
                strSql.AppendLine("                                FROM EventoREINFRendimentosExternos")
                strSql.AppendLine("                                INNER JOIN EventoREINF")
                strSql.AppendLine("                                    ON EventoREINF.NumEvento_evtr = EventoREINFRendimentosExternos.NumEvento_evtre")
                strSql.AppendLine(String.Format("                               WHERE EventoREINF.CodEvento_evtr = '{0}'", dadosEvento.CodigoEvento))
                strSql.AppendLine("                                GROUP BY EventoREINFRendimentosExternos.NumRend_evtre")
                strSql.AppendLine("                    ) As EventoREINFRendimentosExternos")
                strSql.AppendLine("                        ON EventoREINFRendimentosExternos.NumEvento_evtre = EventoREINF.NumEvento_evtr")
                strSql.AppendLine(String.Format("                   WHERE EventoREINF.CodEvento_evtr = '{0}'", dadosEvento.CodigoEvento))
                strSql.AppendLine("        ) As EventoReinf")
                strSql.AppendLine("            ON EventoReinf.NumRend_evtre = RendimentosExternosREINF.NumRend_ree")
                strSql.AppendLine(String.Format("       WHERE RendimentosExternosREINF.Empresa_ree IN ({0})", empresasGrupo))
                ' Only 11-character beneficiary identifiers are taken in this stage.
                strSql.AppendLine("           AND LEN(RendimentosExternosREINF.Beneficiario_ree) = 11")
                ' Matches the month by text. Style 103 renders the period as dd/mm/yyyy, and its
                ' last seven characters (mm/yyyy) are compared with DataReferencia formatted as
                ' MM/yyyy. For example, day 15 of month 3 gives '03/' followed by the year.
                strSql.AppendLine(String.Format("           AND (RIGHT(CONVERT(VARCHAR(10), RendimentosExternosREINF.PeriodoApur_ree, 103), 7)) = '{0:MM/yyyy}'", dadosEvento.DataReferencia))
                strSql.AppendLine("        	AND (EventoReinf.NumRend_evtre IS NULL")
                ' As with transfers, this stage ignores gerando and accepts only unsent records or
                ' those whose latest event status is 5.
                strSql.AppendLine("        	OR (EventoReinf.NumRend_evtre IS NOT NULL AND EventoReinf.Situacao_evtr = 5)) ")
                strSql.AppendLine("    ) Tab ")

                notasFiscaisEnt.ExecuteSql(strSql.ToString)

                'Brindes
                NotificacaoEFDReinf.onExecutarAcao(String.Concat("Buscando pagamentos de brindes pessoa física  - Evento: ", dadosEvento.CodigoEvento.ToString, "... "))
                strSql.Clear()

                ' Stage four covers prize payments. There is no wrapper subquery here, so the
                ' columns are listed directly in the required order, and the invoice's own
                ' EmpresaEscr_nfe is kept.
                strSql.AppendLine(String.Format("INSERT INTO {0}", tabelaTemporaria))
                strSql.AppendLine("SELECT EmpresaEscr_nfe, NotasFiscaisEnt.CodigoTnrr_nfe As NatRend, Pessoas.Tipo_pes AS Tipo, Pessoas.Cpf_pes As Beneficiario, ")
                strSql.AppendLine("   Pessoas.Nome_pes As NomeBeneficiario, NotasFiscaisEnt.DataSorteioREINF_nfe As DataPagamento, Empresa_nfe, Num_nfe, ")
                ' The prize value serves as both payment and base, while the invoice's total value
                ' is placed in the tax column.
                strSql.AppendLine("   NotasFiscaisEnt.ValorPremioREINF_nfe AS ValorPagamento, NotasFiscaisEnt.ValorPremioREINF_nfe AS ValBaseCalculo, ")
                strSql.AppendLine("   NotasFiscaisEnt.ValorTotNota_nfe AS TotalImposto, Estabelecimento.CNPJ_Nfee AS nrInscEstab, TipoImposto.TipoImposto_imp, ")
                strSql.AppendLine("   CASE Estabelecimento.TipoPes_Nfee WHEN 0 THEN 2 WHEN 1 THEN 1 END As tpInscEstab, NotasFiscaisEnt.CodPes_nfe, ")
                strSql.AppendLine("   0 as tipoDado, NULL as NumDocTransf, NULL as DataTransf, NULL as BancoDebTransf, NULL as ContaDebTransf, ")
                strSql.AppendLine("   NULL AS PorcCota_css, NULL AS RendimentoExterno ")
                strSql.AppendLine("FROM NotasFiscaisEnt ")
                strSql.AppendLine("INNER JOIN NotaFiscalEntTotalServico  ")
                strSql.AppendLine("   ON NotaFiscalEntTotalServico.Empresa_nfets = NotasFiscaisEnt.Empresa_nfe  ")
                strSql.AppendLine("   And NotaFiscalEntTotalServico.NumNfe_nfets = NotasFiscaisEnt.Num_nfe ")
                strSql.AppendLine("INNER JOIN NotasFiscaisEntEndereco As Estabelecimento ")
                strSql.AppendLine("   ON Estabelecimento.NumNfe_nfee = NotasFiscaisEnt.Num_nfe  ")
                strSql.AppendLine("   And Estabelecimento.Empresa_nfee = NotasFiscaisEnt.Empresa_nfe ")
                ' Address types come from the TipoEnderecoEntrada enumeration. Both the
                ' establishment and the issuer address are required by inner joins.
                strSql.AppendLine(String.Format("   And Estabelecimento.Tipo_nfee = {0} /* Empresa de escrituração */ ", Int(GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao)))
                strSql.AppendLine("LEFT JOIN ObraFiscal  ")
                strSql.AppendLine("   ON ObraFiscal.Empresa_ofisc = NotasFiscaisEnt.Empresa_nfe  ")
                strSql.AppendLine("   AND ObraFiscal.Obra_ofisc = NotasFiscaisEnt.Obra_nfe  ")
                strSql.AppendLine("LEFT JOIN Obras ")
                strSql.AppendLine("   ON Obras.Empresa_obr = NotasFiscaisEnt.Empresa_nfe ")
                strSql.AppendLine("   And Obras.cod_obr = NotasFiscaisEnt.Obra_nfe ")
                strSql.AppendLine("INNER JOIN NotasFiscaisEntEndereco As Prestador ")
                strSql.AppendLine("   ON Prestador.NumNfe_nfee = NotasFiscaisEnt.Num_nfe  ")
                strSql.AppendLine("   AND Prestador.Empresa_nfee = NotasFiscaisEnt.Empresa_nfe ")
                strSql.AppendLine(String.Format("   AND Prestador.Tipo_nfee = {0} /* Emitente */ ", Int(GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente)))
                strSql.AppendLine("LEFT JOIN PesFiscal  ")
                strSql.AppendLine("   ON PesFiscal.CodPes_pfis = NotasFiscaisEnt.CodPes_nfe ")
                strSql.AppendLine("LEFT JOIN Pessoas ")
                strSql.AppendLine("   ON Pessoas.cod_pes = NotasFiscaisEnt.CodPes_nfe ")
                strSql.AppendLine("INNER JOIN CodigoImposto ")
                ' The tax code is taken straight from the invoice's IRRF code, so only its tax
                ' type reaches the pivot for these rows.
                strSql.AppendLine("   ON NotaFiscalEntTotalServico.NumCimpIRRF_nfets = CodigoImposto.Num_Cimp ")
                strSql.AppendLine("INNER JOIN TipoImposto ")
                strSql.AppendLine("   ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp ")
                strSql.AppendLine("LEFT JOIN ( ")
                ' The latest event is picked per company and invoice only, without a payment date,
                ' so a prize invoice counts as sent once any event of this code covers it.
                strSql.AppendLine("  		    Select EmpresaNF_evtrnf, NumNF_evtrnf, NumEvento_evtrnf, EventoREINF.Situacao_evtr ")
                strSql.AppendLine("  		    FROM EventoREINF ")
                strSql.AppendLine("  		    INNER JOIN ( ")
                strSql.AppendLine("  			            SELECT EmpresaNF_evtrnf, NumNF_evtrnf, MAX(NumEvento_evtrnf) As NumEvento_evtrnf ")
                strSql.AppendLine("  			            FROM EventoREINFNotaFiscalEntrada ")
                strSql.AppendLine("						INNER JOIN EventoREINF ")
                strSql.AppendLine("			                ON EventoREINF.NumEvento_evtr = EventoREINFNotaFiscalEntrada.NumEvento_evtrnf ")
                strSql.AppendLine(String.Format("						WHERE EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
                strSql.AppendLine("  			            GROUP BY EmpresaNF_evtrnf, NumNF_evtrnf ")
                strSql.AppendLine("  		    ) AS EventoREINFNotaFiscalEntrada ")
                strSql.AppendLine("  		        ON NumEvento_evtrnf = EventoREINF.NumEvento_evtr ")
                strSql.AppendLine(String.Format("			WHERE EventoREINF.CodEvento_evtr = '{0}'", dadosEvento.CodigoEvento))
                strSql.AppendLine("  ) AS EventoReinf ")
                strSql.AppendLine("   ON NotasFiscaisEnt.Num_nfe = EventoReinf.NumNF_evtrnf ")
                strSql.AppendLine("   AND NotasFiscaisEnt.Empresa_nfe = EventoReinf.EmpresaNF_evtrnf ")
                strSql.AppendLine("WHERE NotasFiscaisEnt.Status_nfe = 1 ")
                strSql.AppendLine("   AND NotasFiscaisEnt.Tipo_nfe In (1, 2) ")
                strSql.AppendLine("   AND NotasFiscaisEnt.EnviarSPEDReinf_nfe = 1 ")
                ' Only invoices whose issuer address has TipoPes_Nfee 0 are kept, and the prize
                ' date must fall within the month.
                strSql.AppendLine("   AND Prestador.TipoPes_Nfee = 0 ")
                strSql.AppendLine("   AND NotasFiscaisEnt.CodigoTnrr_nfe IS NOT NULL")
                ' Selects the prize invoices that stage one excluded with the value 0, so an
                ' invoice lands in exactly one of the two invoice stages.
                strSql.AppendLine("   AND NotasFiscaisEnt.PgtoPremiacaoREINF_nfe = 1")
                strSql.AppendLine(String.Format("   AND NotasFiscaisEnt.DataSorteioREINF_nfe BETWEEN  '{0}'  AND  '{1}' ", dadosEvento.DataInicioMes, dadosEvento.DataFimMes))
                strSql.AppendLine(String.Format("   AND NotasFiscaisEnt.EmpresaEscr_nfe in ({0}) ", empresasGrupo))

                ' Same resend rule as stage one: when generating, unsent or rejected only;
                ' otherwise invoices with the Excluido status are also taken.
                If gerando Then
                    strSql.AppendLine("   AND (EventoReinf.NumNF_evtrnf IS NULL ")
                    strSql.AppendLine(String.Format("    OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = {0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Rejeitado)))
                Else
                    strSql.AppendLine("   AND ((EventoReinf.NumNF_evtrnf IS NULL ")
                    strSql.AppendLine(String.Format("    OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = {0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Rejeitado)))
                    strSql.AppendLine(String.Format("    OR Situacao_evtr = ({0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Excluido)))
                End If

                notasFiscaisEnt.ExecuteSql(strSql.ToString)

                strSql.Clear()

                ' Collapses the staged rows into one row per payment. Rows that share every
                ' grouped column merge, and each tax type is pivoted into its own base/tax pair. A
                ' missing income nature becomes an empty string.
                strSql.AppendLine("SELECT EmpresaEscr_nfe, Empresa_nfe, Num_nfe, tipo, tpInscEstab, nrInscEstab, Beneficiario, NomeBeneficiario, ISNULL(NatRend, '') AS NatRend, DataPagamento, ValorPagamento AS TotalNota, ")
                ' Each pair sums only the rows of its tax type and rounds to two decimals. Types
                ' with no rows stay NULL rather than 0.
                strSql.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 0 THEN ValBaseCalculo ELSE NULL END), 2) AS ValBaseIRRF, ")
                strSql.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 0 THEN TotalImposto ELSE NULL END), 2) As ValImpIRRF, ")
                strSql.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 2 THEN ValBaseCalculo ELSE NULL END), 2) As ValBasePIS, ")
                strSql.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 2 THEN TotalImposto ELSE NULL END), 2) As ValImpPIS, ")
                strSql.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 3 THEN ValBaseCalculo ELSE NULL END), 2) As ValBaseCOFINS, ")
                strSql.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 3 THEN TotalImposto ELSE NULL END), 2) As ValImpCOFINS, ")
                strSql.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 4 THEN ValBaseCalculo ELSE NULL END), 2) As ValBaseCSLL, ")
                strSql.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp = 4 THEN TotalImposto ELSE NULL END), 2) As ValImpCSLL, ")
                ' The base for types 11 and 12 uses MAX while their tax uses SUM. Rows of both
                ' types with a base of 100 and taxes of 10 and 5 give a base of 100 and a tax of
                ' 15.
                strSql.AppendLine("	ROUND(MAX(CASE WHEN TipoImposto_imp In(11, 12) THEN ValBaseCalculo ELSE NULL END), 2) As ValBaseAgregado, ")
                strSql.AppendLine("	ROUND(SUM(CASE WHEN TipoImposto_imp In(11, 12) THEN TotalImposto ELSE NULL END), 2) As ValImpAgregado, ")
                strSql.AppendLine("    tabEntidadesLigadas.IdentificadorSCP_efisc AS nrInscSCP, ")
                ' The SCP percentage is reported only for income nature '12001', and only when the
                ' establishment company has an SCP identifier among the linked entities.
                strSql.AppendLine("    CASE WHEN NatRend = '12001' AND tabEntidadesLigadas.IdentificadorSCP_efisc IS NOT NULL THEN PorcCota_css ELSE NULL END AS percSCP, tipoDado, ")
                strSql.AppendLine("    NumDocTransf, DataTransf, BancoDebTransf, ContaDebTransf, RendimentoExterno")
                ' SELECT ... INTO creates the destination table from this result, which is why it
                ' was dropped at the start.
                strSql.AppendLine(String.Format("INTO {0} ", dadosEvento.tabelaNotasFiscais))
                strSql.AppendLine(String.Format("FROM {0}", tabelaTemporaria))

                strSql.AppendLine("LEFT JOIN ( ")
                ' Linked entities are the companies of the configured SPED group, other than the
                ' declaring company, with group type 1 and legal nature '03'. Each contributes its
                ' SCP identifier.
                strSql.AppendLine("			SELECT SPEDPisCofinsGrupo.Empresa_spcg, EmpFiscal.IdentificadorSCP_efisc ")
                strSql.AppendLine("			FROM ConfigSPEDPisCofins ")
                strSql.AppendLine("			INNER JOIN SPEDPisCofinsGrupo ")
                strSql.AppendLine("				ON ConfigSPEDPisCofins.Num_cspc = SPEDPisCofinsGrupo.NumCspc_spcg ")
                strSql.AppendLine("			INNER JOIN EmpFiscal ")
                strSql.AppendLine("				ON SPEDPisCofinsGrupo.Empresa_spcg = EmpFiscal.Empresa_efisc ")
                strSql.AppendLine(String.Format("			WHERE ConfigSPEDPisCofins.Num_cspc = {0} ", dadosEvento.CodigoConfiguracaoSPED))
                strSql.AppendLine("				AND ConfigSPEDPisCofins.NaturezaJuridica_cspc = '03' ")
                strSql.AppendLine(String.Format("				AND SPEDPisCofinsGrupo.Empresa_spcg <> {0} ", dadosEvento.CodigoEmpresa))
                strSql.AppendLine("				AND SPEDPisCofinsGrupo.Tipo_spcg = 1 ")
                strSql.AppendLine(") AS tabEntidadesLigadas ")
                ' The join column is qualified with the temp table name, so it depends on
                ' tabelaTemporaria staying a plain table name.
                strSql.AppendLine(String.Format("	ON {0}.Empresa_nfe = tabEntidadesLigadas.Empresa_spcg ", tabelaTemporaria))

                ' ValorPagamento and the transfer and income keys are part of the grouping. Rows
                ' with different paid values or different transfers remain separate instead of
                ' being summed.
                strSql.AppendLine("GROUP BY EmpresaEscr_nfe, Empresa_nfe, Num_nfe, tipo, tpInscEstab, nrInscEstab, Beneficiario, NomeBeneficiario, NatRend, DataPagamento, ValorPagamento, tabEntidadesLigadas.IdentificadorSCP_efisc, PorcCota_css, tipoDado, ")
                strSql.AppendLine("NumDocTransf, DataTransf, BancoDebTransf, ContaDebTransf, RendimentoExterno ")

                ' Runs the pivot. From here on, the result is read from
                ' dadosEvento.tabelaNotasFiscais.
                notasFiscaisEnt.ExecuteSql(strSql.ToString)

                retorno = True
            Catch ex As Exception
                ' Rethrows the original exception with its stack intact. The temp table and any
                ' partially built destination table are left as they are.
                Throw
            End Try

            ' Reached only when no exception occurred, so the value returned here is True.
            Return retorno
        End Function
#End Region

#Region "Construtores e Destrutores"

#End Region

#Region "Métodos Privados"

#End Region

#Region "Métodos Públicos"

#End Region

    End Class
End Namespace
