' Builds the T-SQL text of two SQL Server views used in payroll accounting:
' VwContab_CalculoLiquido for net pay and VwContab_CalculoRubrica for earnings and deductions.
' Each text goes to a view object of the same name, which creates the view. The net-pay text is
' one fixed literal. The rubric text is assembled at call time from three UNION ALL branches, a
' fixed event list and pieces returned by the private helpers. The ContabilizaINSSFerias setting,
' read through _Ev937ContabilizadoPelaNaFolha, chooses the Valor and Valor_Pag CASE expressions
' and also whether the LEFT JOINs defining VwCalc921 and VwRes921 are appended, so each expression
' helper only works beside the join helper of its own branch.
Imports Talledex.UAU.Repositorio
Imports System.Text

''' <summary>
''' ComClass exposes the public members of this class to COM clients through a generated class
''' interface. Renaming, removing or changing the signature of CriaViewVwContab_CalculoLiquido or
''' CriaViewVwContab_CalculoRubrica changes what those clients see.
''' </summary>
<ComClass()>
Public Class GerVwContabCalculo
    Implements IDisposable

#Region "Escopo da global privada"

    ''' <summary>
    ''' Supplies the fixed event list through GetEventosFixos and is read only by
    ''' _EventosFixosTipoFeriasDif. It is created once with the instance and reused by every build
    ''' that instance runs.
    ''' </summary>
    Private _GerProvDesc As New GerProventoDesconto
    ''' <summary>
    ''' Answers the general-settings query behind _Ev937ContabilizadoPelaNaFolha, and nothing caches
    ''' its answer. One build of VwContab_CalculoRubrica therefore queries it five times: once
    ''' inside the event-list read, once for each of the two CASE helpers, and once for each of the
    ''' two join choices.
    ''' </summary>
    Private _GerConfiguracaoUau As New GerConfiguracoesUAU
    ''' <summary>
    ''' Source of the InssFeriasFolha and DiferencaINSSFerias codes. String.Format writes each
    ''' Codigo into the SQL as plain text, so the created view holds the codes as literals. A
    ''' changed code reaches a view only after that view is created again.
    ''' </summary>
    Private _EnProventoDesconto As New EnProventoDesconto
    ''' <summary>
    ''' Set to True by Dispose(Boolean) on its first call, after which further calls change nothing.
    ''' No other member reads it, so both Cria methods still build and pass their text after
    ''' Dispose.
    ''' </summary>
    Private disposedValue As Boolean

#End Region

#Region "Propriedades Privadas"

    ''' <summary>
    ''' Comma-separated list of event codes, spliced three times into "CodProvDesc_PDC IN (...)" of
    ''' VwContab_CalculoRubrica. The items must be valid SQL literals without surrounding
    ''' parentheses. An empty list would leave "IN ()" in the view text, and SQL Server would reject
    ''' the CREATE VIEW. Every read queries the configuration again.
    ''' </summary>
    Private ReadOnly Property _EventosFixosTipoFeriasDif As String
        Get
            ' The ContabilizaINSSFerias flag is passed along, so the list returned can differ
            ' between the FOLHA setting and any other value.
            Return _GerProvDesc.GetEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.FeriasDif, _Ev937ContabilizadoPelaNaFolha, ",")
        End Get
    End Property

    ''' <summary>
    ''' True only when the ContabilizaINSSFerias general setting, upper-cased, equals "FOLHA", so
    ''' "folha" also counts. Any other value, including "-1", gives False. Nothing is cached: each
    ''' read runs ConsultarConfigGerais again, and building VwContab_CalculoRubrica reads it several
    ''' times.
    ''' </summary>
    Private ReadOnly Property _Ev937ContabilizadoPelaNaFolha As Boolean
        Get
            ' Compared with the upper-cased configured value, so this literal must itself stay in
            ' upper case or no setting could ever match.
            Dim tipoFolha As String = "FOLHA"
            
            ' The first two arguments are strings derived from enum members by
            ' ParametroFolhaHelper.ObterDescricaoDoEnum, and "-1" is passed as the third. ToUpper
            ' is called directly on the result. If that result were Nothing, a
            ' NullReferenceException would end the build before any view object receives text.
            If _GerConfiguracaoUau.ConsultarConfigGerais(ParametroFolhaHelper.ObterDescricaoDoEnum(ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha), _
                                                         ParametroFolhaHelper.ObterDescricaoDoEnum(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.ContabilizaINSSFerias), _
                                                         "-1").ToUpper = tipoFolha Then
                ' True makes both CASE helpers return their forms that name VwCalc921 and
                ' VwRes921. It also makes the rubric builder append the two join helpers that
                ' define those aliases.
                Return True
            Else
                ' False keeps Valor and Valor_Pag as plain signed values in every branch, and no
                ' lookup join is added to the rubric view.
                Return False
            End If
        End Get
    End Property

#End Region

#Region "Métodos Privados"
    ''' <summary>
    ''' Realiza validação da contab pagadora ou lotação (realiza contab sem rateio)
    ''' </summary>
    Private Function RetornarCaseCampoValorPagCalculoRubricaSemRateio() As String

        ' Used only on the flag-on path. The flag-off path returns a literal and never writes to
        ' it.
        Dim instrucao As New StringBuilder

        ' Without the FOLHA setting no DiferencaINSSFerias join is appended, so this expression
        ' must not refer to VwCalc921 or VwRes921. Debits are negated: 'D' 150.00 becomes -150.00,
        ' and a credit of 150.00 stays 150.00. ISNULL is on the debit branch only, so a NULL
        ' credit value stays NULL.
        If Not _Ev937ContabilizadoPelaNaFolha Then

            ' No trailing comma here, because the caller appends it after the column.
            Return "          CASE WHEN VwProvDescCalc.CredDeb_PDC = 'D' " & vbNewLine &
                   "               THEN ISNULL(VwProvDescCalc.Valor_PDC,0) * (-1)" & vbNewLine &
                   "          ELSE VwProvDescCalc.Valor_PDC END" & " AS Valor_Pag"

        Else

            ' This form refers to VwCalc921.Valor_PDC and VwRes921.Valor921Rescisao. Those aliases
            ' exist only because RetornarJoinBusca921SemRateio is appended under the same flag, so
            ' the two must always switch together. The column names match that join, not the
            ' rateio one, whose payroll column is Valor921.
            With instrucao
                .AppendLine("/******** Lógica para descontar o 921 (Dif. inss de férias) da rubrica 3937 (Inss férias folha) , pois este valor vem cheio da ProvDescCalc ********/ ")

                ' Opens the outer CASE that singles out the InssFeriasFolha rubric. Codigo is
                ' formatted as it stands, so it must read as a number SQL can compare with
                ' CodProvDesc_PDC.
                .AppendLine(String.Format("          CASE WHEN VwProvDescCalc.CodProvDesc_PDC = {0}", _EnProventoDesconto.InssFeriasFolha.Codigo))
                ' For InssFeriasFolha, Valor_Pag is always negative whatever CredDeb_PDC says. It
                ' equals the ProvDescCalc value less the DiferencaINSSFerias found in the payroll
                ' and in a rescission of the same month. Example: Valor_PDC 500.00, VwCalc921
                ' 120.00 and VwRes921 30.00 give ROUND(500.00 - 150.00, 2) * -1 = -350.00, while
                ' Valor of the same row stays the full -500.00. A missing match counts as 0, so
                ' the full value is kept.
                .AppendLine("                THEN ROUND((VwProvDescCalc.Valor_PDC - (ISNULL(VwCalc921.Valor_PDC, 0) + ISNULL(VwRes921.Valor921Rescisao, 0))), 2) * (-1)")
                ' Every row whose code is not InssFeriasFolha takes this ELSE, whose body is a
                ' complete nested CASE of its own.
                .AppendLine("           ELSE")
                ' Every rubric other than InssFeriasFolha gets the same signed value as when the
                ' setting is off, so only that one row differs between the two forms.
                .AppendLine(
                   "          CASE WHEN VwProvDescCalc.CredDeb_PDC = 'D' " & vbNewLine &
                   "               THEN ISNULL(VwProvDescCalc.Valor_PDC,0) * (-1)" & vbNewLine &
                   "          ELSE VwProvDescCalc.Valor_PDC END")
                ' The outer CASE closes here. The column name and its position must stay, since
                ' the UNION ALL branches are matched by position.
                .AppendLine("           END AS Valor_Pag")
            End With

            ' The text ends with the newline left by the last AppendLine. The comma the caller
            ' adds after it stands alone in the view text before the CAP column, which SQL
            ' accepts.
            Return instrucao.ToString
        End If

    End Function

    ''' <summary>
    ''' Realiza validação da contab pagadora ou lotação (realiza contab com rateio)
    ''' </summary>
    Private Function RetornarCaseCampoValorCalculoRubricaComRateio() As String

        ' Used only on the flag-on path. The flag-off path returns a literal.
        Dim instrucao As New StringBuilder

        ' Builds the Valor column of the rateio-with-retention branch from ValorProcesso_RatCalc,
        ' the amount already divided by company and site. That branch's Valor_Pag is always the
        ' plain signed value written in the view text.
        If Not _Ev937ContabilizadoPelaNaFolha Then

            ' The caller appends ", " and a newline, then writes the branch's own Valor_Pag CASE.
            ' The alias Valor must stay, and this column must stay ahead of Valor_Pag, because the
            ' UNION ALL lines up the second branch with the first by position.
            Return "          CASE WHEN VwProvDescCalcRetencao.CredDeb_PDC = 'D' " & vbNewLine &
                   "               THEN ISNULL(VwProvDescCalcRetencao.ValorProcesso_RatCalc,0) * (-1)" & vbNewLine &
                   "          ELSE VwProvDescCalcRetencao.ValorProcesso_RatCalc END" & " AS Valor"

        Else

            ' This form refers to VwCalc921.Valor921 and VwRes921.Valor921Rescisao. They exist
            ' only when RetornarJoinBusca921ComRateio is appended under the same flag. It cannot
            ' be paired with the non-rateio join, whose payroll column is Valor_PDC.
            With instrucao
                .AppendLine("/* Para a rubrica 3937 é somado o valor do 921, pois o mesmo é gravado na tabela de rateio já abatendo o 921 e para o campo Valor deve ser retornado o valor cheio *****************************/ ")

                ' The outer CASE again singles out InssFeriasFolha, this time by the rubric code
                ' on the rateio-with-retention rows.
                .AppendLine(String.Format("          CASE WHEN VwProvDescCalcRetencao.CodProvDesc_PDC = {0}", _EnProventoDesconto.InssFeriasFolha.Codigo))
                ' For InssFeriasFolha the DiferencaINSSFerias shares are added to the rateio
                ' amount, and the result is always negative whatever CredDeb_PDC says. Example:
                ' ValorProcesso_RatCalc 350.00, Valor921 120.00 and Valor921Rescisao 30.00 give
                ' ROUND(350.00 + 150.00, 2) * -1 = -500.00. Valor_Pag of the same row stays
                ' -350.00. In both forms, Valor and Valor_Pag of this rubric differ by the
                ' DiferencaINSSFerias amount.
                .AppendLine("                THEN ROUND((VwProvDescCalcRetencao.ValorProcesso_RatCalc + (ISNULL(VwCalc921.Valor921, 0) + ISNULL(VwRes921.Valor921Rescisao, 0))), 2) * (-1)")
                ' All codes other than InssFeriasFolha fall through to the nested CASE appended
                ' next.
                .AppendLine("           ELSE ")
                ' This nested CASE is the whole flag-off expression without its alias. For any
                ' rubric other than InssFeriasFolha, the flag therefore leaves Valor unchanged in
                ' this branch.
                .AppendLine(
                   "          CASE WHEN VwProvDescCalcRetencao.CredDeb_PDC = 'D' " & vbNewLine &
                   "               THEN ISNULL(VwProvDescCalcRetencao.ValorProcesso_RatCalc,0) * (-1)" & vbNewLine &
                   "          ELSE VwProvDescCalcRetencao.ValorProcesso_RatCalc END")
                ' Closes the outer CASE under the alias Valor. Here the caller's String.Format
                ' supplies the comma that separates it from Valor_Pag.
                .AppendLine("           END AS Valor")
            End With

            ' Returns the text with a trailing newline. The caller adds the separator and the
            ' Valor_Pag column after it.
            Return instrucao.ToString
        End If

    End Function

    ''' <summary>
    ''' Busca o 921 do cadulo e da rescisao utilizado pela contab pagadora ou lotação (realiza contab sem rateio)
    ''' </summary>
    Private Function RetornarJoinBusca921SemRateio() As String

        ' Appended to the first UNION ALL branch after the TabReintegracao join and before WHERE
        ' ContabilizaPagadora_CapEmp = 0. It must therefore consist only of JOIN clauses. Every
        ' appended piece ends in a newline, so the WHERE that follows starts cleanly.
        Dim sqlJoin As New StringBuilder

        ' These LEFT JOINs attach to every payroll row, not only to InssFeriasFolha, but only that
        ' rubric's CASE reads them. Rows with no match keep their values, because the CASE wraps
        ' both lookups in ISNULL(..., 0).
        sqlJoin.AppendLine("/******** Busca do 921 (Dif. inss de férias) no cálculo da folha ********/ ")
        ' Matches the DiferencaINSSFerias row of the same employee and the same payroll date. If
        ' more than one row matches, the payroll row is repeated once per match.
        sqlJoin.AppendLine("LEFT  JOIN ProvDescCalc  AS VwCalc921")
        ' The lookup reads ProvDescCalc itself under the alias VwCalc921. So the payroll row
        ' carrying the DiferencaINSSFerias code also joins to itself, though only the
        ' InssFeriasFolha CASE reads the joined value.
        sqlJoin.AppendLine("        ON VwCalc921.NumCapRH_PDC = VwProvDescCalc.NumCapRH_PDC ")
        ' The payroll date is compared as a whole value here, while the rescission lookup below
        ' compares only month and year. A payroll row picks up only the DiferencaINSSFerias entry
        ' of that exact payroll date.
        sqlJoin.AppendLine("       AND VwCalc921.DataFolha_PDC = VwProvDescCalc.DataFolha_PDC")
        ' The code filter sits in the ON clause. Moved into the outer WHERE, it would drop every
        ' payroll row that has no DiferencaINSSFerias match instead of leaving VwCalc921 NULL for
        ' it.
        sqlJoin.AppendLine(String.Format("      AND VwCalc921.CodProvDesc_PDC = {0}", _EnProventoDesconto.DiferencaINSSFerias.Codigo))

        ' Marks the second lookup in the view text. Like the first, it is a LEFT JOIN, so payroll
        ' rows are kept whether or not a rescission matches.
        sqlJoin.AppendLine("/******** Busca do 921 (Dif. inss de férias) no cálculo da rescisão ********/ ")
        ' The rescission date comes from Rescisao, matched to ProvDescRescisao by employee and
        ' rescission number. That date is what lets the value be lined up with a payroll month.
        sqlJoin.AppendLine("LEFT  JOIN (    SELECT ProvDescRescisao.NumCapRH_PdRes, Rescisao.DataRescisao_Res AS DataRescisao921, ProvDescRescisao.Valor_PdRes AS Valor921Rescisao")
        ' Rescission values come from ProvDescRescisao, one row per rubric per rescission.
        sqlJoin.AppendLine("                  FROM ProvDescRescisao")
        ' An INNER JOIN: a ProvDescRescisao row with no Rescisao record has no date to match and
        ' is left out of VwRes921.
        sqlJoin.AppendLine("            INNER JOIN Rescisao")
        ' Ties the value to the rescission of the same employee.
        sqlJoin.AppendLine("                    ON Rescisao.NumCapRH_Res = ProvDescRescisao.NumCapRH_PdRes")
        ' With the employee key, the rescission number picks the single Rescisao record the value
        ' belongs to, so its DataRescisao_Res becomes DataRescisao921.
        sqlJoin.AppendLine("                   AND Rescisao.Num_Res = ProvDescRescisao.NumRes_PdRes")
        ' This WHERE sits inside the derived table. It only narrows VwRes921 to
        ' DiferencaINSSFerias rows and cannot remove outer payroll rows.
        sqlJoin.AppendLine(String.Format("                WHERE ProvDescRescisao.CodProvDesc_PdRes = {0}", _EnProventoDesconto.DiferencaINSSFerias.Codigo))
        ' The derived table exposes NumCapRH_PdRes, DataRescisao921 and Valor921Rescisao under
        ' these exact names. The ON clause and the CASE from
        ' RetornarCaseCampoValorPagCalculoRubricaSemRateio refer to them, so renaming one means
        ' renaming it in both places.
        sqlJoin.AppendLine("           ) AS VwRes921 ON VwRes921.NumCapRH_PdRes = VwProvDescCalc.NumCapRH_PDC")
        ' Month and year are compared separately, so a rescission on any day of the payroll's
        ' calendar month matches. Comparing the full date would match only when the two dates
        ' coincide. If two such rescission rows fall in one month, the payroll row appears once
        ' per match.
        sqlJoin.AppendLine("                        AND MONTH(VwRes921.DataRescisao921) = MONTH(VwProvDescCalc.DataFolha_PDC)")
        ' The year test keeps a rescission in one month from matching the same calendar month of a
        ' different year.
        sqlJoin.AppendLine("                        AND YEAR(VwRes921.DataRescisao921) = YEAR(VwProvDescCalc.DataFolha_PDC)")

        ' The returned text begins with a SQL comment and ends in a newline, so it can sit between
        ' two JOIN clauses of the caller without separators.
        Return sqlJoin.ToString

    End Function

    ''' <summary>
    ''' Busca o 921 do cadulo e da rescisao utilizado pela contab pagadora ou lotação (realiza contab com rateio)
    ''' </summary>
    Private Function RetornarJoinBusca921ComRateio() As String

        ' Appended to the second UNION ALL branch, after its TabReintegracao join and before WHERE
        ' ContabilizaPagadora_CapEmp = 1. It must therefore hold only JOIN clauses over the alias
        ' VwProvDescCalcRetencao.
        Dim sqlJoin As New StringBuilder

        ' Each DiferencaINSSFerias value is multiplied by the rateio share of its company/site and
        ' rounded to cents, and a NULL percentage takes the whole value. Example: 120.00 split at
        ' 0.40 and 0.60 gives 48.00 and 72.00. Rounding each share separately can leave the total
        ' a cent off: 100.00 at 0.3333 three times gives 33.33 each, 99.99 in all.
        sqlJoin.AppendLine("/******** Busca do 921 (Dif. inss de férias) RateioCalculo valor já rateado ********/ ")
        ' The payroll key, date, company and site are renamed with a 921 suffix. The ON clause
        ' below then pairs each with its unsuffixed counterpart in VwProvDescCalcRetencao, which
        ' already carries NumCapRH_PDC, DataFolha_PDC, Empresa_RatCalc and Obra_RatCalc.
        sqlJoin.AppendLine("   LEFT JOIN (    SELECT ProvDescCalc.NumCapRH_PDC AS NumCapRH_PDC921, ProvDescCalc.DataFolha_PDC AS DataFolha921, Empresa_RatCalc AS Empresa_RatCalc921, Obra_RatCalc AS Obra_RatCalc921,  ")
        sqlJoin.AppendLine("                         ROUND(ProvDescCalc.Valor_PDC * ISNULL( Porcentual_RatCalc, 1), 2) AS Valor921")
        ' ProvDescCalc is read again from the base table, apart from the derived table it is later
        ' joined to. The DiferencaINSSFerias value is therefore taken in full before any split is
        ' applied.
        sqlJoin.AppendLine("                    FROM ProvDescCalc")
        ' Pairs the DiferencaINSSFerias row with each rateio record of the same employee and
        ' payroll month. The TipoProcesso_RatCalc and rubric filters below narrow these pairs.
        sqlJoin.AppendLine("              INNER JOIN RateioCalculo")
        ' The rateio record must belong to the same payroll date as the value being split.
        sqlJoin.AppendLine("                      ON RateioCalculo.DataFolha_RatCalc = ProvDescCalc.DataFolha_PDC")
        ' It must also belong to the same employee.
        sqlJoin.AppendLine("                     AND RateioCalculo.NumCapRH_RatCalc = ProvDescCalc.NumCapRH_PDC")
        ' RateioCalcPD is joined by rateio number alone. Only the CodProvDesc_RatPdCalc filter
        ' below decides which of its rubric listings count.
        sqlJoin.AppendLine("              INNER JOIN RateioCalcPD")
        ' Num_RatCalc identifies the rateio record whose rubric listings are read.
        sqlJoin.AppendLine("                      ON RateioCalcPD.NumRat_RatPdCalc = RateioCalculo.Num_RatCalc")
        ' Placed inside the derived table, this filter shapes VwCalc921 only. The outer LEFT JOIN
        ' still keeps every rateio row.
        sqlJoin.AppendLine(String.Format("                  WHERE ProvDescCalc.CodProvDesc_PDC  = {0}", _EnProventoDesconto.DiferencaINSSFerias.Codigo))
        ' Only rateio records with TipoProcesso_RatCalc 1 whose split list contains
        ' InssFeriasFolha are used. The DiferencaINSSFerias value is therefore divided by the same
        ' records as that rubric. The literal 1 is written into the view text as is.
        sqlJoin.AppendLine(String.Format("                    AND TipoProcesso_RatCalc = {0}", 1))
        ' Restricts to rateio records that split InssFeriasFolha. Because of this filter, the
        ' share in VwCalc921 uses exactly the company and site records that carry that rubric's
        ' own split.
        sqlJoin.AppendLine(String.Format("                    AND CodProvDesc_RatPdCalc = {0}", _EnProventoDesconto.InssFeriasFolha.Codigo))
        ' The join keys include company and site, so each split row of InssFeriasFolha receives
        ' only its own DiferencaINSSFerias share. Without them, every share would be added to
        ' every split row.
        sqlJoin.AppendLine("             ) AS VwCalc921  ON VwCalc921.NumCapRH_PDC921    = VwProvDescCalcRetencao.NumCapRH_PDC")
        ' Matches the company of the split row, so the share lands only on the rateio row of the
        ' same company.
        sqlJoin.AppendLine("                            AND VwCalc921.Empresa_RatCalc921 = VwProvDescCalcRetencao.Empresa_RatCalc")
        ' Matches the site in the same way. With the company, this gives one share per company and
        ' site pair.
        sqlJoin.AppendLine("                            AND VwCalc921.Obra_RatCalc921    = VwProvDescCalcRetencao.Obra_RatCalc")
        ' The payroll date must match exactly here, not by month as in the rescission lookup.
        sqlJoin.AppendLine("                            AND VwCalc921.DataFolha921       = VwProvDescCalcRetencao.DataFolha_PDC")

        ' Marks the rescission lookup in the view text. As above, it is a LEFT JOIN, so rows with
        ' no rescission keep their rateio amount.
        sqlJoin.AppendLine("/******** Busca do 921 (Dif. inss de férias) RateioRescisao valor já rateado ********/ ")
        ' Rescissions follow the same rule as the payroll lookup. The share is Porcentual_RatRes
        ' (NULL counts as 1), rounded to cents, and is limited to TipoProcesso_RatRes 1,
        ' Tipo_RatRes 2 and records that split InssFeriasFolha.
        sqlJoin.AppendLine("   LEFT JOIN (    SELECT ProvDescRescisao.NumCapRH_PdRes,  DataRescisao_RatRes AS DataRescisao921, Empresa_RatRes, Obra_RatRes,")
        ' Uses the alias Valor921Rescisao, the same as the non-rateio join, so both CASE forms can
        ' name VwRes921.Valor921Rescisao. Here it holds a rounded share, while the non-rateio join
        ' holds the full value.
        sqlJoin.AppendLine("                         ROUND(Valor_PdRes * ISNULL(Porcentual_RatRes, 1), 2) AS Valor921Rescisao")
        ' The rescission values are read from ProvDescRescisao, as in the non-rateio lookup.
        sqlJoin.AppendLine("                    FROM ProvDescRescisao")
        ' RateioRescisao takes the place of Rescisao here and supplies the rescission date,
        ' company and site of each split.
        sqlJoin.AppendLine("              INNER JOIN RateioRescisao")
        ' Ties each split to the rescission number of the value.
        sqlJoin.AppendLine("                      ON RateioRescisao.NumRes_RatRes = ProvDescRescisao.NumRes_PdRes")
        ' It must also belong to the same employee.
        sqlJoin.AppendLine("                     AND RateioRescisao.NumCapRH_RatRes = ProvDescRescisao.NumCapRH_PdRes")
        ' RateioResPD lists the rubrics each rescission split covers. It is joined by rateio
        ' number alone, and the rubric filter below narrows it.
        sqlJoin.AppendLine("              INNER JOIN RateioResPD")
        ' Num_RatRes identifies the split whose rubric listings are read.
        sqlJoin.AppendLine("                      ON RateioResPD.NumRat_RatPdRes = RateioRescisao.Num_RatRes")
        ' Keeps only DiferencaINSSFerias values. Being inside the derived table, it does not
        ' remove outer rows.
        sqlJoin.AppendLine(String.Format("                  WHERE ProvDescRescisao.CodProvDesc_PdRes  = {0}", _EnProventoDesconto.DiferencaINSSFerias.Codigo))
        ' The literal 1 is written into the view text as it stands, as in the payroll lookup.
        sqlJoin.AppendLine(String.Format("                    AND TipoProcesso_RatRes = {0}", 1))
        ' A second literal filter on Tipo_RatRes with the value 2, also written as is. Only
        ' rescission splits of that type contribute a share.
        sqlJoin.AppendLine(String.Format("                    AND Tipo_RatRes = {0}", 2))
        ' Only splits that list InssFeriasFolha are used, so the rescission share follows the same
        ' company and site records as that rubric.
        sqlJoin.AppendLine(String.Format("                    AND CodProvDesc_RatPdRes = {0}", _EnProventoDesconto.InssFeriasFolha.Codigo))
        ' This derived table keeps the unsuffixed names Empresa_RatRes and Obra_RatRes. They
        ' differ from VwProvDescCalcRetencao's Empresa_RatCalc and Obra_RatCalc, so no suffix is
        ' needed.
        sqlJoin.AppendLine("              ) AS VwRes921  ON VwRes921.NumCapRH_PdRes = VwProvDescCalcRetencao.NumCapRH_PDC")
        ' Company match: a rescission share reaches only the rateio row of its own company. If
        ' InssFeriasFolha is split 0.60 and 0.40 between two sites and the rescission value is
        ' 50.00, each site row receives only its own share, 30.00 or 20.00.
        sqlJoin.AppendLine("                            AND VwRes921.Empresa_RatRes = VwProvDescCalcRetencao.Empresa_RatCalc")
        ' Site match, completing the company and site pairing.
        sqlJoin.AppendLine("                            AND VwRes921.Obra_RatRes    = VwProvDescCalcRetencao.Obra_RatCalc")
        ' Matched by company, site, and the calendar month and year of the rescission date against
        ' the payroll date, as in the non-rateio join.
        sqlJoin.AppendLine("                            AND MONTH(VwRes921.DataRescisao921) = MONTH(VwProvDescCalcRetencao.DataFolha_PDC)")
        ' The year check keeps the same month of another year from matching.
        sqlJoin.AppendLine("                            AND YEAR(VwRes921.DataRescisao921) = YEAR(VwProvDescCalcRetencao.DataFolha_PDC) ")
        ' Returns text that begins with a SQL comment and ends in a newline, so the caller's empty
        ' line and WHERE follow on separate rows.
        Return sqlJoin.ToString

    End Function

#End Region

    ''' <summary>
    ''' Builds the net pay view text and passes it to VwContab_CalculoLiquido to create. The text
    ''' reads no setting, so it is the same on every database, unlike VwContab_CalculoRubrica.
    ''' </summary>
    Public Sub CriaViewVwContab_CalculoLiquido()

        ' The view object receives finished text. This class runs no SQL for the view itself.
        Dim vwLiquido As New VwContab_CalculoLiquido

        ' The text opens with a block comment followed by CREATE VIEW and holds no other
        ' statement. Only a comment may come before CREATE VIEW, since SQL Server requires CREATE
        ' VIEW to be the first statement of its batch.
        Dim sqlInstrucao As String = MontaInstrucaoCriacaoViewVwContab_CalculoLiquido()

        ' The call receives the whole definition as one string, and no configuration is read on
        ' this path.
        vwLiquido.CriaViewVwContab_CalculoLiquido(sqlInstrucao)

    End Sub

    ''' <summary>
    ''' Returns a CREATE VIEW of net pay (Liquido 1) with two UNION ALL branches over Calculo,
    ''' chosen by CapRhEmpresa.ContabilizaPagadora_CapEmp. Flag 0 gives one row per calculation,
    ''' with the lotação company/site as payer and ValLiquido_Cal as value. Flag 1 gives one row per
    ''' TipoProcesso_RatCalc 0 rateio record, with its company/site and ValorProcesso_RatCalc. A
    ''' calculation with a NULL flag or no CapRhEmpresa row for its month appears in neither branch.
    ''' </summary>
    Private Function MontaInstrucaoCriacaoViewVwContab_CalculoLiquido() As String

        ' A calculation counts as reinstated when its payroll date lies between the first day of
        ' the rescission month and the return date. DataRescisao_Res - DATEPART(DAY,
        ' DataRescisao_Res) + 1 moves a rescission on day 17 back 17 days and forward 1, to day 1
        ' of that month. Only rescissions with Complementar_Res = 0 set this window. Reinstated
        ' rows report the return date as DataFolha and keep the payroll date in DataFolhaOriginal.
        ' When Reintegrado_Cal is nonzero but no window matches, DataFolha and DataRetorno are
        ' NULL.
        Return "/************************************************************************************** " & vbNewLine & _
               "  * Criação    : Carlos Mendes Prado                         - 27/04/2012               * " & vbNewLine & _
               "  * Projeto    : 107023 - Versão 9.03                                                   * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Manutenção : Fabio Nunes Cardoso                         - 28/06/2012               * " & vbNewLine & _
               "  * Projeto    : 107023 - Versão 9.03                                                   * " & vbNewLine & _
               "  * Alteração  : Adicionado os campos Pessoas.cod_pes e Pessoas.nome_pes                * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Manutenção : Renata Lopes Vieira                         - 03/09/2012               * " & vbNewLine & _
               "  * Projeto    : 117517 - Versão 9.03                                                   * " & vbNewLine & _
               "  * Alteração  : reestruturei a busca pelos eventos de cálculo,                         * " & vbNewLine & _
               "  *              onde tirei a restrição aos eventos que são de férias                   * " & vbNewLine & _
               "  *              e acrescentei para validar pelo tipo na movimentação,                  * " & vbNewLine & _
               "  *              pois todo evento de férias vai para movimentação mensal com tipo = 1   * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Manutenção : Bruno Castro Neves                          - 10/11/2014               * " & vbNewLine & _
               "  * Projeto    : 169609 - Versão 9.08                                                   * " & vbNewLine & _
               "  * Alteração  : Foi alterada a validação dos processos de desconto, antes validava se  * " & vbNewLine & _
               "  * não existisse processo do desconto, consideraria o processo do liquido, pois isso   * " & vbNewLine & _
               "  * indicaria que o desconto não teria processo, porque sempre eram gerados ao mesmo    * " & vbNewLine & _
               "  * momento, como agora com o projeto de rateio os processos podem ser gerados em       * " & vbNewLine & _
               "  * momentos diferentes, não posso validar se o processo existe ou não, agora irei      * " & vbNewLine & _
               "  * validar se o evento deve ou não gerar processo Retencao = 1, se for e não tiver     * " & vbNewLine & _
               "" & vbNewLine & _
               "  * processo, isso indicara que realmente não foi gerado, se for = 0 neste caso pego o  * " & vbNewLine & _
               "  * processo do liquido, pois o desconto não tera processo gerado                       * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Manutenção : Renata Lopes Vieira                                 Data: 19/11/2014   * " & vbNewLine & _
               "  * Projeto    : 168874 - Imediata                                                      * " & vbNewLine & _
               "  * Alteração  : foi criado uma configuração que indicará se a contabilização do evento * " & vbNewLine & _
               "  * 937 será nas férias ou na folha, neste caso, então alterei a view para esta situação* " & vbNewLine & _
               "  * caso a configuração esteja para ser sobre folha, então buscará o evento 937         * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Manutenção : Tiago Farias Rocha                               Data: 21/05/2015      * " & vbNewLine & _
               "  * Projeto    : 176024 - Projeto                                                       * " & vbNewLine & _
               "  * Alteração  : Alterei a View para retornar a os descontos de folha mesmo que tenha   * " & vbNewLine & _
               "  * processo com liquido zerado.                                                        * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Manutenção : Renata Lopes Vieira                             Data: 16/09/2015       * " & vbNewLine & _
               "  * Projeto    : 199267 - Imediata                                                      * " & vbNewLine & _
               "  * Alteração  : na consulta dos descontos, estava buscando a empresa/obra pagadora da  * " & vbNewLine & _
               "  * tabela de rateio apenas quando não tiver registro na tabela de cálculo, troquei essa* " & vbNewLine & _
               "  * busca, buscando sempre a emp/obra pagadora da tabela de rateio e só buscando de cál * " & vbNewLine & _
               "  * se não tiver na de rateio (seriam cálculos bem antigos), assim, sempre estará coer  * " & vbNewLine & _
               "  * a emp/obra pagadora com o número do processo na busca dos descontos                 * " & vbNewLine & _
               "  * Alteração  : Bruno Castro Neves                        Data: 23/11/2015             * " & vbNewLine & _
               "  * Projeto    : 199966 - Imediata                                                      * " & vbNewLine & _
               "" & vbNewLine & _
               "  * Manutenção : Foi alterado a consulta para que quando existir dados na tabela de     * " & vbNewLine & _
               "  * rateio, pois a consulta estava levando o valor de INSS da tabela de proventos       * " & vbNewLine & _
               "  * par as duas obras, ou seja, levava o valor integral para cada obra de pagamento,    * " & vbNewLine & _
               "  * fazendo com que o valor final ficasse dobrado, se o rateio fosse entre duas obras,  * " & vbNewLine & _
               "  * triplicado se fossem 3 obras e assim sucessivamente.                                * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Alteração  : Bruno Castro Neves                        Data: 16/02/2016             * " & vbNewLine & _
               "  * Projeto    : 211954 - Imediata                                                      * " & vbNewLine & _
               "  * Manutenção : Foi sub-select faço JOIN entre a tabela de proventos e a tabela de     * " & vbNewLine & _
               "  * rateio, para que se os dados existirem apenas nas de provdesc ira indicar que não é * " & vbNewLine & _
               "  * da epoca do projeto rateio se existir nas de rateio ira indicar que ja é de rateio, * " & vbNewLine & _
               "  * com isso iremos pegar os valores da tabela de provdesc, porque a contabilização é o * " & vbNewLine & _
               "  * valor total pela lotação, no entanto temos que pegar os dados de pagamento(processo * " & vbNewLine & _
               "  * e empresa/obra de pagamento) pois é atraves disso que a contabilizade confirma o    * " & vbNewLine & _
               "  * pagamento, no entanto não iremos pegar todos os processos gerados para o evento     * " & vbNewLine & _
               "  * rateado iremos pegar apenas os dados do que foi gravado em provdesc, pois como      * " & vbNewLine & _
               "  * regra é, se um processo foi gerado e pago, a contabilização sera total independente * " & vbNewLine & _
               "  * se os demais estão sem processo                                                     * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Alteração  : Renata Lopes Vieira                       Data: 19/05/2016             * " & vbNewLine & _
               "  * Projeto    : 166155 - Projeto 10.04 - Reintegração - Sprint 4                       * " & vbNewLine & _
               "" & vbNewLine & _
               "  * Manutenção : alterei view para que se for um cálculo no período de reintegração,    * " & vbNewLine & _
               "  * apareça pela data de pagamento, não pela data da folha, tbm acrescentei nova coluna * " & vbNewLine & _
               "  * na view que indicará se é reintegração ou não                                       * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Alteração  : Pedro Almeida Costa                       Data: 26/02/2018             * " & vbNewLine & _
               "  * Projeto    : 278856 - Imediata 10.05                                                * " & vbNewLine & _
               "  * Manutenção : Alterar a consulta na parte dos descontos fazendo uma sub para buscar  * " & vbNewLine & _
               "  * o MAX do RateioCalcPD, pois quando há rateio entre obras e o numero do processo é   * " & vbNewLine & _
               "  * igual para ambas as obras, está duplicando os registros.                            * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Alteração  : Pedro Almeida Costa                       Data: 20/03/2018             * " & vbNewLine & _
               "  * Projeto    : 284444 - Imediata 10.05                                                * " & vbNewLine & _
               "  * Manutenção : Corrigir a sub para buscar o MAX do RateioCalcPD, adicionando um       * " & vbNewLine & _
               "  * GROUP BY por NumCapRH.                                                              * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Alteração  : Pedro Almeida Costa                       Data: 12/04/2018             * " & vbNewLine & _
               "  * Projeto    : 286139 - Sprint 31 - ATV B1.005                                        * " & vbNewLine & _
               "  * Manutenção : Retirar a parte da consulta que trata os descontos, pois será criada   * " & vbNewLine & _
               "  * nova view de descontos. Adicionar alguns campos usados na tela de Analise Contábil. * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Alteração  : Igor Pinto Barros                         Data: 23/07/2019             * " & vbNewLine & _
               "  * Projeto    : 319866 - Sprint 59 - ATV J1.003                                        * " & vbNewLine & _
               "  * Manutenção : View reestruturada para atender a contabilização pela emp/obra de pgto * " & vbNewLine & _
               "  * Alteração  : Igor Pinto Barros                         Data: 15/10/2019             * " & vbNewLine & _
               "  * Projeto    : 339515 - Imediata 10.06                                                * " & vbNewLine & _
               "  * Manutenção : Foi adicionado o campo Complementar_res                                * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Alteração  : Pedro Almeida Costa                       Data: 04/12/2020             * " & vbNewLine & _
               "  * Projeto    : [R1 383090] - Imediata 10.06                                           * " & vbNewLine & _
               "  * Manutenção : Para reintegração, passar a considerar a datafolha da tabela calculo   * " & vbNewLine & _
               "  *              ao invés da data de retorno da reintegração.                           * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Alteração  : Pedro Almeida Costa                       Data: 31/03/2021             * " & vbNewLine & _
               "  * Projeto    : [R1 393401] - Imediata 10.06                                           * " & vbNewLine & _
               "  * Manutenção : Desfazer as alterações da imediata 383090 e criar outra solução para   * " & vbNewLine & _
               "  *              o problema de alteração do CAP.                                        * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Alteração  : Lucas Moreira Dias                        Data: 27/04/2021             * " & vbNewLine & _
               "  * Projeto    : 396938 sprint 99 atv.C01.001                                           * " & vbNewLine & _
               "  * Manutenção : Acrescentado o campo DataFolhaOriginal.                                * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Alteração  : Igor Pinto Barros      Data:  27/03/2023                               * " & vbNewLine & _
               "  * Projeto    : 460853 - Sprint SPT19 Atv: B4.003                                      * " & vbNewLine & _
               "  * Manutenção : Eliminado os campos de Empresa e Obra de contabilização                * " & vbNewLine & _
               "" & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * OBJETIVO   : Consultar os valores (bruto - Liquido = 0 e líquido - Liquido = 1)     * " & vbNewLine & _
               "  *              dos proventos e descontos da Folha Mensal para utilização no           * " & vbNewLine & _
               "  *              processamento/auditoria fiscal.                                        * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Parâmetros :                                                                        * " & vbNewLine & _
               "  *                                                                                     * " & vbNewLine & _
               "  * Observação : UTILIZADA no método MontaConsultaLancFiscalFolha                       * " & vbNewLine & _
               "  **************************************************************************************/ " & vbNewLine & _
               "" & vbNewLine & _
               "CREATE VIEW [dbo].[VwContab_CalculoLiquido] " & vbNewLine & _
               "AS " & vbNewLine & _
               "   /*** Buscando os valores líquidos (Liquido = 1). ***/ " & vbNewLine & _
               "      SELECT 1                                                             AS Liquido,  " & vbNewLine & _
               "             Empresa_Cal                                                   AS EmpresaLot, " & vbNewLine & _
               "             Empresa_Cal                                                   AS EmpresaPagamento," & vbNewLine & _
               "             EmpresaProc_Cal                                               AS EmpresaProc,  " & vbNewLine & _
               "             Obra_Cal                                                      AS ObraLot, " & vbNewLine & _
               "             Obra_Cal                                                      AS ObraPagamento,  " & vbNewLine & _
               "             ObraProc_Cal                                                  AS ObraProc, " & vbNewLine & _
               "             CASE WHEN Calculo.Reintegrado_Cal = 0  " & vbNewLine & _
               "                  THEN Calculo.DataFolha_Cal  " & vbNewLine & _
               "                  ELSE TabReintegracao.DataRetorno_Reint END               AS DataFolha, " & vbNewLine & _
               "             Calculo.DataFolha_Cal                                         AS DataFolhaOriginal," & vbNewLine & _
               "             'Ordenados e salários'                                        AS TipoFolha, " & vbNewLine & _
               "              ValLiquido_Cal                                               AS Valor,  " & vbNewLine & _
               "              ValLiquido_Cal                                               AS Valor_Pag,  " & vbNewLine & _
               "              Cap_Cal                                                      AS CAP,  " & vbNewLine & _
               "              CAST(NULL AS CHAR)                                           AS Tipo_PD,  " & vbNewLine & _
               "              CAST(NULL AS BIT)                                            AS Retencao_PD, " & vbNewLine & _
               "              CAST(NULL AS SMALLINT)                                       AS CodProvDesc,  " & vbNewLine & _
               "              Calculo.NumProc_Cal                                          AS NumProc, " & vbNewLine & _
               "              Pessoas.cod_pes, Pessoas.nome_pes,  " & vbNewLine & _
               "              Calculo.Reintegrado_Cal                                      AS Reintegrado,  " & vbNewLine & _
               "" & vbNewLine & _
               "              CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0  " & vbNewLine & _
               "                                        THEN 'Folha Mensal'  " & vbNewLine & _
               "                                        ELSE 'Folha Mensal - Reintegração' END AS Tipo,  " & vbNewLine & _
               "              CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0  " & vbNewLine & _
               "                                        THEN 1  " & vbNewLine & _
               "                                        ELSE 13 END                            AS Ord,  " & vbNewLine & _
               "              CAP.Desc_cger                                                    AS DescCap,  " & vbNewLine & _
               "              DataPgto_Cal                                                     AS DataPgto,  " & vbNewLine & _
               "              NumCapRH_Cal                                                     AS NumCapRH,  " & vbNewLine & _
               "              0                                                                AS NumResFer,  " & vbNewLine & _
               "              CAST(NULL AS DATETIME)                                           AS DataAnoAqFerias,  " & vbNewLine & _
               "              CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0  " & vbNewLine & _
               "                                        THEN CAST(NULL AS DATETIME)  " & vbNewLine & _
               "                                        ELSE DataRetorno_Reint END             AS DataRetorno,  " & vbNewLine & _
               "              CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0  " & vbNewLine & _
               "                                         THEN CAST(NULL AS INT)       " & vbNewLine & _
               "                                         ELSE NumReint_Reint  END              AS NumReintegracao,  " & vbNewLine & _
               "              CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0  " & vbNewLine & _
               "                                                  THEN CAST(NULL AS DATETIME)  " & vbNewLine & _
               "                                                  ELSE DataRescisao_Res   END  AS DataRescisao, " & vbNewLine & _
               "              CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbNewLine & _
               "" & vbNewLine & _
               "         FROM Calculo " & vbNewLine & _
               "   INNER JOIN CapRhEmpresa " & vbNewLine & _
               "        ON Calculo.NumCapRH_Cal            = CapRhEmpresa.NumCapRh_CapEmp " & vbNewLine & _
               "       AND Calculo.DataFolha_Cal           = CapRhEmpresa.DataFolha_CapEmp " & vbNewLine & _
               "   INNER JOIN CapacitacaoRH  " & vbNewLine & _
               "           ON Calculo.NumCapRH_Cal         = CapacitacaoRH.Num_CapRH " & vbNewLine & _
               "   INNER JOIN Pessoas  " & vbNewLine & _
               "           ON Pessoas.cod_pes              = CapacitacaoRH.CodPes_CapRH " & vbNewLine & _
               "    LEFT JOIN CAP ON CAP.Codigo_cger = Calculo.CAP_Cal " & vbNewLine & _
               "    LEFT JOIN (    SELECT DISTINCT DataRescisao_Res, DataRetorno_Reint, NumCapRH_Reint, NumReint_Reint  " & vbNewLine & _
               "                     FROM Reintegracao " & vbNewLine & _
               "               INNER JOIN Rescisao  " & vbNewLine & _
               "                       ON NumCapRH_Res                  = Reintegracao.NumCapRH_Reint  " & vbNewLine & _
               "                      AND Rescisao.NumReintegracao_Res  = Reintegracao.NumReint_Reint  " & vbNewLine & _
               "                      AND Rescisao.Complementar_Res     = 0 " & vbNewLine & _
               "              ) AS TabReintegracao  " & vbNewLine & _
               "           ON Calculo.NumCapRH_Cal = TabReintegracao.NumCapRH_Reint " & vbNewLine & _
               "          AND Calculo.DataFolha_Cal BETWEEN CONVERT(VARCHAR, DataRescisao_Res - DATEPART(DAY, DataRescisao_Res) + 1)   " & vbNewLine & _
               "                                        AND TabReintegracao.DataRetorno_Reint    " & vbNewLine & _
               "        WHERE Calculo.LancManual_Cal <> 1 " & vbNewLine & _
               "          AND CapRhEmpresa.ContabilizaPagadora_CapEmp  = 0 " & vbNewLine & _
               "" & vbNewLine & _
               "UNION ALL" & vbNewLine & _
               "    SELECT 1                                                                   AS Liquido,  " & vbNewLine & _
               "             Empresa_Cal                                                       AS EmpresaLot, " & vbNewLine & _
               "             Empresa_RatCalc                                                   AS EmpresaPagamento," & vbNewLine & _
               "             CASE WHEN RateioCalculo.NumProc_RatCalc IS NULL THEN NULL ELSE Empresa_RatCalc END AS EmpresaProc," & vbNewLine & _
               "             Obra_Cal                                                          AS ObraLot, " & vbNewLine & _
               "             Obra_RatCalc                                                      AS ObraPagamento," & vbNewLine & _
               "             CASE WHEN RateioCalculo.NumProc_RatCalc IS NULL THEN NULL ELSE Obra_RatCalc END AS ObraProc," & vbNewLine & _
               "             CASE WHEN Calculo.Reintegrado_Cal = 0  " & vbNewLine & _
               "                  THEN Calculo.DataFolha_Cal  " & vbNewLine & _
               "                  ELSE TabReintegracao.DataRetorno_Reint END                   AS DataFolha, " & vbNewLine & _
               "             Calculo.DataFolha_Cal                                             AS DataFolhaOriginal," & vbNewLine & _
               "             'Ordenados e salários'                                            AS TipoFolha, " & vbNewLine & _
               "              ValorProcesso_RatCalc                                            AS Valor,  " & vbNewLine & _
               "              ValorProcesso_RatCalc                                            AS Valor_Pag,  " & vbNewLine & _
               "              Cap_Cal                                                          AS CAP,  " & vbNewLine & _
               "              CAST(NULL AS CHAR)                                               AS Tipo_PD,  " & vbNewLine & _
               "              CAST(NULL AS BIT)                                                AS Retencao_PD, " & vbNewLine & _
               "              CAST(NULL AS SMALLINT)                                           AS CodProvDesc,  " & vbNewLine & _
               "              RateioCalculo.NumProc_RatCalc                                    AS NumProc, " & vbNewLine & _
               "              Pessoas.cod_pes,  " & vbNewLine & _
               "              Pessoas.nome_pes,  " & vbNewLine & _
               "              Calculo.Reintegrado_Cal                                          AS Reintegrado,  " & vbNewLine & _
               "" & vbNewLine & _
               "               CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0  " & vbNewLine & _
               "                                        THEN 'Folha Mensal'  " & vbNewLine & _
               "                                        ELSE 'Folha Mensal - Reintegração' END AS Tipo,  " & vbNewLine & _
               "              CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0  " & vbNewLine & _
               "                                        THEN 1  " & vbNewLine & _
               "                                        ELSE 13 END                            AS Ord,  " & vbNewLine & _
               "              CAP.Desc_cger                                                    AS DescCap,  " & vbNewLine & _
               "              RateioCalculo.DataPgto_RatCalc                                   AS DataPgto,  " & vbNewLine & _
               "              NumCapRH_Cal                                                     AS NumCapRH,  " & vbNewLine & _
               "              0                                                                AS NumResFer,  " & vbNewLine & _
               "              CAST(NULL AS DATETIME)                                           AS DataAnoAqFerias,  " & vbNewLine & _
               "              CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0  " & vbNewLine & _
               "                                        THEN CAST(NULL AS DATETIME)  " & vbNewLine & _
               "                                        ELSE DataRetorno_Reint END             AS DataRetorno,  " & vbNewLine & _
               "              CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0  " & vbNewLine & _
               "                                         THEN CAST(NULL AS INT)       " & vbNewLine & _
               "                                         ELSE NumReint_Reint  END              AS NumReintegracao,  " & vbNewLine & _
               "              CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0  " & vbNewLine & _
               "                                                  THEN CAST(NULL AS DATETIME)  " & vbNewLine & _
               "                                                  ELSE DataRescisao_Res   END  AS DataRescisao, " & vbNewLine & _
               "              CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbNewLine & _
               "" & vbNewLine & _
               "         FROM Calculo " & vbNewLine & _
               "   INNER JOIN RateioCalculo " & vbNewLine & _
               "        ON RateioCalculo.DataFolha_RatCalc    = Calculo.DataFolha_Cal  " & vbNewLine & _
               "          AND RateioCalculo.NumCapRH_RatCalc  = Calculo.NumCapRH_Cal " & vbNewLine & _
               "   INNER JOIN CapRhEmpresa " & vbNewLine & _
               "        ON Calculo.NumCapRH_Cal               = CapRhEmpresa.NumCapRh_CapEmp " & vbNewLine & _
               "       AND Calculo.DataFolha_Cal              = CapRhEmpresa.DataFolha_CapEmp " & vbNewLine & _
               "   INNER JOIN CapacitacaoRH  " & vbNewLine & _
               "           ON Calculo.NumCapRH_Cal            = CapacitacaoRH.Num_CapRH " & vbNewLine & _
               "   INNER JOIN Pessoas  " & vbNewLine & _
               "           ON Pessoas.cod_pes                 = CapacitacaoRH.CodPes_CapRH " & vbNewLine & _
               "    LEFT JOIN CAP ON CAP.Codigo_cger = Calculo.CAP_Cal " & vbNewLine & _
               "    LEFT JOIN (    SELECT DISTINCT DataRescisao_Res, DataRetorno_Reint, NumCapRH_Reint, NumReint_Reint  " & vbNewLine & _
               "                     FROM Reintegracao " & vbNewLine & _
               "               INNER JOIN Rescisao  " & vbNewLine & _
               "                       ON NumCapRH_Res                  = Reintegracao.NumCapRH_Reint  " & vbNewLine & _
               "                      AND Rescisao.NumReintegracao_Res  = Reintegracao.NumReint_Reint  " & vbNewLine & _
               "                      AND Rescisao.Complementar_Res     = 0 " & vbNewLine & _
               "              ) AS TabReintegracao  " & vbNewLine & _
               "           ON Calculo.NumCapRH_Cal = TabReintegracao.NumCapRH_Reint " & vbNewLine & _
               "          AND Calculo.DataFolha_Cal BETWEEN CONVERT(VARCHAR, DataRescisao_Res - DATEPART(DAY, DataRescisao_Res) + 1)   " & vbNewLine & _
               "                                        AND TabReintegracao.DataRetorno_Reint    " & vbNewLine & _
               "" & vbNewLine & _
               "        WHERE Calculo.LancManual_Cal                   <> 1 " & vbNewLine & _
               "          AND CapRhEmpresa.ContabilizaPagadora_CapEmp  = 1 " & vbNewLine & _
               "          AND TipoProcesso_RatCalc                     = 0 " & vbNewLine & _
               "/* Calculo.LancManual_Cal <> 1 --> para não buscar valores de cálculos manuais. */"

    End Function

#Region "Criação da view VwContab_CalculoRubrica"

    ''' <summary>
    ''' Builds and creates the payroll earnings and deductions view. The text is fixed at the moment
    ''' this runs: it reflects the ContabilizaINSSFerias setting and the fixed event list as read
    ''' then. Changing either later leaves the created view as it is until it is built again.
    ''' </summary>
    Public Sub CriaViewVwContab_CalculoRubrica()

        ' Created per call and not kept in a field, so each build uses a fresh view object.
        Dim vwContabCalculoRubrica As New VwContab_CalculoRubrica

        ' All configuration reads happen while the text is built, before the view object receives
        ' anything.
        Dim sqlInstrucao As String = MontaInstrucaoCriacaoViewVwContab_CalculoRubrica()

        ' Receives one complete CREATE VIEW string, with the fixed event list, codes and chosen
        ' join fragments already written into it.
        vwContabCalculoRubrica.CriaViewVwContab_CalculoRubrica(sqlInstrucao)

    End Sub

    ''' <summary>
    ''' Returns a CREATE VIEW with three UNION ALL branches, all with Liquido 0 and Ord 2 (14 when
    ''' reinstated). Branch one covers ContabilizaPagadora_CapEmp 0: one row per ProvDescCalc
    ''' rubric, paid by the lotação company/site, with the full value. Branch two covers flag 1 and
    ''' rubrics with RateioCalcPD records: one row per split record, with Valor_RatPdCalc as the
    ''' amount. Branch three covers flag 1 and Retencao_PDC 0: the rubric is prorated over each
    ''' TipoProcesso_RatCalc 0 record. All three must list the same columns in the same order.
    ''' </summary>
    Private Function MontaInstrucaoCriacaoViewVwContab_CalculoRubrica() As String

        ' VB names are case-insensitive, so this local hides the property of the same name for the
        ' rest of the method, and only Me. reaches the property. Reading it once keeps the three
        ' IN lists of the view identical and saves two more rounds of configuration queries.
        Dim _eventosFixosTipoFeriasDif As String = Me._EventosFixosTipoFeriasDif

        ' TIPO is 0 for code 165 and otherwise 1 only when the MovFunc row has TipoMov_MovF 1. A
        ' rubric with no MovFunc row gets NULL from the LEFT JOIN and so TIPO 0. TIPO 1 rows are
        ' kept only when their code is in the fixed event list. Codes 700 to 799 inclusive are
        ' dropped, as are CredDeb_PDC 'I' and 'T'. NOT IN also drops a NULL CredDeb_PDC, because
        ' the comparison is then unknown.
        Return "  /**************************************************************************************" & vbNewLine & _
               "  * Criação    : Pedro Almeida Costa                              Data: 13/04/2018      *" & vbNewLine & _
               "  * Projeto    : 286139 - Sprint 31 - ATV B1.006                                        *" & vbNewLine & _
               "  *                                                                                     *" & vbNewLine & _
               "  * Alteração  : Pedro Almeida Costa                       Data: 20/04/2018             *" & vbNewLine & _
               "  * Projeto    : 286139 - Sprint 31 - Bug 188080                                        *" & vbNewLine & _
               "  * Manutenção : Criar uma nova coluna para NumProc na view, pois a tela de análise con-*" & vbNewLine & _
               "  * tábil não pode considerar o numProc do cálculo quando o ProvDesc tiver Retencao_PD=0*" & vbNewLine & _
               "  *                                                                                     *" & vbNewLine & _
               "  * Alteração  : Igor Pinto Barros                         Data: 22/07/2019             *" & vbNewLine & _
               "  * Projeto    : 319866 - Sprint 59                                                     *" & vbNewLine & _
               "  * Manutenção : atv: J1.002 => Foi alterado o nome da view para VwContab_CalculoRubrica*" & vbNewLine & _
               "  *              atv: J1.004 = > View reestruturada para atender a contabilização pela  *" & vbNewLine & _
               "  *                              emp/obra de pgto                                       *" & vbNewLine & _
               "  *                                                                                     *" & vbNewLine & _
               "  * Alteração  : Igor Pinto Barros                         Data: 21/08/2019             *" & vbNewLine & _
               "  * Projeto    : 319866_Performance - Sprint 59 - ATV: U1.02.01                         *" & vbNewLine & _
               "  * Manutenção : Eliminado join das vwProvDesc por ter ficado obsoletas neste local     *" & vbNewLine & _
               "  *                                                                                     *" & vbNewLine & _
               "  * Alteração  : Igor Pinto Barros                         Data: 15/10/2019             *" & vbNewLine & _
               "  * Projeto    : 339515 - Imediata 10.06                                                *" & vbNewLine & _
               "  * Manutenção : Foi adicionado o campo Complementar_res                                *" & vbNewLine & _
               "  *                                                                                     *" & vbNewLine & _
               "  * Alteração  : Pedro Almeida Costa                       Data: 04/12/2020             *" & vbNewLine & _
               "  * Projeto    : [R1 383090] - Imediata 10.06                                           *" & vbNewLine & _
               "  * Manutenção : Para reintegração, passar a considerar a datafolha da tabela calculo   *" & vbNewLine & _
               "  *              ao invés da data de retorno da reintegração.                           *" & vbNewLine & _
               "  *                                                                                     *" & vbNewLine & _
               "  * Alteração  : Pedro Almeida Costa                       Data: 31/03/2021             *" & vbNewLine & _
               "  * Projeto    : [R1 393401] - Imediata 10.06                                           *" & vbNewLine & _
               "  * Manutenção : Desfazer as alterações da imediata 383090 e criar outra solução para   *" & vbNewLine & _
               "  *              o problema de alteração do CAP.                                        *" & vbNewLine & _
               "  *                                                                                     *" & vbNewLine & _
               "  * Alteração  : Lucas Moreira Dias                        Data: 27/04/2021             *" & vbNewLine & _
               "  * Projeto    : 396938 sprint 99 atv.C01.001                                           *" & vbNewLine & _
               "  * Manutenção : Acrescentado o campo DataFolhaOriginal.                                *" & vbNewLine & _
               "  *                                                                                     *" & vbNewLine & _
               "  * Alteração  : Lucas Moreira Dias                        Data: 27/06/2022             *" & vbNewLine & _
               "  * Projeto    : 412524 - Sprint 154 - B03.001                                          *" & vbNewLine & _
               "  * Manutenção : Implemetado para que o campo Valor para a rubrica 3937 seja retornado  *" & vbNewLine & _
               "  *              s/ descontar a rubrica 921 e para campo ValorPag seja descontado o 921 *" & vbNewLine & _
               "  *              para isso foram criados LEFT JOINS para o retorno do 921 p/seja feito  *" & vbNewLine & _
               "  *              o cálculo.                                                             *" & vbNewLine & _
               "  *                                                                                     *" & vbNewLine & _
               "  * Alteração  : Igor Pinto Barros      Data:  27/03/2023                               *" & vbNewLine & _
               "  * Projeto    : 460853 - Sprint SPT19 Atv: B4.003                                      *" & vbNewLine & _
               "  * Manutenção : Eliminado os campos de Empresa e Obra de contabilização                *" & vbNewLine & _
               "  *                                                                                     *" & vbNewLine & _
               "  * Alteração  : Pedro Almeida Costa                       Data: 03/12/2024             *" & vbNewLine & _
               "  * Projeto    : 521476 - Imediata 10.06                                                *" & vbNewLine & _
               "  * Manutenção : Alterar o filtro das rubricas informativas para IN ('I','T')           *" & vbNewLine & _
               "  *                                                                                     *" & vbNewLine & _
               "  * OBJETIVO   : Consultar os valores dos descontos do cálculo da Folha para utilização *" & vbNewLine & _
               "  *              no processamento/auditoria fiscal/análise contábil.                    *" & vbNewLine & _
               "  *                                                                                     *" & vbNewLine & _
               "  * Parâmetros :                                                                        *" & vbNewLine & _
               "  *                                                                                     *" & vbNewLine & _
               "  * Observação : UTILIZADA no método MontaConsultaLancFiscalFolha                       *" & vbNewLine & _
               "  **************************************************************************************/" & vbNewLine & _
               "CREATE VIEW [dbo].[VwContab_CalculoRubrica]" & vbNewLine & _
               "AS" & vbNewLine & _
               "   /*** Buscando os valores brutos (Liquido = 0). ***/" & vbNewLine & _
               "SELECT  0 AS Liquido,  " & vbNewLine & _
               "           Empresa_Cal AS EmpresaLot, " & vbNewLine & _
               "           Empresa_Cal AS EmpresaPagamento," & vbNewLine & _
               "           CASE WHEN VwProvDescCalc.Retencao_PdC = 1 THEN  " & vbNewLine & _
               "                  CASE WHEN VwProvDescCalc.NumProc_RatCalc IS NULL THEN NULL  " & vbNewLine & _
               "                       ELSE VwProvDescCalc.Empresa_RatCalc END " & vbNewLine & _
               "                ELSE Calculo.EmpresaProc_Cal END AS EmpresaProc," & vbNewLine & _
               "           Obra_Cal AS ObraLot, " & vbNewLine & _
               "           Obra_Cal AS ObraPagamento," & vbNewLine & _
               "           CASE WHEN VwProvDescCalc.Retencao_PdC = 1 THEN  " & vbNewLine & _
               "                  CASE WHEN VwProvDescCalc.NumProc_RatCalc IS NULL THEN NULL  " & vbNewLine & _
               "                       ELSE VwProvDescCalc.Obra_RatCalc END " & vbNewLine & _
               "                  ELSE Calculo.ObraProc_Cal END AS ObraProc," & vbNewLine & _
               "           (CASE WHEN Calculo.Reintegrado_Cal = 0 THEN Calculo.DataFolha_Cal ELSE TabReintegracao.DataRetorno_Reint END) DataFolha, " & vbNewLine & _
               "           Calculo.DataFolha_Cal  AS DataFolhaOriginal," & vbNewLine & _
               "           'Ordenados e salários' AS TipoFolha, " & vbNewLine & _
               "           CASE WHEN VwProvDescCalc.CredDeb_PDC = 'D' " & vbNewLine & _
               "                THEN ISNULL(VwProvDescCalc.Valor_PDC,0) * (-1)" & vbNewLine & _
               "                ELSE VwProvDescCalc.Valor_PDC" & vbNewLine & _
               "           END AS Valor," & vbNewLine & _
               String.Format("{0},", Me.RetornarCaseCampoValorPagCalculoRubricaSemRateio) & _
               "" & vbNewLine & _
               "           VwProvDescCalc.Cap_PDC AS CAP,  " & vbNewLine & _
               "           VwProvDescCalc.CredDeb_PDC AS Tipo_PD," & vbNewLine & _
               "           VwProvDescCalc.Retencao_PDC as Retencao_PD, " & vbNewLine & _
               "           VwProvDescCalc.CodProvDesc_PDC As CodProvDesc,  " & vbNewLine & _
               "           (Case When VwProvDescCalc.Retencao_PdC = 1 then VwProvDescCalc.NumProc_RatCalc else Calculo.NumProc_Cal END) As NumProc, " & vbNewLine & _
               "           VwProvDescCalc.NumProc_RatCalc AS NumProcPDC," & vbNewLine & _
               "           Pessoas.cod_pes, Pessoas.nome_pes,  " & vbNewLine & _
               "           Calculo.Reintegrado_Cal AS Reintegrado,  " & vbNewLine & _
               "           CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0 THEN 'Proventos e Descontos - Folha Mensal' ELSE 'Proventos e Descontos - Folha Mensal - Reintegração' END AS Tipo,  " & vbNewLine & _
               "           CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0 THEN 2 ELSE 14 END AS Ord,  " & vbNewLine & _
               "           CAP.Desc_cger AS DescCap,  " & vbNewLine & _
               "           DataPgto_Cal AS DataPgto,  " & vbNewLine & _
               "           NumCapRH_Cal AS NumCapRH,  " & vbNewLine & _
               "           0 AS NumResFer,  " & vbNewLine & _
               "           CAST(NULL AS DATETIME) AS DataAnoAqFerias,  " & vbNewLine & _
               "           CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0 THEN CAST(NULL AS DATETIME) ELSE DataRetorno_Reint END AS DataRetorno,  " & vbNewLine & _
               "           CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0 THEN CAST(NULL AS INT) ELSE NumReint_Reint END AS NumReintegracao,  " & vbNewLine & _
               "           CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0 THEN CAST(NULL AS DATETIME) ELSE DataRescisao_Res END AS DataRescisao, " & vbNewLine & _
               "           CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbNewLine & _
               "   FROM Calculo" & vbNewLine & _
               "INNER JOIN (SELECT DISTINCT CASE CodProvDesc_MovF WHEN 165 THEN 0 ELSE CASE TipoMov_MovF WHEN 1 THEN 1 ELSE 0 END END TIPO,  " & vbNewLine & _
               "                    PDC.*,  " & vbNewLine & _
               "                    Empresa_RatCalc, Obra_RatCalc, Rateio.NumProc_RatCalc" & vbNewLine & _
               "               FROM ProvDescCalc PDC " & vbNewLine & _
               "               LEFT JOIN MovFunc ON PDC.NumCapRH_PDC = MovFunc.NumCapRH_MovF " & vbNewLine & _
               "                    AND PDC.DataFolha_PDC = MovFunc.MesMov_MovF " & vbNewLine & _
               "                    AND PDC.CodProvDesc_PDC = MovFunc.CodProvDesc_MovF " & vbNewLine & _
               "               LEFT JOIN (SELECT   Empresa_RatCalc, Obra_RatCalc, NumProc_RatCalc, DataFolha_RatPdCalc,  " & vbNewLine & _
               "                                   RatProc.CodProvDesc_Proc, NumCapRH_RatCalc, RatProc.NumRat_Proc  " & vbNewLine & _
               "               FROM RateioCalculo  " & vbNewLine & _
               "               INNER JOIN (  " & vbNewLine & _
               "                    /* Foi necessário fazer uma sub para obter o maior ID do RateioCalcPD para que possa considerar apenas um registro de rateio do processo */  " & vbNewLine & _
               "                    SELECT MAX(RateioCalcPD.NumRat_RatPdCalc) AS NumRat_Proc, PDC2.CodProvDesc_PDC AS CodProvDesc_Proc,  " & vbNewLine & _
               "                       DataFolha_RatPdCalc, RateioCalcPD.NumCapRH_RatPdCalc FROM RateioCalcPD  " & vbNewLine & _
               "                       INNER JOIN RateioCalculo ON RateioCalculo.Num_RatCalc = RateioCalcPD.NumRat_RatPdCalc  " & vbNewLine & _
               "                       INNER JOIN ProvDescCalc PDC2 ON PDC2.CodProvDesc_PDC = RateioCalcPD.CodProvDesc_RatPdCalc  " & vbNewLine & _
               "                       AND RateioCalculo.NumCapRH_RatCalc = PDC2.NumCapRH_PDC  " & vbNewLine & _
               "                       AND RateioCalculo.DataFolha_RatCalc = PDC2.DataFolha_PDC  " & vbNewLine & _
               "                       AND RateioCalculo.NumProc_RatCalc = PDC2.NumProc_PDC  " & vbNewLine & _
               "                       GROUP BY PDC2.CodProvDesc_PDC, DataFolha_RatPdCalc, RateioCalcPD.NumCapRH_RatPdCalc" & vbNewLine & _
               "              ) AS RatProc ON RatProc.NumRat_Proc = RateioCalculo.Num_RatCalc  " & vbNewLine & _
               "                    ) As Rateio ON PDC.DataFolha_PDC = Rateio.DataFolha_RatPdCalc  " & vbNewLine & _
               "                    AND PDC.NumCapRH_PDC = Rateio.NumCapRH_RatCalc  " & vbNewLine & _
               "                    AND PDC.CodProvDesc_PDC = Rateio.CodProvDesc_Proc  " & vbNewLine & _
               "                    AND PDC.NumProc_PDC = Rateio.NumProc_RatCalc " & vbNewLine & _
               "                    WHERE PDC.CredDeb_PDC NOT IN ('I', 'T')  " & vbNewLine & _
               "              ) AS VwProvDescCalc ON VwProvDescCalc.NumCapRH_PDC = Calculo.NumCapRH_Cal " & vbNewLine & _
               "        AND VwProvDescCalc.DataFolha_PDC = Calculo.DataFolha_Cal " & vbNewLine & _
               "        AND NOT VwProvDescCalc.CodProvDesc_PDC BETWEEN 700 AND 799 " & vbNewLine & _
               "        AND Calculo.LancManual_Cal <> 1" & vbNewLine & _
               "        AND (TIPO = 0 OR (TIPO = 1 AND CodProvDesc_PDC IN (" & _eventosFixosTipoFeriasDif & "))) " & vbNewLine & _
               "INNER JOIN CapRhEmpresa ON VwProvDescCalc.NumCapRH_PDC   = CapRhEmpresa.NumCapRh_CapEmp " & vbNewLine & _
               "                           AND VwProvDescCalc.DataFolha_PDC = CapRhEmpresa.DataFolha_CapEmp " & vbNewLine & _
               "   /* Proventos de 700 a 800 são de bonificação e portanto não serão contabilizados; " & vbNewLine & _
               "      Códigos dos eventos de férias que também aparecem nas tabelas Cálculo e Rescisão; " & vbNewLine & _
               "      LancManual_Cal <> 1 --> para não buscar valores de cálculos manuais. */ " & vbNewLine & _
               "   INNER JOIN CapacitacaoRH ON Calculo.NumCapRH_Cal = CapacitacaoRH.Num_CapRH " & vbNewLine & _
               "   INNER JOIN Pessoas ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbNewLine & _
               "   LEFT JOIN CAP ON CAP.Codigo_cger = VwProvDescCalc.Cap_PDC " & vbNewLine & _
               "   LEFT JOIN (SELECT DISTINCT DataRescisao_Res, DataRetorno_Reint, NumCapRH_Reint, NumReint_Reint  " & vbNewLine & _
               "              FROM Reintegracao " & vbNewLine & _
               "              INNER JOIN Rescisao " & vbNewLine & _
               "                      ON NumCapRH_Res = Reintegracao.NumCapRH_Reint" & vbNewLine & _
               "                     AND Rescisao.NumReintegracao_Res = Reintegracao.NumReint_Reint" & vbNewLine & _
               "                     AND Rescisao.Complementar_Res = 0 " & vbNewLine & _
               "              ) AS TabReintegracao" & vbNewLine & _
               "          ON Calculo.NumCapRH_Cal = TabReintegracao.NumCapRH_Reint" & vbNewLine & _
               "         AND Calculo.DataFolha_Cal BETWEEN  CONVERT(VARCHAR, DataRescisao_Res - DATEPART(DAY, DataRescisao_Res) + 1)" & vbNewLine & _
               "                                       AND TabReintegracao.DataRetorno_Reint" & vbNewLine & _
               String.Format("{0}", If(_Ev937ContabilizadoPelaNaFolha, Me.RetornarJoinBusca921SemRateio, String.Empty)) & _
               "" & vbNewLine & _
               " WHERE ContabilizaPagadora_CapEmp = 0" & vbNewLine & _
               " UNION ALL" & vbNewLine & _
               "/**************************************** Eventos que são de retenção *****************************************/ " & vbNewLine & _
               "SELECT  0 AS Liquido,  " & vbNewLine & _
               "           Empresa_Cal AS EmpresaLot, " & vbNewLine & _
               "           Empresa_RatCalc AS EmpresaPagamento," & vbNewLine & _
               "           CASE WHEN VwProvDescCalcRetencao.NumProc_RatCalc Is NULL THEN NULL ELSE VwProvDescCalcRetencao.Empresa_RatCalc END AS EmpresaProc," & vbNewLine & _
               "           Obra_Cal AS ObraLot, " & vbNewLine & _
               "           Obra_RatCalc AS ObraPagamento," & vbNewLine & _
               "           CASE WHEN VwProvDescCalcRetencao.NumProc_RatCalc Is NULL THEN NULL ELSE VwProvDescCalcRetencao.Obra_RatCalc END AS ObraProc," & vbNewLine & _
               "           CASE WHEN Calculo.Reintegrado_Cal = 0 THEN Calculo.DataFolha_Cal ELSE TabReintegracao.DataRetorno_Reint END DataFolha, " & vbNewLine & _
               "           Calculo.DataFolha_Cal  AS DataFolhaOriginal," & vbNewLine & _
               "           'Ordenados e salários' AS TipoFolha, " & vbNewLine & _
               String.Format("{0}, ", Me.RetornarCaseCampoValorCalculoRubricaComRateio) & _
               "" & vbNewLine & _
               "           CASE WHEN VwProvDescCalcRetencao.CredDeb_PDC = 'D'" & vbNewLine & _
               "                THEN ISNULL(VwProvDescCalcRetencao.ValorProcesso_RatCalc,0) * (-1)" & vbNewLine & _
               "                ELSE VwProvDescCalcRetencao.ValorProcesso_RatCalc" & vbNewLine & _
               "           END AS Valor_Pag," & vbNewLine & _
               "           VwProvDescCalcRetencao.Cap_PDC AS CAP,  " & vbNewLine & _
               "           VwProvDescCalcRetencao.CredDeb_PDC AS Tipo_PD," & vbNewLine & _
               "           VwProvDescCalcRetencao.Retencao_PDC as Retencao_PD, " & vbNewLine & _
               "           VwProvDescCalcRetencao.CodProvDesc_PDC As CodProvDesc,  " & vbNewLine & _
               "           VwProvDescCalcRetencao.NumProc_RatCalc AS NumProc, " & vbNewLine & _
               "           VwProvDescCalcRetencao.NumProc_RatCalc AS NumProcPDC,  " & vbNewLine & _
               "           Pessoas.cod_pes, Pessoas.nome_pes," & vbNewLine & _
               "Calculo.Reintegrado_Cal AS Reintegrado,  " & vbNewLine & _
               "           CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0 THEN 'Proventos e Descontos - Folha Mensal' ELSE 'Proventos e Descontos - Folha Mensal - Reintegração' END AS Tipo,  " & vbNewLine & _
               "           CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0 THEN 2 ELSE 14 END AS Ord,  " & vbNewLine & _
               "           CAP.Desc_cger AS DescCap, " & vbNewLine & _
               "           DataPgtoLiquidoRateio AS DataPgto, " & vbNewLine & _
               "           NumCapRH_Cal AS NumCapRH, " & vbNewLine & _
               "           0 AS NumResFer,  " & vbNewLine & _
               "           CAST(NULL AS DATETIME) AS DataAnoAqFerias, " & vbNewLine & _
               "           CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0 THEN CAST(NULL AS DATETIME) ELSE DataRetorno_Reint END AS DataRetorno,  " & vbNewLine & _
               "           CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0 THEN CAST(NULL AS INT) ELSE NumReint_Reint END AS NumReintegracao,  " & vbNewLine & _
               "           CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0 THEN CAST(NULL AS DATETIME) ELSE DataRescisao_Res END AS DataRescisao, " & vbNewLine & _
               "           CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbNewLine & _
               "   FROM Calculo " & vbNewLine & _
               "   INNER JOIN (SELECT DISTINCT CASE CodProvDesc_MovF WHEN 165 THEN 0 ELSE CASE TipoMov_MovF WHEN 1 THEN 1 ELSE 0 END END TIPO,  " & vbNewLine & _
               "                    pdc.Cap_PDC AS Cap_PDC, " & vbNewLine & _
               "              pdc.Retencao_PDC, " & vbNewLine & _
               "              Rateio.NumProc_RatCalc AS NumProc_RatCalc, " & vbNewLine & _
               "              ValorProcesso_RatCalc, " & vbNewLine & _
               "              Empresa_RatCalc AS Empresa_RatCalc,  " & vbNewLine & _
               "              Obra_RatCalc AS Obra_RatCalc," & vbNewLine & _
               "              PDC.CodProvDesc_PDC, " & vbNewLine & _
               "              PDC.NumCapRH_PDC, " & vbNewLine & _
               "              PDC.DataFolha_PDC, " & vbNewLine & _
               "              DataPgtoLiquidoRateio, " & vbNewLine & _
               "              PDC.NumProc_PDC,PDC.CredDeb_PDC " & vbNewLine & _
               "               FROM ProvDescCalc PDC " & vbNewLine & _
               "               LEFT JOIN MovFunc ON PDC.NumCapRH_PDC = MovFunc.NumCapRH_MovF " & vbNewLine & _
               "                    AND PDC.DataFolha_PDC = MovFunc.MesMov_MovF " & vbNewLine & _
               "                    AND PDC.CodProvDesc_PDC = MovFunc.CodProvDesc_MovF " & vbNewLine & _
               "               INNER JOIN (SELECT  Empresa_RatCalc,  " & vbNewLine & _
               "                                   Obra_RatCalc,  " & vbNewLine & _
               "                                   NumProc_RatCalc,  " & vbNewLine & _
               "                                   DataFolha_RatPdCalc,  " & vbNewLine & _
               "                                   RatProc.CodProvDesc_Proc,  " & vbNewLine & _
               "                                   NumCapRH_RatCalc,  " & vbNewLine & _
               "                          RatProc.Valor_RatPdCalc AS ValorProcesso_RatCalc, " & vbNewLine & _
               "                          DataPgtoLiquidoRateio " & vbNewLine & _
               "                    FROM RateioCalculo " & vbNewLine & _
               "                INNER JOIN (  " & vbNewLine & _
               "                             SELECT RateioCalcPD.NumRat_RatPdCalc AS NumRat_Proc, PDC2.CodProvDesc_PDC AS CodProvDesc_Proc,  " & vbNewLine & _
               "                                   DataFolha_RatPdCalc, RateioCalcPD.NumCapRH_RatPdCalc, RateioCalcPD.Valor_RatPdCalc  " & vbNewLine & _
               "                              FROM RateioCalcPD  " & vbNewLine & _
               "                              INNER JOIN RateioCalculo  " & vbNewLine & _
               "                                 ON RateioCalculo.Num_RatCalc       = RateioCalcPD.NumRat_RatPdCalc   " & vbNewLine & _
               "                              INNER JOIN ProvDescCalc PDC2  " & vbNewLine & _
               "                                 ON PDC2.CodProvDesc_PDC               = RateioCalcPD.CodProvDesc_RatPdCalc  " & vbNewLine & _
               "                                 AND RateioCalculo.NumCapRH_RatCalc    = PDC2.NumCapRH_PDC  " & vbNewLine & _
               "                                 AND RateioCalculo.DataFolha_RatCalc      = PDC2.DataFolha_PDC  " & vbNewLine & _
               "                            ) AS RatProc ON RatProc.NumRat_Proc            = RateioCalculo.Num_RatCalc " & vbNewLine & _
               "                 LEFT JOIN ( " & vbNewLine & _
               "                           /* Foi necessário fazer uma sub para obter a data de pgto do líquido para aplicar as retenções */  " & vbNewLine & _
               "                           SELECT DataFolha_RatCalc, NumCapRH_RatCalc AS numCaprh, DataPgto_RatCalc AS DataPgtoLiquidoRateio, " & vbNewLine & _
               "                                RateioCalculo.Empresa_RatCalc AS EmpRat, RateioCalculo.Obra_RatCalc AS ObraRat " & vbNewLine & _
               "                             FROM RateioCalculo      " & vbNewLine & _
               "                            WHERE TipoProcesso_RatCalc       = 0    " & vbNewLine & _
               "                             AND DataPgto_RatCalc IS NOT NULL " & vbNewLine & _
               "                          ) tabdatapgto  " & vbNewLine & _
               "                       ON RateioCalculo.DataFolha_RatCalc = tabdatapgto.DataFolha_RatCalc " & vbNewLine & _
               "                       AND RateioCalculo.NumCapRH_RatCalc  = tabdatapgto.numCaprh " & vbNewLine & _
               "                       AND RateioCalculo.Empresa_RatCalc   = tabdatapgto.EmpRat " & vbNewLine & _
               "                       AND RateioCalculo.Obra_RatCalc      = tabdatapgto.ObraRat    " & vbNewLine & _
               "                 ) As Rateio " & vbNewLine & _
               " ON PDC.DataFolha_PDC       = Rateio.DataFolha_RatPdCalc  " & vbNewLine & _
               "                    AND PDC.NumCapRH_PDC    = Rateio.NumCapRH_RatCalc  " & vbNewLine & _
               "                    AND PDC.CodProvDesc_PDC    = Rateio.CodProvDesc_Proc  " & vbNewLine & _
               "                    WHERE PDC.CredDeb_PDC NOT IN ('I', 'T') " & vbNewLine & _
               "              ) AS VwProvDescCalcRetencao  " & vbNewLine & _
               "         ON VwProvDescCalcRetencao.NumCapRH_PDC = Calculo.NumCapRH_Cal " & vbNewLine & _
               "        AND VwProvDescCalcRetencao.DataFolha_PDC = Calculo.DataFolha_Cal " & vbNewLine & _
               "        AND NOT VwProvDescCalcRetencao.CodProvDesc_PDC BETWEEN 700 AND 799 " & vbNewLine & _
               "        AND Calculo.LancManual_Cal <> 1" & vbNewLine & _
               "        AND (TIPO = 0 OR (TIPO = 1 AND CodProvDesc_PDC IN (" & _eventosFixosTipoFeriasDif & "))) " & vbNewLine & _
               "   INNER JOIN CapRhEmpresa ON VwProvDescCalcRetencao.NumCapRH_PDC   = CapRhEmpresa.NumCapRh_CapEmp " & vbNewLine & _
               "                           AND VwProvDescCalcRetencao.DataFolha_PDC = CapRhEmpresa.DataFolha_CapEmp " & vbNewLine & _
               "   INNER JOIN CapacitacaoRH  " & vbNewLine & _
               "           ON Calculo.NumCapRH_Cal = CapacitacaoRH.Num_CapRH " & vbNewLine & _
               "   INNER JOIN Pessoas  " & vbNewLine & _
               "           ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbNewLine & _
               "   LEFT JOIN CAP  " & vbNewLine & _
               "          ON CAP.Codigo_cger = VwProvDescCalcRetencao.Cap_PDC " & vbNewLine & _
               "   LEFT JOIN (SELECT DISTINCT DataRescisao_Res, DataRetorno_Reint, NumCapRH_Reint, NumReint_Reint  " & vbNewLine & _
               "                FROM Reintegracao " & vbNewLine & _
               "                INNER JOIN Rescisao  " & vbNewLine & _
               "                   ON NumCapRH_Res = Reintegracao.NumCapRH_Reint  " & vbNewLine & _
               "                   AND Rescisao.NumReintegracao_Res = Reintegracao.NumReint_Reint  " & vbNewLine & _
               "                   AND Rescisao.Complementar_Res = 0 " & vbNewLine & _
               "              ) AS TabReintegracao   " & vbNewLine & _
               "           ON Calculo.NumCapRH_Cal = TabReintegracao.NumCapRH_Reint " & vbNewLine & _
               "          AND Calculo.DataFolha_Cal BETWEEN  CONVERT(VARCHAR, DataRescisao_Res - DATEPART(DAY, DataRescisao_Res) + 1)   " & vbNewLine & _
               "                                        AND TabReintegracao.DataRetorno_Reint" & vbNewLine & _
               String.Format("{0}", If(_Ev937ContabilizadoPelaNaFolha, Me.RetornarJoinBusca921ComRateio, String.Empty)) & _
               "" & vbNewLine & _
               " WHERE ContabilizaPagadora_CapEmp = 1" & vbNewLine & _
               " UNION ALL" & vbNewLine & _
               "/* ************************ Demais evento que não são de retenção *****************************/ " & vbNewLine & _
               "SELECT  0 AS Liquido,  " & vbNewLine & _
               "           Empresa_Cal AS EmpresaLot, " & vbNewLine & _
               "           Empresa_RatCalc AS EmpresaPagamento, " & vbNewLine & _
               "           CASE WHEN VwProvDescCalcSemRetencao.NumProc_RatCalc IS NULL THEN NULL ELSE VwProvDescCalcSemRetencao.Empresa_RatCalc END AS EmpresaProc," & vbNewLine & _
               "           Obra_Cal AS ObraLot, " & vbNewLine & _
               "           Obra_RatCalc AS ObraPagamento," & vbNewLine & _
               "           CASE WHEN VwProvDescCalcSemRetencao.NumProc_RatCalc IS NULL THEN NULL ELSE VwProvDescCalcSemRetencao.Obra_RatCalc END AS ObraProc," & vbNewLine & _
               "           CASE WHEN Calculo.Reintegrado_Cal = 0 THEN Calculo.DataFolha_Cal ELSE TabReintegracao.DataRetorno_Reint END DataFolha, " & vbNewLine & _
               "           Calculo.DataFolha_Cal  AS DataFolhaOriginal," & vbNewLine & _
               "           'Ordenados e salários' AS TipoFolha, " & vbNewLine & _
               "           CASE WHEN VwProvDescCalcSemRetencao.CredDeb_PDC = 'D' THEN ISNULL(VwProvDescCalcSemRetencao.ValorProcesso_RatCalc,0) * (-1) ELSE VwProvDescCalcSemRetencao.ValorProcesso_RatCalc END AS Valor," & vbNewLine & _
               "           CASE WHEN VwProvDescCalcSemRetencao.CredDeb_PDC = 'D' THEN ISNULL(VwProvDescCalcSemRetencao.ValorProcesso_RatCalc,0) * (-1) ELSE VwProvDescCalcSemRetencao.ValorProcesso_RatCalc END AS Valor_Pag," & vbNewLine & _
               "           VwProvDescCalcSemRetencao.Cap_PDC AS CAP,  " & vbNewLine & _
               "           VwProvDescCalcSemRetencao.CredDeb_PDC AS Tipo_PD," & vbNewLine & _
               "           VwProvDescCalcSemRetencao.Retencao_PDC as Retencao_PD, " & vbNewLine & _
               "           VwProvDescCalcSemRetencao.CodProvDesc_PDC As CodProvDesc,  " & vbNewLine & _
               "           VwProvDescCalcSemRetencao.NumProc_RatCalc AS NumProc, " & vbNewLine & _
               "           NULL AS NumProcPDC,  " & vbNewLine & _
               "           Pessoas.cod_pes, Pessoas.nome_pes,  " & vbNewLine & _
               "           Calculo.Reintegrado_Cal AS Reintegrado,  " & vbNewLine & _
               "           CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0 THEN 'Proventos e Descontos - Folha Mensal' ELSE 'Proventos e Descontos - Folha Mensal - Reintegração' END AS Tipo,  " & vbNewLine & _
               "           CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0 THEN 2 ELSE 14 END AS Ord,  " & vbNewLine & _
               "           CAP.Desc_cger AS DescCap," & vbNewLine & _
               "VwProvDescCalcSemRetencao.DataPgto_RatCalc AS DataPgto,  " & vbNewLine & _
               "           NumCapRH_Cal AS NumCapRH, " & vbNewLine & _
               "           0 AS NumResFer,  " & vbNewLine & _
               "           CAST(NULL AS DATETIME) AS DataAnoAqFerias, " & vbNewLine & _
               "           CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0 THEN CAST(NULL AS DATETIME) ELSE DataRetorno_Reint END AS DataRetorno,  " & vbNewLine & _
               "           CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0 THEN CAST(NULL AS INT) ELSE NumReint_Reint END AS NumReintegracao,  " & vbNewLine & _
               "           CASE ISNULL(Calculo.Reintegrado_Cal, 0) WHEN 0 THEN CAST(NULL AS DATETIME) ELSE DataRescisao_Res END AS DataRescisao, " & vbNewLine & _
               "           CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbNewLine & _
               "   FROM Calculo " & vbNewLine & _
               "   INNER JOIN (SELECT DISTINCT CASE CodProvDesc_MovF WHEN 165 THEN 0 ELSE CASE TipoMov_MovF WHEN 1 THEN 1 ELSE 0 END END TIPO,  " & vbNewLine & _
               "                    pdc.Cap_PDC AS Cap_PDC, " & vbNewLine & _
               "              pdc.Retencao_PDC, " & vbNewLine & _
               "              RateioCalculo.NumProc_RatCalc, " & vbNewLine & _
               "              ROUND(PDC.Valor_PDC * ISNULL(Percentual,1),2) AS ValorProcesso_RatCalc," & vbNewLine & _
               "              Empresa_RatCalc AS Empresa_RatCalc,  " & vbNewLine & _
               "              Obra_RatCalc AS Obra_RatCalc, " & vbNewLine & _
               "              pdc.CodProvDesc_PDC, " & vbNewLine & _
               "              PDC.NumCapRH_PDC, " & vbNewLine & _
               "              pdc.DataFolha_PDC, " & vbNewLine & _
               "              RateioCalculo.DataPgto_RatCalc, " & vbNewLine & _
               "              PDC.NumProc_PDC, PDC.CredDeb_PDC " & vbNewLine & _
               "               FROM ProvDescCalc PDC" & vbNewLine & _
               "LEFT JOIN MovFunc ON PDC.NumCapRH_PDC = MovFunc.NumCapRH_MovF " & vbNewLine & _
               "                    AND PDC.DataFolha_PDC = MovFunc.MesMov_MovF " & vbNewLine & _
               "                    AND PDC.CodProvDesc_PDC = MovFunc.CodProvDesc_MovF " & vbNewLine & _
               "               INNER JOIN (SELECT NumCapRH_RatCalc, DataFolha_RatCalc, NumProc_RatCalc, Empresa_RatCalc, Obra_RatCalc, " & vbNewLine & _
               "                                RateioCalculo.DataPgto_RatCalc, TipoProcesso_RatCalc, " & vbNewLine & _
               "                                CASE WHEN ValLiquido_Cal > 0 THEN (ValorProcesso_RatCalc / (CASE WHEN ValLiquido_Cal > 0 THEN ValLiquido_Cal ELSE 1 END))  " & vbNewLine & _
               "                                ELSE RateioCalculo.Porcentual_RatCalc END AS Percentual " & vbNewLine & _
               "                          FROM Calculo " & vbNewLine & _
               "                          INNER JOIN RateioCalculo  " & vbNewLine & _
               "                                   ON Calculo.DataFolha_Cal    = RateioCalculo.DataFolha_RatCalc  " & vbNewLine & _
               "                                   AND Calculo.NumCapRH_Cal    = RateioCalculo.NumCapRH_RatCalc  " & vbNewLine & _
               "                          WHERE TipoProcesso_RatCalc = 0" & vbNewLine & _
               "                      ) AS RateioCalculo" & vbNewLine & _
               "                 ON PDC.DataFolha_PDC = DataFolha_RatCalc   " & vbNewLine & _
               "                AND PDC.NumCapRH_PDC = NumCapRH_RatCalc  " & vbNewLine & _
               "              WHERE PDC.CredDeb_PDC NOT IN ('I', 'T') " & vbNewLine & _
               "                AND PDC.Retencao_PDC  = 0 " & vbNewLine & _
               "                AND TipoProcesso_RatCalc = 0 " & vbNewLine & _
               "              ) AS VwProvDescCalcSemRetencao  " & vbNewLine & _
               "         ON VwProvDescCalcSemRetencao.NumCapRH_PDC  = Calculo.NumCapRH_Cal " & vbNewLine & _
               "        AND VwProvDescCalcSemRetencao.DataFolha_PDC = Calculo.DataFolha_Cal " & vbNewLine & _
               "        AND NOT VwProvDescCalcSemRetencao.CodProvDesc_PDC BETWEEN 700 AND 799 " & vbNewLine & _
               "        AND Calculo.LancManual_Cal <> 1" & vbNewLine & _
               "        AND (TIPO = 0 OR (TIPO = 1 AND CodProvDesc_PDC IN (" & _eventosFixosTipoFeriasDif & "))) " & vbNewLine & _
               "INNER JOIN CapRhEmpresa ON VwProvDescCalcSemRetencao.NumCapRH_PDC   = CapRhEmpresa.NumCapRh_CapEmp " & vbNewLine & _
               "                           AND VwProvDescCalcSemRetencao.DataFolha_PDC = CapRhEmpresa.DataFolha_CapEmp " & vbNewLine & _
               "   INNER JOIN CapacitacaoRH  " & vbNewLine & _
               "           ON Calculo.NumCapRH_Cal = CapacitacaoRH.Num_CapRH " & vbNewLine & _
               "   INNER JOIN Pessoas  " & vbNewLine & _
               "           ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbNewLine & _
               "   LEFT JOIN CAP  " & vbNewLine & _
               "          ON CAP.Codigo_cger = VwProvDescCalcSemRetencao.Cap_PDC " & vbNewLine & _
               "   LEFT JOIN ( SELECT DISTINCT DataRescisao_Res, DataRetorno_Reint, NumCapRH_Reint, NumReint_Reint  " & vbNewLine & _
               "                 FROM Reintegracao " & vbNewLine & _
               "                INNER JOIN Rescisao  " & vbNewLine & _
               "                   ON NumCapRH_Res = Reintegracao.NumCapRH_Reint  " & vbNewLine & _
               "                  AND Rescisao.NumReintegracao_Res = Reintegracao.NumReint_Reint  " & vbNewLine & _
               "                  AND Rescisao.Complementar_Res = 0 " & vbNewLine & _
               "              ) AS TabReintegracao   " & vbNewLine & _
               "           ON Calculo.NumCapRH_Cal = TabReintegracao.NumCapRH_Reint " & vbNewLine & _
               "          AND Calculo.DataFolha_Cal BETWEEN  CONVERT(VARCHAR, DataRescisao_Res - DATEPART(DAY, DataRescisao_Res) + 1)   " & vbNewLine & _
               "                                        AND TabReintegracao.DataRetorno_Reint " & vbNewLine & _
               " WHERE ContabilizaPagadora_CapEmp = 1"

    End Function

#End Region

#Region "Implementação IDisposable"

    ''' <summary>
    ''' Only records that disposal took place. The disposing argument is not consulted, and none of
    ''' the helper fields is released here.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only the first call passes this test, so repeated Dispose calls are harmless.
        If Not Me.disposedValue Then
            ' Marks the instance as disposed. No build method checks this flag.
            Me.disposedValue = True
        End If
    End Sub

    ' Este código é adicionado por Visual Basic para implementar adequadamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(ByVal disposing As Boolean).
        Dispose(True)
        ' The class declares no finalizer; the call keeps the standard pattern for a derived class
        ' that adds one.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
