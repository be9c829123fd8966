' Generates the SQL text of two accounting views for employment terminations and passes each text
' to a data-access object that creates the view. CriaViewVwContab_RescisaoLiquido builds the
' net-amount view, and CriaViewVwContab_RescisaoRubrica builds the per-rubric gross view. Each
' view is a UNION ALL of branches. The branches are split by
' CapRhEmpresa.ContabilizaPagadora_CapEmp (0 reads Rescisao or ProvDescRescisao directly, 1 reads
' the RateioRescisao split by company and site) and by whether the rescission is a normal one or a
' cancelled one with a reinstatement. The rubric builder reads a configuration flag several times.
' When the flag is on, it adds a CASE and a matching LEFT JOIN that adjust rubric 3937 by the
' value of event 921.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary>
''' ComClass exposes the public members to COM clients: the two view-creating subs and Dispose.
''' </summary>
<ComClass()>
Public Class GerVwContabRescisao
    Implements IDisposable

    ''' <summary>
    ''' Used only by _EventosFixosTipoFeriasDif to fetch the list of fixed event codes that is
    ''' placed inside the rubric view's IN filters.
    ''' </summary>
    Private _GerProvDesc As New GerProventoDesconto
    ''' <summary>
    ''' Used only by _Ev937ContabilizadoPelaNaFolha. Every read of that property queries the general
    ''' configuration again through this object.
    ''' </summary>
    Private _GerConfiguracaoUau As New GerConfiguracoesUAU
    ''' <summary>
    ''' Supplies the numeric codes InssFeriasFolha (rubric 3937) and DiferencaINSSFerias (event
    ''' 921). These are interpolated as literals into the CASE expressions and join subqueries the
    ''' helpers build.
    ''' </summary>
    Private _EnProventoDesconto As New EnProventoDesconto

#Region "Variáveis com regras de negócio"

    ''' <summary>
    ''' Comma-separated list of event codes of type FeriasDif. The rubric builder pastes it between
    ''' the parentheses of "CodProvDesc_PdRes IN (...)" in every branch. The generated view is valid
    ''' SQL only when this list holds at least one code, because an empty list would leave "IN ()".
    ''' </summary>
    Private ReadOnly Property _EventosFixosTipoFeriasDif As String
        Get
            ' The configuration flag is passed along, so the list of codes can change with the 937
            ' setting. The "," separator matches the syntax of a SQL IN list.
            Return _GerProvDesc.GetEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.FeriasDif, _Ev937ContabilizadoPelaNaFolha, ",")
        End Get
    End Property

    ''' <summary>
    ''' True only when the general configuration item for INSS on vacations, under the payroll
    ''' configuration group, reads "FOLHA". The value is not cached, so every read in the rubric
    ''' builder is a new configuration lookup. Any other value gives False, including "-1" (the
    ''' third argument passed to the lookup) if that is what comes back.
    ''' </summary>
    Private ReadOnly Property _Ev937ContabilizadoPelaNaFolha As Boolean
        Get
            ' ToUpper makes the test case-insensitive, so "folha", "Folha" and "FOLHA" all give
            ' True. Spaces are not trimmed, so " FOLHA" gives False.
            Dim contabilizacao = _GerConfiguracaoUau.ConsultarConfigGerais(ParametroFolhaHelper.ObterDescricaoDoEnum(ParametroFolhaHelper.ITEM_CONFIG_GERAIS.ConfFolha),
                                                                           ParametroFolhaHelper.ObterDescricaoDoEnum(ParametroFolhaHelper.DESCRICAO_CONFIG_GERAIS.ContabilizaINSSFerias),
                                                                           "-1").ToUpper()
            If contabilizacao = "FOLHA" Then
                Return True
            End If

            Return False
        End Get
    End Property

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Builds the Valor_Pag column for the rubric branches that read ProvDescRescisao without a
    ''' split (alias VwProvDescRescisao). When the flag is off, the value is only sign-adjusted.
    ''' When the flag is on, rubric 3937 gets the 921 value subtracted. Example: Valor_PdRes 500.00
    ''' and Valor921Rescisao 120.35 give ROUND(379.65, 2) * -1 = -379.65. The flag-on text
    ''' references the alias VwRes921, so the same SELECT must also append
    ''' RetornarJoinBusca921SemRateio.
    ''' </summary>
    Private Function RetornarCaseCampoValorPagCalculoRubricaSemRateio() As String
        Dim instrucao As New System.Text.StringBuilder

        ' This path returns through the function-name variable without using the StringBuilder.
        ' Its text does not mention VwRes921, so it needs no extra join.
        If Not _Ev937ContabilizadoPelaNaFolha Then
            ' The returned text has no trailing comma or line break. The caller appends the comma,
            ' and the line break follows separately.
            RetornarCaseCampoValorPagCalculoRubricaSemRateio = "          CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D'
               THEN VwProvDescRescisao.Valor_PdRes * (-1) 
          ELSE VwProvDescRescisao.Valor_PdRes END" & " AS Valor_Pag"

        Else
            With instrucao
                ' This SQL comment becomes part of the stored view definition. It does not change
                ' the result.
                .AppendLine("/******** Lógica para descontar o 921 (Dif. inss de férias) da rubrica 3937 (Inss férias folha) , pois este valor vem cheio da ProvDescCalc ********/ ")
                ' The 3937 test comes before the CredDeb test, so a 3937 row is negated whether it
                ' is flagged 'D' or not. The code is emitted as a bare number, unquoted.
                .AppendLine($"          CASE WHEN VwProvDescRescisao.CodProvDesc_PdRes = {_EnProventoDesconto.InssFeriasFolha.Codigo}")
                ' When a rescission has no 921 row, the LEFT JOIN gives NULL and ISNULL turns it
                ' into 0. Valor_Pag then becomes -Valor_PdRes rounded to two places.
                .AppendLine("                THEN ROUND((VwProvDescRescisao.Valor_PdRes - ISNULL(VwRes921.Valor921Rescisao, 0)), 2) * (-1)")
                .AppendLine("           ELSE")
                ' Every code other than 3937 keeps the same sign rule as the flag-off path: 'D'
                ' values become negative and all others stay as stored. Example: 'D' 80.00 becomes
                ' -80.00.
                .AppendLine("          CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D'
               THEN VwProvDescRescisao.Valor_PdRes * (-1) 
          ELSE VwProvDescRescisao.Valor_PdRes END")
                ' Closes the outer CASE. The column name Valor_Pag must match the name used in
                ' every other UNION ALL branch, because UNION ALL pairs columns by position and
                ' the first branch names them.
                .AppendLine("           END AS Valor_Pag")

                ' The flag-on text ends with a line break from AppendLine, so the caller's comma
                ' lands on its own line. That is still valid SQL.
                Return instrucao.ToString
            End With

        End If
    End Function
    ''' <summary>
    ''' Builds the Valor column for the rubric branches that read split values
    ''' (ValorProcesso_RatRes) from the alias given in aliasConsultaRubrica. When the flag is on,
    ''' rubric 3937 gets the 921 share added back, because the split table holds 3937 already net of
    ''' 921 and Valor must show the full amount. Example: 300.00 plus a 921 share of 45.10 gives
    ''' ROUND(345.10, 2) * -1 = -345.10. The alias passed here must be the same one passed to
    ''' RetornarJoinBusca921ComRateio.
    ''' </summary>
    Private Function RetornarCaseCampoValorCalculoRubricaComRateio(Optional aliasConsultaRubrica As String = "VwProvDescRescisaoRetencao") As String
        Dim instrucao = New System.Text.StringBuilder
        ' The default CASE is built once and reused in both paths, so codes other than 3937 are
        ' computed the same way whatever the flag says.
        Dim instrucaoPadrao = $"          CASE WHEN {aliasConsultaRubrica}.CredDeb_PdRes = 'D'" & vbCrLf &
                              $"               THEN {aliasConsultaRubrica}.ValorProcesso_RatRes * (-1)" & vbCrLf &
                              $"          ELSE {aliasConsultaRubrica}.ValorProcesso_RatRes END"

        If Not _Ev937ContabilizadoPelaNaFolha Then
            ' Flag off: only the sign-adjusted split value, named Valor, with no reference to
            ' VwRes921.
            RetornarCaseCampoValorCalculoRubricaComRateio = instrucaoPadrao & " AS Valor"

        Else
            With instrucao
                ' This comment is emitted into the view text. It does not change the result.
                .AppendLine("/* Para a rubrica 3937 é somado o valor do 921, pois o mesmo é gravado na tabela de rateio já abatendo o 921 e para o campo Valor deve ser retornado o valor cheio *****************************/ ")
                .AppendLine($"          CASE WHEN {aliasConsultaRubrica}.CodProvDesc_PdRes = {_EnProventoDesconto.InssFeriasFolha.Codigo}")
                ' Valor921Rescisao comes from RetornarJoinBusca921ComRateio, where it is already
                ' multiplied by the split percentage. The add-back therefore matches the share of
                ' the company and site on this row, not the whole 921 value.
                .AppendLine($"                THEN ROUND(({aliasConsultaRubrica}.ValorProcesso_RatRes + ISNULL(VwRes921.Valor921Rescisao, 0)), 2) * (-1)")
                .AppendLine("           ELSE ")
                ' The default CASE sits in the ELSE branch, so every code other than 3937 gets
                ' exactly the flag-off expression.
                .AppendLine(instrucaoPadrao)
                .AppendLine("           END AS Valor")

                Return instrucao.ToString
            End With

        End If
    End Function
    ''' <summary>
    ''' LEFT JOIN that exposes, for each rescission (employee number and rescission number), the 921
    ''' value from ProvDescRescisao under the alias VwRes921. The ON clause hard-codes the outer
    ''' alias VwProvDescRescisao, so it can only be appended to a SELECT that has that alias. Rows
    ''' without a 921 keep NULLs. Each extra 921 row for the same rescission would repeat the outer
    ''' row once more.
    ''' </summary>
    Private Function RetornarJoinBusca921SemRateio() As String
        Dim instrucao As New System.Text.StringBuilder

        With instrucao
            .AppendLine("/******** Busca do 921 (Dif. inss de férias) no cálculo da rescisão ********/")
            .AppendLine("LEFT  JOIN (    SELECT ProvDescRescisao.NumCapRH_PdRes, Rescisao.DataRescisao_Res AS DataRescisao921, ProvDescRescisao.Valor_PdRes AS Valor921Rescisao, Rescisao.Num_Res AS NumRes921")
            .AppendLine("                  FROM ProvDescRescisao")
            .AppendLine("          INNER JOIN Rescisao")
            .AppendLine("                  ON Rescisao.NumCapRH_Res = ProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("                 AND Rescisao.Num_Res = ProvDescRescisao.NumRes_PdRes")
            ' DiferencaINSSFerias restricts the subquery to event 921 rows.
            .AppendLine($"              WHERE ProvDescRescisao.CodProvDesc_PdRes = {_EnProventoDesconto.DiferencaINSSFerias.Codigo}")
            ' The alias VwRes921 and the column Valor921Rescisao are the names that
            ' RetornarCaseCampoValorPagCalculoRubricaSemRateio reads. Renaming either here
            ' requires the same change there.
            .AppendLine("         ) AS VwRes921 ON VwRes921.NumCapRH_PdRes = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("                      AND VwRes921.NumRes921        = VwProvDescRescisao.NumRes_PdRes")

            Return instrucao.ToString
        End With

    End Function

    ''' <summary>
    ''' LEFT JOIN that gives the 921 value already distributed across the split. The join matches on
    ''' employee, company, site and rescission number of the outer alias, so each company and site
    ''' row receives its own share. The outer alias must expose NumCapRH_PdRes, Empresa_RatRes,
    ''' Obra_RatRes and NumRes_PdRes. Both callers pass aliases whose derived tables select those
    ''' columns.
    ''' </summary>
    Private Function RetornarJoinBusca921ComRateio(Optional aliasConsultaRubrica As String = "VwProvDescRescisaoRetencao") As String
        Dim instrucao As New System.Text.StringBuilder

        With instrucao
            .AppendLine("/******** Busca do 921 (Dif. inss de férias) RateioRescisao valor já rateado ********/")
            .AppendLine("   LEFT JOIN (    SELECT ProvDescRescisao.NumCapRH_PdRes,  DataRescisao_RatRes AS DataRescisao921, Empresa_RatRes AS EmpresaRateio921, Obra_RatRes AS ObraRateio921,")
            ' The share is Valor_PdRes times the split percentage, rounded to two places. Example:
            ' 921 of 120.00 at 0.40 gives 48.00. A NULL percentage counts as 1, so that row
            ' receives the full 120.00.
            .AppendLine("                         ROUND(Valor_PdRes * ISNULL(Porcentual_RatRes, 1), 2) AS Valor921Rescisao, NumRes_RatRes AS NumRes921")
            .AppendLine("                    FROM ProvDescRescisao")
            .AppendLine("              INNER JOIN RateioRescisao")
            .AppendLine("                      ON RateioRescisao.NumRes_RatRes = ProvDescRescisao.NumRes_PdRes")
            .AppendLine("                     AND RateioRescisao.NumCapRH_RatRes = ProvDescRescisao.NumCapRH_PdRes")
            ' RateioResPD is reached through the split number. This lets the filter below keep
            ' only split rows that carry rubric 3937.
            .AppendLine("              INNER JOIN RateioResPD")
            .AppendLine("                      ON RateioResPD.NumRat_RatPdRes = RateioRescisao.Num_RatRes")
            .AppendLine($"                  WHERE ProvDescRescisao.CodProvDesc_PdRes  = {_EnProventoDesconto.DiferencaINSSFerias.Codigo}")
            ' Interpolating the literals {1} and {2} emits the digits 1 and 2. The filter is
            ' therefore the constant TipoProcesso_RatRes = 1 and Tipo_RatRes = 2.
            .AppendLine($"                     AND TipoProcesso_RatRes = {1}")
            .AppendLine($"                     AND Tipo_RatRes = {2}")
            ' Only split rows holding the 3937 code feed the 921 share. A company and site with no
            ' 3937 split gets no VwRes921 match, so its add-back is 0 through the caller's ISNULL.
            .AppendLine($"                     AND CodProvDesc_RatPdRes = {_EnProventoDesconto.InssFeriasFolha.Codigo}")
            ' Uses the same alias name VwRes921 as the version without a split. This lets
            ' RetornarCaseCampoValorCalculoRubricaComRateio reference VwRes921.Valor921Rescisao
            ' without knowing which join was used.
            .AppendLine("              ) AS VwRes921" &
                        $"  ON VwRes921.NumCapRH_PdRes = {aliasConsultaRubrica}.NumCapRH_PdRes")
            .AppendLine($"                            AND VwRes921.EmpresaRateio921 = {aliasConsultaRubrica}.Empresa_RatRes")
            .AppendLine($"                            AND VwRes921.ObraRateio921    = {aliasConsultaRubrica}.Obra_RatRes")
            .AppendLine($"                            AND VwRes921.NumRes921 = {aliasConsultaRubrica}.NumRes_PdRes")

            Return instrucao.ToString
        End With

    End Function
#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Set on the first call to Dispose(Boolean). Later calls find it True and do nothing else.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            Me.disposedValue = True
        End If
    End Sub

#End Region

#Region " IDisposable Support "

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código.  Coloque o código de limpeza dentro do procedimento Dispose acima.
        Dispose(True)
        ' Dispose(True) runs first, then finalization is suppressed for this instance, following
        ' the standard IDisposable pattern.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

    ''' <summary>
    ''' Public entry point for the net-amount view. The SQL text is built first and then handed to
    ''' the data-access object, which receives only the finished string.
    ''' </summary>
    Public Sub CriaViewVwContab_RescisaoLiquido()
        Dim objDal As VwContab_RescisaoLiquido = New VwContab_RescisaoLiquido
        Dim instrucao As String

        instrucao = MontaInstrucaoCriacaoViewVwContab_RescisaoLiquido()
        ' The text holds one leading block comment and a single CREATE VIEW. That fits SQL
        ' Server's rule that CREATE VIEW must be the only statement in its batch.
        objDal.CriaViewVwContab_RescisaoLiquido(instrucao)
    End Sub

    ''' <summary>
    ''' Builds the net-amount view from four UNION ALL branches: normal rescissions and reinstated
    ''' rescissions, each once for ContabilizaPagadora_CapEmp 0 and once for 1. Every branch returns
    ''' Liquido = 1 and the same columns in the same order. UNION ALL matches columns by position,
    ''' so any added or removed column must be changed in all four SELECTs.
    ''' </summary>
    Private Function MontaInstrucaoCriacaoViewVwContab_RescisaoLiquido() As String
        Dim instrucao As String

        instrucao = "  /**************************************************************************************" & Chr(13) & Chr(10)
        instrucao += "  * Criação    : Marcos Lima Prado                           - 27/04/2012               *" & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 107023 - Versão 9.03                                                   *" & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *" & Chr(13) & Chr(10)
        instrucao += "  * Manutenção : Rafael Nunes Barros                         - 28/06/2012               *" & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 107023 - Versão 9.03                                                   *" & Chr(13) & Chr(10)
        instrucao += "  * Alteração  : Adicionado os campos Pessoas.cod_pes e Pessoas.nome_pes                *" & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *" & Chr(13) & Chr(10)
        instrucao += "  * Manutenção : Ana Beatriz Costa Rocha                     - 03/09/2012               *" & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 117517 - Versão 9.03                                                   *" & Chr(13) & Chr(10)
        instrucao += "  * Alteração  : reestruturei a busca pelos eventos de rescisão,                        *" & Chr(13) & Chr(10)
        instrucao += "  *              onde tirei a restrição aos eventos que são de férias                   *" & Chr(13) & Chr(10)
        instrucao += "  *              e acrescentei para validar pelo tipo na movimentação,                  *" & Chr(13) & Chr(10)
        instrucao += "  *              pois todo evento de férias vai para movimentação mensal com tipo = 1   *" & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *" & Chr(13) & Chr(10)
        instrucao += "  * Manutenção : Tiago Martins Duarte                        - 10/11/2014               *" & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 169609 - Versão 9.08                                                   *" & Chr(13) & Chr(10)
        instrucao += "  * Alteração  : Foi alterada a validação dos processos de desconto, antes validava se  *" & Chr(13) & Chr(10)
        instrucao += "  * não existisse processo do desconto, consideraria o processo do liquido, pois isso   *" & Chr(13) & Chr(10)
        instrucao += "  * indicaria que o desconto não teria processo, porque sempre eram gerados ao mesmo    *" & Chr(13) & Chr(10)
        instrucao += "  * momento, como agora com o projeto de rateio os processos podem ser gerados em       *" & Chr(13) & Chr(10)
        instrucao += "  * momentos diferentes, não posso validar se o processo existe ou não, agora irei      *" & Chr(13) & Chr(10)
        instrucao += "  * validar se o evento deve ou não gerar processo Retencao = 1, se for e não tiver     *" & Chr(13) & Chr(10)
        instrucao += "  * processo, isso indicara que realmente não foi gerado, se for = 0 neste caso pego o  *" & Chr(13) & Chr(10)
        instrucao += "  * processo do liquido, pois o desconto não tera processo gerado                       *" & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *" & Chr(13) & Chr(10)
        instrucao += "  * Manutenção : Ana Beatriz Costa Rocha                             Data: 19/11/2014   *" & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 168874 - Imediata                                                      *" & Chr(13) & Chr(10)
        instrucao += "  * Alteração  : foi criado uma configuração que indicará se a contabilização do evento *" & Chr(13) & Chr(10)
        instrucao += "  * 937 será nas férias ou na rescisão, neste caso, então alterei a view para esta situação, *" & Chr(13) & Chr(10)
        instrucao += "  * caso a configuração esteja para ser sobre rescisão, então buscará o evento 937,     *" & Chr(13) & Chr(10)
        instrucao += "  * acrescentei para verificar se não tem empresa e obra pagadora na tabela de rescisão *" & Chr(13) & Chr(10)
        instrucao += "  * então buscará da tabela de capacitacaoRH, pois significa que a rescisão pode estar zerada.*" & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *" & Chr(13) & Chr(10)
        instrucao += "  * Manutenção  : Lucas Pires Andrade                           Data: 21/05/2015        *" & Chr(13) & Chr(10)
        instrucao += "  * Projeto     : 176024 - Projeto                                                      *" & Chr(13) & Chr(10)
        instrucao += "  * Alteração   : Alterei a View para retornar a os descontos de folha mesmo que tenha  *" & Chr(13) & Chr(10)
        instrucao += "  *               processo com liquido zerado.                                          *" & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *" & Chr(13) & Chr(10)
        instrucao += "  * Manutenção : Ana Beatriz Costa Rocha                         Data: 16/09/2015       *" & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 199267 - Imediata                                                      *" & Chr(13) & Chr(10)
        instrucao += "  * Alteração  : na consulta dos descontos, estava buscando a empresa/obra pagadora da  *" & Chr(13) & Chr(10)
        instrucao += "  * tabela de rateio apenas quando não tiver registro na tabela de cálculo, troquei essa *" & Chr(13) & Chr(10)
        instrucao += "  * busca, buscando sempre a emp/obra pagadora da tabela de rateio e só buscando de cálculo*" & Chr(13) & Chr(10)
        instrucao += "  * se não tiver na de rateio (seriam cálculos bem antigos), assim, sempre estará coerente *" & Chr(13) & Chr(10)
        instrucao += "  * a emp/obra pagadora com o número do processo na busca dos descontos                  *" & Chr(13) & Chr(10)
        instrucao += "  * Alteração  : Tiago Martins Duarte                      Data: 23/11/2015             *" & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 199966 - Imediata                                                      *" & Chr(13) & Chr(10)
        instrucao += "  * Manutenção : Foi alterado a consulta para que quando existir dados na tabela de     *" & Chr(13) & Chr(10)
        instrucao += "  * rateio, pois a consulta estava levando o valor de INSS da tabela de proventos       *" & Chr(13) & Chr(10)
        instrucao += "  * par as duas obras, ou seja, levava o valor integral para cada obra de pagamento,    *" & Chr(13) & Chr(10)
        instrucao += "  * fazendo com que o valor final ficasse dobrado, se o rateio fosse entre duas obras,  *" & Chr(13) & Chr(10)
        instrucao += "  * triplicado se fossem 3 obras e assim sucessivamente.                                *" & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *" & Chr(13) & Chr(10)
        instrucao += "  * Alteração  : Tiago Martins Duarte                      Data: 16/02/2016             *" & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 211954 - Imediata                                                      *" & Chr(13) & Chr(10)
        instrucao += "  * Manutenção : Foi sub-select faço JOIN entre a tabela de proventos e a tabela de     *" & Chr(13) & Chr(10)
        instrucao += "  * rateio, para que se os dados existirem apenas nas de provdesc ira indicar que não é *" & Chr(13) & Chr(10)
        instrucao += "  * da epoca do projeto rateio se existir nas de rateio ira indicar que ja é de rateio, *" & Chr(13) & Chr(10)
        instrucao += "  * com isso iremos pegar os valores da tabela de provdesc, porque a contabilização é o *" & Chr(13) & Chr(10)
        instrucao += "  * valor total pela lotação, no entanto temos que pegar os dados de pagamento(processo *" & Chr(13) & Chr(10)
        instrucao += "  * e empresa/obra de pagamento) pois é atraves disso que a contabilizade confirma o    *" & Chr(13) & Chr(10)
        instrucao += "  * pagamento, no entanto não iremos pegar todos os processos gerados para o evento     *" & Chr(13) & Chr(10)
        instrucao += "  * rateado iremos pegar apenas os dados do que foi gravado em provdesc, pois como      *" & Chr(13) & Chr(10)
        instrucao += "  * regra é, se um processo foi gerado e pago, a contabilização sera total independente *" & Chr(13) & Chr(10)
        instrucao += "  * se os demais estão sem processo                                                     *" & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *" & Chr(13) & Chr(10)
        instrucao += "  * Alteração  : Ana Beatriz Costa Rocha                   Data: 19/05/2016             *" & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 166155 - Projeto 10.04 - Reintegração - Sprint 4                       *" & Chr(13) & Chr(10)
        instrucao += "  * Manutenção : acrescentei novas consultas que trarão a rescisão cancelada (reintegração) *" & Chr(13) & Chr(10)
        instrucao += "  * na data do retorno (duplicada mesmo) com o cap de estorno cadastrado, acrescentei   *" & Chr(13) & Chr(10)
        instrucao += "  * tbm colunas que indicarão qual é a rescisão normal e qual é a rescisão da reintegração  *" & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *" & Chr(13) & Chr(10)
        instrucao += "  * Alteração  : Pedro Cardoso Vieira                      Data: 01/03/2018             *" & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 279737 - Imediata 10.05                                                *" & Chr(13) & Chr(10)
        instrucao += "  * Manutenção : Alterar a consulta na parte dos descontos fazendo uma sub para buscar  *" & Chr(13) & Chr(10)
        instrucao += "  * o MAX do RateioResPD, pois quando há rateio entre obras e o numero do processo é    *" & Chr(13) & Chr(10)
        instrucao += "  * igual para ambas as obras, está duplicando os registros.                            *" & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *" & Chr(13) & Chr(10)
        instrucao += "  * Alteração  : Pedro Cardoso Vieira                      Data: 20/03/2018             *" & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 284444 - Imediata 10.05                                                *" & Chr(13) & Chr(10)
        instrucao += "  * Manutenção : Corrigir a sub para buscar o MAX do RateioResPD, adicionando um        *" & Chr(13) & Chr(10)
        instrucao += "  * GROUP BY por NumCapRH.                                                              *" & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *" & Chr(13) & Chr(10)
        instrucao += "  * Alteração  : Pedro Cardoso Vieira                      Data: 13/04/2018             *" & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 286139 - Sprint 31 - ATV B1.005                                        *" & Chr(13) & Chr(10)
        instrucao += "  * Manutenção : Retirar a parte da consulta que trata os descontos, pois será criada   *" & Chr(13) & Chr(10)
        instrucao += "  * nova view de descontos. Adicionar alguns campos usados na tela de Analise Contábil. *" & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *" & Chr(13) & Chr(10)
        instrucao += "  * Alteração  : Bruno Castro Moreira                      Data: 24/07/2019             *  " & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 319866 - Sprint 59 - ATV J1.003                                        *  " & Chr(13) & Chr(10)
        instrucao += "  * Manutenção : View reestruturada para atender a contabilização pela emp/obra de pgto *  " & Chr(13) & Chr(10)
        instrucao += "  * Alteração  : Bruno Castro Moreira                      Data: 15/10/2019             *  " & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 339515 - Imediata 10.06                                                *  " & Chr(13) & Chr(10)
        instrucao += "  * Manutenção : Foi alterado Alterado JOIN com a tabela CapRhEmpresa. Deixa-se de usar *  " & Chr(13) & Chr(10)
        instrucao += "  *              data SEFIP para usar DataRescisao_Res. O conceito da tabela            *  " & Chr(13) & Chr(10)
        instrucao += "  *              CapRhEmpresa é que não grave nada depois da rescisão, com isso não     *  " & Chr(13) & Chr(10)
        instrucao += "  *              estava trazendo dados referente a rescisão complementar.               *  " & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *  " & Chr(13) & Chr(10)
        instrucao += "  * Alteração  : Felipe Ramos Teixeira                     Data: 28/04/2021             *  " & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 396938 sprint 99 atv.C01.005                                           *  " & Chr(13) & Chr(10)
        instrucao += "  * Manutenção : Acrescentado o campo DataFolhaOriginal.                                *  " & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *  " & Chr(13) & Chr(10)
        instrucao += "  * Alteração  : Bruno Castro Moreira             Data: 27/02/2022                      *  " & Chr(13) & Chr(10)
        instrucao += "  * Projeto    : 414344 - Sprint 129 atv.C01.006                                        *  " & Chr(13) & Chr(10)
        instrucao += "  * Manutenção : Acrescentado join corretamente para o CAP de reintegração.             *  " & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *  " & Chr(13) & Chr(10)
        ' vbCrLf and Chr(13) & Chr(10) produce the same two characters, so mixing them still gives
        ' uniform line breaks in the view text.
        instrucao += "  * Alteração  : Bruno Castro Moreira   Data:  27/03/2023                               *" & vbCrLf
        instrucao += "  * Projeto    : 460853 - Sprint SPT19 Atv: B4.003                                      *" & vbCrLf
        instrucao += "  * Manutenção : Eliminado os campos de Empresa e Obra de contabilização                *" & vbCrLf
        instrucao += "  *                                                                                     *" & Chr(13) & Chr(10)
        instrucao += "  * OBJETIVO   : Consultar os valores (bruto - Liquido = 0 e líquido - Liquido = 1)     *" & Chr(13) & Chr(10)
        instrucao += "  *              dos proventos e descontos da Folha Rescisão para utilização no         *" & Chr(13) & Chr(10)
        instrucao += "  *              processamento/auditoria fiscal.                                        *" & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *" & Chr(13) & Chr(10)
        instrucao += "  * Parâmetros :                                                                        *" & Chr(13) & Chr(10)
        instrucao += "  *                                                                                     *" & Chr(13) & Chr(10)
        instrucao += "  * Observação : UTILIZADA no método MontaConsultaLancFiscalFolha                       *" & Chr(13) & Chr(10)
        instrucao += "  **************************************************************************************/" & Chr(13) & Chr(10)
        ' CREATE VIEW fails when a view of this name already exists. The text only succeeds where
        ' the view is absent at the moment it runs.
        instrucao += "CREATE VIEW [dbo].[VwContab_RescisaoLiquido]" & Chr(13) & Chr(10)
        instrucao += "AS" & Chr(13) & Chr(10)
        instrucao += "   /*** Buscando os valores líquidos (Liquido = 1). ***/" & Chr(13) & Chr(10)
        ' First branch: ContabilizaPagadora_CapEmp = 0, one row per rescission. Valor and
        ' Valor_Pag are both the rescission's net amount, with Ord 3 and Reintegrado 0.
        instrucao += "SELECT 1                       AS Liquido, " & Chr(13) & Chr(10)
        instrucao += "       Empresa_CapRH           AS EmpresaLot, " & Chr(13) & Chr(10)
        ' With no split in this branch, the payment company equals the company of assignment.
        ' EmpresaProc falls back to CapacitacaoRH's process company when Rescisao has none.
        ' Example: a NULL EmpresaProc_Res with EmpresaProc_CapRH 5 gives 5.
        instrucao += "       Empresa_CapRH           AS EmpresaPagamento,
       CASE  
            WHEN EmpresaProc_Res IS NULL THEN EmpresaProc_CapRH 
            ELSE EmpresaProc_Res 
       END                     AS EmpresaProc, " & Chr(13) & Chr(10)
        instrucao += "       Obra_CapRH              AS ObraLot, " & Chr(13) & Chr(10)
        instrucao += "       Obra_CapRH              AS ObraPagamento,
       CASE  
            WHEN ObraProc_Res IS NULL THEN ObraProc_CapRH 
            ELSE ObraProc_Res 
       END                     AS ObraProc, " & Chr(13) & Chr(10)
        ' DataFolha and DataFolhaOriginal hold the same SEFIP date here. They differ only in the
        ' reinstatement branches, where DataFolha becomes the return date.
        instrucao += "       DataSefip_Res           AS DataFolha, " & Chr(13) & Chr(10)
        instrucao += "       DataSefip_Res           AS DataFolhaOriginal, " & Chr(13) & Chr(10)
        instrucao += "       'Rescisão'              AS TipoFolha, " & Chr(13) & Chr(10)
        instrucao += "       ValorLiquido_Res        AS Valor, " & Chr(13) & Chr(10)
        instrucao += "       ValorLiquido_Res        AS Valor_Pag, " & Chr(13) & Chr(10)
        instrucao += "       Cap_Res                 AS CAP, " & Chr(13) & Chr(10)
        ' The typed NULL casts give these columns a definite data type in the view, so the later
        ' branches can also supply NULLs without leaving the type open.
        instrucao += "       CAST(NULL AS CHAR)      AS Tipo_PD, " & Chr(13) & Chr(10)
        instrucao += "       CAST(NULL AS BIT)       AS Retencao_PD, " & Chr(13) & Chr(10)
        instrucao += "       CAST(NULL AS SMALLINT)  AS CodProvDesc," & vbCrLf
        instrucao += "       Rescisao.NumProc_Res    AS NumProc, " & Chr(13) & Chr(10)
        instrucao += "       Pessoas.cod_pes, " & Chr(13) & Chr(10)
        instrucao += "       Pessoas.nome_pes, " & Chr(13) & Chr(10)
        instrucao += "       0                       AS Reintegrado, " & Chr(13) & Chr(10)
        instrucao += "       'Rescisão'              AS Tipo, " & Chr(13) & Chr(10)
        instrucao += "       3                       AS Ord, " & Chr(13) & Chr(10)
        instrucao += "       CAP.Desc_cger           AS DescCap, " & Chr(13) & Chr(10)
        instrucao += "       DataPgto_Res            AS DataPgto, " & Chr(13) & Chr(10)
        instrucao += "       NumCapRH_Res            AS NumCapRH, " & Chr(13) & Chr(10)
        instrucao += "       Num_Res                 AS NumResFer, " & Chr(13) & Chr(10)
        instrucao += "       CAST(NULL AS DATETIME)  AS DataAnoAqFerias, " & Chr(13) & Chr(10)
        instrucao += "       CAST(NULL AS DATETIME)  AS DataRetorno, " & Chr(13) & Chr(10)
        instrucao += "       CAST(NULL AS INT)       AS NumReintegracao, " & Chr(13) & Chr(10)
        instrucao += "       CAST(NULL AS DATETIME)  AS DataRescisao, " & Chr(13) & Chr(10)
        ' Tipo_RatRes is a plain NULL in the branches without a split and a real split column in
        ' the split branches. The first branch fixes the column name.
        instrucao += "       CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL AS Tipo_RatRes, Complementar_Res" & vbCrLf
        ' CapRhEmpresa is matched on the first day of the rescission month, built by
        ' ConversaoDatas. A rescission dated any day of a month therefore matches that month's
        ' CapRhEmpresa row. A rescission with no such row fails this INNER JOIN and appears in no
        ' branch.
        instrucao += "FROM   Rescisao " & Chr(13) & Chr(10)
        instrucao += "       INNER JOIN CapRhEmpresa " & Chr(13) & Chr(10)
        instrucao += "            ON  Rescisao.NumCapRH_Res = CapRhEmpresa.NumCapRh_CapEmp 
            AND " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Rescisao.DataRescisao_Res", False) & " = CapRhEmpresa.DataFolha_CapEmp 
                /* Faço o JOIN com CapacitacaoRH para buscar as colunas Empresa_CapRH e Obra_CapRH, referente 
                as empresa e obra de lotação do funcionário, pois esses dados não existem na tabela Rescisao. */ 
       INNER JOIN CapacitacaoRH 
            ON  Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH 
       INNER JOIN Pessoas 
            ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH 
       LEFT JOIN CAP 
            ON  CAP.Codigo_cger = Rescisao.CAP_Res 
WHERE  CapRhEmpresa.ContabilizaPagadora_CapEmp = 0 " & Chr(13) & Chr(10)
        ' UNION ALL keeps every row. A reinstated rescission appears once in the first branch,
        ' which has no reinstatement filter, and again in the next branch with its return date and
        ' reversal CAP.
        instrucao += "   UNION ALL" & Chr(13) & Chr(10)
        instrucao += "   /*** Buscando os valores líquidos (Liquido = 1). - RESCISÕES CANCELADAS ***/" & Chr(13) & Chr(10)
        ' Reinstatement branch for ContabilizaPagadora_CapEmp 0. DataFolha is the return date,
        ' DataFolhaOriginal keeps the SEFIP date, CAP is the reversal CAP, and Ord is 11. Only
        ' rescissions with NumReintegracao_Res > 0 that are not complementary (Complementar_Res =
        ' 0) qualify. The LEFT JOIN to CAP uses the reversal CAP, so DescCap describes that CAP.
        instrucao += "SELECT 1                               AS Liquido, 
       Empresa_CapRH                   AS EmpresaLot, 
       Empresa_CapRH                   AS EmpresaPagamento,
       CASE  
            WHEN EmpresaProc_Res IS NULL THEN EmpresaProc_CapRH 
            ELSE EmpresaProc_Res 
       END                             AS EmpresaProc, 
       Obra_CapRH                      AS ObraLot, 
       Obra_CapRH                      AS ObraPagamento, 
       CASE  
            WHEN ObraProc_Res IS NULL THEN ObraProc_CapRH 
            ELSE ObraProc_Res 
       END                             AS ObraProc, 
       Reintegracao.DataRetorno_Reint  AS DataFolha, 
       Rescisao.DataSefip_Res          AS DataFolhaOriginal, 
       'Rescisão'                      AS TipoFolha, 
       ValorLiquido_Res                AS Valor, 
       ValorLiquido_Res                AS Valor_Pag, 
       Reintegracao.CAPEstorno_Reint   AS CAP, 
       CAST(NULL AS CHAR)              AS Tipo_PD, 
       CAST(NULL AS BIT)               AS Retencao_PD, 
       CAST(NULL AS SMALLINT)          AS CodProvDesc, " & vbCrLf
        ' Reintegrado carries the reinstatement number instead of 0. This is how these rows are
        ' told apart from the normal copy of the same rescission.
        instrucao += "       Rescisao.NumProc_Res            AS NumProc, 
       Pessoas.cod_pes, 
       Pessoas.nome_pes, 
       Rescisao.NumReintegracao_Res    AS Reintegrado, 
       'Rescisão - Reintegração'       AS Tipo, 
       11                              AS Ord, 
       CAP.Desc_cger                   AS DescCap, 
       DataPgto_Res                    AS DataPgto, 
       NumCapRH_Res                    AS NumCapRH, 
       Num_Res                         AS NumResFer, 
       CAST(NULL AS DATETIME)          AS DataAnoAqFerias, 
       DataRetorno_Reint               AS DataRetorno, 
       NumReint_Reint                  AS NumReintegracao, 
       DataRescisao_Res                AS DataRescisao, 
       CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL AS Tipo_RatRes, Complementar_Res
FROM   Rescisao 
       INNER JOIN CapRhEmpresa 
            ON  Rescisao.NumCapRH_Res = CapRhEmpresa.NumCapRh_CapEmp
            AND " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Rescisao.DataRescisao_Res", False) & " = CapRhEmpresa.DataFolha_CapEmp 
       INNER JOIN Reintegracao 
            ON  Reintegracao.NumReint_Reint = Rescisao.NumReintegracao_Res 
            AND Reintegracao.NumCapRH_Reint = Rescisao.NumCapRH_Res 
            AND Rescisao.Complementar_Res   = 0  
                /* Faço o JOIN com CapacitacaoRH para buscar as colunas Empresa_CapRH e Obra_CapRH, referente 
                as empresa e obra de lotação do funcionário, pois esses dados não existem na tabela Rescisao. */ 
       INNER JOIN CapacitacaoRH 
            ON  Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH 
       INNER JOIN Pessoas 
            ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH 
       LEFT JOIN CAP 
            ON  CAP.Codigo_cger = Reintegracao.CAPEstorno_Reint 
WHERE  Rescisao.NumReintegracao_Res > 0 
       AND CapRhEmpresa.ContabilizaPagadora_CapEmp = 0 
UNION ALL" & Chr(13) & Chr(10)
        ' Split branch for ContabilizaPagadora_CapEmp 1. There is one row per RateioRescisao row
        ' with TipoProcesso_RatRes = 0, and its Valor is that row's share. Example: two split rows
        ' of 600.00 and 400.00 give two rows with those values. EmpresaProc and ObraProc are NULL
        ' when the split row has no process number.
        instrucao += "SELECT 1                       AS Liquido, 
       Empresa_CapRH           AS EmpresaLot, 
       Empresa_RatRes          AS EmpresaPagamento,
       CASE WHEN NumProc_RatRes IS NULL THEN NULL ELSE Empresa_RatRes END AS EmpresaProc,
       Obra_CapRH              AS ObraLot, 
       Obra_RatRes             AS ObraPagamento,
       CASE WHEN NumProc_RatRes IS NULL THEN NULL ELSE Obra_RatRes END AS ObraProc,
       DataSefip_Res           AS DataFolha, 
       DataSefip_Res           AS DataFolhaOriginal, 
       'Rescisão'              AS TipoFolha, 
       ValorProcesso_RatRes    AS Valor, 
       ValorProcesso_RatRes    AS Valor_Pag, 
       Cap_Res                 AS CAP, 
       CAST(NULL AS CHAR)      AS Tipo_PD, 
       CAST(NULL AS BIT)       AS Retencao_PD, 
       CAST(NULL AS SMALLINT)  AS CodProvDesc, " & vbCrLf
        ' The process number and payment date come from the split row rather than from Rescisao,
        ' so each company and site share carries its own payment data.
        instrucao += "       NumProc_RatRes          AS NumProc, 
       Pessoas.cod_pes, 
       Pessoas.nome_pes, 
       0                       AS Reintegrado, 
       'Rescisão'              AS Tipo, 
       3                       AS Ord, 
       CAP.Desc_cger           AS DescCap, 
       DataPgto_RatRes         AS DataPgto, 
       NumCapRH_Res            AS NumCapRH, 
       Num_Res                 AS NumResFer, 
       CAST(NULL AS DATETIME)  AS DataAnoAqFerias, 
       CAST(NULL AS DATETIME)  AS DataRetorno, 
       CAST(NULL AS INT)       AS NumReintegracao, 
       CAST(NULL AS DATETIME)  AS DataRescisao, 
       CapRhEmpresa.ContabilizaPagadora_CapEmp, Tipo_RatRes, Complementar_Res 
FROM   Rescisao 
       INNER JOIN RateioRescisao 
            ON  RateioRescisao.NumRes_RatRes = Rescisao.Num_Res
            AND RateioRescisao.NumCapRH_RatRes = Rescisao.NumCapRH_Res 
       INNER JOIN CapRhEmpresa 
            ON  Rescisao.NumCapRH_Res = CapRhEmpresa.NumCapRh_CapEmp
            AND " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Rescisao.DataRescisao_Res", False) & " = CapRhEmpresa.DataFolha_CapEmp 
                /* Faço o JOIN com CapacitacaoRH para buscar as colunas Empresa_CapRH e Obra_CapRH, referente 
                as empresa e obra de lotação do funcionário, pois esses dados não existem na tabela Rescisao. */ 
       INNER JOIN CapacitacaoRH 
            ON  Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH 
       INNER JOIN Pessoas 
            ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH 
       LEFT JOIN CAP 
            ON  CAP.Codigo_cger = Rescisao.CAP_Res 
WHERE  CapRhEmpresa.ContabilizaPagadora_CapEmp = 1 
       AND RateioRescisao.TipoProcesso_RatRes = 0 
UNION ALL" & Chr(13) & Chr(10)
        ' Reinstatement branch for ContabilizaPagadora_CapEmp 1. It combines the split rows of the
        ' previous branch with the return date, the reversal CAP and Ord 11 of the earlier
        ' reinstatement branch. It has no trailing UNION ALL because it is the last SELECT.
        instrucao += "SELECT 1                               AS Liquido, 
       Empresa_CapRH                   AS EmpresaLot, 
       Empresa_RatRes                  AS EmpresaPagamento,
       CASE WHEN NumProc_RatRes IS NULL THEN NULL ELSE Empresa_RatRes END AS EmpresaProc,
       Obra_CapRH                      AS ObraLot, 
       Obra_RatRes                     AS ObraPagamento,
       CASE WHEN NumProc_RatRes IS NULL THEN NULL ELSE Obra_RatRes END AS ObraProc,
       Reintegracao.DataRetorno_Reint  AS DataFolha, 
       Rescisao.DataSefip_Res          AS DataFolhaOriginal, 
       'Rescisão'                      AS TipoFolha, 
       ValorProcesso_RatRes            AS Valor, 
       ValorProcesso_RatRes            AS Valor_Pag, 
       Reintegracao.CAPEstorno_Reint   AS CAP, 
       CAST(NULL AS CHAR)              AS Tipo_PD, 
       CAST(NULL AS BIT)               AS Retencao_PD, 
       CAST(NULL AS SMALLINT)          AS CodProvDesc, 
       NumProc_RatRes                  AS NumProc," & vbCrLf
        instrucao += "       Pessoas.cod_pes, 
       Pessoas.nome_pes, 
       Rescisao.NumReintegracao_Res    AS Reintegrado, 
       'Rescisão - Reintegração'       AS Tipo, 
       11                              AS Ord, 
       CAP.Desc_cger                   AS DescCap, 
       DataPgto_RatRes                 AS DataPgto, 
       NumCapRH_Res                    AS NumCapRH, 
       Num_Res                         AS NumResFer, 
       CAST(NULL AS DATETIME)          AS DataAnoAqFerias, 
       DataRetorno_Reint               AS DataRetorno, 
       NumReint_Reint                  AS NumReintegracao, 
       DataRescisao_Res                AS DataRescisao, 
       CapRhEmpresa.ContabilizaPagadora_CapEmp, Tipo_RatRes, Complementar_Res 
FROM   Rescisao 
       INNER JOIN RateioRescisao 
            ON  RateioRescisao.NumRes_RatRes = Rescisao.Num_Res
            AND RateioRescisao.NumCapRH_RatRes = Rescisao.NumCapRH_Res 
       INNER JOIN CapRhEmpresa 
            ON  Rescisao.NumCapRH_Res = CapRhEmpresa.NumCapRh_CapEmp
            AND " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Rescisao.DataRescisao_Res", False) & " = CapRhEmpresa.DataFolha_CapEmp 
       INNER JOIN Reintegracao 
            ON  Reintegracao.NumReint_Reint = Rescisao.NumReintegracao_Res 
            AND Reintegracao.NumCapRH_Reint = Rescisao.NumCapRH_Res 
            AND Rescisao.Complementar_Res = 0  
                /* Faço o JOIN com CapacitacaoRH para buscar as colunas Empresa_CapRH e Obra_CapRH, referente 
                as empresa e obra de lotação do funcionário, pois esses dados não existem na tabela Rescisao. */ 
       INNER JOIN CapacitacaoRH 
            ON  Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH 
       INNER JOIN Pessoas 
            ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH 
       LEFT JOIN CAP 
            ON  CAP.Codigo_cger = Reintegracao.CAPEstorno_Reint 
WHERE  Rescisao.NumReintegracao_Res > 0 
       AND CapRhEmpresa.ContabilizaPagadora_CapEmp = 1 
       AND TipoProcesso_RatRes = 0"

        ' Returns the complete CREATE VIEW text, including the embedded header comment.
        Return instrucao
    End Function

    ''' <summary>
    ''' Public entry point for the per-rubric view. It has the same shape as the net-amount entry
    ''' point but uses a different data-access object.
    ''' </summary>
    Public Sub CriaViewVwContab_RescisaoRubrica()
        Dim objDal As VwContab_RescisaoRubrica = New VwContab_RescisaoRubrica
        Dim instrucao As String

        instrucao = MontaInstrucaoCriacaoViewVwContab_RescisaoRubrica()
        objDal.CriaViewVwContab_RescisaoRubrica(instrucao)
    End Sub

    ''' <summary>
    ''' Builds the gross per-rubric view from five UNION ALL branches, all with Liquido = 0. Two
    ''' branches cover ContabilizaPagadora_CapEmp 0 (normal and reinstated). Three cover 1: events
    ''' with a withholding split, other events distributed by the net-amount share, and reinstated
    ''' rescissions. Every branch drops 'I' and 'T' rows, drops codes 700 to 799, and applies the
    ''' same TIPO and fixed-list filter. The columns must stay in the same order across all five.
    ''' </summary>
    Private Function MontaInstrucaoCriacaoViewVwContab_RescisaoRubrica() As String

        Dim instrucao As String
        Dim eventosFixosFerias As String

        ' The event list is read once and reused in all five IN filters. The 937 flag, by
        ' contrast, is reread at each use below.
        eventosFixosFerias = _EventosFixosTipoFeriasDif

        ' Header block comment stored with the view text. It has no effect on the rows.
        instrucao = "  /**************************************************************************************" & vbCrLf
        instrucao &= "  * Criação    : Pedro Cardoso Vieira                             Data: 13/04/2018      *" & vbCrLf
        instrucao &= "  * Projeto    : 286139 - Sprint 31 - ATV B1.006                                        *" & vbCrLf
        instrucao &= "  *                                                                                     *" & vbCrLf

        instrucao &= "  * Alteração  : Pedro Cardoso Vieira                      Data: 20/04/2018             *" & vbCrLf
        instrucao &= "  * Projeto    : 286139 - Sprint 31 - Bug 188080                                        *" & vbCrLf
        instrucao &= "  * Manutenção : Criar uma nova coluna para NumProc na view, pois a tela de análise con-*" & vbCrLf
        instrucao &= "  * tábil não pode considerar o numProc do cálculo quando o ProvDesc tiver Retencao_PD=0*" & vbCrLf
        instrucao &= "  *                                                                                     *" & vbCrLf

        instrucao &= "  * Alteração  : Bruno Castro Moreira                      Data: 22/07/2019             *" & vbCrLf
        instrucao &= "  * Projeto    : 319866 - Sprint 59                                                     *" & vbCrLf
        instrucao &= "  * Manutenção : atv: J1.002 => Foi alterado o nome da view para VwContab_CalculoRubrica*" & vbCrLf
        instrucao &= "  *              atv: J1.004 => View reestruturada para atender a contabilização pela   *" & vbCrLf
        instrucao &= "  *                              emp/obra de pgto                                       *" & vbCrLf
        instrucao &= "  *                                                                                     *" & vbCrLf

        instrucao &= "  * Alteração  : Bruno Castro Moreira                      Data: 21/08/2019             *" & vbCrLf
        instrucao &= "  * Projeto    : 319866_Performance - Sprint 59 - ATV: U1.02.01                         *" & vbCrLf
        instrucao &= "  * Manutenção : Eliminado join das vwProvDesc por ter ficado obsoletas neste local     *" & vbCrLf
        instrucao &= "  *                                                                                     *" & vbCrLf

        instrucao &= "  * Alteração  : Bruno Castro Moreira                      Data: 15/10/2019             *" & vbCrLf
        instrucao &= "  * Projeto    : 339515 - Imediata 10.06                                                *" & vbCrLf
        instrucao &= "  * Manutenção : Foi alterado Alterado JOIN com a tabela CapRhEmpresa. Deixa-se de usar *" & vbCrLf
        instrucao &= "  *              data SEFIP para usar DataRescisao_Res. O conceito da tabela            *" & vbCrLf
        instrucao &= "  *              CapRhEmpresa é que não grave nada depois da rescisão, com isso não     *" & vbCrLf
        instrucao &= "  *              estava trazendo dados referente a rescisão complementar.               *" & vbCrLf
        instrucao &= "  *                                                                                     *" & vbCrLf
        instrucao &= "  * Alteração  : Felipe Ramos Teixeira                     Data: 28/04/2021             *" & Chr(13) & Chr(10)
        instrucao &= "  * Projeto    : 396938 sprint 99 atv.C01.005                                           *" & Chr(13) & Chr(10)
        instrucao &= "  * Manutenção : Acrescentado o campo DataFolhaOriginal.                                *" & Chr(13) & Chr(10)
        instrucao &= "  *                                                                                     *" & Chr(13) & Chr(10)

        instrucao &= "  * Alteração  : Bruno Castro Moreira             Data: 27/02/2022                      *" & Chr(13) & Chr(10)
        instrucao &= "  * Projeto    : 414344 - Sprint 129 atv.C01.006                                        *" & Chr(13) & Chr(10)
        instrucao &= "  * Manutenção : Acrescentado join corretamente para o CAP de reintegração.             *" & Chr(13) & Chr(10)
        instrucao &= "  *                                                                                     *" & Chr(13) & Chr(10)

        instrucao &= "  * Alteração  : Felipe Ramos Teixeira                     Data: 30/06/2022             *" & Chr(13) & Chr(10)
        instrucao &= "  * Projeto    : 412524 - Sprint 154 - B03.003                                          *" & Chr(13) & Chr(10)
        instrucao &= "  * Manutenção : Implemetado para que o campo Valor para a rubrica 3937 seja retornado  *" & Chr(13) & Chr(10)
        instrucao &= "  *              s/ descontar a rubrica 921 e para campo ValorPag seja descontado o 921 *" & Chr(13) & Chr(10)
        instrucao &= "  *              para isso foram criados LEFT JOINS para o retorno do 921 p/seja feito  *" & Chr(13) & Chr(10)
        instrucao &= "  *              o cálculo.                                                             *" & Chr(13) & Chr(10)
        instrucao &= "  *                                                                                     *" & Chr(13) & Chr(10)

        instrucao &= "  * Alteração  : Bruno Castro Moreira   Data:  27/03/2023                               *" & vbCrLf
        instrucao &= "  * Projeto    : 460853 - Sprint SPT19 Atv: B4.003                                      *" & vbCrLf
        instrucao &= "  * Manutenção : Eliminado os campos de Empresa e Obra de contabilização                *" & vbCrLf
        instrucao &= "  *                                                                                     *" & vbCrLf

        instrucao &= "  * Alteração  : Pedro Cardoso Vieira                      Data: 03/12/2024             *" & vbCrLf
        instrucao &= "  * Projeto    : 521476 - Imediata 10.06                                                *" & vbCrLf
        instrucao &= "  * Manutenção : Alterar o filtro das rubricas informativas para IN ('I','T')           *" & vbCrLf

        instrucao &= "  *                                                                                     *" & vbCrLf
        instrucao &= "  * OBJETIVO   : Consultar valores dos descontos do cálculo de Rescisão para            *" & vbCrLf
        instrucao &= "  *              utilização no processamento/auditoria fiscal/análise contábil.         *" & vbCrLf
        instrucao &= "  *                                                                                     *" & vbCrLf
        instrucao &= "  * Parâmetros :                                                                        *" & vbCrLf
        instrucao &= "  *                                                                                     *" & vbCrLf
        instrucao &= "  * Observação : UTILIZADA no método MontaConsultaLancFiscalFolha                       *" & vbCrLf
        instrucao &= "  **************************************************************************************/" & vbCrLf

        instrucao &= "CREATE VIEW [dbo].[VwContab_RescisaoRubrica]" & vbCrLf
        instrucao &= "AS" & vbCrLf
        ' This SQL comment says Liquido = 0 to separate these gross rows from the net rows of the
        ' other view.
        instrucao &= "   /*** Buscando os valores brutos (Liquido = 0). ***/" & vbCrLf
        ' EmpresaProc and ObraProc depend on Retencao_PdRes. A withholding event takes the split
        ' company or site when a withholding process exists, and NULL otherwise. Any other event
        ' takes the rescission's own process company or site. Example: withholding with no split
        ' row gives NULL, and a non-withholding event gives EmpresaProc_Res.
        instrucao &= "SELECT  0 AS Liquido, Empresa_CapRH AS EmpresaLot, Empresa_CapRH AS EmpresaPagamento," &
                     " CASE WHEN VwProvDescRescisao.Retencao_PdRes = 1 THEN CASE WHEN VwProvDescRescisao.NumProc_Proc IS NULL THEN NULL ELSE" &
                     " VwProvDescRescisao.Empresa_RatRes END ELSE Rescisao.EmpresaProc_Res END AS EmpresaProc," & vbCrLf &
                     "           Obra_CapRH AS ObraLot, Obra_CapRH AS ObraPagamento," &
                     " CASE WHEN VwProvDescRescisao.Retencao_PdRes = 1 THEN CASE WHEN VwProvDescRescisao.NumProc_Proc IS NULL THEN NULL ELSE" &
                     " VwProvDescRescisao.Obra_RatRes END ELSE Rescisao.ObraProc_Res END AS ObraProc," &
                     " DataSefip_Res AS DataFolha, DataSefip_Res AS DataFolhaOriginal,  " & vbCrLf
        instrucao &= "           'Rescisão' AS TipoFolha, " & vbCrLf
        ' Valor is always the full PD value with only its sign adjusted. Example: 'D' 250.00 gives
        ' -250.00 and 'C' 250.00 gives 250.00. Rubric 3937 keeps the full amount here even when
        ' Valor_Pag subtracts 921.
        instrucao &= "           CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D' THEN VwProvDescRescisao.Valor_PdRes * (-1) ELSE VwProvDescRescisao.Valor_PdRes END AS Valor," & vbCrLf
        ' The helper's text is followed by a comma. The explicit vbCrLf on the next statement
        ' separates it from the CAP column, because the flag-off text ends with no line break.
        instrucao &= $"{RetornarCaseCampoValorPagCalculoRubricaSemRateio()},"


        instrucao &= vbCrLf
        instrucao &= "           VwProvDescRescisao.Cap_PdRes AS CAP, VwProvDescRescisao.CredDeb_PdRes AS Tipo_PD," & vbCrLf
        ' NumProc takes the split process for withholding events and the rescission's net-amount
        ' process for the rest. NumProcPDC always exposes the raw split process, which can be
        ' NULL.
        instrucao &= "           VwProvDescRescisao.Retencao_PdRes as Retencao_PD, VwProvDescRescisao.CodProvDesc_PdRes AS CodProvDesc,  " & vbCrLf &
                     "           (Case When VwProvDescRescisao.Retencao_PdRes = 1 then VwProvDescRescisao.NumProc_Proc else Rescisao.NumProc_Res END) AS NumProc, " & vbCrLf &
                     "           VwProvDescRescisao.NumProc_Proc AS NumProcPDC, Pessoas.cod_pes, Pessoas.nome_pes," &
                     " 0 AS Reintegrado, 'Proventos e Descontos - Rescisão' AS Tipo, 4 AS Ord,  " & vbCrLf
        instrucao &= "           CAP.Desc_cger AS DescCap, VwProvDescRescisao.DataPgto_PdRes AS DataPgto, NumCapRH_Res AS NumCapRH, Num_Res AS NumResFer,  " & vbCrLf
        instrucao &= "           CAST(NULL AS DATETIME) AS DataAnoAqFerias, CAST(NULL AS DATETIME) AS DataRetorno, CAST(NULL AS INT) AS NumReintegracao, CAST(NULL AS DATETIME) AS DataRescisao, " & vbCrLf
        instrucao &= "           CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, Complementar_Res " & vbCrLf
        ' The joins from Rescisao to CapRhEmpresa, CapacitacaoRH and Pessoas repeat the net-amount
        ' view's pattern. The month-start join to CapRhEmpresa again drops rescissions with no row
        ' for that month.
        instrucao &= "   FROM Rescisao " & vbCrLf
        instrucao &= "   INNER JOIN CapRhEmpresa  " & vbCrLf
        instrucao &= "            ON  Rescisao.NumCapRH_Res = CapRhEmpresa.NumCapRh_CapEmp  " & vbCrLf
        instrucao &= "            AND " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Rescisao.DataRescisao_Res", False) & " = CapRhEmpresa.DataFolha_CapEmp " & vbCrLf
        instrucao &= "   /* Faço o JOIN com CapacitacaoRH para buscar as colunas Empresa_CapRH e Obra_CapRH, referente " & vbCrLf
        instrucao &= "   as empresa e obra de lotação do funcionário, pois esses dados não existem na tabela Rescisao. */ " & vbCrLf
        instrucao &= "   INNER JOIN CapacitacaoRH  " & vbCrLf
        instrucao &= "        ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH " & vbCrLf
        instrucao &= "   INNER JOIN Pessoas  " & vbCrLf
        instrucao &= "        ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbCrLf
        ' Derived table holding one row per PD row plus its computed TIPO. A code of 165 in
        ' MovFunc gives 0. Otherwise TipoMov_MovF = 1 gives 1 and any other value gives 0. With no
        ' MovFunc match both fields are NULL, neither WHEN matches, and TIPO is 0. DISTINCT merges
        ' identical results, but a PD row matched by MovFunc rows with different TipoMov values
        ' stays as two rows, one per TIPO.
        instrucao &= "INNER JOIN ( " & vbCrLf
        instrucao &= "           SELECT DISTINCT CASE CodProvDesc_MovF WHEN 165 THEN 0 ELSE CASE TipoMov_MovF WHEN 1 THEN 1 ELSE 0 END END TIPO, " & vbCrLf
        instrucao &= "               PDR.*, Rateio.Empresa_RatRes, Rateio.Obra_RatRes, Rateio.NumProc_Proc FROM ProvDescRescisao PDR " & vbCrLf
        instrucao &= "               INNER JOIN Rescisao RES ON PDR.NumCapRH_PdRes = RES.NumCapRH_Res AND PDR.NumRes_PdRes = RES.Num_Res " & vbCrLf
        ' MovFunc is matched by employee, code, and the month and year of the rescission date.
        ' Only movements in the rescission month influence TIPO.
        instrucao &= "               LEFT JOIN MovFunc ON PDR.NumCapRH_PdRes = MovFunc.NumCapRH_MovF " & vbCrLf
        instrucao &= "               AND PDR.CodProvDesc_PdRes = MovFunc.CodProvDesc_MovF  " & vbCrLf
        instrucao &= "               AND MONTH(RES.DataRescisao_Res) = MONTH(MovFunc.MesMov_MovF) " & vbCrLf
        instrucao &= "               AND YEAR(RES.DataRescisao_Res) = YEAR(MovFunc.MesMov_MovF) " & vbCrLf
        ' Split lookup for withholding processes. RatProc keeps the highest split number per code,
        ' rescission and employee, and joins back to that single RateioRescisao row. A PD row
        ' therefore matches at most one company and site. Example: the same code split under split
        ' numbers 7 and 8 keeps only 8, so the PD row is not doubled.
        instrucao &= "               LEFT JOIN (SELECT RateioRescisao.Empresa_RatRes, RateioRescisao.Obra_RatRes, RateioRescisao.NumProc_RatRes AS NumProc_Proc, " & vbCrLf
        instrucao &= "                       RateioRescisao.DataRescisao_RatRes AS DataRescisao_Proc,RatProc.CodProvDesc_Proc, RateioRescisao.NumCapRH_RatRes AS NumCapRH_Proc, " & vbCrLf
        instrucao &= "                       RatProc.NumRat_Proc " & vbCrLf
        instrucao &= "                   FROM RateioRescisao " & vbCrLf
        instrucao &= "                   INNER JOIN (SELECT MAX(RateioResPD.NumRat_RatPdRes) AS NumRat_Proc, " & vbCrLf
        instrucao &= "                                PDR2.CodProvDesc_PdRes AS CodProvDesc_Proc, " & vbCrLf
        instrucao &= "                                RateioRescisao.NumRes_RatRes AS NumRes_Proc, RateioResPD.NumCapRH_RatPdRes " & vbCrLf
        instrucao &= "                             FROM RateioResPD " & vbCrLf
        instrucao &= "                             INNER JOIN RateioRescisao " & vbCrLf
        instrucao &= "                             ON RateioRescisao.Num_RatRes = RateioResPD.NumRat_RatPdRes " & vbCrLf
        instrucao &= "                             INNER JOIN ProvDescRescisao PDR2 ON PDR2.CodProvDesc_PdRes = RateioResPD.CodProvDesc_RatPdRes " & vbCrLf
        instrucao &= "                             AND PDR2.NumCapRH_PdRes = RateioRescisao.NumCapRH_RatRes " & vbCrLf
        instrucao &= "                             AND PDR2.NumRes_PdRes = RateioRescisao.NumRes_RatRes " & vbCrLf
        ' Only split rows whose process number equals the PD row's process number are counted in
        ' the MAX.
        instrucao &= "                             AND PDR2.NumProc_PdRes = RateioRescisao.NumProc_RatRes" & vbCrLf
        instrucao &= "                             GROUP BY PDR2.CodProvDesc_PdRes, RateioRescisao.NumRes_RatRes, RateioResPD.NumCapRH_RatPdRes " & vbCrLf
        instrucao &= "                         ) AS RatProc  " & vbCrLf
        instrucao &= "                     ON RatProc.NumRat_Proc = RateioRescisao.Num_RatRes " & vbCrLf
        instrucao &= "                      AND RatProc.NumRes_Proc = RateioRescisao.NumRes_RatRes " & vbCrLf
        ' Placing TipoProcesso_RatRes = 1 in the ON clause of this INNER JOIN works as a filter.
        ' Only withholding split rows reach the lookup.
        instrucao &= "                      AND RateioRescisao.TipoProcesso_RatRes = 1 " & vbCrLf
        instrucao &= "              ) AS Rateio " & vbCrLf
        ' This is a LEFT JOIN on rescission date, employee, code and process. PD rows with no
        ' withholding split keep NULL company, site and process, which is what the outer CASEs
        ' test.
        instrucao &= "           ON  RES.DataRescisao_Res = Rateio.DataRescisao_Proc " & vbCrLf
        instrucao &= "           AND PDR.NumCapRH_PdRes = Rateio.NumCapRH_Proc " & vbCrLf
        instrucao &= "           AND PDR.CodProvDesc_PdRes = Rateio.CodProvDesc_Proc " & vbCrLf
        instrucao &= "           AND PDR.NumProc_PdRes = Rateio.NumProc_Proc " & vbCrLf
        ' Rows with CredDeb_PdRes 'I' or 'T' never reach the view. Only the remaining flags feed
        ' the sign CASEs, which treat 'D' as negative and anything else as positive.
        instrucao &= "           WHERE PDR.CredDeb_PdRes NOT IN ('I', 'T')  " & vbCrLf
        instrucao &= "   ) AS VwProvDescRescisao " & vbCrLf
        instrucao &= "   ON  VwProvDescRescisao.NumCapRH_PdRes = Rescisao.NumCapRH_Res " & vbCrLf
        instrucao &= "   AND VwProvDescRescisao.NumRes_PdRes = Rescisao.Num_Res " & vbCrLf
        ' Codes 700 through 799 are excluded in this ON clause. The same range is excluded in
        ' every other branch.
        instrucao &= "   AND NOT VwProvDescRescisao.CodProvDesc_PdRes BETWEEN 700 AND 799" & vbCrLf
        ' TIPO 0 rows always pass. TIPO 1 rows pass only when their code is in the fixed
        ' vacation-difference list. Example: a code with a MovFunc TipoMov 1 in the rescission
        ' month is dropped unless the list contains it.
        instrucao &= "   AND (TIPO = 0 OR (TIPO = 1 AND CodProvDesc_PdRes IN (" + eventosFixosFerias + "))) " + vbCrLf
        ' LEFT JOIN, so a PD row whose CAP code has no CAP entry stays in the view with a NULL
        ' DescCap.
        instrucao &= "   LEFT JOIN CAP ON CAP.Codigo_cger = VwProvDescRescisao.Cap_PdRes " & vbCrLf

        ' This reads the flag again, separately from the read inside the Valor_Pag helper above.
        ' The view text is consistent only when both reads return the same value, because the
        ' flag-on CASE needs this VwRes921 join in the same SELECT.
        instrucao &= $"{If(_Ev937ContabilizadoPelaNaFolha, RetornarJoinBusca921SemRateio(), String.Empty)}" & vbCrLf
        ' The branch ends with its WHERE, followed by UNION ALL. The next SELECT must keep the
        ' same column order.
        instrucao &= " WHERE ContabilizaPagadora_CapEmp = 0" & vbCrLf & " UNION ALL" & vbCrLf

        ' Reinstatement branch for ContabilizaPagadora_CapEmp 0. It repeats the first branch but
        ' uses the return date, the PD row's reversal CAP and Ord 12. Only non-complementary
        ' rescissions with NumReintegracao_Res > 0 are included.
        instrucao &= "/*** Buscando os valores brutos (Liquido = 0). - RESCISÕES CANCELADAS ***/ " & vbCrLf
        instrucao &= "   SELECT  0 AS Liquido, Empresa_CapRH AS EmpresaLot, Empresa_CapRH AS EmpresaPagamento," &
                     " CASE WHEN VwProvDescRescisao.Retencao_PdRes = 1 THEN CASE WHEN VwProvDescRescisao.NumProc_Proc IS NULL THEN NULL ELSE" &
                     " VwProvDescRescisao.Empresa_RatRes END ELSE Rescisao.EmpresaProc_Res END AS EmpresaProc," & vbCrLf &
                     "           Obra_CapRH AS ObraLot, Obra_CapRH AS ObraPagamento," &
                     " CASE WHEN VwProvDescRescisao.Retencao_PdRes = 1 THEN CASE WHEN VwProvDescRescisao.NumProc_Proc IS NULL THEN NULL ELSE" &
                     " VwProvDescRescisao.Obra_RatRes END ELSE Rescisao.ObraProc_Res END AS ObraProc," &
                     " Reintegracao.DataRetorno_Reint AS DataFolha, Rescisao.DataSefip_Res AS DataFolhaOriginal,  " & vbCrLf
        instrucao &= "           'Rescisão' AS TipoFolha, " & vbCrLf
        instrucao &= "           CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D' THEN VwProvDescRescisao.Valor_PdRes * (-1) ELSE VwProvDescRescisao.Valor_PdRes END AS Valor," & vbCrLf
        instrucao &= $"{RetornarCaseCampoValorPagCalculoRubricaSemRateio()},"

        instrucao &= vbCrLf
        ' CAP comes from CapEstorno_PdRes. The CAP LEFT JOIN below uses the same column, so
        ' DescCap names the reversal CAP.
        instrucao &= "           VwProvDescRescisao.CapEstorno_PdRes AS CAP, VwProvDescRescisao.CredDeb_PdRes AS Tipo_PD," & vbCrLf
        instrucao &= "           VwProvDescRescisao.Retencao_PdRes as Retencao_PD, VwProvDescRescisao.CodProvDesc_PdRes AS CodProvDesc,  " & vbCrLf &
                     "           (Case When VwProvDescRescisao.Retencao_PdRes = 1 then VwProvDescRescisao.NumProc_Proc else Rescisao.NumProc_Res END) AS NumProc, " & vbCrLf &
                     "           VwProvDescRescisao.NumProc_Proc AS NumProcPDC, Pessoas.cod_pes, Pessoas.nome_pes," &
                     " Rescisao.NumReintegracao_Res AS Reintegrado, 'Proventos e Descontos - Rescisão - Reintegração' AS Tipo,  " & vbCrLf &
                     "           12 AS Ord, CAP.Desc_cger AS DescCap, VwProvDescRescisao.DataPgto_PdRes AS DataPgto, NumCapRH_Res AS NumCapRH, Num_Res AS NumResFer,  " & vbCrLf
        instrucao &= "           CAST(NULL AS DATETIME) AS DataAnoAqFerias, DataRetorno_Reint AS DataRetorno, NumReint_Reint AS NumReintegracao, DataRescisao_Res AS DataRescisao, CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, Complementar_Res " & vbCrLf
        instrucao &= "   FROM Rescisao " & vbCrLf
        instrucao &= "   INNER JOIN CapRhEmpresa  " & vbCrLf
        instrucao &= "            ON  Rescisao.NumCapRH_Res = CapRhEmpresa.NumCapRh_CapEmp  " & vbCrLf
        instrucao &= "            AND " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Rescisao.DataRescisao_Res", False) & " = CapRhEmpresa.DataFolha_CapEmp " & vbCrLf
        instrucao &= "   INNER JOIN Reintegracao  " & vbCrLf
        instrucao &= "        ON Reintegracao.NumReint_Reint = Rescisao.NumReintegracao_Res  " & vbCrLf
        instrucao &= "        AND Reintegracao.NumCapRH_Reint = Rescisao.NumCapRH_Res  " & vbCrLf
        instrucao &= "        AND Rescisao.Complementar_Res = 0  " & vbCrLf
        instrucao &= "   /* Faço o JOIN com CapacitacaoRH para buscar as colunas Empresa_CapRH e Obra_CapRH, referente " & vbCrLf
        instrucao &= "   as empresa e obra de lotação do funcionário, pois esses dados não existem na tabela Rescisao. */" & vbCrLf
        instrucao &= "INNER JOIN CapacitacaoRH  " & vbCrLf
        instrucao &= "        ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH " & vbCrLf
        instrucao &= "   INNER JOIN Pessoas  " & vbCrLf
        instrucao &= "        ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH  " & vbCrLf
        ' This derived table is a copy of the first branch's. A change to TIPO, the MovFunc match
        ' or the split lookup must be repeated in both copies to keep the branches aligned.
        instrucao &= "   INNER JOIN ( " & vbCrLf
        instrucao &= "           SELECT DISTINCT CASE CodProvDesc_MovF WHEN 165 THEN 0 ELSE CASE TipoMov_MovF WHEN 1 THEN 1 ELSE 0 END END TIPO, " & vbCrLf
        instrucao &= "               PDR.*, Rateio.Empresa_RatRes, Rateio.Obra_RatRes, Rateio.NumProc_Proc FROM ProvDescRescisao PDR " & vbCrLf
        instrucao &= "               INNER JOIN Rescisao RES ON PDR.NumCapRH_PdRes = RES.NumCapRH_Res AND PDR.NumRes_PdRes = RES.Num_Res " & vbCrLf
        instrucao &= "               LEFT JOIN MovFunc ON PDR.NumCapRH_PdRes = MovFunc.NumCapRH_MovF " & vbCrLf
        instrucao &= "               AND PDR.CodProvDesc_PdRes = MovFunc.CodProvDesc_MovF  " & vbCrLf
        instrucao &= "               AND MONTH(RES.DataRescisao_Res) = MONTH(MovFunc.MesMov_MovF) " & vbCrLf
        instrucao &= "               AND YEAR(RES.DataRescisao_Res) = YEAR(MovFunc.MesMov_MovF) " & vbCrLf
        instrucao &= "               LEFT JOIN (SELECT RateioRescisao.Empresa_RatRes, RateioRescisao.Obra_RatRes, RateioRescisao.NumProc_RatRes AS NumProc_Proc, " & vbCrLf
        instrucao &= "                       RateioRescisao.DataRescisao_RatRes AS DataRescisao_Proc, RatProc.CodProvDesc_Proc, RateioRescisao.NumCapRH_RatRes AS NumCapRH_Proc, " & vbCrLf
        instrucao &= "                       RatProc.NumRat_Proc " & vbCrLf
        instrucao &= "                   FROM RateioRescisao " & vbCrLf
        instrucao &= "                   INNER JOIN ( SELECT MAX(RateioResPD.NumRat_RatPdRes) AS NumRat_Proc, " & vbCrLf
        instrucao &= "                                   PDR2.CodProvDesc_PdRes AS CodProvDesc_Proc, " & vbCrLf
        instrucao &= "                                   RateioRescisao.NumRes_RatRes AS NumRes_Proc, RateioResPD.NumCapRH_RatPdRes " & vbCrLf
        instrucao &= "                                FROM RateioResPD " & vbCrLf
        instrucao &= "                                INNER JOIN RateioRescisao " & vbCrLf
        instrucao &= "                                ON RateioRescisao.Num_RatRes = RateioResPD.NumRat_RatPdRes " & vbCrLf
        instrucao &= "                                INNER JOIN ProvDescRescisao PDR2 ON PDR2.CodProvDesc_PdRes = RateioResPD.CodProvDesc_RatPdRes" & vbCrLf
        instrucao &= "                                AND PDR2.NumCapRH_PdRes = RateioRescisao.NumCapRH_RatRes " & vbCrLf
        instrucao &= "                                AND PDR2.NumRes_PdRes = RateioRescisao.NumRes_RatRes " & vbCrLf
        instrucao &= "                                AND PDR2.NumProc_PdRes = RateioRescisao.NumProc_RatRes " & vbCrLf
        instrucao &= "                              GROUP BY PDR2.CodProvDesc_PdRes, RateioRescisao.NumRes_RatRes, RateioResPD.NumCapRH_RatPdRes " & vbCrLf
        instrucao &= "                            ) AS RatProc ON RatProc.NumRat_Proc = RateioRescisao.Num_RatRes " & vbCrLf
        instrucao &= "                            AND RatProc.NumRes_Proc = RateioRescisao.NumRes_RatRes " & vbCrLf
        instrucao &= "                            AND RateioRescisao.TipoProcesso_RatRes = 1 " & vbCrLf
        instrucao &= "                 ) AS Rateio " & vbCrLf
        instrucao &= "           ON  RES.DataRescisao_Res  = Rateio.DataRescisao_Proc " & vbCrLf
        instrucao &= "           AND PDR.NumCapRH_PdRes    = Rateio.NumCapRH_Proc " & vbCrLf
        instrucao &= "           AND PDR.CodProvDesc_PdRes = Rateio.CodProvDesc_Proc " & vbCrLf
        instrucao &= "           AND PDR.NumProc_PdRes     = Rateio.NumProc_Proc " & vbCrLf
        instrucao &= "           WHERE PDR.CredDeb_PdRes NOT IN ('I', 'T') " & vbCrLf
        instrucao &= "   ) AS VwProvDescRescisao  " & vbCrLf
        instrucao &= "   ON  VwProvDescRescisao.NumCapRH_PdRes = Rescisao.NumCapRH_Res  " & vbCrLf
        instrucao &= "   AND VwProvDescRescisao.NumRes_PdRes = Rescisao.Num_Res " & vbCrLf
        instrucao &= "   AND NOT VwProvDescRescisao.CodProvDesc_PdRes BETWEEN 700 AND 799" & vbCrLf
        instrucao &= "   AND (TIPO = 0 OR (TIPO = 1 AND CodProvDesc_PdRes IN (" + eventosFixosFerias + "))) " + vbCrLf
        instrucao &= "   LEFT JOIN CAP ON CAP.Codigo_cger = VwProvDescRescisao.CapEstorno_PdRes " & vbCrLf


        ' Flag reread for this branch. It must agree with the flag read by the Valor_Pag helper
        ' earlier in this SELECT.
        instrucao &= $"{If(_Ev937ContabilizadoPelaNaFolha, RetornarJoinBusca921SemRateio(), String.Empty)}" & vbCrLf


        instrucao &= " WHERE Rescisao.NumReintegracao_Res > 0 " & vbCrLf
        instrucao &= "   AND ContabilizaPagadora_CapEmp = 0" & vbCrLf & " UNION ALL" & vbCrLf

        ' Withholding branch for ContabilizaPagadora_CapEmp 1. Its split lookup has no MAX, so
        ' each RateioResPD row becomes its own row. Example: 3937 split into 300.00 and 200.00
        ' across two sites gives two rows. The split join is INNER, so only PD rows that have a
        ' withholding split (TipoProcesso_RatRes 1) appear.
        instrucao &= "/* Eventos que são de retenção*/ " & vbCrLf
        instrucao &= "  SELECT  0 AS Liquido, Empresa_CapRH AS EmpresaLot, Empresa_RatRes AS EmpresaPagamento," &
                     " CASE WHEN VwProvDescRescisaoRetencao.NumProc_Proc IS NULL THEN NULL ELSE" &
                     " VwProvDescRescisaoRetencao.Empresa_RatRes END AS EmpresaProc," & vbCrLf &
                     "           Obra_CapRH AS ObraLot, Obra_RatRes AS ObraPagamento," &
                     " CASE WHEN VwProvDescRescisaoRetencao.NumProc_Proc IS NULL THEN NULL ELSE" &
                     " VwProvDescRescisaoRetencao.Obra_RatRes END AS ObraProc," & vbCrLf
        instrucao &= "           DataSefip_Res AS DataFolha, DataSefip_Res AS DataFolhaOriginal, 'Rescisão' AS TipoFolha, " & vbCrLf
        ' Valor comes from the helper with this branch's alias. When the flag is on, the 921 share
        ' is added back for 3937, while Valor_Pag on the next line stays at the stored net split
        ' value.
        instrucao &= $"{RetornarCaseCampoValorCalculoRubricaComRateio("VwProvDescRescisaoRetencao")}, " & vbCrLf
        instrucao &= "           CASE WHEN VwProvDescRescisaoRetencao.CredDeb_PdRes = 'D' THEN VwProvDescRescisaoRetencao.ValorProcesso_RatRes * (-1) ELSE VwProvDescRescisaoRetencao.ValorProcesso_RatRes END AS Valor_Pag," & vbCrLf
        instrucao &= "           VwProvDescRescisaoRetencao.Cap_PdRes AS CAP, VwProvDescRescisaoRetencao.CredDeb_PdRes AS Tipo_PD," & vbCrLf
        instrucao &= "           VwProvDescRescisaoRetencao.Retencao_PdRes as Retencao_PD, VwProvDescRescisaoRetencao.CodProvDesc_PdRes AS CodProvDesc,  " & vbCrLf
        ' NumProc and NumProcPDC both take the split process, unlike the branches without a split,
        ' which fall back to the rescission's process.
        instrucao &= "           VwProvDescRescisaoRetencao.NumProc_Proc AS NumProc, VwProvDescRescisaoRetencao.NumProc_Proc AS NumProcPDC, Pessoas.cod_pes, Pessoas.nome_pes, 0 AS Reintegrado, 'Proventos e Descontos - Rescisão' AS Tipo,  " & vbCrLf
        ' DataPgto is the payment date of the net-amount split row for the same company and site.
        ' It is NULL when that row has no payment date or does not exist.
        instrucao &= "           4 AS Ord, CAP.Desc_cger AS DescCap, DataPgtoLiquidoRateio AS DataPgto, NumCapRH_Res AS NumCapRH, Num_Res AS NumResFer,  " & vbCrLf
        instrucao &= "           CAST(NULL AS DATETIME) AS DataAnoAqFerias, CAST(NULL AS DATETIME) AS DataRetorno, CAST(NULL AS INT) AS NumReintegracao,CAST(NULL AS DATETIME) AS DataRescisao, " & vbCrLf
        instrucao &= "           CapRhEmpresa.ContabilizaPagadora_CapEmp, Tipo_RatRes, Complementar_Res " & vbCrLf
        instrucao &= "   FROM Rescisao " & vbCrLf
        instrucao &= "   INNER JOIN CapRhEmpresa  " & vbCrLf
        instrucao &= "            ON  Rescisao.NumCapRH_Res = CapRhEmpresa.NumCapRh_CapEmp  " & vbCrLf
        instrucao &= "            AND " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Rescisao.DataRescisao_Res", False) & " = CapRhEmpresa.DataFolha_CapEmp " & vbCrLf
        instrucao &= "   /* Faço o JOIN com CapacitacaoRH para buscar as colunas Empresa_CapRH e Obra_CapRH, referente " & vbCrLf
        instrucao &= "   as empresa e obra de lotação do funcionário, pois esses dados não existem na tabela Rescisao. */ " & vbCrLf
        instrucao &= "   INNER JOIN CapacitacaoRH  " & vbCrLf
        instrucao &= "        ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH " & vbCrLf
        instrucao &= "   INNER JOIN Pessoas  " & vbCrLf
        instrucao &= "        ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbCrLf
        ' This derived table lists its columns explicitly instead of using PDR.*. Any column the
        ' outer SELECT or RetornarJoinBusca921ComRateio reads from VwProvDescRescisaoRetencao must
        ' be listed here.
        instrucao &= "INNER JOIN (SELECT DISTINCT CASE CodProvDesc_MovF WHEN 165 THEN 0 ELSE CASE TipoMov_MovF WHEN 1 THEN 1 ELSE 0 END END TIPO, " & vbCrLf
        instrucao &= "                    PDR.NumRes_PdRes, PDR.Cap_PdRes, PDR.Retencao_PdRes, Rateio.NumProc_Proc, Rateio.ValorProcesso_RatRes, " & vbCrLf
        instrucao &= "                    Rateio.Empresa_RatRes, Rateio.Obra_RatRes, PDR.CodProvDesc_PdRes, PDR.NumCapRH_PdRes,  " & vbCrLf
        instrucao &= "                    Rateio.DataPgtoLiquidoRateio, PDR.NumProc_PdRes, Rateio.Tipo_RatRes, PDR.CredDeb_PdRes " & vbCrLf
        instrucao &= "            FROM ProvDescRescisao PDR " & vbCrLf
        instrucao &= "               INNER JOIN Rescisao RES ON PDR.NumCapRH_PdRes = RES.NumCapRH_Res AND PDR.NumRes_PdRes = RES.Num_Res " & vbCrLf
        instrucao &= "               LEFT JOIN MovFunc ON PDR.NumCapRH_PdRes = MovFunc.NumCapRH_MovF " & vbCrLf
        instrucao &= "               AND PDR.CodProvDesc_PdRes = MovFunc.CodProvDesc_MovF  " & vbCrLf
        instrucao &= "               AND MONTH(RES.DataRescisao_Res) = MONTH(MovFunc.MesMov_MovF) " & vbCrLf
        instrucao &= "               AND YEAR(RES.DataRescisao_Res) = YEAR(MovFunc.MesMov_MovF) " & vbCrLf
        instrucao &= "               INNER JOIN (SELECT RateioRescisao.Empresa_RatRes, RateioRescisao.Obra_RatRes,RateioRescisao.NumProc_RatRes AS NumProc_Proc, " & vbCrLf
        instrucao &= "                                  RateioRescisao.DataRescisao_RatRes AS DataRescisao_Proc,RatProc.CodProvDesc_Proc, " & vbCrLf
        instrucao &= "                                  RateioRescisao.NumCapRH_RatRes AS NumCapRH_Proc, " & vbCrLf
        instrucao &= "                                  RatProc.Valor_RatPdRes AS ValorProcesso_RatRes, " & vbCrLf
        instrucao &= "                                  DataPgtoLiquidoRateio,RateioRescisao.NumRes_RatRes, Tipo_RatRes " & vbCrLf
        instrucao &= "                             FROM RateioRescisao " & vbCrLf
        ' The lack of grouping means every RateioResPD row for the code joins, each carrying its
        ' own Valor_RatPdRes as ValorProcesso_RatRes.
        instrucao &= "                       INNER JOIN (  SELECT RateioResPD.NumRat_RatPdRes AS NumRat_Proc, " & vbCrLf
        instrucao &= "                                            PDR2.CodProvDesc_PdRes AS CodProvDesc_Proc, " & vbCrLf
        instrucao &= "                                            RateioRescisao.NumRes_RatRes AS NumRes_Proc,  " & vbCrLf
        instrucao &= "                                            RateioResPD.NumCapRH_RatPdRes, RateioResPD.Valor_RatPdRes " & vbCrLf
        instrucao &= "                                      FROM RateioResPD " & vbCrLf
        instrucao &= "                                INNER JOIN RateioRescisao " & vbCrLf
        instrucao &= "                                        ON RateioRescisao.Num_RatRes = RateioResPD.NumRat_RatPdRes" & vbCrLf
        instrucao &= "                                INNER JOIN ProvDescRescisao PDR2  " & vbCrLf
        instrucao &= "                                        ON PDR2.CodProvDesc_PdRes = RateioResPD.CodProvDesc_RatPdRes " & vbCrLf
        instrucao &= "                                       AND PDR2.NumCapRH_PdRes    = RateioRescisao.NumCapRH_RatRes " & vbCrLf
        instrucao &= "                                       AND PDR2.NumRes_PdRes      = RateioRescisao.NumRes_RatRes " & vbCrLf
        instrucao &= "                            ) AS RatProc  " & vbCrLf
        instrucao &= "                         ON RatProc.NumRat_Proc = RateioRescisao.Num_RatRes " & vbCrLf
        instrucao &= "                        AND RatProc.NumRes_Proc = RateioRescisao.NumRes_RatRes " & vbCrLf
        instrucao &= "                        AND RateioRescisao.TipoProcesso_RatRes = 1 " & vbCrLf
        ' Net-amount split rows (TipoProcesso_RatRes 0) with a payment date, matched by
        ' rescission, employee, company and site. Withholding rows in that company and site are
        ' paid on the same date as the net amount.
        instrucao &= "                  LEFT JOIN ( " & vbCrLf
        instrucao &= "                             /* Foi necessário fazer uma sub para obter a data de pgto do líquido para aplicar as retenções */  " & vbCrLf
        instrucao &= "                             SELECT RateioRescisao.NumRes_RatRes, NumCapRH_RatRes AS numCaprh, DataPgto_RatRes AS DataPgtoLiquidoRateio, " & vbCrLf
        instrucao &= "                                RateioRescisao.Empresa_RatRes AS EmpRat, RateioRescisao.Obra_RatRes AS ObraRat " & vbCrLf
        instrucao &= "                             FROM RateioRescisao      " & vbCrLf
        instrucao &= "                             WHERE TipoProcesso_RatRes = 0    " & vbCrLf
        instrucao &= "                             AND DataPgto_RatRes IS NOT NULL " & vbCrLf
        instrucao &= "                          ) tabdatapgto  " & vbCrLf
        instrucao &= "                       ON RateioRescisao.NumRes_RatRes     = tabdatapgto.NumRes_RatRes " & vbCrLf
        instrucao &= "                       AND RateioRescisao.NumCapRH_RatRes  = tabdatapgto.numCaprh " & vbCrLf
        instrucao &= "                       AND RateioRescisao.Empresa_RatRes   = tabdatapgto.EmpRat " & vbCrLf
        instrucao &= "                       AND RateioRescisao.Obra_RatRes      = tabdatapgto.ObraRat " & vbCrLf
        instrucao &= "              ) AS Rateio" & vbCrLf
        ' The outer match omits the process number, which the first branch includes. Every
        ' withholding split row for the code joins regardless of the PD row's process.
        instrucao &= "       ON  RES.DataRescisao_Res  = Rateio.DataRescisao_Proc " & vbCrLf
        instrucao &= "     AND PDR.NumRes_PdRes       = Rateio.NumRes_RatRes " & vbCrLf
        instrucao &= "        AND PDR.NumCapRH_PdRes     = Rateio.NumCapRH_Proc " & vbCrLf
        instrucao &= "        AND PDR.CodProvDesc_PdRes  = Rateio.CodProvDesc_Proc " & vbCrLf
        instrucao &= "      WHERE PDR.CredDeb_PdRes NOT IN ('I', 'T') " & vbCrLf
        instrucao &= "   ) AS VwProvDescRescisaoRetencao " & vbCrLf
        instrucao &= "   ON  VwProvDescRescisaoRetencao.NumCapRH_PdRes = Rescisao.NumCapRH_Res " & vbCrLf
        instrucao &= "   AND VwProvDescRescisaoRetencao.NumRes_PdRes = Rescisao.Num_Res " & vbCrLf
        instrucao &= "   AND NOT VwProvDescRescisaoRetencao.CodProvDesc_PdRes BETWEEN 700 AND 799" & vbCrLf
        instrucao &= "   AND (TIPO = 0 OR (TIPO = 1 AND CodProvDesc_PdRes IN (" + eventosFixosFerias + "))) " + vbCrLf
        instrucao &= "   LEFT JOIN CAP ON CAP.Codigo_cger = VwProvDescRescisaoRetencao.Cap_PdRes " & vbCrLf

        ' The join uses the same alias as the Valor helper above, so VwRes921 matches on this
        ' branch's company and site columns.
        instrucao &= $"{If(_Ev937ContabilizadoPelaNaFolha, RetornarJoinBusca921ComRateio("VwProvDescRescisaoRetencao"), String.Empty)}" & vbCrLf

        instrucao &= " WHERE ContabilizaPagadora_CapEmp = 1" & vbCrLf & " UNION ALL" & vbCrLf


        ' Branch for non-withholding events under ContabilizaPagadora_CapEmp 1. Each PD value is
        ' spread across the net-amount split rows by percentage. Valor and Valor_Pag are identical
        ' and NumProcPDC is NULL. No 921 adjustment is applied here.
        instrucao &= "/* Demais evento que não são de retenção*/ " & vbCrLf
        instrucao &= "   SELECT  0 AS Liquido, Empresa_CapRH AS EmpresaLot, Empresa_RatRes AS EmpresaPagamento," &
                     " CASE WHEN VwProvDescRescisaoRetencao.NumProc_Proc IS NULL THEN NULL ELSE" &
                     " VwProvDescRescisaoRetencao.Empresa_RatRes END AS EmpresaProc," & vbCrLf &
                     "           Obra_CapRH AS ObraLot, Obra_RatRes AS ObraPagamento," &
                     " CASE WHEN VwProvDescRescisaoRetencao.NumProc_Proc IS NULL THEN NULL ELSE" &
                     " VwProvDescRescisaoRetencao.Obra_RatRes END AS ObraProc," & vbCrLf
        instrucao &= "           DataSefip_Res AS DataFolha, DataSefip_Res AS DataFolhaOriginal, 'Rescisão' AS TipoFolha, " & vbCrLf
        ' Both columns read the same distributed value, so this branch has no difference between
        ' full and paid amounts.
        instrucao &= "           CASE WHEN VwProvDescRescisaoRetencao.CredDeb_PdRes = 'D' THEN VwProvDescRescisaoRetencao.ValorProcesso_RatRes * (-1) ELSE VwProvDescRescisaoRetencao.ValorProcesso_RatRes END AS Valor," & vbCrLf
        instrucao &= "           CASE WHEN VwProvDescRescisaoRetencao.CredDeb_PdRes = 'D' THEN VwProvDescRescisaoRetencao.ValorProcesso_RatRes * (-1) ELSE VwProvDescRescisaoRetencao.ValorProcesso_RatRes END AS Valor_Pag," & vbCrLf
        instrucao &= "           VwProvDescRescisaoRetencao.Cap_PdRes AS CAP,  " & vbCrLf
        instrucao &= "           VwProvDescRescisaoRetencao.CredDeb_PdRes AS Tipo_PD," & vbCrLf
        instrucao &= "           VwProvDescRescisaoRetencao.Retencao_PdRes as Retencao_PD, VwProvDescRescisaoRetencao.CodProvDesc_PdRes AS CodProvDesc,  " & vbCrLf
        instrucao &= "           VwProvDescRescisaoRetencao.NumProc_Proc AS NumProc, NULL AS NumProcPDC, Pessoas.cod_pes, Pessoas.nome_pes, 0 AS Reintegrado, 'Proventos e Descontos - Rescisão' AS Tipo,  " & vbCrLf
        instrucao &= "           4 AS Ord, CAP.Desc_cger AS DescCap, DataPgto_RatRes AS DataPgto, NumCapRH_Res AS NumCapRH, Num_Res AS NumResFer,  " & vbCrLf
        instrucao &= "           CAST(NULL AS DATETIME) AS DataAnoAqFerias, CAST(NULL AS DATETIME) AS DataRetorno, CAST(NULL AS INT) AS NumReintegracao, CAST(NULL AS DATETIME) AS DataRescisao, " & vbCrLf
        instrucao &= "           CapRhEmpresa.ContabilizaPagadora_CapEmp, Tipo_RatRes, Complementar_Res " & vbCrLf
        instrucao &= "   FROM Rescisao " & vbCrLf
        instrucao &= "   INNER JOIN CapRhEmpresa  " & vbCrLf
        instrucao &= "            ON  Rescisao.NumCapRH_Res = CapRhEmpresa.NumCapRh_CapEmp  " & vbCrLf
        instrucao &= "            AND " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Rescisao.DataRescisao_Res", False) & " = CapRhEmpresa.DataFolha_CapEmp " & vbCrLf
        instrucao &= "   /* Faço o JOIN com CapacitacaoRH para buscar as colunas Empresa_CapRH e Obra_CapRH, referente " & vbCrLf
        instrucao &= "   as empresa e obra de lotação do funcionário, pois esses dados não existem na tabela Rescisao. */ " & vbCrLf
        instrucao &= "   INNER JOIN CapacitacaoRH  " & vbCrLf
        instrucao &= "        ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH " & vbCrLf
        instrucao &= "   INNER JOIN Pessoas  " & vbCrLf
        instrucao &= "        ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbCrLf
        instrucao &= "     INNER JOIN (SELECT DISTINCT CASE CodProvDesc_MovF WHEN 165 THEN 0 ELSE CASE TipoMov_MovF WHEN 1 THEN 1 ELSE 0 END END TIPO, " & vbCrLf
        instrucao &= "                 PDR.NumRes_PdRes, PDR.Cap_PdRes, PDR.Retencao_PdRes, NumProc_RatRes AS NumProc_Proc, " & vbCrLf
        ' The PD value times the row percentage, rounded to two places. A NULL percentage counts
        ' as 1, so the full value lands on that row.
        instrucao &= "                 ROUND(PDR.Valor_PdRes * ISNULL(Percentual,1), 2) AS ValorProcesso_RatRes, " & vbCrLf
        instrucao &= "                 Empresa_RatRes, Obra_RatRes, PDR.CodProvDesc_PdRes, PDR.NumCapRH_PdRes," & vbCrLf
        instrucao &= "                 RateioRescisao.DataPgto_RatRes, RateioRescisao.Tipo_RatRes, PDR.CredDeb_PdRes" & vbCrLf
        instrucao &= "           FROM ProvDescRescisao PDR " & vbCrLf
        instrucao &= "              INNER JOIN Rescisao RES ON PDR.NumCapRH_PdRes = RES.NumCapRH_Res AND PDR.NumRes_PdRes = RES.Num_Res " & vbCrLf
        instrucao &= "              LEFT JOIN MovFunc ON PDR.NumCapRH_PdRes = MovFunc.NumCapRH_MovF " & vbCrLf
        instrucao &= "              AND PDR.CodProvDesc_PdRes = MovFunc.CodProvDesc_MovF  " & vbCrLf
        instrucao &= "              AND MONTH(RES.DataRescisao_Res) = MONTH(MovFunc.MesMov_MovF) " & vbCrLf
        instrucao &= "              AND YEAR(RES.DataRescisao_Res) = YEAR(MovFunc.MesMov_MovF) " & vbCrLf
        instrucao &= "     INNER JOIN (SELECT NumCapRH_RatRes, NumRes_RatRes, NumProc_RatRes, Empresa_RatRes, Obra_RatRes, " & vbCrLf
        instrucao &= "                        DataPgto_RatRes, TipoProcesso_RatRes, " & vbCrLf
        ' The percentage is the split share of the net amount when the net amount is positive.
        ' Example: net 1000.00 with a split row of 250.00 gives 0.25, so a PD value of 80.00
        ' becomes 20.00. When the net amount is zero or negative, the stored Porcentual_RatRes is
        ' used instead. The inner CASE keeps the divisor from ever being zero.
        instrucao &= "                        CASE WHEN ValorLiquido_Res > 0 THEN (ValorProcesso_RatRes / (CASE WHEN ValorLiquido_Res > 0 THEN ValorLiquido_Res ELSE 1 END))  " & vbCrLf
        instrucao &= "                        ELSE Porcentual_RatRes END AS Percentual, Tipo_RatRes " & vbCrLf
        instrucao &= "                  FROM Rescisao " & vbCrLf
        instrucao &= "                 INNER JOIN RateioRescisao " & vbCrLf
        instrucao &= "                    ON Rescisao.Num_Res        = RateioRescisao.NumRes_RatRes  " & vbCrLf
        instrucao &= "                   AND Rescisao.NumCapRH_Res   = RateioRescisao.NumCapRH_RatRes  " & vbCrLf
        instrucao &= "                 WHERE TipoProcesso_RatRes     = 0 " & vbCrLf
        instrucao &= "                       ) AS RateioRescisao  " & vbCrLf
        instrucao &= "                    ON RateioRescisao.NumRes_RatRes   = RES.Num_Res   " & vbCrLf
        instrucao &= "                   AND RateioRescisao.NumCapRH_RatRes = RES.NumCapRH_Res "
        instrucao &= "                WHERE PDR.CredDeb_PdRes NOT IN ('I', 'T')     " & vbCrLf
        instrucao &= "           AND PDR.NumCapRH_PdRes     = NumCapRH_RatRes " & vbCrLf
        ' Only non-withholding events are kept. Withholding events reach the view through the
        ' previous branch.
        instrucao &= "           AND PDR.Retencao_PdRes    = 0 " & vbCrLf
        instrucao &= "           AND TipoProcesso_RatRes    = 0 " & vbCrLf
        instrucao &= "     ) AS VwProvDescRescisaoRetencao " & vbCrLf
        instrucao &= "   ON  VwProvDescRescisaoRetencao.NumCapRH_PdRes = Rescisao.NumCapRH_Res " & vbCrLf
        instrucao &= "   AND VwProvDescRescisaoRetencao.NumRes_PdRes = Rescisao.Num_Res " & vbCrLf
        instrucao &= "   AND NOT VwProvDescRescisaoRetencao.CodProvDesc_PdRes BETWEEN 700 AND 799" & vbCrLf
        instrucao &= "   AND (TIPO = 0 OR (TIPO = 1 AND CodProvDesc_PdRes IN (" + eventosFixosFerias + "))) " + vbCrLf
        instrucao &= "   LEFT JOIN CAP ON CAP.Codigo_cger = VwProvDescRescisaoRetencao.Cap_PdRes " & vbCrLf
        ' Like the others, this branch ends with UNION ALL and must keep the shared column order.
        instrucao &= " WHERE ContabilizaPagadora_CapEmp = 1" & vbCrLf & " UNION ALL" & vbCrLf

        ' Reinstatement branch for ContabilizaPagadora_CapEmp 1. It uses the ungrouped withholding
        ' split lookup of the withholding branch, but as a LEFT JOIN, with the reversal CAP, the
        ' return date as DataFolha, and Ord 12. PD rows with no withholding split remain, with
        ' NULL EmpresaProc, ObraProc and NumProc.
        instrucao &= "/*** Buscando os valores brutos (Liquido = 0). - RESCISÕES CANCELADAS ***/ " & vbCrLf
        instrucao &= "   SELECT  0 AS Liquido, Empresa_CapRH AS EmpresaLot, Empresa_RatRes AS EmpresaPagamento," &
                     " CASE WHEN VwProvDescRescisao.NumProc_Proc IS NULL THEN NULL ELSE" &
                     " VwProvDescRescisao.Empresa_RatRes END AS EmpresaProc," & vbCrLf &
                     "           Obra_CapRH AS ObraLot, Obra_RatRes AS ObraPagamento," &
                     " CASE WHEN VwProvDescRescisao.NumProc_Proc IS NULL THEN NULL ELSE" &
                     " VwProvDescRescisao.Obra_RatRes END AS ObraProc," &
                     " Reintegracao.DataRetorno_Reint AS DataFolha, Rescisao.DataSefip_Res AS DataFolhaOriginal,   " & vbCrLf
        instrucao &= "           'Rescisão' AS TipoFolha, " & vbCrLf
        ' The alias VwProvDescRescisao is passed here and also to RetornarJoinBusca921ComRateio
        ' below. Both must name the same derived table for the 3937 add-back to resolve.
        instrucao &= $"{RetornarCaseCampoValorCalculoRubricaComRateio("VwProvDescRescisao")}, " & vbCrLf
        instrucao &= "           CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D' THEN VwProvDescRescisao.ValorProcesso_RatRes * (-1) ELSE VwProvDescRescisao.ValorProcesso_RatRes END AS Valor_Pag," & vbCrLf
        instrucao &= "           VwProvDescRescisao.CapEstorno_PdRes AS CAP, VwProvDescRescisao.CredDeb_PdRes AS Tipo_PD," & vbCrLf
        instrucao &= "           VwProvDescRescisao.Retencao_PdRes as Retencao_PD, VwProvDescRescisao.CodProvDesc_PdRes AS CodProvDesc,  " & vbCrLf
        instrucao &= "           VwProvDescRescisao.NumProc_Proc AS NumProc, " & vbCrLf
        instrucao &= "           VwProvDescRescisao.NumProc_Proc AS NumProcPDC, Pessoas.cod_pes, Pessoas.nome_pes, Rescisao.NumReintegracao_Res AS Reintegrado, 'Proventos e Descontos - Rescisão - Reintegração' AS Tipo,  " & vbCrLf
        ' DataPgto comes from the net-amount split row of the same company and site, as in the
        ' withholding branch.
        instrucao &= "           12 AS Ord, CAP.Desc_cger AS DescCap, VwProvDescRescisao.DataPgtoLiquidoRateio AS DataPgto, NumCapRH_Res AS NumCapRH, Num_Res AS NumResFer,  " & vbCrLf
        instrucao &= "           CAST(NULL AS DATETIME) AS DataAnoAqFerias, DataRetorno_Reint AS DataRetorno, NumReint_Reint AS NumReintegracao, DataRescisao_Res AS DataRescisao, CapRhEmpresa.ContabilizaPagadora_CapEmp, Tipo_RatRes, Complementar_Res" & vbCrLf
        instrucao &= "   FROM Rescisao " & vbCrLf
        instrucao &= "   INNER JOIN CapRhEmpresa  " & vbCrLf
        instrucao &= "            ON  Rescisao.NumCapRH_Res = CapRhEmpresa.NumCapRh_CapEmp  " & vbCrLf
        instrucao &= "            AND " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Rescisao.DataRescisao_Res", False) & " = CapRhEmpresa.DataFolha_CapEmp " & vbCrLf
        instrucao &= "   INNER JOIN Reintegracao  " & vbCrLf
        instrucao &= "        ON Reintegracao.NumReint_Reint = Rescisao.NumReintegracao_Res  " & vbCrLf
        instrucao &= "        AND Reintegracao.NumCapRH_Reint = Rescisao.NumCapRH_Res  " & vbCrLf
        instrucao &= "        AND Rescisao.Complementar_Res = 0  " & vbCrLf
        instrucao &= "   /* Faço o JOIN com CapacitacaoRH para buscar as colunas Empresa_CapRH e Obra_CapRH, referente " & vbCrLf
        instrucao &= "   as empresa e obra de lotação do funcionário, pois esses dados não existem na tabela Rescisao. */" & vbCrLf
        instrucao &= "INNER JOIN CapacitacaoRH  " & vbCrLf
        instrucao &= "        ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH " & vbCrLf
        instrucao &= "   INNER JOIN Pessoas  " & vbCrLf
        instrucao &= "        ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH  " & vbCrLf
        ' This derived table repeats the withholding branch's lookup but lists CapEstorno_PdRes.
        ' The outer CAP column and the CAP join read that column.
        instrucao &= "   INNER JOIN ( " & vbCrLf
        instrucao &= "           SELECT DISTINCT CASE CodProvDesc_MovF WHEN 165 THEN 0 ELSE CASE TipoMov_MovF WHEN 1 THEN 1 ELSE 0 END END TIPO, " & vbCrLf
        instrucao &= "                  PDR.NumRes_PdRes, PDR.Cap_PdRes, PDR.Retencao_PdRes, Rateio.NumProc_Proc, Rateio.ValorProcesso_RatRes, " & vbCrLf
        instrucao &= "             Rateio.Empresa_RatRes, Rateio.Obra_RatRes, PDR.CodProvDesc_PdRes, PDR.NumCapRH_PdRes, " & vbCrLf
        instrucao &= "             Rateio.DataPgtoLiquidoRateio, " & vbCrLf
        instrucao &= "             PDR.CapEstorno_PdRes, PDR.NumProc_PdRes, Rateio.Tipo_RatRes, PDR.CredDeb_PdRes  " & vbCrLf
        instrucao &= "               FROM ProvDescRescisao PDR " & vbCrLf
        instrucao &= "               INNER JOIN Rescisao RES ON PDR.NumCapRH_PdRes = RES.NumCapRH_Res AND PDR.NumRes_PdRes = RES.Num_Res " & vbCrLf
        instrucao &= "               LEFT JOIN MovFunc ON PDR.NumCapRH_PdRes = MovFunc.NumCapRH_MovF " & vbCrLf
        instrucao &= "               AND PDR.CodProvDesc_PdRes = MovFunc.CodProvDesc_MovF  " & vbCrLf
        instrucao &= "               AND MONTH(RES.DataRescisao_Res) = MONTH(MovFunc.MesMov_MovF) " & vbCrLf
        instrucao &= "               AND YEAR(RES.DataRescisao_Res) = YEAR(MovFunc.MesMov_MovF) " & vbCrLf
        instrucao &= "               LEFT JOIN (SELECT RateioRescisao.Empresa_RatRes, RateioRescisao.Obra_RatRes, RateioRescisao.NumProc_RatRes AS NumProc_Proc, " & vbCrLf
        instrucao &= "                        RateioRescisao.DataRescisao_RatRes AS DataRescisao_Proc, RatProc.CodProvDesc_Proc,  " & vbCrLf
        instrucao &= "                        RateioRescisao.NumCapRH_RatRes AS NumCapRH_Proc, " & vbCrLf
        instrucao &= "                        RatProc.Valor_RatPdRes AS ValorProcesso_RatRes, DataPgtoLiquidoRateio, " & vbCrLf
        instrucao &= "                        RateioRescisao.NumRes_RatRes,Tipo_RatRes" & vbCrLf
        instrucao &= "                   FROM RateioRescisao" & vbCrLf
        instrucao &= "                 INNER JOIN ( SELECT RateioResPD.NumRat_RatPdRes AS NumRat_Proc, " & vbCrLf
        instrucao &= "                                   PDR2.CodProvDesc_PdRes AS CodProvDesc_Proc, " & vbCrLf
        instrucao &= "                                   RateioRescisao.NumRes_RatRes AS NumRes_Proc, RateioResPD.NumCapRH_RatPdRes, RateioResPD.Valor_RatPdRes " & vbCrLf
        instrucao &= "                                FROM RateioResPD " & vbCrLf
        instrucao &= "                                INNER JOIN RateioRescisao " & vbCrLf
        instrucao &= "                                ON RateioRescisao.Num_RatRes = RateioResPD.NumRat_RatPdRes " & vbCrLf
        instrucao &= "                                INNER JOIN ProvDescRescisao PDR2 ON PDR2.CodProvDesc_PdRes = RateioResPD.CodProvDesc_RatPdRes " & vbCrLf
        instrucao &= "                                AND PDR2.NumCapRH_PdRes = RateioRescisao.NumCapRH_RatRes " & vbCrLf
        instrucao &= "                                AND PDR2.NumRes_PdRes = RateioRescisao.NumRes_RatRes " & vbCrLf
        instrucao &= "                            ) AS RatProc ON RatProc.NumRat_Proc = RateioRescisao.Num_RatRes " & vbCrLf
        instrucao &= "                            AND RatProc.NumRes_Proc = RateioRescisao.NumRes_RatRes " & vbCrLf
        instrucao &= "                            AND RateioRescisao.TipoProcesso_RatRes = 1 " & vbCrLf
        instrucao &= "                  LEFT JOIN ( " & vbCrLf
        instrucao &= "                          /* Foi necessário fazer uma sub para obter a data de pgto do líquido para aplicar as retenções */  " & vbCrLf
        instrucao &= "                          SELECT RateioRescisao.NumRes_RatRes, NumCapRH_RatRes AS numCaprh, DataPgto_RatRes AS DataPgtoLiquidoRateio, " & vbCrLf
        instrucao &= "                             RateioRescisao.Empresa_RatRes AS EmpRat, RateioRescisao.Obra_RatRes AS ObraRat " & vbCrLf
        instrucao &= "                          FROM RateioRescisao      " & vbCrLf
        instrucao &= "                          WHERE TipoProcesso_RatRes = 0    " & vbCrLf
        instrucao &= "                          AND DataPgto_RatRes IS NOT NULL " & vbCrLf
        instrucao &= "                       ) tabdatapgto  " & vbCrLf
        instrucao &= "                    ON RateioRescisao.NumRes_RatRes     = tabdatapgto.NumRes_RatRes " & vbCrLf
        instrucao &= "                    AND RateioRescisao.NumCapRH_RatRes  = tabdatapgto.numCaprh " & vbCrLf
        instrucao &= "                    AND RateioRescisao.Empresa_RatRes   = tabdatapgto.EmpRat " & vbCrLf
        instrucao &= "                    AND RateioRescisao.Obra_RatRes      = tabdatapgto.ObraRat" & vbCrLf
        instrucao &= ") AS Rateio " & vbCrLf
        instrucao &= "           ON  RES.DataRescisao_Res  = Rateio.DataRescisao_Proc " & vbCrLf
        instrucao &= "           AND PDR.NumRes_PdRes      = Rateio.NumRes_RatRes " & vbCrLf
        instrucao &= "           AND PDR.NumCapRH_PdRes    = Rateio.NumCapRH_Proc " & vbCrLf
        instrucao &= "           AND PDR.CodProvDesc_PdRes = Rateio.CodProvDesc_Proc " & vbCrLf
        instrucao &= "           WHERE PDR.CredDeb_PdRes NOT IN ('I', 'T') " & vbCrLf
        instrucao &= "   ) AS VwProvDescRescisao  " & vbCrLf
        instrucao &= "   ON  VwProvDescRescisao.NumCapRH_PdRes = Rescisao.NumCapRH_Res  " & vbCrLf
        instrucao &= "   AND VwProvDescRescisao.NumRes_PdRes = Rescisao.Num_Res " & vbCrLf
        instrucao &= "   AND NOT VwProvDescRescisao.CodProvDesc_PdRes BETWEEN 700 AND 799" & vbCrLf
        instrucao &= "   AND (TIPO = 0 OR (TIPO = 1 AND CodProvDesc_PdRes IN (" + eventosFixosFerias + "))) " + vbCrLf
        instrucao &= "   LEFT JOIN CAP ON CAP.Codigo_cger = VwProvDescRescisao.CapEstorno_PdRes " & vbCrLf


        ' Flag reread for this branch. It must agree with the read made by the Valor helper above
        ' for VwRes921 to be defined.
        instrucao &= $"{If(_Ev937ContabilizadoPelaNaFolha, RetornarJoinBusca921ComRateio("VwProvDescRescisao"), String.Empty)}" & vbCrLf


        ' This is the last SELECT, so no UNION ALL follows. Adding a branch means appending UNION
        ' ALL after this WHERE.
        instrucao &= " WHERE Rescisao.NumReintegracao_Res > 0" & Chr(13) & Chr(10)
        instrucao &= "   AND ContabilizaPagadora_CapEmp = 1" & Chr(13) & Chr(10)

        ' Returns the full CREATE VIEW text. The caller passes it unchanged to the data-access
        ' object.
        Return instrucao

    End Function

End Class
