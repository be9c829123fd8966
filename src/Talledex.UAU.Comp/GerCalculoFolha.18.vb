' Builds SQL text for payroll processing and, in one method, also runs it. The largest builder
' links each payroll item from VwRubricasTotal to its allocation settings and to the non-worked
' days of the same employee and month. It can also append a synthetic net-discount item for
' rescissions. The other builders list items of a closing month that lack nature or incidence
' codes, list distinct payroll headers matched to multi-employment movements for eSocial events,
' and wrap an employee subquery in the commercial-month query whose recordset is returned. The
' methods share no state: each starts a fresh StringBuilder, and except for
' RetornaDadosMesComercial the caller runs the returned text.
Imports System.Collections.Specialized
Imports System.Linq
Imports System.Text
Imports Talledex.UAU.ConfigInadimplencia
Imports Talledex.UAU.Cobranca.Services
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Helpers
Imports uau.recebimento.dal
Imports Talledex.UAU.Repositorio
Imports UAU.EmprestimoFolha
Imports UAU.EmprestimoFolha.Providers
Imports Talledex.UAU.ContratoVenda
Imports Talledex.UAU.Geral
Imports Talledex.UAU.Infra
Imports Talledex.UAU.Pagamento
Imports Talledex.UAU.Recebimentos
Imports Talledex.UAU.Interfaces.Infra.Log
Imports Talledex.UAU.Helpers.Ordenadores

Partial Public Class GerCalculoFolha

    ''' <summary>
    ''' Returns one row per payroll item, with its total non-worked days in DiasNaoTrabalhados. The
    ''' inner TabRubricas picks the item's allocation settings, TabTotalDiasNaoTrab gathers day
    ''' counts per employee and month, and the final GROUP BY folds the several day rows matching
    ''' one item back into one row. buscarPorDtPrevistaPgto adds dataPrevistaPgtoLiquidoMesAno to
    ''' every select list and to the grouping; zerarLiquidoRescisao adds a discount item for
    ''' rescissions.
    ''' </summary>
    Private Function RetornaSQLRubricasEDiasNaoTrabalhados(Optional buscarPorDtPrevistaPgto As Boolean = False,
                                           Optional zerarLiquidoRescisao As Boolean = False) As String
        Try
            Dim strSQL As New StringBuilder

            ' Supplies the SQL for the two INSS absence branches spliced into the day union below.
            Dim ObjGerLicFunc As New GerLicFunc
            With strSQL
                ' Days count only when the item's parametroAlocacao is 2 and every bit of the day
                ' row's Origem is set in the item's valorAlocacaoProporcionalidade. Example:
                ' Origem 4 with value 6 gives 4 AND 6 = 4, so the days are added; with value 3, 4
                ' AND 3 = 0, so they are not. An item with no matching day rows sums to 0, because
                ' a NULL Origem never compares equal and ISNULL turns the result into 0.
                .AppendLine("SELECT SUM(ISNULL(CASE WHEN TabRubricas.parametroAlocacao <> 2 THEN 0")
                .AppendLine("                       ELSE CASE WHEN (TabTotalDiasNaoTrab.Origem & TabRubricas.valorAlocacaoProporcionalidade) = TabTotalDiasNaoTrab.Origem ")
                .AppendLine("                                 THEN TabTotalDiasNaoTrab.DiasNaoTrab")
                .AppendLine("                            ELSE 0 END")
                .AppendLine("                  END, 0)) As DiasNaoTrabalhados")
                .AppendLine("      ,TabRubricas.*")
                .AppendLine("FROM(")
                .AppendLine("SELECT VwRubricasTotal.TipoDeCalculo,    VwRubricasTotal.NumCapRh,        VwRubricasTotal.CodProvDesc,      VwRubricasTotal.DataFolha,       VwRubricasTotal.CodRubrica,")
                .AppendLine("       VwRubricasTotal.Descricao,        VwRubricasTotal.Tipo_PD,         VwRubricasTotal.Valor,            VwRubricasTotal.Quantidade,      VwRubricasTotal.NuturezaRubrica,")
                .AppendLine("       VwRubricasTotal.Irrf_PD,          VwRubricasTotal.Inss_PD,         VwRubricasTotal.Fgts_PD,          VwRubricasTotal.CodIncINSS,      VwRubricasTotal.OcorrenciaSefip_CapRH,")
                .AppendLine("       VwRubricasTotal.CodIncIRRF,       VwRubricasTotal.CodIncFGTS,      VwRubricasTotal.ValorUnitario,    VwRubricasTotal.FatorRubrica,")
                .AppendLine("       VwRubricasTotal.VerbaInss_PD,     VwRubricasTotal.NumRes,          VwRubricasTotal.VerbaIrrf_PD,     VwRubricasTotal.VerbaIrrfPlr_PD, VwRubricasTotal.Rescisao_PD,")
                .AppendLine("       VwRubricasTotal.DecTerceiro_PD,   VwRubricasTotal.Ferias_PD,       VwRubricasTotal.BaseAdtoQuinz_PD, VwRubricasTotal.BaseCalculo_PD,  VwRubricasTotal.MesFolha,")
                .AppendLine("       VwRubricasTotal.DataCadastro,     VwRubricasTotal.QtdeValor_PD,    VwRubricasTotal.Complementar_Res, VwRubricasTotal.NumRecibo,       VwRubricasTotal.DataSefip,")
                .AppendLine("       VwRubricasTotal.Empresa,          VwRubricasTotal.CodESocial_dpes, VwRubricasTotal.MatFunc_CapRh,    VwRubricasTotal.DataAnoAq,       VwRubricasTotal.NumFer,")
                .AppendLine("       VwRubricasTotal.Estagiario_CapRH, VwRubricasTotal.CodPes_CapRH,    VwRubricasTotal.CredDeb,          VwRubricasTotal.DataAqFerias,    VwRubricasTotal.DataPgtoLiquidoMesAno,")
                .AppendLine("       VwRubricasTotal.DataAcordoDissidio,       VwRubricasTotal.TipoAcordoDissidio,")
                ' Precedence of the setting: with no employee-level ProvDescFunc row, the employer
                ' history valid at DataFolha is used, else 0. With an employee row, its valid
                ' history wins over the row itself. The same order fills
                ' valorAlocacaoProporcionalidade below.
                .AppendLine("       ISNULL(CASE WHEN ProvDescFunc.CodProvDesc_PDFunc Is NULL")
                .AppendLine("                   THEN CASE WHEN HistoricoProvDescEmp.CodProvDesc_PDEmp Is NULL")
                .AppendLine("                             THEN 0")
                .AppendLine("                        ELSE HistoricoProvDescEmp.Alocacao_PDEmp END")
                .AppendLine("              ELSE CASE WHEN HistoricoProvDescFunc.CodProvDesc_PDFunc Is NULL")
                .AppendLine("                        THEN ProvDescFunc.Alocacao_PDFunc")
                .AppendLine("                   ELSE HistoricoProvDescFunc.Alocacao_PDFunc END")
                .AppendLine("              END, 0) AS parametroAlocacao,")
                .AppendLine("       ISNULL(CASE WHEN ProvDescFunc.CodProvDesc_PDFunc Is NULL")
                .AppendLine("                   THEN CASE WHEN HistoricoProvDescEmp.CodProvDesc_PDEmp Is NULL")
                .AppendLine("                             THEN 0")
                .AppendLine("                        ELSE HistoricoProvDescEmp.AlocacaoDiasTrabDesc_PDEmp END")
                .AppendLine("              ELSE CASE WHEN HistoricoProvDescFunc.CodProvDesc_PDFunc Is NULL")
                .AppendLine("                        THEN ProvDescFunc.AlocacaoDiasTrabDesc_PDFunc")
                .AppendLine("                        ELSE HistoricoProvDescFunc.AlocacaoDiasTrabDesc_PDFunc END ")
                .AppendLine("              END, 0) AS valorAlocacaoProporcionalidade")
                ' The same column is appended to the grouping at the end; a selected column left
                ' out of GROUP BY would make SQL Server reject the query.
                If buscarPorDtPrevistaPgto Then
                    .AppendLine("      , dataPrevistaPgtoLiquidoMesAno")
                End If
                ' The source becomes a union of all rows of VwRubricasTotal plus synthetic
                ' discount rows for rescissions. Each discount row carries ValorLiquido as value
                ' and unit value, code 357, and item key '357-' plus the company. Both branches
                ' must return the same column list, which is why the optional column is appended
                ' to each of them.
                If zerarLiquidoRescisao Then
                    .AppendLine("	FROM ( ")
                    .AppendLine("	   SELECT VwRubricasTotal.TipoDeCalculo,    VwRubricasTotal.NumCapRh,        VwRubricasTotal.CodProvDesc,      VwRubricasTotal.DataFolha,       VwRubricasTotal.CodRubrica,")
                    .AppendLine("	        VwRubricasTotal.Descricao,        VwRubricasTotal.Tipo_PD,         VwRubricasTotal.Valor,            VwRubricasTotal.Quantidade,      VwRubricasTotal.NuturezaRubrica,")
                    .AppendLine("		    VwRubricasTotal.Irrf_PD,          VwRubricasTotal.Inss_PD,         VwRubricasTotal.Fgts_PD,          VwRubricasTotal.CodIncINSS,      VwRubricasTotal.OcorrenciaSefip_CapRH,")
                    .AppendLine("		    VwRubricasTotal.CodIncIRRF,       VwRubricasTotal.CodIncFGTS,      VwRubricasTotal.ValorUnitario,    VwRubricasTotal.FatorRubrica,")
                    .AppendLine("			VwRubricasTotal.VerbaInss_PD,     VwRubricasTotal.NumRes,          VwRubricasTotal.VerbaIrrf_PD,     VwRubricasTotal.VerbaIrrfPlr_PD, VwRubricasTotal.Rescisao_PD,")
                    .AppendLine("			VwRubricasTotal.DecTerceiro_PD,   VwRubricasTotal.Ferias_PD,       VwRubricasTotal.BaseAdtoQuinz_PD, VwRubricasTotal.BaseCalculo_PD,  VwRubricasTotal.MesFolha,")
                    .AppendLine("			VwRubricasTotal.DataCadastro,     VwRubricasTotal.QtdeValor_PD,    VwRubricasTotal.Complementar_Res, VwRubricasTotal.NumRecibo,       VwRubricasTotal.DataSefip,")
                    .AppendLine("			VwRubricasTotal.Empresa,          VwRubricasTotal.CodESocial_dpes, VwRubricasTotal.MatFunc_CapRh,    VwRubricasTotal.DataAnoAq,       VwRubricasTotal.NumFer,")
                    .AppendLine("			VwRubricasTotal.Estagiario_CapRH, VwRubricasTotal.CodPes_CapRH,    VwRubricasTotal.CredDeb,          VwRubricasTotal.DataAqFerias,    VwRubricasTotal.DataPgtoLiquidoMesAno,")
                    .AppendLine("			VwRubricasTotal.DataAcordoDissidio,       VwRubricasTotal.TipoAcordoDissidio")
                    If buscarPorDtPrevistaPgto Then
                        .AppendLine("			, VwRubricasTotal.dataPrevistaPgtoLiquidoMesAno")
                    End If
                    .AppendLine("			FROM VwRubricasTotal")
                    .AppendLine("			UNION ALL")
                    ' DISTINCT collapses rescission item rows that differ only in columns not
                    ' selected here, so they yield a single discount row instead of one copy each.
                    .AppendLine("	   SELECT DISTINCT VwRubricasTotal.TipoDeCalculo,    VwRubricasTotal.NumCapRh,        357 AS CodProvDesc,				VwRubricasTotal.DataFolha,       '357-' + CAST(Empresa AS VARCHAR) AS CodRubrica,")
                    .AppendLine($"			'Desconto líquido rescisão' AS Descricao, 'D' AS Tipo_PD,          VwRubricasTotal.ValorLiquido,     1 AS Quantidade,				 '{New GerProventoDesconto().RubricaOutrosValoresInformativos}' AS NuturezaRubrica,")
                    .AppendLine("			'N' AS Irrf_PD,		             'N' AS Inss_PD,		           'N' AS Fgts_PD,                   '00' AS CodIncINSS,              NULL AS OcorrenciaSefip_CapRH,")
                    .AppendLine("			'79' AS CodIncIRRF,               '00' AS CodIncFGTS,              VwRubricasTotal.ValorLiquido AS ValorUnitario,    0 AS FatorRubrica,")
                    .AppendLine("			1 AS VerbaInss_PD,                VwRubricasTotal.NumRes,          1 AS VerbaIrrf_PD,                1 AS VerbaIrrfPlr_PD,            1 AS Rescisao_PD,")
                    .AppendLine("			1 AS DecTerceiro_PD,              1 AS Ferias_PD,                  1 AS BaseAdtoQuinz_PD,            1 AS BaseCalculo_PD,             VwRubricasTotal.MesFolha,")
                    .AppendLine("			VwRubricasTotal.DataCadastro,     'V' AS QtdeValor_PD,             VwRubricasTotal.Complementar_Res, VwRubricasTotal.NumRecibo,       VwRubricasTotal.DataSefip,")
                    .AppendLine("			VwRubricasTotal.Empresa,          VwRubricasTotal.CodESocial_dpes, VwRubricasTotal.MatFunc_CapRh,    VwRubricasTotal.DataAnoAq,       VwRubricasTotal.NumFer,")
                    .AppendLine("			VwRubricasTotal.Estagiario_CapRH, VwRubricasTotal.CodPes_CapRH,    'D' AS CredDeb,                   VwRubricasTotal.DataAqFerias,    VwRubricasTotal.DataPgtoLiquidoMesAno,")
                    .AppendLine("			VwRubricasTotal.DataAcordoDissidio,       VwRubricasTotal.TipoAcordoDissidio")
                    If buscarPorDtPrevistaPgto Then
                        .AppendLine("			, VwRubricasTotal.dataPrevistaPgtoLiquidoMesAno")
                    End If
                    .AppendLine("      FROM VwRubricasTotal")
                    ' GetHashCode on an enum yields its underlying integer value, so the filter
                    ' compares TipoDeCalculo with the numeric Rescisao code.
                    .AppendLine($"          WHERE TipoDeCalculo = {EnTipoCalculoFolha.Rescisao.GetHashCode()}")
                    .AppendLine(" ) VwRubricasTotal ")
                Else
                    .AppendLine("  FROM VwRubricasTotal")
                End If
                ' Item keys are text: employer items match 'CodProvDesc-CodEmp' and employee items
                ' match 'CodProvDesc-CodEmp-NumCapRH'. Each join therefore rebuilds that key from
                ' the setting table's own columns.
                .AppendLine("LEFT JOIN (SELECT CodProvDesc_PDEmp, CodEmp_PDEmp, Alocacao_PDEmp, AlocacaoDiasTrabDesc_PDEmp FROM ProvDescEmp) AS ProvDescEmp")
                .AppendLine("       ON VwRubricasTotal.CodRubrica = CONVERT(VARCHAR(15),CodProvDesc_PDEmp) + '-' + CONVERT(VARCHAR(15),CodEmp_PDEmp)")
                .AppendLine("LEFT JOIN HistoricoProvDescEmp")
                .AppendLine("       ON VwRubricasTotal.CodRubrica = CONVERT(VARCHAR(15),HistoricoProvDescEmp.CodProvDesc_PDEmp) + '-' + CONVERT(VARCHAR(15),HistoricoProvDescEmp.CodEmp_PDEmp)")
                ' Only history rows of type 1 whose period covers DataFolha join. A NULL end date
                ' counts as a period that is still open.
                .AppendLine("      AND HistoricoProvDescEmp.TipoHistorico_PDEmp  = 1")
                .AppendLine("      AND ((VwRubricasTotal.DataFolha BETWEEN DataInicio_PDEmp AND DataTermino_PDEmp")
                .AppendLine("       OR ( DataInicio_PDEmp     <= VwRubricasTotal.DataFolha AND DataTermino_PDEmp IS NULL)))")
                .AppendLine("LEFT JOIN (SELECT CodProvDesc_PDFunc, CodEmp_PDFunc, Alocacao_PDFunc, AlocacaoDiasTrabDesc_PDFunc, NumCapRH_PDFunc FROM ProvDescFunc) AS ProvDescFunc")
                .AppendLine("       ON VwRubricasTotal.CodRubrica = CONVERT(VARCHAR(15),CodProvDesc_PDFunc) + '-' + CONVERT(VARCHAR(15),CodEmp_PDFunc) + '-' + CONVERT(VARCHAR(15), NumCapRH_PDFunc)")
                .AppendLine("LEFT JOIN HistoricoProvDescFunc")
                .AppendLine("       ON VwRubricasTotal.CodRubrica = CONVERT(VARCHAR(15),HistoricoProvDescFunc.CodProvDesc_PDFunc) + '-' + CONVERT(VARCHAR(15),HistoricoProvDescFunc.CodEmp_PDFunc) + '-' + CONVERT(VARCHAR(15), HistoricoProvDescFunc.NumCapRH_PDFunc)")
                .AppendLine("      AND HistoricoProvDescFunc.TipoHistorico_PDFunc  = 1")
                .AppendLine("      AND ((VwRubricasTotal.DataFolha BETWEEN DataInicio_PDFunc AND DataTermino_PDFunc")
                .AppendLine("       OR ( DataInicio_PDFunc     <= VwRubricasTotal.DataFolha AND DataTermino_PDFunc IS NULL)))) AS TabRubricas")
                ' For each day row, the company allocation configuration valid for that month can
                ' cancel the days: when every bit of Origem is set in
                ' AlocacaoDiasTrabDesc_CapRhAlocC, DiasNaoTrab becomes 0. Without a matching
                ' configuration the days are kept. DISTINCT drops identical day rows.
                .AppendLine("LEFT JOIN(SELECT DISTINCT CASE WHEN AlocacaoDiasTrabDesc_CapRhAlocC IS NULL")
                .AppendLine("                               THEN TabDiasNaoTrab.DiasNaoTrab")
                .AppendLine("                          ELSE CASE WHEN (TabDiasNaoTrab.Origem & AlocacaoDiasTrabDesc_CapRhAlocC) = TabDiasNaoTrab.origem")
                .AppendLine("                                    THEN 0")
                .AppendLine("                               ELSE TabDiasNaoTrab.DiasNaoTrab END END As DiasNaoTrab, ")
                .AppendLine("                          Num_CapRH, MesReferencia, Origem, Empresa_CapRhAlocC")
                .AppendLine("            FROM(")
                ' The union must expose DiasNaoTrab, Num_CapRH, MesReferencia and Origem, which
                ' the select above reads. Every helper's SQL therefore has to return matching
                ' columns in the same order. The two INSS calls differ only in the flag passed,
                ' True or False.
                .AppendLine("                   " & RetornaDiasNaoTrabalhadosDemitidosPorPeriodoMesaMes("", "", ""))
                .AppendLine("                   UNION ALL")
                .AppendLine("                   " & RetornaDiasNaoTrabalhadosAdmitidosPorPeriodoMesaMes("", "", ""))
                .AppendLine("                   UNION ALL")
                .AppendLine("                   " & RetornaDiasNaoTrabalhadosPorFaltasPorPeriodoMesaMes("", "", ""))
                .AppendLine("                   UNION ALL")
                .AppendLine("                   " & RetornaDiasNaoTrabalhadosPorFeriasPorPeriodoMesaMes("", "", ""))
                .AppendLine("                   UNION ALL")
                .AppendLine("                   " & RetornaDiasNaoTrabalhadosPorAtestadoPorPeriodoMesaMes("", "", ""))
                .AppendLine("                   UNION ALL")
                .AppendLine($"                   {ObjGerLicFunc.RetornarAfastamentosEmpresaINSS(True)} ")
                .AppendLine("                   UNION ALL")
                .AppendLine($"                   {ObjGerLicFunc.RetornarAfastamentosEmpresaINSS(False)} ")
                .AppendLine("                 ) TabDiasNaoTrab")
                .AppendLine("          LEFT JOIN(SELECT AlocacaoDiasTrabDesc_CapRhAlocC, DataFolha_CapEmp, NumCapRh_CapEmp, Empresa_CapRhAlocC")
                .AppendLine("                      FROM CapRhAlocacaoConfig")
                .AppendLine("                     INNER JOIN CapRhEmpresa")
                .AppendLine("                        ON CapRhEmpresa.Empresa_CapEmp = CapRhAlocacaoConfig.Empresa_CapRhAlocC")
                .AppendLine("                       AND (( DataFolha_CapEmp BETWEEN DataInicio_CapRhAlocC AND DataTermino_CapRhAlocC)")
                .AppendLine("                        OR ( DataInicio_CapRhAlocC     <= DataFolha_CapEmp AND DataTermino_CapRhAlocC IS NULL))")
                .AppendLine("                   ) AS ConfigAlocacao")
                .AppendLine("                 ON ConfigAlocacao.NumCapRh_CapEmp  = TabDiasNaoTrab.Num_CapRH")
                .AppendLine("                AND ConfigAlocacao.DataFolha_CapEmp  = TabDiasNaoTrab.MesReferencia")
                .AppendLine("         )TabTotalDiasNaoTrab")
                ' Day rows attach by employee and by the item's DataSefip, not by DataFolha, so
                ' the month of the day counts is matched against the item's SEFIP month.
                .AppendLine("      ON TabRubricas.NumCapRh  = TabTotalDiasNaoTrab.Num_CapRH")
                .AppendLine("     AND TabRubricas.DataSefip = TabTotalDiasNaoTrab.MesReferencia")
                ' Grouping on every item column keeps one row per item while SUM adds up the day
                ' rows attached to it.
                .AppendLine("GROUP BY TipoDeCalculo, NumCapRh, CodProvDesc, DataFolha, CodRubrica, Descricao, Tipo_PD, Valor, Quantidade, NuturezaRubrica, Irrf_PD")
                .AppendLine("        ,Inss_PD, Fgts_PD, CodIncINSS, OcorrenciaSefip_CapRH, CodIncIRRF, CodIncFGTS, ValorUnitario, FatorRubrica, VerbaInss_PD")
                .AppendLine("        ,NumRes, VerbaIrrf_PD, VerbaIrrfPlr_PD, Rescisao_PD, DecTerceiro_PD, Ferias_PD, BaseAdtoQuinz_PD, BaseCalculo_PD, MesFolha, DataCadastro")
                .AppendLine("        ,QtdeValor_PD, Complementar_Res, NumRecibo,DataSefip, TabRubricas.valorAlocacaoProporcionalidade, empresa, parametroAlocacao, CodESocial_dpes")
                .AppendLine("        ,MatFunc_CapRh, DataAnoAq, NumFer, Estagiario_CapRH, CodPes_CapRH, CredDeb, DataAqFerias, DataPgtoLiquidoMesAno")
                .AppendLine("        ,DataAcordoDissidio, TipoAcordoDissidio")
                If buscarPorDtPrevistaPgto Then
                    .AppendLine("      , dataPrevistaPgtoLiquidoMesAno")
                End If

            End With

            Return strSQL.ToString
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists items of the closing month, for the given companies, that still lack a nature or any
    ''' of the INSS, IRRF or FGTS incidence codes. Each of those four columns comes back either as a
    ''' label naming the missing field or as 'Preenchido'. Employer items (NumCapRh 0) are tagged
    ''' 'Empresa' and get no person. empresas is pasted verbatim into IN (...), so it must already
    ''' be a comma-separated list of SQL literals.
    ''' </summary>
    Private Function ObtenhaConsultaRubricasSemParametrizacao(empresas As String, mesFechamento As String) As String
        Dim mesFechamentoFolha As Date
        Dim fimMesFechamentoFolha As Date
        Dim strSQL As New StringBuilder
        Try
            ' CDate throws on a string it can't read as a date, and the Catch only rethrows. The
            ' range starts at the given date itself, not at its month start, and ends at the month
            ' end from RetornaInicioFimMes; BETWEEN includes both ends.
            mesFechamentoFolha = CDate(mesFechamento)
            fimMesFechamentoFolha = RetornaInicioFimMes(TipoDataRetorno.FinalMes, mesFechamentoFolha)
            With strSQL
                .AppendLine("Declare @fimMesFechamento DATETIME")
                .AppendLine("Declare @mesFechamento DATETIME")
                .AppendLine($"Set @mesFechamento = {FormatarDataBD(CDate(mesFechamento), False)}")
                .AppendLine($"Set @fimMesFechamento = {FormatarDataBD(fimMesFechamentoFolha, False)} ")
                .AppendLine("Select TipoCalculo,CodProvDesc, Empresa, NumCapRh, Descricao,")
                .AppendLine("CASE When NumCapRh = 0 Then 'Empresa' ELSE 'Funcionário' END TipoRubrica,")
                .AppendLine("CASE WHEN NumCapRh = 0 THEN NULL ELSE Pessoas.Cod_Pes END Cod_pes, CASE WHEN NumCapRh = 0 THEN NULL ELSE Pessoas.Nome_pes END Nome_pes,")
                .AppendLine("CASE WHEN NuturezaRubrica IS NULL THEN 'Natureza da rubrica' ELSE 'Preenchido' END NuturezaRubrica,")
                .AppendLine("CASE WHEN CodIncINSS IS NULL THEN 'Inc. INSS' ELSE 'Preenchido' END CodIncINSS,")
                .AppendLine("CASE WHEN CodIncIRRF IS NULL THEN 'Inc. IRRF' ELSE 'Preenchido' END CodIncIRRF,")
                .AppendLine("CASE WHEN CodIncFGTS IS NULL THEN 'Inc. FGTS' ELSE 'Preenchido' END CodIncFGTS")
                .AppendLine("FROM VwRubricas")
                ' The left join keeps items whose CodPes_CapRH has no Pessoas row, employer-level
                ' items included.
                .AppendLine("LEFT JOIN Pessoas ON VwRubricas.CodPes_CapRH = Pessoas.Cod_Pes")
                .AppendLine($"WHERE Empresa IN ({empresas}) AND DataFolha BETWEEN @mesFechamento AND @fimMesFechamento")
                .AppendLine("AND (NuturezaRubrica IS NULL OR CodIncFGTS IS NULL OR CodIncINSS IS NULL OR CodIncIRRF IS NULL)")
            End With
            Return strSQL.ToString
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' For one employee, returns the distinct payroll headers (calculation type, rescission number,
    ''' receipt and months) joined to that employee's multi-employment movements of the same SEFIP
    ''' month. Amounts are converted to two decimals and the eSocial category code is attached.
    ''' rescisao splits the headers: True keeps only rescission calculations with NumRes 1, and
    ''' False keeps all others, so the two calls partition the function's rows.
    ''' </summary>
    Public Function MontaQueryMultiplosVinculosGeracaoEventoESocial(rescisao As Boolean, numCapRH As Integer) As String
        Dim strSQL As New StringBuilder
        Try
            With strSQL
                .AppendLine("Select tabRubricas.TipoCalculo, tabRubricas.NumCapRH, tabRubricas.NumRes, tabRubricas.NumRecibo ")
                .AppendLine("		, tabRubricas.MesFolha, tabRubricas.DataFolha, tabRubricas.DataSefip ")
                .AppendLine("		, MovFuncVinculo.NumCapRH_MovFVinc ")
                .AppendLine("		, CONVERT(NUMERIC(18,2), MovFuncVinculo.ValorMovBase_MovFVinc) AS ValorMovBase_MovFVinc ")
                .AppendLine("		, CONVERT(NUMERIC(18,2), MovFuncVinculo.ValorMovDesc_MovFVinc) AS ValorMovDesc_MovFVinc ")
                .AppendLine("		, MovFuncVinculo.CodCTrab_MovFVinc   ")
                .AppendLine("		, DeParaESocial.CodESocial_dpes   ")
                .AppendLine("		, CapacitacaoRH.Num_CapRH   ")
                .AppendLine("		, Pessoas.Tipo_pes   ")
                .AppendLine("		, Pessoas.Cpf_pes   ")
                .AppendLine("		, MesMov_MovFVinc   ")
                ' numCapRH is an Integer, so the interpolated function argument is always a plain
                ' number.
                .AppendLine($"FROM (SELECT DISTINCT TipoCalculo, NumCapRH, NumRes, NumRecibo, MesFolha, DataFolha, DataSefip FROM fn_RubricasFuncionario({numCapRH}) AS fnRubricas ")
                If Not rescisao Then
                    .AppendLine($"		WHERE NOT (fnRubricas.TipoDeCalculo = {EnTipoCalculoFolha.Rescisao.GetHashCode()} AND fnRubricas.NumRes = 1) ")
                Else
                    .AppendLine($"		WHERE fnRubricas.TipoDeCalculo = {EnTipoCalculoFolha.Rescisao.GetHashCode()} AND fnRubricas.NumRes = 1 ")
                End If
                .AppendLine("	) AS tabRubricas  ")
                ' The inner joins drop headers whose month has no MovFuncVinculo row, and
                ' movements without a CapacitacaoRH or Pessoas row.
                .AppendLine("INNER JOIN MovFuncVinculo  ")
                .AppendLine("    ON MovFuncVinculo.NumCapRH_MovFVinc = tabRubricas.NumCapRH ")
                .AppendLine("    AND MovFuncVinculo.MesMov_MovFVinc = tabRubricas.DataSefip ")
                .AppendLine("INNER JOIN CapacitacaoRH   ON CapacitacaoRH.Num_CapRH = MovFuncVinculo.NumCapRH_MovFVinc  ")
                .AppendLine("INNER JOIN Pessoas         ON Pessoas.cod_pes = MovFuncVinculo.CodPes_MovFVinc ")
                ' The category and its eSocial mapping are left-joined, and the Tipo_dpes filter
                ' sits in the ON clause. A movement without a category-type mapping therefore
                ' still appears, with a NULL CodESocial_dpes, instead of being dropped.
                .AppendLine("LEFT  JOIN CatTrabalho     ON CatTrabalho.Codigo_Ctrab = MovFuncVinculo.CodCTrab_MovFVinc   ")
                .AppendLine("LEFT  JOIN DeParaESocial   ON CatTrabalho.Codigo_Ctrab = DeParaESocial.CodUAU_dpes ")
                .AppendLine($"  AND Tipo_dpes = {New EnumCodigoReferencia().CategoriaTrabalhador.Codigo} ")
            End With
            Return strSQL.ToString
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds and runs the commercial-month query for dataReferencia. The subquery gives each
    ''' employee the MesComercial_Erh of its company's EmpRH row and a DataFolha_CapEmp fixed to
    ''' dataReferencia. It sits between the text QueryMesComercial returns for True (before) and for
    ''' False (after). A numCapRH above 0 limits the result to that employee; 0 or less returns all
    ''' employees.
    ''' </summary>
    Public Function RetornaDadosMesComercial(dataReferencia As Date, numCapRH As Integer) As UAUADODB.Recordset
        Dim strSQL As New StringBuilder
        Dim repLicFunc As New LicFunc
        With strSQL
            .AppendLine(QueryMesComercial(True, dataReferencia))
            .AppendLine("FROM (")
            .AppendLine($"      SELECT  Num_CapRH, MesComercial_Erh, Empresa_erh, {FormatarDataBD(dataReferencia)} AS DataFolha_CapEmp FROM CapacitacaoRH ")
            .AppendLine("      INNER JOIN EmpRH ON CapacitacaoRH.Empresa_CapRH = EmpRH.Empresa_erh")
            If numCapRH > 0 Then
                .AppendLine($"WHERE CapacitacaoRH.Num_CapRH = {numCapRH}")
            End If
            ' The subquery takes the alias CapacitacaoRH, so the surrounding text reads these four
            ' columns under the table's own name.
            .AppendLine("      )   CapacitacaoRH")
            .AppendLine(QueryMesComercial(False, dataReferencia))

        End With
        Dim strSQLMesComercial As String = strSQL.ToString
        ' No parameters are passed because every value is already in the text. The query runs as
        ' plain text through LicFunc.LoadSqlRecordset, and its recordset is returned as is.
        Dim commandParameters As ListDictionary = Nothing
        Dim rsMesComercial As UAUADODB.Recordset = repLicFunc.LoadSqlRecordset(strSQLMesComercial, commandParameters, UAUADODB.CommandTypeEnum.adCmdText)
        Return rsMesComercial
    End Function

End Class
