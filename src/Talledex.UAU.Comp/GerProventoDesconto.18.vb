' Reads, inserts and deletes HistoricoProvDescFunc rows through the repository's query objects. It
' also maps rubric codes between the sets that EnProventoDesconto defines, and assembles SQL text
' for the S-1010 and S-1200 eSocial events. Each repository method builds a fresh
' HistoricoProvDescFunc, sets equality filters on company, ProvDesc code, NumCapRH and history
' type, then calls Query.Load or Query.DeleteFromQuery. The two private history methods run as a
' pair: InserirHistoricoProvDescFuncConfigGerais calls
' PreencherInfoHistoricoProvDescFuncConfigGerais to build the row it inserts. Apart from
' ConsultarIdeProvDescGeracaoS1010, which loads its own SELECT, the SQL builders only return text,
' and every Try block passes exceptions on to the caller.
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerProventoDesconto
    Implements IDisposable

    ''' <summary>
    ''' Returns the row with the highest Num_PDFunc whose DataInicio_PDFunc is strictly before
    ''' dataInicio, or Nothing when none matches; "last" here follows Num_PDFunc, not the start
    ''' date.
    ''' </summary>
    Public Function ConsultarUltimoHistoricoProvDescFuncionarioAnteriorDataInicio(ByVal codProvDesc As String, ByVal codigoEmpresa As Integer, ByVal numCapRH As Integer, ByVal tipoHistorico As Byte, ByVal dataInicio As Date) As HistoricoProvDescFuncInfo
        Try

            Dim oHistoricoProvDesc As New HistoricoProvDescFunc

            With oHistoricoProvDesc
                ' Top 1 combined with the descending order keeps only the highest Num_PDFunc among
                ' the filtered rows.
                .Query.Top = 1
                .Query.AddOrderBy("Num_PDFunc", WhereParameter.Dir.DESC)

                .Where.CodEmp_PDFunc.Value = codigoEmpresa
                .Where.CodProvDesc_PDFunc.Value = codProvDesc
                .Where.NumCapRH_PDFunc.Value = numCapRH
                .Where.TipoHistorico_PDFunc.Value = tipoHistorico
                ' MinorThan excludes a row starting exactly on dataInicio, so a history starting
                ' 01/03 is not returned when dataInicio is 01/03.
                .Where.DataInicio_PDFunc.Operator = WhereParameter.Operand.MinorThan
                .Where.DataInicio_PDFunc.Value = dataInicio

                .Query.Load()
            End With

            If oHistoricoProvDesc.RowCount > 0 Then
                Return oHistoricoProvDesc.GetInfoData
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as the method above but with no date filter, so it returns the highest
    ''' Num_PDFunc row of that history type regardless of start date, or Nothing.
    ''' </summary>
    Public Function ConsultarUltimoHistoricoProvDescFuncionario(ByVal codProvDesc As String, ByVal codigoEmpresa As Integer, ByVal numCapRH As Integer, ByVal tipoHistorico As Byte) As HistoricoProvDescFuncInfo
        Try

            Dim oHistoricoProvDesc As New HistoricoProvDescFunc

            With oHistoricoProvDesc
                .Query.Top = 1
                .Query.AddOrderBy("Num_PDFunc", WhereParameter.Dir.DESC)

                .Where.CodEmp_PDFunc.Value = codigoEmpresa
                .Where.CodProvDesc_PDFunc.Value = codProvDesc
                .Where.NumCapRH_PDFunc.Value = numCapRH
                .Where.TipoHistorico_PDFunc.Value = tipoHistorico

                .Query.Load()
            End With

            If oHistoricoProvDesc.RowCount > 0 Then
                Return oHistoricoProvDesc.GetInfoData
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Deletes every matching history row starting on or after dataInicio in one statement. Sucesso
    ''' only becomes True once the delete returns, and any failure is rethrown, so a returned result
    ''' always reports success even when no row matched.
    ''' </summary>
    Public Function ExcluirHistoricoProvDescFuncionarioIgualOuMaiorData(ByVal codigoEmpresa As Integer, ByVal codProvDesc As String, ByVal numCapRH As Integer, ByVal tipoHistorico As Byte, ByVal dataInicio As Date) As ResultadoExecucao
        Try

            Dim oHistoricoProvDesc As New HistoricoProvDescFunc
            Dim resultado As New ResultadoExecucao

            With oHistoricoProvDesc
                resultado.Sucesso = False

                .Where.CodEmp_PDFunc.Value = codigoEmpresa
                .Where.CodProvDesc_PDFunc.Value = codProvDesc
                .Where.NumCapRH_PDFunc.Value = numCapRH
                .Where.TipoHistorico_PDFunc.Value = tipoHistorico
                ' EqualsGreaterThan makes the range inclusive: a row starting exactly on
                ' dataInicio is deleted too, the mirror of the strict MinorThan used in the lookup
                ' above.
                .Where.DataInicio_PDFunc.Operator = WhereParameter.Operand.EqualsGreaterThan
                .Where.DataInicio_PDFunc.Value = dataInicio

                .Query.DeleteFromQuery
                resultado.Sucesso = True
            End With

            Return resultado

        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Returns the loaded collection itself, not a single info object; it may hold zero rows. Only
    ''' rows of TipoHistorico 0 for the company that have a matching row in VW_EventosESocial are
    ''' kept.
    ''' </summary>
    Public Function ConsultarHistoricoFuncHomologacaoPorEmpresa(ByVal codigoEmpresa As Integer) As HistoricoProvDescFunc
        Try

            Dim oHistoricoProvDesc As New HistoricoProvDescFunc
            Dim oEventoPendente As New EventoPendente

            With oHistoricoProvDesc
                ' The inner join pairs the history's company and CodEvento with the view's
                ' CodEmp_evtp and NumSeq_evtp, so history rows without an event in the view drop
                ' out.
                .Joins.Add("VW_EventosESocial", JoinParameter.enumJoinType.InnerJoin)
                .Joins("VW_EventosESocial").CodEmp_PDFunc.JoinColumn = "CodEmp_evtp"
                .Joins("VW_EventosESocial").CodEvento_PDFunc.JoinColumn = "NumSeq_evtp"

                .Where.CodEmp_PDFunc.Value = codigoEmpresa
                .Where.TipoHistorico_PDFunc.Value = 0
            End With

            With oEventoPendente
                .Where.TipoAmbiente_evtp.Value = 2
            End With

            With oHistoricoProvDesc
                .Query.AddWhereParemeter("VW_EventosESocial", oEventoPendente.Where.TipoAmbiente_evtp)

                .Query.Load()
            End With

            Return oHistoricoProvDesc
        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Unlike the lookups above, this takes the ProvDesc code as Integer, loads every matching row
    ''' in no set order and returns the whole collection.
    ''' </summary>
    Public Function ConsultarHistProvDescFuncPorProvDescETipoHistorico(ByVal codigoProvDesc As Integer, ByVal codEmpresa As Integer, ByVal numCapRH As Integer, ByVal tipoHistorico As Byte) As Repositorio.HistoricoProvDescFunc
        Try
            Dim oHistoricoProvDescFunc As New Repositorio.HistoricoProvDescFunc

            With oHistoricoProvDescFunc
                .Where.CodProvDesc_PDFunc.Value = codigoProvDesc
                .Where.CodEmp_PDFunc.Value = codEmpresa
                .Where.NumCapRH_PDFunc.Value = numCapRH
                .Where.TipoHistorico_PDFunc.Value = tipoHistorico
                .Query.Load()
            End With

            Return oHistoricoProvDescFunc
        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

#Region "Métodos Privados"

    ''' <summary>
    ''' When proventoDesconto is Nothing the empty HistoricoProvDescFuncInfo created first is
    ''' returned unchanged. Otherwise the copied row is overridden as shown: event link and end date
    ''' cleared so the history is open-ended and not tied to an event, type forced to Config_Gerais,
    ''' creation audit stamped with the current time and user, alteration audit cleared.
    ''' </summary>
    Private Function PreencherInfoHistoricoProvDescFuncConfigGerais(ByVal proventoDesconto As Repositorio.ProvDescFuncInfo, ByVal acaoEvento As Byte, ByVal dataInicio As Date, ByVal usuarioLogado As String) As HistoricoProvDescFuncInfo
        Try
            Dim infoHistoricoProvDescFunc As New HistoricoProvDescFuncInfo
            With proventoDesconto
                If Not proventoDesconto Is Nothing Then
                    infoHistoricoProvDescFunc = CopiaProvDescFuncParaHistoricoProvDescFunc(proventoDesconto)
                    infoHistoricoProvDescFunc.Acao_PDFunc = acaoEvento
                    infoHistoricoProvDescFunc.SetColumnNull(infoHistoricoProvDescFunc.ColumnNames.CodEvento_PDFunc)
                    infoHistoricoProvDescFunc.DataInicio_PDFunc = dataInicio
                    infoHistoricoProvDescFunc.SetColumnNull(infoHistoricoProvDescFunc.ColumnNames.DataTermino_PDFunc)
                    infoHistoricoProvDescFunc.TipoHistorico_PDFunc = EnumTipoHistoricoProvDescFunc.Config_Gerais
                    infoHistoricoProvDescFunc.DataCad_PDFunc = DateTime.Now
                    infoHistoricoProvDescFunc.UsrCad_PDFunc = usuarioLogado
                    infoHistoricoProvDescFunc.SetColumnNull(infoHistoricoProvDescFunc.ColumnNames.DataAlt_PDFunc)
                    infoHistoricoProvDescFunc.SetColumnNull(infoHistoricoProvDescFunc.ColumnNames.UsrAlt_PDFunc)
                End If
            End With

            Return infoHistoricoProvDescFunc
        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

    ''' <summary>
    ''' A history row is written only when Alocacao_PDFunc has a value; otherwise nothing is
    ''' inserted, yet Sucesso is still returned True. mesAberto becomes the history's start date.
    ''' </summary>
    Private Function InserirHistoricoProvDescFuncConfigGerais(ByVal proventoDesconto As Repositorio.ProvDescFuncInfo, ByVal mesAberto As Date, ByVal usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim infoHistoricoProvDescFunc As New HistoricoProvDescFuncInfo

            With proventoDesconto
                resultado.Sucesso = False

                If Not proventoDesconto.IsColumnNull(proventoDesconto.ColumnNames.Alocacao_PDFunc) Then
                    infoHistoricoProvDescFunc = PreencherInfoHistoricoProvDescFuncConfigGerais(proventoDesconto, EnumAcaoEventoHistoricoProvDescFunc.Config_Gerais, mesAberto, usuarioLogado)

                    ' The Using block disposes the repository object right after the single
                    ' insert.
                    Using oHistoricoProvDescFunc As New HistoricoProvDescFunc
                        oHistoricoProvDescFunc.Insert(infoHistoricoProvDescFunc)
                    End Using
                End If

                resultado.Sucesso = True
            End With

            Return resultado
        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

#End Region

#Region "Mapeamento de Códigos de Incidência X Evento"

    ''' <summary>
    ''' The single-code checks run before the list checks, so a code matching one of them gets its
    ''' mapped Folha counterpart even if a list also contains it. A code found in the first list is
    ''' raised by 3000 (120 would give 3120); one found in the second is lowered by 3000 (3120 would
    ''' give 120). Any other code comes back unchanged.
    ''' </summary>
    Public Function DeParaRubricasFeriasParaFolha(ByVal rubrica As Integer) As Integer
        Dim enumeradorRubricas As New EnProventoDesconto

        If enumeradorRubricas.ProvisaoDoeConsignado.Codigo.Equals(rubrica) Then
            Return enumeradorRubricas.ProvisaoDoeConsignadoFolha.Codigo
        ElseIf enumeradorRubricas.AntecipacaoDescRemuneracaoEUmTercoFerias.Codigo.Equals(rubrica) Then
            Return enumeradorRubricas.AntecipacaoDescRemuneracaoEUmTercoFeriasFolha.Codigo
        ElseIf enumeradorRubricas.RubricasDeFeriasParaReprensentarNaFolha.Contains(rubrica) Then
            Return rubrica + 3000
            'Se a rubrica de décimo terceiro corresponder ao mapeamento de representação nas ferias, então manda para a folha
        ElseIf enumeradorRubricas.RubricasDeDecimoTerceiroFeriasParaReprensentarNaFolha.Contains(rubrica) Then
            Return rubrica - 3000
        Else
            Return rubrica
        End If
    End Function

    ''' <summary>
    ''' Codes in RubricasDeDecimoTerceiroParaReprensentarNasFerias are raised by 3000 (a listed 50
    ''' returns 3050); all others are returned as given.
    ''' </summary>
    Public Function DeParaRubricasAdiantDecTerceiroParaFerias(ByVal rubrica As Integer) As Integer
        Dim enumeradorRubricas As New EnProventoDesconto

        If enumeradorRubricas.RubricasDeDecimoTerceiroParaReprensentarNasFerias.Contains(rubrica) Then
            Return rubrica + 3000
        Else
            Return rubrica
        End If
    End Function

    ''' <summary>
    ''' Codes outside RubricasReprensentivasDeFeriasNaFolha return unchanged. Among listed codes,
    ''' AntecipacaoDescRemuneracaoEUmTercoFeriasFolha maps back to
    ''' AntecipacaoDescRemuneracaoEUmTercoFerias; every other listed code is lowered by 3000.
    ''' </summary>
    Public Function DeParaRubricasFolhaParaFerias(ByVal rubrica As Integer) As Integer
        Dim enumeradorRubricas As New EnProventoDesconto

        If Not enumeradorRubricas.RubricasReprensentivasDeFeriasNaFolha.Contains(rubrica) Then
            Return rubrica
        ElseIf enumeradorRubricas.AntecipacaoDescRemuneracaoEUmTercoFeriasFolha.Codigo.Equals(rubrica) Then
            Return enumeradorRubricas.AntecipacaoDescRemuneracaoEUmTercoFerias.Codigo
        Else
            Return rubrica - 3000
        End If
    End Function

#End Region

#Region "Evento S-1200 Remuneração Trabalhador"

    ''' <summary>
    ''' Wraps the joined items in single quotes for use inside a SQL IN list. If the helper joins
    ''' the items with the "','" separator, {"11","12"} becomes '11','12'.
    ''' </summary>
    Private Function RetornaCodigosIncidenciaVetor(ByVal arrayCodigos As String()) As String
        Dim oGerCodigoReferencia As New GerCodigoReferencia
        Dim separador As String = "','"
        Dim codigos As Object = MensagemUtil.RetornarItensVetorSeparador(arrayCodigos, separador, "")
        Return String.Format("'{0}'", codigos)
    End Function

    ''' <summary>
    ''' VB's Like treats # as exactly one digit, so the pattern from cdl matches only codes of that
    ''' exact length: "95" matches "9#" but "950" does not. The matching reference codes are
    ''' returned as an array.
    ''' </summary>
    Public Function RetornaCodigosIncidenciaSupensao(tipo As Integer) As String()
        Return (From cd In New GerCodigoReferencia().RetornaCodigosReferencia(Function(codigoReferencia) codigoReferencia.Codigo Like cdl(tipo))
                Select cd.Codigo).ToArray()
    End Function

    ''' <summary>
    ''' Like pattern of the codes that suspend the incidence in the given reference table, as
    ''' CodigosDeReferencia lists them: INSS 91 to 98 and FGTS 91 to 93 ("9#"), IRRF the
    ''' four-digit codes 9011 to 9834 ("9###"). Other tables have none.
    ''' </summary>
    Private Function cdl(tipo As Integer) As String
        Select Case tipo
            Case _EnumCodigoReferencia.RubricaIncidenciaINSS.Codigo, _EnumCodigoReferencia.RubricaIncidenciaFGTS.Codigo
                Return "9#"
            Case _EnumCodigoReferencia.RubricaIncidenciaIRRF.Codigo
                Return "9###"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Returns the IRRF holiday incidence codes as the quoted, comma-separated list built by
    ''' RetornaCodigosIncidenciaVetor.
    ''' </summary>
    Public Function RetornaCodigosIncidenciaIRRFFerias() As String
        Return RetornaCodigosIncidenciaVetor(CodigosReferenciaIncidenciaIRRFFerias)
    End Function

    Public Function RetornaCodigosIncidenciaIRRFS1210() As String
        Return RetornaCodigosIncidenciaVetor(CodigosReferenciaIncidenciaIRRFS1210)
    End Function

    Public Function RetornaCodigosIncidenciaINSSSalarioMaternidade() As String
        Return RetornaCodigosIncidenciaVetor(CodigosReferenciaIncidenciaINSSSalarioMaternidade)
    End Function

    ''' <summary>
    ''' Checks codigo against the suspension codes of table tipo; the Short widens to Integer, and
    ''' the match is exact string equality, so "095" does not match "95".
    ''' </summary>
    Public Function VerificarSeCodigoIncidenciaSuspensao(ByVal tipo As Short, ByVal codigo As String) As Boolean
        Return RetornaCodigosIncidenciaSupensao(tipo).Contains(codigo)
    End Function

#End Region

    ''' <summary>
    ''' Produces an unquoted comma-separated list, unlike the quoted lists above, read from a new
    ''' GerProventoDesconto instance's RubricasDeFerias.
    ''' </summary>
    Public Function RetornarFiltroRubricaFerias() As String
        Return MensagemUtil.RetornarItensVetorSeparador(New GerProventoDesconto().RubricasDeFerias, ",", "")
    End Function

    ''' <summary>
    ''' Each clause ends with a space, so optional parts join cleanly. Null or empty condicaoWhere
    ''' and ordenadoPor omit their clauses: colunas "a", tabelas "T", ordenadoPor "a" give "SELECT a
    ''' FROM T ORDER BY a".
    ''' </summary>
    Public Function RetornarConsultaPreenchimentoPopUp(ByVal colunas As String, ByVal tabelas As String, Optional ByVal condicaoWhere As String = "", Optional ByVal ordenadoPor As String = "") As String
        Dim consulta As New StringBuilder
        consulta.AppendFormat("SELECT {0} FROM {1} ", colunas, tabelas)
        If Not String.IsNullOrEmpty(condicaoWhere) Then
            consulta.AppendFormat("WHERE {0} ", condicaoWhere)
        End If
        If Not String.IsNullOrEmpty(ordenadoPor) Then
            consulta.AppendFormat("ORDER BY {0}", ordenadoPor)
        End If
        Return consulta.ToString()
    End Function

#Region "Evento S-1010 Tabela de Rubricas"

    ''' <summary>
    ''' Concatenates company and rubric code with a pipe: company 5 and code "1010A" give "5|1010A".
    ''' </summary>
    Public Function RetornaChaveRegistroEventoS1010(ByVal codigoEmpresa As Integer, ByVal codigoRubricaEvento As String) As String
        Return String.Concat(codigoEmpresa, "|", codigoRubricaEvento)
    End Function

    ''' <summary>
    ''' Builds a one-row SELECT with the rubric code and company as literal columns. The first line
    ''' ends with a comma, so the text from DatasParaConsulta must supply the remaining select
    ''' items. The result is loaded into a ProvDesc through LoadFromSqlRepository.
    ''' </summary>
    Public Function ConsultarIdeProvDescGeracaoS1010(ByVal infoEventoPendente As EventoPendenteInfo, ByVal codigoEmpresa As Integer, ByVal codigoRubricaEvento As String) As ProvDesc
        Try
            Dim oGerESocialEventos As New GerESocialEventos
            Dim consulta As New StringBuilder
            Dim datasValidade As DtoDatasValidadeEvento = oGerESocialEventos.RetornarDatasDeValidadeEvento(infoEventoPendente, codigoEmpresa, String.Empty)

            ' Doubling single quotes keeps a code such as O'X a single SQL literal, 'O''X'.
            consulta.AppendLine(String.Format("SELECT '{0}' AS codRubr, {1} AS ideTabRubr,", Replace(codigoRubricaEvento, "'", "''"), codigoEmpresa))
            consulta.AppendLine(datasValidade.DatasParaConsulta())

            Using oProvDesc As New ProvDesc
                oProvDesc.LoadFromSqlRepository(consulta.ToString(), Nothing)
                Return oProvDesc
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The inner query gives each column its eSocial name; the outer SELECT lets the WHERE filter
    ''' on the alias codRubr, which the same query level could not reference.
    ''' </summary>
    Public Function RetornarConsultaGeracaoEventoS1010(ByVal codigoEmpresa As Integer, ByVal codigoRubricaEvento As String) As String
        Try
            Dim consulta As New StringBuilder

            With consulta
                .AppendLine("SELECT * ")
                .AppendLine(" FROM   (")
                ' CodESocial_PD is converted to VARCHAR(15) so it compares against the quoted
                ' string literal in the WHERE clause.
                .AppendLine("           SELECT CONVERT(VARCHAR(15), CodESocial_PD) AS codRubr, codProvDesc_PD, ")
                .AppendLine(String.Format("                 {0} ideTabRubr, ", codigoEmpresa))
                .AppendLine("                   VwProvDescTotal.Descricao_PD AS dscRubr, ")
                .AppendLine("                   VwProvDescTotal.Natureza_PD AS natRubr,")
                ' Tipo_PD maps to 1 to 4 in the order of the four constants; any other value falls
                ' back to 1, the same as RubricaProvento.
                .AppendLine(String.Format("                  CASE WHEN Tipo_PD = '{0}' THEN 1 WHEN Tipo_PD = '{1}' THEN 2 WHEN Tipo_PD = '{2}' THEN 3 WHEN Tipo_PD = '{3}' THEN 4 ELSE 1 END AS tpRubr, ", RubricaProvento, RubricaDesconto, RubricaInformativa, RubricaInformativaDedutora))
                .AppendLine("                   VwProvDescTotal.CodIncINSS_PD AS codIncCP, ")
                .AppendLine("                   CONVERT(SMALLINT, VwProvDescTotal.CodIncIRRF_PD) AS codIncIRRF, ")
                .AppendLine("                   VwProvDescTotal.CodIncFGTS_PD AS codIncFGTS, ")
                .AppendLine("                   INSS.NumProc_proce AS NumProcINSS, ")
                .AppendLine("                   INSS.TipoProc_proce AS tpProc,")
                .AppendLine("                   VwProvDescTotal.ExtensaoDecisao_PD AS extDecisao, ")
                .AppendLine("                   INSS.Numero_susp AS codSuspINSS,")
                .AppendLine("                   VwProvDescTotal.Observacao_PD AS observacao, ")
                .AppendLine("                   IRRF.NumProc_proce AS NumProcIRRF,")
                .AppendLine("                   IRRF.Numero_susp AS codSuspIRRF,")
                .AppendLine("                   FGTS.NumProc_proce AS NumProcFGTS,")
                .AppendLine("                   FGTS.Numero_susp AS codSuspFGTS,")
                .AppendLine("                   InicioValidade_PD AS iniValid, ")
                .AppendLine("                   TerminoValidade_PD AS fimValid")
                .AppendLine("            FROM   VwProvDescTotal ")
                ' The same ProcessoSuspensao and ProcessoESocial subquery is joined three times,
                ' once per INSS, IRRF and FGTS process number. LEFT joins keep a rubric with no
                ' linked process, returning nulls in those columns.
                .AppendLine("                   LEFT JOIN (SELECT ProcessoSuspensao.Numero_susp, ProcessoSuspensao.DataDecisao_susp, ProcessoSuspensao.IndSuspensao_susp, ")
                .AppendLine("                                   ProcessoSuspensao.NumProcesso_susp, ProcessoESocial.NumProc_proce, ProcessoESocial.TipoProc_proce, ProcessoESocial.Numero_proce")
                .AppendLine("                                   FROM ProcessoSuspensao INNER JOIN ProcessoESocial ON ProcessoESocial.Numero_proce = ProcessoSuspensao.NumProcesso_susp ")
                .AppendLine("                               ) AS INSS ON VwProvDescTotal.NumProcINSS_PD = INSS.Numero_proce")
                .AppendLine("                   LEFT JOIN (SELECT ProcessoSuspensao.Numero_susp, ProcessoSuspensao.DataDecisao_susp, ProcessoSuspensao.IndSuspensao_susp, ")
                .AppendLine("                                   ProcessoSuspensao.NumProcesso_susp, ProcessoESocial.NumProc_proce, ProcessoESocial.TipoProc_proce, ProcessoESocial.Numero_proce")
                .AppendLine("                                   FROM ProcessoSuspensao INNER JOIN ProcessoESocial ON ProcessoESocial.Numero_proce = ProcessoSuspensao.NumProcesso_susp ")
                .AppendLine("                               ) AS IRRF ON VwProvDescTotal.NumProcIRRF_PD = IRRF.Numero_proce")
                .AppendLine("                   LEFT JOIN (SELECT ProcessoSuspensao.Numero_susp, ProcessoSuspensao.DataDecisao_susp, ProcessoSuspensao.IndSuspensao_susp, ")
                .AppendLine("                                   ProcessoSuspensao.NumProcesso_susp, ProcessoESocial.NumProc_proce, ProcessoESocial.TipoProc_proce, ProcessoESocial.Numero_proce")
                .AppendLine("                                   FROM ProcessoSuspensao INNER JOIN ProcessoESocial ON ProcessoESocial.Numero_proce = ProcessoSuspensao.NumProcesso_susp ")
                .AppendLine("                               ) AS FGTS ON VwProvDescTotal.NumProcFGTS_PD = FGTS.Numero_proce")
                .AppendLine("        ) AS tabelaProventos")
                .AppendLine(String.Format(" WHERE  tabelaProventos.codRubr = '{0}' ", Replace(codigoRubricaEvento, "'", "''")))
                ' Codes 700 through 799 inclusive are excluded: 699 and 800 are kept, 700 and 799
                ' are not.
                .AppendLine("    AND (tabelaProventos.codProvDesc_PD < 700 OR tabelaProventos.codProvDesc_PD > 799) ")
            End With

            Return consulta.ToString()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns a CASE fragment with no leading comma for a caller's select list. It yields 'F' when
    ''' any of the three Verba flags is 0, when Tipo_PD is neither RubricaProvento nor
    ''' RubricaDesconto, or when QtdeValor_PD equals TipoCalculoRubricaValor, and 'V' otherwise. For
    ''' example, a provento with all flags nonzero and a different QtdeValor_PD gives 'V'.
    ''' </summary>
    Public Function RetornaCaseValidacaoQuebraQtdeRubricaGeracaoEvento() As String
        Dim oGerProventoDesconto As New GerProventoDesconto
        Try
            Dim consulta As New StringBuilder
            consulta.AppendLine("         CASE WHEN (VerbaInss_PD = 0 OR VerbaIrrf_PD = 0 OR VerbaIrrfPlr_PD = 0)")
            consulta.AppendLine(String.Format("               OR (Tipo_PD <> '{0}' AND Tipo_PD <> '{1}')", RubricaProvento, RubricaDesconto))
            consulta.AppendLine(String.Format("               OR (QtdeValor_PD = '{0}') THEN '{1}'", TipoCalculoRubricaValor, "F"))
            consulta.AppendLine(String.Format("        ELSE '{0}' END AS QuebraQtdeRubrica", "V"))
            Return consulta.ToString()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
