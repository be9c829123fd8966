' Builds SQL for payroll-calculation checks and lookups keyed by employee record number
' (NumCapRh), company and rubric codes; some methods run the query through a repository, and
' others only return the SQL text for the caller to run. Comma-separated code lists pass through
' MontarListaCodigosNumericos before being spliced into IN clauses in three of the methods.
' RetornarUltimaDataPrevistaDosCalculos embeds the text from ConsultaCalculosPorDataPrevistaPgto
' as a derived table. Repositories opened in Using blocks are disposed on every exit path, and
' caught exceptions are rethrown unchanged.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.Helpers
Imports System.Text

Partial Public Class GerCalculoFolha

    ''' <summary>
    ''' Joins the four status strings, keeping only those not exactly equal to "Preenchido"
    ''' (case-sensitive). For example, "Natureza", "Preenchido", "IRRF", "Preenchido" builds
    ''' "Natureza, IRRF, ", which becomes "(Natureza, IRRF)". When all four are "Preenchido", the
    ''' result is "()".
    ''' </summary>
    Private Function DevolveObservacaoRubricasSemParametrizacao(ByVal natureza As String, ByVal INSS As String, ByVal IRRF As String, ByVal FGTS As String) As String
        Try

            Dim rubricasSemParametrizacao As New List(Of String) From {natureza, INSS, IRRF, FGTS}
            Dim RubricasSemParametrizacao_strConteudo As String = ""
            For Each rubricas As String In rubricasSemParametrizacao
                If Not "Preenchido".Equals(rubricas) Then
                    ' Each kept value is appended with a trailing ", ". The last separator is
                    ' removed at the return, not here.
                    RubricasSemParametrizacao_strConteudo = String.Format($"{RubricasSemParametrizacao_strConteudo}{rubricas}, ")
                End If
            Next

            ' Wrapping in parentheses puts the final ", " directly before ")", so replacing ", )"
            ' with ")" removes exactly that trailing separator.
            Return String.Format($"({RubricasSemParametrizacao_strConteudo})").Replace(", )", ")")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A null or whitespace-only list is returned as is. Otherwise each comma-separated item is
    ''' trimmed and parsed as an invariant-culture integer, then written back, so " 12, 007 ,-3"
    ''' becomes "12,7,-3". Any empty item (as in "1,,2"), non-numeric item or value outside Integer
    ''' range throws, so only integers separated by commas reach the SQL.
    ''' </summary>
    Private Shared Function MontarListaCodigosNumericos(ByVal lista As String) As String
        If String.IsNullOrWhiteSpace(lista) Then Return lista
        Dim codigos As New List(Of String)
        For Each item As String In lista.Split(","c)
            codigos.Add(Integer.Parse(item.Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", codigos)
    End Function

    ''' <summary>
    ''' Returns an empty string when the listed companies have no provisioning dated on or after
    ''' dataInicial. Otherwise it returns a message asking to delete those provisionings, with one
    ''' line per company and provisioned month. The empresa argument is a comma-separated list of
    ''' company codes.
    ''' </summary>
    Public Function VerificarProvisionamentoNoMesAtualOuPosterior(ByVal empresa As String, ByVal dataInicial As DateTime) As String

        Dim rstPeriodoProv As UAUADODB.Recordset = New UAUADODB.Recordset()
        ' Não renomear para UsingBlock.
        Using repEmpresa As New Talledex.UAU.Repositorio.Empresas
            Try

                Dim strSQL As New StringBuilder
                ' Normalising here is what lets the list be placed straight into the IN clause. A
                ' bad code throws before any query runs.
                empresa = MontarListaCodigosNumericos(empresa)

                strSQL.AppendLine(String.Format("SELECT DISTINCT Empresas.Codigo_emp, Empresas.Desc_emp, Provisionamento.DataFolha_Prov FROM Empresas
                              INNER JOIN Provisionamento ON Provisionamento.Empresa_Prov = Empresas.Codigo_emp 
                              WHERE Empresas.Codigo_emp IN ({0})
                                 AND Provisionamento.DataFolha_Prov >= {1}
                                 ORDER BY Empresas.Codigo_emp, Provisionamento.DataFolha_Prov ", empresa, MetodosGerais.FormatarDataBD(dataInicial)))

                ' The same SQL text goes to loadDefaultView and then to LoadSqlRecordset. The
                ' message is built only from the recordset returned by the second call.
                repEmpresa.loadDefaultView(strSQL.ToString)

                rstPeriodoProv = repEmpresa.LoadSqlRecordset(strSQL.ToString())

                Dim mensagem As String = String.Empty

                ' The header is added only when rows exist, so "no provisioning" is signalled by
                ' the empty string set just above.
                If rstPeriodoProv.RecordCount > 0 Then
                    mensagem = "É necessário excluir o provisionamento no período abaixo:" & vbCrLf & vbCrLf
                    mensagem += "Código|Empresa|Mês provisionado" & vbCrLf

                    While Not rstPeriodoProv.EOF
                        ' Each row adds code, description and month as pipe-separated fields. The
                        ' month is formatted MM/yyyy, so a March provisioning shows as "03/"
                        ' followed by its four-digit year. Rows follow the ORDER BY on company and
                        ' date.
                        mensagem += rstPeriodoProv.Fields("Codigo_emp").Value & "|" & rstPeriodoProv.Fields("Desc_emp").Value & "|" & Format(rstPeriodoProv.Fields("DataFolha_Prov").Value, "MM/yyyy") & vbCrLf
                        rstPeriodoProv.MoveNext()
                    End While

                    ' The header and every row each carry three pipe-separated fields, which
                    ' matches the three entries in "10;25;10" passed along with the text.
                    mensagem = DevolveMensagensEmColunas(mensagem, "10;25;10")
                End If

                Return mensagem
            Catch ex As Exception
                Throw
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Returns True when at least one calculation of the employee lacks every rubric in Rubicas.
    ''' The calculation kinds checked are payroll, monthly, fortnightly advance, thirteenth salary
    ''' outside December, vacations with CalculoUmTerco_Fer = 0, and termination. Because each
    ''' rubric filter sits in the LEFT JOIN's ON clause, a calculation with no matching rubric
    ''' yields exactly one row with NULL CodProvDesc, and that row is what the outer filter keeps.
    ''' </summary>
    Public Function ValidaCalculoSemRubricaDeAntecipacao(NumCapRh As Integer, Rubicas As String) As Boolean
        Dim rstValida As Recordset = New UAUADODB.Recordset
        Dim strSql As String
        ' Não renomear para UsingBlock.
        Using repCalc As New CapacitacaoRH
            Try
                ' The normalised list is spliced into all six LEFT JOINs. NumCapRh is an Integer,
                ' so its concatenation can only add digits and a sign.
                Rubicas = MontarListaCodigosNumericos(Rubicas)
                strSql = "SELECT * FROM (
      SELECT 'Folha' AS tipoCalc, NumCapRH_Cal AS NumCapRh, DataFolha_Cal AS DataFolha, CodProvDesc_PDC AS CodProvDesc  FROM Calculo 
         LEFT JOIN ProvDescCalc ON NumCapRH_Cal = NumCapRH_PDC AND DataFolha_Cal = DataFolha_PDC AND CodProvDesc_PDC IN(" & Rubicas & ")
   UNION ALL
      SELECT 'Folha' AS tipoCalc, NumCapRH_CalM AS NumCapRh, DataFolha_CalM AS DataFolha, CodProvDesc_PDCM AS CodProvDesc FROM CalculoMes
         LEFT JOIN ProvDescCalcMes ON NumCapRH_CalM = NumCapRH_PDCM AND DataFolha_CalM = DataFolha_PDCM AND CodProvDesc_PDCM IN(" & Rubicas & ")
   UNION ALL
      SELECT 'Adiantamento' AS tipoCalc, NumCapRH_AdQ AS NumCapRh, DataFolha_AdQ AS DataFolha, CodProvDesc_PdAdQ AS CodProvDesc FROM AdiantamentoQuinz
         LEFT JOIN ProvDescAdiantQuinz ON NumCapRH_AdQ = NumCapRH_PdAdQ AND DataFolha_AdQ = DataFolha_PdAdQ AND CodProvDesc_PdAdQ IN(" & Rubicas & ")
   UNION ALL   
      SELECT 'Decimoterceiro' AS tipoCalc, NumCapRH_DTer AS NumCapRh, DataFolha_DTer AS DataFolha, CodProvDesc_PDDTer AS CodProvDesc FROM DecimoTerceiro
         LEFT JOIN ProvDescDTer ON NumCapRH_DTer = NumCapRH_PDDTer AND DataFolha_DTer = DataFolha_PDDTer AND CodProvDesc_PDDTer IN(" & Rubicas & ")
      WHERE  MONTH(DecimoTerceiro.DataFolha_DTer) <> 12 
   UNION ALL
      SELECT 'Ferias' AS tipoCalc, NumCapRH_Fer AS NumCapRh, DataFolha_PDFer AS DataFolha, CodProvDesc_PDFer AS CodProvDesc  FROM Ferias 
         LEFT JOIN ProvDescFerias ON NumCapRH_Fer = NumCapRH_PDFer AND DataAnoAq_Fer = DataAnoAq_PDFer AND NumFer_Fer = NumFer_PDFer AND CalculoUmTerco_Fer = 0 AND CodProvDesc_PDFer IN(" & Rubicas & ")
   UNION ALL 
      SELECT 'Rescisao' AS tipoCalc, NumCapRH_Res AS NumCapRh, DataSefip_Res AS DataFolha, CodProvDesc_PdRes AS CodProvDesc  FROM Rescisao 
         LEFT JOIN  ProvDescRescisao ON NumCapRH_Res = NumCapRH_PdRes AND Num_Res = NumRes_PdRes AND CodProvDesc_PdRes IN(" & Rubicas & ") 
) AS tabCalculos 
WHERE NumCapRh = " & NumCapRh & "
AND CodProvDesc IS NULL
AND NOT EXISTS(   
   SELECT 1 FROM MovFunc 
      INNER JOIN MotivoLic ON Num_MotL = Num_MovF AND (DecTerc_MotL = 1 OR DescontaFerias_MotL = 1)
   WHERE MovFunc.CodProvDesc_MovF = 170
      AND MovFunc.NumCapRH_MovF = tabCalculos.NumCapRh
      AND MovFunc.MesMov_MovF = tabCalculos.DataFolha 
      AND (DAY(DATEADD(DD, -DAY(DATEADD(M, 1, MesMov_MovF)), DATEADD(M, 1, MesMov_MovF))) - MovFunc.Qtde_MovF) < 15) "

                ' The NOT EXISTS clause drops a calculation month that has a rubric-170 movement
                ' linked to a licence reason flagged DecTerc_MotL or DescontaFerias_MotL. The
                ' movement must also leave fewer than 15 days once Qtde_MovF is subtracted from
                ' the number of days in that month. The nested DATEADD/DAY expression yields the
                ' last day of MesMov_MovF's month. For example, in a 30-day month, Qtde 20 gives
                ' 10 and the month is excluded, while Qtde 10 gives 20 and it is kept.
                rstValida = repCalc.LoadSqlRecordset(strSql)

                ' Any remaining row is enough. The rows themselves are not inspected.
                If Not rstValida.EOF Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Throw
            End Try
        End Using
        Return False

    End Function

    ''' <summary>
    ''' Sums Valor and Qtde of the given rubrics for one employee between the two dates, both
    ''' inclusive. The result has one row per (MesFolha, Tipo). Tipo 1 comes from ProvDescCalc, 0
    ''' from ProvDescCalcMes and 2 from termination rubrics. For example, two ProvDescCalc rows of
    ''' 100 and 50 in the same month return a single Tipo 1 row with Valor_PDC 150. The loaded
    ''' repository is returned undisposed, so the caller owns it.
    ''' </summary>
    Public Function RetornaValorRubricaCalculadaNoMes(NumCapRH As Integer, dtmDataFolhaInicio As Date, dtmDataFolhaFinal As Date, strCodProvDesc As String) As Talledex.UAU.Repositorio.ProvDescCalc
        Try
            Dim repPDC As New ProvDescCalc
            Dim strSQL As StringBuilder = New StringBuilder
            ' Normalised once and reused in all three IN clauses. A malformed code throws here,
            ' before any SQL is built.
            strCodProvDesc = MontarListaCodigosNumericos(strCodProvDesc)

            With strSQL
                .AppendLine("SELECT SUM(Valor_PDC) AS Valor_PDC, Tipo, SUM(Qtde) AS Qtde, MesFolha")
                .AppendLine("FROM(")
                .AppendLine("       SELECT Valor_PDC, 1 AS Tipo, DataFolha_PDC AS MesFolha, Qtde_PDC AS Qtde")
                .AppendLine("         FROM ProvDescCalc")
                .AppendLine(String.Format("        WHERE NumCapRH_PDC    = {0}", NumCapRH))
                .AppendLine(String.Format("          AND DataFolha_PDC   BETWEEN {0}", FormatarDataBD(dtmDataFolhaInicio)))
                .AppendLine(String.Format("                                  AND {0}", FormatarDataBD(dtmDataFolhaFinal)))
                .AppendLine(String.Format("          AND CodProvDesc_PDC IN({0})", strCodProvDesc))
                .AppendLine("     UNION ALL")
                .AppendLine("       SELECT Valor_PDCM AS Valor_PDC, 0 AS Tipo, DataFolha_PDCM AS MesFolha, Qtde_PDCM AS Qtde")
                .AppendLine("         FROM ProvDescCalcMes")
                .AppendLine(String.Format("       WHERE NumCapRH_PDCM    = {0}", NumCapRH))
                .AppendLine(String.Format("         AND DataFolha_PDCM   BETWEEN {0}", FormatarDataBD(dtmDataFolhaInicio)))
                .AppendLine(String.Format("                                  AND {0}", FormatarDataBD(dtmDataFolhaFinal)))
                .AppendLine(String.Format("         AND CodProvDesc_PDCM IN({0})", strCodProvDesc))
                .AppendLine("     UNION ALL")
                ' Termination rows have no payroll date of their own. The expression produced from
                ' DataSefip_Res stands in as MesFolha here and is also used in the BETWEEN filter,
                ' so filtering and grouping both use the same value.
                .AppendLine(String.Format("      SELECT Valor_PdRes AS Valor_PDC, 2 AS Tipo, {0} AS MesFolha, Qtde_PdRes AS Qtde", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataSefip_Res")))
                .AppendLine("            FROM ProvDescRescisao")
                .AppendLine("      INNER JOIN Rescisao")
                .AppendLine("              ON ProvDescRescisao.NumRes_PdRes   = Rescisao.Num_Res")
                .AppendLine("             AND ProvDescRescisao.NumCapRH_PdRes = Rescisao.NumCapRH_Res")
                .AppendLine(String.Format("          WHERE NumCapRH_PdRes    = {0}", NumCapRH))
                .AppendLine(String.Format("            AND {0} BETWEEN {1}", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataSefip_Res"), FormatarDataBD(dtmDataFolhaInicio)))
                .AppendLine(String.Format("                                                                                          AND {0}", FormatarDataBD(dtmDataFolhaFinal)))
                .AppendLine(String.Format("            AND CodProvDesc_PdRes IN({0})", strCodProvDesc))
                ' Grouping by Tipo as well as by month keeps the three sources apart even when
                ' they fall in the same month.
                .AppendLine("      )AS TAB GROUP BY MesFolha, Tipo")
            End With

            repPDC.LoadFromSqlRepository(strSQL.ToString())
            Return repPDC

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o código da rubrica desc_dias_menos_afastamento de acordo com o tipo de salario.
    ''' </summary>
    ''' <param name="tipoSalario">Tipo de salário do funcionário.</param>
    ''' <param name="estagiario">Indica se é o Estágiario ou não.</param>
    ''' <returns>Código da rubrica desc_dias_menos_afastamento.</returns>
    Public Function RetornaCodRubricaAfastamentoPorTipoSalario(tipoSalario As Integer, Optional estagiario As Boolean = False) As Integer
        ' The estagiario flag takes precedence, so tipoSalario is ignored when it is True.
        Try
            Dim rubrica As New EnProventoDesconto
            Dim codRubrica As Integer
            If estagiario Then
                codRubrica = rubrica.RemuneracaoDiasAfastamentoEstagiario.Codigo
            Else
                ' Integer tipoSalario is compared with the EnTipoSalario members. Only the five
                ' listed types assign a code.
                Select Case tipoSalario
                    Case EnTipoSalario.Mensalista
                        codRubrica = rubrica.RemuneracaoDiasAfastamentoMensalista.Codigo
                        Exit Select
                    Case EnTipoSalario.Horista
                        codRubrica = rubrica.RemuneracaoDiasAfastamentoHorista.Codigo
                        Exit Select
                    Case EnTipoSalario.ProLabore
                        codRubrica = rubrica.RemuneracaoDiasAfastamentoProlabore.Codigo
                        Exit Select
                    Case EnTipoSalario.RPA
                        codRubrica = rubrica.RemuneracaoDiasAfastamentoRPA.Codigo
                        Exit Select
                    Case EnTipoSalario.Tarefeiro
                        codRubrica = rubrica.RemuneracaoDiasAfastamentoTarefa.Codigo
                        Exit Select
                    ' An unlisted salary type leaves codRubrica at its Integer default, so the
                    ' function returns 0.
                    Case Else
                End Select
            End If
            Return codRubrica
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Monta consulta com todos os cálculos prevendo o Código e Data Prevista.
    ''' </summary>
    ''' <param name="dataVigencia">Data da verigência.</param>
    ''' <param name="dataVigenciaPosterior">Data opcional. Enviar data de acordo com o fechamento seguinte. Povenientes de SPS_CONSULTACALCULOBETWEENDATA</param>
    ''' <returns>Retorna uma string da consulta.</returns>
    Public Function ConsultaCalculosPorDataPrevistaPgto(dataVigencia As Date, Optional ByVal dataVigenciaPosterior As Date = Nothing) As String

        ' Only returns SQL text and never runs it. Each of the six calculation tables contributes
        ' its employee number and a value derived from its DataPrevistaPgto column. Dates on or
        ' after dataVigencia are kept, and dates before dataVigenciaPosterior are kept only when
        ' that argument is given.
        Dim strSQL As New StringBuilder
        ' An omitted Date argument is Nothing, which equals Date.MinValue. In that case
        ' faznabetween is False and every branch gets only the lower bound.
        Dim faznabetween As Boolean = dataVigenciaPosterior > Date.MinValue

        With strSQL
            .AppendLine("SELECT NumCap, DataPrevista FROM ( ")

            .AppendLine(String.Format(" SELECT NumCapRH_AdQ AS NumCap, {0} As DataPrevista FROM AdiantamentoQuinz ", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataPrevistaPgto_AdQ", False)))
            .AppendLine(String.Format("   WHERE DataPrevistaPgto_AdQ >= {0}", FormatarDataBD(dataVigencia, False)))
            If faznabetween Then
                .AppendLine(String.Format("   AND DataPrevistaPgto_AdQ < {0}", FormatarDataBD(dataVigenciaPosterior, False)))
            End If

            .AppendLine(" UNION ALL")
            .AppendLine(String.Format(" SELECT NumCapRH_Cal AS NumCap, {0} AS DataPrevista FROM Calculo ", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataPrevistaPgto_Cal", False)))
            .AppendLine(String.Format("   WHERE DataPrevistaPgto_Cal >= {0}", FormatarDataBD(dataVigencia, False)))
            If faznabetween Then
                .AppendLine(String.Format("   AND DataPrevistaPgto_Cal < {0}", FormatarDataBD(dataVigenciaPosterior, False)))
            End If

            .AppendLine(" UNION ALL")
            .AppendLine(String.Format(" SELECT NumCapRH_CalM AS NumCap, {0} AS DataPrevista FROM CalculoMes ", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataPrevistaPgto_CalM", False)))
            .AppendLine(String.Format("   WHERE DataPrevistaPgto_CalM >= {0}", FormatarDataBD(dataVigencia, False)))
            If faznabetween Then
                .AppendLine(String.Format("   AND DataPrevistaPgto_CalM < {0}", FormatarDataBD(dataVigenciaPosterior, False)))
            End If

            .AppendLine(" UNION ALL")
            .AppendLine(String.Format(" SELECT NumCapRH_DTer AS NumCap, {0} AS DataPrevista FROM DecimoTerceiro ", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataPrevistaPgto_Dter", False)))
            .AppendLine(String.Format("   WHERE DataPrevistaPgto_Dter >= {0}", FormatarDataBD(dataVigencia, False)))
            If faznabetween Then
                .AppendLine(String.Format("   AND DataPrevistaPgto_Dter < {0}", FormatarDataBD(dataVigenciaPosterior, False)))
            End If

            .AppendLine(" UNION ALL")
            .AppendLine(String.Format(" SELECT NumCapRH_Fer AS NumCap, {0} AS DataPrevista FROM Ferias ", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataPrevistaPgto_Fer", False)))
            .AppendLine(String.Format("   WHERE DataPrevistaPgto_Fer >= {0}", FormatarDataBD(dataVigencia, False)))
            If faznabetween Then
                .AppendLine(String.Format("   AND DataPrevistaPgto_Fer < {0}", FormatarDataBD(dataVigenciaPosterior, False)))
            End If

            .AppendLine(" UNION ALL")
            .AppendLine(String.Format(" SELECT NumCapRH_Res AS NumCap, {0} AS DataPrevista FROM Rescisao ", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataPrevistaPgto_Res", False)))
            .AppendLine(String.Format("   WHERE DataPrevistaPgto_Res >= {0}", FormatarDataBD(dataVigencia, False)))
            If faznabetween Then
                ' Append, not AppendLine, is used for the last bound. The closing ") AS Calculos"
                ' then follows on the same line, which is still valid SQL.
                .Append(String.Format("   AND DataPrevistaPgto_Res < {0}", FormatarDataBD(dataVigenciaPosterior, False)))
            End If

            .AppendLine(") AS Calculos")
            ' The GROUP BY collapses duplicate (NumCap, DataPrevista) pairs produced across the
            ' six sources.
            .Append("GROUP BY NumCap, DataPrevista")
        End With

        Return strSQL.ToString()

    End Function

    ''' <summary>
    ''' Retorna a última DataPrevista dos cálculos
    ''' </summary>
    ''' <param name="numCapRh">CapacitacaoRH.</param>
    ''' <param name="dataOcorrencia">Data Vigência.</param>
    ''' <returns>Data fornecida caso não exista cálculo com datas futura.</returns>
    Public Function RetornarUltimaDataPrevistaDosCalculos(numCapRh As Integer, dataOcorrencia As Date) As Date

        ' Wraps the ConsultaCalculosPorDataPrevistaPgto query as a derived table. The lower bound
        ' is the value MetodosGerais.RetornaInicioFimMes returns for InicioMes of dataOcorrencia,
        ' and no upper bound is given. The outer query keeps only numCapRh and takes the greatest
        ' DataPrevista.
        Dim strSql As New StringBuilder

        With strSql
            .AppendLine("SELECT NumCap, MAX(DataPrevista) AS MAXDataPrevista FROM ( ")
            .AppendLine(String.Format("{0}", ConsultaCalculosPorDataPrevistaPgto(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataOcorrencia))))
            .AppendLine(") AS CalculosAgrupados ")
            .AppendLine(String.Format("WHERE NumCap = {0}", numCapRh))
            .Append("GROUP BY NumCap")
        End With

        ' The Using block disposes the repository both on the early return and when no row is
        ' found.
        Using repCalc As New Calculo
            repCalc.LoadFromSqlRepository(strSql.ToString)

            ' With no matching calculation the method falls through to the fixed literal date
            ' below, not to dataOcorrencia. Callers comparing the result must therefore expect
            ' that sentinel.
            If repCalc.RowCount > 0 Then
                Return repCalc.GetColumn("MAXDataPrevista")
            End If

        End Using

        ' Nunca irá vigorar pois muitos tem seus cadastros idenantes à data inicial.
        Return #1/1/1900#

    End Function

    ''' <summary>
    ''' Returns SQL text for distinct employees (Funcionario_CapRH = 1) that appear in VwRubricas.
    ''' The list is limited to company/work pairs that are assigned to the current UAU user in
    ''' ObrUsr, have status_obr below 1 or equal to 3, and are present in the list empObraSel that
    ''' fn_ListEmpObr splits on ','. Department, position and function are left-joined, so an
    ''' employee missing them still appears with NULLs.
    ''' </summary>
    Public Function SelecionarFuncionariosComCalculo(empObraSel As String) As String
        Try
            Dim strSQL As New StringBuilder
            ' Single quotes in the user name and in empObraSel are doubled before each is placed
            ' inside a quoted SQL literal, so a quote in either value cannot end the string early.
            strSQL.AppendLine(String.Format(" 
                 SELECT DISTINCT Pessoas.cod_pes 
                            ,Pessoas.nome_pes 
                            ,VwRubricas.Empresa AS Empresa_Pes 
                            ,VwRubricas.Obra AS Obra_Pes 
                            ,Empresas.Desc_emp 
                            ,Obras.descr_obr  
                            ,CapacitacaoRH.Num_CapRH 
                            ,CapacitacaoRH.TipoSal_CapRh 
                            ,CapacitacaoRH.dtAdimissao_CapRH 
                            ,CapacitacaoRH.CodSitF_CapRH 
                            ,Departamentos.Cod_cad AS CodDepart_Pes 
                            ,Departamentos.Descr_cad AS DescDepart_Pes 
                            ,CapacitacaoRH.MatFunc_CapRh 
                            ,CapacitacaoRH.NumFunc_CapRh 
                            ,Funcao.Descricao_Func 
                            ,Cargos.Cod_cad AS CodCargos 
                            ,Cargos.Descr_cad AS DescCargos_Pes 
                 FROM CapacitacaoRH 
                 INNER JOIN VwRubricas 
                         ON VwRubricas.NumCapRh = CapacitacaoRH.Num_CapRH
                 INNER JOIN Pessoas 
                         ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH 
                 INNER JOIN Empresas 
                         ON Empresas.Codigo_emp = VwRubricas.Empresa 
                 INNER JOIN Obras 
                         ON Obras.Empresa_obr = VwRubricas.Empresa 
                        AND Obras.cod_obr = VwRubricas.Obra 
                 INNER JOIN ObrUsr 
                         ON Empresas.Codigo_emp = ObrUsr.emp_uo AND Obras.Cod_Obr = ObrUsr.Obr_uo 
                        AND ObrUsr.usr_uo = '{0}' 
                        AND (Obras.status_obr < 1 OR Obras.status_obr = 3) 
                 INNER JOIN (SELECT * FROM fn_ListEmpObr('{1}', ',')) EmpObr 
                         ON VwRubricas.Empresa = EmpObr.Empresa 
                        AND VwRubricas.Obra    = EmpObr.Obra  
                  LEFT JOIN Departamentos 
                         ON CapacitacaoRH.codDep_CapRH = Departamentos.Cod_cad 
                  LEFT JOIN Cargos 
                         ON Cargos.Cod_cad = CapacitacaoRH.CodCargo_CapRh 
                  LEFT JOIN Funcao 
                         ON Funcao.Num_Func = CapacitacaoRH.NumFunc_CapRh 
                      WHERE CapacitacaoRH.Funcionario_CapRH = 1", Replace(Talledex.UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, "'", "''"), Replace(empObraSel, "'", "''")))

            Return strSQL.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
