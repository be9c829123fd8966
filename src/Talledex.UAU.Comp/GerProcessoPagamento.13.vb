' Reads process surcharge and discount records from AcrescDesc_Proc, plus related parcel, payment
' and linked-process tables, by building SQL text and loading it into data entities or ADO
' recordsets. Tipo_acd 0 marks a surcharge and 1 a discount; Modo_acd 0 is normal mode and 1 is
' apportionment mode. The methods that return Double sum Valor_acd in SQL and fall back to 0 when
' nothing is loaded. The methods that return AcrescDesc_Proc give back the loaded entity for the
' caller to walk. Every text value is embedded with its quotes doubled, and every comma-separated
' list passes through ListaSqlDeValores before it is placed inside an IN clause.
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Consultar Acrescimo de um processo
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codObra"></param>
    ''' <param name="numProcessos"></param>
    ''' <returns></returns>
    Function ConsultarAcrescimoPorProcesso(codEmpresa As Integer, codObra As String, numProcessos As String) As Double
        ' COALESCE makes the aggregate return 0 instead of NULL when no row matches, so the single
        ' result row always converts with CDbl.
        Try
            Dim objAcrescDescPro As New AcrescDesc_Proc

            Dim strSql As New System.Text.StringBuilder
            strSql.AppendLine("SELECT COALESCE(SUM(Valor_acd), 0) AS ValorAcrescimo")
            strSql.AppendLine("FROM AcrescDesc_Proc")
            ' AppendFormat adds no line break, so each AppendLine that follows keeps the next AND
            ' from joining the previous condition.
            strSql.AppendFormat("WHERE Empresa_acd = {0}", codEmpresa)
            strSql.AppendLine()
            strSql.AppendFormat("	AND Obra_acd = '{0}'", Replace(codObra, "'", "''"))
            strSql.AppendLine()
            ' numProcessos must be a non-empty list of integers or single-quoted literals. An
            ' empty string makes ListaSqlDeValores throw ArgumentException before any query runs.
            strSql.AppendFormat("	AND NumProc_acd IN ({0})", ListaSqlDeValores(numProcessos))
            strSql.AppendLine()
            ' Tipo_acd = 0 limits the sum to surcharges.
            strSql.AppendLine("	AND Tipo_acd = 0")

            objAcrescDescPro.loadDefaultView(strSql.ToString())

            ' An aggregate with no GROUP BY yields one row, so the Else branch only guards against
            ' a load that returns nothing.
            If (objAcrescDescPro.RowCount > 0) Then
                Return CDbl(objAcrescDescPro.GetColumn("ValorAcrescimo"))
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar Acrescimo de um processo
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codObra"></param>
    ''' <param name="numProcessos"></param>
    ''' <returns></returns>
    Function ConsultarAcrescimoPorProcesso(codEmpresa As Integer, codObra As String, numProcessos As String, tipoAcrescimo As String) As Double
        ' Same sum as the overload above, further narrowed by the TipoAcrescDesc_acd values listed
        ' in tipoAcrescimo.
        Try
            Dim objAcrescDescPro As New AcrescDesc_Proc

            Dim strSql As New System.Text.StringBuilder
            strSql.AppendLine("SELECT COALESCE(SUM(Valor_acd), 0) AS ValorAcrescimo")
            strSql.AppendLine("FROM AcrescDesc_Proc")
            strSql.AppendFormat("WHERE Empresa_acd = {0}", codEmpresa)
            strSql.AppendLine()
            strSql.AppendFormat("	AND Obra_acd = '{0}'", Replace(codObra, "'", "''"))
            strSql.AppendLine()
            strSql.AppendFormat("	AND NumProc_acd IN ({0})", ListaSqlDeValores(numProcessos))
            strSql.AppendLine()
            strSql.AppendLine("	AND Tipo_acd = 0")
            ' tipoAcrescimo follows the same list rules as numProcessos, so an empty value throws
            ' instead of disabling the filter.
            strSql.AppendFormat("	AND TipoAcrescDesc_acd IN ({0})", ListaSqlDeValores(tipoAcrescimo))

            objAcrescDescPro.loadDefaultView(strSql.ToString())

            If (objAcrescDescPro.RowCount > 0) Then
                Return CDbl(objAcrescDescPro.GetColumn("ValorAcrescimo"))
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta Desconto por processo pode filtrar por mes e parcela passar vazio para nao filtrar
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codObra"></param>
    ''' <param name="Processos"></param>
    ''' <param name="Modo"></param>
    ''' <returns></returns>
    Function ConsultarDescontoPorProcesso(codEmpresa As Integer, codObra As String, Processos As String, Optional Modo As Integer = -1, Optional mes As String = "", Optional parcela As String = "") As Double
        ' Modo -1 and empty mes or parcela leave that filter off. Tipo_acd is fixed at 1, so only
        ' discounts are summed.
        Try
            Dim objAcrescDescPro As New AcrescDesc_Proc

            Dim strSql As String = " SELECT COALESCE(SUM(Valor_acd),0) AS ValorDesconto
                      FROM AcrescDesc_Proc"

            ' In VB, comparing a String with Nothing treats Nothing as an empty string, so this
            ' check is equivalent to the mes <> "" check further down. The join and the month
            ' filter are therefore always added together.
            If mes <> Nothing Then
                ' The grouped subquery collapses vwProcessos to one row per parcel and payment
                ' date, which keeps the join from multiplying discount values before they are
                ' summed.
                strSql += " LEFT JOIN (SELECT Empresa_proc, Obra_proc, Num_proc, NumParc_proc, DtPgto_proc FROM vwProcessos GROUP BY Empresa_proc, Obra_proc, Num_proc, NumParc_proc, DtPgto_proc) AS Resultado ON Empresa_proc = Empresa_acd AND Obra_proc = Obra_acd AND Num_proc = NumProc_acd AND NumParc_proc = NumParc_acd "
            End If

            strSql += String.Format(" WHERE Empresa_acd = {0}
                       AND Obra_acd = '{1}'", codEmpresa, Replace(codObra, "'", "''"))

            strSql += String.Format(" AND NumProc_acd IN({0}) ", ListaSqlDeValores(Processos))

            strSql += " AND Tipo_acd = 1 "

            ' A parcela containing only blanks skips the filter. Otherwise the value must be a
            ' valid list such as "1, 2".
            If parcela.Trim <> "" Then
                strSql += String.Format(" AND NumParc_acd IN ({0})", ListaSqlDeValores(parcela))
            End If

            If mes <> "" Then
                ' DtPgto_proc is rebuilt as day 01 of its month, so mes must also fall on day 01.
                ' CDate parses mes with the current culture, and a mes on day 15 formats as
                ' 'MM/15/yyyy', which never equals the day-01 value.
                strSql += String.Format(" AND CAST(CAST(MONTH(DtPgto_proc) AS VARCHAR) + '/01/' + CAST(YEAR(DtPgto_proc) AS VARCHAR) AS DATETIME) = '{0}'", Format(CDate(mes), "MM/dd/yyyy"))
            End If

            ' -1 means any mode. 0 and 1 select normal or apportionment discounts.
            If Modo > -1 Then
                strSql += String.Format(" AND Modo_acd = {0}", Modo)
            End If

            objAcrescDescPro.loadDefaultView(strSql)


            If objAcrescDescPro.RowCount > 0 Then
                Return CDbl(objAcrescDescPro.GetColumn("ValorDesconto"))
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' strChaveProcessos is handed whole to dbo.fn_ListEmpObrNum with ',' as separator. The join
    ''' relies on that function returning Empresa, Obra and Numero columns for each key. DISTINCT
    ''' keeps a key listed twice from duplicating discount rows. Tipo_acd = 1 returns discounts
    ''' only.
    ''' </summary>
    Function ConsultarDescontoPorProcessos(strChaveProcessos As String) As AcrescDesc_Proc
        Try
            Dim objAcrescDescPro As New AcrescDesc_Proc
            Dim strSql As String = String.Format(" SELECT *
                       FROM AcrescDesc_Proc
                      INNER JOIN(SELECT DISTINCT * FROM dbo.fn_ListEmpObrNum('{0}', ',') Processo) AS Processo
                         ON Empresa_acd = Empresa
                        AND Obra_acd = Obra
                        AND NumProc_acd = Numero
                        AND Tipo_acd = 1 ", Replace(strChaveProcessos, "'", "''"))
            objAcrescDescPro.loadDefaultView(strSql)
            Return objAcrescDescPro
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar Desconto por parcela
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processo"></param>
    ''' <param name="parcela"></param>
    ''' <param name="modo"></param>
    ''' <returns></returns>
    Function ConsultarDescontoPorParcela(empresa As Integer, obra As String, processo As Integer, parcela As Integer, Optional modo As Integer = -1) As Double
        ' Sums discounts for one parcel of one process. modo -1 leaves the mode unfiltered. The
        ' integer arguments are formatted straight into the SQL.
        Try
            Dim objAcrescDescPro As New AcrescDesc_Proc

            Dim strSql As String = " SELECT COALESCE(SUM(Valor_acd),0) AS ValorDesconto
                      FROM AcrescDesc_Proc"

            strSql += String.Format(" WHERE Empresa_acd = {0}
                       AND Obra_acd = '{1}'", empresa, Replace(obra, "'", "''"))

            strSql += String.Format(" AND NumProc_acd = {0} ", processo)

            strSql += String.Format(" AND NumParc_acd = {0} ", parcela)

            strSql += " AND Tipo_acd = 1 "
            If modo > -1 Then
                strSql += String.Format(" AND Modo_acd = {0}", modo)
            End If

            objAcrescDescPro.loadDefaultView(strSql)


            If objAcrescDescPro.RowCount > 0 Then
                Return CDbl(objAcrescDescPro.GetColumn("ValorDesconto"))
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar Valor De Descontos E Acrescimos Por Processo No Mes
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processo"></param>
    ''' <param name="mes"></param>
    ''' <returns></returns>
    Function ConsultarValorDeDescontosEAcrescimosPorVinculoNoMes(empresa As Integer, obra As String, processo As Integer, mes As DateTime) As Tuple(Of Double, Double)
        ' Runs the same ItemProcSi query twice. Pass i = 0 keeps the surcharge total and pass i =
        ' 1 keeps the discount total, and the result is returned as (discount, surcharge).
        Dim rsResult As Recordset = New Recordset()
        Dim vSql As String
        Dim daoIns As SqlClientEntity = New SqlClientEntity()

        ' Starts at (0, 0), so a caller gets zeros whenever the final recordset has no row.
        Dim tupResult As Tuple(Of Double, Double) = New Tuple(Of Double, Double)(0, 0)

        Dim valDesconto As Double
        Dim valAcrescimo As Double

        Try
            ' i is also substituted as {4}, the Tipo_acd compared inside NOT EXISTS. A month is
            ' skipped for surcharges if any parcel paid that month already has a surcharge record,
            ' and skipped for discounts if any has a discount record. This avoids counting the
            ' same amount from both item rows and AcrescDesc_Proc.
            For i As Byte = 0 To 1
                vSql = String.Format("SELECT ISNULL(SUM(ips.ValDesconto_itsi), 0) ValDesconto_itsi, ISNULL(SUM(ips.ValAcrescimo_itsi), 0) ValAcrescimo_itsi
                    FROM ItemProcSi AS ips
                    WHERE ips.Empresa_itsi = {0}
                    AND ips.Obra_itsi  = '{1}'
                    AND ips.NumProc_itsi = {2}
                    AND ips.PLMes_itsi = '{3}'
                    AND ips.Qtde_itsi = 1
                    AND NOT EXISTS (SELECT NULL
                                    FROM Parc_Proc AS pp
                                    INNER JOIN AcrescDesc_Proc AS adp 
                                    ON adp.Empresa_acd = pp.Empresa_proc
                                    AND adp.Obra_acd = pp.Obra_Proc 
                                    AND adp.NumProc_acd = pp.Num_Proc
                                    AND adp.NumParc_acd = pp.NumParc_Proc
                                    AND adp.Tipo_acd = {4} 
                                    WHERE pp.Empresa_proc = ips.Empresa_itsi
				                    AND pp.Obra_Proc = ips.Obra_itsi 
				                    AND pp.Num_Proc = ips.NumProc_itsi
				                    AND MONTH(pp.DtPagParc_Proc) = MONTH(ips.PLMes_itsi)
				                    AND YEAR(pp.DtPagParc_Proc) = YEAR(ips.PLMes_itsi))", empresa, Replace(obra, "'", "''"), processo, mes.ToString("MM/dd/yyyy"), i)

                ' mes is sent as MM/dd/yyyy and matched exactly against PLMes_itsi. The month and
                ' year comparison applies only inside the NOT EXISTS check.
                rsResult = daoIns.LoadSqlRecordset(vSql, Nothing, CommandTypeEnum.adCmdText)

                ' Only the column that matches the current pass is read. The other sum in each
                ' recordset is ignored.
                Select Case i
                    Case 0
                        valAcrescimo = rsResult.Fields("ValAcrescimo_itsi").Value
                    Case 1
                        valDesconto = rsResult.Fields("ValDesconto_itsi").Value
                End Select
            Next

            ' Only the recordset from the second pass is checked. Because the query is an
            ' ungrouped aggregate, it normally holds one row.
            If Not rsResult.EOF Then tupResult = New Tuple(Of Double, Double)(valDesconto, valAcrescimo)

            ConsultarValorDeDescontosEAcrescimosPorVinculoNoMes = tupResult
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar Acrescimo por parcela
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processo"></param>
    ''' <returns></returns>
    Function ConsultarAcrescimoPorParcela(empresa As Integer, obra As String, processo As Integer, parcela As Integer) As Double
        ' Counterpart of ConsultarDescontoPorParcela for surcharges (Tipo_acd = 0). It has no mode
        ' filter, so normal and apportionment surcharges are summed together.
        Try
            Dim objAcrescDescPro As New AcrescDesc_Proc

            Dim strSql As String = " SELECT COALESCE(SUM(Valor_acd),0) AS ValorAcrescimo
                      FROM AcrescDesc_Proc"

            strSql += String.Format(" WHERE Empresa_acd = {0}
                       AND Obra_acd = '{1}'", empresa, Replace(obra, "'", "''"))

            strSql += String.Format(" AND NumProc_acd = {0} ", processo)

            strSql += String.Format(" AND NumParc_acd = {0} ", parcela)

            strSql += " AND Tipo_acd = 0 "

            objAcrescDescPro.loadDefaultView(strSql)


            If objAcrescDescPro.RowCount > 0 Then
                Return CDbl(objAcrescDescPro.GetColumn("ValorAcrescimo"))
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the entity's Where builder instead of SQL text. Modo_acd is fixed at 0 and Tipo_acd is
    ''' not set, so both surcharges and discounts of the parcel are loaded.
    ''' </summary>
    Function ConsultarAcrescimoDescontoNormalPorParcela(codEmpresa As Integer, codObra As String, numProcesso As Integer, numParcela As Integer) As AcrescDesc_Proc
        Try
            Dim objAcrescDescPro As New AcrescDesc_Proc

            With objAcrescDescPro.Where
                .Empresa_acd.Value = codEmpresa
                .Obra_acd.Value = codObra
                .NumProc_acd.Value = numProcesso
                .NumParc_acd.Value = numParcela
                .Modo_acd.Value = 0
            End With

            objAcrescDescPro.Query.Load()

            Return objAcrescDescPro
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar AcrescDescProc
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processo"></param>
    ''' <param name="modo">-1 = Modo 0 - Modo Normal 1 - Modo Rateio</param>
    ''' <param name="tipo">-1 = Todos 0 - Acrescimo 1 - Desconto</param>
    ''' <returns></returns>
    Function ConsultarAcrescDescProc(empresa As Integer, obra As String, processo As Integer, Optional modo As Integer = -1, Optional tipo As Integer = 1, Optional parcela As Integer = -1) As AcrescDesc_Proc
        ' tipo defaults to 1, so callers that omit it get discounts only. Pass -1 explicitly to
        ' load both types. modo and parcela use -1 to mean unfiltered.
        Try
            Dim objAcrescDescPro As New AcrescDesc_Proc

            With objAcrescDescPro.Where
                .Empresa_acd.Value = empresa
                .Obra_acd.Value = obra
                .NumProc_acd.Value = processo
                If tipo > -1 Then
                    .Tipo_acd.Value = tipo
                End If
                If modo > -1 Then
                    .Modo_acd.Value = modo
                End If
                If parcela > -1 Then
                    .NumParc_acd.Value = parcela
                End If
            End With
            ' Rows come back with the highest parcel number first.
            objAcrescDescPro.Query.AddOrderBy("NumParc_acd", WhereParameter.Dir.DESC)
            objAcrescDescPro.Query.Load()

            Return objAcrescDescPro
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads normal-mode discounts (modo 0, tipo 1) for every parcel and sums Valor_acd in memory.
    ''' An empty list sums to 0.
    ''' </summary>
    Function ConsultarTotalDescontoNormalProcesso(empresa As Integer, obra As String, processo As Integer) As Double
        Try
            Dim lstDescontoNormal = ConsultarAcrescDescProc(empresa, obra, processo, 0, 1).GetToList(Of AcrescDesc_ProcInfo)()
            Return lstDescontoNormal.Sum(Function(x) x.Valor_acd)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Analisa dos processos vínculados mais que uma parcela, então temos que ser mais rigorosos na
    ''' consulta para poder buscar os itens das devoluções de outras parcelas no relatório do extrato de viagem
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processo"></param>
    ''' <returns></returns>
    Function ConsultarAcrescDescProcDevolucaoOutrasParcelas(empresa As Integer, obra As String, processo As Integer, parcelaAExcluir As Integer, numeroDevolucao As Integer) As AcrescDesc_Proc
        ' Returns discount-type rows (TipoAcrescDesc_acd = 1, Modo_acd 0) for the given return
        ' number across every parcel of the process except parcelaAExcluir.
        Try
            Dim objAcrescDescPro As New AcrescDesc_Proc

            Dim strSql As String = String.Format(" SELECT *
                    FROM AcrescDesc_Proc
                    WHERE Empresa_acd = {0} 
                    AND Obra_acd = '{1}'
                    AND NumProc_acd = {2}
                    AND NumParc_acd <> {3}
                    AND NumDev_acd = {4}
                    AND TipoAcrescDesc_acd = 1
                    AND Modo_acd = 0", empresa, Replace(obra, "'", "''"), processo, parcelaAExcluir, numeroDevolucao)

            objAcrescDescPro.loadDefaultView(strSql.ToString())

            Return objAcrescDescPro
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar AcrescDescProc preparada para carregar a coleção de itens devolvidos
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processo"></param>
    ''' <returns></returns>
    Function ConsultarAcrescDescProcDevolucao(empresa As Integer, obra As String, processo As Integer, parcela As Integer, numeroDevolucao As Integer) As AcrescDesc_Proc
        ' Unlike the method above, this matches one exact parcel and return number, with no type
        ' or mode filter.
        Try
            Dim objAcrescDescPro As New AcrescDesc_Proc

            Dim strSql As String = String.Format(" SELECT *
                    FROM AcrescDesc_Proc
                    WHERE Empresa_acd = {0} 
                    AND Obra_acd = '{1}'
                    AND NumProc_acd = {2}
                    AND NumParc_acd = {3}
                    AND NumDev_acd = {4}", empresa, Replace(obra, "'", "''"), processo, parcela, numeroDevolucao)

            objAcrescDescPro.loadDefaultView(strSql.ToString())

            Return objAcrescDescPro
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar AcrescDescProc filho
    ''' Esta função consulta o numero dos processos filhos dos descontos e acrescimos
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processo"></param>
    ''' <returns></returns>
    Function ConsultarAcrescDescProcFilho(empresa As Integer, obra As String, processo As Integer) As AcrescDesc_Proc
        ' Only NumProcFilho_Acd is selected, and the GROUP BY turns the result into one row per
        ' distinct child process. The loaded entity holds just that column. Only apportionment
        ' discounts (Modo_acd 1, Tipo_acd 1) are considered.
        Try
            Dim objAcrescDescPro As New AcrescDesc_Proc

            Dim strSql As String = " SELECT NumProcFilho_Acd
                      FROM AcrescDesc_Proc"

            strSql += String.Format(" WHERE Empresa_acd = {0}
                       And Obra_acd = '{1}'", empresa, Replace(obra, "'", "''"))
            strSql += String.Format(" AND NumProc_acd = {0} ", processo)

            strSql += " AND Modo_acd = 1 AND Tipo_acd = 1
                      GROUP BY NumProcFilho_Acd"

            objAcrescDescPro.loadDefaultView(strSql)

            Return objAcrescDescPro
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Faz a consulta de todos acrescimos e descontos de um processo agrupando por parcela (Loop no sp para buscar isto)
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processo"></param>
    ''' <returns></returns>
    Function ConsultarAcrescDescNormalAgrupadoPorParcela(empresa As Integer, obra As String, processo As Integer, considerarParcela As Boolean, strmeses As String) As AcrescDesc_Proc
        ' Runs in two steps. The first step gathers the process numbers linked through ProcVinc.
        ' The second step sums normal-mode values for all of those numbers, grouped by type and
        ' payment month, and optionally by parcel.
        Try
            Dim objAcrescDescPro As New AcrescDesc_Proc
            Dim objProcVinc As New ProcVinc
            Dim strSql As String
            Dim strParSql As String = ""

            ' strParSql is inserted into both the SELECT and the GROUP BY, so the two always
            ' agree. When considerarParcela is False, {1} and the GROUP BY insertion are both
            ' empty.
            If considerarParcela Then
                strParSql = " NumParc_acd, "
            End If

            Dim strChaveProcessos As String = ""

            ' Both SELECTs filter on NumProc_PrVinc = processo. The first SELECT returns processo
            ' once for each link row, and the second returns each linked number. UNION ALL names
            ' the result column after the first SELECT, which is why the loop reads NumProc_prvinc
            ' for both.
            strSql = String.Format("SELECT NumProc_prvinc FROM ProcVinc WHERE Empresa_PrVinc = {0} AND Obra_PrVinc = '{1}' AND NumProc_PrVinc = {2}
                    UNION ALL SELECT NumProcVinc_prvinc FROM ProcVinc WHERE Empresa_PrVinc = {3} And Obra_PrVinc = '{4}' AND NumProc_PrVinc = {5}",
                                   empresa, Replace(obra, "'", "''"), processo, empresa, Replace(obra, "'", "''"), processo)

            objProcVinc.loadDefaultView(strSql)

            While Not objProcVinc.DefaultView.EOF
                ' Each value is prefixed with ", ". For example, rows 10, 10 and 42 build ", 10,
                ' 10, 42", and Substring(2) then removes the leading separator.
                strChaveProcessos += ", " & objProcVinc.GetColumn("NumProc_prvinc")
                objProcVinc.DefaultView.MoveNext()
            End While

            If strChaveProcessos.Trim = "" Then
                ' With no link rows, only the process itself is queried.
                strChaveProcessos = processo
            Else
                strChaveProcessos = strChaveProcessos.Substring(2)
            End If

            ' NumProc_acd is replaced by the constant processo, so values from linked processes
            ' are reported under the main process number. Parcel dates from Parc_proc and paid
            ' entries (Status_pag = 1) from ContasPagas are both cut to day 01 of their month.
            ' UNION drops pairs that are identical after that cut.
            strSql = String.Format(" SELECT Empresa_acd, Obra_acd, {0} AS NumProc_acd, {1} Tipo_acd, DtPagParc_proc, COALESCE(SUM(Valor_acd),0) AS Valor_acd
                      FROM AcrescDesc_Proc
                      INNER JOIN (
                                    SELECT Empresa_proc, Obra_proc, Num_proc, NumParc_proc, CAST(CAST(MONTH(DtPagParc_proc) AS VARCHAR) + '/01/' + CAST(YEAR(DtPagParc_proc) AS VARCHAR) AS DATETIME) AS DtPagParc_proc
                                    FROM Parc_proc 
                                    UNION 
                                    SELECT Empresa_pag, ObraProc_pag, NumProc_pag, NumParc_pag, CAST(CAST(MONTH(DataEmissao_pag) AS VARCHAR) + '/01/' + CAST(YEAR(DataEmissao_pag) AS VARCHAR) AS DATETIME) AS DataEmissao_pag
                                    FROM ContasPagas 
                                    WHERE Status_pag = 1) AS Parcelas 
                      ON Empresa_acd = Empresa_proc 
                      AND Obra_acd = Obra_proc 
                      AND NumProc_acd = Num_proc 
                      AND NumParc_acd = NumParc_proc", processo, strParSql)

            strSql += String.Format(" WHERE Empresa_acd = {0}
                       And Obra_acd = '{1}'", empresa, Replace(obra, "'", "''"))
            strSql += String.Format(" AND NumProc_acd IN({0}) ", strChaveProcessos)
            If Not String.IsNullOrEmpty(strmeses) Then
                ' In this WHERE, DtPagParc_proc refers to the derived column already cut to day
                ' 01. strmeses therefore has to list quoted first-of-month dates to match.
                strSql += String.Format(" AND DtPagParc_proc IN ({0})", ListaSqlDeValores(strmeses))
            End If

            ' Modo_acd = 0 restricts the result to normal-mode entries. Tipo_acd desc places
            ' discounts before surcharges within each month.
            strSql += " AND Modo_acd = 0
                      GROUP BY Empresa_acd, Obra_acd," & strParSql & "Tipo_acd, DtPagParc_proc
                      ORDER BY Empresa_acd, Obra_acd, NumProc_acd, DtPagParc_proc, Tipo_acd desc"

            objAcrescDescPro.loadDefaultView(strSql)

            Return objAcrescDescPro
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Faz a consulta de todos acrescimos e descontos de um processo agrupando por mes da parcela
    ''' Desconsidera no calculo uma parcela
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processo"></param>
    ''' <returns></returns>
    Function ConsultarAcrescDescNormalAgrupadoPorMes(empresa As Integer, obra As String, processo As Integer, mesPag As Date, Optional numeroParcelaDesconsiderar As Integer = 0) As Double
        ' Returns one total. The process is fixed and not expanded through ProcVinc, and
        ' surcharges and discounts are added together with no Tipo_acd filter.
        Try
            Dim objAcrescDescPro As New AcrescDesc_Proc
            Dim strSql As String

            strSql = " SELECT Empresa_acd, Obra_acd, NumProc_acd, COALESCE(SUM(Valor_acd),0) AS Valor_acd
                      FROM AcrescDesc_Proc
                      INNER JOIN (
                                    SELECT Empresa_proc, Obra_proc, Num_proc, NumParc_proc, DtPagParc_proc 
                                    FROM Parc_proc 
                                    UNION 
                                    SELECT Empresa_pag, ObraProc_pag, NumProc_pag, NumParc_pag, DataEmissao_pag
                                    FROM ContasPagas 
                                    WHERE Status_pag = 1) AS Parcelas 
                      ON Empresa_acd = Empresa_proc 
                      AND Obra_acd = Obra_proc 
                      AND NumProc_acd = Num_proc 
                      AND NumParc_acd = NumParc_proc"

            strSql += String.Format(" WHERE Empresa_acd = {0}
                       And Obra_acd = '{1}'", empresa, Replace(obra, "'", "''"))
            strSql += String.Format(" AND NumProc_acd = {0} ", processo)
            ' Here the derived table keeps the raw date, and the WHERE clause cuts it to day 01.
            ' mesPag must therefore be the first day of its month to match.
            strSql += String.Format(" AND CAST(CAST(MONTH(DtPagParc_proc) AS VARCHAR) + '/01/' + CAST(YEAR(DtPagParc_proc) AS VARCHAR) AS DATETIME) = '{0}'", Format(mesPag, "MM/dd/yyyy"))
            ' For an Integer, <> Nothing means <> 0. The default 0 excludes no parcel, while 3
            ' drops parcel 3 from the sum.
            If numeroParcelaDesconsiderar <> Nothing Then
                strSql += String.Format(" AND NumParc_acd <> {0} ", numeroParcelaDesconsiderar)
            End If
            strSql += " AND Modo_acd = 0
                      GROUP BY Empresa_acd, Obra_acd, NumProc_acd"

            objAcrescDescPro.loadDefaultView(strSql)

            ' The GROUP BY includes NumProc_acd with a fixed process, so at most one row is
            ' returned. No matching entries means EOF and a result of 0.
            If Not objAcrescDescPro.DefaultView.EOF Then
                Return MetodosGerais.Dec(objAcrescDescPro.DefaultView.Fields("Valor_acd").Value)
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates and rebuilds a comma-separated list for an SQL IN clause. Each trimmed item must
    ''' either parse as a Long, with a leading sign allowed, or be a literal wrapped in single
    ''' quotes with no quote inside. Any other item raises ArgumentException.
    ''' </summary>
    Private Shared Function ListaSqlDeValores(lista As String) As String
        Dim itens As New System.Collections.Generic.List(Of String)
        For Each item As String In lista.Split(","c)
            Dim valor As String = item.Trim()
            Dim numero As Long
            ' Numbers are rewritten in invariant form, so " 12, -3 ,'A'" becomes "12, -3, 'A'".
            If Long.TryParse(valor, System.Globalization.NumberStyles.AllowLeadingSign, System.Globalization.CultureInfo.InvariantCulture, numero) Then
                itens.Add(numero.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ElseIf valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") AndAlso valor.IndexOf("'"c, 1) = valor.Length - 1 Then
                itens.Add(valor)
            Else
                ' An empty input splits into one empty item, which fails both tests and lands
                ' here.
                Throw New ArgumentException("Lista de valores inválida.", NameOf(lista))
            End If
        Next
        Return String.Join(", ", itens)
    End Function

End Class
