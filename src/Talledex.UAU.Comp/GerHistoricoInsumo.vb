' Builds SQL Server query text for the purchase-price history of an input item, runs it through
' SqlClientEntity and returns the recordsets. The desktop path goes from
' MontaConsultaHistoricoInsumo to consultaHistoricoInsumo. The mobile path works in four steps: it
' turns the filter flags into WHERE fragments, picks a date window with RetornaPeriodoInicial,
' wraps the open query from MontaConsultaHistoricoInsumoMob, and groups the result with the
' CamposConsulta, CamposGroupBy and CamposOrderBy fragments. Both history queries apply the same
' work-site permission check for the logged user, driven by a ConfigGerais setting. The statistics
' methods turn a confidence level into a z value through InversaNormal and embed it in SQL that
' computes the deviation, the interval and the projected price bounds for each item.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text

''' <summary>
''' Registered for COM; methods marked ComVisible(False) further down are left out of the COM
''' interface.
''' </summary>
<ComClass()>
Public Class GerHistoricoInsumo
    Implements IDisposable
    ''' <summary>
    ''' Column names of vwHistoricoItensDeCompra used only by the optional company, work-site and
    ''' supplier filters built in ConsultarHistoricoPrecoItensMobile.
    ''' </summary>
    Const CampoEmpresa As String = "Codigo_Emp"
    Const CampoObra As String = "Obra_Simc"
    Const CampoFornecedor As String = "CodForn_Simc"
    ''' <summary>
    ''' Format of the mobile period bounds, which are written as quoted literals into the BETWEEN
    ''' filter on Data_item.
    ''' </summary>
    Const MascaraData As String = "yyyy-MM-dd"
    ''' <summary>
    ''' Returns SQL text only. An inner derived table TAB holds the filtered history, and the outer
    ''' query can add a month join, a quotation filter and ordering. Dates are read first as
    ''' dd/MM/yyyy in the invariant culture, then with the current culture. If either date fails
    ''' both parses, the month join is left out, but the MaxCotacao filter is still added.
    ''' </summary>
    Function MontaConsultaHistoricoInsumo(codigoInsumo As String, naoMostraInsumoSemCotacao As Boolean, dataInicial As String, dataFinal As String, ordenar As Boolean, usuarioLogado As String) As String
        Dim sbResult As New StringBuilder
        Dim sbResultMeses As New StringBuilder("")
        Dim dataIni As Date
        Dim dataFim As Date
        With sbResult
            .AppendLine(" SELECT * ")
            .AppendLine(" FROM   ( ")
            ' OcpAcordoCorp is 1 when NumAc_Ocp is present and nonzero, and 0 when it is null or
            ' zero.
            .AppendLine("            SELECT vwHistoricoItensDeCompra.*, CASE WHEN (ISNULL(NumAc_Ocp,0)) = 0 THEN 0 ELSE 1 END AS OcpAcordoCorp ")
            .AppendLine("            FROM   vwHistoricoItensDeCompra ")
            ' Verifica o usuário da obra, quando parametrizado nas configurações gerais
            .AppendLine(" LEFT JOIN ObrUsr ")
            .AppendLine(" On ObrUsr.Emp_uo = vwHistoricoItensDeCompra.Codigo_Emp ")
            .AppendLine(" And ObrUsr.Obr_uo = vwHistoricoItensDeCompra.Obra_Simc ")
            ' Single quotes in the user name are doubled so the value stays inside its SQL string
            ' literal.
            .AppendLine(" And ObrUsr.Usr_uo = '" & Replace(usuarioLogado, "'", "''") & "'")
            ' OUTER APPLY keeps every history row even when no such setting row exists, in which
            ' case Valor_cfg is NULL and is treated as 'Nao' below.
            .AppendLine(" OUTER APPLY(SELECT Valor_cfg FROM ConfigGerais WHERE Configuracao_cfg = 'WPermissaoObrasVisualizarProcHistPrecos') AS ConfigUtilizarPermissaoObra ")

            ' An empty item code produces WHERE 0 = 1, so the query keeps its shape and columns
            ' but returns no rows.
            If codigoInsumo <> "" Then
                .AppendLine("           WHERE (CodInsProc_Item = '" & Replace(codigoInsumo, "'", "''") & "') and Data_item IS NOT NULL")
            Else
                .AppendLine("           WHERE 0 = 1 and Data_item IS NOT NULL")
            End If

            ' A row passes when the setting is 'Sim' and the LEFT JOIN found the user linked to
            ' that company and work site, or when the setting is missing or 'Nao'. Any other
            ' setting value excludes every row.
            .AppendLine(" AND ((ConfigUtilizarPermissaoObra.Valor_cfg = 'Sim' AND ObrUsr.Obr_uo IS NOT NULL) OR ISNULL(ConfigUtilizarPermissaoObra.Valor_cfg,'Nao') = 'Nao') ")
            .AppendLine("       ) AS TAB")

            ' The month join and the MaxCotacao filter refer to alias TAB, so they must come after
            ' the closing ") AS TAB".
            If naoMostraInsumoSemCotacao = True Then
                If (Date.TryParseExact(dataInicial, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dataIni) OrElse Date.TryParse(dataInicial, dataIni)) AndAlso
                   (Date.TryParseExact(dataFinal, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dataFim) OrElse Date.TryParse(dataFinal, dataFim)) Then

                    sbResultMeses.Append("'" & dataIni.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & ",")
                    ' Loop count is the number of whole calendar months between the two dates,
                    ' ignoring days. For a start in November and an end in February of the next
                    ' year it is (2 - 11) + 12 * 1 = 3, giving four dates including the start. An
                    ' end month earlier than the start month gives no iterations, leaving only the
                    ' start date.
                    For i As Integer = 1 To (dataFim.Month - dataIni.Month) + (12 * (dataFim.Year - dataIni.Year))
                        sbResultMeses.Append(dataIni.AddMonths(i).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & ",")
                    Next
                    Dim stringMeses As String = sbResultMeses.ToString.Trim()
                    ' Drops the trailing comma left by the last Append.
                    sbResultMeses = New StringBuilder(stringMeses.Remove(stringMeses.Length - 1))
                    sbResultMeses.Append("'")
                    ' StringBuilder.Replace strips the quotes added on the lines above, so
                    ' FN_LISTDATA receives the comma-separated MM/dd/yyyy list wrapped only in the
                    ' quotes written here.
                    .AppendLine("INNER JOIN(SELECT Data FROM FN_LISTDATA ('" & sbResultMeses.Replace("'", "").ToString & "')) AS Datas ")
                    ' Each quotation date is reduced to the first day of its month, built as
                    ' month/01/year text and cast to DATETIME, before it is compared with the
                    ' listed dates.
                    .AppendLine("  ON Datas.Data = CAST(CAST(MONTH(TAB.Data_cot) AS VARCHAR )+'/01/'+CAST(YEAR(TAB.Data_cot) AS VARCHAR ) AS DATETIME)")
                End If

                ' Applied whenever the flag is set, whether or not the date join was added.
                .AppendLine(" WHERE TAB.MaxCotacao > 0 ")
            End If
            If (ordenar = True) Then
                .AppendLine(" ORDER BY Data_cot DESC")
            End If

        End With

        Return sbResult.ToString
    End Function

    ''' <summary>
    ''' Formats both dates as dd/MM/yyyy in the invariant culture so the exact parse in
    ''' MontaConsultaHistoricoInsumo succeeds. The flag is passed straight through as
    ''' naoMostraInsumoSemCotacao, so True turns on the quotation filter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Function consultaHistoricoInsumo(codigoInsumo As String, mostraInsumoSemCotacao As Boolean, dataInicial As Date, dataFinal As Date, ordenar As Boolean, usuarioLogado As String) As Talledex.UAU.DAL.UAUrecordset
        Dim sqlClient As New SqlClientEntity

        Return sqlClient.LoadSqlRecordset(MontaConsultaHistoricoInsumo(codigoInsumo, mostraInsumoSemCotacao, dataInicial.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture), dataFinal.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture), ordenar, usuarioLogado))
    End Function

    ''' <summary>
    ''' Turns the two Se flags into WHERE fragments; an empty fragment means no filter on that
    ''' column. Example: SePorObra with company 1 and work site A01 yields " Codigo_Emp = 1 AND
    ''' Obra_Simc = 'A01' ". The integer codes are inserted unquoted and the work-site code has its
    ''' quotes doubled.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Function ConsultarHistoricoPrecoItensMobile(CodigoEmpresa As Integer, CodigoObra As String, CodigoFornecedor As Integer, CodigoInsumo As String, PeriodoBusca As Byte, SePorFornecedor As Boolean, SePorObra As Boolean, usuarioLogado As String) As Talledex.UAU.DAL.UAUrecordset

        Dim rs As Talledex.UAU.DAL.UAUrecordset

        Try
            Dim FiltroObra As String = String.Empty
            Dim FiltroFornecedor As String = String.Empty

            If SePorObra Then
                FiltroObra = String.Format(" {0} = {1} AND {2} = '{3}' ", CampoEmpresa, CodigoEmpresa, CampoObra, Replace(CodigoObra, "'", "''"))
            End If

            If SePorFornecedor Then
                FiltroFornecedor = String.Format(" {0} = {1} ", CampoFornecedor, CodigoFornecedor)
            End If

            ' The fragments are later joined to the date filter with AND, so each must be a
            ' complete boolean expression with no leading AND.
            rs = RetornaDadosConsultaHistoricoItens(CodigoInsumo, PeriodoBusca, FiltroFornecedor, FiltroObra, usuarioLogado)

        Catch ex As Exception
            ' Rethrow keeps the original stack trace; nothing is wrapped or cleaned up here.
            Throw
        End Try

        Return rs

    End Function

    ''' <summary>
    ''' Executes the same SQL that QueryConsultaHistoricoItens returns as text, so changes to one
    ''' must be mirrored in the other.
    ''' </summary>
    Private Function RetornaDadosConsultaHistoricoItens(CodigoInsumo As String, PeriodoBusca As Byte, FiltroFornecedor As String, FiltroObra As String, usuarioLogado As String) As Talledex.UAU.DAL.UAUrecordset

        Dim rs As Talledex.UAU.DAL.UAUrecordset

        Try

            Dim sqlClient As New SqlClientEntity
            Dim consulta As String
            Dim PeriodoInicial As String
            Dim PeriodoFinal As String
            Dim Filtro As String = String.Empty

            ' The window ends at the current date, from the server clock of this process, and
            ' starts at the date chosen by PeriodoBusca.
            PeriodoFinal = Date.Now().ToString(MascaraData)
            PeriodoInicial = RetornaPeriodoInicial(PeriodoBusca)

            ' Passing False for the quotation and ordering flags means only the base history query
            ' is produced; ordering comes from CamposOrderBy instead.
            consulta = MontaConsultaHistoricoInsumoMob(CodigoInsumo, False, PeriodoInicial, PeriodoFinal, False, usuarioLogado)

            ' Filters on Data_item of the wrapped query, whose alias must be TABELA to match the
            ' column fragments.
            Filtro = String.Format(" WHERE  TABELA.Data_item BETWEEN '{0}' AND '{1}' ", PeriodoInicial, PeriodoFinal)

            If FiltroFornecedor <> String.Empty Then
                Filtro = String.Format("{0} AND {1} ", Filtro, FiltroFornecedor)
            End If

            If FiltroObra <> String.Empty Then
                Filtro = String.Format("{0} AND {1} ", Filtro, FiltroObra)
            End If

            ' Final shape: SELECT fields FROM ( history ) AS TABELA WHERE period [AND supplier]
            ' [AND work site] GROUP BY ... ORDER BY Data_item.
            consulta = String.Format("SELECT {0} FROM ( {1} ) AS TABELA {2} GROUP BY {3} ORDER BY {4}", CamposConsulta, consulta, Filtro, CamposGroupBy, CamposOrderBy)

            rs = sqlClient.LoadSqlRecordset(consulta)

        Catch ex As Exception
            Throw
        End Try

        Return rs

    End Function
    ''' <summary>
    ''' Builds the same text as RetornaDadosConsultaHistoricoItens without running it.
    ''' </summary>
    Public Function QueryConsultaHistoricoItens(CodigoInsumo As String, PeriodoBusca As Byte, FiltroFornecedor As String, FiltroObra As String, usuarioLogado As String) As String
        Dim consulta As String
        Try

            Dim PeriodoInicial As String
            Dim PeriodoFinal As String
            Dim Filtro As String = String.Empty

            PeriodoFinal = Date.Now().ToString(MascaraData)
            PeriodoInicial = RetornaPeriodoInicial(PeriodoBusca)

            consulta = MontaConsultaHistoricoInsumoMob(CodigoInsumo, False, PeriodoInicial, PeriodoFinal, False, usuarioLogado)

            Filtro = String.Format(" WHERE  TABELA.Data_item BETWEEN '{0}' AND '{1}' ", PeriodoInicial, PeriodoFinal)

            If FiltroFornecedor <> String.Empty Then
                Filtro = String.Format("{0} AND {1} ", Filtro, FiltroFornecedor)
            End If

            If FiltroObra <> String.Empty Then
                Filtro = String.Format("{0} AND {1} ", Filtro, FiltroObra)
            End If

            consulta = String.Format("SELECT {0} FROM ( {1} ) AS TABELA {2} GROUP BY {3} ORDER BY {4}", CamposConsulta, consulta, Filtro, CamposGroupBy, CamposOrderBy)

        Catch ex As Exception
            Throw
        End Try

        Return consulta

    End Function
    ''' <summary>
    ''' Same history query as MontaConsultaHistoricoInsumo, but without the outer SELECT wrapper and
    ''' with month and year columns added, so callers can embed it as a derived table. Both callers
    ''' in this class pass False for the quotation and ordering flags.
    ''' </summary>
    Public Function MontaConsultaHistoricoInsumoMob(codigoInsumo As String, naoMostraInsumoSemCotacao As Boolean, dataInicial As String, dataFinal As String, ordenar As Boolean, usuarioLogado As String) As String
        Dim sbResult As New StringBuilder
        Dim sbResultMeses As New StringBuilder("")
        Dim dataIni As Date
        Dim dataFim As Date
        With sbResult
            ' Mes and Ano come from Data_item and precede all the view's columns.
            .AppendLine("            SELECT MONTH(vwHistoricoItensDeCompra.Data_item)[Mes],   ")
            .AppendLine("                   YEAR(vwHistoricoItensDeCompra.Data_item)[Ano] , * ")
            .AppendLine("            FROM   vwHistoricoItensDeCompra ")
            ' Verifica o usuário da obra, quando parametrizado nas configurações gerais
            .AppendLine(" LEFT JOIN ObrUsr ")
            .AppendLine(" On ObrUsr.Emp_uo = vwHistoricoItensDeCompra.Codigo_Emp ")
            .AppendLine(" And ObrUsr.Obr_uo = vwHistoricoItensDeCompra.Obra_Simc ")
            .AppendLine(" And ObrUsr.Usr_uo = '" & Replace(usuarioLogado, "'", "''") & "'")
            .AppendLine(" OUTER APPLY(SELECT Valor_cfg FROM ConfigGerais WHERE Configuracao_cfg = 'WPermissaoObrasVisualizarProcHistPrecos') AS ConfigUtilizarPermissaoObra ")

            If codigoInsumo <> "" Then
                .AppendLine("           WHERE (CodInsProc_Item = '" & Replace(codigoInsumo, "'", "''") & "') and Data_item IS NOT NULL")
            Else
                .AppendLine("           WHERE 0 = 1 and Data_item IS NOT NULL")
            End If

            .AppendLine(" AND ((ConfigUtilizarPermissaoObra.Valor_cfg = 'Sim' AND ObrUsr.Obr_uo IS NOT NULL) OR ISNULL(ConfigUtilizarPermissaoObra.Valor_cfg,'Nao') = 'Nao') ")

            ' Parse results are not checked here, unlike in MontaConsultaHistoricoInsumo, and both
            ' strings must be non-empty to enter the month block.
            If naoMostraInsumoSemCotacao = True Then
                If (dataInicial <> "") And (dataFinal <> "") Then
                    Date.TryParseExact(dataInicial, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dataIni)
                    Date.TryParseExact(dataFinal, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dataFim)

                    sbResultMeses.Append("'" & dataIni.ToString("MM/dd/yyyy") & ",")
                    For i As Integer = 1 To (dataFim.Month - dataIni.Month) + (12 * (dataFim.Year - dataIni.Year))
                        sbResultMeses.Append(dataIni.AddMonths(i).ToString("MM/dd/yyyy") & ",")
                    Next
                    Dim stringMeses As String = sbResultMeses.ToString.Trim()
                    sbResultMeses = New StringBuilder(stringMeses.Remove(stringMeses.Length - 1))
                    sbResultMeses.Append("'")
                    .AppendLine("INNER JOIN(SELECT Data FROM FN_LISTDATA ('" & sbResultMeses.Replace("'", "").ToString & "')) AS Datas ")
                    .AppendLine("  ON Datas.Data = CAST(CAST(MONTH(TAB.Data_cot) AS VARCHAR )+'/01/'+CAST(YEAR(TAB.Data_cot) AS VARCHAR ) AS DATETIME)")
                End If

                .AppendLine(" WHERE TAB.MaxCotacao > 0 ")
            End If
            If (ordenar = True) Then
                .AppendLine(" ORDER BY Data_cot DESC")
            End If

        End With

        Return sbResult.ToString
    End Function

    ''' <summary>
    ''' Converts a percentage confidence level into the two-sided z value. For 95, cl = (1 + 0.95) /
    ''' 2 = 0.975, which falls in the central branch of InversaNormal and gives about 1.96.
    ''' </summary>
    Private Function RetornaValorZNivelConfiancaPreco(nivelConfianca As Double) As Double

        Dim result As Double
        Dim cl As Double

        Try

            ' Capping at 99.9999 keeps cl below 1, so the upper-tail branch never takes the
            ' logarithm of zero.
            nivelConfianca = Math.Min(nivelConfianca, 99.9999)

            'Nivel de confiança. Exemplo: 0,975 para IC de 95% 
            cl = (1 + (nivelConfianca / 100)) / 2

            result = InversaNormal(cl)

        Catch ex As Exception
            Throw
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Piecewise rational approximation of the inverse standard normal distribution. The two tail
    ''' regions use t = sqrt(-2 ln q), and the central region uses a polynomial ratio in (p - 0.5)².
    ''' p must lie strictly between 0 and 1 for the logarithms.
    ''' </summary>
    Private Function InversaNormal(p As Double) As Double
        'Processo normal inverso. 

        Dim t As Double
        Dim x As Double

        ' The lower and upper cutoffs sum to 1, so the two tail branches mirror each other.
        If p < 0.02425 Then

            t = System.Math.Sqrt(-2 * System.Math.Log(p))
            x = (((((-0.007784894002430293 * t -
               0.3223964580411365) * t -
            2.400758277161838) * t -
           2.549732539343734) * t +
         4.374664141464968) * t +
        2.938163982698783) /
       ((((0.007784695709041462 * t +
          0.3224671290700398) * t +
       2.445134137142996) * t +
      3.754408661907416) * t + 1)

        ElseIf p > 0.97575 Then
            ' Uses 1 - p and negates the lower-tail formula, giving a positive result for p close
            ' to 1.
            t = Math.Sqrt(-2 * Math.Log(1 - p))
            x = -(((((-0.007784894002430293 * t -
            0.3223964580411365) * t -
            2.400758277161838) * t -
           2.549732539343734) * t +
         4.374664141464968) * t +
         2.938163982698783) /
       ((((0.007784695709041462 * t +
          0.3224671290700398) * t +
       2.445134137142996) * t +
      3.754408661907416) * t + 1)
        Else
            ' Central region: centering on 0.5 makes p = 0.5 return exactly 0.
            t = p - 0.5
            Dim t2 As Double = t * t
            x = (((((-39.69683028665376 * t2 +
          220.9460984245205) * t2 +
       -275.9285104469687) * t2 +
      138.357751867269) * t2 +
     -30.66479806614716) * t2 +
    2.506628277459239) * t /
         (((((-54.47609879822406 * t2 +
          161.5858368580409) * t2 +
       -155.6989798598866) * t2 +
      66.80131188771972) * t2 +
     -13.28068155288572) * t2 + 1)
        End If

        Return x

    End Function
    ''' <summary>
    ''' Per-item price statistics for the items of one reference list, optionally limited by date
    ''' and by supplier state, together with the state where the lowest and highest prices were
    ''' seen. dataInicio and dataFim are inserted unquoted, so they must already be SQL literals;
    ''' empty or the text NULL skips the date filter.
    ''' </summary>
    Public Function CalculaHistoricoItemRetornandoPrecoMinimoMaximoMedio(numListaRef As Integer, nivelConfianca As Double, Optional dataInicio As String = "",
                                                                         Optional dataFim As String = "", Optional listaUFs As String = "") As Recordset
        Dim sql As New System.Text.StringBuilder
        Dim sqlClient As New SqlClientEntity
        Dim rSetResult As New Recordset

        Try

            ' Str writes the number with a period as decimal separator whatever the current
            ' culture, so the value embeds as a valid SQL numeric literal.
            Dim z As Double = RetornaValorZNivelConfiancaPreco(nivelConfianca)

            With sql
                ' Aplica o cálculo do intervalo de confiança
                .AppendLine("SELECT tabAux.*, min(UFmenor) UFmenor, min(UFmaior) UFmaior FROM(")
                ' Population standard deviation around the quantity-weighted mean: square root of
                ' the summed squared deviations divided by the row count QTDE.
                .AppendLine(" SELECT CodInsproc_item, ROUND(SQRT(SUM((Preco_Simc - Media) * (Preco_Simc - Media)) / MAX(QTDE)), 2) As DesvioPadrao,  ")
                ' Interval = deviation / sqrt(n) * z. Example: prices 10 and 20 with quantities 1
                ' and 3 give Media 17.5, deviation 5.59 and, at z 1.96, an interval of 7.75. The
                ' bounds then become 9.75 and 25.25, while PrecoMedio is the plain average, 15.
                .AppendLine("        ROUND(SQRT(SUM((Preco_Simc - Media) * (Preco_Simc - Media)) / MAX(QTDE)) / SQRT(max(qtde)) * " & Str(z) & ", 2) As IntervaloConfianca, ")
                .AppendLine("        ROUND(max(Media) - SQRT(SUM((Preco_Simc - Media) * (Preco_Simc - Media)) / MAX(QTDE)) / SQRT(MAX(qtde)) * " & Str(z) & ", 2) As ProximoPrecoMinimo, ")
                .AppendLine("        ROUND(max(Media) + SQRT(SUM((Preco_Simc - Media) * (Preco_Simc - Media)) / MAX(QTDE)) / SQRT(MAX(qtde)) * " & Str(z) & ", 2) As ProximoPrecoMaximo, ")
                .AppendLine("        MIN(Preco_Simc) As MenorPreco, MAX(Preco_Simc) As MaiorPreco, AVG(preco_simc) As PrecoMedio ")
                .AppendLine(" FROM( ")
                .AppendLine("        SELECT CodInsproc_item, Preco_Simc, ")
                ' Window sums give each row its item's mean weighted by QtdeSimu_Simc; NULLIF
                ' makes the mean NULL instead of failing when the total quantity is zero.
                .AppendLine("        SUM(Preco_Simc * QtdeSimu_Simc) OVER(PARTITION BY vwhistoricoitensdecompra.CodInsProc_Item)/NULLIF(SUM(QtdeSimu_Simc) OVER(PARTITION BY vwhistoricoitensdecompra.CodInsProc_Item), 0) Media, ")
                ' QTDE repeats the item's row count on every row, so MAX(QTDE) in the outer query
                ' reads it back after grouping.
                .AppendLine("        COUNT(*) OVER(PARTITION BY vwhistoricoitensdecompra.CodInsProc_Item) QTDE ")
                .AppendLine("        FROM vwHistoricoItensDeCompra INNER Join ItensListaPrecoReferencia On vwHistoricoItensDeCompra.CodInsProc_Item = ItensListaPrecoReferencia.CodIns_ilpr ")
                ' The state filter is repeated in the OUTER APPLY below so the reported states
                ' come from the same rows as the statistics.
                If Not String.IsNullOrEmpty(listaUFs) Then
                    .AppendLine(String.Format(" INNER JOIN dbo.fnSplit('{0}', ',', 0, NULL) TabUF ", listaUFs.Replace("'", "''")))
                    .AppendLine("          ON UF_Forn = TabUF.value COLLATE SQL_Latin1_General_CP1_CI_AI ")
                End If
                ' numListaRef is an Integer, so it is concatenated without quotes.
                .AppendLine("        WHERE ItensListaPrecoReferencia.NumLista_ilpr = " & numListaRef)
                If dataInicio <> "NULL" And dataFim <> "NULL" And dataInicio <> "" And dataFim <> "" Then
                    .AppendFormat("AND Data_item BETWEEN {0} AND {1} ", dataInicio, dataFim)
                End If
                .AppendLine(" ) As TabAux ")
                .AppendLine(" GROUP BY CodInsproc_item) AS  TabAux")
                ' For each item, history rows priced at the minimum or maximum report their state
                ' and otherwise 'Z'. The outer MIN then picks the alphabetically lowest state, so
                ' a real code sorting before 'Z' wins over the placeholder from rows that matched
                ' only the other extreme.
                .AppendLine(" OUTER APPLY(SELECT CASE WHEN TabAux.MenorPreco = ht.Preco_Simc THEN ht.UF_Forn ELSE 'Z' END UFmenor,")
                .AppendLine("                    CASE WHEN TABaUX.MaiorPreco = ht.Preco_Simc THEN UF_Forn ELSE 'Z' END UFmaior ")
                .AppendLine("        FROM vwHistoricoItensDeCompra ht")
                If Not String.IsNullOrEmpty(listaUFs) Then
                    .AppendLine(String.Format(" INNER JOIN dbo.fnSplit('{0}', ',', 0, NULL) TabUF ", listaUFs.Replace("'", "''")))
                    .AppendLine("          ON ht.UF_Forn = TabUF.value COLLATE SQL_Latin1_General_CP1_CI_AI ")
                End If
                .AppendLine("        WHERE (ht.Preco_Simc = MenorPreco OR ht.Preco_Simc = MaiorPreco) ")
                .AppendLine("          AND ht.CodInsProc_Item = TabAux.CodInsProc_Item  ")
                If dataInicio <> "NULL" And dataFim <> "NULL" And dataInicio <> "" And dataFim <> "" Then
                    .AppendFormat("AND ht.Data_item BETWEEN {0} AND {1} ", dataInicio, dataFim)
                End If
                .AppendLine(") TabUFHist ")
                ' Grouping by every statistic column collapses the OUTER APPLY rows back to one
                ' row per item.
                .AppendLine(" GROUP BY CodInsproc_item, DesvioPadrao, IntervaloConfianca, ProximoPrecoMinimo, ProximoPrecoMaximo, MenorPreco, MaiorPreco, PrecoMedio ")

            End With

            rSetResult = sqlClient.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try

        Return rSetResult
    End Function

    ''' <summary>
    ''' Same statistics as above, applied to the final supplier prices of one list. The mean here is
    ''' a plain average over the list and item, and there is no date or state filter.
    ''' </summary>
    Public Function CalculaIntervaloConfiancaFornecedor(numLista As Integer, nivelConfianca As Double) As Recordset

        Dim sql As New System.Text.StringBuilder
        Dim sqlClient As New SqlClientEntity
        Dim rSetResult As New Recordset

        ' Computed before the SQL is built so the same z value appears in the interval and in both
        ' bounds.
        Dim z As Double = RetornaValorZNivelConfiancaPreco(nivelConfianca)

        ' Aplica o cálculo do intervalo de confiança
        With sql
            .AppendLine(" SELECT CodIns_ilprf, ROUND(SQRT(SUM((PrecoFinal_Ilprff - Media) * (PrecoFinal_Ilprff - Media)) / MAX(QTDE)), 2) As DesvioPadrao,  ")
            .AppendLine("        ROUND(SQRT(SUM((PrecoFinal_Ilprff - Media) * (PrecoFinal_Ilprff - Media)) / MAX(QTDE)) / SQRT(max(qtde)) * " & Str(z) & ", 2) As IntervaloConfianca, ")
            .AppendLine("        ROUND(max(Media) - SQRT(SUM((PrecoFinal_Ilprff - Media) * (PrecoFinal_Ilprff - Media)) / MAX(QTDE)) / SQRT(MAX(qtde)) * " & Str(z) & ", 2) As ProximoPrecoMinimo, ")
            .AppendLine("        ROUND(max(Media) + SQRT(SUM((PrecoFinal_Ilprff - Media) * (PrecoFinal_Ilprff - Media)) / MAX(QTDE)) / SQRT(MAX(qtde)) * " & Str(z) & ", 2) As ProximoPrecoMaximo, ")
            .AppendLine("        MIN(PrecoFinal_Ilprff) As MenorPreco, MAX(PrecoFinal_Ilprff) As MaiorPreco, AVG(PrecoFinal_Ilprff) As PrecoMedio ")
            .AppendLine(" FROM( ")
            .AppendLine("        SELECT CodIns_ilprf, PrecoFinal_Ilprff, ")
            ' Partitioning by list as well as item matches the single list selected in WHERE, so
            ' the result is one mean and count per item.
            .AppendLine("        AVG(PrecoFinal_Ilprff) OVER(PARTITION BY ilprf.NumLista_ilprf, ilprf.CodIns_ilprf) Media, ")
            .AppendLine("        COUNT(*) OVER(PARTITION BY ilprf.NumLista_ilprf, ilprf.CodIns_ilprf) QTDE ")
            .AppendLine("        FROM ItensListaPrecoReferForn AS ilprf ")
            .AppendLine("        INNER JOIN ItensListaPrecoReferFornFinal ilprff on ilprff.NumIlprf_ilprff = ilprf.Num_ilprf ")
            .AppendLine("        WHERE ilprf.NumLista_ilprf = " & numLista)
            .AppendLine(" ) As TabAux ")
            .AppendLine(" GROUP BY CodIns_ilprf")

        End With

        rSetResult = sqlClient.LoadSqlRecordset(sql.ToString)

        Return rSetResult

    End Function
    ''' <summary>
    ''' Maps the mobile period code to the start date: 1 is one month back, 2 three months, 3 six
    ''' months, 4 one year. Any other value uses SqlDateTime.MinValue, the smallest date SQL Server
    ''' datetime accepts, so the period filter does not narrow the rows.
    ''' </summary>
    Private Function RetornaPeriodoInicial(PeriodoBusca As Byte) As String

        Select Case PeriodoBusca

            Case 1
                Return Now.Date.AddMonths(-1).ToString(MascaraData)
            Case 2
                Return Now.Date.AddMonths(-3).ToString(MascaraData)
            Case 3
                Return Now.Date.AddMonths(-6).ToString(MascaraData)
            Case 4
                Return Now.Date.AddYears(-1).ToString(MascaraData)
            Case Else
                Return System.Data.SqlTypes.SqlDateTime.MinValue.Value.ToString(MascaraData)

        End Select

    End Function

    Private ReadOnly Property CamposConsulta As String
        Get
            ' Lowest price and latest date per group. MesAno is built as zero-padded MM/yyyy:
            ' month 3 becomes '0' + '3' and RIGHT keeps the last two characters, "03".
            Return " TABELA.CodInsProc_Item, MIN(TABELA.Preco_Simc) [Preco] , MAX(Data_item) [Data], MAX((RIGHT('0' + CAST(MONTH(TABELA.Data_item) AS VARCHAR(2)),2))+'/'+(RIGHT('0' + CAST(YEAR(TABELA.Data_item) AS VARCHAR(4)),4)))AS MesAno "
        End Get
    End Property

    Private ReadOnly Property CamposGroupBy As String
        Get
            ' Must list the same non-aggregated expressions used in CamposConsulta. Including
            ' Data_item makes each distinct item date its own group.
            Return " TABELA.CodInsProc_Item, ((RIGHT('0' + CAST(MONTH(TABELA.Data_item) AS VARCHAR(2)),2))+'/'+(RIGHT('0' + CAST(YEAR(TABELA.Data_item) AS VARCHAR(4)),4))), TABELA.Data_item "
        End Get
    End Property

    Private ReadOnly Property CamposOrderBy As String
        Get
            ' Data_item is in the GROUP BY list, so SQL Server allows ordering by it.
            Return " TABELA.Data_item  "
        End Get
    End Property

#Region " IDisposable Support "
    ''' <summary>
    ''' Only records that Dispose ran; the class keeps no connections of its own, since each
    ''' SqlClientEntity is local to the method that uses it.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        ' Set outside the If, so repeated calls are harmless.
        Me.disposedValue = True
    End Sub

    ' Dispose method
    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        ' Tells the runtime no finalizer work remains for this instance.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
