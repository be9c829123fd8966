' Builds and fills a temporary SQL Server table with pessoa-física payment rows for a Reinf event,
' for later use by the rest of the class. The single function reuses one StringBuilder for two
' statements run in order: it first drops any existing table with the name in
' dadosEvento.tabelaNotasFiscais, then runs a SELECT … INTO that recreates it. The query walks
' from paid instalments to their entry invoices and then to the invoices' IRRF totals. It then
' joins the establishment, tax code, latest event per invoice, SCP identifier and partner share,
' and pivots tax types into columns. The gerando flag only changes which event situations let an
' invoice through.
Imports EFDREINFEventos = Talledex.UAU.Fiscal.EFDREINF.Eventos

Namespace EFDREINF.Gerenciadoras

    Partial Public Class GerEventosEFDReinf
        Implements IDisposable

#Region "INSERT NOTAS(PARÂMETROS = TABELA TEMPORARIA)"

        ''' <summary>
        ''' Criação da tabela temporária de nota referente ao evento R-4020
        ''' </summary>        
        ''' <param name="dadosEvento">Objeto com parâmetros do grupo de empresas</param>
        ''' <param name="gerando">Se esta obtendo as notas fiscais de um evento que está sendo Gerado. 
        ''' Ou False, se a obtenção dos dados é para consulta dos eventos R-4020 que foram gerados anteriormente</param>
        Private Function CriarTabTempNFPagtoBeneficiarioPF(ByVal dadosEvento As EFDREINFEventos.Base.DadosBaseEvento,
                                                           ByVal gerando As Boolean,
                                                           ByVal empresasGrupo As String) As Boolean

            ' The builder is shared by the DROP statement and the main query, so it must be
            ' cleared between them.
            Dim SQL As New System.Text.StringBuilder
            ' The repository is used here only to execute raw SQL text; no invoice entities are
            ' loaded through it.
            Dim repNf As New Repositorio.NotasFiscaisEnt

            Try

                ' SELECT … INTO fails if the target table already exists, so any leftover table
                ' with this name is dropped first. OBJECT_ID is checked in tempdb because the name
                ' refers to a temporary table there.
                SQL.AppendFormat("IF OBJECT_ID('tempdb.dbo.{0}') IS NOT NULL BEGIN DROP TABLE {0} END", dadosEvento.tabelaNotasFiscais)
                repNf.ExecuteSql(SQL.ToString)

                ' Reports progress before the main query runs.
                NotificacaoEFDReinf.onExecutarAcao("Buscando pagamentos pessoa física " & " - Evento: " & dadosEvento.CodigoEvento.ToString & "... ")

                ' Without this Clear the DROP text would be sent again in front of the SELECT …
                ' INTO.
                SQL.Clear()
                SQL.AppendLine("SELECT EmpresaEscr_nfe, Empresa_nfe, Num_nfe, tipo, tpInscEstab, nrInscEstab, Beneficiario, NomeBeneficiario, ISNULL(NatRend, '') AS NatRend, DataPagamento, ValTotalBruto AS TotalNota, ")
                ' Pivots one row per tax type into separate columns by TipoImposto_imp. For
                ' example, a type 0 row with base 1000 and tax 15 yields ValBaseIRRF 1000 and
                ' ValImpIRRF 15. A type with no rows, or only NULL values, stays NULL because SUM
                ' ignores NULLs.
                SQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 0 THEN ValBaseCalculo ELSE NULL END) AS ValBaseIRRF, ")
                SQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 0 THEN TotalImposto ELSE NULL END) As ValImpIRRF, ")
                SQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 2 THEN ValBaseCalculo ELSE NULL END) As ValBasePIS, ")
                SQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 2 THEN TotalImposto ELSE NULL END) As ValImpPIS, ")
                SQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 3 THEN ValBaseCalculo ELSE NULL END) As ValBaseCOFINS, ")
                SQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 3 THEN TotalImposto ELSE NULL END) As ValImpCOFINS, ")
                SQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 4 THEN ValBaseCalculo ELSE NULL END) As ValBaseCSLL, ")
                SQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 4 THEN TotalImposto ELSE NULL END) As ValImpCSLL, ")
                ' Types 11 and 12 share one column pair. The base uses MAX while the tax uses SUM,
                ' so a type 11 row (base 500, tax 10) and a type 12 row (base 500, tax 5) give
                ' base 500 and tax 15.
                SQL.AppendLine("	MAX(CASE WHEN TipoImposto_imp In(11, 12) THEN ValBaseCalculo ELSE NULL END) As ValBaseAgregado, ")
                SQL.AppendLine("	SUM(CASE WHEN TipoImposto_imp In(11, 12) THEN TotalImposto ELSE NULL END) As ValImpAgregado, ")
                SQL.AppendLine("    tabEntidadesLigadas.IdentificadorSCP_efisc AS nrInscSCP, ")
                ' percSCP is filled only when both conditions hold. NatRend must be '12001' and
                ' the invoice's company must have matched a linked-entity SCP identifier; every
                ' other row gets NULL.
                SQL.AppendLine("    CASE WHEN NatRend = '12001' AND tabEntidadesLigadas.IdentificadorSCP_efisc IS NOT NULL THEN ParteSocios.PorcCota_css ELSE NULL END AS percSCP, 0 AS tipoDado, ")
                ' These constant columns give the table its full shape up front. tipoDado is 0 and
                ' the transfer fields are empty, so later inserts or updates into this table find
                ' the columns already present.
                SQL.AppendLine("    '' AS NumDocTransf, '' AS DataTransf, '' AS BancoDebTransf, '' AS ContaDebTransf, '' AS RendimentoExterno ")
                SQL.AppendLine(String.Format("INTO {0} ", dadosEvento.tabelaNotasFiscais))
                SQL.AppendLine("FROM ( ")
                ' EmpresaEscr_nfe is set to the event's company code for every row, not taken from
                ' the invoice, even though invoices are filtered by the whole empresasGrupo list.
                SQL.AppendLine(String.Format("		SELECT {0} As EmpresaEscr_nfe, NatRend, Tipo, Beneficiario, NomeBeneficiario, DataPagamento, Empresa_nfe, Num_nfe, ValTotalBruto, ", dadosEvento.CodigoEmpresa))
                ' Base and tax are kept only when the tax is positive. A row with base 2000 and
                ' IRRF 0 becomes NULL/NULL, so it adds nothing to the pivoted sums.
                SQL.AppendLine("	 		CASE WHEN TotalImposto > 0 THEN ValBaseCalculo ELSE NULL END AS ValBaseCalculo, ")
                SQL.AppendLine("	 		CASE WHEN TotalImposto > 0 THEN TotalImposto ELSE NULL END AS TotalImposto, ")
                SQL.AppendLine("	 		Estabelecimento.CNPJ_Nfee AS nrInscEstab, TipoImposto.TipoImposto_imp, ")
                ' Maps the establishment person type: 0 becomes 2, 1 becomes 1, and any other
                ' value becomes NULL.
                SQL.AppendLine("	 		CASE Estabelecimento.TipoPes_Nfee WHEN 0 THEN 2 WHEN 1 THEN 1 END As tpInscEstab, NotasFiscaisPagamento.CodPes_nfe")
                SQL.AppendLine(" 	FROM ( ")
                SQL.AppendLine("				SELECT NatRend, Tipo_pes As Tipo, Cpf_pes As Beneficiario, nome_pes As NomeBeneficiario, SUM(ValBaseCalculo) As ValBaseCalculo, ")
                SQL.AppendLine("	 				SUM(ValImpostoIRRF) As TotalImposto, DataEmis_nfe As DataPagamento, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, ")
                SQL.AppendLine("	 				NotasFiscaisEnt.CodPes_nfe, NumCimp, ValTotalBruto ")
                SQL.AppendLine("				FROM ( ")
                SQL.AppendLine("		 				SELECT NotasFiscaisEnt.Empresa_nfe,NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, ")
                SQL.AppendLine("	 						NotasFiscaisEnt.CodPes_nfe, NotasFiscaisEnt.Especie_nfe,  MIN(NotasFiscaisEnt.DataEmis_nfe) As DataEmis_nfe, ")
                SQL.AppendLine("	 						NotasFiscaisEnt.NatRend, NotasFiscaisEnt.Obra_nfe ")
                SQL.AppendLine("						FROM ( ")
                ' Each paid instalment contributes one row, with its payment date standing in as
                ' DataEmis_nfe.
                SQL.AppendLine("	 							SELECT NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe, ")
                SQL.AppendLine("	 								NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.Num_nfe, ContasPagas.DataEmissao_Pag As DataEmis_nfe, ")
                SQL.AppendLine("	 								NotasFiscaisEnt.Tipo_nfe, NotasFiscaisEnt.CodigoTnrr_nfe As NatRend, NotasFiscaisEnt.Obra_nfe ")
                SQL.AppendLine("	 							FROM ContasPagas ")
                SQL.AppendLine("	 							INNER JOIN Notfisc_Proc ")
                SQL.AppendLine("                                    ON Notfisc_Proc.Empresa_proc = ContasPagas.Empresa_pag ")
                SQL.AppendLine("	  								AND Notfisc_Proc.Obra_Proc = ContasPagas.ObraProc_Pag ")
                SQL.AppendLine("	  								AND Notfisc_Proc.Num_Proc = ContasPagas.NumProc_Pag ")
                SQL.AppendLine("	  								AND Notfisc_Proc.NumParc_Proc = ContasPagas.NumParc_Pag ")
                SQL.AppendLine("	 							INNER JOIN NotasFiscaisEnt ")
                SQL.AppendLine("                                    ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe ")
                SQL.AppendLine("	  								AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe ")
                SQL.AppendLine("	 							WHERE NotasFiscaisEnt.Status_nfe = 1 ")
                SQL.AppendLine("	  								AND NotasFiscaisEnt.Tipo_nfe In(1, 2) ")
                SQL.AppendLine("									AND NotasFiscaisEnt.EnviarSPEDReinf_nfe = 1 ")
                SQL.AppendLine(String.Format("									AND NotasFiscaisEnt.EmpresaEscr_nfe In ({0}) ", empresasGrupo))
                ' The SQL "--" comment is safe only because AppendLine ends the line. Switching to
                ' Append would comment out the text that follows.
                SQL.AppendLine("	 							    AND ContasPagas.TipoProc_Pag <> 3 -- DESCONTO VINCULADO ")
                SQL.AppendLine("	 						) As NotasFiscaisEnt ")
                SQL.AppendLine("	 					GROUP BY NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe, ")
                SQL.AppendLine("	 						NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.NatRend, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe ")
                ' Invoices are grouped and keep their earliest payment date, which must fall
                ' inclusively inside the event month. Example: instalments paid on the 5th and
                ' 20th give DataPagamento on the 5th. If the first instalment was paid in the
                ' previous month, the invoice is left out even when later instalments fall in this
                ' month.
                SQL.AppendLine(String.Format("	 						HAVING MIN(NotasFiscaisEnt.DataEmis_nfe) BETWEEN '{0}' AND '{1}' ", dadosEvento.DataInicioMes, dadosEvento.DataFimMes))
                SQL.AppendLine("	 			) AS NotasFiscaisEnt ")
                SQL.AppendLine("	 			INNER JOIN ( ")
                ' Base, tax and tax code all come from the invoice's IRRF fields. The TipoImposto
                ' each row is pivoted under is therefore the type of the tax code in
                ' NumCimpIRRF_nfets.
                SQL.AppendLine("							SELECT Empresa_nfets, NumNfe_nfets, ValIRRF_nfets AS ValImpostoIRRF, CodImpostoIRRF_nfets AS CodImpostoIRRF, ")
                SQL.AppendLine("	 						ValBaseCalculoIRRF_nfets AS ValBaseCalculo, NumCimpIRRF_nfets AS NumCimp, ValTotServ_nfets AS ValTotalBruto ")
                SQL.AppendLine("	 						FROM NotaFiscalEntTotalServico ")
                SQL.AppendLine("	 						LEFT JOIN NotaFiscalEntTotalProduto ")
                SQL.AppendLine("							ON NotaFiscalEntTotalServico.Empresa_nfets = NotaFiscalEntTotalProduto.Empresa_nfetp ")
                SQL.AppendLine("	 						AND NotaFiscalEntTotalServico.NumNfe_nfets = NotaFiscalEntTotalProduto.NumNfe_nfetp ")
                SQL.AppendLine("	 			) NotaFiscalEntTotalServico ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets ")
                SQL.AppendLine("	 				AND NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets ")
                SQL.AppendLine("	 			INNER JOIN Pessoas ")
                SQL.AppendLine("					ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes ")
                ' Only people with tipo_pes 0 and invoices with a filled income nature reach the
                ' temp table.
                SQL.AppendLine("                WHERE Pessoas.tipo_pes = 0 ")
                SQL.AppendLine("                    AND NatRend IS NOT NULL ")
                SQL.AppendLine("	 			GROUP BY NatRend, Tipo_pes, Cpf_pes, nome_pes, DataEmis_nfe, NumCimp, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.CodPes_nfe, ValTotalBruto ")
                SQL.AppendLine("		) AS NotasFiscaisPagamento ")
                SQL.AppendLine("	 	INNER JOIN NotasFiscaisEntEndereco AS Estabelecimento ")
                SQL.AppendLine("	 		ON Estabelecimento.NumNfe_nfee = NotasFiscaisPagamento.Num_nfe ")
                SQL.AppendLine("	 		AND Estabelecimento.Empresa_nfee = NotasFiscaisPagamento.Empresa_nfe ")
                ' INNER JOIN means an invoice without an address row of Tipo_nfee 2 is dropped
                ' entirely.
                SQL.AppendLine("	 		AND Estabelecimento.Tipo_nfee = 2 ")
                SQL.AppendLine("	 	/* Empresa de escrituração */ ")
                SQL.AppendLine("	 	LEFT JOIN ObraFiscal ")
                SQL.AppendLine("	 		ON ObraFiscal.Empresa_ofisc = Empresa_nfe ")
                SQL.AppendLine("	 	AND ObraFiscal.Obra_ofisc = Obra_nfe ")
                SQL.AppendLine("	 	LEFT JOIN Obras ")
                SQL.AppendLine("	 		ON Obras.Empresa_obr = NotasFiscaisPagamento.Empresa_nfe ")
                SQL.AppendLine("	 	AND Obras.cod_obr = NotasFiscaisPagamento.Obra_nfe ")
                ' An invoice whose NumCimp has no matching tax code or tax type is also dropped
                ' here.
                SQL.AppendLine("	 	INNER JOIN CodigoImposto ")
                SQL.AppendLine("	      	ON NotasFiscaisPagamento.NumCimp = CodigoImposto.Num_Cimp ")
                SQL.AppendLine("	 	INNER JOIN TipoImposto  ")
                SQL.AppendLine("	      	ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp ")
                SQL.AppendLine("	 	LEFT JOIN ( ")
                SQL.AppendLine("	   			SELECT EmpresaNF_evtrnf, NumNF_evtrnf, NumEvento_evtrnf, EventoREINF.Situacao_evtr, DataPagamento_evtrnf ")
                SQL.AppendLine("	   			FROM EventoREINF ")
                SQL.AppendLine("	   			INNER JOIN ( ")
                ' For each invoice and payment date, only the highest event number for this event
                ' code is kept. Its situation then decides whether the invoice is still pending.
                SQL.AppendLine("	   					SELECT EmpresaNF_evtrnf, NumNF_evtrnf, DataPagamento_evtrnf, MAX(NumEvento_evtrnf) AS NumEvento_evtrnf ")
                SQL.AppendLine("	   					FROM EventoREINFNotaFiscalEntrada ")
                SQL.AppendLine("		                INNER JOIN EventoREINF ")
                SQL.AppendLine("	                        ON EventoREINF.NumEvento_evtr = EventoREINFNotaFiscalEntrada.NumEvento_evtrnf ")
                SQL.AppendLine(String.Format("		        WHERE EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
                SQL.AppendLine("	   					GROUP BY EmpresaNF_evtrnf, NumNF_evtrnf, DataPagamento_evtrnf ")
                SQL.AppendLine("				) As EventoREINFNotaFiscalEntrada ")
                SQL.AppendLine("					ON NumEvento_evtrnf = EventoREINF.NumEvento_evtr ")
                SQL.AppendLine(String.Format("				WHERE EventoREINF.CodEvento_evtr = '{0}' ", dadosEvento.CodigoEvento))
                SQL.AppendLine("	 	) As EventoReinf ")
                SQL.AppendLine("		ON NotasFiscaisPagamento.Num_nfe = EventoReinf.NumNF_evtrnf ")
                SQL.AppendLine("		AND NotasFiscaisPagamento.Empresa_nfe = EventoReinf.EmpresaNF_evtrnf ")
                ' The match includes the payment date, so an event recorded for another payment
                ' date of the same invoice does not exclude this row.
                SQL.AppendLine("		AND NotasFiscaisPagamento.DataPagamento = EventoReinf.DataPagamento_evtrnf ")
                ' When generating, an invoice passes only if it has no event for this date or its
                ' latest event is Excluido.
                If gerando Then
                    SQL.AppendLine("	WHERE (EventoReinf.NumNF_evtrnf IS NULL ")
                    SQL.AppendLine(String.Format("	        OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = {0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Excluido)))
                Else
                    ' When consulting, invoices whose latest event is still in the NaoEnviado status
                    ' are also included.
                    SQL.AppendLine("	WHERE ((EventoReinf.NumNF_evtrnf IS NULL ")
                    SQL.AppendLine(String.Format("	        OR (EventoReinf.NumNF_evtrnf IS NOT NULL AND Situacao_evtr = {0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.Excluido)))
                    SQL.AppendLine(String.Format("	        OR Situacao_evtr = ({0})) ", Int(Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnSituacaoEvento.NaoEnviado)))
                End If
                ' Everything above forms tabDados, one row per invoice, payment date and tax type.
                ' The outer query then enriches and pivots these rows.
                SQL.AppendLine(") AS tabDados ")
                SQL.AppendLine("LEFT JOIN ( ")
                SQL.AppendLine("		    SELECT SPEDPisCofinsGrupo.Empresa_spcg, EmpFiscal.IdentificadorSCP_efisc ")
                SQL.AppendLine("		    FROM ConfigSPEDPisCofins ")
                SQL.AppendLine("		    INNER JOIN SPEDPisCofinsGrupo ")
                SQL.AppendLine("				ON ConfigSPEDPisCofins.Num_cspc = SPEDPisCofinsGrupo.NumCspc_spcg ")
                SQL.AppendLine("		    INNER JOIN EmpFiscal ")
                SQL.AppendLine("				ON SPEDPisCofinsGrupo.Empresa_spcg = EmpFiscal.Empresa_efisc ")
                ' Collects SCP identifiers of the companies grouped under the given SPED
                ' configuration. The filters require natureza jurídica '03' and Tipo_spcg 1, and
                ' the event's own company is excluded, so its invoices always get a NULL
                ' nrInscSCP.
                SQL.AppendLine(String.Format("		    WHERE ConfigSPEDPisCofins.Num_cspc = {0} ", dadosEvento.CodigoConfiguracaoSPED))
                SQL.AppendLine("		 	    AND ConfigSPEDPisCofins.NaturezaJuridica_cspc = '03' ")
                SQL.AppendLine(String.Format("				AND SPEDPisCofinsGrupo.Empresa_spcg <> {0} ", dadosEvento.CodigoEmpresa))
                SQL.AppendLine("		 	    AND SPEDPisCofinsGrupo.Tipo_spcg = 1 ")
                SQL.AppendLine(") AS tabEntidadesLigadas ")
                SQL.AppendLine("	ON tabDados.Empresa_nfe = tabEntidadesLigadas.Empresa_spcg ")
                SQL.AppendLine("LEFT JOIN ( ")
                ' Partner shares come from two sources combined with UNION ALL: individual
                ' partners directly, and partner companies through the company's person code.
                ' Either way they match the invoice's supplier by CodPes_nfe.
                SQL.AppendLine("		SELECT Empresa_css AS CodEmpresa, CodPes_css AS Cod_Socio, PorcCota_css ")
                SQL.AppendLine("		FROM ContratoSocialSocio ")
                SQL.AppendLine("		UNION ALL ")
                SQL.AppendLine("		SELECT Empresa_csse AS CodEmpresa, Empresas.CodPesEmpresa_emp AS Cod_Socio, PorcCota_csse ")
                SQL.AppendLine("		FROM ContratoSocialSocioEmpresa ")
                SQL.AppendLine("		INNER JOIN Empresas ")
                SQL.AppendLine("			ON Empresas.Codigo_emp = ContratoSocialSocioEmpresa.EmpresaSocia_csse ")
                SQL.AppendLine(") AS ParteSocios ")
                SQL.AppendLine("	ON tabDados.Empresa_nfe = ParteSocios.CodEmpresa ")
                SQL.AppendLine("	AND tabDados.CodPes_nfe = ParteSocios.Cod_Socio ")
                ' The grouping includes the SCP identifier and partner share. A supplier listed
                ' with two different shares for the same company therefore produces two rows for
                ' one invoice.
                SQL.AppendLine("GROUP BY EmpresaEscr_nfe, Empresa_nfe, Num_nfe, tipo, tpInscEstab, nrInscEstab, Beneficiario, NomeBeneficiario, NatRend, DataPagamento, ValTotalBruto, tabEntidadesLigadas.IdentificadorSCP_efisc, ParteSocios.PorcCota_css")
                ' Executes the SELECT … INTO, which creates and fills the table in one statement.
                repNf.ExecuteSql(SQL.ToString)

                ' True is returned only after both statements succeed; failures never return
                ' False.
                Return True

            Catch ex As Exception
                ' The exception is rethrown with its original stack, so callers see the database
                ' error itself.
                Throw
            End Try

        End Function

#End Region

    End Class

End Namespace
