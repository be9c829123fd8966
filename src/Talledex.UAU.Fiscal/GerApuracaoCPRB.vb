' Computes and stores CPRB tax assessments. CalcularApuracaoCPRB walks the companies of one SPED
' PIS/COFINS configuration. For each site it gathers revenue from invoices linked to sales and
' adds status-1 invoices as exclusions. It applies the activity rate and writes header, detail,
' invoice-link and adjustment rows into staging tables named by the caller.
' CalcularApuracaoCPRBAnual fills the same staging shape by summing saved monthly records.
' GravarDados and GravarDadosDetalhe then copy staging into ApuracaoCPRB, ApuracaoCPRBDetalhe and
' their child tables, mapping staging detail numbers to saved ones. The other members query,
' delete or build SQL text over these tables through ExecuteSql of the data-access entities.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.Eventos

''' <summary>
''' Exposed to COM. Besides the progress-event sink and the disposal flag it holds no state, so each
''' method creates its own entity objects and SQL text and methods can be called in any order,
''' except that staging tables must be filled before GravarDadosDetalhe reads them.
''' </summary>
<ComClass()>
Public Class GerApuracaoCPRB
    Implements IDisposable

    ''' <summary>
    ''' Progress-event sink created once in New and never replaced. CalcularApuracaoCPRB reports
    ''' each company and each site through its onExecutarAcao, so the sink exists before any
    ''' calculation can run.
    ''' </summary>
    Private CPRBEventosValue As NFTalledexEventos
    Private disposedValue As Boolean

    ''' <summary>
    ''' Callers attach their handlers to this object to follow a running calculation; because the
    ''' backing field is only set in New, the same instance is returned for the object's whole life.
    ''' </summary>
    Public ReadOnly Property CPRBEventos As NFTalledexEventos
        Get
            Return CPRBEventosValue
        End Get
    End Property

#Region " CONSULTAR "

#Region " Apurações"

    ''' <summary>
    ''' Loads one saved header by Num_ApCprb through the entity's primary-key load and hands back
    ''' the entity itself, so callers read the loaded row from it rather than from a separate info
    ''' object.
    ''' </summary>
    Public Function ConsultarApuracaoCPRBPorChave(ByVal CodigoApuracao As Integer) As ApuracaoCPRB

        Dim listValues As New ApuracaoCPRB

        Try
            listValues.LoadByPrimaryKey(CodigoApuracao)

            Return listValues

        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Finds a saved header by company, type and period. MesApuracao is read in two ways depending
    ''' on the type, so callers must pass text in the form the chosen type expects.
    ''' </summary>
    Public Function ConsultarApuracaoCPRBPorChaveLogica(ByVal Empresa As Integer, ByVal MesApuracao As String, ByVal TipoApuracao As Byte) As Recordset

        Dim rsAptCPRB As New Recordset
        Dim taptCPRB As New ApuracaoCPRB
        Dim sql As New Text.StringBuilder

        Try

            sql.AppendLine(" SELECT * ")
            sql.AppendLine(" FROM ApuracaoCPRB WITH (NOLOCK) ")
            sql.AppendLine(String.Format("WHERE ApuracaoCPRB.CodEmp_ApCprb = {0} ", Empresa))
            sql.AppendLine(String.Format("  AND ApuracaoCPRB.TipoApur_ApCprb = {0} ", TipoApuracao))
            ' Type 2 is the yearly record built by CalcularApuracaoCPRBAnual, whose month column
            ' holds whatever date the caller gave, so it is matched by year only, with Val turning
            ' MesApuracao into that year number. Any other type is matched on one exact date.
            If TipoApuracao = 2 Then
                sql.AppendLine(String.Format("  AND YEAR(ApuracaoCPRB.MesApuracao_ApCprb) = {0} ", Val(MesApuracao)))
            Else
                ' Here MesApuracao is month/year text: prefixing "01/" makes a day-first date
                ' string for CDate, so the filter matches headers stored on the first day of that
                ' month.
                sql.AppendLine(String.Format("  AND ApuracaoCPRB.MesApuracao_ApCprb = {0} ", FormatarDataBD(CDate("01/" & MesApuracao), False)))
            End If

            rsAptCPRB = taptCPRB.ExecuteSql(sql.ToString)

            Return rsAptCPRB

        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reads one saved detail by Num_ApCprbD. CalcularApuracaoCPRB uses it for a site whose REINF
    ''' event has situation 1, copying every stored figure instead of recomputing them.
    ''' </summary>
    Private Function ConsultarApuracaoCPRBDetalhe(ByVal NumeroDetalhe As Integer) As Recordset

        Dim rsAptCPRB As New Recordset
        Dim taptCPRB As New ApuracaoCPRB
        Dim sql As New Text.StringBuilder

        Try

            sql.AppendLine(" SELECT * ")
            sql.AppendLine(" FROM ApuracaoCPRBDetalhe WITH (NOLOCK) ")
            sql.AppendLine(String.Format("WHERE Num_ApCprbD = {0} ", NumeroDetalhe))

            rsAptCPRB = taptCPRB.ExecuteSql(sql.ToString)

            Return rsAptCPRB

        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Saved invoice links of one detail. The columns are aliased to Empresa_nf, Num_nf and
    ''' ValorTotNota so the invoice loop in CalcularApuracaoCPRB reads this recordset exactly like
    ''' the one built by BuscarReceitasNotasFiscaisEmtidas.
    ''' </summary>
    Private Function ConsultarApuracaoCPRBNotasFiscaisPorDetalhe(ByVal NumeroApuracaoDetalhe As Integer) As Recordset

        Dim rsAptCPRBNF As New Recordset
        Dim taptCPRB As New ApuracaoCPRB
        Dim sql As New Text.StringBuilder

        Try

            sql.AppendLine(" SELECT Num_ApCprbNF, NumApCprbD_ApCprbNF, EmpresaNF_ApCprbNF AS Empresa_nf, NumNF_ApCprbNF AS Num_nf, ValorTotNota_ApCprbNF AS ValorTotNota ")
            sql.AppendLine(" FROM ApuracaoCPRBNotasFiscais WITH (NOLOCK) ")
            sql.AppendLine(String.Format("WHERE NumApCprbD_ApCprbNF = {0} ", NumeroApuracaoDetalhe))

            rsAptCPRBNF = taptCPRB.ExecuteSql(sql.ToString)

            Return rsAptCPRBNF

        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Saved adjustments of one detail. ValAjuste is aliased to ValorTotNota because the adjustment
    ''' loop in CalcularApuracaoCPRB reads that single name whether its rows come from here or from
    ''' the status-1 invoice query.
    ''' </summary>
    Private Function ConsultarApuracaoCPRBAjustesPorDetalhe(ByVal NumeroApuracaoDetalhe As Integer) As Recordset

        Dim rsAptCPRBAjuste As New Recordset
        Dim taptCPRB As New ApuracaoCPRB
        Dim sql As New Text.StringBuilder

        Try

            sql.AppendLine(" SELECT Num_ApCprbA, NumApCprbD_ApCprbA, TipoAjuste_ApCprbA, ValAjuste_ApCprbA AS ValorTotNota, CodAjuste_ApCprbA, Observacao_ApCprbA ")
            sql.AppendLine(" FROM ApuracaoCPRBAjustes WITH (NOLOCK) ")
            sql.AppendLine(String.Format("WHERE NumApCprbD_ApCprbA = {0} ", NumeroApuracaoDetalhe))

            rsAptCPRBAjuste = taptCPRB.ExecuteSql(sql.ToString)

            Return rsAptCPRBAjuste

        Catch ex As Exception

            Throw ex
        End Try

    End Function

#End Region

#Region " Empresas"

    ''' <summary>
    ''' Companies to assess for one configuration: the configuration's own company tagged
    ''' MatrizFilial 0 and its group companies of types 0 and 1 tagged 1, each with the substitution
    ''' indicator from its Estabelecimento row.
    ''' </summary>
    Public Function ConsultarEmpresasFilialMatriz(ByVal Configuracao As Integer) As Recordset

        Dim rsEmpresas As New Recordset
        Dim sql As New StringBuilder
        Dim tApuracaoCPRB As New ApuracaoCPRB

        Try

            sql.AppendLine("SELECT Empresas.MatrizFilial, Empresas.Empresa, Estabelecimento.IndSubstPatrObra_Est ")
            sql.AppendLine("FROM ( ")
            sql.AppendLine("	SELECT 0 AS MatrizFilial, ConfigSPEDPisCofins.EmpresaEscr_cspc AS Empresa ")
            sql.AppendLine("	FROM ConfigSPEDPisCofins WITH (NOLOCK) ")
            sql.AppendLine(String.Format("	WHERE Num_cspc = {0} ", Configuracao))
            ' UNION drops exact duplicates only; a company that is both the configuration's
            ' company and a group member appears twice, once per MatrizFilial value, and would be
            ' assessed twice.
            sql.AppendLine("	UNION ")
            sql.AppendLine("	SELECT 1 AS MatrizFilial, Empresa_spcg AS Empresa ")
            sql.AppendLine("	FROM SPEDPisCofinsGrupo WITH (NOLOCK) ")
            sql.AppendLine(String.Format("	WHERE NumCspc_spcg = {0} ", Configuracao))
            sql.AppendLine("		AND Tipo_spcg in (0,1) ")
            sql.AppendLine(") AS Empresas ")
            sql.AppendLine("LEFT JOIN Estabelecimento WITH (NOLOCK) ")
            sql.AppendLine("	ON Estabelecimento.CodEmp_Est = Empresas.Empresa ")
            ' Applied after the LEFT JOIN, this keeps companies with no Estabelecimento row and
            ' those whose Estabelecimento row has no work code. IndSubstPatrObra_Est then comes
            ' from that row, or is null when there is none.
            sql.AppendLine("WHERE Estabelecimento.CodObr_Est IS NULL")
            ' CalcularApuracaoCPRB relies on the MatrizFilial 0 row coming first: it opens the
            ' staging header only on that row, and the group companies that follow add their
            ' details and totals to the header already open.
            sql.AppendLine("ORDER BY Empresas.MatrizFilial ")
            rsEmpresas = tApuracaoCPRB.ExecuteSql(sql.ToString)

            Return rsEmpresas

        Catch ex As Exception

            Throw ex
        End Try

    End Function

#End Region

#Region " Receita da empresa"

    ''' <summary>
    ''' Lists the sites of one company: the company itself with its own registration, and each of
    ''' its works with a non-empty CEI, each with an activity code, a rate and a payroll-relief
    ''' flag. Sites already tied to a REINF event are taken instead from the table named by
    ''' nomeTabApuracaoReinf, with their stored number, activity, rate and flag.
    ''' </summary>
    Private Function ConsultarDadosEmpresaApuracaoCPRB(ByVal Empresa As Integer, ByVal dataApuracao As Date, ByVal nomeTabApuracaoReinf As String) As Recordset

        Dim rsDadosEmpresa As New Recordset
        Dim sql As New StringBuilder
        Dim tApuracaoCPRB As New ApuracaoCPRB

        Try

            ' The whole result takes its column names from this first branch. In rows from the
            ' final UNION branch the stored CodAtividade_ApCprbD, Aliquota_ApCprbD and
            ' Desonerada_ApCprbD are therefore read as Atividade, Aliquota_arba and
            ' IndDesFolha_empes, and for works Desoneracao_Orh is also read as IndDesFolha_empes.
            sql.AppendLine("SELECT Estabelecimentos.*, NumEvento_evapd, Situacao_evtr, Num_ApCprbD")
            sql.AppendLine("FROM (")
            sql.AppendLine("    SELECT Empresas.Codigo_emp, 1 AS TipoApuracao, TipoInsc_emp AS TipoInscEstab, CGC_emp AS InscEstabelecimento, ")
            sql.AppendLine("	    Atividade.CodigoArb_efisc AS Atividade, ISNULL(Aliquota_arba,0) AS Aliquota_arba, IndDesFolha_empes ")
            sql.AppendLine("    FROM Empresas WITH (NOLOCK) ")
            sql.AppendLine("    LEFT JOIN EmpresaESocial WITH (NOLOCK) ")
            sql.AppendLine("       ON Empresa_empes = Empresas.Codigo_emp ")
            sql.AppendLine("    LEFT JOIN ( ")
            ' TOP 1 with the descending start date picks the company's rate that took effect most
            ' recently on or before the assessment date. The date test sits in the WHERE, so a
            ' company with no rate effective by then gets no Atividade row: its activity is null
            ' and its rate 0.
            sql.AppendLine("    			SELECT TOP 1 Codigo_arb, CodigoArb_efisc, Descr_arb, Aliquota_arba, Empresa_efisc ")
            sql.AppendLine("    			FROM EmpFiscal WITH (NOLOCK) ")
            sql.AppendLine("    			LEFT JOIN AtividadeReceitaBruta WITH (NOLOCK) ")
            sql.AppendLine("    				ON Codigo_arb = EmpFiscal.CodigoArb_efisc ")
            sql.AppendLine("    			LEFT JOIN dbo.AtividadeReceitaBrutaAliquota WITH (NOLOCK) ")
            sql.AppendLine("    				ON CodigoArb_arba = AtividadeReceitaBruta.Codigo_arb ")
            sql.AppendLine(String.Format("    			WHERE Empresa_efisc = {0}", Empresa))
            sql.AppendLine(String.Format("    				AND DataInicioEscr_arba <= {0} ", FormatarDataBD(dataApuracao, False)))
            sql.AppendLine("    			ORDER BY DataInicioEscr_arba DESC ")
            sql.AppendLine("    ) AS Atividade ")
            sql.AppendLine("       ON Empresa_efisc = Codigo_emp ")
            sql.AppendLine(String.Format("    WHERE Codigo_emp = {0} ", Empresa))
            sql.AppendLine("    UNION ")
            ' Works enter as sites with registration type 4, using the CEI as registration, and
            ' are only listed when an ObraRH row exists for them because of the INNER JOIN below.
            sql.AppendLine("    SELECT Obras.Empresa_obr, 1 AS TipoApuracao, 4 AS TipoInscEstab, Obras.CEI_obr AS InscEstabelecimento, ")
            ' A work flagged Desoneracao_Orh 1 takes its own ObraFiscal activity, falling back to
            ' the company's. Its rate comes from its own activity's rate row, then the company's,
            ' then 0. An unflagged work always uses the company's activity and rate.
            sql.AppendLine("    	CASE WHEN ISNULL(ObraRH.Desoneracao_Orh, 0) = 1 THEN ISNULL(CodigoArb_ofisc, AtividadeEmpresa.CodigoArb_efisc) ELSE AtividadeEmpresa.CodigoArb_efisc END AS Atividade, ")
            sql.AppendLine("        CASE WHEN ISNULL(ObraRH.Desoneracao_Orh, 0) = 1 THEN COALESCE(AtividadeReceitaBrutaAliquota.Aliquota_arba, AtividadeEmpresa.Aliquota_arba, 0) ELSE ISNULL(AtividadeEmpresa.Aliquota_arba, 0) END AS Aliquota_arba, ")
            sql.AppendLine("    	ISNULL(ObraRH.Desoneracao_Orh, 0) AS Desoneracao_Orh ")
            sql.AppendLine("    FROM Obras WITH (NOLOCK) ")
            sql.AppendLine("    INNER JOIN ObraRH WITH (NOLOCK) ")
            sql.AppendLine("    	ON Empresa_Orh = Obras.Empresa_obr ")
            sql.AppendLine("    	AND ObraRH.Obra_Orh = Obras.cod_obr ")
            sql.AppendLine("    LEFT JOIN ObraFiscal WITH (NOLOCK) ")
            sql.AppendLine("    	ON Empresa_ofisc = Obras.Empresa_obr ")
            sql.AppendLine("    	AND Obra_ofisc = Obras.cod_obr ")
            sql.AppendLine("    LEFT JOIN ( ")
            sql.AppendLine("	    		SELECT TOP 1 Codigo_arb, CodigoArb_efisc, Descr_arb, Aliquota_arba, Empresa_efisc ")
            sql.AppendLine("    			FROM EmpFiscal WITH (NOLOCK) ")
            sql.AppendLine("    			LEFT JOIN AtividadeReceitaBruta WITH (NOLOCK) ")
            sql.AppendLine("    				ON Codigo_arb = EmpFiscal.CodigoArb_efisc ")
            sql.AppendLine("    			LEFT JOIN dbo.AtividadeReceitaBrutaAliquota WITH (NOLOCK) ")
            sql.AppendLine("    				ON CodigoArb_arba = AtividadeReceitaBruta.Codigo_arb ")
            sql.AppendLine(String.Format("    			WHERE Empresa_efisc = {0} ", Empresa))
            sql.AppendLine(String.Format("    				AND DataInicioEscr_arba <= {0} ", FormatarDataBD(dataApuracao, False)))
            sql.AppendLine("    			ORDER BY DataInicioEscr_arba DESC ")
            sql.AppendLine("    ) AS AtividadeEmpresa ")
            sql.AppendLine("       ON Empresa_efisc = Obras.Empresa_obr ")
            sql.AppendLine("    LEFT JOIN AtividadeReceitaBrutaAliquota WITH (NOLOCK) ")
            sql.AppendLine("	    ON AtividadeReceitaBrutaAliquota.CodigoArb_arba = CodigoArb_ofisc ")
            sql.AppendLine(String.Format("    WHERE Empresa_obr = {0} ", Empresa))
            ' Works with a null or empty CEI are left out, since sites are matched to invoices by
            ' registration in BuscarReceitasNotasFiscaisEmtidas.
            sql.AppendLine("	    AND ISNULL(Obras.CEI_obr, '') <> '' ")
            sql.AppendLine("    ) AS Estabelecimentos")
            ' Matching by company, registration type and registration, the REINF table shows which
            ' computed sites already have an event; the WHERE below drops those rows, and they
            ' return through the last branch with their stored values instead.
            sql.AppendLine(String.Format("LEFT JOIN {0} AS ApReinf", nomeTabApuracaoReinf))
            sql.AppendLine("  ON Estabelecimentos.Codigo_emp = ApReinf.CodEmp_ApCprbD")
            sql.AppendLine("  AND Estabelecimentos.TipoInscEstab = ApReinf.TipoInscEstab_ApCprbD")
            sql.AppendLine("  AND Estabelecimentos.InscEstabelecimento = ApReinf.NumInscEstab_ApCprbD")
            sql.AppendLine("WHERE NumEvento_evapd IS NULL")
            sql.AppendLine("UNION")
            sql.AppendLine("SELECT CodEmp_ApCprbD, 1 AS TipoApuracao, TipoInscEstab_ApCprbD, NumInscEstab_ApCprbD, CodAtividade_ApCprbD, Aliquota_ApCprbD, ")
            sql.AppendLine("      Desonerada_ApCprbD, NumEvento_evapd, Situacao_evtr, Num_ApCprbD")
            sql.AppendLine(String.Format("FROM {0}", nomeTabApuracaoReinf))
            sql.AppendLine("WHERE NumEvento_evapd IS NOT NULL")
            sql.AppendLine(String.Format("  AND CodEmp_ApCprbD = {0}", Empresa))
            ' In SQL Server NULL sorts lowest, so descending order lists evented sites by number
            ' first and computed sites, whose Num_ApCprbD is null, after them.
            sql.AppendLine("ORDER BY Num_ApCprbD DESC ")

            rsDadosEmpresa = tApuracaoCPRB.ExecuteSql(sql.ToString)

            Return rsDadosEmpresa

        Catch ex As Exception

            Throw ex
        End Try

    End Function

#End Region

#Region " Nota Fiscal "
#End Region

#End Region

    ''' <summary>
    ''' Invoices of one company's site issued in the month of dataApuracao, each with its revenue
    ''' share. With Exclusao false every matching invoice is returned; with Exclusao true only
    ''' status-1 invoices are, and CalcularApuracaoCPRB records those as exclusion adjustments.
    ''' dataApuracao must be text CDate can parse, as both this method and the owner fragment
    ''' convert it.
    ''' </summary>
    Private Function BuscarReceitasNotasFiscaisEmtidas(ByVal codigoEmpresa As Integer, ByVal inscEstabelecimento As String, ByVal dataApuracao As String, ByVal Exclusao As Boolean,
                                                       ByVal configuracao As Integer) As Recordset

        Dim tapCPRB As New ApuracaoCPRB
        Dim sql As New Text.StringBuilder
        Dim rsResultado As New Recordset

        Try
            ' DISTINCT works on the invoice and its computed value together. An invoice reached
            ' through several sales links with the same share collapses to one row. Links giving
            ' different shares stay as separate rows, and each is counted.
            sql.AppendLine("SELECT DISTINCT NotasFiscais.Empresa_nf, NotasFiscais.Num_nf, NotasFiscais.Status_nf, ")
            ' Share = invoice total × PorcentItem_itv × owner factor, falling back to the work's
            ' entrepreneur factor when the unit has no owner row. Example: for a work not computed
            ' by owner the entrepreneur factor is 100/100 = 1, so the share is the total times the
            ' item percentage.
            sql.AppendLine(" 	(NotasFiscais.ValorTotNota_nf  * PorcentItem_itv * ISNULL(PorcCalcReceitaProprietarioUnidade, PorcCalcReceitaEmpreendedorObra)) AS ValorTotNota ")
            sql.AppendLine("FROM NotasFiscais WITH (NOLOCK) ")
            sql.AppendLine("INNER JOIN NotaFiscalEndereco WITH (NOLOCK) ")
            sql.AppendLine("	ON NotaFiscalEndereco.Empresa_NfEnd = NotasFiscais.Empresa_nf ")
            sql.AppendLine("	AND NotaFiscalEndereco.NumNf_NfEnd = NotasFiscais.Num_nf ")
            sql.AppendLine(" 	AND NotaFiscalEndereco.Tipo_NfEnd = 2 /* Empresa de escrituração */ ")
            sql.AppendLine("LEFT JOIN (	")
            sql.AppendLine("			SELECT Empresa_obr, cod_obr, ")
            ' An empty CEI is turned into NULL so the ISNULL in the final filter falls back to the
            ' CNPJ on the invoice's address instead of comparing against an empty string.
            sql.AppendLine("				CASE WHEN CEI_obr = '' THEN NULL ELSE CEI_obr END AS CEI_obr ")
            sql.AppendLine("			FROM Obras WITH (NOLOCK) ")
            sql.AppendLine(") AS Obras ")
            sql.AppendLine("	ON Empresa_obr = NotasFiscais.Empresa_nf ")
            sql.AppendLine("	AND Obras.cod_obr = NotasFiscais.Obra_nf ")
            ' An invoice may be linked to a sale directly or through a sale instalment; the UNION
            ' of both link tables lets either route count.
            sql.AppendLine(" INNER JOIN ( ")
            sql.AppendLine(" 	 SELECT EmpresaNf_Vnv, ObraVen_Vnv, NumVen_Vnv, NumNf_Vnv  ")
            sql.AppendLine(" 	 FROM VinculoNotaVenda ")
            sql.AppendLine(" 	 UNION ")
            sql.AppendLine(" 	 SELECT Empresa_vnvp, ObraVend_vnvp, NumVend_vnvp, NumNF_vnvp  ")
            sql.AppendLine(" 	 FROM VinculoNotaVendaParcela ")
            sql.AppendLine(" ) AS VinculosNF ")
            sql.AppendLine(" 	ON VinculosNF.NumNf_Vnv = NotasFiscais.Num_nf ")
            sql.AppendLine(" 	AND VinculosNF.EmpresaNf_Vnv = NotasFiscais.Empresa_nf ")
            ' Only sales and received sales flagged 1 for SPED PIS/COFINS reach the result, so an
            ' invoice linked solely to unflagged sales gives no row.
            sql.AppendLine(" INNER JOIN ( ")
            sql.AppendLine(" 		SELECT Empresa_ven, Obra_Ven, Num_Ven, SPEDPisCofins_ven ")
            sql.AppendLine(" 		FROM Vendas WITH (NOLOCK) ")
            sql.AppendLine(" 		WHERE SPEDPisCofins_ven = 1 ")
            sql.AppendLine(" 		UNION ")
            sql.AppendLine(" 		SELECT Empresa_vrec, Obra_VRec, Num_VRec, SPEDPisCofins_vrec ")
            sql.AppendLine(" 		FROM VendasRecebidas WITH (NOLOCK) ")
            sql.AppendLine(" 		WHERE SPEDPisCofins_vrec = 1 ")
            sql.AppendLine(" 	) AS Vendas ")
            sql.AppendLine(" 	ON EmpresaNf_Vnv = Vendas.Empresa_ven ")
            sql.AppendLine(" 	AND ObraVen_Vnv = Vendas.Obra_Ven ")
            sql.AppendLine(" 	AND NumVen_Vnv = Vendas.Num_Ven ")
            ' The sale's work must be mapped, with map type 0 or 2, to a project attached to the
            ' chosen configuration; sales of works outside that configuration produce no revenue
            ' here.
            sql.AppendLine(" INNER JOIN ( ")
            sql.AppendLine("            SELECT MapaObra.Empresa_mpobr, MapaObra.Obra_mpobr, PorcBaseIRPJ_mpprj, PorcBaseCSLL_mpprj ")
            sql.AppendLine("            FROM MapaObra WITH (NOLOCK) ")
            sql.AppendLine("            INNER JOIN MapaProjeto WITH (NOLOCK) ")
            sql.AppendLine("               ON Num_mpprj = MapaObra.NumMpj_mpobr ")
            sql.AppendLine("            INNER JOIN SPEDPisCofinsProjeto WITH (NOLOCK) ")
            sql.AppendLine(" 			  ON NumMpprj_spcp = MapaProjeto.Num_mpprj ")
            sql.AppendLine("            WHERE MapaObra.Tipo_mpobr IN (0, 2) ")
            sql.AppendLine(String.Format("               AND NumCspc_spcp = {0} /* Configuração selecionada */ ", configuracao))
            sql.AppendLine(" ) AS MapaObraRec ")
            sql.AppendLine("      ON Vendas.Empresa_ven = MapaObraRec.Empresa_mpobr ")
            sql.AppendLine("      AND Vendas.Obra_ven = MapaObraRec.Obra_mpobr ")
            ' The fragment opens with INNER JOIN and gets an empty company/work list, so no list
            ' filter applies, but a sale whose work has no ObraFiscal row still gives no revenue.
            sql.AppendLine(MontaLeftJoinObraEmpreendedorPorcCalcReceita(""))
            sql.AppendLine(" ON Vendas.Empresa_ven = ObraEmpreendedorPorcCalcReceita.Empresa_ofisc ")
            sql.AppendLine("    AND Vendas.Obra_Ven = ObraEmpreendedorPorcCalcReceita.Obra_ofisc ")
            sql.AppendLine(" INNER JOIN ( ")
            sql.AppendLine(" 		SELECT Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv, PorcentItem_itv ")
            sql.AppendLine(" 		FROM ItensVenda WITH (NOLOCK) ")
            sql.AppendLine(" 		UNION ")
            sql.AppendLine(" 		SELECT Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr, CodPerson_Itr, PorcentItem_itr ")
            sql.AppendLine(" 		FROM ItensRecebidas WITH (NOLOCK) ")
            sql.AppendLine(" ) AS ItensVenda ")
            sql.AppendLine(" 	ON ItensVenda.Empresa_itv = Vendas.Empresa_ven ")
            sql.AppendLine(" 	AND ItensVenda.Obra_Itv = Vendas.Obra_Ven ")
            sql.AppendLine(" 	AND ItensVenda.NumVend_Itv = vendas.Num_Ven ")
            ' The owner fragment is an outer join, so items whose unit has no owner data keep
            ' their rows with a null owner factor, which the ISNULL above replaces with the
            ' entrepreneur factor.
            sql.AppendLine(MontaLeftJoinProprietarioUnidadePorcCalcReceita(dataApuracao))
            sql.AppendLine("    ON ItensVenda.Empresa_itv = ProprietarioUnidadePorcCalcReceita.Empresa_unid ")
            sql.AppendLine("    AND ItensVenda.Obra_Itv = ProprietarioUnidadePorcCalcReceita.Obra_unid ")
            sql.AppendLine("    AND ItensVenda.Produto_Itv = ProprietarioUnidadePorcCalcReceita.Prod_unid ")
            sql.AppendLine("    AND ItensVenda.CodPerson_Itv = ProprietarioUnidadePorcCalcReceita.NumPer_unid ")
            sql.AppendLine(String.Format("WHERE EmpresaEscr_nf = {0} ", codigoEmpresa))
            sql.AppendLine("	AND Especie_nf = 'NF' ")
            ' An invoice counts when flagged for either SPED PIS/COFINS or REINF; type 1 or 2 and
            ' species NF are required as well.
            sql.AppendLine("	AND (SPEDPisCofins_nf = 1 OR EnviarSPEDReinf_nf = 1)")
            sql.AppendLine("    AND Tipo_nf IN (1, 2) /* Notas 1 - Municipal ou 2 - Mista */ ")
            If Exclusao Then
                sql.AppendLine("   AND Status_nf = 1")
            End If
            sql.AppendLine("	AND NumNfAux_nf <> '0' ")
            ' Converting the issue date to style-101 text and back drops its time of day, so an
            ' invoice issued at any hour of the last day still falls between the start date and
            ' the month-end date that RetornaInicioFimMes returns for FinalMes.
            sql.AppendLine(String.Format("	AND CONVERT(DATETIME, Convert(VARCHAR, DataEmis_nf, 101)) BETWEEN {0} AND {1} ", FormatarDataBD(CDate(dataApuracao), False), FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(dataApuracao)), False)))
            ' The site is the work's CEI when the work has one, otherwise the CNPJ on the
            ' invoice's escrituração address; quotes in the registration are doubled because it is
            ' embedded as a SQL literal.
            sql.AppendLine(String.Format("	AND ISNULL(Obras.CEI_obr, NotaFiscalEndereco.CNPJ_NfEnd) = '{0}' ", Replace(inscEstabelecimento, "'", "''")))

            rsResultado = tapCPRB.ExecuteSql(sql.ToString)

            Return rsResultado

        Catch ex As Exception

            Throw ex
        End Try

    End Function

#Region " CRUD Apuração CPRB"

    Public Function ConsultarDetalhamentoCPRBPorChave(ByVal CodigoDetalhamento As Integer) As ApuracaoCPRBDetalhe

        Dim listValues As New ApuracaoCPRBDetalhe

        Try
            listValues.LoadByPrimaryKey(CodigoDetalhamento)

            Return listValues

        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Despite the parameter name, the filter is on NumAp_ApCprbD, so this loads every detail of
    ''' one header, ordered by detail number, each with its company and activity descriptions and
    ''' its newest REINF event.
    ''' </summary>
    Public Function ConsultarDetalhamentoCPRBPorNumeroDaApuracao(ByVal CodigoDetalhamento As Integer) As ApuracaoCPRBDetalhe

        Dim listValues As New ApuracaoCPRBDetalhe
        Dim Sql As New StringBuilder

        Try

            Sql.AppendLine(" SELECT ApuracaoCPRBDetalhe.*, Empresas.Desc_emp, AtividadeReceitaBruta.Descr_arb, SituacaoReinf.* ")
            Sql.AppendLine(" FROM ApuracaoCPRBDetalhe WITH (NOLOCK) ")
            Sql.AppendLine(" LEFT JOIN Empresas WITH (NOLOCK) ")
            Sql.AppendLine("   ON ApuracaoCPRBDetalhe.CodEmp_ApCprbD = Empresas.Codigo_emp ")
            Sql.AppendLine(" LEFT JOIN AtividadeReceitaBruta WITH (NOLOCK) ")
            Sql.AppendLine("   ON AtividadeReceitaBruta.Codigo_arb = ApuracaoCPRBDetalhe.CodAtividade_ApCprbD ")
            Sql.AppendLine(" LEFT JOIN ( ")
            Sql.AppendLine(" 		SELECT ApuracaoEventoReinf.*, EventoREINF.Situacao_evtr ")
            Sql.AppendLine(" 		FROM ( ")
            ' Grouping keeps only the highest-numbered event per detail, so each detail joins to
            ' one event and its Situacao_evtr, and details never repeat in the result.
            Sql.AppendLine(" 			SELECT NumApCprbD_evapd, MAX(NumEvento_evapd) AS NumEvento_evapd ")
            Sql.AppendLine(" 			FROM EventoREINFApuracaoCPRBDetalhe WITH (NOLOCK) ")
            Sql.AppendLine(" 			GROUP BY NumApCprbD_evapd ")
            Sql.AppendLine(" 		) AS ApuracaoEventoReinf ")
            Sql.AppendLine(" 		INNER JOIN EventoREINF WITH (NOLOCK) ")
            Sql.AppendLine(" 			ON NumEvento_evtr = ApuracaoEventoReinf.NumEvento_evapd ")
            Sql.AppendLine(" ) AS SituacaoReinf ")
            Sql.AppendLine(" 	ON SituacaoReinf.NumApCprbD_evapd = ApuracaoCPRBDetalhe.Num_ApCprbD ")
            Sql.AppendLine(String.Format(" WHERE ApuracaoCPRBDetalhe.NumAp_ApCprbD = {0} ", CodigoDetalhamento))
            Sql.AppendLine(" ORDER BY Num_ApCprbD ")
            listValues.loadDefaultView(Sql.ToString)

            Return listValues

        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns SQL text instead of running it. The default detail number 0 lists the invoice links
    ''' of every detail of the header; any number above 0 narrows the listing to that detail.
    ''' </summary>
    Public Function ConsultarApuracaoCPRBDetalheNotasFiscais(ByVal numeroApuracao As Integer, Optional ByVal numeroApuracaoDetalhe As Integer = 0) As String

        Dim sqlAptCPRBNF As New StringBuilder

        sqlAptCPRBNF.AppendLine("SELECT Num_ApCprbNF, NumNF_ApCprbNF, NumApCprbD_ApCprbNF, CodEmp_ApCprbD, TipoInscEstab_ApCprbD, NumInscEstab_ApCprbD,")
        sqlAptCPRBNF.AppendLine("    EmpresaNF_ApCprbNF, Num_nf, NumNfAux_nf, Especie_nf, Serie_nf, Tipo_nf, NfEletronica_nf,")
        sqlAptCPRBNF.AppendLine("    Status_nf, ValorTotNota_nf, SPEDPisCofins_nf, EnviarSPEDReinf_nf, ValorTotNota_ApCprbNF, DataEmis_nf ")
        sqlAptCPRBNF.AppendLine("FROM ApuracaoCPRBNotasFiscais WITH (NOLOCK) ")
        sqlAptCPRBNF.AppendLine("INNER JOIN ApuracaoCPRBDetalhe WITH (NOLOCK) ")
        sqlAptCPRBNF.AppendLine("   ON Num_ApCprbD = NumApCprbD_ApCprbNF")
        sqlAptCPRBNF.AppendLine("INNER JOIN ApuracaoCPRB WITH (NOLOCK) ")
        sqlAptCPRBNF.AppendLine("   ON Num_ApCprb = NumAp_ApCprbD")
        ' LEFT JOIN keeps saved links whose invoice no longer matches a NotasFiscais row; their
        ' invoice columns come back null.
        sqlAptCPRBNF.AppendLine("LEFT JOIN NotasFiscais WITH (NOLOCK) ")
        sqlAptCPRBNF.AppendLine("   ON EmpresaNF_ApCprbNF = Empresa_nf")
        sqlAptCPRBNF.AppendLine("  AND NumNF_ApCprbNF = Num_nf")
        sqlAptCPRBNF.AppendLine(String.Format("WHERE Num_ApCprb = {0}", numeroApuracao))

        If numeroApuracaoDetalhe > 0 Then
            sqlAptCPRBNF.AppendLine(String.Format("  AND Num_ApCprbD = {0}", numeroApuracaoDetalhe))
        End If

        Return sqlAptCPRBNF.ToString

    End Function

    ''' <summary>
    ''' The same invoice listing built over caller-named staging tables and filtered only by detail
    ''' number; no header table takes part, so the staging detail table must hold the detail being
    ''' shown.
    ''' </summary>
    Public Function ConsultarApuracaoCPRBDetalheNotasFiscaisTemp(ByVal nomeTabelaNota As String, ByVal nomeTabelaApuracao As String, ByVal numeroApuracaoDetalhe As Integer) As String

        Dim sqlAptCPRBNF As New StringBuilder

        sqlAptCPRBNF.AppendLine("SELECT NumApCprbD_ApCprbNF,")
        sqlAptCPRBNF.AppendLine("   EmpresaNF_ApCprbNF, Num_nf, NumNfAux_nf, Especie_nf, Serie_nf, Tipo_nf, NfEletronica_nf,")
        sqlAptCPRBNF.AppendLine("   Status_nf, ValorTotNota_nf, SPEDPisCofins_nf, EnviarSPEDReinf_nf, DataEmis_nf")
        sqlAptCPRBNF.AppendLine(String.Format("FROM {0}", nomeTabelaNota))
        sqlAptCPRBNF.AppendLine(String.Format("INNER JOIN {0}", nomeTabelaApuracao))
        sqlAptCPRBNF.AppendLine("   ON Num_ApCprbD = NumApCprbD_ApCprbNF")
        sqlAptCPRBNF.AppendLine("LEFT JOIN NotasFiscais WITH (NOLOCK) ")
        sqlAptCPRBNF.AppendLine("   ON EmpresaNF_ApCprbNF = Empresa_nf")
        sqlAptCPRBNF.AppendLine("  AND NumNF_ApCprbNF = Num_nf")
        sqlAptCPRBNF.AppendLine(String.Format("WHERE Num_ApCprbD = {0}", numeroApuracaoDetalhe))

        Return sqlAptCPRBNF.ToString

    End Function

    ''' <summary>
    ''' SQL text for the saved adjustments of a header, with company and site of each detail,
    ''' narrowed to one detail when its number is above 0.
    ''' </summary>
    Public Function ConsultarApuracaoCPRBDetalheAjuste(ByVal numeroApuracao As Integer, Optional ByVal numeroApuracaoDetalhe As Integer = 0) As String

        Dim sqlAptCPRBAjuste As New StringBuilder

        sqlAptCPRBAjuste.AppendLine("SELECT Num_ApCprbA, NumApCprbD_ApCprbA, CodEmp_ApCprbD, TipoInscEstab_ApCprbD, NumInscEstab_ApCprbD, TipoAjuste_ApCprbA, ")
        sqlAptCPRBAjuste.AppendLine("       ValAjuste_ApCprbA, CodAjuste_ApCprbA, Observacao_ApCprbA")
        sqlAptCPRBAjuste.AppendLine("FROM ApuracaoCPRBAjustes WITH (NOLOCK) ")
        sqlAptCPRBAjuste.AppendLine("INNER JOIN ApuracaoCPRBDetalhe WITH (NOLOCK) ")
        sqlAptCPRBAjuste.AppendLine("   ON Num_ApCprbD = NumApCprbD_ApCprbA")
        sqlAptCPRBAjuste.AppendLine("INNER JOIN ApuracaoCPRB WITH (NOLOCK) ")
        sqlAptCPRBAjuste.AppendLine("   ON Num_ApCprb = NumAp_ApCprbD")
        sqlAptCPRBAjuste.AppendLine(String.Format("WHERE Num_ApCprb = {0}", numeroApuracao))

        If numeroApuracaoDetalhe > 0 Then
            sqlAptCPRBAjuste.AppendLine(String.Format("  AND Num_ApCprbD = {0}", numeroApuracaoDetalhe))
        End If

        Return sqlAptCPRBAjuste.ToString

    End Function

    ''' <summary>
    ''' Loads the detail links of one REINF event through an equality filter on the event number and
    ''' returns the entity's info data for them.
    ''' </summary>
    Public Function ConsultarVinculoApuracaoPorEvento(ByVal numEvento As Long) As EventoREINFApuracaoCPRBDetalheInfo

        Dim eventoREINfApuracaoCPRBDetalhe As New EventoREINFApuracaoCPRBDetalhe
        eventoREINfApuracaoCPRBDetalhe.Where.NumEvento_evapd.Operator = WhereParameter.Operand.Equal
        eventoREINfApuracaoCPRBDetalhe.Where.NumEvento_evapd.Value = numEvento
        eventoREINfApuracaoCPRBDetalhe.Query.Load("AND")

        Return eventoREINfApuracaoCPRBDetalhe.GetInfoData

    End Function

    ''' <summary>
    ''' Clears the GerarRetificacaoReinf_ApCprbD flag of one saved detail; a detail number with no
    ''' saved row leaves everything unchanged.
    ''' </summary>
    Public Sub AlterarStatusApuracaoRetificacao(ByVal numApuracaoDetalhe As Integer)

        Dim alterarStatusInfo As New ApuracaoCPRBDetalheInfo
        Dim alterarStatus As New ApuracaoCPRBDetalhe

        alterarStatus.LoadByPrimaryKey(numApuracaoDetalhe)
        If alterarStatus.DefaultView.RecordCount > 0 Then
            alterarStatusInfo = alterarStatus.GetInfoData
            alterarStatusInfo.GerarRetificacaoReinf_ApCprbD = 0

            alterarStatus.Alter(alterarStatusInfo)
        End If

    End Sub

    ''' <summary>
    ''' SQL fragment giving each work its entrepreneur revenue factor; the caller appends the ON
    ''' clause. When the work computes revenue by owner the factor is the summed percentage of
    ''' participating entrepreneurs, or 100 with none, otherwise 100; the result is divided by 100.
    ''' </summary>
    Public Function MontaLeftJoinObraEmpreendedorPorcCalcReceita(ByVal EmpresaObra As String) As String

        Dim ljObraEmpreendedor As New Text.StringBuilder

        ljObraEmpreendedor.AppendLine(" INNER JOIN ( ")
        ljObraEmpreendedor.AppendLine("   SELECT  Empresa_ofisc, Obra_ofisc, CASE WHEN CalculaReceitaPorcProprietario_ofisc = 1 THEN ISNULL(PorcObra_obe,100) ELSE 100 END / 100 AS PorcCalcReceitaEmpreendedorObra ")
        ljObraEmpreendedor.AppendLine("   FROM ObraFiscal WITH (NOLOCK) ")
        ' A non-empty list limits works to the pairs returned by fn_ListEmpObr with a comma
        ' separator; quotes are doubled because the list is embedded as a literal.
        If EmpresaObra <> "" Then
            ljObraEmpreendedor.AppendLine(String.Format("   INNER JOIN fn_ListEmpObr('{0}',',') AS EmpObr ", Replace(EmpresaObra, "'", "''")))
            ljObraEmpreendedor.AppendLine("      ON ObraFiscal.Empresa_ofisc = EmpObr.Empresa ")
            ljObraEmpreendedor.AppendLine("      AND ObraFiscal.Obra_ofisc = EmpObr.Obra ")
        End If
        ljObraEmpreendedor.AppendLine("   LEFT JOIN (")
        ' Non-participating entrepreneurs add 0, so a work whose entrepreneurs all stay out sums
        ' to 0 rather than null; ISNULL's 100 applies only when the work has no entrepreneur rows
        ' at all.
        ljObraEmpreendedor.AppendLine("      SELECT Empresa_obe, Obra_obe, SUM(CASE WHEN ParticipaCalcReceita_obe = 1 THEN PorcObra_obe ELSE 0 END) AS PorcObra_obe ")
        ljObraEmpreendedor.AppendLine("      FROM ObraEmpreendedor WITH (NOLOCK) ")
        ljObraEmpreendedor.AppendLine("      GROUP BY Empresa_obe, Obra_obe ")
        ljObraEmpreendedor.AppendLine("   ) AS ObraEmpreendedor ")
        ljObraEmpreendedor.AppendLine("      ON ObraFiscal.Empresa_ofisc = ObraEmpreendedor.Empresa_obe ")
        ljObraEmpreendedor.AppendLine("      AND ObraFiscal.Obra_ofisc = ObraEmpreendedor.Obra_obe ")
        ljObraEmpreendedor.AppendLine(" ) AS ObraEmpreendedorPorcCalcReceita ")

        Return ljObraEmpreendedor.ToString

    End Function

    ''' <summary>
    ''' SQL fragment giving each unit and person the owner revenue factor, only for works that
    ''' compute revenue by owner; the caller appends the ON clause. The cutoff date is the month end
    ''' of DataApuracao.
    ''' </summary>
    Public Function MontaLeftJoinProprietarioUnidadePorcCalcReceita(ByVal DataApuracao As String) As String

        Dim ljProprietarioUnidade As New Text.StringBuilder

        ljProprietarioUnidade.AppendLine(" LEFT JOIN ( ")
        ljProprietarioUnidade.AppendLine("   SELECT Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, (PorcCalcRec / 100) AS PorcCalcReceitaProprietarioUnidade ")
        ljProprietarioUnidade.AppendLine("   FROM ObraFiscal WITH (NOLOCK) ")
        ljProprietarioUnidade.AppendLine("   INNER JOIN UnidadePer WITH (NOLOCK) ")
        ljProprietarioUnidade.AppendLine("      ON UnidadePer.Empresa_unid = ObraFiscal.Empresa_ofisc ")
        ljProprietarioUnidade.AppendLine("      AND UnidadePer.Obra_unid =  ObraFiscal.Obra_ofisc ")
        ljProprietarioUnidade.AppendLine("   LEFT JOIN ( ")
        ljProprietarioUnidade.AppendLine("          SELECT Empresa_unp, Prod_unp, NumPer_unp, DataVigencia_unp, NumVigencia, ")
        ljProprietarioUnidade.AppendLine("                SUM(CASE WHEN ParticipaCalcReceita_unp = 1 THEN PorcImovel_unp ELSE 0 END) AS PorcCalcRec ")
        ljProprietarioUnidade.AppendLine("          FROM VW_UnidadeProprietarioVigencia AS PorcProprietario ")
        ' Among the validity periods starting on or before the month end, the one with the lowest
        ' NumVigencia is chosen per unit and person; the shares of participating owners in it are
        ' summed and divided by 100 above.
        ljProprietarioUnidade.AppendLine("          WHERE NumVigencia = ( ")
        ljProprietarioUnidade.AppendLine("                            SELECT MIN(NumVigencia) ")
        ljProprietarioUnidade.AppendLine("                            FROM VW_UnidadeProprietarioVigencia AS MinVigencia ")
        ljProprietarioUnidade.AppendLine(String.Format("                            WHERE MinVigencia.DataVigencia_unp <= {0} ", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(DataApuracao)), False)))
        ljProprietarioUnidade.AppendLine("                              AND MinVigencia.Empresa_unp = PorcProprietario.Empresa_unp ")
        ljProprietarioUnidade.AppendLine("                              AND MinVigencia.Prod_unp = PorcProprietario.Prod_unp ")
        ljProprietarioUnidade.AppendLine("                              AND MinVigencia.NumPer_unp = PorcProprietario.NumPer_unp ")
        ljProprietarioUnidade.AppendLine("                      ) ")
        ljProprietarioUnidade.AppendLine("          GROUP BY Empresa_unp, Prod_unp, NumPer_unp, DataVigencia_unp, NumVigencia ")
        ljProprietarioUnidade.AppendLine("      ) AS UnidadeProprietario ")
        ljProprietarioUnidade.AppendLine("      ON UnidadePer.Empresa_unid = UnidadeProprietario.Empresa_unp")
        ljProprietarioUnidade.AppendLine("      AND UnidadePer.Prod_unid = UnidadeProprietario.Prod_unp ")
        ljProprietarioUnidade.AppendLine("      AND UnidadePer.NumPer_unid = UnidadeProprietario.NumPer_unp ")
        ljProprietarioUnidade.AppendLine("   WHERE CalculaReceitaPorcProprietario_ofisc = 1 ")
        ljProprietarioUnidade.AppendLine(" ) AS ProprietarioUnidadePorcCalcReceita ")

        Return ljProprietarioUnidade.ToString

    End Function

    ''' <summary>
    ''' Inserts the header when no saved row has its Num_ApCprb, first nulling the alteration date
    ''' and user so a new row carries none; when the row exists, the whole info overwrites it.
    ''' </summary>
    Public Sub GravarDados(ByVal infoApuracao As ApuracaoCPRBInfo)

        Dim TapCPRB As New ApuracaoCPRB

        Try

            TapCPRB.LoadByPrimaryKey(infoApuracao.Num_ApCprb)

            If TapCPRB.RowCount = 0 Then
                infoApuracao.SetColumnNull("DtAlteracao_ApCprb")
                infoApuracao.SetColumnNull("UsrAlt_ApCprb")
                TapCPRB.Insert(infoApuracao)
            Else
                TapCPRB.Alter(infoApuracao)
            End If

        Catch ex As Exception

            Throw (ex)
        End Try

    End Sub

    ''' <summary>
    ''' Moves staged details into ApuracaoCPRBDetalhe under header NovoNumeroApuracao, then each
    ''' detail's staged adjustments and invoice links. Children are looked up in staging by the
    ''' staging detail number and saved under the saved one, so both numbers are tracked per detail.
    ''' </summary>
    Public Sub GravarDadosDetalhe(ByVal Usuario As String, ByVal NomeTabela As String, ByVal NovoNumeroApuracao As Integer, ByVal tmpApuracaoAjuste As String, ByVal tmpApuracaoNotasFiscais As String)

        Dim TapCPRBD As New ApuracaoCPRBDetalhe
        Dim listValues As New List(Of ApuracaoCPRBDetalheInfo)
        Dim NumeroDetalheTmp, NumeroDetalhe As Integer

        Try
            ' The staging table has no audit columns, so NULL or empty ones are added to match the
            ' detail info shape that ToList maps into.
            Dim SqlDetalheSelect = String.Format("SELECT {0}.*, NULL AS DtCadastro_ApCprbD, '' AS UsrCad_ApCprbD,NULL AS DtAlteracao_ApCprbD,NULL AS UsrAlt_ApCprbD FROM {1}", NomeTabela, NomeTabela)
            Dim rsAptCPRBD As Recordset = TapCPRBD.ExecuteSql(SqlDetalheSelect)

            ' Nothing is written when staging is empty or no header number is supplied.
            If rsAptCPRBD.BOF OrElse NovoNumeroApuracao = 0 Then
                Exit Sub
            End If

            ' The header number is written into staging before the rows are read again, so every
            ' info loaded below already carries the saved header's number.
            AtualizeNumeroDaApuracaoDosDetalhesTemporarios(NomeTabela, NovoNumeroApuracao)

            ' ToList rereads staging with the same SELECT; the recordset above only served the
            ' emptiness check and predates the header update.
            listValues = TapCPRBD.ToList(Of ApuracaoCPRBDetalheInfo)(SqlDetalheSelect)

            For Each info As ApuracaoCPRBDetalheInfo In listValues

                ' An empty activity code is stored as NULL instead of an empty string.
                If String.IsNullOrEmpty(info.CodAtividade_ApCprbD) Then info.SetColumnNull("CodAtividade_ApCprbD")

                TapCPRBD.LoadByPrimaryKey(info.Num_ApCprbD)
                NumeroDetalheTmp = info.Num_ApCprbD
                ' A staging number that matches a saved detail, as kept for evented sites, alters
                ' that row and keeps its number. Otherwise Insert adds the detail and its returned
                ' number becomes the one the children are linked to.
                If TapCPRBD.RowCount = 0 Then
                    NumeroDetalhe = TapCPRBD.Insert(info)
                Else
                    TapCPRBD.Alter(info)
                    NumeroDetalhe = info.Num_ApCprbD
                End If

                ' Children are moved right after their detail so that the saved number is known;
                ' adjustments go first, then invoice links.
                GravarDadosAjustes(tmpApuracaoAjuste, NumeroDetalhe, NumeroDetalheTmp)
                GravarDadosNotasFiscais(tmpApuracaoNotasFiscais, NumeroDetalhe, NumeroDetalheTmp)

            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Sets the header number on every row of the staging detail table, as the UPDATE has no
    ''' filter.
    ''' </summary>
    Public Sub AtualizeNumeroDaApuracaoDosDetalhesTemporarios(ByVal NomeTabela As String, ByVal NovoNumero As Integer)

        Dim TapCPRBD As New ApuracaoCPRBDetalhe

        Try

            Dim sqlUpdate As String = String.Format("UPDATE {0} SET NumAp_ApCprbD = {1}", NomeTabela, NovoNumero)
            TapCPRBD.ExecuteSql(sqlUpdate)

        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    Public Function ObtenhaNumeroDaUltimaApuracao()

        Dim tApuracaoCPRB As New ApuracaoCPRB
        Dim SQLUltimaApuracao As String
        Dim RSUltimaApuracao As Recordset

        Try
            SQLUltimaApuracao = "SELECT MAX(Num_ApCprb) AS Num_ApCprb FROM ApuracaoCPRB WITH (NOLOCK) "
            RSUltimaApuracao = tApuracaoCPRB.ExecuteSql(SQLUltimaApuracao)

            Return RSUltimaApuracao.Fields("Num_ApCprb")

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Copies the staged adjustments of one staging detail into ApuracaoCPRBAjustes under the saved
    ''' detail number, keeping each staged Num_ApCprbA and turning a null observation into a null
    ''' column.
    ''' </summary>
    Public Sub GravarDadosAjustes(ByVal tmpApuracaoAjuste As String, ByVal numeroDetalhe As Integer, ByVal numeroDetalheTmp As Integer)

        Dim tApuracaoAjuste As New ApuracaoCPRBAjustes
        Dim infoAjuste As ApuracaoCPRBAjustesInfo
        Dim recAjuste As Recordset

        Try

            ' Rows are selected by the staging detail number, which differs from the saved number
            ' whenever Insert gave the detail a new one.
            recAjuste = tApuracaoAjuste.ExecuteSql(String.Format("SELECT * FROM {0} WHERE NumApCprbD_ApCprbA = {1}", tmpApuracaoAjuste, numeroDetalheTmp))

            Do While Not recAjuste.EOF
                infoAjuste = New ApuracaoCPRBAjustesInfo

                infoAjuste.Num_ApCprbA = recAjuste.Fields("Num_ApCprbA").Value
                infoAjuste.NumApCprbD_ApCprbA = numeroDetalhe
                infoAjuste.TipoAjuste_ApCprbA = recAjuste.Fields("TipoAjuste_ApCprbA").Value
                infoAjuste.ValAjuste_ApCprbA = recAjuste.Fields("ValAjuste_ApCprbA").Value
                infoAjuste.CodAjuste_ApCprbA = recAjuste.Fields("CodAjuste_ApCprbA").Value
                If IsDBNull(recAjuste.Fields("Observacao_ApCprbA").Value) Then
                    infoAjuste.SetColumnNull(infoAjuste.ColumnNames.Observacao_ApCprbA)
                Else
                    infoAjuste.Observacao_ApCprbA = recAjuste.Fields("Observacao_ApCprbA").Value
                End If

                ' Rows are only buffered in the entity here; nothing reaches the database until
                ' Save below.
                tApuracaoAjuste.AddNew(infoAjuste)
                recAjuste.MoveNext()
            Loop

            ' Saved adjustments of the detail are replaced only when staging has at least one.
            ' With none staged, any saved adjustments stay as they are. The delete uses the
            ' detail-number form (True).
            If tApuracaoAjuste.RowCount > 0 Then
                ExcluirApuracaoAjustePorNumeroDaApuracao(True, numeroDetalhe)
                tApuracaoAjuste.Save(False)
            End If

        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Same replace-when-any-staged flow as GravarDadosAjustes, for invoice links: staged rows keep
    ''' their Num_ApCprbNF and value, and saved links of the detail are deleted only when at least
    ''' one staged link exists.
    ''' </summary>
    Public Sub GravarDadosNotasFiscais(ByVal tmpApuracaoNotasFiscais As String, ByVal numeroDetalhe As Integer, ByVal numeroDetalheTmp As Integer)

        Dim tApuracaoNotasFiscais As New ApuracaoCPRBNotasFiscais
        Dim infoNotasFiscais As ApuracaoCPRBNotasFiscaisInfo
        Dim recNotasFiscais As Recordset

        Try

            recNotasFiscais = tApuracaoNotasFiscais.ExecuteSql(String.Format("SELECT * FROM {0} WHERE NumApCprbD_ApCprbNF = {1}", tmpApuracaoNotasFiscais, numeroDetalheTmp))

            Do While Not recNotasFiscais.EOF
                infoNotasFiscais = New ApuracaoCPRBNotasFiscaisInfo

                infoNotasFiscais.Num_ApCprbNF = recNotasFiscais.Fields("Num_ApCprbNF").Value
                infoNotasFiscais.NumApCprbD_ApCprbNF = numeroDetalhe
                infoNotasFiscais.EmpresaNF_ApCprbNF = recNotasFiscais.Fields("EmpresaNF_ApCprbNF").Value
                infoNotasFiscais.NumNF_ApCprbNF = recNotasFiscais.Fields("NumNF_ApCprbNF").Value
                infoNotasFiscais.ValorTotNota_ApCprbNF = recNotasFiscais.Fields("ValorTotNota_ApCprbNF").Value

                tApuracaoNotasFiscais.AddNew(infoNotasFiscais)
                recNotasFiscais.MoveNext()
            Loop

            If tApuracaoNotasFiscais.RowCount > 0 Then
                ExcluirApuracaoNotasFiscaisPorNumeroDaApuracao(True, numeroDetalhe)
                tApuracaoNotasFiscais.Save(False)
            End If

        Catch ex As Exception

            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' A zero number skips the delete.
    ''' </summary>
    Public Sub ExcluirApuracaoPorChave(ByVal NumeroApuracao As Integer)

        Dim tApuracaoCPRB As New ApuracaoCPRB

        Try
            If NumeroApuracao <> 0 Then tApuracaoCPRB.Delete(NumeroApuracao)

        Catch ex As Exception

            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Removes one company's rows from a staging detail table; company 0 is ignored.
    ''' </summary>
    Public Sub ExcluirApuracaoDetalheDaTabelaTemporaria(ByVal NomeTabela As String, ByVal Empresa As Integer)

        Dim tApuracaoCPRBDetalhe As New ApuracaoCPRBDetalhe

        Try

            If Empresa = 0 Then Exit Sub

            Dim SQLExclusao = String.Format(String.Concat("DELETE ",
                                          String.Format("FROM {0} ", NomeTabela),
                                          String.Format("WHERE CodEmp_ApCprbD = {0}", Empresa)))

            tApuracaoCPRBDetalhe.ExecuteSql(SQLExclusao)

        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Deletes everything under a header in child-first order. Adjustments and invoice links are
    ''' found by joining to ApuracaoCPRBDetalhe on the header number, so removing the details first
    ''' would leave those children unmatched.
    ''' </summary>
    Public Sub ExcluirApuracaoDetalhePorNumeroDaApuracao(ByVal NumeroApuracao As Integer)

        Dim tApuracaoCPRBDetalhe As New ApuracaoCPRBDetalhe

        Try
            If NumeroApuracao = 0 Then Exit Sub

            ExcluirApuracaoAjustePorNumeroDaApuracao(False, NumeroApuracao)
            ExcluirApuracaoNotasFiscaisPorNumeroDaApuracao(False, NumeroApuracao)


            Dim SQLExclusao = String.Format(String.Concat("DELETE FROM ApuracaoCPRBDetalhe ",
                                          String.Format("WHERE NumAp_ApCprbD = {0}", NumeroApuracao)))

            tApuracaoCPRBDetalhe.ExecuteSql(SQLExclusao)

        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Removes a detail's adjustments and invoice links, then deletes the detail itself only when
    ''' no REINF event links it; a linked detail keeps its row but loses its children.
    ''' </summary>
    Public Sub ExcluirApuracaoDetalhe(ByVal NumeroDetalhe As Integer)

        Dim tApuracaoCPRBDetalhe As New ApuracaoCPRBDetalhe
        Dim SQLExclusao As String
        Dim rsVerificaEvento As New Recordset

        Try
            If NumeroDetalhe = 0 Then Exit Sub

            ExcluirApuracaoAjustePorDetalhe(NumeroDetalhe)
            ExcluirApuracaoNotasFiscaisPorDetalhe(NumeroDetalhe)

            rsVerificaEvento = tApuracaoCPRBDetalhe.ExecuteSql(String.Format("SELECT * FROM EventoREINFApuracaoCPRBDetalhe WITH (NOLOCK) WHERE NumApCprbD_evapd = {0}", NumeroDetalhe))
            If rsVerificaEvento.EOF Then
                SQLExclusao = String.Format(String.Concat("DELETE FROM ApuracaoCPRBDetalhe ",
                                                  String.Format("WHERE Num_ApCprbD = {0}", NumeroDetalhe)))
                tApuracaoCPRBDetalhe.ExecuteSql(SQLExclusao)
            End If

        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    Private Sub ExcluirApuracaoAjustePorDetalhe(ByVal NumeroDetalhe As Integer)

        Dim tApuracaoCPRBAjuste As New ApuracaoCPRBAjustes
        Dim SQLExclusao As New StringBuilder


        Try

            If NumeroDetalhe = 0 Then Exit Sub

            SQLExclusao.AppendLine(" DELETE FROM ApuracaoCPRBAjustes ")
            SQLExclusao.AppendLine(String.Format(" WHERE NumApCprbD_ApCprbA = {0}", NumeroDetalhe))
            tApuracaoCPRBAjuste.ExecuteSql(SQLExclusao.ToString)

        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' detalheApuracao sets what the number means: True filters by detail number Num_ApCprbD, False
    ''' by header number NumAp_ApCprbD through the join.
    ''' </summary>
    Private Sub ExcluirApuracaoAjustePorNumeroDaApuracao(ByVal detalheApuracao As Boolean, ByVal NumeroApuracao As Integer)

        Dim tApuracaoCPRBAjuste As New ApuracaoCPRBAjustes
        Dim SQLExclusao As New StringBuilder


        Try

            If NumeroApuracao = 0 Then Exit Sub

            SQLExclusao.AppendLine(" DELETE FROM ApuracaoCPRBAjustes ")
            SQLExclusao.AppendLine(" FROM ApuracaoCPRBAjustes ")
            SQLExclusao.AppendLine(" INNER JOIN ApuracaoCPRBDetalhe ")
            SQLExclusao.AppendLine(" 	ON Num_ApCprbD = ApuracaoCPRBAjustes.NumApCprbD_ApCprbA ")
            If detalheApuracao Then
                SQLExclusao.AppendLine(String.Format(" WHERE Num_ApCprbD = {0}", NumeroApuracao))
            Else
                SQLExclusao.AppendLine(String.Format(" WHERE NumAp_ApCprbD = {0}", NumeroApuracao))
            End If
            tApuracaoCPRBAjuste.ExecuteSql(SQLExclusao.ToString)

        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    Private Sub ExcluirApuracaoReinfPorNumeroDaApuracao(ByVal NumeroApuracao As Integer)

        Dim tEventoREINFApuracaoCPRBDetalhe As New EventoREINFApuracaoCPRBDetalhe
        Dim SQLExclusao As New StringBuilder


        Try

            If NumeroApuracao = 0 Then Exit Sub

            SQLExclusao.AppendLine(" DELETE FROM EventoREINFApuracaoCPRBDetalhe ")
            SQLExclusao.AppendLine(String.Format(" WHERE NumApCprbD_evapd = {0}", NumeroApuracao))
            tEventoREINFApuracaoCPRBDetalhe.ExecuteSql(SQLExclusao.ToString)

        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Same two-way filter as the adjustment delete, for invoice links: True treats the number as a
    ''' detail number, False as a header number.
    ''' </summary>
    Private Sub ExcluirApuracaoNotasFiscaisPorNumeroDaApuracao(ByVal detalheApuracao As Boolean, ByVal NumeroApuracao As Integer)

        Dim tApuracaoCPRBNotasFiscais As New ApuracaoCPRBNotasFiscais
        Dim SQLExclusao As New StringBuilder

        Try
            If NumeroApuracao = 0 Then Exit Sub

            SQLExclusao.AppendLine(" DELETE FROM ApuracaoCPRBNotasFiscais ")
            SQLExclusao.AppendLine(" FROM ApuracaoCPRBNotasFiscais ")
            SQLExclusao.AppendLine(" INNER JOIN ApuracaoCPRBDetalhe ")
            SQLExclusao.AppendLine(" 	ON Num_ApCprbD = ApuracaoCPRBNotasFiscais.NumApCprbD_ApCprbNF ")
            If detalheApuracao Then
                SQLExclusao.AppendLine(String.Format(" WHERE Num_ApCprbD = {0}", NumeroApuracao))
            Else
                SQLExclusao.AppendLine(String.Format(" WHERE NumAp_ApCprbD = {0}", NumeroApuracao))
            End If
            tApuracaoCPRBNotasFiscais.ExecuteSql(SQLExclusao.ToString)

        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the invoice links of one detail directly by detail number; 0 is ignored.
    ''' </summary>
    Private Sub ExcluirApuracaoNotasFiscaisPorDetalhe(ByVal NumeroDetalhe As Integer)

        Dim tApuracaoCPRBNotasFiscais As New ApuracaoCPRBNotasFiscais
        Dim SQLExclusao As New StringBuilder

        Try
            If NumeroDetalhe = 0 Then Exit Sub

            SQLExclusao.AppendLine(" DELETE FROM ApuracaoCPRBNotasFiscais ")
            SQLExclusao.AppendLine(String.Format(" WHERE NumApCprbD_ApCprbNF = {0}", NumeroDetalhe))
            tApuracaoCPRBNotasFiscais.ExecuteSql(SQLExclusao.ToString)

        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites a saved header from the info; a null info does nothing.
    ''' </summary>
    Public Sub AtualizarApuracaoCPRB(ByVal infoApuracao As ApuracaoCPRBInfo)
        Dim tApuracaoCPRB As New ApuracaoCPRB

        Try

            If Not IsNothing(infoApuracao) Then tApuracaoCPRB.Alter(infoApuracao)

        Catch ex As Exception

            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one header row into the caller's staging table and returns the highest Num_ApCprb
    ''' there, which is the inserted number only when it is the largest present. Numbers pass
    ''' through Str, which always writes a period as decimal separator, so the literals parse in SQL
    ''' whatever the regional settings.
    ''' </summary>
    Public Function GravarTempApuracaoCPRB(ByVal nomeTabela As String, ByVal infoApuracaoCPRB As ApuracaoCPRBInfo) As Integer

        Dim SQLApuracaoCPRB As New Text.StringBuilder
        Dim tApuracaoCPRB As New ApuracaoCPRB
        Dim rsApuracaoCPRB As New Recordset

        Try
            SQLApuracaoCPRB.AppendLine(String.Format(" INSERT INTO {0} ( ", nomeTabela))
            SQLApuracaoCPRB.AppendLine(" Num_ApCprb, ")
            SQLApuracaoCPRB.AppendLine(" CodEmp_ApCprb, ")
            SQLApuracaoCPRB.AppendLine(" TipoApur_ApCprb, ")
            SQLApuracaoCPRB.AppendLine(" MesApuracao_ApCprb, ")
            SQLApuracaoCPRB.AppendLine(" RecBruta_ApCprb, ")
            SQLApuracaoCPRB.AppendLine(" RecDesonerada_ApCprb, ")
            SQLApuracaoCPRB.AppendLine(" RecNDesonerada_ApCprb, ")
            SQLApuracaoCPRB.AppendLine(" Exclucao_ApCprb, ")
            SQLApuracaoCPRB.AppendLine(" Adicao_ApCprb, ")
            SQLApuracaoCPRB.AppendLine(" BaseCalculo_ApCprb, ")
            SQLApuracaoCPRB.AppendLine(" ValorCPRB_ApCprb, ")
            SQLApuracaoCPRB.AppendLine(" IndSubstPatr_ApCprb, ")
            SQLApuracaoCPRB.AppendLine(" PerRedContrib_ApCprb, ")
            SQLApuracaoCPRB.AppendLine(" FatorPeriodo_ApCprb ")
            SQLApuracaoCPRB.AppendLine(" ) VALUES ( ")
            SQLApuracaoCPRB.AppendLine(String.Format(" {0}, ", infoApuracaoCPRB.Num_ApCprb))
            SQLApuracaoCPRB.AppendLine(String.Format(" {0}, ", infoApuracaoCPRB.CodEmp_ApCprb))
            SQLApuracaoCPRB.AppendLine(String.Format(" {0}, ", infoApuracaoCPRB.TipoApur_ApCprb))
            SQLApuracaoCPRB.AppendLine(String.Format(" {0}, ", FormatarDataBD(infoApuracaoCPRB.MesApuracao_ApCprb, False)))
            SQLApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoApuracaoCPRB.RecBruta_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoApuracaoCPRB.RecDesonerada_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoApuracaoCPRB.RecNDesonerada_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoApuracaoCPRB.Exclucao_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoApuracaoCPRB.Adicao_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoApuracaoCPRB.BaseCalculo_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoApuracaoCPRB.ValorCPRB_ApCprb)))
            ' A null substitution indicator is written as SQL NULL, so the staged header keeps the
            ' same null state as the info.
            If infoApuracaoCPRB.IsColumnNull(infoApuracaoCPRB.ColumnNames.IndSubstPatr_ApCprb) Then
                SQLApuracaoCPRB.AppendLine(" NULL, ")
            Else
                SQLApuracaoCPRB.AppendLine(String.Format(" {0}, ", infoApuracaoCPRB.IndSubstPatr_ApCprb))
            End If
            SQLApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoApuracaoCPRB.PerRedContrib_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" {0} ", Str(infoApuracaoCPRB.FatorPeriodo_ApCprb)))
            SQLApuracaoCPRB.AppendLine(" ) ")

            tApuracaoCPRB.ExecuteSql(SQLApuracaoCPRB.ToString)

            SQLApuracaoCPRB.Clear()
            SQLApuracaoCPRB.AppendLine(String.Format("SELECT MAX(Num_ApCprb) AS Num_ApCprb FROM {0}", nomeTabela))
            rsApuracaoCPRB = tApuracaoCPRB.ExecuteSql(SQLApuracaoCPRB.ToString)

            Return rsApuracaoCPRB.Fields("Num_ApCprb").Value

        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Writes the accumulated totals into a staging header; company, type, month and substitution
    ''' indicator keep the values they were inserted with.
    ''' </summary>
    Private Sub AlterarTempApuracaoCPRB(ByVal nomeTabela As String, ByVal infoApuracaoCPRB As ApuracaoCPRBInfo)

        Dim SQLApuracaoCPRB As New Text.StringBuilder
        Dim tApuracaoCPRB As New ApuracaoCPRB
        Dim rsApuracaoCPRB As New Recordset

        Try

            SQLApuracaoCPRB.AppendLine(String.Format(" UPDATE {0} ", nomeTabela))
            SQLApuracaoCPRB.AppendLine(" SET ")
            SQLApuracaoCPRB.AppendLine(String.Format(" RecBruta_ApCprb = {0}, ", Str(infoApuracaoCPRB.RecBruta_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" RecDesonerada_ApCprb = {0}, ", Str(infoApuracaoCPRB.RecDesonerada_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" RecNDesonerada_ApCprb = {0}, ", Str(infoApuracaoCPRB.RecNDesonerada_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" Exclucao_ApCprb = {0}, ", Str(infoApuracaoCPRB.Exclucao_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" Adicao_ApCprb = {0}, ", Str(infoApuracaoCPRB.Adicao_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" BaseCalculo_ApCprb = {0}, ", Str(infoApuracaoCPRB.BaseCalculo_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" ValorCPRB_ApCprb = {0}, ", Str(infoApuracaoCPRB.ValorCPRB_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" PerRedContrib_ApCprb = {0}, ", Str(infoApuracaoCPRB.PerRedContrib_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" FatorPeriodo_ApCprb = {0} ", Str(infoApuracaoCPRB.FatorPeriodo_ApCprb)))
            SQLApuracaoCPRB.AppendLine(String.Format(" WHERE Num_ApCprb = {0}", infoApuracaoCPRB.Num_ApCprb))

            tApuracaoCPRB.ExecuteSql(SQLApuracaoCPRB.ToString)


        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Inserts one detail into staging. The REINF event number and its situation are written when
    ''' numeroReinf is above 0; otherwise both columns are NULL and situacaoReinf is ignored. Text
    ''' columns have their quotes doubled.
    ''' </summary>
    Public Sub GravarTempDetalheApuracaoCPRB(ByVal nomeTabela As String, ByVal infoDetalheApuracaoCPRB As ApuracaoCPRBDetalheInfo,
                                            Optional ByVal numeroReinf As Integer = 0, Optional ByVal situacaoReinf As Integer = 0)

        Dim SQLDetalheApuracaoCPRB As New Text.StringBuilder
        Dim tApuracaoCPRB As New ApuracaoCPRB

        Try

            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" INSERT INTO {0} ( ", nomeTabela))
            SQLDetalheApuracaoCPRB.AppendLine(" Num_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" NumAp_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" CodEmp_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" NumInscEstab_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" TipoInscEstab_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" RecBruta_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" RecDesonerada_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" RecNDesonerada_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" Exclucao_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" Adicao_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" BaseCalculo_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" Aliquota_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" ValorCPRB_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" Desonerada_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" CodAtividade_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" GerarRetificacaoReinf_ApCprbD, ")
            SQLDetalheApuracaoCPRB.AppendLine(" NumEvento_evapd, ")
            SQLDetalheApuracaoCPRB.AppendLine(" Situacao_evtr ")
            SQLDetalheApuracaoCPRB.AppendLine(" ) VALUES ( ")
            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0}, ", infoDetalheApuracaoCPRB.Num_ApCprbD))
            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0}, ", infoDetalheApuracaoCPRB.NumAp_ApCprbD))
            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0}, ", infoDetalheApuracaoCPRB.CodEmp_ApCprbD))
            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" '{0}', ", Replace(infoDetalheApuracaoCPRB.NumInscEstab_ApCprbD, "'", "''")))
            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0}, ", infoDetalheApuracaoCPRB.TipoInscEstab_ApCprbD))
            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoDetalheApuracaoCPRB.RecBruta_ApCprbD)))
            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoDetalheApuracaoCPRB.RecDesonerada_ApCprbD)))
            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoDetalheApuracaoCPRB.RecNDesonerada_ApCprbD)))
            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoDetalheApuracaoCPRB.Exclucao_ApCprbD)))
            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoDetalheApuracaoCPRB.Adicao_ApCprbD)))
            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoDetalheApuracaoCPRB.BaseCalculo_ApCprbD)))
            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoDetalheApuracaoCPRB.Aliquota_ApCprbD)))
            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0}, ", Str(infoDetalheApuracaoCPRB.ValorCPRB_ApCprbD)))
            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0}, ", infoDetalheApuracaoCPRB.Desonerada_ApCprbD))
            If infoDetalheApuracaoCPRB.IsColumnNull(infoDetalheApuracaoCPRB.ColumnNames.CodAtividade_ApCprbD) Then
                SQLDetalheApuracaoCPRB.AppendLine(" NULL, ")
            Else
                SQLDetalheApuracaoCPRB.AppendLine(String.Format(" '{0}', ", Replace(infoDetalheApuracaoCPRB.CodAtividade_ApCprbD, "'", "''")))
            End If
            SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0}, ", infoDetalheApuracaoCPRB.GerarRetificacaoReinf_ApCprbD))
            If numeroReinf > 0 Then
                SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0}, ", numeroReinf))
                SQLDetalheApuracaoCPRB.AppendLine(String.Format(" {0} ", situacaoReinf))
            Else
                SQLDetalheApuracaoCPRB.AppendLine(" NULL, ")
                SQLDetalheApuracaoCPRB.AppendLine(" NULL ")
            End If
            SQLDetalheApuracaoCPRB.AppendLine(" ) ")

            tApuracaoCPRB.ExecuteSql(SQLDetalheApuracaoCPRB.ToString)

        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Copies every row of a detail recordset into staging through GravarTempDetalheApuracaoCPRB,
    ''' passing each row's event number and situation; the recordset is left at EOF.
    ''' </summary>
    Public Sub GravarTempDetalheApuracaoCPRBRecordSet(ByVal nomeTabela As String, ByVal rsGrupo As Recordset)

        Dim infoDetalheApuracao As New ApuracaoCPRBDetalheInfo

        Try
            Do While Not rsGrupo.EOF

                infoDetalheApuracao.Num_ApCprbD = rsGrupo.Fields("Num_ApCprbD").Value
                infoDetalheApuracao.NumAp_ApCprbD = rsGrupo.Fields("NumAp_ApCprbD").Value
                infoDetalheApuracao.CodEmp_ApCprbD = rsGrupo.Fields("CodEmp_ApCprbD").Value
                infoDetalheApuracao.NumInscEstab_ApCprbD = rsGrupo.Fields("NumInscEstab_ApCprbD").Value
                infoDetalheApuracao.TipoInscEstab_ApCprbD = rsGrupo.Fields("TipoInscEstab_ApCprbD").Value
                infoDetalheApuracao.RecBruta_ApCprbD = rsGrupo.Fields("RecBruta_ApCprbD").Value
                infoDetalheApuracao.RecDesonerada_ApCprbD = rsGrupo.Fields("RecDesonerada_ApCprbD").Value
                infoDetalheApuracao.RecNDesonerada_ApCprbD = rsGrupo.Fields("RecNDesonerada_ApCprbD").Value
                infoDetalheApuracao.Exclucao_ApCprbD = rsGrupo.Fields("Exclucao_ApCprbD").Value
                infoDetalheApuracao.Adicao_ApCprbD = rsGrupo.Fields("Adicao_ApCprbD").Value
                infoDetalheApuracao.BaseCalculo_ApCprbD = rsGrupo.Fields("baseCalculo_ApCprbD").Value
                infoDetalheApuracao.Aliquota_ApCprbD = rsGrupo.Fields("Aliquota_ApCprbD").Value
                infoDetalheApuracao.ValorCPRB_ApCprbD = rsGrupo.Fields("ValorCPRB_ApCprbD").Value
                infoDetalheApuracao.GerarRetificacaoReinf_ApCprbD = rsGrupo.Fields("GerarRetificacaoReinf_ApCprbD").Value
                ' Appending an empty string turns DBNull into "", so both a null and an empty
                ' activity code are stored as NULL.
                If rsGrupo.Fields("CodAtividade_ApCprbD").Value & "" = "" Then
                    infoDetalheApuracao.SetColumnNull(infoDetalheApuracao.ColumnNames.CodAtividade_ApCprbD)
                Else
                    infoDetalheApuracao.CodAtividade_ApCprbD = rsGrupo.Fields("CodAtividade_ApCprbD").Value
                End If

                infoDetalheApuracao.Desonerada_ApCprbD = rsGrupo.Fields("Desonerada_ApCprbD").Value

                ' Event number and situation pass through Dbl and CInt; the insert keeps them only
                ' when the event number is above 0.
                GravarTempDetalheApuracaoCPRB(nomeTabela, infoDetalheApuracao, CInt(Dbl(rsGrupo.Fields("NumEvento_evapd").Value)), CInt(Dbl(rsGrupo.Fields("Situacao_evtr").Value)))

                rsGrupo.MoveNext()
            Loop
        Catch ex As Exception

            Throw ex
        End Try

    End Sub

#End Region

#Region " CRUD Ajustes "

    ''' <summary>
    ''' Copies every row of an adjustment recordset into staging; an empty or null observation is
    ''' stored as NULL, and the recordset ends at EOF.
    ''' </summary>
    Public Sub GravarTempApuracaoCPRBAjusteRecordSet(ByVal nomeTabela As String, ByVal rsGrupo As Recordset)

        Dim infoAjuste As New ApuracaoCPRBAjustesInfo

        Try
            Do While Not rsGrupo.EOF

                infoAjuste.Num_ApCprbA = rsGrupo.Fields("Num_ApCprbA").Value
                infoAjuste.NumApCprbD_ApCprbA = rsGrupo.Fields("NumApCprbD_ApCprbA").Value
                infoAjuste.TipoAjuste_ApCprbA = rsGrupo.Fields("TipoAjuste_ApCprbA").Value
                infoAjuste.ValAjuste_ApCprbA = rsGrupo.Fields("ValAjuste_ApCprbA").Value
                infoAjuste.CodAjuste_ApCprbA = rsGrupo.Fields("CodAjuste_ApCprbA").Value
                If rsGrupo.Fields("Observacao_ApCprbA").Value & "" = "" Then
                    infoAjuste.SetColumnNull(infoAjuste.ColumnNames.Observacao_ApCprbA)
                Else
                    infoAjuste.Observacao_ApCprbA = rsGrupo.Fields("Observacao_ApCprbA").Value
                End If

                GravarTempApuracaoCPRBAjuste(nomeTabela, infoAjuste)

                rsGrupo.MoveNext()
            Loop
        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Inserts one adjustment into staging. A code that Dbl does not read as above 0 becomes NULL,
    ''' the value is written through Str, and quotes in the observation are doubled.
    ''' </summary>
    Public Sub GravarTempApuracaoCPRBAjuste(ByVal nomeTabela As String, ByVal infoApuracaoCPRBAjuste As ApuracaoCPRBAjustesInfo)

        Dim SQLApuracaoCPRBAjuste As New Text.StringBuilder
        Dim tApuracaoCPRB As New ApuracaoCPRB

        Try

            SQLApuracaoCPRBAjuste.AppendLine(String.Format(" INSERT INTO {0} ( ", nomeTabela))
            SQLApuracaoCPRBAjuste.AppendLine(" Num_ApCprbA, ")
            SQLApuracaoCPRBAjuste.AppendLine(" NumApCprbD_ApCprbA, ")
            SQLApuracaoCPRBAjuste.AppendLine(" TipoAjuste_ApCprbA, ")
            SQLApuracaoCPRBAjuste.AppendLine(" ValAjuste_ApCprbA, ")
            SQLApuracaoCPRBAjuste.AppendLine(" CodAjuste_ApCprbA, ")
            SQLApuracaoCPRBAjuste.AppendLine(" Observacao_ApCprbA ")
            SQLApuracaoCPRBAjuste.AppendLine(" ) VALUES ( ")
            SQLApuracaoCPRBAjuste.AppendLine(String.Format(" {0}, ", infoApuracaoCPRBAjuste.Num_ApCprbA))
            SQLApuracaoCPRBAjuste.AppendLine(String.Format(" {0}, ", infoApuracaoCPRBAjuste.NumApCprbD_ApCprbA))
            SQLApuracaoCPRBAjuste.AppendLine(String.Format(" {0}, ", infoApuracaoCPRBAjuste.TipoAjuste_ApCprbA))
            SQLApuracaoCPRBAjuste.AppendLine(String.Format(" {0}, ", Str(infoApuracaoCPRBAjuste.ValAjuste_ApCprbA)))
            If Dbl(infoApuracaoCPRBAjuste.CodAjuste_ApCprbA) > 0 Then
                SQLApuracaoCPRBAjuste.AppendLine(String.Format(" {0}, ", infoApuracaoCPRBAjuste.CodAjuste_ApCprbA))
            Else
                SQLApuracaoCPRBAjuste.AppendLine(" NULL, ")
            End If
            If infoApuracaoCPRBAjuste.IsColumnNull(infoApuracaoCPRBAjuste.ColumnNames.Observacao_ApCprbA) Then
                SQLApuracaoCPRBAjuste.AppendLine(" NULL ")
            Else
                SQLApuracaoCPRBAjuste.AppendLine(String.Format(" '{0}' ", Replace(infoApuracaoCPRBAjuste.Observacao_ApCprbA, "'", "''")))
            End If
            SQLApuracaoCPRBAjuste.AppendLine(" ) ")

            tApuracaoCPRB.ExecuteSql(SQLApuracaoCPRBAjuste.ToString)


        Catch ex As Exception

            Throw ex
        End Try

    End Sub

#End Region

#Region " CRUD Notas Fiscais "

    ''' <summary>
    ''' Copies invoice-link rows into staging one by one, building a fresh info for each row.
    ''' </summary>
    Public Sub GravarTempApuracaoCPRBNotasFiscaisRecordSet(ByVal nomeTabela As String, ByVal rsGrupo As Recordset)

        Try
            Do While Not rsGrupo.EOF
                Dim infoApuracaoNF As New ApuracaoCPRBNotasFiscaisInfo

                infoApuracaoNF.Num_ApCprbNF = rsGrupo.Fields("Num_ApCprbNF").Value
                infoApuracaoNF.NumApCprbD_ApCprbNF = rsGrupo.Fields("NumApCprbD_ApCprbNF").Value
                infoApuracaoNF.EmpresaNF_ApCprbNF = rsGrupo.Fields("EmpresaNF_ApCprbNF").Value
                infoApuracaoNF.NumNF_ApCprbNF = rsGrupo.Fields("NumNF_ApCprbNF").Value
                infoApuracaoNF.ValorTotNota_ApCprbNF = rsGrupo.Fields("ValorTotNota_ApCprbNF").Value

                GravarTempApuracaoCPRBNotasFiscais(nomeTabela, infoApuracaoNF)

                rsGrupo.MoveNext()
            Loop
        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Inserts one invoice link into staging; the value goes through Str so the decimal separator
    ''' is always a period.
    ''' </summary>
    Public Sub GravarTempApuracaoCPRBNotasFiscais(ByVal nomeTabela As String, ByVal infoApuracaoCPRBNotasFiscais As ApuracaoCPRBNotasFiscaisInfo)

        Dim SQLApuracaoCPRBNotasFiscais As New Text.StringBuilder
        Dim tApuracaoCPRBNotasFiscais As New ApuracaoCPRB

        Try

            SQLApuracaoCPRBNotasFiscais.AppendLine(String.Format(" INSERT INTO {0} ( ", nomeTabela))
            SQLApuracaoCPRBNotasFiscais.AppendLine(" Num_ApCprbNF, ")
            SQLApuracaoCPRBNotasFiscais.AppendLine(" NumApCprbD_ApCprbNF, ")
            SQLApuracaoCPRBNotasFiscais.AppendLine(" EmpresaNF_ApCprbNF, ")
            SQLApuracaoCPRBNotasFiscais.AppendLine(" NumNF_ApCprbNF, ")
            SQLApuracaoCPRBNotasFiscais.AppendLine(" ValorTotNota_ApCprbNF ")
            SQLApuracaoCPRBNotasFiscais.AppendLine(" ) VALUES ( ")
            SQLApuracaoCPRBNotasFiscais.AppendLine(String.Format(" {0}, ", infoApuracaoCPRBNotasFiscais.Num_ApCprbNF))
            SQLApuracaoCPRBNotasFiscais.AppendLine(String.Format(" {0}, ", infoApuracaoCPRBNotasFiscais.NumApCprbD_ApCprbNF))
            SQLApuracaoCPRBNotasFiscais.AppendLine(String.Format(" {0}, ", infoApuracaoCPRBNotasFiscais.EmpresaNF_ApCprbNF))
            SQLApuracaoCPRBNotasFiscais.AppendLine(String.Format(" {0}, ", infoApuracaoCPRBNotasFiscais.NumNF_ApCprbNF))
            SQLApuracaoCPRBNotasFiscais.AppendLine(String.Format(" {0} ", Str(infoApuracaoCPRBNotasFiscais.ValorTotNota_ApCprbNF)))
            SQLApuracaoCPRBNotasFiscais.AppendLine(" ) ")

            tApuracaoCPRBNotasFiscais.ExecuteSql(SQLApuracaoCPRBNotasFiscais.ToString)


        Catch ex As Exception

            Throw ex
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Adds a typed-in adjustment to staging under the next free Num_ApCprbA. Placeholder 5, the
    ''' new key, comes first in the VALUES list. A code of 0 or less becomes NULL. The observation
    ''' is always quoted, so an empty one is stored as an empty string. Example: with keys 1 to 3
    ''' present, the row gets 4.
    ''' </summary>
    Public Sub GravarTempAjusteApuracaoCPRB(ByVal nomeTabela As String, ByVal numeroApuracaoDet As Integer,
                                            ByVal tipoAjuste As Byte, ByVal codAjuste As Short, ByVal valorAjuste As Double,
                                            ByVal observacao As String)
        Dim sql As New Text.StringBuilder
        Dim tAp As New ApuracaoCPRBAjustes

        sql.AppendLine(String.Format("INSERT INTO {0} (", nomeTabela))
        sql.AppendLine("Num_ApCprbA, NumApCprbD_ApCprbA, TipoAjuste_ApCprbA, ValAjuste_ApCprbA, CodAjuste_ApCprbA, Observacao_ApCprbA) VALUES (")
        sql.AppendFormat("{5}, {0}, {1}, {2}, {3},'{4}')", numeroApuracaoDet, tipoAjuste, Str(valorAjuste), IIf(codAjuste <= 0, "NULL", codAjuste), Replace(observacao, "'", "''"), ObterNovoNumeroChaveTabelaTemporaria(nomeTabela, "Num_ApCprbA"))

        tAp.ExecuteSql(sql.ToString)
    End Sub

    ''' <summary>
    ''' Deletes one staged adjustment by its number.
    ''' </summary>
    Public Sub ExcluirTempAjusteApuracaoCPRB(ByVal nomeTabela As String, ByVal numeroAjuste As Integer)
        Dim sql As New Text.StringBuilder
        Dim tAp As New ApuracaoCPRBAjustes

        sql.AppendLine(String.Format("DELETE FROM {0} WHERE Num_ApCprbA = {1}", nomeTabela, numeroAjuste))
        tAp.ExecuteSql(sql.ToString)
    End Sub

    ''' <summary>
    ''' Next key for a staging table, MAX plus 1, with ISNULL making an empty table give 1. Example:
    ''' keys up to 7 give 8.
    ''' </summary>
    Public Function ObterNovoNumeroChaveTabelaTemporaria(ByVal nomeTabela As String, ByVal nomeCampoChave As String) As Integer
        Dim sql As New Text.StringBuilder
        Dim rs As Recordset
        Dim tAp As New ApuracaoCPRBAjustes

        sql.AppendLine(String.Format("SELECT ISNULL(MAX({0}),0)+1 AS NumeroAp FROM {1}", nomeCampoChave, nomeTabela))
        rs = tAp.ExecuteSql(sql.ToString)

        Return CInt(rs.Fields("NumeroAp").Value)
    End Function

    Public Function RetornaDadosDeReceitaParaManutencaoDaCPRB(ByVal NumeroApuracaoRelacionada As Integer, Optional ByVal MesmoNumeroDetalheApuracao As Boolean = False) As Recordset

        Dim rs As Recordset
        Dim tApuracaoCPRB As New ApuracaoCPRB
        Dim NumeroNovaApuracao As Integer
        Try
            rs = New Recordset

            Dim SQL As String

            If MesmoNumeroDetalheApuracao Then
                NumeroNovaApuracao = 1
            Else
                NumeroNovaApuracao = ObtenhaNovoNumeroDetalheApuracaoCPRB()
            End If

            SQL = String.Concat(String.Format("SELECT {0} AS Num_ApCprbD, ", NumeroNovaApuracao),
                            String.Format("{0} As NumAp_ApCprbD,", NumeroApuracaoRelacionada),
                            "1 As CodEmp_ApCprbD," &
                            "100000 As RecBruta_ApCprbD," &
                            "100000 As RecDesonerada_ApCprbD," &
                            "100000 As RecNDesonerada_ApCprbD," &
                            "1 As Exclucao_ApCprbD," &
                            "0.05 As Aliquota_ApCprbD," &
                            "100000 As ValorCPRB_ApCprbD," &
                            "1 As CodAtividade_ApCprbD," &
                            "1 As Desonerada_ApCprbD," &
                            "GETDATE() As DtCadastro_ApCprbD," &
                            "'TESTE' As UsrCad_ApCprbD," &
                            "GETDATE() As DtAlteracao_ApCprbD," &
                            "'TESTE' As UsrAlt_ApCprbD")

            rs = tApuracaoCPRB.ExecuteSql(SQL)

            Return rs

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Private Function ObtenhaNovoNumeroDetalheApuracaoCPRB() As Integer

        Dim rsNumero As New Recordset
        Dim SQL As String
        Dim tApuracaoCPRB As New ApuracaoCPRB

        SQL = "SELECT ISNULL(MAX(Num_ApCprbD),0)+1 AS NumeroAp FROM ApuracaoCPRBDetalhe WITH (NOLOCK) "

        Try
            rsNumero = tApuracaoCPRB.ExecuteSql(SQL)
            Return Int32.Parse(rsNumero.Fields("NumeroAp").ToString)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Builds one month's CPRB in staging. For each company from ConsultarEmpresasFilialMatriz it
    ''' lists the sites and writes each site's invoice links and exclusion adjustments first. It
    ''' then writes the site's detail with base and tax and adds the detail to running header
    ''' totals. The header totals are written once, at the end.
    ''' </summary>
    Public Sub CalcularApuracaoCPRB(ByVal nomeTabApuracaoCPRB As String, ByVal nomeTabDetalheApuracaoCPRB As String, ByVal nomeTabApuracaoCPRBNotasFiscais As String,
                                    ByVal nomeTabApuracaoCPRBAjustes As String, ByVal nomeTabApuracaoReinf As String, ByVal configuracao As Integer, ByVal dataApuracao As Date)

        Dim rsEmpresasFilialMatriz As Recordset
        Dim rsDadosNotas As Recordset
        Dim rsDadosApuracaoDetalhe As Recordset
        Dim rsDadosDetail As Recordset
        Dim infoApuracaoCPRB As New ApuracaoCPRBInfo
        Dim infoApuracaoCPRBDetalhe As ApuracaoCPRBDetalheInfo
        Dim infoApuracaoCPRBNotasFiscais As ApuracaoCPRBNotasFiscaisInfo
        Dim infoApuracaoCPRBAjustes As ApuracaoCPRBAjustesInfo
        ' Set per site from the stored or computed relief flag; it decides whether gross revenue
        ' counts as relieved or non-relieved.
        Dim empresaEstabelecimentoDesonerada As Boolean = False

        Try
            rsEmpresasFilialMatriz = ConsultarEmpresasFilialMatriz(configuracao)
            Do While Not rsEmpresasFilialMatriz.EOF
                CPRBEventos.onExecutarAcao("Apurando a empresa " & rsEmpresasFilialMatriz.Fields("Empresa").Value & "...", 30)
                ' Only the MatrizFilial 0 row resets and inserts the header. Group companies that
                ' follow reuse the same info, so their details point to that header and add to its
                ' totals.
                If rsEmpresasFilialMatriz.Fields("MatrizFilial").Value = 0 Then
                    infoApuracaoCPRB.CodEmp_ApCprb = rsEmpresasFilialMatriz.Fields("Empresa").Value
                    infoApuracaoCPRB.TipoApur_ApCprb = 1
                    infoApuracaoCPRB.MesApuracao_ApCprb = dataApuracao
                    infoApuracaoCPRB.RecBruta_ApCprb = 0.0
                    infoApuracaoCPRB.RecDesonerada_ApCprb = 0.0
                    infoApuracaoCPRB.RecNDesonerada_ApCprb = 0.0
                    infoApuracaoCPRB.Exclucao_ApCprb = 0.0
                    infoApuracaoCPRB.Adicao_ApCprb = 0.0
                    infoApuracaoCPRB.BaseCalculo_ApCprb = 0.0
                    infoApuracaoCPRB.ValorCPRB_ApCprb = 0.0
                    ' A null substitution indicator from the company's Estabelecimento row stays
                    ' null rather than taking a default.
                    If IsDBNull(rsEmpresasFilialMatriz.Fields("IndSubstPatrObra_Est").Value) Then
                        infoApuracaoCPRB.SetColumnNull(infoApuracaoCPRB.ColumnNames.IndSubstPatr_ApCprb)
                    Else
                        infoApuracaoCPRB.IndSubstPatr_ApCprb = rsEmpresasFilialMatriz.Fields("IndSubstPatrObra_Est").Value
                    End If
                    infoApuracaoCPRB.PerRedContrib_ApCprb = 0.0
                    infoApuracaoCPRB.FatorPeriodo_ApCprb = 0.0
                    ' The number returned from staging becomes the header number that every detail
                    ' below carries in NumAp_ApCprbD.
                    infoApuracaoCPRB.Num_ApCprb = GravarTempApuracaoCPRB(nomeTabApuracaoCPRB, infoApuracaoCPRB)
                End If

                ' Evented sites come back with their stored number, activity, rate and relief
                ' flag; the other sites carry the computed ones.
                rsDadosDetail = ConsultarDadosEmpresaApuracaoCPRB(rsEmpresasFilialMatriz.Fields("Empresa").Value, dataApuracao, nomeTabApuracaoReinf)
                Do While Not rsDadosDetail.EOF
                    CPRBEventos.onExecutarAcao("Apurando a empresa " &
                                                rsEmpresasFilialMatriz.Fields("Empresa").Value &
                                                ", estabelecimento " &
                                                rsDadosDetail.Fields("InscEstabelecimento").Value & "...", rsDadosDetail.RecordCount)
                    infoApuracaoCPRBDetalhe = New ApuracaoCPRBDetalheInfo
                    ' A site that already has a REINF event keeps its saved detail number.
                    ' GravarDadosDetalhe then alters that row instead of inserting a new one, so
                    ' the link to the event survives. New sites take a number above those in the
                    ' staging and saved detail tables.
                    If Dbl(rsDadosDetail.Fields("NumEvento_evapd").Value) > 0 Then
                        infoApuracaoCPRBDetalhe.Num_ApCprbD = CInt(Dbl(rsDadosDetail.Fields("Num_ApCprbD").Value))
                    Else
                        infoApuracaoCPRBDetalhe.Num_ApCprbD = GetProximoNumeroDetalhe(nomeTabDetalheApuracaoCPRB)
                    End If
                    infoApuracaoCPRBDetalhe.NumAp_ApCprbD = infoApuracaoCPRB.Num_ApCprb
                    infoApuracaoCPRBDetalhe.CodEmp_ApCprbD = rsDadosDetail.Fields("Codigo_emp").Value
                    infoApuracaoCPRBDetalhe.NumInscEstab_ApCprbD = rsDadosDetail.Fields("InscEstabelecimento").Value
                    infoApuracaoCPRBDetalhe.TipoInscEstab_ApCprbD = rsDadosDetail.Fields("TipoInscEstab").Value

                    ' Situation 1 copies every stored figure of the saved detail, including rate,
                    ' activity, relief flag and retification flag. Any other situation, or a site
                    ' with no event, starts from zeros with the site's own rate, activity and
                    ' relief flag.
                    If Dbl(rsDadosDetail.Fields("Situacao_evtr").Value) = 1 Then
                        rsDadosApuracaoDetalhe = ConsultarApuracaoCPRBDetalhe(rsDadosDetail.Fields("Num_ApCprbD").Value)
                        'Aliquota e Desonerada informados na retificação
                        infoApuracaoCPRBDetalhe.RecBruta_ApCprbD = rsDadosApuracaoDetalhe.Fields("RecBruta_ApCprbD").Value
                        infoApuracaoCPRBDetalhe.RecDesonerada_ApCprbD = rsDadosApuracaoDetalhe.Fields("RecDesonerada_ApCprbD").Value
                        infoApuracaoCPRBDetalhe.RecNDesonerada_ApCprbD = rsDadosApuracaoDetalhe.Fields("RecNDesonerada_ApCprbD").Value
                        infoApuracaoCPRBDetalhe.Exclucao_ApCprbD = rsDadosApuracaoDetalhe.Fields("Exclucao_ApCprbD").Value
                        infoApuracaoCPRBDetalhe.Adicao_ApCprbD = rsDadosApuracaoDetalhe.Fields("Adicao_ApCprbD").Value
                        infoApuracaoCPRBDetalhe.BaseCalculo_ApCprbD = rsDadosApuracaoDetalhe.Fields("BaseCalculo_ApCprbD").Value
                        infoApuracaoCPRBDetalhe.Aliquota_ApCprbD = Dbl(rsDadosApuracaoDetalhe.Fields("Aliquota_ApCprbD").Value)
                        infoApuracaoCPRBDetalhe.ValorCPRB_ApCprbD = rsDadosApuracaoDetalhe.Fields("ValorCPRB_ApCprbD").Value
                        infoApuracaoCPRBDetalhe.GerarRetificacaoReinf_ApCprbD = rsDadosApuracaoDetalhe.Fields("GerarRetificacaoReinf_ApCprbD").Value
                        If IsDBNull(rsDadosApuracaoDetalhe.Fields("CodAtividade_ApCprbD").Value) Then
                            infoApuracaoCPRBDetalhe.SetColumnNull(infoApuracaoCPRBDetalhe.ColumnNames.CodAtividade_ApCprbD)
                        Else
                            infoApuracaoCPRBDetalhe.CodAtividade_ApCprbD = rsDadosApuracaoDetalhe.Fields("CodAtividade_ApCprbD").Value
                        End If
                        infoApuracaoCPRBDetalhe.Desonerada_ApCprbD = CByte(Dbl(rsDadosApuracaoDetalhe.Fields("Desonerada_ApCprbD").Value))
                        empresaEstabelecimentoDesonerada = Dbl(rsDadosApuracaoDetalhe.Fields("Desonerada_ApCprbD").Value) <> 0
                    Else
                        'Valores Zerados
                        infoApuracaoCPRBDetalhe.RecBruta_ApCprbD = 0.0
                        infoApuracaoCPRBDetalhe.RecDesonerada_ApCprbD = 0.0
                        infoApuracaoCPRBDetalhe.RecNDesonerada_ApCprbD = 0.0
                        infoApuracaoCPRBDetalhe.Exclucao_ApCprbD = 0.0
                        infoApuracaoCPRBDetalhe.Adicao_ApCprbD = 0.0
                        infoApuracaoCPRBDetalhe.BaseCalculo_ApCprbD = 0.0
                        infoApuracaoCPRBDetalhe.Aliquota_ApCprbD = Dbl(rsDadosDetail.Fields("Aliquota_arba").Value)
                        infoApuracaoCPRBDetalhe.ValorCPRB_ApCprbD = 0.0
                        infoApuracaoCPRBDetalhe.GerarRetificacaoReinf_ApCprbD = 0
                        If IsDBNull(rsDadosDetail.Fields("Atividade").Value) Then
                            infoApuracaoCPRBDetalhe.SetColumnNull(infoApuracaoCPRBDetalhe.ColumnNames.CodAtividade_ApCprbD)
                        Else
                            infoApuracaoCPRBDetalhe.CodAtividade_ApCprbD = rsDadosDetail.Fields("Atividade").Value
                        End If
                        ' IndDesFolha_empes holds the company flag, Desoneracao_Orh for works, or
                        ' the stored Desonerada_ApCprbD for evented sites, because of the UNION
                        ' column naming.
                        infoApuracaoCPRBDetalhe.Desonerada_ApCprbD = CByte(Dbl(rsDadosDetail.Fields("IndDesFolha_empes").Value))
                        empresaEstabelecimentoDesonerada = Dbl(rsDadosDetail.Fields("IndDesFolha_empes").Value) <> 0
                    End If

                    ' Under situation 1 the saved, already valued links are reused. Otherwise
                    ' every invoice of the site for the month is fetched with Exclusao False.
                    If Dbl(rsDadosDetail.Fields("Situacao_evtr").Value) = 1 Then
                        rsDadosNotas = ConsultarApuracaoCPRBNotasFiscaisPorDetalhe(rsDadosDetail.Fields("Num_ApCprbD").Value)
                    Else
                        rsDadosNotas = BuscarReceitasNotasFiscaisEmtidas(rsDadosDetail.Fields("Codigo_emp").Value, rsDadosDetail.Fields("InscEstabelecimento").Value, dataApuracao, False, configuracao)
                    End If

                    Do While Not rsDadosNotas.EOF
                        infoApuracaoCPRBNotasFiscais = New ApuracaoCPRBNotasFiscaisInfo
                        ' The next staging number is read again for each row, so in an empty table
                        ' the links get 1, 2, 3 in turn.
                        infoApuracaoCPRBNotasFiscais.Num_ApCprbNF = GetProximoNumero(nomeTabApuracaoCPRBNotasFiscais, "Num_ApCprbNF")
                        infoApuracaoCPRBNotasFiscais.NumApCprbD_ApCprbNF = infoApuracaoCPRBDetalhe.Num_ApCprbD
                        infoApuracaoCPRBNotasFiscais.EmpresaNF_ApCprbNF = rsDadosNotas.Fields("Empresa_nf").Value
                        infoApuracaoCPRBNotasFiscais.NumNF_ApCprbNF = rsDadosNotas.Fields("Num_nf").Value
                        infoApuracaoCPRBNotasFiscais.ValorTotNota_ApCprbNF = Dbl(rsDadosNotas.Fields("ValorTotNota").Value)
                        GravarTempApuracaoCPRBNotasFiscais(nomeTabApuracaoCPRBNotasFiscais, infoApuracaoCPRBNotasFiscais)

                        If Dbl(rsDadosDetail.Fields("Situacao_evtr").Value) <> 1 Then
                            ' Caso seja retificação, o detalhe não é consolidado
                            infoApuracaoCPRBDetalhe.RecBruta_ApCprbD += Dbl(rsDadosNotas.Fields("ValorTotNota").Value)
                        End If

                        rsDadosNotas.MoveNext()
                    Loop

                    ' Under situation 1 the saved adjustments are reused. Otherwise the status-1
                    ' invoices of the month become exclusion adjustments; such an invoice was also
                    ' counted in RecBruta above, so it nets out of the base.
                    If Dbl(rsDadosDetail.Fields("Situacao_evtr").Value) = 1 Then
                        rsDadosNotas = ConsultarApuracaoCPRBAjustesPorDetalhe(rsDadosDetail.Fields("Num_ApCprbD").Value)
                    Else
                        rsDadosNotas = BuscarReceitasNotasFiscaisEmtidas(rsDadosDetail.Fields("Codigo_emp").Value, rsDadosDetail.Fields("InscEstabelecimento").Value, dataApuracao, True, configuracao)
                    End If

                    Do While Not rsDadosNotas.EOF
                        infoApuracaoCPRBAjustes = New ApuracaoCPRBAjustesInfo
                        infoApuracaoCPRBAjustes.Num_ApCprbA = GetProximoNumero(nomeTabApuracaoCPRBAjustes, "Num_ApCprbA")
                        infoApuracaoCPRBAjustes.NumApCprbD_ApCprbA = infoApuracaoCPRBDetalhe.Num_ApCprbD
                        If Dbl(rsDadosDetail.Fields("Situacao_evtr").Value) = 1 Then
                            ' Stored adjustments keep their type, code and observation; their
                            ' value arrives as ValorTotNota through the alias in
                            ' ConsultarApuracaoCPRBAjustesPorDetalhe.
                            infoApuracaoCPRBAjustes.TipoAjuste_ApCprbA = rsDadosNotas.Fields("TipoAjuste_ApCprbA").Value
                            infoApuracaoCPRBAjustes.CodAjuste_ApCprbA = rsDadosNotas.Fields("CodAjuste_ApCprbA").Value
                            If IsDBNull(rsDadosNotas.Fields("Observacao_ApCprbA").Value) Then
                                infoApuracaoCPRBAjustes.SetColumnNull(infoApuracaoCPRBAjustes.ColumnNames.Observacao_ApCprbA)
                            Else
                                infoApuracaoCPRBAjustes.Observacao_ApCprbA = rsDadosNotas.Fields("Observacao_ApCprbA").Value
                            End If
                        Else
                            ' Computed exclusions carry type 0, no code and no observation; type 0
                            ' is also the type that ValidarSePodeInserirExclusao sums.
                            infoApuracaoCPRBAjustes.TipoAjuste_ApCprbA = 0
                            infoApuracaoCPRBAjustes.SetColumnNull(infoApuracaoCPRBAjustes.ColumnNames.CodAjuste_ApCprbA)
                            infoApuracaoCPRBAjustes.SetColumnNull(infoApuracaoCPRBAjustes.ColumnNames.Observacao_ApCprbA)
                        End If
                        infoApuracaoCPRBAjustes.ValAjuste_ApCprbA = Dbl(rsDadosNotas.Fields("ValorTotNota").Value)
                        GravarTempApuracaoCPRBAjuste(nomeTabApuracaoCPRBAjustes, infoApuracaoCPRBAjustes)

                        If Dbl(rsDadosDetail.Fields("Situacao_evtr").Value) <> 1 Then
                            ' Caso seja retificação, o detalhe não é consolidado
                            infoApuracaoCPRBDetalhe.Exclucao_ApCprbD += Dbl(rsDadosNotas.Fields("ValorTotNota").Value)
                        End If

                        rsDadosNotas.MoveNext()
                    Loop

                    If Dbl(rsDadosDetail.Fields("Situacao_evtr").Value) <> 1 Then
                        ' Caso seja retificação, o valor consolidado e impostos não são processados
                        If empresaEstabelecimentoDesonerada Then
                            ' The whole gross goes to one side: a relieved site with 50000 gets
                            ' RecDesonerada 50000, while RecNDesonerada stays at its initial 0.
                            infoApuracaoCPRBDetalhe.RecDesonerada_ApCprbD = infoApuracaoCPRBDetalhe.RecBruta_ApCprbD
                        Else
                            infoApuracaoCPRBDetalhe.RecNDesonerada_ApCprbD = infoApuracaoCPRBDetalhe.RecBruta_ApCprbD
                        End If
                        ' Base = gross + additions − exclusions, and tax = base × rate / 100
                        ' passed to ArredN with 2. Additions stay 0 on this path. Example: gross
                        ' 100000, exclusions 5000, rate 4.5 give base 95000 and 95000 × 0.045 =
                        ' 4275.
                        infoApuracaoCPRBDetalhe.BaseCalculo_ApCprbD = infoApuracaoCPRBDetalhe.RecBruta_ApCprbD + infoApuracaoCPRBDetalhe.Adicao_ApCprbD - infoApuracaoCPRBDetalhe.Exclucao_ApCprbD
                        infoApuracaoCPRBDetalhe.ValorCPRB_ApCprbD = ArredN(infoApuracaoCPRBDetalhe.BaseCalculo_ApCprbD * (infoApuracaoCPRBDetalhe.Aliquota_ApCprbD / 100), 2)
                    End If

                    ' Totals build up over every site of every company since the header was last
                    ' reset, including stored situation-1 figures. Example: sites with 80000 and
                    ' 20000 give a header RecBruta of 100000.
                    infoApuracaoCPRB.RecBruta_ApCprb += infoApuracaoCPRBDetalhe.RecBruta_ApCprbD
                    infoApuracaoCPRB.RecDesonerada_ApCprb += infoApuracaoCPRBDetalhe.RecDesonerada_ApCprbD
                    infoApuracaoCPRB.RecNDesonerada_ApCprb += infoApuracaoCPRBDetalhe.RecNDesonerada_ApCprbD
                    infoApuracaoCPRB.Exclucao_ApCprb += infoApuracaoCPRBDetalhe.Exclucao_ApCprbD
                    infoApuracaoCPRB.Adicao_ApCprb += infoApuracaoCPRBDetalhe.Adicao_ApCprbD
                    infoApuracaoCPRB.BaseCalculo_ApCprb += infoApuracaoCPRBDetalhe.BaseCalculo_ApCprbD
                    infoApuracaoCPRB.ValorCPRB_ApCprb += infoApuracaoCPRBDetalhe.ValorCPRB_ApCprbD

                    ' The detail is written after its children, since its totals are only known
                    ' once both loops finish; its event number and situation are written with it.
                    GravarTempDetalheApuracaoCPRB(nomeTabDetalheApuracaoCPRB, infoApuracaoCPRBDetalhe, CInt(Dbl(rsDadosDetail.Fields("NumEvento_evapd").Value)), CInt(Dbl(rsDadosDetail.Fields("Situacao_evtr").Value)))
                    rsDadosDetail.MoveNext()
                Loop
                rsEmpresasFilialMatriz.MoveNext()
            Loop

            ' The totals are written once, after all companies, to the header number inserted
            ' last.
            AlterarTempApuracaoCPRB(nomeTabApuracaoCPRB, infoApuracaoCPRB)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Builds a yearly record, type 2, in staging from the company's saved monthly headers, type 1,
    ''' in the year of dataApuracao. It writes one header with summed totals, and one detail for
    ''' each distinct combination of site, rate, activity and relief flag.
    ''' </summary>
    Public Sub CalcularApuracaoCPRBAnual(ByVal nomeTabApuracaoCPRB As String, ByVal nomeTabDetalheApuracaoCPRB As String, ByVal empresa As Integer, ByVal dataApuracao As Date)
        Dim sql As New Text.StringBuilder
        Dim rsAp As Recordset
        Dim tAp As New ApuracaoCPRB

        Try
            Dim infoApuracaoCPRB As New ApuracaoCPRBInfo
            Dim infoApuracaoCPRBDetalhe As ApuracaoCPRBDetalheInfo

            sql.AppendLine("SELECT  ")
            sql.AppendLine("             CodEmp_ApCprb, ")
            sql.AppendLine("             2 TipoApur_ApCprb, ") 'Anual
            sql.AppendLine("             SUM(RecBruta_ApCprb) [RecBruta_ApCprb], ")
            sql.AppendLine("             SUM(RecDesonerada_ApCprb) [RecDesonerada_ApCprb], ")
            sql.AppendLine("             SUM(RecNDesonerada_ApCprb) [RecNDesonerada_ApCprb],")
            sql.AppendLine("             SUM(Exclucao_ApCprb) [Exclucao_ApCprb], ")
            sql.AppendLine("             SUM(Adicao_ApCprb) [Adicao_ApCprb], ")
            sql.AppendLine("             SUM(BaseCalculo_ApCprb) [BaseCalculo_ApCprb],")
            sql.AppendLine("             SUM(ValorCPRB_ApCprb) [ValorCPRB_ApCprb], ")
            sql.AppendLine("             SUM(ISNULL(PerRedContrib_ApCprb, 0)) [PerRedContrib_ApCprb],")
            sql.AppendLine("             SUM(FatorPeriodo_ApCprb) [FatorPeriodo_ApCprb],")
            sql.AppendLine("             IndSubstPatr_ApCprb")
            sql.AppendLine("         FROM ApuracaoCPRB WITH (NOLOCK) ")
            sql.AppendLine(String.Format("         WHERE YEAR(MesApuracao_ApCprb) = {0}", dataApuracao.Year))
            sql.AppendLine(String.Format("         AND CodEmp_ApCprb = {0}", empresa))
            sql.AppendLine("         AND TipoApur_ApCprb = 1 ")
            ' Grouping includes IndSubstPatr_ApCprb, so one row comes back per indicator value;
            ' the code below reads the first row only.
            sql.AppendLine("         GROUP BY TipoApur_ApCprb, CodEmp_ApCprb, IndSubstPatr_ApCprb")

            rsAp = tAp.ExecuteSql(sql.ToString)

            If Not rsAp.EOF Then
                infoApuracaoCPRB.CodEmp_ApCprb = rsAp.Fields("CodEmp_ApCprb").Value
                infoApuracaoCPRB.TipoApur_ApCprb = rsAp.Fields("TipoApur_ApCprb").Value
                infoApuracaoCPRB.MesApuracao_ApCprb = dataApuracao
                infoApuracaoCPRB.RecBruta_ApCprb = rsAp.Fields("RecBruta_ApCprb").Value
                infoApuracaoCPRB.RecDesonerada_ApCprb = rsAp.Fields("RecDesonerada_ApCprb").Value
                infoApuracaoCPRB.RecNDesonerada_ApCprb = rsAp.Fields("RecNDesonerada_ApCprb").Value
                infoApuracaoCPRB.Exclucao_ApCprb = rsAp.Fields("Exclucao_ApCprb").Value
                infoApuracaoCPRB.Adicao_ApCprb = rsAp.Fields("Adicao_ApCprb").Value
                infoApuracaoCPRB.BaseCalculo_ApCprb = rsAp.Fields("BaseCalculo_ApCprb").Value
                infoApuracaoCPRB.ValorCPRB_ApCprb = rsAp.Fields("ValorCPRB_ApCprb").Value
                If IsDBNull(rsAp.Fields("IndSubstPatr_ApCprb").Value) Then
                    infoApuracaoCPRB.SetColumnNull(infoApuracaoCPRB.ColumnNames.IndSubstPatr_ApCprb)
                Else
                    infoApuracaoCPRB.IndSubstPatr_ApCprb = rsAp.Fields("IndSubstPatr_ApCprb").Value
                End If
                infoApuracaoCPRB.PerRedContrib_ApCprb = rsAp.Fields("PerRedContrib_ApCprb").Value
                infoApuracaoCPRB.FatorPeriodo_ApCprb = rsAp.Fields("FatorPeriodo_ApCprb").Value
                infoApuracaoCPRB.Num_ApCprb = GravarTempApuracaoCPRB(nomeTabApuracaoCPRB, infoApuracaoCPRB)
            End If

            sql.Clear()
            sql.AppendLine("SELECT  CodEmp_ApCprbD,")
            sql.AppendLine("             NumInscEstab_ApCprbD, ")
            sql.AppendLine("             TipoInscEstab_ApCprbD, ")
            sql.AppendLine("             SUM(RecBruta_ApCprbD) [RecBruta_ApCprbD], ")
            sql.AppendLine("             SUM(RecDesonerada_ApCprbD) [RecDesonerada_ApCprbD], ")
            sql.AppendLine("             SUM(RecNDesonerada_ApCprbD) [RecNDesonerada_ApCprbD],")
            sql.AppendLine("             SUM(Exclucao_ApCprbD) [Exclucao_ApCprbD], ")
            sql.AppendLine("             SUM(Adicao_ApCprbD) [Adicao_ApCprbD], ")
            sql.AppendLine("             SUM(BaseCalculo_ApCprbD) [BaseCalculo_ApCprbD],")
            sql.AppendLine("             ISNULL(Aliquota_ApCprbD,0) AS Aliquota_ApCprbD, ")
            sql.AppendLine("             SUM(ValorCPRB_ApCprbD) [ValorCPRB_ApCprbD], ")
            sql.AppendLine("             CodAtividade_ApCprbD, ")
            sql.AppendLine("             Desonerada_ApCprbD ")
            sql.AppendLine("         FROM ApuracaoCPRB WITH (NOLOCK) ")
            sql.AppendLine("         INNER JOIN dbo.ApuracaoCPRBDetalhe WITH (NOLOCK) ")
            sql.AppendLine("              ON NumAp_ApCprbD = ApuracaoCPRB.Num_ApCprb")
            sql.AppendLine(String.Format("         WHERE YEAR(MesApuracao_ApCprb) = {0}", dataApuracao.Year))
            sql.AppendLine(String.Format(" And CodEmp_ApCprb = {0}", empresa))
            sql.AppendLine(" And TipoApur_ApCprb = 1 ")
            ' A site splits further when its rate, activity or relief flag differed between
            ' months, each combination becoming its own yearly detail. Example: a site taxed at
            ' two different rates during the year gives two details.
            sql.AppendLine("         GROUP BY  CodEmp_ApCprbD, NumInscEstab_ApCprbD, TipoInscEstab_ApCprbD, ISNULL(Aliquota_ApCprbD,0), CodAtividade_ApCprbD, Desonerada_ApCprbD")

            rsAp = tAp.ExecuteSql(sql.ToString)

            Do While Not rsAp.EOF
                infoApuracaoCPRBDetalhe = New ApuracaoCPRBDetalheInfo

                ' New numbers come from GetProximoNumeroDetalhe, so yearly details stay above both
                ' staged and saved numbers; they are inserted with no event link.
                infoApuracaoCPRBDetalhe.Num_ApCprbD = GetProximoNumeroDetalhe(nomeTabDetalheApuracaoCPRB)
                infoApuracaoCPRBDetalhe.CodEmp_ApCprbD = rsAp.Fields("CodEmp_ApCprbD").Value
                infoApuracaoCPRBDetalhe.NumInscEstab_ApCprbD = rsAp.Fields("NumInscEstab_ApCprbD").Value
                infoApuracaoCPRBDetalhe.TipoInscEstab_ApCprbD = rsAp.Fields("TipoInscEstab_ApCprbD").Value
                infoApuracaoCPRBDetalhe.RecBruta_ApCprbD = rsAp.Fields("RecBruta_ApCprbD").Value
                infoApuracaoCPRBDetalhe.RecDesonerada_ApCprbD = rsAp.Fields("RecDesonerada_ApCprbD").Value
                infoApuracaoCPRBDetalhe.RecNDesonerada_ApCprbD = rsAp.Fields("RecNDesonerada_ApCprbD").Value
                infoApuracaoCPRBDetalhe.Exclucao_ApCprbD = rsAp.Fields("Exclucao_ApCprbD").Value
                infoApuracaoCPRBDetalhe.Adicao_ApCprbD = rsAp.Fields("Adicao_ApCprbD").Value
                infoApuracaoCPRBDetalhe.BaseCalculo_ApCprbD = rsAp.Fields("BaseCalculo_ApCprbD").Value
                infoApuracaoCPRBDetalhe.Aliquota_ApCprbD = rsAp.Fields("Aliquota_ApCprbD").Value
                infoApuracaoCPRBDetalhe.ValorCPRB_ApCprbD = rsAp.Fields("ValorCPRB_ApCprbD").Value
                If IsDBNull(rsAp.Fields("CodAtividade_ApCprbD").Value) Then
                    infoApuracaoCPRBDetalhe.SetColumnNull(infoApuracaoCPRBDetalhe.ColumnNames.CodAtividade_ApCprbD)
                Else
                    infoApuracaoCPRBDetalhe.CodAtividade_ApCprbD = rsAp.Fields("CodAtividade_ApCprbD").Value
                End If
                infoApuracaoCPRBDetalhe.Desonerada_ApCprbD = rsAp.Fields("Desonerada_ApCprbD").Value
                infoApuracaoCPRBDetalhe.NumAp_ApCprbD = infoApuracaoCPRB.Num_ApCprb
                GravarTempDetalheApuracaoCPRB(nomeTabDetalheApuracaoCPRB, infoApuracaoCPRBDetalhe)
                rsAp.MoveNext()
            Loop
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Next detail number for the staging table: above every Num_ApCprbD both there and in the
    ''' saved ApuracaoCPRBDetalhe, so a new staged detail never reuses a saved number.
    ''' </summary>
    Private Function GetProximoNumeroDetalhe(ByVal nomeTabDetalheApuracaoCPRB As String) As Integer
        ' Example: staging keys up to 12 and saved keys up to 40 give 13 and 41, so 41 is used.
        Return Math.Max(GetProximoNumero(nomeTabDetalheApuracaoCPRB, "Num_ApCprbD"), GetProximoNumero("ApuracaoCPRBDetalhe", "Num_ApCprbD"))
    End Function

    ''' <summary>
    ''' The result column is aliased to the field name so it can be read back by that name; an empty
    ''' table yields 1 through ISNULL.
    ''' </summary>
    Private Function GetProximoNumero(ByVal tabela As String, ByVal campo As String) As Integer
        Dim tApuracaoCPRB As New ApuracaoCPRB
        Dim sql As String
        Dim rs As Recordset

        Try
            sql = String.Format("SELECT ISNULL(MAX({0}),0)+1 AS {1} FROM {2}", campo, campo, tabela)
            rs = tApuracaoCPRB.ExecuteSql(sql)
            Return rs.Fields(String.Format("{0}", campo)).Value

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks that staged type-0 adjustments plus a new value stay within gross revenue.
    ''' numeroApuracao above 0 limits the sum to that detail number; otherwise the whole table
    ''' counts. Example: 3000 staged plus 2500 new against 5000 gross gives False, while 2500 plus
    ''' 2500 gives True, because equality passes.
    ''' </summary>
    Public Function ValidarSePodeInserirExclusao(ByVal nomeTabelaTempAjuste As String, ByVal valorAjusteRed As Double, ByVal valorRecBruta As Double, ByVal numeroApuracao As Integer) As Boolean
        Dim sql As New Text.StringBuilder
        Dim rs As Recordset
        Dim inf As New ApuracaoCPRBDetalhe
        Dim resultado As Boolean
        Dim valorAjuste As Double = 0

        sql.AppendLine(String.Format("SELECT ISNULL(SUM(ValAjuste_ApCprbA),0) AS ValAjuste_ApCprbA FROM {0} ", nomeTabelaTempAjuste))
        sql.AppendLine("WHERE TipoAjuste_ApCprbA = 0")
        If numeroApuracao > 0 Then
            sql.AppendLine(String.Format(" AND NumApCprbD_ApCprbA = {0}", numeroApuracao))
        End If

        rs = inf.ExecuteSql(sql.ToString)

        If Not rs.EOF Then
            valorAjuste = rs.Fields("ValAjuste_ApCprbA").Value
        End If

        If (valorAjuste + valorAjusteRed) > valorRecBruta Then
            resultado = False
        Else
            resultado = True
        End If

        Return resultado
    End Function

    ''' <summary>
    ''' Creates the event sink here, so CPRBEventos is set before any method of the object can run.
    ''' </summary>
    Public Sub New()
        CPRBEventosValue = New NFTalledexEventos
    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class
