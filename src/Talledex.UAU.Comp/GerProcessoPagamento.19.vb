' Builds SQL text for payment processes and runs two lookups through repository objects.
' MontarSqlDesconto assembles a query over the entries with Tipo_Acd = 1 on one process's parcels.
' It resolves each entry's child process, item, parcel and tax parameters, preferring values set
' on the tax code. MontarSqlAgruparDescontoPorTipoImposto wraps that query as a derived table and
' totals Valor_acd per combination of the other columns. ConsultarProximoNumeroAcrescDescProc
' reads the next entry number, and ConsultarParcelasProcesso merges open and paid parcels for a
' list of process keys. The methods share no state; text arguments are embedded with single quotes
' doubled, integers are formatted directly.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text
Imports Talledex.UAU.Repositorio

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Only returns SQL text; nothing is executed here. Filters are empresa, obra and processo, the
    ''' parcel when filtraPorParcela is True, parcel status other than 2, Tipo_Acd = 1, and
    ''' optionally a tax-type list. Example: empresa 1, obra "O'B", processo 10, parcela 3 with
    ''' filtering gives Obra_Proc = 'O''B' and NumParc_proc = 3 in the inner WHERE.
    ''' </summary>
    Public Function MontarSqlDesconto(empresa As Integer, obra As String, processo As Integer, parcela As Integer, tiposImpostos As String, filtraPorParcela As Boolean) As String
        Dim sql As String
        Dim sqlBuilder As StringBuilder = New StringBuilder()

        Try

            ' The derived table "Processo" holds the parent process's parcels plus header fields
            ' from Dados_Proc, with NumChq_Proc fixed to an empty string. Each outer CASE or
            ' ISNULL takes the CodigoImposto value when present and falls back to the child
            ' process, which also covers children with no DadosProcParam row, since those joins
            ' are LEFT. CodForn_Proc is the parent's supplier when FornProcPrincipal_Cimp is 1,
            ' the tax-code or child supplier when 0, and NULL otherwise. CapInsProc_item is NULL
            ' for tax types other than 0, 2, 3, 4, 5, 6 and 11, and types 2 and 11 both read
            ' CapPIS_csf. The text has no literal braces, so any brace added to it would need
            ' doubling for String.Format.
            sqlBuilder.AppendLine(String.Format("SELECT 
                                Processo.Empresa_proc,
                                Processo.Obra_Proc,
                                Processo.Num_Proc,
                                Processo.NumNfe_Proc,
                                CASE 
                                   WHEN CodigoImposto.NominalProc_Cimp IS NULL THEN ParcProcFilho.ChqNome_proc
                                   ELSE CodigoImposto.NominalProc_Cimp
                                END  AS ChqNome_proc,
                                Processo.NumChq_Proc,
                                CASE 
                                   WHEN CodigoImposto.HistLancPago_Cimp IS NULL THEN Processo.HistLancPago_proc
                                   ELSE CodigoImposto.HistLancPago_Cimp
                                END  AS HistLancPago_proc,    
                                processo.ObrFiscal_proc,
                                Processo.Contrato_Proc,
                                Processo.CodMed_Proc,
                                CASE 
                                    WHEN CodigoImposto.FornProcPrincipal_Cimp = 1 THEN Processo.CodForn_Proc
                                    WHEN CodigoImposto.FornProcPrincipal_Cimp = 0 THEN 
			                            CASE WHEN CodigoImposto.CodFornProc_Cimp IS NULL THEN ProcessoFilho.CodForn_Proc ELSE CodigoImposto.CodFornProc_Cimp END
                                END  AS CodForn_Proc,      
                                CASE 
							       WHEN CodigoImposto.CodigoCMF_Cimp IS NULL THEN ItemProcessoFilho.CategMovFin_Item
                                   ELSE CodigoImposto.CodigoCMF_Cimp
                                END AS CategMovFin_Item,                                
                                AcrescDesc_Proc.Modo_Acd,
                                CASE 
                                    WHEN CodigoImposto.HistLanc_Cimp IS NULL THEN AcrescDesc_Proc.HistLanc_acd
                                    ELSE CodigoImposto.HistLanc_Cimp
                                END AS HistLanc_acd,                  
	                            AcrescDesc_Proc.Descricao_acd,
	                            AcrescDesc_Proc.Valor_acd,
	                            AcrescDesc_Proc.Empresa_Acd,
	                            AcrescDesc_Proc.ObraFilho_Acd,
	                            AcrescDesc_Proc.NumProcFilho_Acd,
	                            AcrescDesc_Proc.NumParcFilho_Acd,
                                TipoImposto_ProcPar,
                                CodigoImposto.CodImposto_Cimp, 
                                CodigoImposto.TipoPgto_Cimp,
                                CodigoImposto.CodTv_Cimp,
                                TipoImposto.TipoImposto_imp,
                                TipoImposto.Num_Imp,
                                DadosProcParam.Aliquota_ProcPar,
                                DadosProcParam.NumCsf_ProcPar,
                                DadosProcParam.NumCimp_procpar,
                                CASE 
                                    WHEN CodigoImpostoItemProcesso.CodIns_cimpi IS NULL THEN ItemProcessoFilho.CodInsProc_item
                                    ELSE CodigoImpostoItemProcesso.CodIns_cimpi
                                END AS CodInsProc_item,
			                    CASE TipoImposto_ProcPar 
				                    WHEN 0 THEN ISNULL(CodigoServicoFiscal.CapIRRF_csf, ISNULL(CodigoImpostoItemProcesso.Cap_cimpi, ItemProcessoFilho.CapInsProc_item))
				                    WHEN 2 THEN ISNULL(CodigoServicoFiscal.CapPIS_csf, ISNULL(CodigoImpostoItemProcesso.Cap_cimpi, ItemProcessoFilho.CapInsProc_item))
				                    WHEN 3 THEN ISNULL(CodigoServicoFiscal.CapCOFINS_csf, ISNULL(CodigoImpostoItemProcesso.Cap_cimpi, ItemProcessoFilho.CapInsProc_item))
				                    WHEN 4 THEN ISNULL(CodigoServicoFiscal.CapCSLL_csf, ISNULL(CodigoImpostoItemProcesso.Cap_cimpi, ItemProcessoFilho.CapInsProc_item))
				                    WHEN 5 THEN ISNULL(CodigoServicoFiscal.CapINSS_csf, ISNULL(CodigoImpostoItemProcesso.Cap_cimpi, ItemProcessoFilho.CapInsProc_item))
				                    WHEN 6 THEN ISNULL(CodigoServicoFiscal.CapISS_csf, ISNULL(CodigoImpostoItemProcesso.Cap_cimpi, ItemProcessoFilho.CapInsProc_item))
				                    WHEN 11 THEN ISNULL(CodigoServicoFiscal.CapPIS_csf, ISNULL(CodigoImpostoItemProcesso.Cap_cimpi, ItemProcessoFilho.CapInsProc_item))
			                    END AS CapInsProc_item
                                FROM   (
                                           SELECT Parc_Proc.Empresa_proc,
                                                  Parc_Proc.Obra_Proc,
                                                  Parc_Proc.Num_Proc,
                                                  Parc_Proc.NumParc_Proc,
                                                  '' AS NumChq_Proc,
                                                  Dados_Proc.CodForn_Proc ,
                                                  ObrFiscal_proc,
                                                  HistLancPago_proc,
                                                  Dados_Proc.Contrato_Proc,
                                                  CodMed_Proc, 
                                                  NumNfe_Proc
                                           FROM   Parc_Proc
                                           INNER JOIN Dados_Proc
												  ON Dados_Proc.Empresa_proc=Parc_Proc.Empresa_proc
												  AND Dados_Proc.Num_Proc=Parc_Proc.Num_Proc
												  AND Dados_Proc.Obra_Proc=Parc_Proc.Obra_Proc
                                           LEFT JOIN NotFisc_Proc
                                                  ON Parc_Proc.Empresa_proc = NotFisc_Proc.Empresa_proc
                                                   AND Parc_Proc.Obra_proc = NotFisc_Proc.Obra_proc
                                                   AND Parc_Proc.Num_proc = NotFisc_Proc.Num_proc
                                                   AND Parc_Proc.NumParc_proc = NotFisc_Proc.NumParc_proc
                                           LEFT JOIN NotasFiscaisEnt
                                               ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe
                                               AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe
                                           WHERE  Parc_Proc.Empresa_proc = {0}
                                                  AND Parc_Proc.Obra_Proc = '{1}'
                                                  AND Parc_Proc.Num_Proc = {2}", empresa, Replace(obra, "'", "''"), processo))

            If filtraPorParcela Then
                sqlBuilder.AppendLine(String.Format("                 AND Parc_Proc.NumParc_proc = {0}", parcela))
            End If

            ' Status 2 is also the value ConsultarParcelasProcesso assigns to rows taken from
            ' ContasPagas.
            sqlBuilder.AppendLine("                     AND Parc_Proc.StatusParc_Proc <> 2")
            ' Each AcrescDesc_Proc row is matched to its parcel, so the result has one row per
            ' entry. The INNER JOINs drop any entry whose child process, child item or child
            ' parcel row is absent. Items are joined on empresa, obra and process only, so a child
            ' with several items gives one row per item, each with the same Valor_acd.
            ' CodigoImpostoItemProcesso likewise adds a row per matching record of the tax code.
            ' The outer WHERE repeats the same three keys and escaping, applied to the Acd
            ' columns.
            sqlBuilder.AppendLine(String.Format("          ) Processo
                                       INNER JOIN AcrescDesc_Proc
                                            ON  NumProc_Acd = Num_Proc
                                            AND Obra_Acd = Obra_Proc
                                            AND Empresa_Acd = Empresa_proc
                                            AND NumParc_Acd = NumParc_Proc
                                       INNER JOIN Dados_Proc AS ProcessoFilho
	                                        ON ProcessoFilho.Empresa_proc= AcrescDesc_Proc.Empresa_acd
	                                        AND ProcessoFilho.Obra_Proc= AcrescDesc_Proc.ObraFilho_Acd
	                                        AND ProcessoFilho.Num_Proc= AcrescDesc_Proc.NumProcFilho_Acd
                                       INNER JOIN Itens_Proc AS ItemProcessoFilho
                                            ON AcrescDesc_Proc.Empresa_acd = ItemProcessoFilho.Empresa_item
	                                        AND AcrescDesc_Proc.ObraFilho_Acd = ItemProcessoFilho.ObraProc_Item
	                                        AND AcrescDesc_Proc.NumProcFilho_Acd = ItemProcessoFilho.NumProc_Item
                                       INNER JOIN Parc_Proc AS ParcProcFilho
                                            ON AcrescDesc_Proc.Empresa_acd = ParcProcFilho.Empresa_proc
                                            AND AcrescDesc_Proc.ObraFilho_Acd = ParcProcFilho.Obra_Proc
                                            AND AcrescDesc_Proc.NumProcFilho_Acd = ParcProcFilho.Num_Proc
                                            AND AcrescDesc_Proc.NumParcFilho_Acd = ParcProcFilho.NumParc_Proc
                                       LEFT JOIN DadosProcParam
                                            ON  DadosProcParam.Empresa_ProcPar = AcrescDesc_Proc.Empresa_acd
                                            AND DadosProcParam.Obra_ProcPar = AcrescDesc_Proc.ObraFilho_Acd
                                            AND DadosProcParam.NumProc_ProcPar = AcrescDesc_Proc.NumProcFilho_Acd
                                       LEFT JOIN CodigoImposto
                                            ON  CodigoImposto.Num_Cimp = DadosProcParam.NumCimp_procpar
                                       LEFT JOIN TipoImposto AS TipoImposto 
                                           ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp 
                                       LEFT JOIN CodigoImpostoItemProcesso 
                                           ON CodigoImposto.Num_Cimp = CodigoImpostoItemProcesso.NumCimp_cimpi
			                            LEFT JOIN CodigoServicoFiscal
				                            ON CodigoServicoFiscal.Num_csf = DadosProcParam.NumCsf_ProcPar
                                WHERE  Empresa_Acd = {0}
                                       AND Obra_Acd = '{1}'
                                       AND NumProc_Acd = {2}", empresa, Replace(obra, "'", "''"), processo))

            ' Driven by the same flag as the inner parcel filter, so both conditions are added
            ' together or not at all.
            If filtraPorParcela Then
                sqlBuilder.AppendLine(String.Format("      AND NumParc_Acd = {0}", parcela))
            End If

            ' Restricts to entries of type 1; ConsultarProximoNumeroAcrescDescProc numbers entries
            ' separately per Tipo_Acd.
            sqlBuilder.AppendLine("          AND Tipo_Acd = 1")

            ' Both an empty string and Nothing skip the filter, because VB string comparison
            ' treats Nothing as "". Any other value is rebuilt by MontarListaTiposImpostos before
            ' it reaches the SQL.
            If tiposImpostos <> "" Then
                sqlBuilder.AppendLine(String.Format("         AND TipoImposto_procPar IN ({0})", MontarListaTiposImpostos(tiposImpostos)))
            End If

            sql = sqlBuilder.ToString()

        Catch ex As Exception
            ' Rethrows unchanged with its stack trace, so sql is returned only when the text was
            ' fully built.
            Throw
        End Try

        Return sql
    End Function

    ''' <summary>
    ''' Each comma-separated piece is parsed as an Integer under the invariant culture and written
    ''' back, so only digits and signs reach the IN list. Example: " 2, 06" gives "2,6", since
    ''' NumberStyles.Integer allows surrounding spaces. An empty piece (as in "2,,3" or a trailing
    ''' comma) or a non-number throws FormatException, and an out-of-range value throws
    ''' OverflowException; both propagate out of MontarSqlDesconto.
    ''' </summary>
    Private Function MontarListaTiposImpostos(tiposImpostos As String) As String
        Dim valores As New List(Of String)
        For Each item As String In tiposImpostos.Split(","c)
            valores.Add(Integer.Parse(item, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", valores)
    End Function

    ''' <summary>
    ''' Every non-aggregated outer column must also appear in the GROUP BY and be produced by
    ''' MontarSqlDesconto. Adding a column means changing all three places. Rows that differ only in
    ''' Valor_acd or in columns not listed here are merged, such as the child process and parcel
    ''' keys. Example: two type-1 entries of 100 and 50 with the same tax type and other listed
    ''' values become one row with ValorRetencao 150.
    ''' </summary>
    Public Function MontarSqlAgruparDescontoPorTipoImposto(empresa As Integer, obra As String, processo As Integer, parcela As Integer, tiposImpostos As String, filtraPorParcela As Boolean) As String
        Dim sql As String

        Try

            Dim sqlBuilder As StringBuilder = New StringBuilder()
            ' The subquery gets exactly the same filters, including the tax-type list, so its
            ' validation errors surface from this call too.
            Dim sqlSubQuery As String = MontarSqlDesconto(empresa, obra, processo, parcela, tiposImpostos, filtraPorParcela)

            sqlBuilder.AppendLine("
                                    SELECT TAB.Empresa_proc, TAB.Obra_Proc, TAB.Num_Proc, 
                                           TAB.NumNfe_Proc, TAB.ChqNome_proc, TAB.NumChq_Proc, TAB.HistLancPago_Proc,
                                           TAB.Modo_acd, TAB.Descricao_acd, TAB.HistLanc_acd, 
                                           TAB.TipoImposto_ProcPar, TAB.CodImposto_Cimp, TAB.ObrFiscal_proc, TAB.CodInsProc_item, 
                                           TAB.CodTv_Cimp, TAB.Num_Imp, TAB.TipoImposto_imp, TAB.Aliquota_ProcPar, 
                                           TAB.Contrato_proc, TAB.CodMed_Proc,TAB.CategMovFin_Item,TAB.NumCsf_ProcPar, TAB.NumCimp_procpar,
                                           TAB.CapInsProc_item, Tab.TipoPgto_Cimp, TAB.CodForn_Proc,  
                                           SUM (tab.Valor_acd) AS ValorRetencao
                                    FROM
                                    (")
            ' Inserts the subquery text unchanged; it has no ORDER BY, so it is valid as the
            ' derived table TAB.
            sqlBuilder.AppendLine(String.Format("{0}", sqlSubQuery))
            ' NumCimp_procpar is listed without the TAB prefix; it resolves because TAB is the
            ' only source in this SELECT.
            sqlBuilder.AppendLine("      
                                        ) TAB 
                                        GROUP BY TAB.Empresa_proc, TAB.Obra_Proc, TAB.Num_Proc, 
                                               TAB.NumNfe_Proc, TAB.ChqNome_proc, TAB.NumChq_Proc,TAB.HistLancPago_Proc,
                                               TAB.Modo_acd, TAB.Descricao_acd, TAB.HistLanc_acd, 
                                               TAB.TipoImposto_ProcPar, TAB.CodImposto_Cimp, TAB.ObrFiscal_proc, TAB.CodInsProc_item,
                                               TAB.CodTv_Cimp, TAB.Num_Imp, TAB.TipoImposto_imp, TAB.Aliquota_ProcPar, 
                                               TAB.Contrato_proc, TAB.CodMed_Proc, TAB.CategMovFin_Item, TAB.NumCsf_ProcPar, NumCimp_procpar, 
                                               TAB.CapInsProc_item, TAB.TipoPgto_Cimp, TAB.CodForn_Proc")

            sql = sqlBuilder.ToString()

        Catch ex As Exception
            Throw
        End Try

        Return sql
    End Function

    ''' <summary>
    ''' Gives the highest existing Numero_Acd plus one for the given empresa, obra, process and
    ''' type, or 1 when there are none. Example: existing numbers 1, 2 and 5 give 6. Numbering is
    ''' independent per Tipo_Acd.
    ''' </summary>
    Public Function ConsultarProximoNumeroAcrescDescProc(empresa As Integer, obra As String, processo As Integer, tipo As Integer) As Integer
        Dim proximoNumero As Integer

        Try

            Dim acrescDesc As Repositorio.AcrescDesc_Proc = New Repositorio.AcrescDesc_Proc()

            ' An aggregate without GROUP BY returns exactly one row even when nothing matches, so
            ' the "Numero" column is always present.
            Dim _sql As String = String.Format("SELECT ISNULL(MAX(Numero_Acd), 0) + 1 AS Numero FROM AcrescDesc_Proc WHERE Empresa_Acd = {0} AND Obra_Acd = '{1}' AND NumProc_Acd = {2} AND Tipo_Acd = {3}", empresa, Replace(obra, "'", "''"), processo, tipo)

            Call acrescDesc.loadDefaultView(_sql)

            ' CInt converts the value read from the single result row; ISNULL in the query keeps
            ' it from being NULL.
            proximoNumero = CInt(acrescDesc.GetColumn("Numero"))

        Catch ex As Exception
            ' Rethrows unchanged, so a failure is never reported as the number 0.
            Throw
        End Try

        Return proximoNumero
    End Function

    ''' <summary>
    ''' The key list is expanded by Fn_ListEmpObrNum with ',' as separator, and parcels are kept
    ''' where Empresa, Obra and Numero match. Quotes are doubled before embedding. The returned
    ''' object is the one loaded by CarregarConsulta.
    ''' </summary>
    Public Function ConsultarParcelasProcesso(chavesProcesso As String) As Repositorio.Parc_Proc
        Dim parcProc As Repositorio.Parc_Proc

        Try
            parcProc = New Repositorio.Parc_Proc

            ' The first branch takes the open parcels from Parc_Proc. The second rebuilds paid
            ' parcels from ContasPagas, one row per parcel, with status fixed to 2,
            ' ConfEmissao_Proc fixed to 1 and several columns NULL. Its value is SUM(ValorProc_Pag
            ' - AcrescParc_Pag + DescParc_Pag); for example a payment of 1000 with 50 added and 20
            ' discounted gives 970. UNION pairs columns by position, not by name, so both branches
            ' must keep the same count and order. It also removes rows that are identical in every
            ' column. DocEntreg_Proc is 1 only when DocFiscal_Pag is above zero, treating NULL as
            ' 0.
            Dim _sql As String = String.Format("SELECT * FROM (
                    SELECT pp.Empresa_proc, pp.Obra_Proc, pp.Num_Proc, pp.NumParc_Proc,
                           pp.DtVencParc_Proc, pp.DtPagParc_Proc, pp.ValorParc_Proc, pp.ProvParc_Proc,
                           pp.VlDocFisc_Proc, pp.StatusParc_proc, pp.banContParc_proc, pp.Conta_Proc,
                           pp.tipopagParc_proc, pp.PrioParc_Proc, pp.UsrConfDt_Proc, pp.UsrConfVl_Proc,
                           pp.UsrConfQdade_Proc, pp.UsrConfEmiss_Proc, pp.Conf_Proc, pp.TipoChq_Proc,
                           pp.ConfEmissao_Proc, pp.ChqNome_Proc, pp.AcrescParc_Proc, pp.descParc_Proc,
                           pp.DocEntreg_Proc, pp.DataConfDt_Proc, pp.DataConfVl_Proc,
                           pp.DataConfQdade_Proc, pp.CodigoBarra_Proc, pp.StatusBoleto_Proc,
                           pp.Grupo_Proc, pp.DocFiscal_Proc, pp.ObsPag_Proc, pp.ObsEntreg_Proc,
                           pp.DtDocFisc_Proc, pp.DtEnvio_Proc, pp.AgCedente_Proc,
                           pp.CodigoCedente_Proc, pp.NossoNumero_Proc, pp.ObraFisc_Proc,
                           pp.EndEntr_Proc, pp.EndPag_Proc, pp.NumReg_Proc, pp.HistLanc_Proc,
                           pp.CategMovFin_Proc, pp.HistLancPago_Proc, pp.DataAprovEmissao_proc,
                           pp.ConvenioConta_Proc, pp.UsrAprovEmissao_proc, pp.DataInicioCorrecao_Proc,
                           pp.IndiceReajuste_proc, pp.EnviadoComoRiscoSacado_proc,
                           pp.CodPesNovoBeneficiario_proc, pp.PixCopiaCola_Proc, pp.PixTxid_Proc
                      FROM Parc_Proc AS pp
                      WHERE pp.StatusParc_proc <> 2 
                     UNION 
                      SELECT cp.Empresa_pag, cp.ObraProc_Pag, cp.NumProc_Pag, cp.NumParc_Pag,
		                    cp.DataVencParc_Pag, cp.DataEmissao_Pag, SUM(ValorProc_Pag - AcrescParc_Pag + DescParc_Pag) ValorParc_Proc, cp.ProvisaoProc_Pag,
		                    cp.DocFiscal_Pag, 2, cp.BancoProc_Pag, cp.Conta_Pag,
		                    cp.TipoPagParc_pag, cp.PrioProc_Pag, cp.UsrConfDt_Pag, cp.UsrConfVl_Pag,
		                    cp.UsrConfQdade_Pag, cp.UsrAprovEmissao_pag, cp.ConfProc_Pag, cp.TipoChq_Pag,
		                    1, cp.ChqNome_Pag, SUM(cp.AcrescParc_Pag) AcrescParc_Pag, SUM(cp.descParc_Pag) descParc_Pag,
		                    CASE WHEN isnull(DocFiscal_Pag,0) > 0 THEN 1 ELSE 0 END DocEntreg_Proc, cp.DataConfDt_Pag, cp.DataConfVl_Pag,
		                    cp.DataConfQdade_Pag, cp.CodigoBarra_pag, cp.StatusBoleto_pag,
		                    null Grupo_Proc, cp.NumFiscal_Pag, cp.ObsPag_Pag, cp.ObsEntreg_Pag,
		                    cp.DtDocFisc_Pag, cp.DataPag_pag, null AgCedente_Proc, 
		                    null CodigoCedente_Proc, cp.NossoNumero_pag, cp.ObrFiscal_Pag,
		                    cp.EndEntr_Pag, cp.Endpag_Pag, null NumReg_Proc, cp.HistLanc_Pag,
		                    cp.CategMovFin_Pag, cp.HistLancPago_Pag, cp.DataAprovEmissao_pag,
		                    cp.ConvenioConta_pag, cp.UsrAprovEmissao_pag, cp.DataInicioCorrecao_Pag,
		                    cp.IndiceReajuste_pag, cp.EnviadoComoRiscoSacado_pag, cp.CodPesNovoBeneficiario_pag, cp.PixCopiaCola_pag, cp.PixTxid_pag
                        FROM ContasPagas AS cp
                      GROUP BY cp.Empresa_pag, cp.ObraProc_Pag, cp.NumProc_Pag, cp.NumParc_Pag,
		                    cp.DataVencParc_Pag, cp.DataEmissao_Pag, cp.ProvisaoProc_Pag,
		                    cp.DocFiscal_Pag, cp.BancoProc_Pag, cp.Conta_Pag,
		                    cp.TipoPagParc_pag, cp.PrioProc_Pag, cp.UsrConfDt_Pag, cp.UsrConfVl_Pag,
		                    cp.UsrConfQdade_Pag, cp.UsrAprovEmissao_pag, cp.ConfProc_Pag, cp.TipoChq_Pag,
		                    cp.ChqNome_Pag, CASE WHEN isnull(DocFiscal_Pag,0) > 0 THEN 1 ELSE 0 END, cp.DataConfDt_Pag, cp.DataConfVl_Pag,
		                    cp.DataConfQdade_Pag, cp.CodigoBarra_pag, cp.StatusBoleto_pag,
		                    cp.NumFiscal_Pag, cp.ObsPag_Pag, cp.ObsEntreg_Pag,
		                    cp.DtDocFisc_Pag, cp.DataPag_pag,  
		                    cp.NossoNumero_pag, cp.ObrFiscal_Pag,
		                    cp.EndEntr_Pag, cp.Endpag_Pag,  cp.HistLanc_Pag,
		                    cp.CategMovFin_Pag, cp.HistLancPago_Pag, cp.DataAprovEmissao_pag,
		                    cp.ConvenioConta_pag, cp.UsrAprovEmissao_pag, cp.DataInicioCorrecao_Pag,
		                    cp.IndiceReajuste_pag, cp.EnviadoComoRiscoSacado_pag, cp.CodPesNovoBeneficiario_pag, cp.PixCopiaCola_pag, cp.PixTxid_pag ) Parcelas
                            INNER JOIN Fn_ListEmpObrNum ('{0}', ',' ) AS EmpresaObraProc ON Empresa_proc = Empresa AND Obra_Proc = Obra AND Num_Proc = Numero", Replace(chavesProcesso, "'", "''"))

            ' Runs the assembled text through the repository object created above; the loaded rows
            ' are what the caller receives.
            Call parcProc.CarregarConsulta(_sql)

        Catch ex As Exception
            ' Rethrows unchanged, so a caller never gets a partly loaded object.
            Throw
        End Try

        Return parcProc
    End Function

End Class
