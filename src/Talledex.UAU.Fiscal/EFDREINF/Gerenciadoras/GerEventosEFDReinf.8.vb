' Builds and runs read-only SQL queries over fiscal notes for the EFD-Reinf event manager,
' returning ADO recordsets loaded through NotasFiscaisEnt. One query pairs each
' establishment/tomador with the company to report under. The other gathers a month's output
' service notes for the R-2020 event, with their INSS amounts, construction-site data, linked
' sales and the latest Reinf event recorded for each note. Both queries splice values from
' DadosBaseEvento directly into the SQL text. Both log any exception under "REINF" and return
' Nothing, so callers must check the result before reading it.
Imports Talledex.UAU.Fiscal.EFDREINF.Constantes
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Contabil.ECD.Eventos.Base
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers
Imports System.Text
Imports System.Linq
Imports Talledex.UAU.Fiscal.EFDREINF.Interfaces
Imports Talledex.UAU.Fiscal.Constantes
Imports UAU.WUI.HelpDesk.UI.Functions.Api
Imports UAUADODB

Namespace EFDREINF.Gerenciadoras

    Partial Public Class GerEventosEFDReinf
        Implements IDisposable


#Region "Métodos Privados"

        ''' <summary>
        ''' Returns one row per distinct establishment/tomador pair of the table named by
        ''' dadosEvento.tabelaNotasFiscais, with the chosen company in the Empresa column. That name
        ''' is inserted verbatim into both FROM clauses, so it must name a table or view that has
        ''' nrInscEstabPrest, nrInscTomador, Empresa_nf and EmpresaEscr_nf.
        ''' </summary>
        Private Function ConsultarTomadores(ByVal dadosEvento As DadosBaseEvento) As Recordset

            Dim sql As New StringBuilder()
            Dim notasFiscaisRepositorio As New NotasFiscaisEnt()
            Dim recordset As New RecordsetClass()
            Dim gerNotaFiscal As New GerNotaFiscal()

            Try
                sql.AppendLine("SELECT DISTINCT Notas.nrInscEstabPrest, notas.nrInscTomador,")
                ' A pair with exactly one counted head-office row takes that row's Empresa_nf, and
                ' every other pair takes EmpresaEscr_nf. For example, a pair with three
                ' head-office rows has QTDE 3 and falls to EmpresaEscr_nf. A pair with no
                ' head-office rows gets no Escr match from the LEFT JOIN, so QTDE is NULL and the
                ' ELSE branch applies too.
                sql.AppendLine("                CASE WHEN Escr.QTDE = 1 THEN Empresa_nf ELSE EmpresaEscr_nf END AS Empresa")
                sql.AppendLine($"FROM {dadosEvento.tabelaNotasFiscais} Notas")
                sql.AppendLine("LEFT JOIN (")
                ' COUNT counts rows with a non-null Empresa_nf, not distinct companies, so two
                ' notes from the same company give QTDE 2.
                sql.AppendLine("            SELECT DISTINCT NotasEscr.nrInscEstabPrest, NotasEscr.nrInscTomador, COUNT(NotasEscr.Empresa_nf) AS QTDE")
                sql.AppendLine($"           FROM {dadosEvento.tabelaNotasFiscais} NotasEscr")
                ' Only rows booked under the head-office company are counted, so rows of other
                ' bookkeeping companies never raise QTDE.
                sql.AppendLine($"           WHERE NotasEscr.EmpresaEscr_nf = {dadosEvento.CodigoEmpresaMatriz}")
                sql.AppendLine("            GROUP BY NotasEscr.nrInscEstabPrest, NotasEscr.nrInscTomador")
                sql.AppendLine(") AS Escr")
                sql.AppendLine("    ON Escr.nrInscEstabPrest = Notas.nrInscEstabPrest")
                sql.AppendLine("    AND Escr.nrInscTomador = Notas.nrInscTomador")

                Return notasFiscaisRepositorio.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)

            Catch ex As Exception
                ' Any failure, including a bad table name, is logged and turned into a Nothing
                ' result instead of being thrown.
                Sistema.UAUInfra.UAULogger.LogError(ex, "REINF")

                Return Nothing
            End Try

        End Function


#End Region

#Region "Métodos Públicos"

        ''' <summary>
        ''' Returns the R-2020 candidate rows: one per output service note issued in the month whose
        ''' bookkeeping company is in empresasGrupo, repeated for each linked sale. empresasGrupo is
        ''' placed raw inside IN (...), so it must already be a comma-separated list of company
        ''' codes, such as "1, 3".
        ''' </summary>
        Public Function ConsultarEventoREINFR2020(ByVal dadosEvento As DadosBaseEvento, ByVal empresasGrupo As String) As Recordset

            Dim sql As New StringBuilder()
            Dim notasFiscaisRepositorio As New NotasFiscaisEnt()
            Dim recordset As New RecordsetClass()

            Try

                sql.AppendLine("  SELECT DISTINCT EmpresaEscr_nf, NotasFiscais.Empresa_nf, NotasFiscais.Obra_nf,  ")
                ' IndObra is 1 or 2 only when the site's indicator is 1 or 2 and the note's
                ' customer is the site's registered tomador/prestador. Otherwise it is 0. A note
                ' with no ObraFiscal row has a NULL indicator and also gets 0.
                sql.AppendLine("  	CASE ObraFiscal.IndicadorObra_ofisc  ")
                sql.AppendLine("  		WHEN 1 THEN  ")
                sql.AppendLine("  			CASE NotasFiscais.CodPes_nf  ")
                sql.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc  ")
                sql.AppendLine("  					THEN 1  ")
                sql.AppendLine("  					ELSE 0  ")
                sql.AppendLine("  			END  ")
                sql.AppendLine("  		WHEN 2 THEN  ")
                sql.AppendLine("  			CASE NotasFiscais.CodPes_nf  ")
                sql.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc  ")
                sql.AppendLine("  					THEN 2  ")
                sql.AppendLine("  					ELSE 0  ")
                sql.AppendLine("  			END  ")
                sql.AppendLine("  		ELSE 0  ")
                sql.AppendLine("  	END AS IndObra,  ")
                ' The registration number follows the same branches. Indicator 1 with a matching
                ' customer uses Obras.CEI_obr, and indicator 2 with a matching customer uses
                ' CNOTomPrest_ofisc. Every other case falls back to the recipient's CNPJ.
                sql.AppendLine("  	CASE ObraFiscal.IndicadorObra_ofisc  ")
                sql.AppendLine("  		WHEN 1 THEN  ")
                sql.AppendLine("  			CASE NotasFiscais.CodPes_nf  ")
                sql.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc  ")
                sql.AppendLine("  					THEN Obras.CEI_obr  ")
                sql.AppendLine("  					ELSE Destinatario.CNPJ_NfEnd  ")
                sql.AppendLine("  			END  ")
                sql.AppendLine("  		WHEN 2 THEN  ")
                sql.AppendLine("  			CASE NotasFiscais.CodPes_nf  ")
                sql.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc  ")
                sql.AppendLine("  					THEN CNOTomPrest_ofisc  ")
                sql.AppendLine("  					ELSE Destinatario.CNPJ_NfEnd  ")
                sql.AppendLine("  			END	 ")
                sql.AppendLine("  		ELSE Destinatario.CNPJ_NfEnd  ")
                sql.AppendLine("  	END AS nrInscEstab,  ")
                sql.AppendLine(" 	Obras.CEI_obr, ")
                sql.AppendLine(" 	ImpostoVenda.NumVend_vdi AS Venda, ")
                ' ImpostoVenda is summed per sale, so vlrINSSVenda is the INSS of the linked sale,
                ' or 0 when the note has no linked sale.
                sql.AppendLine(" 	(ISNULL(ImpostoVenda.ValINSS, 0)) AS vlrINSSVenda, ")
                sql.AppendLine(" 	(ISNULL(NotaFiscalTotalServico.ValINSS_nfts, 0)) AS vlrINSSDoc,  ")
                ' INSS counts as reported only when the note has a Reinf event. Otherwise
                ' vlrINSSReinf is 0, even if the note carries INSS.
                sql.AppendLine(" 	CASE WHEN EventoReinf.NumNF_evtrnf IS NOT NULL ")
                sql.AppendLine(" 		THEN ISNULL(NotaFiscalTotalServico.ValINSS_nfts, 0) ")
                sql.AppendLine(" 		ELSE 0 ")
                sql.AppendLine(" 	END AS vlrINSSReinf, 	 ")
                ' Sale INSS minus note INSS, with missing values taken as 0. A sale showing 150 on
                ' a note showing 100 gives 50.
                sql.AppendLine(" 	ISNULL(ImpostoVenda.ValINSS, 0) - ISNULL(NotaFiscalTotalServico.ValINSS_nfts, 0) AS vlrDifINSS, ")
                sql.AppendLine(" 	(ISNULL(NotaFiscalTotalServico.PorcINSS_nfts, 0)) AS aliquotaINSS, ")
                sql.AppendLine(" 	ISNULL(NotasFiscais.Serie_nf , 0) AS serie,  ")
                sql.AppendLine(" 	NotasFiscais.Especie_nf AS especieNF, ")
                sql.AppendLine(" 	NotasFiscais.NumNfAux_nf AS numDocto,  ")
                sql.AppendLine(" 	NotasFiscais.DataEmis_nf AS dtEmissaoNF,  ")
                sql.AppendLine(" 	NotasFiscais.DataSaiEnt_nf AS dtSaidaNF,  ")
                sql.AppendLine(" 	ISNULL(NotasFiscais.ValorTotNota_nf, 0) AS vlrDocumento,  ")
                sql.AppendLine("  	NotasFiscais.Num_nf,  ")
                sql.AppendLine("  	NotasFiscais.Empresa_nf,  ")
                sql.AppendLine(" 	CodigoTtsr_nf AS tpServico,  ")
                sql.AppendLine(" 	TabTipoServicoReinf.Descr_ttsr AS servicoReinf, ")
                sql.AppendLine(" 	ISNULL(NotaFiscalTotalServico.ValBaseCalculoINSS_nfts, 0) AS vlrBaseRet,  ")
                sql.AppendLine(" 	ISNULL(ISNULL(EmpresaESocial.IndDesFolha_empes, ObraRH.Desoneracao_Orh), 0) AS DesoneracaoFolha, ")
                sql.AppendLine(" 	NotasFiscais.CodPes_nf AS cliente, ")
                sql.AppendLine(" 	Pessoas.nome_pes AS nomeCliente, ")
                sql.AppendLine(" 	Destinatario.CNPJ_NfEnd AS cnpjCliente, ")
                sql.AppendLine(" 	EventoREINF.NumEvento_evtrnf, ")
                sql.AppendLine(" 	EventoREINF.DtEnvio AS DataEnvio, ")
                sql.AppendLine(" 	EventoREINF.Situacao_evtr as Situacao, ")
                sql.AppendLine(" 	EventoREINF.ReciboEntrega_evtr ")
                sql.AppendLine(" FROM NotasFiscais  ")
                sql.AppendLine(" INNER JOIN NotaFiscalEndereco AS Estabelecimento  ")
                sql.AppendLine(" ON Estabelecimento.NumNf_NfEnd = NotasFiscais.Num_nf  ")
                sql.AppendLine(" And Estabelecimento.Empresa_NfEnd = NotasFiscais.Empresa_nf  ")
                sql.AppendLine($"	And Estabelecimento.Tipo_NfEnd = {Int(GerNotaFiscal.TipoEnderecoSaida.EmpresaEscrituracao)} /* Empresa de escrituração */  ")
                sql.AppendLine(" INNER JOIN NotaFiscalEndereco As Destinatario  ")
                sql.AppendLine(" 	On Destinatario.NumNf_NfEnd = NotasFiscais.Num_nf  ")
                sql.AppendLine(" 	And Destinatario.Empresa_NfEnd = NotasFiscais.Empresa_nf  ")
                sql.AppendLine($"	And Destinatario.Tipo_NfEnd = {Int(GerNotaFiscal.TipoEnderecoSaida.Destinatario)} /* Destinatário */  ")
                sql.AppendLine(" INNER JOIN Pessoas ")
                sql.AppendLine(" 	On Pessoas.cod_pes = NotasFiscais.CodPes_nf ")
                sql.AppendLine(" LEFT JOIN TabTipoServicoReinf ")
                sql.AppendLine(" 	On TabTipoServicoReinf.Codigo_ttsr = NotasFiscais.CodigoTtsr_nf ")
                sql.AppendLine(" LEFT JOIN NotaFiscalTotalServico  ")
                sql.AppendLine(" 	On NotaFiscalTotalServico.Empresa_nfts = NotasFiscais.Empresa_nf  ")
                sql.AppendLine(" 	And NotaFiscalTotalServico.NumNf_nfts = NotasFiscais.Num_nf	  ")
                sql.AppendLine(" LEFT JOIN ObraFiscal  ")
                sql.AppendLine(" 	On ObraFiscal.Empresa_ofisc = Empresa_nf  ")
                sql.AppendLine(" 	And ObraFiscal.Obra_ofisc = Obra_nf ")
                sql.AppendLine(" LEFT JOIN Obras  ")
                sql.AppendLine(" 	On Obras.Empresa_obr = NotasFiscais.Empresa_nf  ")
                sql.AppendLine(" 	And Obras.cod_obr = NotasFiscais.Obra_nf  ")
                sql.AppendLine(" LEFT JOIN (  ")
                ' For each note, this picks the event with the highest NumEvento_evtrnf and its
                ' batch send date. DtEnvio is NULL when the event has no batch.
                sql.AppendLine("  		Select EmpresaNF_evtrnf, NumNF_evtrnf, NumEvento_evtrnf, EventoREINF.Situacao_evtr , EventoREINF.ReciboEntrega_evtr, LoteEventoREINF.DataEnvio_loevtr AS DtEnvio ")
                sql.AppendLine("  		FROM EventoREINF  ")
                sql.AppendLine("  		INNER JOIN (  ")
                sql.AppendLine("  			Select EmpresaNF_evtrnf, NumNF_evtrnf, MAX(NumEvento_evtrnf) As NumEvento_evtrnf  ")
                sql.AppendLine("  			FROM EventoREINFNotaFiscalSaida  ")
                sql.AppendLine("  			GROUP BY EmpresaNF_evtrnf, NumNF_evtrnf  ")
                sql.AppendLine("  		) As EventoREINFNotaFiscalSaida  ")
                sql.AppendLine("  		    ON NumEvento_evtrnf = EventoREINF.NumEvento_evtr  ")
                sql.AppendLine("  		LEFT JOIN LoteEventoREINF ")
                sql.AppendLine("             ON LoteEventoREINF.NumLote_loevtr = EventoREINF.NumLote_evtr ")
                sql.AppendLine("  ) As EventoReinf  ")
                sql.AppendLine("  	ON NotasFiscais.Num_nf = EventoReinf.NumNF_evtrnf  ")
                sql.AppendLine("  	AND NotasFiscais.Empresa_nf = EventoReinf.EmpresaNF_evtrnf  ")
                sql.AppendLine(" LEFT JOIN EmpresaESocial ")
                sql.AppendLine(" 	ON NotasFiscais.Empresa_nf = EmpresaESocial.Empresa_empes ")
                sql.AppendLine(" LEFT JOIN ObraRH ")
                sql.AppendLine(" 	ON ObraRH.Empresa_Orh = Obras.Empresa_obr  ")
                sql.AppendLine(" 	AND ObraRH.Obra_Orh = Obras.cod_obr ")
                ' UNION merges the direct and per-instalment links and drops exact duplicates. A
                ' note linked to several sales still yields one output row per sale, because
                ' DISTINCT removes only identical rows.
                sql.AppendLine(" LEFT JOIN (")
                sql.AppendLine(" 	SELECT EmpresaNf_Vnv, ObraVen_Vnv, NumVen_Vnv, NumNf_Vnv")
                sql.AppendLine(" 	FROM VinculoNotaVenda")
                sql.AppendLine(" 	UNION")
                sql.AppendLine(" 	SELECT Empresa_vnvp, ObraVend_vnvp, NumVend_vnvp, NumNF_vnvp")
                sql.AppendLine(" 	FROM VinculoNotaVendaParcela")
                sql.AppendLine(" ) AS VinculosNF")
                sql.AppendLine(" 	ON VinculosNF.EmpresaNf_Vnv = NotasFiscais.Empresa_nf ")
                sql.AppendLine(" 	AND VinculosNF.NumNf_vnv = NotasFiscais.Num_nf ")
                sql.AppendLine(" LEFT JOIN ( ")
                sql.AppendLine(" 			Select Empresa_vdi, Obra_vdi, NumVend_vdi, ")
                sql.AppendLine(" 				SUM(ValBase_vdi) As ValBase, SUM(ValImposto_vdi) As ValINSS ")
                sql.AppendLine(" 			FROM VendaDescontoImposto ")
                sql.AppendLine(" 			WHERE TipoImposto_vdi = 5 ")
                sql.AppendLine(" 			GROUP BY Empresa_vdi, Obra_vdi, NumVend_vdi ")
                sql.AppendLine(" ) As ImpostoVenda ")
                sql.AppendLine(" 	On VinculosNF.EmpresaNf_Vnv = ImpostoVenda.Empresa_vdi ")
                sql.AppendLine(" 	And VinculosNF.ObraVen_Vnv = ImpostoVenda.Obra_vdi ")
                sql.AppendLine(" 	And VinculosNF.NumVen_Vnv = ImpostoVenda.NumVend_vdi ")
                sql.AppendLine(" WHERE Status_nf = 0  ")
                sql.AppendLine(" 	And NotasFiscais.Tipo_nf In (1, 2)  ")
                sql.AppendLine(" 	And NotasFiscais.EnviarSPEDReinf_nf = 1  ")
                sql.AppendLine(" 	And NotasFiscais.NumNfAux_nf <> '0'  ")
                sql.AppendLine(" 	AND NotasFiscais.Especie_nf = 'NF'  ")
                sql.AppendLine(" 	AND Estabelecimento.TipoPes_NfEnd = 1  ")
                sql.AppendLine(" 	AND Destinatario.TipoPes_NfEnd = 1  ")
                ' Style 101 formats the date as mm/dd/yyyy, and converting it back drops the time.
                ' A note issued late on the last day is therefore compared by its date alone
                ' against DataFimMes.
                sql.AppendLine($"	AND CONVERT(DATETIME, CONVERT(VARCHAR, NotasFiscais.DataEmis_nf, 101)) BETWEEN  '{dadosEvento.DataInicioMes}'  AND  '{dadosEvento.DataFimMes}'  ")
                sql.AppendLine($"	AND NotasFiscais.EmpresaEscr_nf in ({empresasGrupo})  ")
                Return notasFiscaisRepositorio.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)

            Catch ex As Exception
                Sistema.UAUInfra.UAULogger.LogError(ex, "REINF")

                Return Nothing
            End Try

        End Function


#End Region

    End Class

End Namespace
