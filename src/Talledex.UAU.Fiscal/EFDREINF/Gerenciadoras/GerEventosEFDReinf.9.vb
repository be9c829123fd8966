' Builds and runs the query that collects incoming service notes for the R-2010 event, returning
' an ADO recordset loaded through NotasFiscaisEnt. Each note is joined to its service totals, its
' addresses, the construction-site data, the supplier's PesFiscal row, the latest Reinf event
' recorded for it and the rows of the SQLProcessos query. The result is then filtered by month and
' by the bookkeeping companies passed in. Errors are logged under "REINF" and the method returns
' Nothing, so callers must test the result.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.EFDREINF.Arquivo.Xml
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Sistema
Imports UAU.Fiscal.ContratoSocial
Imports System.Text.RegularExpressions
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.R1000

Namespace EFDREINF.Gerenciadoras

    Partial Public Class GerEventosEFDReinf
        Implements IDisposable


#Region "PartesR2000"

        ''' <summary>
        ''' Consulta notas fiscais para gerar o evento R-2010
        ''' </summary>
        ''' <param name="dadosEvento">Dados do evento</param>
        ''' <param name="empresasGrupo">Empresas do evento</param>
        Public Function ConsultarEventoREINFR2010(dadosEvento As DadosBaseEvento, empresasGrupo As String) As Recordset
            Dim sql As StringBuilder = New StringBuilder()
            Dim obj As NotasFiscaisEnt = New NotasFiscaisEnt()
            ' Replaced by the query result on success, or by Nothing on failure, before being
            ' returned at the end.
            Dim rst As Recordset = New Recordset()

            Try
                sql.AppendLine("SELECT NotasFiscaisEnt.EmpresaEscr_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Obra_nfe, ")
                ' Here IndicadorExecucao_ofisc drives IndObra. A value of 1 yields 1 only when the
                ' supplier is the site's registered tomador/prestador, and 2 yields 2 for every
                ' supplier. Anything else, including a missing ObraFiscal row, yields 0.
                sql.AppendLine(" 	CASE IndicadorExecucao_ofisc ")
                sql.AppendLine("  		WHEN 1 THEN")
                sql.AppendLine("  			CASE CodPes_nfe ")
                sql.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc ")
                sql.AppendLine("  					THEN 1 ")
                sql.AppendLine("  					ELSE 0 ")
                sql.AppendLine("  			END")
                sql.AppendLine("  		WHEN 2 THEN 2")
                sql.AppendLine(" 		ELSE 0 ")
                sql.AppendLine(" 	END AS IndObra,")
                ' Indicator 1 with a matching supplier reports CNOTomPrest_ofisc, and indicator 2
                ' reports Obras.CEI_obr. All other cases use the bookkeeping establishment's CNPJ.
                sql.AppendLine(" 	CASE IndicadorExecucao_ofisc ")
                sql.AppendLine("  		WHEN 1 THEN")
                sql.AppendLine("  			CASE CodPes_nfe ")
                sql.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc ")
                sql.AppendLine("  					THEN CNOTomPrest_ofisc ")
                sql.AppendLine("  					ELSE Estabelecimento.CNPJ_nfee ")
                sql.AppendLine("  			END")
                sql.AppendLine("  		WHEN 2 THEN Obras.CEI_obr")
                sql.AppendLine("  		ELSE Estabelecimento.CNPJ_nfee ")
                sql.AppendLine(" 	END AS nrInscEstab,")
                sql.AppendLine(" 	Obras.CEI_obr,")
                ' vlrINSSProc comes from the joined process row and is 0 when the note has no
                ' process.
                sql.AppendLine(" 	ISNULL(Processos.valorProcesso, 0) AS vlrINSSProc,")
                ' Document INSS includes the additional INSS, so 100 withheld plus 20 additional
                ' gives a vlrINSSDoc of 120.
                sql.AppendLine(" 	ISNULL(NotaFiscalEntTotalServico.ValINSS_nfets, 0) + ISNULL(NotaFiscalEntTotalServico.ValINSSAdicional_nfets, 0) AS vlrINSSDoc,")
                ' vlrINSSReinf counts only the base INSS, and only when the note has a Reinf
                ' event, so in that example it is 100.
                sql.AppendLine(" 	CASE WHEN EventoReinf.NumNF_evtrnf IS NOT NULL")
                sql.AppendLine(" 		THEN ISNULL(NotaFiscalEntTotalServico.ValINSS_nfets, 0)")
                sql.AppendLine(" 		ELSE 0")
                sql.AppendLine(" 	END AS vlrINSSReinf,")
                ' Process value minus document INSS, with NULLs taken as 0. With no process row
                ' and a document INSS of 120, the result is -120.
                sql.AppendLine(" 	(ISNULL(Processos.valorProcesso, 0) - (ISNULL(NotaFiscalEntTotalServico.ValINSS_nfets, 0) + ISNULL(NotaFiscalEntTotalServico.ValINSSAdicional_nfets, 0))) AS vlrDifINSS,")
                sql.AppendLine(" 	ISNULL(NotaFiscalEntTotalServico.PorcINSS_nfets, 0) AS aliquotaINSS,")
                sql.AppendLine(" 	ISNULL(NotasFiscaisEnt.Serie_nfe, 0) AS serie, ")
                sql.AppendLine(" 	NotasFiscaisEnt.Especie_nfe AS especieNF,")
                sql.AppendLine(" 	NotasFiscaisEnt.NumNfAux_nfe AS numDocto, ")
                sql.AppendLine(" 	NotasFiscaisEnt.DataEmis_nfe AS dtEmissaoNF,")
                sql.AppendLine(" 	NotasFiscaisEnt.DataSaiEnt_nfe AS dtEntradaNF,   ")
                sql.AppendLine(" 	ISNULL(NotasFiscaisEnt.ValorTotNota_nfe, 0) AS vlrDocumento, ")
                sql.AppendLine(" 	NotasFiscaisEnt.Num_nfe as NumNF,")
                sql.AppendLine(" 	NotasFiscaisEnt.Empresa_nfe,")
                sql.AppendLine(" 	CodigoTtsr_nfe AS tpServico, ")
                sql.AppendLine(" 	TabTipoServicoReinf.Descr_ttsr AS servicoReinf,")
                sql.AppendLine(" 	ISNULL(NotaFiscalEntTotalServico.ValBaseCalculoINSS_nfets, 0) AS vlrBaseRet, ")
                ' Payroll relief comes from the supplier's PesFiscal row and defaults to 0 when
                ' there is none.
                sql.AppendLine(" 	ISNULL(PesFiscal.IndDesFolhaCPRB_pfis, 0) AS DesoneracaoFolha,")
                sql.AppendLine(" 	NotasFiscaisEnt.CodPes_nfe AS fornecedor,")
                sql.AppendLine(" 	Pessoas.nome_pes AS nomeFornecedor,")
                sql.AppendLine(" 	Fornecedor.CNPJ_Nfee AS cnpjFornecedor,")
                sql.AppendLine(" 	EventoReinf.NumEvento_evtrnf,")
                sql.AppendLine(" 	EventoREINF.ReciboEntrega_evtr,")
                sql.AppendLine(" 	Processos.EmpresaProc,")
                sql.AppendLine(" 	Processos.ObraProc,")
                sql.AppendLine(" 	Processos.Processo,")
                sql.AppendLine(" 	EventoREINF.Situacao_evtr as Situacao,")
                sql.AppendLine(" 	EventoREINF.DataEnvio AS DataEnvio,")
                sql.AppendLine(" 	NotasFiscaisEnt.Status_nfe AS StatusNF,")
                sql.AppendLine(" 	Processos.StatusProc		")
                sql.AppendLine(" FROM NotasFiscaisEnt")
                ' This is an INNER JOIN, so notes without a service-totals row never appear.
                sql.AppendLine(" INNER JOIN NotaFiscalEntTotalServico ")
                sql.AppendLine(" 	ON NotaFiscalEntTotalServico.Empresa_nfets = NotasFiscaisEnt.Empresa_nfe ")
                sql.AppendLine(" 	AND NotaFiscalEntTotalServico.NumNfe_nfets = NotasFiscaisEnt.Num_nfe")
                sql.AppendLine(" INNER JOIN NotasFiscaisEntEndereco As Estabelecimento")
                sql.AppendLine(" 	ON Estabelecimento.NumNfe_nfee = NotasFiscaisEnt.Num_nfe ")
                sql.AppendLine(" 	AND Estabelecimento.Empresa_nfee = NotasFiscaisEnt.Empresa_nfe")
                sql.AppendLine($"	AND Estabelecimento.Tipo_nfee = {Int(GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao)} /* Empresa de escrituração */ ")
                sql.AppendLine(" INNER JOIN NotasFiscaisEntEndereco AS Fornecedor")
                sql.AppendLine(" 	ON Fornecedor.NumNfe_nfee = NotasFiscaisEnt.Num_nfe")
                sql.AppendLine(" 	AND Fornecedor.Empresa_nfee = NotasFiscaisEnt.Empresa_nfe")
                ' Address type 0 is the supplier record whose CNPJ is returned as cnpjFornecedor.
                sql.AppendLine(" 	AND Fornecedor.Tipo_nfee = 0 /* Fornecedor */")
                sql.AppendLine(" LEFT JOIN TabTipoServicoReinf")
                sql.AppendLine(" 	ON TabTipoServicoReinf.Codigo_ttsr = NotasFiscaisEnt.CodigoTtsr_nfe")
                sql.AppendLine(" LEFT JOIN ObraFiscal ")
                sql.AppendLine(" 	ON ObraFiscal.Empresa_ofisc = Empresa_nfe ")
                sql.AppendLine(" 	AND ObraFiscal.Obra_ofisc = Obra_nfe ")
                sql.AppendLine(" LEFT JOIN Obras")
                sql.AppendLine(" 	ON Obras.Empresa_obr = NotasFiscaisEnt.Empresa_nfe")
                sql.AppendLine(" 	AND Obras.cod_obr = NotasFiscaisEnt.Obra_nfe")
                ' The emitter address must exist and, through the WHERE clause, be of person type
                ' 1, even though none of its columns are selected.
                sql.AppendLine(" INNER JOIN NotasFiscaisEntEndereco As Prestador")
                sql.AppendLine(" 	ON Prestador.NumNfe_nfee = NotasFiscaisEnt.Num_nfe ")
                sql.AppendLine(" 	AND Prestador.Empresa_nfee = NotasFiscaisEnt.Empresa_nfe")
                sql.AppendLine($"	AND Prestador.Tipo_nfee = {Int(GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente)}  /* Emitente */ ")
                sql.AppendLine(" INNER JOIN Pessoas")
                sql.AppendLine(" 	ON Pessoas.cod_pes = NotasFiscaisEnt.CodPes_nfe")
                sql.AppendLine(" LEFT JOIN PesFiscal")
                sql.AppendLine(" 	ON PesFiscal.CodPes_pfis = Pessoas.cod_pes")
                sql.AppendLine(" LEFT JOIN ( ")
                sql.AppendLine("  	SELECT EmpresaNF_evtrnf, NumNF_evtrnf, NumEvento_evtrnf, EventoREINF.Situacao_evtr, ReciboEntrega_evtr, " &
                               " LoteEventoREINF.DataEnvio_loevtr AS DataEnvio")
                sql.AppendLine("  	FROM EventoREINF ")
                sql.AppendLine("  	INNER JOIN ( ")
                ' Only the highest event number per note is kept, so earlier events of the same
                ' note are ignored.
                sql.AppendLine("  		SELECT EmpresaNF_evtrnf, NumNF_evtrnf, MAX(NumEvento_evtrnf) As NumEvento_evtrnf")
                sql.AppendLine("  		FROM EventoREINFNotaFiscalEntrada")
                sql.AppendLine("  		GROUP BY EmpresaNF_evtrnf, NumNF_evtrnf")
                sql.AppendLine("  	) As EventoREINFNotaFiscalEntrada ")
                sql.AppendLine("  	    ON NumEvento_evtrnf = EventoREINF.NumEvento_evtr")
                sql.AppendLine("  	LEFT JOIN LoteEventoREINF ")
                sql.AppendLine("         ON LoteEventoREINF.NumLote_loevtr = EventoREINF.NumLote_evtr ")
                sql.AppendLine(" ) As EventoReinf ")
                sql.AppendLine(" 	ON NotasFiscaisEnt.Num_nfe = EventoReinf.NumNF_evtrnf ")
                sql.AppendLine(" 	AND NotasFiscaisEnt.Empresa_nfe = EventoReinf.EmpresaNF_evtrnf")
                sql.AppendLine(" LEFT JOIN (")
                ' Each process row matched on company and note number yields its own output row,
                ' because this query has no DISTINCT. A note without processes keeps one row with
                ' NULL process columns.
                sql.AppendLine(SQLProcessos())
                sql.AppendLine(" ) AS Processos")
                sql.AppendLine("     ON NotasFiscaisEnt.Empresa_nfe = Processos.EmpresaProc")
                sql.AppendLine(" 	AND NotasFiscaisEnt.Num_nfe = Processos.NumNfe_Proc")
                sql.AppendLine(" WHERE NotasFiscaisEnt.Tipo_nfe In (0, 1, 2) ")
                sql.AppendLine("     And NotasFiscaisEnt.EnviarSPEDReinf_nfe = 1 ")
                sql.AppendLine(" 	And NotasFiscaisEnt.Especie_nfe In( 'NF', 'CT') ")
                sql.AppendLine(" 	AND Estabelecimento.TipoPes_Nfee = 1 ")
                sql.AppendLine(" 	AND Prestador.TipoPes_Nfee = 1 ")
                ' DataEmis_nfe is compared as stored, without the day truncation used for output
                ' notes, so the exact bounds in DadosBaseEvento decide which times on the last day
                ' fall inside.
                sql.AppendLine($"	AND NotasFiscaisEnt.DataEmis_nfe BETWEEN  '{dadosEvento.DataInicioMes}' " &
                               $" AND  '{dadosEvento.DataFimMes}' ")
                ' empresasGrupo goes raw into IN (...), so it must be a comma-separated list of
                ' company codes.
                sql.AppendLine($"	AND NotasFiscaisEnt.EmpresaEscr_nfe in ({empresasGrupo}) ")

                ' This is called with the SQL text only, and the result replaces the empty
                ' recordset created above.
                rst = obj.LoadSqlRecordset(sql.ToString())

            Catch ex As Exception
                ' A failure is logged and swallowed, leaving rst as Nothing for the return below.
                UAUInfra.UAULogger.LogError(ex, "REINF")
                rst = Nothing

            End Try

            Return rst

        End Function

#End Region

    End Class

End Namespace
