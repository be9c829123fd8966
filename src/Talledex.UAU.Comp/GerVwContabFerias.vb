' Builds the T-SQL text of two SQL Server views over vacation payroll data and hands each text to
' a repository object that runs it. VwContab_FeriasLiquido returns net amounts (Liquido = 1) and
' VwContab_FeriasRubrica returns per-event amounts (Liquido = 0). Each view has a
' pay-by-assignment branch and a pay-by-payer branch, chosen by
' CapRhEmpresa.ContabilizaPagadora_CapEmp. Event codes, the fixed-event list and one configuration
' setting are read from the helper fields during building and are written into the view as
' literals. The private properties and the RetornarJoinBusca921* functions return fragments that
' are spliced into fixed places, and each relies on aliases defined by the surrounding SELECT.
Option Strict Off
Option Explicit On

Imports System.Text

Imports Talledex.UAU
Imports Talledex.UAU.Entidades
Imports Talledex.UAU.DAL.Repositorio

''' <summary>
''' ComClass exposes the public members to COM callers, so the public method names and signatures
''' form part of that interface.
''' </summary>
<ComClass()>
Public Class GerVwContabFerias
    Implements IDisposable
    ''' <summary>
    ''' These helpers are created with the instance and are called again each time one of the
    ''' properties below is read.
    ''' </summary>
    Private _GerProvDesc As New GerProventoDesconto
    ''' <summary>
    ''' Only _Ev937ContabilizadoPelaNaFolha uses this helper, to ask for one general setting. Only
    ''' MontaInstrucaoCriacaoViewVwContab_FeriasRubrica reads that property, so building
    ''' VwContab_FeriasLiquido never touches the configuration.
    ''' </summary>
    Private _GerConfiguracaoUau As New GerConfiguracoesUAU
    ''' <summary>
    ''' Every event code in the generated SQL comes from this instance. The net view uses
    ''' DevolucaoAdiantamentoFerias, and the event view uses InssFerias, InssFeriasFolha and
    ''' DiferencaINSSFerias. Each Codigo is formatted or concatenated into the text, so the view
    ''' keeps the value the code held when it was built. The ENUM_TIPOEVENTO member used for the
    ''' fixed-event list is reached through the class name, not through this instance.
    ''' </summary>
    Private _EnProvDesc As New EnProventoDesconto
    ''' <summary>
    ''' Supplies SqlDeParaProvDescEspecificoFeriasParaFolha, always called with the InssFerias code
    ''' and an empty second argument. It is called by
    ''' _InnerProvDescFeriasComDeParaRubricasRepresentativas and directly inside the TotalINSSFerias
    ''' subqueries. Each caller appends its own END, with or without an ELSE before it, right after
    ''' the returned text, so all of them rely on the same open-CASE shape.
    ''' </summary>
    Private _GerFerias As New GerFerias

#Region " IDisposable "

    ''' <summary>
    ''' Set by Dispose(Boolean) and read only there, as the guard for its single branch. No other
    ''' member checks it, so the view builders keep working after disposal.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' Only records that disposal ran; none of the helper fields is released here, and repeated
    ''' calls do nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            ' The flag is set whatever value disposing has. This class has no separate cleanup for
            ' managed or unmanaged resources.
            Me.disposedValue = True
        End If
    End Sub

    ''' <summary>
    ''' IDisposable entry point. It routes through the Overridable Dispose(Boolean), so a derived
    ''' class that overrides it must call MyBase.Dispose(disposing) for this flag to be set.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Passes True so that an override can tell an explicit call from any other path. This
        ' class's own implementation ignores the argument.
        Dispose(True)
        ' Tells the runtime not to run a finalizer for this object after an explicit Dispose. The
        ' class declares no finalizer, so this matters only if a derived class adds one.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#Region "Properties..."
    ''' <summary>
    ''' True when the general payroll setting equals "FOLHA", ignoring case. The default "-1" is
    ''' returned when the setting is absent and never matches, so a missing setting gives False.
    ''' Each read queries the configuration again.
    ''' </summary>
    Private ReadOnly Property _Ev937ContabilizadoPelaNaFolha As Boolean
        Get
            ' Already upper case, because the setting value is upper-cased before the comparison.
            ' A stored 'folha' or 'Folha' matches, while ' FOLHA' with a leading space or 'FOLHA2'
            ' does not, since nothing is trimmed and the test is full equality.
            Dim contabilizaPagadora As String = "FOLHA"
            ' Both lookup keys are enum members turned into their description strings by
            ' ObterDescricaoDoEnum. ToUpper is applied to whatever ConsultarConfigGerais returns,
            ' including the default, and follows the current culture's casing rules.
            Dim ContabINSSFeriasFolha As String = Me._GerConfiguracaoUau.ConsultarConfigGerais(ParametroFolhaHelper.ObterDescricaoDoEnum(ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha), ParametroFolhaHelper.ObterDescricaoDoEnum(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.ContabilizaINSSFerias), "-1").ToUpper
            ' A plain equality test. A True result is what makes the Rubrica builder leave out the
            ' payroll and termination InssFeriasFolha branches.
            If ContabINSSFeriasFolha = contabilizaPagadora Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Comma-separated codes of the fixed vacation events, placed in a NOT IN (...) list. The list
    ''' must contain at least one code.
    ''' </summary>
    Private ReadOnly Property _EventosFixosTipoNaoProcEveFerias() As String
        Get
            ' The ',' separator makes the result a comma-joined list that fits directly between
            ' 'NOT IN (' and ')'. Each read calls GetEventosFixos again rather than returning a
            ' stored value.
            Return Me._GerProvDesc.GetEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.Ferias, True, ",")
        End Get
    End Property

    ''' <summary>
    ''' Builds "INNER JOIN (...) AS ProvDescFerias" over ProvDescFerias with CodProvDesc_PDFer
    ''' remapped. Callers must append the ON clause right after it and refer to its columns through
    ''' the ProvDescFerias alias.
    ''' </summary>
    Private ReadOnly Property _InnerProvDescFeriasComDeParaRubricasRepresentativas() As String
        Get
            ' A new builder is created on every read, so the fragment is rebuilt and the de-para
            ' helper is called again each time the property is read. The Rubrica builder reads it
            ' six times, once in each payroll and termination SELECT, and only when the setting
            ' does not equal FOLHA.
            Dim strBuilder As New System.Text.StringBuilder()
            ' SqlDeParaProvDescEspecificoFeriasParaFolha must return an open CASE expression; this
            ' line closes it with "ELSE CodProvDesc_PDFer END". Codes the mapping does not cover
            ' keep their own value, so only mapped rows match CodProvDesc = InssFeriasFolha in the
            ' callers.
            strBuilder.AppendLine(String.Format("  INNER JOIN (SELECT {0} ELSE CodProvDesc_PDFer END AS CodProvDesc_PDFer,",
                                                   Me._GerFerias.SqlDeParaProvDescEspecificoFeriasParaFolha(Me._EnProvDesc.InssFerias.Codigo, "")))
            ' Every ProvDescFerias column used by a caller (Valor_PDFer, DataPgto_PDFer,
            ' NumFer_PDFer, DataAnoAq_PDFer and the others) must be listed here, because the
            ' derived table exposes only these.
            strBuilder.AppendLine("                       NumCapRH_PDFer, DataAnoAq_PDFer, NumFer_PDFer,")
            ' DataFolha_PDFer and CodProvDesc_PDFer, together with NumCapRH_PDFer from the
            ' previous line, are the columns callers match in the ON clause they append.
            ' Valor_PDFer is the numerator of the Valor_PDFer / VlrTotalINSSFeriasMes share used
            ' by the payroll and termination branches.
            strBuilder.AppendLine("                       DataFolha_PDFer, CredDeb_PDFer, Valor_PDFer, Qtde_PDFer, DataPgto_PDFer,")
            ' Retention flag and process number pass through unchanged. Only CodProvDesc_PDFer is
            ' remapped, so a row keeps its own NumProc_PDFer and Retencao_PDFer after its code
            ' changes.
            strBuilder.AppendLine("                       Retencao_PDFer, Cap_PDFer, NumProc_PDFer, CodESocial_PDFer")
            ' There is no WHERE clause, so every ProvDescFerias row enters the derived table. The
            ' rows kept are decided entirely by the caller's ON clause, which matches worker,
            ' payroll month and remapped code against the payroll or termination row.
            strBuilder.AppendLine("                 FROM ProvDescFerias ")
            ' The derived table takes the base table's own name as its alias, so callers can write
            ' ProvDescFerias.NumFer_PDFer as if they had joined the table directly. A SELECT that
            ' uses this fragment cannot also join the base ProvDescFerias under that name.
            ' Subqueries with their own FROM ProvDescFerias, such as TotalINSSFerias, are separate
            ' scopes and do not conflict.
            strBuilder.AppendLine("              ) AS ProvDescFerias  ")
            ' The text ends with a line break after the alias, so the caller's ON line starts on a
            ' new line. The spaces callers add around the fragment only affect layout.
            Return strBuilder.ToString
        End Get
    End Property

#End Region
#Region "Métodos"
    ''' <summary>
    ''' Returns a LEFT JOIN fragment, aliased VwRes921, with the DiferencaINSSFerias of a
    ''' termination prorated per termination rateio row. Valor921Rescisao = ROUND(Valor_PdRes ×
    ''' Porcentual_RatRes, 2), and a NULL percentage keeps the whole value. Example: 100.00 at 0.4
    ''' gives 40.00.
    ''' </summary>
    Private Function RetornarJoinBusca921Rescisao() As String
        '*** Foi necessário separar a lógica pois a consulta estava muito complexa  ***'
        '*** não era possível corrigir, pois a partir de certo ponto da consulta    ***'
        '*** precisava imprimir para poder saber o que estava acontecendo          ***'
        Dim strTemp As New System.Text.StringBuilder()

        ' A SQL block comment placed ahead of the LEFT JOIN. The fragment starts with a join and
        ' no comma, so it must follow a complete table source in a FROM clause and come before
        ' WHERE. The termination branch places it right after its TabCalc join.
        strTemp.AppendLine("   /******** Busca do 921 (Dif. inss de férias) RateioRescisao valor já rateado ********/")
        ' The renamed outputs keep these columns apart from TabRateio's. The enclosing termination
        ' SELECT reads Empresa_RatRes and Obra_RatRes unqualified from TabRateio, so exposing them
        ' here under the same names would make those references ambiguous.
        strTemp.AppendLine("   LEFT JOIN (    SELECT ProvDescRescisao.NumCapRH_PdRes,  DataRescisao_RatRes AS DataRescisao921, Empresa_RatRes AS EmpresaRateio921, Obra_RatRes AS ObraRateio921,")
        ' Rounding happens per rateio row, before any adding up. For example, 100.00 split three
        ' ways at 0.3333 gives 33.33 per row and 99.99 in total.
        strTemp.AppendLine("                         ROUND(Valor_PdRes * ISNULL(Porcentual_RatRes, 1), 2) AS Valor921Rescisao, NumRes_RatRes AS NumRes921")
        ' ProvDescRescisao provides the amount, Valor_PdRes. The joins below repeat that amount
        ' once for each rateio row of the same termination and worker that has a qualifying
        ' RateioResPD entry.
        strTemp.AppendLine("                    FROM ProvDescRescisao")
        ' An INNER JOIN, so a 921 row without rateio rows drops out of this fragment. The outer
        ' LEFT JOIN then yields NULL, which the caller turns into 0 with
        ' ISNULL(VwRes921.Valor921Rescisao, 0).
        strTemp.AppendLine("              INNER JOIN RateioRescisao")
        ' Matching on both termination number and worker ties the amount to the rateio rows of
        ' that one termination.
        strTemp.AppendLine("                      ON RateioRescisao.NumRes_RatRes = ProvDescRescisao.NumRes_PdRes")
        strTemp.AppendLine("                     AND RateioRescisao.NumCapRH_RatRes = ProvDescRescisao.NumCapRH_PdRes")
        ' Also an INNER JOIN, so a rateio row with no RateioResPD entry for the InssFeriasFolha
        ' code receives no 921 share.
        strTemp.AppendLine("              INNER JOIN RateioResPD")
        ' RateioResPD is linked to its rateio row by number only. The code filter in the WHERE
        ' below is what limits the split to rows that carry the InssFeriasFolha code.
        strTemp.AppendLine("                      ON RateioResPD.NumRat_RatPdRes = RateioRescisao.Num_RatRes")
        ' Only rateio rows of process type 1 and of the InssFeriasFolha code are used, so the
        ' difference is split the same way as the INSS it is netted against.
        strTemp.AppendLine(String.Format("                  WHERE ProvDescRescisao.CodProvDesc_PdRes  = {0}", Me._EnProvDesc.DiferencaINSSFerias.Codigo))
        ' The 1 is a fixed argument formatted into the text, so the fragment always filters on
        ' that process type and has no parameter to change it.
        strTemp.AppendLine(String.Format("                     AND TipoProcesso_RatRes = {0}", 1))
        strTemp.AppendLine(String.Format("                    AND CodProvDesc_RatPdRes = {0}", Me._EnProvDesc.InssFeriasFolha.Codigo))
        ' The enclosing query must expose a TabRateio alias with NumCapRH_Proc, Empresa_RatRes,
        ' Obra_RatRes and NumRes_RatRes. The match is per worker, company, site and termination.
        strTemp.AppendLine("              ) AS VwRes921  ON VwRes921.NumCapRH_PdRes = TabRateio.NumCapRH_Proc")
        ' Company and site must match as well as worker, so each prorated share lands only on the
        ' TabRateio row of the same pair. With rows A at 0.6 and B at 0.4 on 100.00, A's row gets
        ' 60.00 and B's row gets 40.00.
        strTemp.AppendLine("                            AND VwRes921.EmpresaRateio921 = TabRateio.Empresa_RatRes")
        strTemp.AppendLine("                            AND VwRes921.ObraRateio921    = TabRateio.Obra_RatRes")
        ' The termination number keeps a worker's separate terminations apart. Without it, a
        ' second termination at the same company and site would add its 921 rows to the first
        ' termination's TabRateio rows.
        strTemp.AppendLine("                            AND VwRes921.NumRes921 = TabRateio.NumRes_RatRes")

        Return strTemp.ToString
    End Function
    ''' <summary>
    ''' Closed-month counterpart for ProvDescCalc/RateioCalculo. It gives Valor921 per worker,
    ''' payroll month, company and site, prorated by Porcentual_RatCalc, and the enclosing query
    ''' needs TabRateio with the *_RatCalc columns.
    ''' </summary>
    Private Function RetornarJoinBusca921Calculo() As String
        ' Built fresh on each call. The Rubrica builder calls it once, inside the closed-month
        ' pay-by-payer SELECT.
        Dim strTemp As New System.Text.StringBuilder()

        ' A '--' comment runs to the end of its line, so it depends on AppendLine's line break.
        ' Without that break, the LEFT JOIN that follows would become part of the comment.
        strTemp.AppendLine("  --Busca o valor do 921 rateado pela folha caso exista    ")
        ' Suffixed names such as Empresa_RatCalc921 and Obra_RatCalc921 keep these columns apart
        ' from TabRateio's Empresa_RatCalc and Obra_RatCalc. The enclosing SELECT reads those
        ' unqualified, for example Obra_RatCalc AS ObraPagamento, and identical names here would
        ' make that reference ambiguous.
        strTemp.AppendLine("  LEFT JOIN (    SELECT ProvDescCalc.NumCapRH_PDC AS NumCapRH_PDC921, ProvDescCalc.DataFolha_PDC AS DataFolha921, Empresa_RatCalc AS Empresa_RatCalc921, Obra_RatCalc AS Obra_RatCalc921, ")
        ' The inner ISNULL turns a NULL value into 0. When no row matches at all, the LEFT JOIN
        ' still yields NULL, which callers cover with ISNULL(VwCalc921.Valor921, 0).
        strTemp.AppendLine("                        ISNULL(ROUND(ProvDescCalc.Valor_PDC * ISNULL( Porcentual_RatCalc, 1), 2),0) AS Valor921 ")
        ' ProvDescCalc is the closed-month payroll event table. Only its DiferencaINSSFerias rows
        ' survive the WHERE below.
        strTemp.AppendLine("                 FROM ProvDescCalc ")
        ' An INNER JOIN, so a 921 payroll row without rateio rows contributes nothing. The
        ' enclosing SELECT then sees NULL and uses 0.
        strTemp.AppendLine("                 INNER JOIN RateioCalculo ")
        ' Rateio rows are tied to the payroll row by payroll month and worker. Each 921 row
        ' therefore meets every rateio row of that month for that worker until the RateioCalcPD
        ' code filter narrows them.
        strTemp.AppendLine("                     ON RateioCalculo.DataFolha_RatCalc = ProvDescCalc.DataFolha_PDC ")
        strTemp.AppendLine("                     AND RateioCalculo.NumCapRH_RatCalc = ProvDescCalc.NumCapRH_PDC ")
        ' Also an INNER JOIN, so only rateio rows that carry an entry in RateioCalcPD pass.
        strTemp.AppendLine("                 INNER JOIN RateioCalcPD ")
        ' Each RateioCalcPD row that passes the code filter produces its own Valor921 row. Each of
        ' those rows repeats the matching outer row through the LEFT JOIN, before the caller's
        ' SELECT DISTINCT.
        strTemp.AppendLine("                     ON RateioCalcPD.NumRat_RatPdCalc = RateioCalculo.Num_RatCalc ")
        ' The 921 code becomes a literal in the view, taken from DiferencaINSSFerias.Codigo at
        ' build time.
        strTemp.AppendLine(String.Format("                WHERE ProvDescCalc.CodProvDesc_PDC     = {0} ", Me._EnProvDesc.DiferencaINSSFerias.Codigo))
        ' The same fixed process type as in the termination fragment, also hard-coded rather than
        ' passed in.
        strTemp.AppendLine(String.Format("                    AND TipoProcesso_RatCalc = {0} ", 1))
        ' This filter applies to RateioCalcPD, not ProvDescCalc. The 921 amount is prorated along
        ' the rateio rows recorded for InssFeriasFolha, while its value comes from the
        ' DiferencaINSSFerias payroll row.
        strTemp.AppendLine(String.Format("                    AND CodProvDesc_RatPdCalc = {0}", Me._EnProvDesc.InssFeriasFolha.Codigo))
        ' The alias is shared with the open-month fragment, so the caller's
        ' ISNULL(VwCalc921.Valor921, 0) reads the same way with either.
        strTemp.AppendLine("             ) AS VwCalc921   ")
        ' TabRateio.NumCapRH_RatCalc is the worker column of the enclosing closed-month rateio
        ' table. The fragment can therefore only be placed after that table's join.
        strTemp.AppendLine("          ON VwCalc921.NumCapRH_PDC921     = TabRateio.NumCapRH_RatCalc ")
        ' Company and site pair each TabRateio row only with the 921 share prorated to that same
        ' company and site.
        strTemp.AppendLine("          AND VwCalc921.Empresa_RatCalc921 = TabRateio.Empresa_RatCalc ")
        strTemp.AppendLine("          AND VwCalc921.Obra_RatCalc921    = TabRateio.Obra_RatCalc ")
        ' Matching the payroll month keeps a February 921 from being added to the same worker's
        ' March rateio rows.
        strTemp.AppendLine("          AND VwCalc921.DataFolha921       = TabRateio.DataFolha_RatCalc ")

        ' The returned text ends with a line break. The caller appends its next comment line
        ' directly after it.
        Return strTemp.ToString
    End Function
    ''' <summary>
    ''' Open-month counterpart for ProvDescCalcMes/RateioCalcMensal. It keeps the alias VwCalc921
    ''' and the Valor921 column so the caller's formula text is identical to the closed-month one.
    ''' </summary>
    Private Function RetornarJoinBusca921CalculoMes() As String
        ' Built fresh on each call. The Rubrica builder calls it once, inside the open-month
        ' pay-by-payer SELECT.
        Dim strTemp As New System.Text.StringBuilder()

        strTemp.AppendLine("  --Busca o valor do 921 rateado pela folha caso exista    ")
        ' Only the table and column names differ from the closed-month fragment (PDCM, RatCalcM,
        ' RatPdMes). The worker column is renamed NumCapRH_PDCM921 here, but callers read only
        ' Valor921, so that difference never reaches them.
        strTemp.AppendLine("  LEFT JOIN (    SELECT ProvDescCalcMes.NumCapRH_PDCM AS NumCapRH_PDCM921, ProvDescCalcMes.DataFolha_PDCM AS DataFolha921, Empresa_RatCalcM AS Empresa_RatCalc921, Obra_RatCalcM AS Obra_RatCalc921, ")
        ' Rounding is per rateio row, as in the closed-month fragment. A Valor_PDCM of 50.00 at
        ' 0.5 gives 25.00, and a NULL percentage keeps the whole 50.00.
        strTemp.AppendLine("                        ISNULL(ROUND(ProvDescCalcMes.Valor_PDCM * ISNULL( Porcentual_RatCalcM, 1), 2),0) AS Valor921 ")
        strTemp.AppendLine("                 FROM ProvDescCalcMes ")
        ' RateioCalcMensal plays the role that RateioCalculo plays in the closed-month fragment.
        ' It is tied to the payroll row by payroll month and worker in the next two lines.
        strTemp.AppendLine("                 INNER JOIN RateioCalcMensal ")
        strTemp.AppendLine("                     ON RateioCalcMensal.DataFolha_RatCalcM = ProvDescCalcMes.DataFolha_PDCM ")
        strTemp.AppendLine("                     AND RateioCalcMensal.NumCapRH_RatCalcM = ProvDescCalcMes.NumCapRH_PDCM ")
        strTemp.AppendLine("                 INNER JOIN RateioCalcPDMes ")
        ' RateioCalcPDMes names its rateio key NumRat_RatPdMes, unlike the closed-month
        ' NumRat_RatPdCalc. Its code column, CodProvDesc_RatPdMes, is the one filtered below.
        strTemp.AppendLine("                     ON RateioCalcPDMes.NumRat_RatPdMes = RateioCalcMensal.Num_RatCalcM ")
        ' The 921 code is formatted in from DiferencaINSSFerias.Codigo when the view is built.
        strTemp.AppendLine(String.Format("                WHERE ProvDescCalcMes.CodProvDesc_PDCM     = {0} ", Me._EnProvDesc.DiferencaINSSFerias.Codigo))
        ' The same fixed process type 1 as in the other two 921 fragments.
        strTemp.AppendLine(String.Format("                    AND TipoProcesso_RatCalcM = {0} ", 1))
        ' Prorates along the open-month rateio rows recorded for InssFeriasFolha, as the
        ' closed-month fragment does with RateioCalcPD.
        strTemp.AppendLine(String.Format("                    AND CodProvDesc_RatPdMes = {0}", Me._EnProvDesc.InssFeriasFolha.Codigo))
        ' Same alias as the closed-month fragment. Only one of the two fragments appears in any
        ' one SELECT, so the names never collide.
        strTemp.AppendLine("             ) AS VwCalc921   ")
        ' The enclosing open-month TabRateio must expose NumCapRH_RatCalcM, Empresa_RatCalcM,
        ' Obra_RatCalcM and DataFolha_RatCalcM. Renaming any of them there breaks this ON clause.
        strTemp.AppendLine("          ON VwCalc921.NumCapRH_PDCM921     = TabRateio.NumCapRH_RatCalcM ")
        ' Company and site keep each open-month rateio row paired only with the 921 share for the
        ' same company and site.
        strTemp.AppendLine("          AND VwCalc921.Empresa_RatCalc921 = TabRateio.Empresa_RatCalcM ")
        strTemp.AppendLine("          AND VwCalc921.Obra_RatCalc921    = TabRateio.Obra_RatCalcM ")
        ' The payroll-month match keeps one month's 921 off the rateio rows of another month.
        strTemp.AppendLine("          AND VwCalc921.DataFolha921       = TabRateio.DataFolha_RatCalcM ")

        Return strTemp.ToString
    End Function

    ''' <summary>
    ''' Builds the view text and passes it to the repository, which runs it. The header comment
    ''' block comes before CREATE VIEW in the same text.
    ''' </summary>
    Public Sub CriaViewVwContab_FeriasLiquido()
        ' A new repository is created on each call, and this method keeps no reference to it
        ' afterwards.
        Dim VwContab_FeriasLiquidoRep As New Repositorio.VwContab_FeriasLiquido
        Dim strInstCriView As String = MontaInstrucaoCriacaoViewVwContab_FeriasLiquido()
        ' This method issues no DROP of its own. The text it passes contains only comments and the
        ' CREATE VIEW statement.
        VwContab_FeriasLiquidoRep.CriaViewVwContab_FeriasLiquido(strInstCriView)
    End Sub
    ''' <summary>
    ''' Builds the CREATE VIEW text for VwContab_FeriasLiquido. It returns one Liquido = 1 row per
    ''' net vacation amount, taken from the DevolucaoAdiantamentoFerias row of ProvDescFerias. That
    ''' row exists per payroll month, so a vacation spanning two months gives two rows, each with
    ''' its own month's amount.
    ''' </summary>
    Private Function MontaInstrucaoCriacaoViewVwContab_FeriasLiquido() As String
        ' Two SELECTs joined by UNION ALL, both driven by the DevolucaoAdiantamentoFerias row of
        ' ProvDescFerias. CapRhEmpresa is matched by worker and that row's payroll month, so each
        ' month picks its branch separately. Branch 0 gives one row per net row, with company and
        ' site from Ferias and the whole Valor_PDFer. Branch 1 gives one row per RateioFerias row
        ' with TipoProcesso_RatFer = 0, taking company, site and payment date from RateioFerias.
        ' There, Valor = ROUND(Valor_PDFer × Porcentual_RatFer, 2), so 1,200.00 at 0.25 gives
        ' 300.00.
        Dim strInstCriView As String = "" _
                & "  /**************************************************************************************" & vbNewLine _
                & "  * Criação    : Pedro Lima Costa                            - 27/04/2012               *" & vbNewLine _
                & "  * Projeto    : 107023 - Versão 9.03                                                   *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Manutenção : Marcos Vieira Ramos                         - 28/06/2012               *" & vbNewLine _
                & "  * Projeto    : 113111 - Versão 9.03                                                   *" & vbNewLine _
                & "  * Alteração  : - Adicionado os campos Pessoas.cod_pes e Pessoas.nome_pes              *" & vbNewLine _
                & "  *              - Substituido o campo [Cap_Fer AS CAP] por [Cap_PDFer AS CAP].         *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Manutenção : Marcos Vieira Ramos                         - 20/08/2012               *" & vbNewLine _
                & "  * Projeto    : 116879 - Imediata interna                                              *" & vbNewLine _
                & "  * Alteração  : - Substituido o campo [Cap_PDFer AS CAP] por [Cap_Fer AS CAP].         *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Manutenção : Pedro Lima Costa                            - 21/08/2013               *" & vbNewLine _
                & "  * Projeto    : 140700 - Imediata - Versão 9.05                                        *" & vbNewLine _
                & "  * Alteração  : Verificar se o evento gera processo (Retencao_PDFer: 0 – não gera;     *" & vbNewLine _
                & "  *              1 – gera), e caso esteja configurado para gerar, porém ainda não tiver *" & vbNewLine _
                & "  *              sido gerado o mesmo (VwProvDescFerias.NumProc_PDFer = NULL), retornar  *" & vbNewLine _
                & "  *              em uma nova coluna (GeraProcessoEhEstavaVazio) o valor [1], caso       *" & vbNewLine _
                & "  *              contrário, [0], pois esse registro deverá ser desconsiderado no        *" & vbNewLine _
                & "  *              processamento da folha de pagamento caso o valor dessa nova coluna     *" & vbNewLine _
                & "  *              seja [1].                                                              *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Manutenção : Ana Beatriz Rocha                                   Data: 19/11/2014   *" & vbNewLine _
                & "  * Projeto    : 168874 - Imediata                                                      *" & vbNewLine _
                & "  * Alteração  : foi criado uma configuração que indicará se a contabilização do evento *" & vbNewLine _
                & "  * 937 será nas férias ou na folha/rescisão, neste caso, então alterei a view para esta  *" & vbNewLine _
                & "  * situação, caso a configuração esteja para ser sobre folha/rescisão, então não buscará *" & vbNewLine _
                & "  * o evento 937 nas férias                                                             *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Manutenção  : Lucas Pereira Nunes                                Data: 21/05/2015   *" & vbNewLine _
                & "  * Projeto     : 176024 - Projeto                                                      *" & vbNewLine _
                & "  * Alteração   : Alterei a View para retornar a os descontos de folha mesmo que tenha  *" & vbNewLine _
                & "  * processo com liquido zerado.                                                        *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Manutenção : Ana Beatriz Rocha                               Data: 16/09/2015       *" & vbNewLine _
                & "  * Projeto    : 199267 - Imediata                                                      *" & vbNewLine _
                & "  * Alteração  : na consulta dos descontos, estava buscando a empresa/obra pagadora da  *" & vbNewLine _
                & "  * tabela de rateio apenas quando não tiver registro na tabela de cálculo, troquei essa *" & vbNewLine _
                & "  * busca, buscando sempre a emp/obra pagadora da tabela de rateio e só buscando de cálculo*" & vbNewLine _
                & "  * se não tiver na de rateio (seriam cálculos bem antigos), assim, sempre estará coerente *" & vbNewLine _
                & "  * a emp/obra pagadora com o número do processo na busca dos descontos                  *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Manutenção : Rafael Duarte Melo                        Data: 20/10/2015   *" & vbNewLine _
                & "  * Projeto    : 199966 - Imediata                                                      *" & vbNewLine _
                & "  * Alteração  : Na configuração para contabilizar o INSS das Ferias na Folha/Rescisao  *" & vbNewLine _
                & "  * ou nas ferias, foi incluido consulta para buscar na tabela de rescisão, uma vez que *" & vbNewLine _
                & "  * quando o funcionario era demitido no mes das ferias, seu INSS não estava sendo      *" & vbNewLine _
                & "  * contabilizado.                                                                      *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Alteração  : Rafael Duarte Melo                        Data: 16/02/2016             *" & vbNewLine _
                & "  * Projeto    : 211954 - Imediata                                                      *" & vbNewLine _
                & "  * Manutenção : Foi sub-select faço JOIN entre a tabela de proventos e a tabela de     *" & vbNewLine _
                & "  * rateio, para que se os dados existirem apenas nas de provdesc ira indicar que não é *" & vbNewLine _
                & "  * da epoca do projeto rateio se existir nas de rateio ira indicar que ja é de rateio, *" & vbNewLine _
                & "  * com isso iremos pegar os valores da tabela de provdesc, porque a contabilização é o *" & vbNewLine _
                & "  * valor total pela lotação, no entanto temos que pegar os dados de pagamento(processo *" & vbNewLine _
                & "  * e empresa/obra de pagamento) pois é atraves disso que a contabilizade confirma o    *" & vbNewLine _
                & "  * pagamento, no entanto não iremos pegar todos os processos gerados para o evento     *" & vbNewLine _
                & "  * rateado iremos pegar apenas os dados do que foi gravado em provdesc, pois como      *" & vbNewLine _
                & "  * regra é, se um processo foi gerado e pago, a contabilização sera total independente *" & vbNewLine _
                & "  * se os demais estão sem processo                                                     *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Alteração  : Rafael Duarte Melo                        Data: 17/02/2016             *" & vbNewLine _
                & "  * Projeto    : 212710 - Imediata                                                      *" & vbNewLine _
                & "  * Manutenção : Essa alteração se faz necessaria para que o 921 seja contabilizado     *" & vbNewLine _
                & "  * corretamente, onde no campo Valor tenho que soma-lo ao valor do INSS(o que não era  *" & vbNewLine _
                & "  * necessario antes do projeto rateio, pois o valor do evento era o original, sem      *" & vbNewLine _
                & "  * deduzir o 921 e que com o projeto rateio, esse valor passou a ser gravado ja        *" & vbNewLine _
                & "  * deduzindo o 921, por isso preciso soma-lo.                                          *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Alteração  : Ana Beatriz Rocha                         Data: 19/05/2016             *" & vbNewLine _
                & "  * Projeto    : 166155 - Projeto 10.04 - Reintegração - Sprint 4                       *" & vbNewLine _
                & "  * Manutenção : acrescentei nova coluna na view que indicará que não é reintegração    *" & vbNewLine _
                & "  * - para ter o mesmo campo da view de calculo                                         *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Alteração  : Bruno Carvalho Freitas                    Data: 10/10/2016             *" & vbNewLine _
                & "  * Projeto    : 233512 - Imediata                                                      *" & vbNewLine _
                & "  * Manutenção : Foi acrescentado para buscar a Empresa/Obra das férias. O problema     *" & vbNewLine _
                & "  *              ocorre quando há férias em 2 meses, e o funcionário é transferido de   *" & vbNewLine _
                & "  *              empresa no segundo mês de férias. A alteração deve buscar os registros *" & vbNewLine _
                & "  *              da empresa que pagou as férias.                                        *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Alteração  : Lucas Pereira Nunes                      Data: 05/04/2017              *" & vbNewLine _
                & "  * Projeto    : 244582 - Imediata                                                      *" & vbNewLine _
                & "  * Manutenção : No trecho onde busca os eventos de 937(If blnEv937) alterei o case     *" & vbNewLine _
                & "  *              onde monta o campo GeraProcessoEhEstavaVazio, pois estava              *" & vbNewLine _
                & "  *              CASE WHEN VwProvDescCalc.Retencao_PDC = 1 AND                          *" & vbNewLine _
                & "  *              VwProvDescCalc.Retencao_PDC IS NULL e o correto seria,                 *" & vbNewLine _
                & "  *              CASE WHEN VwProvDescCalc.Retencao_PDC = 1                              *" & vbNewLine _
                & "  *              AND VwProvDescCalc.NumProc_PDC IS NULL, pois do jeito que estava,      *" & vbNewLine _
                & "  *              quando o evento 937 estava marcado para gerar processo porém o         *" & vbNewLine _
                & "  *              processo ainda não tinha sido gerado, no processamento contábil estava *" & vbNewLine _
                & "  *              buscando o valor do evento mesmo não gerado o processo, sera alterado  *" & vbNewLine _
                & "  *              os cases na busca de mes fechado, mes aberto e rescisão.               *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Alteração  : Bruno Carvalho Freitas                    Data: 11/04/2018             *" & vbNewLine _
                & "  * Projeto    : 286139 - Sprint 31 - ATV B1.002                                        *" & vbNewLine _
                & "  * Manutenção : Alterar a consulta na parte dos descontos fazendo uma sub para buscar  *" & vbNewLine _
                & "  * o MAX do RateioFerPD, pois quando há rateio entre obras e o numero do processo é    *" & vbNewLine _
                & "  * igual para ambas as obras, está duplicando os registros. Alterar inclusive as con-  *" & vbNewLine _
                & "  * sultas do 937 de INSS de férias quando parametrizado para contabilizar nas férias.  *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Alteração  : Bruno Carvalho Freitas                    Data: 12/04/2018             *" & vbNewLine _
                & "  * Projeto    : 286139 - Sprint 31 - ATV B1.005                                        *" & vbNewLine _
                & "  * Manutenção : Retirar a parte da consulta que trata os descontos, pois será criada   *" & vbNewLine _
                & "  * nova view de descontos. Adicionar alguns campos usados na tela de Analise Contábil. *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Alteração  : Igor Batista Moura                        Data: 24/07/2019             *" & vbNewLine _
                & "  * Projeto    : 319866 - Sprint 59 - ATV J1.003                                        *" & vbNewLine _
                & "  * Manutenção : View reestruturada para atender a contabilização pela emp/obra de pgto *" & vbNewLine _
                & "  * Alteração  : Igor Batista Moura                        Data: 15/10/2019             *" & vbNewLine _
                & "  * Projeto    : 339515 - Imediata 10.06                                                *" & vbNewLine _
                & "  * Manutenção : Foi adicionado o campo Complementar_res                                *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Alteração  : Igor Batista Moura                        Data: 04/12/2019             * " & vbNewLine _
                & "  * Projeto    : 346863 - Imediata 10.06                                                * " & vbNewLine _
                & "  * Manutenção : Ao fechar o balancete na Alfa Obras o Sérgio Antunes identificou que   * " & vbNewLine _
                & "  *              o valor líquido das férias estava saindo duplicado, uma vez que,       * " & vbNewLine _
                & "  *              esta aconteceu em 2 meses. Foi identificado que o valor levado estava  * " & vbNewLine _
                & "  *              sendo o do processo (para o caso das férias em dois meses, gerou-se    * " & vbNewLine _
                & "  *              apenas 1 processo com o valor total pago, ou seja, o valor líquido     * " & vbNewLine _
                & "  *              somado dos 2 meses), para a correção, deixou-se de usar                * " & vbNewLine _
                & "  *              o valor do processo passando a levar o do provdescFerias.              * " & vbNewLine _
                & "  *                                                                                     * " & vbNewLine _
                & "  *                                                                                     * " & vbNewLine _
                & "  * Alteração  : Diego Barros Farias                       Data: 27/04/2021             * " & vbNewLine _
                & "  * Projeto    : 396938 sprint 99 atv.C01.004                                           * " & vbNewLine _
                & "  * Manutenção : Acrescentado o campo DataFolhaOriginal.                                * " & vbNewLine _
                & "  *                                                                                     * " & vbNewLine _
                & "  * Alteração  : Bruno Carvalho Freitas                    Data: 02/09/2021             * " & vbNewLine _
                & "  * Projeto    : 406571 Imediata                                                        * " & vbNewLine _
                & "  * Manutenção : Acrescentado o percentual no valor e valor_Pag para empresa contab = 1.* " & vbNewLine _
                & "  *                                                                                     * " & vbNewLine _
                & "  * Alteração  : Igor Batista Moura     Data:  27/03/2023                               *" & vbNewLine _
                & "  * Projeto    : 460853 - Sprint SPT19 Atv: B4.003                                      *" & vbNewLine _
                & "  * Manutenção : Eliminado os campos de Empresa e Obra de contabilização                *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * OBJETIVO   : Consultar os valores (bruto - Liquido = 0 e líquido - Liquido = 1)     *" & vbNewLine _
                & "  *              dos proventos e descontos da Folha Férias para utilização no           *" & vbNewLine _
                & "  *              processamento/auditoria fiscal.                                        *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Parâmetros :                                                                        *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine _
                & "  * Observação : UTILIZADA no método MontaConsultaLancFiscalFolha                       *" & vbNewLine _
                & "  **************************************************************************************/" & vbNewLine _
                 _
                & "CREATE VIEW [dbo].[VwContab_FeriasLiquido]" & vbNewLine _
                & "AS" & vbNewLine _
                & "   /*** Buscando os valores líquidos (Liquido = 1). ***/" & vbNewLine _
                & "SELECT 1                       AS Liquido, " & vbNewLine _
                & "       Empresa_Fer             AS EmpresaLot, " & vbNewLine _
                & "       Empresa_Fer             AS EmpresaPagamento," & vbNewLine _
                & "       EmpresaProc_Fer         AS EmpresaProc, " & vbNewLine _
                & "       Obra_Fer                AS ObraLot, " & vbNewLine _
                & "       Obra_Fer                AS ObraPagamento," & vbNewLine _
                & "       ObraProc_Fer            AS ObraProc, " & vbNewLine _
                & "       DataFolha_PDFer         AS DataFolha, " & vbNewLine _
                & "       DataFolha_PDFer         AS DataFolhaOriginal, " & vbNewLine _
                & "       'Férias'                AS TipoFolha, " & vbNewLine _
                & "       Valor_PDFer             AS Valor, " & vbNewLine _
                & "       Valor_PDFer             AS Valor_Pag, " & vbNewLine _
                & "       Cap_Fer                 AS CAP, " & vbNewLine _
                & "       CAST(NULL AS CHAR)      AS Tipo_PD, " & vbNewLine _
                & "       CAST(NULL AS BIT)       AS Retencao_PD, " & vbNewLine _
                & "       CAST(NULL AS SMALLINT)  AS CodProvDesc, " & vbNewLine _
                & "       Ferias.NumProc_Fer      AS NumProc, " & vbNewLine _
                & "       Pessoas.cod_pes," & vbNewLine _
                & "       Pessoas.nome_pes, " & vbNewLine _
                & "       0                       AS Reintegrado, " & vbNewLine _
                & "       0                       AS GeraProcessoEhEstavaVazio, " & vbNewLine _
                & "       'Férias'                AS Tipo," & vbNewLine _
                & "       9                       AS Ord, " & vbNewLine _
                & "       CAP.Desc_cger           AS DescCap, " & vbNewLine _
                & "       DataPgto_Fer            AS DataPgto, " & vbNewLine _
                & "       NumCapRH_Fer            AS NumCapRH, " & vbNewLine _
                & "       NumFer_Fer              AS NumResFer, " & vbNewLine _
                & "       DataAnoAq_Fer           AS DataAnoAqFerias, " & vbNewLine _
                & "       CAST(NULL AS DATETIME)  AS DataRetorno, " & vbNewLine _
                & "       CAST(NULL AS INT)       AS NumReintegracao, " & vbNewLine _
                & "       CAST(NULL AS DATETIME)  AS DataRescisao, " & vbNewLine _
                & "       CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbNewLine _
                & "FROM   Ferias " & vbNewLine _
                & "       /* Faço esse INNER JOIN devido ao valor líquido (CodProvDesc_PDFer = 262) das férias, já proporcional, estar nessa tabela. */ " & vbNewLine _
                & "       INNER JOIN ProvDescFerias " & vbNewLine _
                & "            ON  ProvDescFerias.NumCapRH_PDFer = Ferias.NumCapRH_Fer " & vbNewLine _
                & "            AND ProvDescFerias.NumFer_PDFer = Ferias.NumFer_Fer " & vbNewLine _
                & "            AND ProvDescFerias.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer " & vbNewLine _
                & String.Format("            AND ProvDescFerias.CodProvDesc_PDFer = {0}", Me._EnProvDesc.DevolucaoAdiantamentoFerias.Codigo) & vbNewLine _
                & "       INNER JOIN CapRhEmpresa " & vbNewLine _
                & "            ON  CapRhEmpresa.NumCapRh_CapEmp = ProvDescFerias.NumCapRH_PDFer " & vbNewLine _
                & "            AND CapRhEmpresa.DataFolha_CapEmp = ProvDescFerias.DataFolha_PDFer " & vbNewLine _
                & "                /* 262 - Dev. Adiantamento Férias --> Este evento é exatamente o Valor Líquido das férias (já proporcional " & vbNewLine _
                & "                quando as férias abrangem mais de um mês), pois o mesmo é utilizado na Folha mensal (Ordenados e salários). */ " & vbNewLine _
                & "       INNER JOIN CapacitacaoRH " & vbNewLine _
                & "            ON  CapacitacaoRH.Num_CapRH = Ferias.NumCapRH_Fer " & vbNewLine _
                & "       INNER JOIN Pessoas " & vbNewLine _
                & "            ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbNewLine _
                & "       LEFT JOIN CAP " & vbNewLine _
                & "            ON  CAP.Codigo_cger = Ferias.CAP_Fer " & vbNewLine _
                & "WHERE  CapRhEmpresa.ContabilizaPagadora_CapEmp = 0 " & vbNewLine _
                & "UNION ALL" & vbNewLine _
                & "SELECT 1                       AS Liquido, " & vbNewLine _
                & "       Empresa_Fer             AS EmpresaLot, " & vbNewLine _
                & "       Empresa_RatFer          AS EmpresaPagamento," & vbNewLine _
                & "       CASE WHEN NumProc_RatFer IS NULL THEN NULL ELSE Empresa_RatFer END AS EmpresaProc," & vbNewLine _
                & "       Obra_Fer                AS ObraLot, " & vbNewLine _
                & "       Obra_RatFer             AS ObraPagamento," & vbNewLine _
                & "       CASE WHEN NumProc_RatFer IS NULL THEN NULL ELSE Obra_RatFer END AS ObraProc," & vbNewLine _
                & "       DataFolha_PDFer         AS DataFolha, " & vbNewLine _
                & "       DataFolha_PDFer         AS DataFolhaOriginal, " & vbNewLine _
                & "       'Férias'                AS TipoFolha, " & vbNewLine _
                & "       ROUND(Valor_PDFer * Porcentual_RatFer, 2) AS Valor, " & vbNewLine _
                & "       ROUND(Valor_PDFer * Porcentual_RatFer, 2) AS Valor_Pag, " & vbNewLine _
                & "       Cap_Fer                 AS CAP, " & vbNewLine _
                & "       CAST(NULL AS CHAR)      AS Tipo_PD, " & vbNewLine _
                & "       CAST(NULL AS BIT)       AS Retencao_PD, " & vbNewLine _
                & "       CAST(NULL AS SMALLINT)  AS CodProvDesc, " & vbNewLine _
                & "       NumProc_RatFer          AS NumProc, " & vbNewLine _
                & "       Pessoas.cod_pes, " & vbNewLine _
                & "       Pessoas.nome_pes, " & vbNewLine _
                & "       0                       AS Reintegrado, " & vbNewLine _
                & "       0                       AS GeraProcessoEhEstavaVazio, " & vbNewLine _
                & "       'Férias'                AS Tipo, " & vbNewLine _
                & "       9                       AS Ord," & vbNewLine _
                & "       CAP.Desc_cger           AS DescCap, " & vbNewLine _
                & "       DataPgto_RatFer         AS DataPgto, " & vbNewLine _
                & "       NumCapRH_Fer            AS NumCapRH, " & vbNewLine _
                & "       NumFer_Fer              AS NumResFer, " & vbNewLine _
                & "       DataAnoAq_Fer           AS DataAnoAqFerias, " & vbNewLine _
                & "       CAST(NULL AS DATETIME)  AS DataRetorno, " & vbNewLine _
                & "       CAST(NULL AS INT)       AS NumReintegracao, " & vbNewLine _
                & "       CAST(NULL AS DATETIME)  AS DataRescisao, " & vbNewLine _
                & "       CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbNewLine _
                & "FROM   Ferias " & vbNewLine _
                & "       /* Faço esse INNER JOIN devido ao valor líquido (CodProvDesc_PDFer = 262) das férias, já proporcional, estar nessa tabela. */ " & vbNewLine _
                & "       INNER JOIN ProvDescFerias " & vbNewLine _
                & "            ON  ProvDescFerias.NumCapRH_PDFer = Ferias.NumCapRH_Fer " & vbNewLine _
                & "            AND ProvDescFerias.NumFer_PDFer = Ferias.NumFer_Fer " & vbNewLine _
                & "            AND ProvDescFerias.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer " & vbNewLine _
                & String.Format("           AND ProvDescFerias.CodProvDesc_PDFer = {0}", Me._EnProvDesc.DevolucaoAdiantamentoFerias.Codigo) & vbNewLine _
                & "INNER JOIN RateioFerias " & vbNewLine _
                & "            ON  RateioFerias.DataAnoAq_RatFer = Ferias.DataAnoAq_Fer " & vbNewLine _
                & "            AND RateioFerias.NumCapRH_RatFer = Ferias.NumCapRH_Fer " & vbNewLine _
                & "            AND RateioFerias.NumFer_RatFer = Ferias.NumFer_Fer " & vbNewLine _
                & "       INNER JOIN CapRhEmpresa " & vbNewLine _
                & "            ON  CapRhEmpresa.NumCapRh_CapEmp = ProvDescFerias.NumCapRH_PDFer " & vbNewLine _
                & "            AND CapRhEmpresa.DataFolha_CapEmp = ProvDescFerias.DataFolha_PDFer " & vbNewLine _
                & "                /* 262 - Dev. Adiantamento Férias --> Este evento é exatamente o Valor Líquido das férias (já proporcional " & vbNewLine _
                & "                quando as férias abrangem mais de um mês), pois o mesmo é utilizado na Folha mensal (Ordenados e salários). */ " & vbNewLine _
                & "       INNER JOIN CapacitacaoRH " & vbNewLine _
                & "            ON  CapacitacaoRH.Num_CapRH = Ferias.NumCapRH_Fer " & vbNewLine _
                & "       INNER JOIN Pessoas " & vbNewLine _
                & "            ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbNewLine _
                & "       LEFT JOIN CAP " & vbNewLine _
                & "            ON  CAP.Codigo_cger = Ferias.CAP_Fer " & vbNewLine _
                & "WHERE  CapRhEmpresa.ContabilizaPagadora_CapEmp = 1 " & vbNewLine _
                & "       AND TipoProcesso_RatFer = 0"

        ' Both SELECTs must list the same number of columns, in the same order and with compatible
        ' types, because UNION ALL pairs columns by position. Casts such as CAST(NULL AS SMALLINT)
        ' AS CodProvDesc give a type to columns that hold no value in this view. In branch 1, a
        ' NULL Porcentual_RatFer makes both Valor and Valor_Pag NULL, since no ISNULL wraps it.
        Return strInstCriView
    End Function
    ''' <summary>
    ''' Builds the view text and passes it to the repository. The setting that decides whether the
    ''' InssFeriasFolha rows are included is read during this call.
    ''' </summary>
    Public Sub CriaViewVwContab_FeriasRubrica()
        ' A new repository is created on each call, as for the net view.
        Dim VwContab_FeriasRubricaRep As New Repositorio.VwContab_FeriasRubrica
        ' Building reads the fixed-event list and the configuration setting before the repository
        ' receives anything. If either helper throws, this call sends nothing to the database.
        Dim strInstCriView As String = MontaInstrucaoCriacaoViewVwContab_FeriasRubrica()
        ' The text sent has the same layout as the net view, a comment header followed by CREATE
        ' VIEW.
        VwContab_FeriasRubricaRep.CriaViewVwContab_FeriasRubrica(strInstCriView)
    End Sub
    ''' <summary>
    ''' Builds the CREATE VIEW text for VwContab_FeriasRubrica: pay-by-assignment events,
    ''' pay-by-payer retention events, pay-by-payer non-retention events, and optionally the
    ''' InssFeriasFolha rows from closed-month payroll, open-month payroll and termination. All rows
    ''' have Liquido = 0 and Ord = 10.
    ''' </summary>
    Private Function MontaInstrucaoCriacaoViewVwContab_FeriasRubrica() As String
        ' The setting is read once while the text is built, not when the view is queried. A later
        ' change to it has no effect until the view is created again.
        Dim blnEv937 As Boolean = Me._Ev937ContabilizadoPelaNaFolha
        ' Read once and placed in all three event SELECTs, so the same fixed-event codes are left
        ' out of each branch.
        Dim strIn As String = Me._EventosFixosTipoNaoProcEveFerias

        ' These fragments form the comment header kept with the view text. Editing them does not
        ' change which rows the view returns.
        Dim strView0 As String = "" _
                  & "  /**************************************************************************************" & vbNewLine _
                  & "  * Criação    : Bruno Carvalho Freitas                           Data: 13/04/2018      *" & vbNewLine _
                  & "  * Projeto    : 286139 - Sprint 31 - ATV B1.006                                        *" & vbNewLine _
                  & "  *                                                                                     *" & vbNewLine

        ' No fragments named strView1 or strView2 exist. strView01 and strView02 come right after
        ' strView0 only because the concatenation line lists them there, and that line alone
        ' decides where each fragment appears.
        Dim strView01 As String = "" _
                & "  * Alteração  : Bruno Carvalho Freitas                    Data: 20/04/2018             *" & vbNewLine _
                & "  * Projeto    : 286139 - Sprint 31 - Bug 188080                                        *" & vbNewLine _
                & "  * Manutenção : Criar uma nova coluna para NumProc na view, pois a tela de análise con-*" & vbNewLine _
                & "  * tábil não pode considerar o numProc do cálculo quando o ProvDesc tiver Retencao_PD=0*" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine

        ' Each fragment ends with vbNewLine, so the next fragment starts on a new line inside the
        ' same comment block.
        Dim strView02 As String = "" _
                & "  * Alteração  : Bruno Carvalho Freitas                    Data: 15/08/2018             *" & vbNewLine _
                & "  * Projeto    : 298099 - Imediata 10.06                                                *" & vbNewLine _
                & "  * Manutenção : Corrigir a parte da consulta que busca o MAX(NumRat) passando a consi- *" & vbNewLine _
                & "  * derar o NumCapRH no group by pois estava buscando NumRat de outros funcionários     *" & vbNewLine _
                & "  * fazendo com não não trouxesse o registro de rateio.                                 *" & vbNewLine _
                & "  *                                                                                     *" & vbNewLine

        Dim strView3 As String = "" _
              & "  * Alteração  : Igor Batista Moura                        Data: 22/07/2019             *" & vbNewLine _
              & "  * Projeto    : 319866 - Sprint 59 - ATV J1.002                                        *" & vbNewLine _
              & "  * Projeto    : 319866 - Sprint 59                                                     *" & vbNewLine _
              & "  * Manutenção : atv: J1.002 => Foi alterado o nome da view para VwContab_FeriasRubrica *" & vbNewLine _
              & "  *              atv: J1.004 => View reestruturada para atender a contabilização pela   *" & vbNewLine _
              & "  *                             emp/obra de pgto                                        *" & vbNewLine _
              & "  *                                                                                     *" & vbNewLine

        Dim strView4 As String = "" _
             & "  * Alteração  : Igor Batista Moura                        Data: 21/08/2019             *" & vbNewLine _
             & "  * Projeto    : 319866_Performance - Sprint 59 - ATV: U1.02.01                         *" & vbNewLine _
             & "  * Manutenção : Eliminado join das vwProvDesc por ter ficado obsoletas neste local     *" & vbNewLine _
             & "  *                                                                                     *" & vbNewLine

        Dim strView5 As String = "" _
             & "  * Alteração  : Igor Batista Moura                        Data: 15/10/2019             *" & vbNewLine _
             & "  * Projeto    : 339515 - Imediata 10.06                                                *" & vbNewLine _
             & "  * Manutenção : Foi adicionado o campo Complementar_res                                *" & vbNewLine _
             & "  *                                                                                     *" & vbNewLine

        Dim strView6 As String = "" _
             & "  * Alteração  : Igor Batista Moura                        Data: 03/12/2019             *" & vbNewLine _
             & "  * Projeto    : 346863 - Imediata 10.06                                                *" & vbNewLine _
             & "  * Manutenção : Alteração da devolução de ValorProcesso_RatFer para Valor_RatPdFer     *" & vbNewLine _
             & "  *                                                                                     *" & vbNewLine

        Dim strView7 As String = "" _
             & "  * Alteração  : Bruno Carvalho Freitas                    Data: 14/02/2020             * " & vbNewLine _
             & "  * Projeto    : 340157 - Imediata/Projeto 10.06                                        * " & vbNewLine _
             & "  * Manutenção : Corrigir o valor do pagamento quando há 2 férias com períodos          * " & vbNewLine _
             & "  *              aquisitivos diferentes no mesmo mês.                                   * " & vbNewLine _
             & "  *                                                                                     * " & vbNewLine _
             & "  *                                                                                     * " & vbNewLine _
             & "  * Alteração  : Diego Barros Farias                       Data: 27/04/2021             * " & vbNewLine _
             & "  * Projeto    : 396938 sprint 99 atv.C01.004                                           * " & vbNewLine _
             & "  * Manutenção : Acrescentado o campo DataFolhaOriginal.                                * " & vbNewLine _
             & "  *                                                                                     * " & vbNewLine

        Dim strView8 As String = "" _
             & "  * Alteração  : Diego Barros Farias                       Data: 15/05/2022             * " & vbNewLine _
             & "  * Projeto    : 429438 - Sprint 149 - B07.001                                          * " & vbNewLine _
             & "  * Manutenção : Substituída a rubrica 937 pela representativa 3937 (InssFeriasFolha)   * " & vbNewLine _
             & "  *              Implementado De-Para para Inner com ProvDescFerias onde se faz filtro  * " & vbNewLine _
             & "  *              com outra tabela ProvDesc onde são gravadas rubricas representativas   * " & vbNewLine _
             & "  *                                                                                     * " & vbNewLine

        Dim strView81 As String = "" _
             & "  * Alteração  : Diego Barros Farias                       Data: 06/06/2022             * " & vbNewLine _
             & "  * Projeto    : BUG 292915                                                             * " & vbNewLine _
             & "  * Manutenção : Removida a rubrica 3937 (InssFeriasFolha) para campo da ProvDescFerias * " & vbNewLine _
             & "  *              Adicionado De-Para para Inner com ProvDescFerias onde se faz filtro    * " & vbNewLine _
             & "  *              com outra tabela ProvDesc onde são gravadas rubricas representativas e * " & vbNewLine _
             & "  *              e ainda não tinha sido feito.                                          * " & vbNewLine _
             & "  *                                                                                     * " & vbNewLine

        Dim strView82 As String = "" _
             & "  * Alteração  : Diego Barros Farias                       Data: 30/06/2022             * " & vbNewLine _
             & "  * Projeto    : 412524 - Sprint 154 - B05.001                                          * " & vbNewLine _
             & "  * Manutenção : Alterado o retorno da rubrica 3937, p/ o campo Valor nas sub-consultas * " & vbNewLine _
             & "  *              c/ rateio, passando a retornar de forma coerente com o campo Valor_Pag * " & vbNewLine _
             & "  *              e adicionado busca do 921 na consulta do 3937 na rescisão p/ calcular  * " & vbNewLine _
             & "  *              o 3937 corretamente.                                                   * " & vbNewLine _
             & "  *                                                                                     * " & vbNewLine

        Dim strView83 As String = "" _
             & "  * Alteração  : Diego Barros Farias                       Data: 01/07/2022             * " & vbNewLine _
             & "  * Projeto    : 412524 - Sprint 154 - B05.003                                          * " & vbNewLine _
             & "  * Manutenção : Ajustado De-Para na busca da rubrica 3937 para que seja específico 937 * " & vbNewLine _
             & "  *                                                                                     * " & vbNewLine

        Dim strView84 As String = "" _
             & "  * Alteração  : Bruno Carvalho Freitas                    Data: 07/07/2022             * " & vbNewLine _
             & "  * Projeto    : 412524 - Sprint 154 - Bug 295222                                       * " & vbNewLine _
             & "  * Manutenção : Corrigir a soma da rubrica 921 quando INSS nas férias e utilizado o    * " & vbNewLine _
             & "  *              rateio (empresa contab).                                               * " & vbNewLine _
             & "  *                                                                                     * " & vbNewLine

        ' The header text is the same whatever the configuration setting says. Only strSelectSql4
        ' depends on the setting.
        Dim strView9 As String = "" _
             & "  * Alteração  : Igor Batista Moura     Data:  27/03/2023                               * " & vbNewLine _
             & "  * Projeto    : 460853 - Sprint SPT19 Atv: B4.003                                      * " & vbNewLine _
             & "  * Manutenção : Eliminado os campos de Empresa e Obra de contabilização                * " & vbNewLine _
             & "  *                                                                                     * " & vbNewLine


        Dim strView10 As String = "" _
            & "  * Alteração  : Fernanda Castro Lopes                     Data: 16/04/2024             * " & vbNewLine _
            & "  * Projeto    : 500961 - Imediata 10.06                                                * " & vbNewLine _
            & "  * Manutenção : Corrigir o valor do pagamento quando há 2 férias com períodos          * " & vbNewLine _
            & "  *              aquisitivos diferentes no mesmo mês quando o cadastrado do funcionário * " & vbNewLine _
            & "  *              a configuração contabilizar cálculos pela(s) empresa(s)/obra(s) de     * " & vbNewLine _
            & "  *              pagamento estiver estar marcado.                                       * " & vbNewLine _
            & "  *                                                                                     * " & vbNewLine

        Dim strView11 As String = "" _
            & "  * Alteração  : Bruno Carvalho Freitas                    Data: 12/06/2024             * " & vbNewLine _
            & "  * Projeto    : 503862 - Imediata 10.06                                                * " & vbNewLine _
            & "  * Manutenção : A rubrica 921 deve ser multiplicada por *(1), pois como é um provento  * " & vbNewLine _
            & "  *              deve abater o valor do INSS, sendo uma devolução do cálculo nas férias.* " & vbNewLine _
            & "  *              Padronizar as colunas Valor e Valor_pag, conforme é feito na consulta  * " & vbNewLine _
            & "  *              ContabilizaPagadora = 1. Para ContablilizaPagadora=0 as colunas estão  * " & vbNewLine _
            & "  *                                                                                     * " & vbNewLine

        Dim strView12 As String = "" _
            & "  * Alteração  : Fernanda Castro Lopes                     Data: 23/07/2024             * " & vbNewLine _
            & "  * Projeto    : 510278 - Imediata 10.06                                                * " & vbNewLine _
            & "  * Manutenção : - Desfazendo a alteração da imediata 503862, pois a solução ficou      * " & vbNewLine _
            & "  *                errada. E aplicando a seguinte regra:                                * " & vbNewLine _
            & "  *                    --Contabilização INSS pela emp/obra pagadora                     * " & vbNewLine _
            & "  *                         Valor será o valor bruto                                    * " & vbNewLine _
            & "  *                            (Valor pago rateio calculo + valor da dif. de férias)    * " & vbNewLine _
            & "  *                               = > (3937 = 3937(Tab. Rateio) + 921)                  * " & vbNewLine _
            & "  *                         Valor pago será o valor líquido                             * " & vbNewLine _
            & "  *                            = > 3937(Tab. Rateio)                                    * " & vbNewLine _
            & "  *                    --Contabilização INSS pela emp/obra lotação                      * " & vbNewLine _
            & "  *                         Valor será o valor bruto                                    * " & vbNewLine _
            & "  *                            = > 3937(Tab. férias)                                    * " & vbNewLine _
            & "  *                         Valor pago será retirado o valor da dif. férias do INSS     * " & vbNewLine _
            & "  *                               = > 3937 = 3937(Tab. Rateio) - 921                    * " & vbNewLine _
            & "  *                     **Na provisão contabiliza o 3937(valor bruto) e 921             * " & vbNewLine _
            & "  *                     **Na baixa contabiliza o 3937(valor líquido)                    * " & vbNewLine _
            & "  *                                                                                     * " & vbNewLine

        Dim strView13 As String = "" _
            & "  * Alteração  : Fernanda Castro Lopes                     Data: 07/08/2024             * " & vbNewLine _
            & "  * Projeto    : 512363 - Imediata 10.06                                                * " & vbNewLine _
            & "  * Manutenção : Corrigir o valor da provisão quando há 2 férias com períodos           * " & vbNewLine _
            & "  *              aquisitivos diferentes no mesmo mês quando o cadastrado do funcionário * " & vbNewLine _
            & "  *              a configuração contabilizar cálculos pela(s) empresa(s)/obra(s) de     * " & vbNewLine _
            & "  *              pagamento estiver estar marcado. Essa correção foi feito na folha      * " & vbNewLine _
            & "  *              e na rescisão(sem cálculo de folha gerado).                            * " & vbNewLine _
            & "  *                                                                                     *" & vbNewLine

        Dim strView14 As String = "" _
            & "  * Alteração  : Bruno Carvalho Freitas                    Data: 03/12/2024             *" & vbNewLine _
            & "  * Projeto    : 521476 - Imediata 10.06                                                *" & vbNewLine _
            & "  * Manutenção : Alterar o filtro das rubricas informativas para IN ('I','T')           *" & vbNewLine

        Dim strView15 As String = "" _
             & "  *                                                                                     *" & vbNewLine _
             & "  * OBJETIVO   : Consultar valores dos descontos do cálculo de Férias para utilização   *" & vbNewLine _
             & "  *              no processamento/auditoria fiscal/análise contábil.                    *" & vbNewLine _
             & "  *                                                                                     *" & vbNewLine _
             & "  * Parâmetros :                                                                        *" & vbNewLine _
             & "  *                                                                                     *" & vbNewLine _
             & "  * Observação : UTILIZADA no método MontaConsultaLancFiscalFolha                       *" & vbNewLine _
             & "  **************************************************************************************/" & vbNewLine _
             & "CREATE VIEW [dbo].[VwContab_FeriasRubrica]" & vbNewLine _
             & "AS" & vbNewLine

        ' strView15 must stay last: it ends with "CREATE VIEW ... AS", and the SELECT text is
        ' appended right after it. The earlier fragments are comment text only and do not change
        ' the query.
        Dim strSql As String = strView0 + strView01 + strView02 + strView3 + strView4 + strView5 + strView6 + strView7 + strView8 + strView81 + strView82 + strView83 + strView84 + strView9 + strView10 + strView11 + strView12 + strView13 + strView14 + strView15

        ' Pay-by-assignment rows use the full Valor_PDFer with deductions ('D') negated. Example:
        ' a deduction of 150.00 becomes -150.00 in both Valor and Valor_Pag. Company and site of
        ' assignment and of payment are both taken from Ferias.
        Dim strSelectSql1 As String = "" _
                & "/*** Buscando os valores brutos (Liquido = 0). ***/ " & vbNewLine _
                & "   SELECT 0 AS Liquido, Empresa_Fer AS EmpresaLot, Empresa_Fer AS EmpresaPagamento," _
                & "CASE WHEN Retencao_PDFer = 1 THEN CASE WHEN VwProvDescFeriasRetencao.NumProc_RatFer IS NULL THEN NULL ELSE VwProvDescFeriasRetencao.Empresa_RatFer END " _
                & "ELSE Ferias.EmpresaProc_Fer END AS EmpresaProc," & vbNewLine _
                & "   Obra_Fer AS ObraLot, Obra_Fer AS ObraPagamento, CASE WHEN Retencao_PDFer = 1 THEN CASE WHEN VwProvDescFeriasRetencao.NumProc_RatFer IS NULL THEN NULL ELSE VwProvDescFeriasRetencao.Obra_RatFer " _
                & " END ELSE Ferias.ObraProc_Fer END AS ObraProc," & vbNewLine _
                & "   DataFolha_PDFer AS DataFolha, DataFolha_PDFer AS DataFolhaOriginal, 'Férias' AS TipoFolha, " & vbNewLine _
                & "   CASE WHEN VwProvDescFeriasRetencao.CredDeb_PDFer = 'D' THEN Valor_PDFer * (-1)  " _
                & "ELSE Valor_PDFer END AS Valor," & vbNewLine _
                & "   CASE WHEN VwProvDescFeriasRetencao.CredDeb_PDFer = 'D' THEN Valor_PDFer * (-1)  " _
                & "ELSE Valor_PDFer END AS Valor_Pag," & vbNewLine _
                & "   Cap_PDFer AS CAP, VwProvDescFeriasRetencao.CredDeb_PDFer AS Tipo_PD," & vbNewLine _
                & "   Retencao_PDFer as Retencao_PD, CodProvDesc_PDFer AS CodProvDesc," & vbNewLine _
                & "   ISNULL(VwProvDescFeriasRetencao.NumProc_RatFer, Ferias.NumProc_Fer) AS NumProc, VwProvDescFeriasRetencao.NumProc_RatFer AS NumProcPDC, Pessoas.cod_pes, Pessoas.nome_pes, 0 AS Reintegrado, " & vbNewLine _
                & "   CASE WHEN Retencao_PDFer = 1 AND VwProvDescFeriasRetencao.NumProc_RatFer IS NULL THEN 1 ELSE 0 END AS GeraProcessoEhEstavaVazio, 'Proventos e Descontos - Férias' AS Tipo, 10 AS Ord, CAP.Desc_cger AS DescCap, DataPgto_PDFer AS DataPgto,  " & vbNewLine _
                & "   NumCapRH_Fer AS NumCapRH, NumFer_Fer AS NumResFer, DataAnoAq_Fer AS DataAnoAqFerias, CAST(NULL AS DATETIME) AS DataRetorno, CAST(NULL AS INT) AS NumReintegracao, CAST(NULL AS DATETIME) AS DataRescisao, " & vbNewLine _
                & "   CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbNewLine _
                & "   FROM Ferias " & vbNewLine _
                & "   INNER JOIN (SELECT PDF.*, Empresa_RatFer, Obra_RatFer, NumProc_RatFer FROM ProvDescFerias PDF  " & vbNewLine _
                & "               LEFT JOIN(SELECT Empresa_RatFer, Obra_RatFer, NumProc_RatFer, DataFolha_RatPdFer, CodProvDesc_Proc,  " & vbNewLine _
                & "                         NumCapRH_RatFer, DataAnoAq_RatPdFer, NumFer_RatPdFer  " & vbNewLine _
                & "                         FROM RateioFerias  " & vbNewLine _
                & "                         INNER JOIN(/*Foi necessário fazer uma sub para obter o maior ID do RateioDecTerPD para que possa considerar apenas um registro de rateio do processo */   " & vbNewLine _
                & "                                   SELECT MAX(RateioFerPD.NumRat_RatPdFer) AS NumRat_Proc, PDF2.CodProvDesc_PDFer AS CodProvDesc_Proc, " & vbNewLine _
                & "                                   RateioFerPD.DataFolha_RatPdFer, RateioFerPD.NumCapRH_RatPdFer, RateioFerPD.DataAnoAq_RatPdFer, RateioFerPD.NumFer_RatPdFer FROM RateioFerPD  " & vbNewLine _
                & "                                   INNER JOIN RateioFerias ON RateioFerias.Num_RatFer = RateioFerPD.NumRat_RatPdFer  " & vbNewLine _
                & "                                   INNER JOIN ProvDescFerias PDF2 ON PDF2.CodProvDesc_PDFer = RateioFerPD.CodProvDesc_RatPdFer  " & vbNewLine _
                & "                               AND RateioFerias.NumCapRH_RatFer = PDF2.NumCapRH_PDFer AND RateioFerPD.DataFolha_RatPdFer = PDF2.DataFolha_PDFer" & vbNewLine _
                & "                               AND RateioFerias.NumProc_RatFer = PDF2.NumProc_PDFer  " & vbNewLine _
                & "                                   GROUP BY PDF2.CodProvDesc_PDFer, RateioFerPD.DataFolha_RatPdFer, RateioFerPD.NumCapRH_RatPdFer, RateioFerPD.DataAnoAq_RatPdFer, RateioFerPD.DataFolha_RatPdFer, RateioFerPD.NumFer_RatPdFer  " & vbNewLine _
                & "                                   ) AS RatProc ON RatProc.NumRat_Proc = RateioFerias.Num_RatFer  " & vbNewLine _
                & "                         ) AS Rateio ON PDF.DataFolha_PDFer = Rateio.DataFolha_RatPdFer  " & vbNewLine _
                & "               AND PDF.NumCapRH_PDFer = Rateio.NumCapRH_RatFer " & vbNewLine _
                & "               AND PDF.CodProvDesc_PDFer = Rateio.CodProvDesc_Proc  " & vbNewLine _
                & "               AND PDF.DataAnoAq_PDFer = Rateio.DataAnoAq_RatPdFer  " & vbNewLine _
                & "               AND PDF.NumFer_PDFer = Rateio.NumFer_RatPdFer  " & vbNewLine _
                & "               AND PDF.NumProc_PDFer = Rateio.NumProc_RatFer  " & vbNewLine _
                & "               WHERE PDF.CredDeb_PDFer NOT IN ('I', 'T')  " & vbNewLine _
                & "               ) AS VwProvDescFeriasRetencao ON VwProvDescFeriasRetencao.NumCapRH_PDFer = Ferias.NumCapRH_Fer " & vbNewLine _
                & "   AND VwProvDescFeriasRetencao.NumFer_PDFer = Ferias.NumFer_Fer " & vbNewLine _
                & "   AND VwProvDescFeriasRetencao.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer " & vbNewLine _
                & "   AND VwProvDescFeriasRetencao.CodProvDesc_PDFer NOT IN (" & strIn & ")" & vbNewLine _
                & "   INNER JOIN CapRhEmpresa " & vbNewLine _
                & "        ON VwProvDescFeriasRetencao.NumCapRH_PDFer  = CapRhEmpresa.NumCapRh_CapEmp " & vbNewLine _
                & "       AND VwProvDescFeriasRetencao.DataFolha_PDFer = CapRhEmpresa.DataFolha_CapEmp " & vbNewLine _
                & "      /* 165 - Gozo de Férias --> Este evento é de quantidade e portanto não deve ser considerado  " & vbNewLine _
                & "      262 - Dev. Adiantamento Férias --> Este evento é exatamente o Valor Líquido das férias (já proporcional  " & vbNewLine _
                & "      quando as férias abrangem mais de um mês), pois o mesmo é utilizado na Folha mensal (Ordenados e salários). */ " & vbNewLine _
                & "   INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = Ferias.NumCapRH_Fer " & vbNewLine _
                & "   INNER JOIN Pessoas ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbNewLine _
                & "   LEFT JOIN CAP ON CAP.Codigo_cger = VwProvDescFeriasRetencao.Cap_PDFer" & vbNewLine _
                & "WHERE ContabilizaPagadora_CapEmp = 0 " & vbNewLine _
                & "UNION ALL" & vbNewLine

        ' Pay-by-payer retention events (Retencao_PDFer = 1) take their value from Valor_RatPdFer,
        ' one row per RateioFerPD row, with deductions ('D') negated. Valor and Valor_Pag are
        ' equal. The INNER JOIN drops retention events that have no RateioFerPD row.
        Dim strSelectSql2 As String = "" _
                & "/* Eventos que são de retenção*/ " & vbNewLine _
                & "   SELECT 0 AS Liquido, Empresa_Fer AS EmpresaLot, Empresa_RatFer AS EmpresaPagamento, CASE WHEN VwProvDescFeriasRetencao.NumProc_RatFer IS NULL THEN NULL ELSE VwProvDescFeriasRetencao.Empresa_RatFer END AS EmpresaProc," & vbNewLine _
                & "   Obra_Fer AS ObraLot, Obra_RatFer AS ObraPagamento, CASE WHEN VwProvDescFeriasRetencao.NumProc_RatFer IS NULL THEN NULL ELSE VwProvDescFeriasRetencao.Obra_RatFer END AS ObraProc," & vbNewLine _
                & "   DataFolha_PDFer AS DataFolha, DataFolha_PDFer AS DataFolhaOriginal, 'Férias' AS TipoFolha, " & vbNewLine _
                & "   CASE WHEN VwProvDescFeriasRetencao.CredDeb_PDFer = 'D' THEN VwProvDescFeriasRetencao.ValorProcesso_RatFer * (-1)  " _
                & "ELSE VwProvDescFeriasRetencao.ValorProcesso_RatFer END AS Valor," & vbNewLine _
                & "   CASE WHEN VwProvDescFeriasRetencao.CredDeb_PDFer = 'D' THEN VwProvDescFeriasRetencao.ValorProcesso_RatFer * (-1)  " _
                & "ELSE VwProvDescFeriasRetencao.ValorProcesso_RatFer END AS Valor_Pag," & vbNewLine _
                & "   Cap_PDFer AS CAP, VwProvDescFeriasRetencao.CredDeb_PDFer AS Tipo_PD," & vbNewLine _
                & "   Retencao_PDFer as Retencao_PD, CodProvDesc_PDFer AS CodProvDesc, " & vbNewLine _
                & "   VwProvDescFeriasRetencao.NumProc_RatFer AS NumProc, VwProvDescFeriasRetencao.NumProc_RatFer AS NumProcPDC, Pessoas.cod_pes, Pessoas.nome_pes, 0 AS Reintegrado, " & vbNewLine _
                & "   CASE WHEN VwProvDescFeriasRetencao.NumProc_RatFer IS NULL THEN 1 ELSE 0 END AS GeraProcessoEhEstavaVazio, 'Proventos e Descontos - Férias' AS Tipo, 10 AS Ord, CAP.Desc_cger AS DescCap,  " & vbNewLine _
                & "   DataPgtoLiquidoRateio AS DataPgto, NumCapRH_Fer AS NumCapRH, NumFer_Fer AS NumResFer, DataAnoAq_Fer AS DataAnoAqFerias, CAST(NULL AS DATETIME) AS DataRetorno,  " & vbNewLine _
                & "   CAST(NULL AS INT) AS NumReintegracao, CAST(NULL AS DATETIME) AS DataRescisao, CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbNewLine _
                & "   FROM Ferias " & vbNewLine _
                & "   INNER JOIN (SELECT PDF.Cap_PDFer, PDF.Retencao_PDFer, Rateio.NumProc_RatFer, Rateio.ValorProcesso_RatFer, Rateio.Empresa_RatFer, Rateio.Obra_RatFer, PDF.CodProvDesc_PDFer, " & vbNewLine _
                & "                      PDF.NumCapRH_PDFer, PDF.DataFolha_PDFer, DataPgtoLiquidoRateio, PDF.NumFer_PDFer, PDF.DataAnoAq_PDFer, " & vbNewLine _
                & "                      pdf.NumProc_PDFer, PDF.CredDeb_PDFer " & vbNewLine _
                & "                 FROM ProvDescFerias PDF  " & vbNewLine _
                & "               INNER JOIN(SELECT Empresa_RatFer, Obra_RatFer, NumProc_RatFer, DataFolha_RatPdFer, CodProvDesc_Proc, NumCapRH_RatFer,  " & vbNewLine _
                & "                                 DataAnoAq_RatPdFer, NumFer_RatPdFer, RatProc.Valor_RatPdFer AS ValorProcesso_RatFer, DataPgtoLiquidoRateio " & vbNewLine _
                & "                           FROM RateioFerias  " & vbNewLine _
                & "                         INNER JOIN (/* Foi necessário fazer uma sub para obter o maior ID do RateioDecTerPD para que possa considerar apenas um registro de rateio do processo */   " & vbNewLine _
                & "                                   SELECT RateioFerPD.NumRat_RatPdFer AS NumRat_Proc, PDF2.CodProvDesc_PDFer AS CodProvDesc_Proc, " & vbNewLine _
                & "                                          RateioFerPD.DataFolha_RatPdFer, RateioFerPD.NumCapRH_RatPdFer, RateioFerPD.DataAnoAq_RatPdFer, RateioFerPD.NumFer_RatPdFer, RateioFerPD.Valor_RatPdFer" & vbNewLine _
                & "                                     FROM RateioFerPD" & vbNewLine _
                & "                                    INNER JOIN RateioFerias ON RateioFerias.Num_RatFer = RateioFerPD.NumRat_RatPdFer  " & vbNewLine _
                & "                                    INNER JOIN ProvDescFerias PDF2 ON PDF2.CodProvDesc_PDFer = RateioFerPD.CodProvDesc_RatPdFer  " & vbNewLine _
                & "                                      AND RateioFerias.NumCapRH_RatFer = PDF2.NumCapRH_PDFer  " & vbNewLine _
                & "                                      AND RateioFerPD.DataFolha_RatPdFer = PDF2.DataFolha_PDFer  " & vbNewLine _
                & "                                   ) AS RatProc ON RatProc.NumRat_Proc = RateioFerias.Num_RatFer " & vbNewLine _
                & "                         LEFT JOIN (/* Foi necessário fazer uma sub para obter a data de pgto do líquido para aplicar as retenções */  " & vbNewLine _
                & "                           SELECT NumCapRH_RatFer AS numCaprh, DataPgto_RatFer AS DataPgtoLiquidoRateio, " & vbNewLine _
                & "                                RateioFerias.Empresa_RatFer AS EmpRat, RateioFerias.Obra_RatFer AS ObraRat, " & vbNewLine _
                & "                                DataAnoAq_RatFer, NumFer_RatFer " & vbNewLine _
                & "                             FROM RateioFerias      " & vbNewLine _
                & "                            WHERE TipoProcesso_RatFer       = 0     " & vbNewLine _
                & "                             AND DataPgto_RatFer IS NOT NULL " & vbNewLine _
                & "                          ) tabdatapgto  " & vbNewLine _
                & "                       ON RateioFerias.NumCapRH_RatFer  = tabdatapgto.numCaprh " & vbNewLine _
                & "                       AND RateioFerias.DataAnoAq_RatFer = tabdatapgto.DataAnoAq_RatFer " & vbNewLine _
                & "                       AND RateioFerias.NumFer_RatFer    = tabdatapgto.NumFer_RatFer " & vbNewLine _
                & "                       AND RateioFerias.Empresa_RatFer   = tabdatapgto.EmpRat " & vbNewLine _
                & "                       AND RateioFerias.Obra_RatFer   = tabdatapgto.ObraRat " & vbNewLine _
                & "                         ) AS Rateio  " & vbNewLine _
                & "                ON PDF.DataFolha_PDFer    = Rateio.DataFolha_RatPdFer  " & vbNewLine _
                & "               AND PDF.NumCapRH_PDFer  = Rateio.NumCapRH_RatFer" & vbNewLine _
                & "               AND PDF.CodProvDesc_PDFer = Rateio.CodProvDesc_Proc  " & vbNewLine _
                & "               AND PDF.DataAnoAq_PDFer    = Rateio.DataAnoAq_RatPdFer  " & vbNewLine _
                & "               AND PDF.NumFer_PDFer       = Rateio.NumFer_RatPdFer " & vbNewLine _
                & "               WHERE PDF.CredDeb_PDFer NOT IN ('I', 'T')  " & vbNewLine _
                & "                 AND PDF.Retencao_PDFer   = 1 " & vbNewLine _
                & "               ) AS VwProvDescFeriasRetencao ON VwProvDescFeriasRetencao.NumCapRH_PDFer = Ferias.NumCapRH_Fer " & vbNewLine _
                & "   AND VwProvDescFeriasRetencao.NumFer_PDFer = Ferias.NumFer_Fer " & vbNewLine _
                & "   AND VwProvDescFeriasRetencao.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer " & vbNewLine _
                & "   AND VwProvDescFeriasRetencao.CodProvDesc_PDFer NOT IN (" & strIn & ")" & vbNewLine _
                & "   INNER JOIN CapRhEmpresa " & vbNewLine _
                & "        ON VwProvDescFeriasRetencao.NumCapRH_PDFer  = CapRhEmpresa.NumCapRh_CapEmp " & vbNewLine _
                & "       AND VwProvDescFeriasRetencao.DataFolha_PDFer = CapRhEmpresa.DataFolha_CapEmp " & vbNewLine _
                & "      /* 165 - Gozo de Férias --> Este evento é de quantidade e portanto não deve ser considerado  " & vbNewLine _
                & "      262 - Dev. Adiantamento Férias --> Este evento é exatamente o Valor Líquido das férias (já proporcional  " & vbNewLine _
                & "      quando as férias abrangem mais de um mês), pois o mesmo é utilizado na Folha mensal (Ordenados e salários). */ " & vbNewLine _
                & "   INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = Ferias.NumCapRH_Fer " & vbNewLine _
                & "   INNER JOIN Pessoas ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbNewLine _
                & "   LEFT JOIN CAP ON CAP.Codigo_cger = VwProvDescFeriasRetencao.Cap_PDFer" & vbNewLine _
                & "WHERE ContabilizaPagadora_CapEmp = 1 " & vbNewLine _
                & "UNION ALL" & vbNewLine

        ' Pay-by-payer, non-retention events (Retencao_PDFer = 0) have no rateio row of their own.
        ' Each one is split over the net rateio rows (TipoProcesso 0) of the same vacation, using
        ' that row's share of the summed net. Example: net rows of 600.00 and 400.00 split an
        ' earning of 250.00 into 150.00 and 100.00.
        Dim strSelectSql3 As String = "" _
                & "/* Demais evento que não são de retenção*/ " & vbNewLine _
                & "SELECT 0 AS Liquido, Empresa_Fer AS EmpresaLot, Empresa_RatFer AS EmpresaPagamento, CASE WHEN VwProvDescFeriasSemRetencao.NumProc_RatFer IS NULL THEN NULL ELSE VwProvDescFeriasSemRetencao.Empresa_RatFer END AS EmpresaProc," & vbNewLine _
                & "   Obra_Fer AS ObraLot, Obra_RatFer AS ObraPagamento, CASE WHEN VwProvDescFeriasSemRetencao.NumProc_RatFer IS NULL THEN NULL ELSE VwProvDescFeriasSemRetencao.Obra_RatFer END AS ObraProc," & vbNewLine _
                & "   DataFolha_PDFer AS DataFolha, DataFolha_PDFer AS DataFolhaOriginal, 'Férias' AS TipoFolha, " & vbNewLine _
                & "   CASE WHEN VwProvDescFeriasSemRetencao.CredDeb_PDFer = 'D' THEN VwProvDescFeriasSemRetencao.ValorProcesso_RatFer * (-1)  " _
                & "ELSE VwProvDescFeriasSemRetencao.ValorProcesso_RatFer END AS Valor," & vbNewLine _
                & "   CASE WHEN VwProvDescFeriasSemRetencao.CredDeb_PDFer = 'D' THEN VwProvDescFeriasSemRetencao.ValorProcesso_RatFer * (-1)  " _
                & "ELSE VwProvDescFeriasSemRetencao.ValorProcesso_RatFer END AS Valor_Pag," & vbNewLine _
                & "   Cap_PDFer AS CAP,VwProvDescFeriasSemRetencao.CredDeb_PDFer AS Tipo_PD," & vbNewLine _
                & "   Retencao_PDFer as Retencao_PD, CodProvDesc_PDFer AS CodProvDesc," & vbNewLine _
                & "   VwProvDescFeriasSemRetencao.NumProc_RatFer AS NumProc, NULL AS NumProcPDC, Pessoas.cod_pes, Pessoas.nome_pes, 0 AS Reintegrado, 0 GeraProcessoEhEstavaVazio, " & vbNewLine _
                & "  'Proventos e Descontos - Férias' AS Tipo, 10 AS Ord, CAP.Desc_cger AS DescCap, DataPgto_RatFer AS DataPgto, NumCapRH_Fer AS NumCapRH, NumFer_Fer AS NumResFer,  " & vbNewLine _
                & "   DataAnoAq_Fer AS DataAnoAqFerias, CAST(NULL AS DATETIME) AS DataRetorno, CAST(NULL AS INT) AS NumReintegracao, CAST(NULL AS DATETIME) AS DataRescisao, CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbNewLine _
                & "   FROM Ferias " & vbNewLine _
                & "   INNER JOIN (SELECT PDF.Cap_PDFer, PDF.Retencao_PDFer, NumProc_RatFer, ROUND(pdf.Valor_PDFer * ISNULL(Percentual,1), 2) AS ValorProcesso_RatFer, " & vbNewLine _
                & "                Empresa_RatFer, Obra_RatFer, PDF.CodProvDesc_PDFer, PDF.NumCapRH_PDFer, PDF.DataFolha_PDFer, " & vbNewLine _
                & "                RateioFerias.DataPgto_RatFer, PDF.NumFer_PDFer, PDF.DataAnoAq_PDFer, pdf.NumProc_PDFer, PDF.CredDeb_PDFer " & vbNewLine _
                & "                 FROM ProvDescFerias PDF  " & vbNewLine _
                & "                 INNER JOIN ( SELECT NumCapRH_RatFer, NumProc_RatFer, Empresa_RatFer, Obra_RatFer, DataAnoAq_RatFer, NumFer_RatFer, " & vbNewLine _
                & "                                   DataPgto_RatFer, TipoProcesso_RatFer, " & vbNewLine _
                & "                                   CASE WHEN ValorLiquido > 0 THEN (ValorProcesso_RatFer / (CASE WHEN ValorLiquido > 0 THEN ValorLiquido ELSE 1 END))  " & vbNewLine _
                & "                                   ELSE Porcentual_RatFer END AS Percentual " & vbNewLine _
                & "                             FROM Ferias " & vbNewLine _
                & "                             INNER JOIN(SELECT SUM(ValorProcesso_RatFer) AS ValorLiquido, DataAnoAq_RatFer AS DataAno, NumCapRH_RatFer AS numCapRH, NumFer_RatFer AS numFer " & vbNewLine _
                & "                                         FROM RateioFerias WHERE TipoProcesso_RatFer = 0  " & vbNewLine _
                & "                                         GROUP BY DataAnoAq_RatFer, NumCapRH_RatFer, NumFer_RatFer " & vbNewLine _
                & "                                         ) AS TabLiq " & vbNewLine _
                & "                                      ON Ferias.DataAnoAq_Fer = TabLiq.DataAno " & vbNewLine _
                & "                                      AND Ferias.NumCapRH_Fer = TabLiq.numCapRH " & vbNewLine _
                & "                                      AND Ferias.NumFer_Fer   = TabLiq.numFer " & vbNewLine _
                & "                             INNER JOIN RateioFerias  " & vbNewLine _
                & "                                   ON Ferias.DataAnoAq_Fer    = RateioFerias.DataAnoAq_RatFer " & vbNewLine _
                & "                                   AND Ferias.NumCapRH_Fer    = RateioFerias.NumCapRH_RatFer " & vbNewLine _
                & "                                   AND Ferias.NumFer_Fer      = RateioFerias.NumFer_RatFer  " & vbNewLine _
                & "                             WHERE TipoProcesso_RatFer        = 0 " & vbNewLine _
                & "                       ) AS RateioFerias" & vbNewLine _
                & "                 ON RateioFerias.DataAnoAq_RatFer = PDF.DataAnoAq_PDFer " & vbNewLine _
                & "                AND RateioFerias.NumCapRH_RatFer  = PDF.NumCapRH_PDFer AND RateioFerias.NumFer_RatFer    = PDF.NumFer_PDFer " & vbNewLine _
                & "               WHERE PDF.CredDeb_PDFer NOT IN ('I', 'T')  " & vbNewLine _
                & "                 AND PDF.Retencao_PDFer   = 0 AND TipoProcesso_RatFer = 0 " & vbNewLine _
                & "               ) AS VwProvDescFeriasSemRetencao ON VwProvDescFeriasSemRetencao.NumCapRH_PDFer = Ferias.NumCapRH_Fer" & vbNewLine _
                & "   AND VwProvDescFeriasSemRetencao.NumFer_PDFer = Ferias.NumFer_Fer " & vbNewLine _
                & "   AND VwProvDescFeriasSemRetencao.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer " & vbNewLine _
                & "   AND VwProvDescFeriasSemRetencao.CodProvDesc_PDFer NOT IN (" & strIn & ")" & vbNewLine _
                & "   INNER JOIN CapRhEmpresa " & vbNewLine _
                & "           ON VwProvDescFeriasSemRetencao.NumCapRH_PDFer  = CapRhEmpresa.NumCapRh_CapEmp " & vbNewLine _
                & "          AND VwProvDescFeriasSemRetencao.DataFolha_PDFer = CapRhEmpresa.DataFolha_CapEmp " & vbNewLine _
                & "      /* 165 - Gozo de Férias --> Este evento é de quantidade e portanto não deve ser considerado  " & vbNewLine _
                & "      262 - Dev. Adiantamento Férias --> Este evento é exatamente o Valor Líquido das férias (já proporcional  " & vbNewLine _
                & "      quando as férias abrangem mais de um mês), pois o mesmo é utilizado na Folha mensal (Ordenados e salários). */ " & vbNewLine _
                & "   INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = Ferias.NumCapRH_Fer " & vbNewLine _
                & "   INNER JOIN Pessoas ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbNewLine _
                & "   LEFT JOIN CAP ON CAP.Codigo_cger = VwProvDescFeriasSemRetencao.Cap_PDFer" & vbNewLine _
                & "WHERE ContabilizaPagadora_CapEmp = 1 " & vbNewLine

        ' Stays empty when the setting equals "FOLHA". In that case the view holds only the
        ' vacation's own event rows, with no InssFeriasFolha rows from payroll or termination.
        Dim strSelectSql4 As String = ""

        ' The block below starts with "UNION", so it can only follow strSelectSql3, which ends
        ' without a set operator.
        If blnEv937 = False Then
            ' Set operators are applied left to right, so each bare UNION in this block removes
            ' duplicate rows from everything gathered before it, including the rows of
            ' strSelectSql1 to strSelectSql3. Only the rows of the last UNION ALL block
            ' (termination, pay-by-payer) are kept exactly as produced. When this block is left
            ' out, the vacation branches keep their duplicates.
            strSelectSql4 = "UNION " & vbNewLine _
             & "/* BUSCA O 937 DA FOLHA MENSAL COM MÊS FECHADO */ " & vbNewLine _
             & "SELECT DISTINCT 0 AS Liquido, Ferias.Empresa_Fer AS EmpresaLot, Ferias.Empresa_Fer AS EmpresaPagamento, ISNULL(TabRateio.Empresa_RatCalc,Calculo.EmpresaProc_Cal) AS EmpresaProc,    " & vbNewLine _
             & "   Ferias.Obra_Fer AS ObraLot, Ferias.Obra_Fer AS ObraPagamento, ISNULL(TabRateio.Obra_RatCalc,Calculo.ObraProc_Cal) AS ObraProc, PDC.DataFolha_PDC AS DataFolha, PDC.DataFolha_PDC AS DataFolhaOriginal,    " & vbNewLine _
             & "   'Férias' AS TipoFolha, (ProvDescFerias.Valor_PDFer * (- 1)) AS Valor," _
             & " ROUND((ProvDescFerias.Valor_PDFer - ((ISNULL(VwCalc921.Valor_PDC, 0) + ISNULL(VwRes921.Valor_PdRes, 0)) * (ProvDescFerias.Valor_PDFer /TotalINSSFerias.VlrTotalINSSFeriasMes))), 2) * (-1) AS Valor_Pag, " & vbNewLine _
             & "   PDC.Cap_PDC AS CAP, PDC.CredDeb_PDC AS Tipo_PD," & vbNewLine _
             & "   PDC.Retencao_PDC AS Retencao_PD, PDC.CodProvDesc_PDC AS CodProvDesc,  " & vbNewLine _
             & "   ISNULL(TabRateio.NumProc_RatCalc, Calculo.NumProc_Cal) AS NumProc, ISNULL(TabRateio.NumProc_RatCalc, Calculo.NumProc_Cal) AS NumProcPDC, Pessoas.cod_pes, Pessoas.nome_pes, 0 AS Reintegrado,    " & vbNewLine _
             & "   CASE WHEN PDC.Retencao_PDC = 1 AND TabRateio.NumProc_RatCalc IS NULL THEN 1 ELSE 0 END AS GeraProcessoEhEstavaVazio, 'Proventos e Descontos - Férias' AS Tipo, 10 AS Ord,  " & vbNewLine _
             & "   CAP.Desc_cger AS DescCap, DataPgto_PDFer AS DataPgto, NumCapRH_Fer AS NumCapRH, NumFer_Fer AS NumResFer, DataAnoAq_Fer AS DataAnoAqFerias, CAST(NULL AS DATETIME) AS DataRetorno,  " & vbNewLine _
             & "   CAST(NULL AS INT) AS NumReintegracao, CAST(NULL AS DATETIME) AS DataRescisao, CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbNewLine _
             & "   FROM ProvDescCalc PDC  " & vbNewLine _
             & "   INNER JOIN CapRhEmpresa " & vbNewLine _
             & "        ON PDC.NumCapRH_PDC  = CapRhEmpresa.NumCapRh_CapEmp " & vbNewLine _
             & "       AND PDC.DataFolha_PDC = CapRhEmpresa.DataFolha_CapEmp  " & vbNewLine _
             & "   INNER JOIN Calculo ON NumCapRH_PDC = Calculo.NumCapRH_Cal  " & vbNewLine _
             & "   AND DataFolha_PDC = Calculo.DataFolha_Cal" & vbNewLine _
             & "LEFT JOIN (SELECT RateioCalculo.NumCapRH_RatCalc, RateioCalculo.DataFolha_RatCalc, CodProvDesc_Proc, Empresa_RatCalc,  " & vbNewLine _
             & "     Obra_RatCalc, RateioCalculo.NumProc_RatCalc  " & vbNewLine _
             & "              FROM RateioCalculo  " & vbNewLine _
             & "              INNER JOIN (/*Foi necessário fazer uma sub para obter o maior ID do RateioDecTerPD para que possa considerar apenas um registro de rateio do processo */  " & vbNewLine _
             & "                         SELECT MAX(RateioCalcPD.NumRat_RatPdCalc) AS NumRat_Proc, PDC2.CodProvDesc_PDC AS CodProvDesc_Proc, DataFolha_RatPdCalc, PDC2.NumCapRH_PDC  " & vbNewLine _
             & "                    FROM RateioCalcPD  " & vbNewLine _
             & "                           INNER JOIN RateioCalculo ON RateioCalculo.Num_RatCalc = RateioCalcPD.NumRat_RatPdCalc  " & vbNewLine _
             & "                           INNER JOIN ProvDescCalc PDC2 ON PDC2.CodProvDesc_PDC = RateioCalcPD.CodProvDesc_RatPdCalc  " & vbNewLine _
             & "                                  AND RateioCalculo.NumCapRH_RatCalc = PDC2.NumCapRH_PDC  " & vbNewLine _
             & "                                  AND RateioCalculo.DataFolha_RatCalc = PDC2.DataFolha_PDC  " & vbNewLine _
             & "                                  AND RateioCalculo.NumProc_RatCalc = PDC2.NumProc_PDC  " & vbNewLine _
             & "                         GROUP BY PDC2.CodProvDesc_PDC, DataFolha_RatPdCalc, PDC2.NumCapRH_PDC  " & vbNewLine _
             & "                         ) AS RatProc ON RatProc.NumRat_Proc = RateioCalculo.Num_RatCalc  " & vbNewLine _
             & "              ) AS TabRateio ON NumCapRH_PDC = TabRateio.NumCapRH_RatCalc   " & vbNewLine _
             & "              AND DataFolha_PDC = TabRateio.DataFolha_RatCalc  " & vbNewLine _
             & "     AND CodProvDesc_PDC = TabRateio.CodProvDesc_Proc   " & vbNewLine _
             & "     AND NumProc_PDC = TabRateio.NumProc_RatCalc  " & vbNewLine _
             & "   INNER JOIN CapacitacaoRH ON  CapacitacaoRH.Num_CapRH = PDC.NumCapRH_PDC    " & vbNewLine _
             & "   LEFT OUTER JOIN ProvDescCalc  AS VwCalc921 ON  VwCalc921.NumCapRH_PDC = PDC.NumCapRH_PDC    " & vbNewLine _
             & "   AND VwCalc921.DataFolha_PDC = PDC.DataFolha_PDC AND VwCalc921.CodProvDesc_PDC = " & Me._EnProvDesc.DiferencaINSSFerias.Codigo & vbNewLine _
             & "INNER JOIN Pessoas ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH    " & vbNewLine _
             & "   LEFT OUTER JOIN (SELECT ProvDescRescisao.NumCapRH_PdRes, Rescisao.DataRescisao_Res, ProvDescRescisao.Valor_PdRes    " & vbNewLine _
             & "                      FROM ProvDescRescisao    " & vbNewLine _
             & "                     INNER JOIN Rescisao  " & vbNewLine _
             & "                  ON  Rescisao.NumCapRH_Res = ProvDescRescisao.NumCapRH_PdRes    " & vbNewLine _
             & "                       AND Rescisao.Num_Res = ProvDescRescisao.NumRes_PdRes    " & vbNewLine _
             & "                    WHERE ProvDescRescisao.CodProvDesc_PdRes = " & Me._EnProvDesc.DiferencaINSSFerias.Codigo & "  " & vbNewLine _
             & "                    ) AS VwRes921    " & vbNewLine _
             & "   ON  VwRes921.NumCapRH_PdRes = PDC.NumCapRH_PDC    " & vbNewLine _
             & "   AND MONTH(VwRes921.DataRescisao_Res) = MONTH(PDC.DataFolha_PDC)    " & vbNewLine _
             & "   AND YEAR(VwRes921.DataRescisao_Res) = YEAR(PDC.DataFolha_PDC)    " & vbNewLine _
             & "   --Este INNER foi inserido apenas para encontrar o registro de férias (para buscar a Empresa/Obra das férias)  " & vbNewLine _
             & "  " & Me._InnerProvDescFeriasComDeParaRubricasRepresentativas & "  " & vbNewLine _
             & "   ON NumCapRH_PDFer = PDC.NumCapRH_PDC  " & vbNewLine _
             & "   AND DataFolha_PDFer = PDC.DataFolha_PDC AND CodProvDesc_PDFer = PDC.CodProvDesc_PDC  " & vbNewLine _
             & "   --Este INNER foi inserido apenas para buscar a Empresa/Obra das férias  " & vbNewLine _
             & "   INNER JOIN Ferias  " & vbNewLine _
             & "   ON ProvDescFerias.NumCapRH_PDFer = Ferias.NumCapRH_Fer  " & vbNewLine _
             & "   AND ProvDescFerias.NumFer_PDFer = Ferias.NumFer_Fer AND ProvDescFerias.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer  " & vbNewLine _
             & "   INNER JOIN (  " & vbNewLine _
             & "       SELECT SUM(Valor_PDFer) AS VlrTotalINSSFeriasMes, NumCapRH_PDFer, DataFolha_PDFer, " _
             & Me._GerFerias.SqlDeParaProvDescEspecificoFeriasParaFolha(Me._EnProvDesc.InssFerias.Codigo, "") & " END AS CodProvDesc_PDFer FROM ProvDescFerias  " _
                & vbNewLine _
                & "       GROUP BY NumCapRH_PDFer, DataFolha_PDFer, CodProvDesc_PDFer  " & vbNewLine _
             & "   ) AS TotalINSSFerias ON TotalINSSFerias.NumCapRH_PDFer = PDC.NumCapRH_PDC AND TotalINSSFerias.DataFolha_PDFer = PDC.DataFolha_PDC AND TotalINSSFerias.CodProvDesc_PDFer = PDC.CodProvDesc_PDC  " & vbNewLine _
             & "   LEFT JOIN CAP ON CAP.Codigo_cger = PDC.Cap_PDC  " & vbNewLine _
             & "   WHERE PDC.CodProvDesc_PDC = " & Me._EnProvDesc.InssFeriasFolha.Codigo & " " & vbNewLine _
             & "    AND ContabilizaPagadora_CapEmp = 0 " & vbNewLine _
             & "UNION ALL" & vbNewLine _
             & "SELECT DISTINCT 0 AS Liquido, Ferias.Empresa_Fer AS EmpresaLot,TabRateio.Empresa_RatCalc, ISNULL(TabRateio.Empresa_RatCalc,Calculo.EmpresaProc_Cal) AS EmpresaProc,    " & vbNewLine _
             & "   Ferias.Obra_Fer AS ObraLot, Obra_RatCalc AS ObraPagamento, ISNULL(TabRateio.Obra_RatCalc,Calculo.ObraProc_Cal) AS ObraProc, PDC.DataFolha_PDC AS DataFolha, PDC.DataFolha_PDC AS DataFolhaOriginal,    " & vbNewLine _
             & "   'Férias' AS TipoFolha, " & vbNewLine _
             & "   ROUND((((ProvDescFerias.Valor_PDFer/TotalINSSFerias.VlrTotalINSSFeriasMes) * (TabRateio.Valor937)) + ((ProvDescFerias.Valor_PDFer/TotalINSSFerias.VlrTotalINSSFeriasMes) * (ISNULL(VwCalc921.Valor921, 0)))) ,2) * (-1) AS Valor," & vbNewLine _
             & "   ROUND(((ProvDescFerias.Valor_PDFer/TotalINSSFerias.VlrTotalINSSFeriasMes) * (TabRateio.Valor937)), 2) * (-1) AS Valor_Pag,  PDC.Cap_PDC AS CAP, PDC.CredDeb_PDC AS Tipo_PD," & vbNewLine _
             & "   PDC.Retencao_PDC AS Retencao_PD, PDC.CodProvDesc_PDC AS CodProvDesc," & vbNewLine _
             & "   TabRateio.NumProc_RatCalc AS NumProc, TabRateio.NumProc_RatCalc AS NumProcPDC, Pessoas.cod_pes, Pessoas.nome_pes, 0 AS Reintegrado, CASE WHEN PDC.Retencao_PDC = 1 And TabRateio.NumProc_RatCalc Is NULL THEN 1 ELSE 0 END AS GeraProcessoEhEstavaVazio,    " & vbNewLine _
             & "   'Proventos e Descontos - Férias' AS Tipo, 10 AS Ord, CAP.Desc_cger AS DescCap, TabRateio.DataPgtoLiquidoRateio AS DataPgto, NumCapRH_Fer AS NumCapRH, NumFer_Fer AS NumResFer,  " & vbNewLine _
             & "   DataAnoAq_Fer AS DataAnoAqFerias, CAST(NULL AS DATETIME) AS DataRetorno, CAST(NULL AS INT) AS NumReintegracao, CAST(NULL AS DATETIME) AS DataRescisao,CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbNewLine _
             & "   FROM ProvDescCalc PDC  " & vbNewLine _
             & "   INNER JOIN CapRhEmpresa " & vbNewLine _
             & "        ON PDC.NumCapRH_PDC  = CapRhEmpresa.NumCapRh_CapEmp " & vbNewLine _
             & "       AND PDC.DataFolha_PDC = CapRhEmpresa.DataFolha_CapEmp  " & vbNewLine _
             & "   INNER JOIN Calculo  " & vbNewLine _
             & "           ON NumCapRH_PDC = Calculo.NumCapRH_Cal  " & vbNewLine _
             & "          AND DataFolha_PDC = Calculo.DataFolha_Cal" & vbNewLine _
             & "INNER JOIN (SELECT Empresa_RatCalc, Obra_RatCalc, NumProc_RatCalc, RatProc.DataFolha_RatCalc, RatProc.CodProvDesc_Proc,  " & vbNewLine _
             & "                      NumCapRH_RatCalc, RatProc.Valor937," _
             & " RatProc.Porcentual_RatCalc, DataPgtoLiquidoRateio " & vbNewLine _
             & "              FROM RateioCalculo  " & vbNewLine _
             & "              INNER JOIN (  " & vbNewLine _
             & "                        /* Foi necessário fazer uma sub para obter o maior ID do RateioDecTerPD para que possa considerar apenas um registro de rateio do processo */  " & vbNewLine _
             & "                         SELECT RateioCalcPD.NumRat_RatPdCalc AS NumRat_Proc, PDC2.CodProvDesc_PDC AS CodProvDesc_Proc, DataFolha_RatPdCalc, PDC2.NumCapRH_PDC, DataFolha_RatCalc, RateioCalcPD.Valor_RatPdCalc AS Valor937, RateioCalculo.Porcentual_RatCalc" & vbNewLine _
             & "                           FROM RateioCalcPD  " & vbNewLine _
             & "                          INNER JOIN RateioCalculo ON RateioCalculo.Num_RatCalc = RateioCalcPD.NumRat_RatPdCalc  " & vbNewLine _
             & "                          INNER JOIN ProvDescCalc PDC2 ON PDC2.CodProvDesc_PDC = RateioCalcPD.CodProvDesc_RatPdCalc  " & vbNewLine _
             & "                            AND RateioCalculo.NumCapRH_RatCalc = PDC2.NumCapRH_PDC  " & vbNewLine _
             & "                            AND RateioCalculo.DataFolha_RatCalc = PDC2.DataFolha_PDC  " & vbNewLine _
             & "                         ) AS RatProc ON RatProc.NumRat_Proc = RateioCalculo.Num_RatCalc " & vbNewLine _
             & "              LEFT JOIN (/* Foi necessário fazer uma sub para obter a data de pgto do líquido para aplicar as retenções */  " & vbNewLine _
             & "                    SELECT DataFolha_RatCalc, NumCapRH_RatCalc AS numCaprh, DataPgto_RatCalc AS DataPgtoLiquidoRateio, " & vbNewLine _
             & "                       RateioCalculo.Empresa_RatCalc AS EmpRat, RateioCalculo.Obra_RatCalc AS ObraRat " & vbNewLine _
             & "                    FROM RateioCalculo      " & vbNewLine _
             & "                    WHERE TipoProcesso_RatCalc       = 0      " & vbNewLine _
             & "                    AND DataPgto_RatCalc IS NOT NULL " & vbNewLine _
             & "                 ) tabdatapgto  " & vbNewLine _
             & "              ON RateioCalculo.DataFolha_RatCalc = tabdatapgto.DataFolha_RatCalc " & vbNewLine _
             & "              AND RateioCalculo.NumCapRH_RatCalc  = tabdatapgto.numCaprh " & vbNewLine _
             & "              AND RateioCalculo.Empresa_RatCalc   = tabdatapgto.EmpRat " & vbNewLine _
             & "              AND RateioCalculo.Obra_RatCalc      = tabdatapgto.ObraRat  " & vbNewLine _
             & " ) AS TabRateio  " & vbNewLine _
             & "           ON NumCapRH_PDC = TabRateio.NumCapRH_RatCalc   " & vbNewLine _
             & "          AND DataFolha_PDC = TabRateio.DataFolha_RatCalc  " & vbNewLine _
             & "          AND CodProvDesc_PDC = TabRateio.CodProvDesc_Proc   " & vbNewLine _
             & "          AND PDC.Retencao_PDC = 1  " & vbNewLine _
             & "   INNER JOIN CapacitacaoRH  " & vbNewLine _
             & "           ON  CapacitacaoRH.Num_CapRH = PDC.NumCapRH_PDC    " & vbNewLine _
             & "   INNER JOIN Pessoas ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH    " & vbNewLine _
             & RetornarJoinBusca921Calculo() _
             & "--Este INNER foi inserido apenas para encontrar o registro de férias (para buscar a Empresa/Obra das férias)  " & vbNewLine _
             & "  " & Me._InnerProvDescFeriasComDeParaRubricasRepresentativas & "  " & vbNewLine _
             & "   ON NumCapRH_PDFer     = PDC.NumCapRH_PDC  " & vbNewLine _
             & "   And DataFolha_PDFer   = PDC.DataFolha_PDC And CodProvDesc_PDFer = PDC.CodProvDesc_PDC  " & vbNewLine _
             & "   --Este INNER foi inserido apenas para buscar a Empresa/Obra das férias  " & vbNewLine _
             & "   INNER JOIN Ferias  " & vbNewLine _
             & "   ON ProvDescFerias.NumCapRH_PDFer   = Ferias.NumCapRH_Fer  " & vbNewLine _
             & "   And ProvDescFerias.NumFer_PDFer    = Ferias.NumFer_Fer And ProvDescFerias.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer  " & vbNewLine _
             & "   INNER JOIN (  " & vbNewLine _
             & "       SELECT SUM(Valor_PDFer) AS VlrTotalINSSFeriasMes, NumCapRH_PDFer, DataFolha_PDFer, " _
             & Me._GerFerias.SqlDeParaProvDescEspecificoFeriasParaFolha(Me._EnProvDesc.InssFerias.Codigo, "") & " END AS CodProvDesc_PDFer FROM ProvDescFerias  " _
                & vbNewLine _
                & "       GROUP BY NumCapRH_PDFer, DataFolha_PDFer, CodProvDesc_PDFer  " & vbNewLine _
             & "   ) AS TotalINSSFerias ON TotalINSSFerias.NumCapRH_PDFer = PDC.NumCapRH_PDC AND TotalINSSFerias.DataFolha_PDFer = PDC.DataFolha_PDC AND TotalINSSFerias.CodProvDesc_PDFer = PDC.CodProvDesc_PDC  " & vbNewLine _
             & "   LEFT JOIN CAP ON CAP.Codigo_cger   = PDC.Cap_PDC  " & vbNewLine _
             & "   WHERE PDC.CodProvDesc_PDC          = " & Me._EnProvDesc.InssFeriasFolha.Codigo & " " & vbNewLine _
             & "    And ContabilizaPagadora_CapEmp    = 1    " & vbNewLine _
             & "UNION " & vbNewLine _
             & "/* BUSCA O 937 DA FOLHA MENSAL COM MÊS ABERTO */ " & vbNewLine _
             & "SELECT DISTINCT 0 AS Liquido, Ferias.Empresa_Fer AS EmpresaLot, Ferias.Empresa_Fer AS EmpresaPagamento, ISNULL(TabRateio.Empresa_RatCalcM,CalculoMes.EmpresaProc_CalM) AS EmpresaProc,    " & vbNewLine _
             & "   Ferias.Obra_Fer AS ObraLot, Ferias.Obra_Fer AS ObraPagamento, ISNULL(TabRateio.Obra_RatCalcM,CalculoMes.ObraProc_CalM) AS ObraProc, PDCM.DataFolha_PDCM AS DataFolha, PDCM.DataFolha_PDCM AS DataFolhaOriginal,    " & vbNewLine _
             & "   'Férias' AS TipoFolha, (ProvDescFerias.Valor_PDFer  * (- 1)) AS Valor," _
             & " ROUND((ProvDescFerias.Valor_PDFer - ((ISNULL(VwCalc921.Valor_PDCM, 0) + ISNULL(VwRes921.Valor_PdRes, 0)) * (ProvDescFerias.Valor_PDFer /TotalINSSFerias.VlrTotalINSSFeriasMes))), 2) * (-1) AS Valor_Pag, " & vbNewLine _
             & "   PDCM.Cap_PDCM AS CAP, PDCM.CredDeb_PDCM AS Tipo_PD, PDCM.Retencao_PDCM AS Retencao_PD, PDCM.CodProvDesc_PDCM AS CodProvDesc," & vbNewLine _
             & "   ISNULL(TabRateio.NumProc_RatCalcM, CalculoMes.NumProc_CalM) AS NumProc, ISNULL(TabRateio.NumProc_RatCalcM, CalculoMes.NumProc_CalM) AS NumProcPDC, Pessoas.cod_pes, Pessoas.nome_pes, 0 AS Reintegrado,    " & vbNewLine _
             & "   CASE WHEN PDCM.Retencao_PDCM = 1 AND TabRateio.NumProc_RatCalcM IS NULL THEN 1 ELSE 0 END AS GeraProcessoEhEstavaVazio, 'Proventos e Descontos - Férias' AS Tipo, 10 AS Ord, CAP.Desc_cger AS DescCap,  " & vbNewLine _
             & "   DataPgto_PDFer AS DataPgto, NumCapRH_Fer AS NumCapRH, NumFer_Fer AS NumResFer, DataAnoAq_Fer AS DataAnoAqFerias, CAST(NULL AS DATETIME) AS DataRetorno,  " & vbNewLine _
             & "   CAST(NULL AS INT) AS NumReintegracao, CAST(NULL AS DATETIME) AS DataRescisao,CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res" & vbNewLine _
             & "   FROM ProvDescCalcMes PDCM " & vbNewLine _
             & "   INNER JOIN CapRhEmpresa " & vbNewLine _
             & "        ON PDCM.NumCapRH_PDCM  = CapRhEmpresa.NumCapRh_CapEmp " & vbNewLine _
             & "       AND PDCM.DataFolha_PDCM = CapRhEmpresa.DataFolha_CapEmp " & vbNewLine _
             & "   INNER JOIN CalculoMes  " & vbNewLine _
             & "           ON NumCapRH_PDCM = CalculoMes.NumCapRH_CalM      " & vbNewLine _
             & "          AND DataFolha_PDCM = CalculoMes.DataFolha_CalM   " & vbNewLine _
             & "   LEFT JOIN (SELECT RateioCalcMensal.NumCapRH_RatCalcM, RateioCalcMensal.DataFolha_RatCalcM, CodProvDesc_Proc, Empresa_RatCalcM, Obra_RatCalcM, RateioCalcMensal.NumProc_RatCalcM  " & vbNewLine _
             & "              FROM RateioCalcMensal  " & vbNewLine _
             & "              INNER JOIN(/* Foi necessário fazer uma sub para obter o maior ID do RateioDecTerPD para que possa considerar apenas um registro de rateio do processo */  " & vbNewLine _
             & "                         SELECT MAX(RateioCalcPDMes.NumRat_RatPdMes) AS NumRat_Proc, PDC2.CodProvDesc_PDCM AS CodProvDesc_Proc, DataFolha_RatPdMes, PDC2.NumCapRH_PDCM  " & vbNewLine _
             & "                    FROM RateioCalcPDMes " & vbNewLine _
             & "INNER JOIN RateioCalcMensal ON RateioCalcMensal.Num_RatCalcM = RateioCalcPDMes.NumRat_RatPdMes  " & vbNewLine _
             & "                         INNER JOIN ProvDescCalcMes PDC2 ON PDC2.CodProvDesc_PDCM = RateioCalcPDMes.CodProvDesc_RatPdMes  " & vbNewLine _
             & "                         AND RateioCalcMensal.NumCapRH_RatCalcM = PDC2.NumCapRH_PDCM  " & vbNewLine _
             & "                         AND RateioCalcMensal.DataFolha_RatCalcM = PDC2.DataFolha_PDCM  " & vbNewLine _
             & "                         AND RateioCalcMensal.NumProc_RatCalcM = PDC2.NumProc_PDCM  " & vbNewLine _
             & "                         GROUP BY PDC2.CodProvDesc_PDCM, DataFolha_RatPdMes, PDC2.NumCapRH_PDCM  " & vbNewLine _
             & "                         ) AS RatProc ON RatProc.NumRat_Proc = RateioCalcMensal.Num_RatCalcM  " & vbNewLine _
             & "              ) AS TabRateio ON NumCapRH_PDCM = TabRateio.NumCapRH_RatCalcM   " & vbNewLine _
             & "              AND DataFolha_PDCM = TabRateio.DataFolha_RatCalcM   " & vbNewLine _
             & "     AND CodProvDesc_PDCM = TabRateio.CodProvDesc_Proc  " & vbNewLine _
             & "              AND NumProc_PDCM = TabRateio.NumProc_RatCalcM  " & vbNewLine _
             & "   INNER JOIN CapacitacaoRH ON  CapacitacaoRH.Num_CapRH = PDCM.NumCapRH_PDCM" & vbNewLine _
             & "LEFT OUTER JOIN ProvDescCalcMes AS VwCalc921 ON VwCalc921.NumCapRH_PDCM = PDCM.NumCapRH_PDCM    " & vbNewLine _
             & "   AND VwCalc921.DataFolha_PDCM = PDCM.DataFolha_PDCM    " & vbNewLine _
             & "   AND VwCalc921.CodProvDesc_PDCM = " & Me._EnProvDesc.DiferencaINSSFerias.Codigo & vbNewLine _
             & "   INNER JOIN Pessoas ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH    " & vbNewLine _
             & "   LEFT OUTER JOIN (SELECT ProvDescRescisao.NumCapRH_PdRes, Rescisao.DataRescisao_Res, ProvDescRescisao.Valor_PdRes    " & vbNewLine _
             & "                    FROM ProvDescRescisao    " & vbNewLine _
             & "                    INNER JOIN Rescisao ON  Rescisao.NumCapRH_Res = ProvDescRescisao.NumCapRH_PdRes    " & vbNewLine _
             & "                    AND Rescisao.Num_Res = ProvDescRescisao.NumRes_PdRes    " & vbNewLine _
             & "                    WHERE ProvDescRescisao.CodProvDesc_PdRes = " & Me._EnProvDesc.DiferencaINSSFerias.Codigo & "  " & vbNewLine _
             & "                    ) AS VwRes921    " & vbNewLine _
             & "           ON VwRes921.NumCapRH_PdRes = PDCM.NumCapRH_PDCM    " & vbNewLine _
             & "   AND MONTH(VwRes921.DataRescisao_Res) = MONTH(PDCM.DataFolha_PDCM)    " & vbNewLine _
             & "   AND YEAR(VwRes921.DataRescisao_Res) = YEAR(PDCM.DataFolha_PDCM)    " & vbNewLine _
             & "  --Este INNER foi inserido apenas para encontrar o registro de férias (para buscar a Empresa/Obra das férias)   " & vbNewLine _
             & Me._InnerProvDescFeriasComDeParaRubricasRepresentativas & "  " & vbNewLine _
             & "   ON NumCapRH_PDFer = PDCM.NumCapRH_PDCM  " & vbNewLine _
             & "   AND DataFolha_PDFer = PDCM.DataFolha_PDCM AND CodProvDesc_PDFer = PDCM.CodProvDesc_PDCM  " & vbNewLine _
             & "   --Este INNER foi inserido apenas para buscar a Empresa/Obra das férias  " & vbNewLine _
             & "   INNER JOIN Ferias  " & vbNewLine _
             & "   ON ProvDescFerias.NumCapRH_PDFer = Ferias.NumCapRH_Fer  " & vbNewLine _
             & "   AND ProvDescFerias.NumFer_PDFer = Ferias.NumFer_Fer AND ProvDescFerias.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer  " & vbNewLine _
             & "   INNER JOIN ( " & vbNewLine _
             & "       SELECT SUM(Valor_PDFer) AS VlrTotalINSSFeriasMes, NumCapRH_PDFer, DataFolha_PDFer, " _
              & Me._GerFerias.SqlDeParaProvDescEspecificoFeriasParaFolha(Me._EnProvDesc.InssFerias.Codigo, "") & " END AS CodProvDesc_PDFer FROM ProvDescFerias " _
                & vbNewLine _
                & "       GROUP BY NumCapRH_PDFer, DataFolha_PDFer, CodProvDesc_PDFer " & vbNewLine _
             & "   ) AS TotalINSSFerias ON TotalINSSFerias.NumCapRH_PDFer = PDCM.NumCapRH_PDCM AND TotalINSSFerias.DataFolha_PDFer = PDCM.DataFolha_PDCM AND TotalINSSFerias.CodProvDesc_PDFer = PDCM.CodProvDesc_PDCM " & vbNewLine _
             & "   LEFT JOIN CAP ON CAP.Codigo_cger = PDCM.Cap_PDCM  " & vbNewLine _
             & "   WHERE PDCM.CodProvDesc_PDCM = " & Me._EnProvDesc.InssFeriasFolha.Codigo & " AND ContabilizaPagadora_CapEmp = 0 " _
                & vbNewLine & "UNION ALL" & vbNewLine _
             & "SELECT DISTINCT 0 AS Liquido, Ferias.Empresa_Fer AS EmpresaLot, Empresa_RatCalcM AS EmpresaPagamento, ISNULL(TabRateio.Empresa_RatCalcM,CalculoMes.EmpresaProc_CalM) AS EmpresaProc,    " & vbNewLine _
             & "   Ferias.Obra_Fer AS ObraLot, Obra_RatCalcM AS ObraPagamento, ISNULL(TabRateio.Obra_RatCalcM,CalculoMes.ObraProc_CalM) AS ObraProc, PDCM.DataFolha_PDCM AS DataFolha, PDCM.DataFolha_PDCM AS DataFolhaOriginal,    " & vbNewLine _
             & "   'Férias' AS TipoFolha, " & vbNewLine _
             & "   ROUND((((ProvDescFerias.Valor_PDFer/TotalINSSFerias.VlrTotalINSSFeriasMes) * (TabRateio.Valor937)) + ((ProvDescFerias.Valor_PDFer/TotalINSSFerias.VlrTotalINSSFeriasMes) * (ISNULL(VwCalc921.Valor921, 0)))) ,2) * (-1) AS Valor," & vbNewLine _
             & "   ROUND(((ProvDescFerias.Valor_PDFer/TotalINSSFerias.VlrTotalINSSFeriasMes) * (TabRateio.Valor937)), 2) * (-1) AS Valor_Pag,  PDCM.Cap_PDCM AS CAP,  PDCM.CredDeb_PDCM AS Tipo_PD, PDCM.Retencao_PDCM AS Retencao_PD, PDCM.CodProvDesc_PDCM AS CodProvDesc," & vbNewLine _
             & "   TabRateio.NumProc_RatCalcM AS NumProc, TabRateio.NumProc_RatCalcM AS NumProcPDC, Pessoas.cod_pes, Pessoas.nome_pes, 0 AS Reintegrado,    " & vbNewLine _
             & "   CASE WHEN PDCM.Retencao_PDCM = 1 AND TabRateio.NumProc_RatCalcM IS NULL THEN 1 ELSE 0 END AS GeraProcessoEhEstavaVazio, 'Proventos e Descontos - Férias' AS Tipo, 10 AS Ord, CAP.Desc_cger AS DescCap,  " & vbNewLine _
             & "   TabRateio.DataPgtoLiquidoRateio AS DataPgto, NumCapRH_Fer AS NumCapRH, NumFer_Fer AS NumResFer, DataAnoAq_Fer AS DataAnoAqFerias, CAST(NULL AS DATETIME) AS DataRetorno,  " & vbNewLine _
             & "   CAST(NULL AS INT) AS NumReintegracao, CAST(NULL AS DATETIME) AS DataRescisao, CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res" & vbNewLine _
             & "   FROM ProvDescCalcMes PDCM " & vbNewLine _
             & "   INNER JOIN CapRhEmpresa " & vbNewLine _
             & "        ON PDCM.NumCapRH_PDCM  = CapRhEmpresa.NumCapRh_CapEmp " & vbNewLine _
             & "       AND PDCM.DataFolha_PDCM = CapRhEmpresa.DataFolha_CapEmp " & vbNewLine _
             & "   INNER JOIN CalculoMes  " & vbNewLine _
             & "          ON NumCapRH_PDCM = CalculoMes.NumCapRH_CalM      " & vbNewLine _
             & "         AND DataFolha_PDCM = CalculoMes.DataFolha_CalM   " & vbNewLine _
             & "   INNER JOIN (SELECT Empresa_RatCalcM, Obra_RatCalcM, RateioCalcMensal.NumProc_RatCalcM, RateioCalcMensal.DataFolha_RatCalcM, CodProvDesc_Proc, RateioCalcMensal.NumCapRH_RatCalcM,  " & vbNewLine _
             & "                      RatProc.Valor937, RatProc.Porcentual_RatCalcM, DataPgtoLiquidoRateio " & vbNewLine _
             & "              FROM RateioCalcMensal  " & vbNewLine _
             & "              INNER JOIN ( " & vbNewLine _
             & "                        /* Foi necessário fazer uma sub para obter o maior ID do RateioDecTerPD para que possa considerar apenas um registro de rateio do processo */  " & vbNewLine _
             & "                         SELECT RateioCalcPDMes.NumRat_RatPdMes AS NumRat_Proc, RateioCalcPDMes.Valor_RatPdMes AS Valor937, RateioCalcMensal.Porcentual_RatCalcM,  " & vbNewLine _
             & "                                PDC2.CodProvDesc_PDCM AS CodProvDesc_Proc, DataFolha_RatPdMes, PDC2.NumCapRH_PDCM  " & vbNewLine _
             & "                           FROM RateioCalcPDMes" & vbNewLine _
             & "   INNER JOIN RateioCalcMensal  " & vbNewLine _
             & "                                   ON RateioCalcMensal.Num_RatCalcM = RateioCalcPDMes.NumRat_RatPdMes  " & vbNewLine _
             & "                           INNER JOIN ProvDescCalcMes PDC2  " & vbNewLine _
             & "                                   ON PDC2.CodProvDesc_PDCM = RateioCalcPDMes.CodProvDesc_RatPdMes  " & vbNewLine _
             & "                                  AND RateioCalcMensal.NumCapRH_RatCalcM = PDC2.NumCapRH_PDCM  " & vbNewLine _
             & "                                  AND RateioCalcMensal.DataFolha_RatCalcM = PDC2.DataFolha_PDCM    " & vbNewLine _
             & "                         ) AS RatProc ON RatProc.NumRat_Proc = RateioCalcMensal.Num_RatCalcM " & vbNewLine _
             & "              LEFT JOIN ( " & vbNewLine _
             & "                    /* Foi necessário fazer uma sub para obter a data de pgto do líquido para aplicar as retenções */  " & vbNewLine _
             & "                    SELECT DataFolha_RatCalcM, NumCapRH_RatCalcM AS numCaprh, DataPgto_RatCalcM AS DataPgtoLiquidoRateio, " & vbNewLine _
             & "                          RateioCalcMensal.Empresa_RatCalcM AS EmpRat, RateioCalcMensal.Obra_RatCalcM AS ObraRat " & vbNewLine _
             & "                      FROM RateioCalcMensal      " & vbNewLine _
             & "                     WHERE TipoProcesso_RatCalcM = 0    " & vbNewLine _
             & "                       AND DataPgto_RatCalcM IS NOT NULL " & vbNewLine _
             & "                 ) tabdatapgto  " & vbNewLine _
             & "               ON RateioCalcMensal.DataFolha_RatCalcM = tabdatapgto.DataFolha_RatCalcM " & vbNewLine _
             & "              AND RateioCalcMensal.NumCapRH_RatCalcM  = tabdatapgto.numCaprh " & vbNewLine _
             & "              AND RateioCalcMensal.Empresa_RatCalcM   = tabdatapgto.EmpRat " & vbNewLine _
             & "              AND RateioCalcMensal.Obra_RatCalcM      = tabdatapgto.ObraRat  " & vbNewLine _
             & "              ) AS TabRateio  " & vbNewLine _
             & "      ON NumCapRH_PDCM      = TabRateio.NumCapRH_RatCalcM   " & vbNewLine _
             & "     AND DataFolha_PDCM     = TabRateio.DataFolha_RatCalcM   " & vbNewLine _
             & "     AND CodProvDesc_PDCM   = TabRateio.CodProvDesc_Proc " & vbNewLine _
             & "     AND PDCM.Retencao_PDCM = 1" & vbNewLine _
             & "   INNER JOIN CapacitacaoRH  " & vbNewLine _
             & "           ON  CapacitacaoRH.Num_CapRH = PDCM.NumCapRH_PDCM" & vbNewLine _
             & "   INNER JOIN Pessoas ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH    " & vbNewLine _
             & RetornarJoinBusca921CalculoMes() _
             & "  --Este INNER foi inserido apenas para encontrar o registro de férias (para buscar a Empresa/Obra das férias)   " & vbNewLine _
             & "  " & Me._InnerProvDescFeriasComDeParaRubricasRepresentativas & "  " & vbNewLine _
             & "   ON NumCapRH_PDFer = PDCM.NumCapRH_PDCM  " & vbNewLine _
             & "   AND DataFolha_PDFer = PDCM.DataFolha_PDCM  " & vbNewLine _
             & "   AND CodProvDesc_PDFer = PDCM.CodProvDesc_PDCM  " & vbNewLine _
             & "   --Este INNER foi inserido apenas para buscar a Empresa/Obra das férias  " & vbNewLine _
             & "   INNER JOIN Ferias  " & vbNewLine _
             & "   ON ProvDescFerias.NumCapRH_PDFer = Ferias.NumCapRH_Fer  " & vbNewLine _
             & "   AND ProvDescFerias.NumFer_PDFer = Ferias.NumFer_Fer  " & vbNewLine _
             & "   AND ProvDescFerias.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer  " & vbNewLine _
             & "   INNER JOIN ( " & vbNewLine _
             & "       SELECT SUM(Valor_PDFer) AS VlrTotalINSSFeriasMes, NumCapRH_PDFer, DataFolha_PDFer, " _
              & Me._GerFerias.SqlDeParaProvDescEspecificoFeriasParaFolha(Me._EnProvDesc.InssFerias.Codigo, "") & " END AS CodProvDesc_PDFer FROM ProvDescFerias " _
                & vbNewLine _
                & "       GROUP BY NumCapRH_PDFer, DataFolha_PDFer, CodProvDesc_PDFer " & vbNewLine _
             & "   ) AS TotalINSSFerias ON TotalINSSFerias.NumCapRH_PDFer = PDCM.NumCapRH_PDCM And TotalINSSFerias.DataFolha_PDFer = PDCM.DataFolha_PDCM And TotalINSSFerias.CodProvDesc_PDFer = PDCM.CodProvDesc_PDCM " & vbNewLine _
             & "   LEFT JOIN CAP ON CAP.Codigo_cger = PDCM.Cap_PDCM  " & vbNewLine _
             & "   WHERE PDCM.CodProvDesc_PDCM = " & Me._EnProvDesc.InssFeriasFolha.Codigo & " " & vbNewLine _
             & "     AND ContabilizaPagadora_CapEmp = 1     " & vbNewLine _
             & "UNION " & vbNewLine _
             & "/* BUSCA O 937 DA RESCISÃO */ " & vbNewLine _
             & "/* • CASO HAJA CÁLCULO DA FOLHA NO MÊS DA RESCISÃO IGNORA O 937 DA RESCISÃO, CASO CONTRÁRIO CONSIDERA O 937 DA RESCISÃO */ " & vbNewLine _
             & "SELECT 0 AS Liquido, Ferias.Empresa_Fer AS EmpresaLot, Ferias.Empresa_Fer AS EmpresaPagamento, ISNULL(Empresa_RatRes,Rescisao.EmpresaProc_Res) AS EmpresaProc,    " & vbNewLine _
             & "   Ferias.Obra_Fer AS ObraLot, Ferias.Obra_Fer AS ObraPagamento, ISNULL(Obra_RatRes,Rescisao.ObraProc_Res) AS ObraProc,     " & vbNewLine _
             & "   CAST(CONVERT(CHAR(10),DATEADD(day,-(day(Rescisao.DataRescisao_Res)-1),Rescisao.DataRescisao_Res)  ,101) AS DATETIME) AS DataFolha, " & vbNewLine _
             & "   CAST(CONVERT(CHAR(10),DATEADD(day,-(day(Rescisao.DataRescisao_Res)-1),Rescisao.DataRescisao_Res)  ,101) AS DATETIME) AS DataFolhaOriginal, " & vbNewLine _
             & "   'Férias' AS TipoFolha, (ProvDescFerias.Valor_PDFer * (- 1)) AS Valor," _
             & " ROUND((ProvDescFerias.Valor_PDFer - ((ISNULL(VwRes921.Valor_PdRes, 0)) * (ProvDescFerias.Valor_PDFer /TotalINSSFerias.VlrTotalINSSFeriasMes))), 2) * (-1) AS Valor_Pag, " & vbNewLine _
             & "   PDR.Cap_PdRes AS CAP, PDR.CredDeb_PdRes AS Tipo_PD, " & vbNewLine _
             & "   PDR.Retencao_PdRes AS Retencao_PD, PDR.CodProvDesc_PdRes AS CodProvDesc," & vbNewLine _
             & "   ISNULL(TabRateio.NumProc_RatRes, Rescisao.NumProc_Res) AS NumProc, ISNULL(TabRateio.NumProc_RatRes, Rescisao.NumProc_Res) AS NumProcPDC,  " & vbNewLine _
             & "   Pessoas.cod_pes, Pessoas.nome_pes, 0 AS Reintegrado, CASE WHEN PDR.Retencao_PdRes = 1 AND TabRateio.NumProc_RatRes IS NULL THEN 1 ELSE 0 END AS GeraProcessoEhEstavaVazio,     " & vbNewLine _
             & "  'Proventos e Descontos - Férias' AS Tipo, 10 AS Ord, CAP.Desc_cger AS DescCap, DataPgto_PDFer AS DataPgto, NumCapRH_Fer AS NumCapRH, NumFer_Fer AS NumResFer, DataAnoAq_Fer AS DataAnoAqFerias,  " & vbNewLine _
             & "   CAST(NULL AS DATETIME) AS DataRetorno, CAST(NULL AS INT) AS NumReintegracao, CAST(NULL AS DATETIME) AS DataRescisao, CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbNewLine _
             & "   FROM ProvDescRescisao PDR    " & vbNewLine _
             & "   INNER JOIN Rescisao ON PDR.NumCapRH_PdRes = Rescisao.NumCapRH_Res     " & vbNewLine _
             & "   AND PDR.NumRes_PdRes = Rescisao.Num_Res" & vbNewLine _
             & "LEFT JOIN (SELECT NumCapRH_RatRes, CodProvDesc_Proc, Empresa_RatRes, Obra_RatRes, RateioRescisao.NumRes_RatRes, RateioRescisao.NumProc_RatRes  " & vbNewLine _
             & "              FROM RateioRescisao  " & vbNewLine _
             & "      INNER JOIN (   /* Foi necessário fazer uma sub para obter o maior ID do RateioDecTerPD para que possa considerar apenas um registro de rateio do processo */  " & vbNewLine _
             & "                         SELECT MAX(RateioResPD.NumRat_RatPdRes) AS NumRat_Proc, PDR2.CodProvDesc_PdRes AS CodProvDesc_Proc, NumRes_RatPdRes, PDR2.NumCapRH_PdRes FROM RateioResPD  " & vbNewLine _
             & "                         INNER JOIN RateioRescisao ON RateioRescisao.Num_RatRes = RateioResPD.NumRat_RatPdRes  " & vbNewLine _
             & "                         INNER JOIN ProvDescRescisao PDR2 ON PDR2.CodProvDesc_PdRes = RateioResPD.CodProvDesc_RatPdRes   " & vbNewLine _
             & "                         AND RateioRescisao.NumCapRH_RatRes = PDR2.NumCapRH_PdRes   " & vbNewLine _
             & "                         AND RateioRescisao.NumRes_RatRes = PDR2.NumRes_PdRes  " & vbNewLine _
             & "                         AND RateioRescisao.NumProc_RatRes = PDR2.NumProc_PdRes  " & vbNewLine _
             & "                         GROUP BY PDR2.CodProvDesc_PdRes, NumRes_RatPdRes, PDR2.NumCapRH_PdRes  " & vbNewLine _
             & "                         ) AS RatProc ON RatProc.NumRat_Proc = RateioRescisao.Num_RatRes  " & vbNewLine _
             & "              ) AS TabRateio ON NumCapRH_PdRes = TabRateio.NumCapRH_RatRes   " & vbNewLine _
             & "              AND NumRes_PdRes = TabRateio.NumRes_RatRes    " & vbNewLine _
             & "              AND CodProvDesc_PdRes = TabRateio.CodProvDesc_Proc   " & vbNewLine _
             & "              AND NumProc_PdRes = TabRateio.NumProc_RatRes " & vbNewLine _
             & "    INNER JOIN CapacitacaoRH ON  CapacitacaoRH.Num_CapRH = PDR.NumCapRH_PdRes" & vbNewLine _
             & "INNER JOIN Pessoas ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH   " & vbNewLine _
             & "   LEFT JOIN (SELECT NumCapRH_Cal, DataFolha_Cal FROM Calculo     " & vbNewLine _
             & "              UNION ALL     " & vbNewLine _
             & "              SELECT NumCapRH_CalM, DataFolha_CalM FROM CalculoMes  " & vbNewLine _
             & "              ) AS TabCalc ON NumCapRH_Res = TabCalc.NumCapRH_Cal     " & vbNewLine _
             & "   AND (CAST(CONVERT(CHAR(10),DATEADD(day,-(day(Rescisao.DataRescisao_Res)-1),Rescisao.DataRescisao_Res)  ,101) AS DATETIME)) = TabCalc.DataFolha_Cal  " & vbNewLine _
             & "   LEFT OUTER JOIN (SELECT ProvDescRescisao.NumCapRH_PdRes,  Rescisao.DataRescisao_Res, ProvDescRescisao.Valor_PdRes      " & vbNewLine _
             & "                    FROM ProvDescRescisao      " & vbNewLine _
             & "                    INNER JOIN Rescisao ON  Rescisao.NumCapRH_Res = ProvDescRescisao.NumCapRH_PdRes      " & vbNewLine _
             & "                    AND Rescisao.Num_Res = ProvDescRescisao.NumRes_PdRes      " & vbNewLine _
             & "                    WHERE  ProvDescRescisao.CodProvDesc_PdRes = " & Me._EnProvDesc.DiferencaINSSFerias.Codigo & "  " & vbNewLine _
             & "                    ) AS VwRes921     " & vbNewLine _
             & "   ON  VwRes921.NumCapRH_PdRes = Rescisao.NumCapRH_Res      " & vbNewLine _
             & "   AND VwRes921.DataRescisao_Res = Rescisao.DataRescisao_Res" & vbNewLine _
             & "--Este INNER foi inserido apenas para encontrar o registro de férias (para buscar a Empresa/Obra das férias)  " & vbNewLine _
             & "" & Me._InnerProvDescFeriasComDeParaRubricasRepresentativas & "" & vbNewLine _
             & "   ON NumCapRH_PDFer = PDR.NumCapRH_PDRes  " & vbNewLine _
             & "   AND DataFolha_PDFer = (CAST(CONVERT(CHAR(10),DATEADD(day,-(day(Rescisao.DataRescisao_Res)-1),Rescisao.DataRescisao_Res)  ,101) AS DATETIME))  " & vbNewLine _
             & "   AND CodProvDesc_PDFer = PDR.CodProvDesc_PdRes  " & vbNewLine _
             & "   INNER JOIN CapRhEmpresa " & vbNewLine _
             & "        ON ProvDescFerias.NumCapRH_PDFer  = CapRhEmpresa.NumCapRh_CapEmp " & vbNewLine _
             & "       AND ProvDescFerias.DataFolha_PDFer = CapRhEmpresa.DataFolha_CapEmp " & vbNewLine _
             & "   --Este INNER foi inserido apenas para buscar a Empresa/Obra das férias  " & vbNewLine _
             & "   INNER JOIN Ferias  " & vbNewLine _
             & "   ON ProvDescFerias.NumCapRH_PDFer = Ferias.NumCapRH_Fer  " & vbNewLine _
             & "   AND ProvDescFerias.NumFer_PDFer = Ferias.NumFer_Fer AND ProvDescFerias.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer  " & vbNewLine _
             & "   INNER JOIN (  " & vbNewLine _
             & "       SELECT SUM(Valor_PDFer) AS VlrTotalINSSFeriasMes, NumCapRH_PDFer, DataFolha_PDFer, " & Me._GerFerias.SqlDeParaProvDescEspecificoFeriasParaFolha(Me._EnProvDesc.InssFerias.Codigo, "") & " END AS CodProvDesc_PDFer FROM ProvDescFerias  " _
                & vbNewLine _
                & "       GROUP BY NumCapRH_PDFer, DataFolha_PDFer, CodProvDesc_PDFer  " & vbNewLine _
             & "   ) AS TotalINSSFerias ON TotalINSSFerias.NumCapRH_PDFer = PDR.NumCapRH_PDRes   " & vbNewLine _
             & "   AND TotalINSSFerias.DataFolha_PDFer = (CAST(CONVERT(CHAR(10),DATEADD(day,-(day(Rescisao.DataRescisao_Res)-1),Rescisao.DataRescisao_Res)  ,101) AS DATETIME))   " & vbNewLine _
             & "   AND TotalINSSFerias.CodProvDesc_PDFer = PDR.CodProvDesc_PdRes " & vbNewLine _
             & "   LEFT JOIN CAP ON CAP.Codigo_cger = PDR.Cap_PdRes  " & vbNewLine _
             & "   WHERE  PDR.CodProvDesc_PdRes = " & Me._EnProvDesc.InssFeriasFolha.Codigo & "  " & vbNewLine _
             & "     AND NumCapRH_Cal IS NULL AND ContabilizaPagadora_CapEmp = 0 " & vbNewLine _
             & "UNION ALL" & vbNewLine _
             & "SELECT 0 AS Liquido, Ferias.Empresa_Fer AS EmpresaLot, Empresa_RatRes AS EmpresaPagamento, ISNULL(Empresa_RatRes,Rescisao.EmpresaProc_Res) AS EmpresaProc,    " & vbNewLine _
             & "   Ferias.Obra_Fer AS ObraLot, Obra_RatRes AS ObraPagamento, ISNULL(Obra_RatRes,Rescisao.ObraProc_Res) AS ObraProc,     " & vbNewLine _
             & "   CAST(CONVERT(CHAR(10),DATEADD(day,-(day(Rescisao.DataRescisao_Res)-1),Rescisao.DataRescisao_Res)  ,101) AS DATETIME) AS DataFolha, " & vbNewLine _
             & "   CAST(CONVERT(CHAR(10),DATEADD(day,-(day(Rescisao.DataRescisao_Res)-1),Rescisao.DataRescisao_Res)  ,101) AS DATETIME) AS DataFolhaOriginal, " & vbNewLine _
             & "   'Férias' AS TipoFolha,     " & vbNewLine _
             & "   ROUND((((ProvDescFerias.Valor_PDFer/TotalINSSFerias.VlrTotalINSSFeriasMes) * (TabRateio.Valor937)) + ((ProvDescFerias.Valor_PDFer/TotalINSSFerias.VlrTotalINSSFeriasMes) * (ISNULL(VwRes921.Valor921Rescisao, 0)))) ,2) * (-1) AS Valor," & vbNewLine _
             & "   ROUND(((ProvDescFerias.Valor_PDFer/TotalINSSFerias.VlrTotalINSSFeriasMes) * (TabRateio.Valor937)), 2) * (-1) AS Valor_Pag, " & vbNewLine _
             & "   PDR.Cap_PdRes AS CAP,PDR.CredDeb_PdRes AS Tipo_PD," & vbNewLine _
             & "   PDR.Retencao_PdRes AS Retencao_PD, PDR.CodProvDesc_PdRes AS CodProvDesc,     " & vbNewLine _
             & "   TabRateio.NumProc_Proc AS NumProc, TabRateio.NumProc_Proc AS NumProcPDC, Pessoas.cod_pes, Pessoas.nome_pes, 0 AS Reintegrado,  " & vbNewLine _
             & "   CASE WHEN PDR.Retencao_PdRes = 1 AND TabRateio.NumProc_Proc IS NULL THEN 1 ELSE 0 END AS GeraProcessoEhEstavaVazio, 'Proventos e Descontos - Férias' AS Tipo, 10 AS Ord,  " & vbNewLine _
             & "   CAP.Desc_cger AS DescCap, TabRateio.DataPgtoLiquidoRateio AS DataPgto, NumCapRH_Fer AS NumCapRH, NumFer_Fer AS NumResFer, DataAnoAq_Fer AS DataAnoAqFerias,  " & vbNewLine _
             & "   CAST(NULL AS DATETIME) AS DataRetorno, CAST(NULL AS INT) AS NumReintegracao, CAST(NULL AS DATETIME) AS DataRescisao,CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbNewLine _
             & "   FROM ProvDescRescisao PDR    " & vbNewLine _
             & "   INNER JOIN Rescisao ON PDR.NumCapRH_PdRes = Rescisao.NumCapRH_Res     " & vbNewLine _
             & "   AND PDR.NumRes_PdRes = Rescisao.Num_Res     " & vbNewLine _
             & "   INNER JOIN (   SELECT RateioRescisao.Empresa_RatRes, RateioRescisao.Obra_RatRes, RateioRescisao.NumProc_RatRes AS NumProc_Proc, RateioRescisao.DataRescisao_RatRes AS DataRescisao_Proc, " & vbNewLine _
             & "                         RatProc.CodProvDesc_Proc, RateioRescisao.NumCapRH_RatRes AS NumCapRH_Proc, " & vbNewLine _
             & "                         RateioRescisao.ValorProcesso_RatRes, DataPgtoLiquidoRateio, RateioRescisao.NumRes_RatRes, RatProc.Valor937 " & vbNewLine _
             & "                  FROM RateioRescisao " & vbNewLine _
             & "                  INNER JOIN ( SELECT RateioResPD.NumRat_RatPdRes AS NumRat_Proc, " & vbNewLine _
             & "                                      PDR2.CodProvDesc_PdRes AS CodProvDesc_Proc, " & vbNewLine _
             & "                                      RateioRescisao.NumRes_RatRes AS NumRes_Proc,  " & vbNewLine _
             & "                                      RateioResPD.NumCapRH_RatPdRes, RateioResPD.Valor_RatPdRes AS Valor937" & vbNewLine _
             & "                                FROM RateioResPD " & vbNewLine _
             & "                          INNER JOIN RateioRescisao " & vbNewLine _
             & "                                  ON RateioRescisao.Num_RatRes = RateioResPD.NumRat_RatPdRes " & vbNewLine _
             & "                          INNER JOIN ProvDescRescisao PDR2  " & vbNewLine _
             & "                                  ON PDR2.CodProvDesc_PdRes = RateioResPD.CodProvDesc_RatPdRes " & vbNewLine _
             & "                                 AND PDR2.NumCapRH_PdRes    = RateioRescisao.NumCapRH_RatRes " & vbNewLine _
             & "                                 AND PDR2.NumRes_PdRes      = RateioRescisao.NumRes_RatRes " & vbNewLine _
             & "                      ) AS RatProc  " & vbNewLine _
             & "                   ON RatProc.NumRat_Proc = RateioRescisao.Num_RatRes " & vbNewLine _
             & "                  AND RatProc.NumRes_Proc = RateioRescisao.NumRes_RatRes " & vbNewLine _
             & "                  AND RateioRescisao.TipoProcesso_RatRes = 1 " & vbNewLine _
             & "            LEFT JOIN (" & vbNewLine _
             & "/* Foi necessário fazer uma sub para obter a data de pgto do líquido para aplicar as retenções */  " & vbNewLine _
             & "                       SELECT RateioRescisao.NumRes_RatRes, NumCapRH_RatRes AS numCaprh, DataPgto_RatRes AS DataPgtoLiquidoRateio, " & vbNewLine _
             & "                          RateioRescisao.Empresa_RatRes AS EmpRat, RateioRescisao.Obra_RatRes AS ObraRat " & vbNewLine _
             & "                       FROM RateioRescisao      " & vbNewLine _
             & "                       WHERE TipoProcesso_RatRes = 0    " & vbNewLine _
             & "                       AND DataPgto_RatRes IS NOT NULL " & vbNewLine _
             & "                    ) tabdatapgto  " & vbNewLine _
             & "                 ON RateioRescisao.NumRes_RatRes     = tabdatapgto.NumRes_RatRes " & vbNewLine _
             & "                 AND RateioRescisao.NumCapRH_RatRes  = tabdatapgto.numCaprh " & vbNewLine _
             & "                 AND RateioRescisao.Empresa_RatRes   = tabdatapgto.EmpRat " & vbNewLine _
             & "                 AND RateioRescisao.Obra_RatRes      = tabdatapgto.ObraRat " & vbNewLine _
             & "         ) AS TabRateio " & vbNewLine _
             & "       ON DataRescisao_Res   = TabRateio.DataRescisao_Proc " & vbNewLine _
             & "     AND PDR.NumCapRH_PdRes = TabRateio.NumCapRH_Proc " & vbNewLine _
             & "     AND NumRes_PdRes       = TabRateio.NumRes_RatRes    " & vbNewLine _
             & "     AND CodProvDesc_PdRes  = TabRateio.CodProvDesc_Proc " & vbNewLine _
             & "     AND PDR.Retencao_PdRes = 1 " & vbNewLine _
             & "    INNER JOIN CapacitacaoRH ON  CapacitacaoRH.Num_CapRH = PDR.NumCapRH_PdRes" & vbNewLine _
             & "INNER JOIN Pessoas ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH" & vbNewLine _
             & " LEFT JOIN (SELECT NumCapRH_Cal, DataFolha_Cal FROM Calculo     " & vbNewLine _
             & "              UNION ALL     " & vbNewLine _
             & "              SELECT NumCapRH_CalM, DataFolha_CalM FROM CalculoMes  " & vbNewLine _
             & "              ) AS TabCalc ON NumCapRH_Res = TabCalc.NumCapRH_Cal     " & vbNewLine _
             & "   AND (CAST(CONVERT(CHAR(10),DATEADD(day,-(day(Rescisao.DataRescisao_Res)-1),Rescisao.DataRescisao_Res)  ,101) AS DATETIME)) = TabCalc.DataFolha_Cal  " & vbNewLine _
             & " " & RetornarJoinBusca921Rescisao() & vbNewLine _
             & "--Este INNER foi inserido apenas para encontrar o registro de férias (para buscar a Empresa/Obra das férias)  " & vbNewLine _
             & "" & Me._InnerProvDescFeriasComDeParaRubricasRepresentativas & "" & vbNewLine _
             & "   ON NumCapRH_PDFer = PDR.NumCapRH_PDRes  " & vbNewLine _
             & "   AND DataFolha_PDFer = (CAST(CONVERT(CHAR(10),DATEADD(day,-(day(Rescisao.DataRescisao_Res)-1),Rescisao.DataRescisao_Res)  ,101) AS DATETIME))  " & vbNewLine _
             & "   AND CodProvDesc_PDFer = PDR.CodProvDesc_PdRes  " & vbNewLine _
             & "   INNER JOIN CapRhEmpresa " & vbNewLine _
             & "        ON ProvDescFerias.NumCapRH_PDFer  = CapRhEmpresa.NumCapRh_CapEmp " & vbNewLine _
             & "       AND ProvDescFerias.DataFolha_PDFer = CapRhEmpresa.DataFolha_CapEmp " & vbNewLine _
             & "   --Este INNER foi inserido apenas para buscar a Empresa/Obra das férias  " & vbNewLine _
             & "   INNER JOIN Ferias  " & vbNewLine _
             & "   ON ProvDescFerias.NumCapRH_PDFer = Ferias.NumCapRH_Fer  " & vbNewLine _
             & "   AND ProvDescFerias.NumFer_PDFer = Ferias.NumFer_Fer AND ProvDescFerias.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer  " & vbNewLine _
             & "   INNER JOIN (  " & vbNewLine _
             & "       SELECT SUM(Valor_PDFer) AS VlrTotalINSSFeriasMes, NumCapRH_PDFer, DataFolha_PDFer," & vbNewLine _
             & "           CASE CodProvDesc_PDFer WHEN 937 THEN 3937 END AS CodProvDesc_PDFer" & vbNewLine _
             & "       FROM ProvDescFerias " & vbNewLine _
             & "       GROUP BY NumCapRH_PDFer, DataFolha_PDFer, CodProvDesc_PDFer  " & vbNewLine _
             & "   ) AS TotalINSSFerias " & vbNewLine _
             & "       ON TotalINSSFerias.NumCapRH_PDFer = PDR.NumCapRH_PdRes" & vbNewLine _
             & "          AND TotalINSSFerias.DataFolha_PDFer = (CAST(CONVERT(CHAR(10),DATEADD(day,-(day(Rescisao.DataRescisao_Res)-1),Rescisao.DataRescisao_Res)  ,101) AS DATETIME))" & vbNewLine _
             & "          AND TotalINSSFerias.CodProvDesc_PDFer = PDR.CodProvDesc_PdRes " & vbNewLine _
             & "   LEFT JOIN CAP ON CAP.Codigo_cger = PDR.Cap_PdRes  " & vbNewLine _
             & "   WHERE  PDR.CodProvDesc_PdRes = " & Me._EnProvDesc.InssFeriasFolha.Codigo & "  " & vbNewLine _
             & "     AND NumCapRH_Cal IS NULL AND ContabilizaPagadora_CapEmp = 1"
        End If


        ' The order is fixed. strSelectSql1 and strSelectSql2 each end in "UNION ALL" and need a
        ' following SELECT, strSelectSql3 is the last mandatory SELECT, and strSelectSql4 is
        ' either empty or starts with its own UNION.
        Return strSql + strSelectSql1 + strSelectSql2 + strSelectSql3 + strSelectSql4

    End Function
#End Region
End Class
