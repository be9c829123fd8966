' Builds SQL query text for payroll rubric queries and executes nothing itself. Both functions
' wrap the SQL that RetornaSQLRubricasEDiasNaoTrabalhados returns in an outer derived table and
' filter it. The first returns only a column tail and a FROM clause, for a caller to put after its
' own SELECT. The second returns a complete SELECT that classifies each row by receipt number into
' a calculation type. It then joins person, eSocial-table and company/site allocation data,
' filters by month and by the optional parameters, and flags rows that match a salary-readjustment
' movement.
Imports Talledex.UAU.Models
Imports UAU.TeldeLin
Imports UAU.ContratosVendas
Imports System.Web.UI.WebControls

Partial Public Class GerCalculoFolha

#Region "Funções de Montagens de Tabelas"

    ''' <summary>
    ''' The returned text starts with a comma and has no SELECT keyword, so the caller must supply
    ''' SELECT and at least one earlier column before it. The columns use the VwRubTotal and
    ''' InfoLotacao aliases, but only VwRubTotal is defined here, so the caller must also bring an
    ''' InfoLotacao source into scope after this FROM.
    ''' </summary>
    Public Function S2399_RetornaSQLRubricasEDiasNaoTrabalhados() As String
        Try
            Dim str As New System.Text.StringBuilder
            str.AppendLine("       , VwRubTotal.NumCapRh")
            str.AppendLine("       , VwRubTotal.MesFolha")
            str.AppendLine("       , VwRubTotal.DataFolha")
            str.AppendLine("       , VwRubTotal.DataSefip")
            str.AppendLine("       , VwRubTotal.NumRecibo As ideDmDev")
            str.AppendLine("       , InfoLotacao.tpInsc")
            str.AppendLine("       , InfoLotacao.nrInsc")
            str.AppendLine("       , InfoLotacao.tpInscEst")
            str.AppendLine("       , InfoLotacao.nrInscEst")
            str.AppendLine("       , InfoLotacao.codLotacao")
            str.AppendLine("       , InfoLotacao.Empresa")
            str.AppendLine("       , InfoLotacao.Obra")
            str.AppendLine("       , InfoLotacao.indSimples")
            str.AppendLine("       , VwRubTotal.NumRecibo")
            str.AppendLine("       , VwRubTotal.CodRubrica As codRubr")
            str.AppendLine("       , VwRubTotal.Empresa AS ideTabRubr")
            str.AppendLine("       , CONVERT(NUMERIC(18,2), VwRubTotal.Quantidade) AS qtdRubr")
            str.AppendLine("       , CONVERT(NUMERIC(18,2), VwRubTotal.FatorRubrica) as fatorRubr")
            str.AppendLine("       , CONVERT(NUMERIC(18,2), VwRubTotal.ValorUnitario) AS vrUnit")
            str.AppendLine("       , CONVERT(NUMERIC(18,2), VwRubTotal.Valor) AS vrRubr")
            ' Maps the codes '00', '05', '06', '07' and '08' to NULL and passes any other code
            ' through as GrauExp. For example, '04' stays '04' and '05' becomes NULL.
            str.AppendLine("       , CASE VwRubTotal.OcorrenciaSefip_CapRH")
            str.AppendLine("               WHEN '00' THEN NULL")
            str.AppendLine("               WHEN '05' THEN NULL")
            str.AppendLine("               WHEN '06' THEN NULL")
            str.AppendLine("               WHEN '07' THEN NULL")
            str.AppendLine("               WHEN '08' THEN NULL")
            str.AppendLine("               ELSE VwRubTotal.OcorrenciaSefip_CapRH")
            str.AppendLine(vbTab & "      END GrauExp")
            str.AppendLine(vbTab & "    , VwRubTotal.CodProvDesc")
            str.AppendLine("       , VwRubTotal.ParametroAlocacao")
            str.AppendLine("       , VwRubTotal.DiasNaoTrabalhados")
            str.AppendLine("       , VwRubTotal.TipoDeCalculo")
            str.AppendLine("       , VwRubTotal.DataPgtoLiquidoMesAno")
            str.AppendLine("       , indApurIR")
            ' The inner SELECT adds the constant 0 AS indApurIR, which the outer list reads as a
            ' plain column, so every returned row has indApurIR = 0.
            str.AppendLine(" FROM(   ")
            str.AppendLine("    SELECT NumCapRh, MesFolha, DataFolha,  ")
            str.AppendLine("           DataSefip, CodRubrica, Quantidade,  ")
            str.AppendLine("           FatorRubrica, ValorUnitario, Valor,  ")
            str.AppendLine("           CodIncIRRF, CodProvDesc, OcorrenciaSefip_CapRH, NumRecibo, Empresa, ParametroAlocacao, DiasNaoTrabalhados,")
            str.AppendLine("           Estagiario_CapRH, VerbaInss_PD, VerbaIrrf_PD, Tipo_PD, QtdeValor_PD, VerbaIrrfPlr_PD, TipoDeCalculo, DataPgtoLiquidoMesAno, 0 AS indApurIR")
            ' The base query is requested with both flags False, so this variant neither searches
            ' by expected payment date nor applies the zero-net-on-termination option.
            str.AppendLine(String.Format("     FROM({0}) AS VwRubricasTotal", RetornaSQLRubricasEDiasNaoTrabalhados(False, False)))
            With str
                ' Removes only termination rows whose NumRes is 1. Under SQL three-valued logic, a
                ' termination row with NULL NumRes makes the NOT expression NULL, so that row is
                ' also filtered out.
                .AppendLine(String.Format("     WHERE NOT (TipoDeCalculo = {0} AND NumRes = 1) ", EnTipoCalculoFolha.Rescisao.GetHashCode()))
                .AppendLine("       AND Estagiario_CapRH = 0 ")
                ' Keeps only non-intern rows whose worker category equals the DiretorComFGTS enum
                ' value, embedded as a number through GetHashCode.
                .AppendLine(String.Format("       AND CodESocial_dpes = {0}", GerCapacitacao.EnCategoriaTrabalhador.DiretorComFGTS.GetHashCode()))
                .AppendLine("   )AS VwRubTotal ")
            End With

            Return str.ToString

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace. The Try block adds no handling
            ' of its own.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' funcsSel, EmpresaConsolidada and rubricaDeFerias are pasted verbatim into IN (...) lists, so
    ''' each must already be a valid comma-separated SQL list. scriptValidaQuebraQtdeRubrica is
    ''' pasted as a column expression. mesReferencia selects the single month, and the flags add or
    ''' remove WHERE conditions and columns.
    ''' </summary>
    Public Function Alocacao_RetornaRubricasCalculadasDentroDoMes(mesReferencia As Date, funcsSel As String, empObras As String, scriptValidaQuebraQtdeRubrica As String _
                                                   , Optional EmpresaConsolidada As String = "" _
                                                   , Optional geraRubricasInformativas As Boolean = False _
                                                   , Optional tiraRubricaDeFeriasNoCalculoeRescisao As Boolean = False _
                                                   , Optional rubricaDeFerias As String = "" _
                                                   , Optional zerarLiquidoRescisao As Boolean = False _
                                                   , Optional buscarPorDtPrevistaPgto As Boolean = False) As String
        Try
            Dim strSQL As New System.Text.StringBuilder

            ' objCapRH supplies the per-month company subquery that is used in the allocation join
            ' further down.
            Dim objCapRH As New GerCapacitacao
            Dim mdl_GerLicFunc As New GerLicFunc

            With strSQL
                .AppendLine("SELECT DISTINCT TipoCalculo")
                .AppendLine("      ,numCap, CodProvDesc, CodESocial, Descricao_PD, Tipo_PD, Valor, QtdeEvento, Natureza_PD, Descricao_tes, Irrf_PD, Inss_PD")
                .AppendLine("      ,Fgts_PD, CodIncINSS_PD, CodIncIRRF_PD, CodIncFGTS_PD, VerbaInss_PD, VerbaIrrf_PD, NumRes, VerbaIrrfPlr_PD")
                .AppendLine("      ,Rescisao_PD,DecTerceiro_PD, Ferias_PD, BaseAdtoQuinz_PD, BaseCalculo_PD, DataCadastro, QtdeValor_PD, Complementar_Res")
                .AppendLine("      ,cpf_pes, cod_pes, nome_pes, DataFolha, DiasNaoTrabalhados , QuebraQtdeRubrica, DataAqFerias, NumFer, CodESocial_dpes, Empresa_CapEmp")
                ' Dissidio is 'V' when the LEFT JOIN below found a readjustment movement with the
                ' same CodProvDesc, and 'F' otherwise. Because a missing match becomes 0, a row
                ' whose CodProvDesc is 0 is also marked 'V'.
                .AppendLine("      ,CASE WHEN CodProvDesc = ISNULL(CodProvDesc_MovF, 0) THEN 'V' ELSE 'F' END AS Dissidio")
                ' With buscarPorDtPrevistaPgto, ParametroAlocacao is replaced by 0 and
                ' dataPrevistaPgtoLiquidoMesAno is added. The same column is added at every
                ' nesting level and in the GROUP BY, so all of those places must be changed
                ' together.
                If buscarPorDtPrevistaPgto Then
                    .AppendLine("    , 0 AS  ParametroAlocacao , dataPrevistaPgtoLiquidoMesAno")
                Else
                    .AppendLine("    , ParametroAlocacao")
                End If

                .AppendLine(" FROM(")
                .AppendLine("         SELECT DISTINCT TipoCalculo")
                .AppendLine("               ,numCap, CodProvDesc, CodESocial, Descricao_PD, Tipo_PD, Valor, QtdeEvento, Natureza_PD, Descricao_tes, Irrf_PD, Inss_PD")
                ' NULL NumRes and Complementar_Res become 0 here, so the outer SELECT, DISTINCT
                ' and GROUP BY see 0 instead of NULL.
                .AppendLine("               ,Fgts_PD, CodIncINSS_PD, CodIncIRRF_PD, CodIncFGTS_PD, VerbaInss_PD, VerbaIrrf_PD, ISNULL(NumRes, 0) AS NumRes, VerbaIrrfPlr_PD")
                .AppendLine("               ,Rescisao_PD,DecTerceiro_PD, Ferias_PD, BaseAdtoQuinz_PD, BaseCalculo_PD, DataCadastro, QtdeValor_PD, ISNULL(Complementar_Res, 0) AS Complementar_Res")
                ' DataSefip is renamed DataFolha at this level. The readjustment join compares
                ' this DataSefip-based value with MesMov_MovF, not the original DataFolha.
                .AppendLine("               ,cpf_pes, cod_pes, nome_pes, DataSefip AS DataFolha, ParametroAlocacao, DiasNaoTrabalhados, QuebraQtdeRubrica, DataAqFerias, NumFer, CodESocial_dpes, CapRhEmpresa.Empresa_CapEmp")
                If buscarPorDtPrevistaPgto Then
                    .AppendLine("               , dataPrevistaPgtoLiquidoMesAno")
                End If
                .AppendLine("           FROM(")
                ' CASE takes the first matching WHEN. Calculo, DecimoTerceiro and
                ' AdiantamentoQuinzenal need an exact NumRecibo match, while Ferias and the two
                ' termination codes match on the first character only. An advance-payment receipt
                ' maps to CalculoMes. A receipt that matches no branch gets a NULL TipoCalculo and
                ' is later dropped by the TipoCalculo filter.
                .AppendLine(String.Format("             SELECT CASE WHEN NumRecibo = {0} THEN {1}", EnNumRecibo.Calculo.GetHashCode, EnTipoCalculoFolha.Calculo.GetHashCode))
                .AppendLine(String.Format("                          WHEN LEFT(NumRecibo, 1) = {0} THEN {1}", EnNumRecibo.Ferias.GetHashCode, EnTipoCalculoFolha.Ferias.GetHashCode))
                .AppendLine(String.Format("                          WHEN NumRecibo = {0} THEN {1}", EnNumRecibo.DecimoTerceiro.GetHashCode, EnTipoCalculoFolha.DecimoTerceiro.GetHashCode))
                .AppendLine(String.Format("                          WHEN LEFT(NumRecibo, 1) IN({0}, {1}) THEN {2}", EnNumRecibo.Rescisao.GetHashCode, EnNumRecibo.RescisaoEstagiario.GetHashCode, EnTipoCalculoFolha.Rescisao.GetHashCode))
                .AppendLine(String.Format("                          WHEN NumRecibo = {0} THEN {1}", EnNumRecibo.AdiantamentoQuinzenal.GetHashCode, EnTipoCalculoFolha.CalculoMes.GetHashCode))
                .AppendLine("                       END AS TipoCalculo")

                .AppendLine("                       ,NumCapRh AS numCap ,CodProvDesc ,CodRubrica AS CodESocial ,Descricao AS Descricao_PD ,Tipo_PD")
                .AppendLine("                       ,CONVERT(NUMERIC(18,2), Valor) AS Valor ,CONVERT(NUMERIC(18,2), Quantidade) AS QtdeEvento ,NuturezaRubrica AS Natureza_PD")
                .AppendLine("                       ,Irrf_PD ,Inss_PD ,Fgts_PD ,CodIncINSS AS CodIncINSS_PD ,CodIncIRRF AS CodIncIRRF_PD ,CodIncFGTS AS CodIncFGTS_PD")
                .AppendLine("                       ,VerbaInss_PD ,VerbaIrrf_PD ,NumRes ,VerbaIrrfPlr_PD ,Rescisao_PD ,DecTerceiro_PD ,Ferias_PD ,BaseAdtoQuinz_PD")
                .AppendLine("                       ,BaseCalculo_PD ,DataCadastro ,QtdeValor_PD ,Complementar_Res ,CodPes_CapRH ,NumRecibo")
                .AppendLine("                       ,DataSefip, DataFolha, ParametroAlocacao ,DiasNaoTrabalhados ,CredDeb ,DataAqFerias ,NumFer")
                ' The caller's expression must produce a column named QuebraQtdeRubrica, because
                ' the outer SELECT and the GROUP BY refer to that name and nothing else defines
                ' it.
                .AppendLine(String.Format("                      ,{0}", scriptValidaQuebraQtdeRubrica))
                .AppendLine("                       ,CodESocial_dpes")
                If buscarPorDtPrevistaPgto Then
                    .AppendLine("                       , dataPrevistaPgtoLiquidoMesAno")
                End If
                ' The two flags are passed to the base query, and its parenthesis is closed on the
                ' next line with the VwRubricasTotal alias.
                .AppendLine(String.Format("                  FROM({0}", RetornaSQLRubricasEDiasNaoTrabalhados(buscarPorDtPrevistaPgto, zerarLiquidoRescisao)))
                .AppendLine("                   )AS VwRubricasTotal")
                .AppendLine("  )TabResultado")
                ' These INNER JOINs drop any rubric row whose person code, or whose nature code in
                ' the nature-rubric table type, has no match.
                .AppendLine("       INNER JOIN (SELECT cpf_pes, cod_pes, nome_pes FROM Pessoas) AS Pessoas")
                .AppendLine("               ON Pessoas.cod_pes               = TabResultado.CodPes_CapRH")
                .AppendLine("       INNER JOIN (SELECT Codigo_tes, TipoTabela_tes, Descricao_tes FROM TabelasESocial) AS TabelasESocial")
                .AppendLine("               ON TabelasESocial.Codigo_tes     = TabResultado.Natureza_PD")
                .AppendLine(String.Format("             AND TabelasESocial.TipoTabela_tes = {0}", New EnumTabelaReferencia().NaturezaRubrica.Codigo))
                ' CapRhEmpresa combines the month's company rows for the selected caps with every
                ' CapRhAlocacao row. UNION ALL keeps duplicates, and the outer DISTINCT and GROUP
                ' BY collapse rows that end up identical.
                .AppendLine("       INNER JOIN (SELECT NumCapRh_CapEmp, Empresa_CapEmp, Obra_CapEmp, DataFolha_CapEmp")
                .AppendLine(String.Format("                   FROM ( {0}) AS CapRhEmpresa ", objCapRH.RetornarSQLCapRHEmpresaPorVariosNumCapMes(funcsSel, mesReferencia)))
                .AppendLine("                   UNION ALL")
                .AppendLine("                   SELECT NumCapRh_CapRhAloc, Empresa_CapRhAloc, Obra_CapRhAloc, DataFolha_CapRhAloc")
                .AppendLine("                   FROM CapRhAlocacao")
                .AppendLine("                   ) CapRhEmpresa")
                .AppendLine("               ON CapRhEmpresa.NumCapRh_CapEmp = TabResultado.numCap")
                ' The allocation must fall on the same month column that is used for filtering:
                ' the expected payment date when buscarPorDtPrevistaPgto is set, otherwise
                ' DataSefip.
                .AppendLine(String.Format("              AND {0} = CapRHEmpresa.DataFolha_CapEmp", IIf(buscarPorDtPrevistaPgto, "dataPrevistaPgtoLiquidoMesAno", "DataSefip")))
                ' The company/site filter is applied only when empObras is non-empty. Single
                ' quotes are doubled so that the list stays a valid string literal for
                ' Fn_ListEmpObr, with a comma as the separator.
                If empObras <> "" Then
                    .AppendLine(String.Format("        INNER JOIN( SELECT * FROM Fn_ListEmpObr('{0}',',')) AS EmpObr", empObras.Replace("'", "''")))
                    .AppendLine("                 ON CapRhEmpresa.Empresa_CapEmp = EmpObr.Empresa")
                    .AppendLine("                AND CapRhEmpresa.Obra_CapEmp    = EmpObr.Obra")
                End If
                ' Receipts 5 and 8 are excluded on every call, whatever the flags are.
                .AppendLine("     WHERE TabResultado.NumRecibo NOT IN(5, 8)")

                ' The month filter uses the same date column as the allocation join, and the date
                ' is formatted by MetodosGerais.FormatarDataBD.
                If buscarPorDtPrevistaPgto Then
                    .AppendLine(String.Format("      AND TabResultado.dataPrevistaPgtoLiquidoMesAno = {0}", MetodosGerais.FormatarDataBD(mesReferencia, False)))
                Else
                    .AppendLine(String.Format("      AND TabResultado.DataSefip = {0}", MetodosGerais.FormatarDataBD(mesReferencia, False)))
                End If

                ' An empty funcsSel skips this cap filter here, although the same value is still
                ' passed to the company subquery above.
                If funcsSel <> "" Then
                    .AppendLine(String.Format("         AND TabResultado.numCap IN ({0})", funcsSel))
                End If
                If EmpresaConsolidada <> "" Then
                    .AppendLine(String.Format("         AND CapRhEmpresa.Empresa_CapEmp IN ({0})", EmpresaConsolidada))
                End If

                ' Informative rubrics, where CredDeb is 'I', are excluded unless
                ' geraRubricasInformativas is True.
                If geraRubricasInformativas = False Then
                    .AppendLine("          AND TabResultado.CredDeb <> 'I'")
                End If
                ' With this flag, the vacation rubric codes are removed only from Calculo and
                ' Rescisao rows, while Ferias, CalculoMes and DecimoTerceiro rows are kept whole.
                ' rubricaDeFerias must then be non-empty, because NOT IN () is not valid SQL.
                If tiraRubricaDeFeriasNoCalculoeRescisao = True Then
                    .AppendLine(String.Format("        AND(((TabResultado.TipoCalculo = {0} AND TabResultado.CodProvDesc NOT IN ({1}))", EnTipoCalculoFolha.Calculo.GetHashCode, rubricaDeFerias))
                    .AppendLine(String.Format("           OR(TabResultado.TipoCalculo = {0} AND TabResultado.CodProvDesc NOT IN ({1}))", EnTipoCalculoFolha.Rescisao.GetHashCode, rubricaDeFerias))
                    .AppendLine(String.Format("           OR(TabResultado.TipoCalculo = {0})", EnTipoCalculoFolha.Ferias.GetHashCode))
                    .AppendLine(String.Format("           OR(TabResultado.TipoCalculo IN({0}, {1}))))", EnTipoCalculoFolha.CalculoMes.GetHashCode, EnTipoCalculoFolha.DecimoTerceiro.GetHashCode))
                Else
                    ' Without the flag, all five calculation types are kept, which still removes
                    ' rows whose TipoCalculo came out NULL.
                    .AppendLine(String.Format("        AND(TabResultado.TipoCalculo IN({0}, {1}, {2}, {3})", EnTipoCalculoFolha.CalculoMes.GetHashCode, EnTipoCalculoFolha.Calculo.GetHashCode, EnTipoCalculoFolha.DecimoTerceiro.GetHashCode, EnTipoCalculoFolha.Rescisao.GetHashCode))
                    .AppendLine(String.Format("           OR(TabResultado.TipoCalculo = {0}))", EnTipoCalculoFolha.Ferias.GetHashCode))
                End If
                .AppendLine(") AS Tab")
                ' The DISTINCT is over the same three columns used in the join, so each row
                ' matches at most one readjustment row and the LEFT JOIN cannot multiply rows.
                .AppendLine(" LEFT JOIN(   SELECT DISTINCT CodProvDesc_MovF, NumCapRH_MovF, MesMov_MovF")
                .AppendLine("                FROM MovFunc")
                .AppendLine("          INNER JOIN CalculoReajuste")
                .AppendLine("                  ON NumCapRH_CalReaj = NumCapRH_MovF")
                .AppendLine("                 AND NumMovF_CalReaj  = Num_MovF")
                .AppendLine("           )CalReajuste")
                .AppendLine("        ON Tab.numCap      = CalReajuste.NumCapRH_MovF")
                .AppendLine("       AND Tab.DataFolha   = CalReajuste.MesMov_MovF")
                .AppendLine("       AND Tab.CodProvDesc = CalReajuste.CodProvDesc_MovF")

                ' The GROUP BY lists every selected column plus CodProvDesc_MovF, which the
                ' Dissidio expression needs, so it only removes duplicate rows. Any column added
                ' to the outer SELECT must also be added here.
                .AppendLine("  GROUP BY TipoCalculo, numCap, CodProvDesc, CodESocial, Descricao_PD, Tipo_PD, Valor, QtdeEvento, Natureza_PD, Descricao_tes, Irrf_PD, Inss_PD")
                .AppendLine("          ,Fgts_PD, CodIncINSS_PD, CodIncIRRF_PD, CodIncFGTS_PD, VerbaInss_PD, VerbaIrrf_PD, NumRes, VerbaIrrfPlr_PD")
                .AppendLine("          ,Rescisao_PD,DecTerceiro_PD, Ferias_PD, BaseAdtoQuinz_PD, BaseCalculo_PD, DataCadastro, QtdeValor_PD, Complementar_Res")
                .AppendLine("          ,cpf_pes, cod_pes, nome_pes, DataFolha, ParametroAlocacao, DiasNaoTrabalhados , QuebraQtdeRubrica, DataAqFerias, NumFer, CodESocial_dpes, CodProvDesc_MovF, Empresa_CapEmp")
                If buscarPorDtPrevistaPgto Then
                    .AppendLine("      , dataPrevistaPgtoLiquidoMesAno")
                End If
            End With

            ' Only the SQL text is returned, and nothing is run against the database.
            Return strSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
