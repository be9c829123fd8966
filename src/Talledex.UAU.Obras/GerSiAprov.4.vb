' Reconciles and cleans up rows of ItemProcSi for one company, work and process list.
' VerificarDistribuicaoAcrescDesc compares the discount and surcharge totals spread over the items
' with the totals in AcrescDesc_proc and passes any gap to CorrigirDistribuicaoAcrescDesc, which
' takes target rows from RetornarItemProcessoParaAtlzDescAcresc and saves each through
' AlterarItemProcSi. The ExcluiSiAprovadaZerada overloads build one WHERE text that first drives
' deletes of linked AdContSiMed, AdContSi and ProcVinc rows and then deletes the ItemProcSi rows.
' DistribuirParcelaExcluida spreads a deleted instalment over a process's items by their Porc_itsi
' share and regenerates projections. Comma-separated process lists pass through
' FormatarListaProcessos before they reach any SQL.
Imports Talledex.UAU.Comp
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public Class GerSiAprov

    ''' <summary>
    ''' Discounts are checked and corrected before surcharges. Each pass recomputes the gap from the
    ''' database, so the surcharge query sees the discount rows already saved by the first pass.
    ''' </summary>
    Public Sub VerificarDistribuicaoAcrescDesc(ByVal empresa As Short, ByVal obra As String, ByVal processos As String)
        Try
            Dim itensDiferenca As ItemProcSI = RetornarDiferencaDeDistruicaoItemProcesso(empresa, obra, processos, Enumeradores.EnumTpAtlzItemProcesso.EDesconto)
            ' A zero row count means the rounded totals already agree for this company and work,
            ' so no row is touched.
            If itensDiferenca.RowCount <> 0 Then
                CorrigirDistribuicaoAcrescDesc(itensDiferenca, processos, Enumeradores.EnumTpAtlzItemProcesso.EDesconto)
            End If
            itensDiferenca = RetornarDiferencaDeDistruicaoItemProcesso(empresa, obra, processos, Enumeradores.EnumTpAtlzItemProcesso.EAcrescimo)
            If itensDiferenca.RowCount <> 0 Then
                CorrigirDistribuicaoAcrescDesc(itensDiferenca, processos, Enumeradores.EnumTpAtlzItemProcesso.EAcrescimo)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reads the gap from the current row of the difference result and adds it to ItemProcSi rows,
    ''' either split cent by cent or all at once. The caller must pass the same process list that
    ''' produced the gap, so the rows that receive the correction are the ones that were summed.
    ''' </summary>
    Public Sub CorrigirDistribuicaoAcrescDesc(ByVal ItemProcSI As ItemProcSI, ByVal Processos As String, ByVal TipoValidacao As Enumeradores.EnumTpAtlzItemProcesso)
        Dim info As New ItemProcSIInfo()
        Try
            ' With dividir 1 and rateio equal to the whole ValDiff, the full gap goes onto the
            ' single first row of the fallback ordering.
            Dim dividir As Integer = 1
            Dim rateio As Double = ItemProcSI.GetColumn("ValDiff")
            ' For process types 1, 2 and 10 the gap is split into one-cent steps. A ValDiff of 0.5
            ' gives dividir 50 and rateio 0.01, so the 50 rows with the highest Porc_itsi each
            ' gain one cent. A negative ValDiff gives a rateio of -0.01.
            If {1, 2, 10}.Contains(CInt(ItemProcSI.GetColumn("TipoProcesso"))) Then
                dividir = Math.Abs(Int(ItemProcSI.GetColumn("ValDiff") / 0.01))
                rateio = 0.01 * If(ItemProcSI.GetColumn("ValDiff") > 0, 1, -1)
            End If
            ' dividir becomes the TOP count of the query. When there are fewer rows than cents,
            ' only the rows returned receive a cent.
            Dim itemProc = RetornarItemProcessoParaAtlzDescAcresc(dividir, ItemProcSI.GetColumn("Empresa"), ItemProcSI.GetColumn("Obra"), Processos, ItemProcSI.GetColumn("TipoProcesso"))

            While itemProc.DefaultView.EOF = False
                info = itemProc.GetInfoData()

                Select Case TipoValidacao
                    Case Enumeradores.EnumTpAtlzItemProcesso.EDesconto
                        ' ValDiff is origin minus items, so adding it moves the item total toward
                        ' the origin total.
                        info.ValDesconto_itsi += rateio
                    Case Enumeradores.EnumTpAtlzItemProcesso.EAcrescimo
                        info.ValAcrescimo_itsi += rateio
                End Select

                ' Each row is saved on its own as the loop reaches it. An exception part way
                ' through leaves the rows saved so far in place.
                AlterarItemProcSi(info)
                itemProc.DefaultView.MoveNext()
            End While
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Diferenca is used only as the TOP row count. The order decides which rows receive the
    ''' correction: highest percentage first for types 1, 2 and 10, otherwise a fixed key order with
    ''' InsumoProc_itsi descending.
    ''' </summary>
    Public Function RetornarItemProcessoParaAtlzDescAcresc(ByVal Diferenca As Double, ByVal Empresa As Short, ByVal Obra As String, ByVal Processos As String, ByVal TipoProcesso As Integer) As ItemProcSI
        Dim itensProc As New ItemProcSI
        Dim _sql As New StringBuilder

        Try
            ' Obra has its single quotes doubled and the process list is reduced to parsed
            ' integers before being placed in the SQL text.
            _sql.AppendFormat("SELECT TOP {0} *   " & _
                                "FROM ItemProcSi  " & _
                                "WHERE empresa_itsi =  {1}    " & _
                                "AND Obra_itsi = '{2}'    " & _
                                "AND NumProc_itsi IN ({3})", Diferenca, Empresa, If(Obra, "").Replace("'", "''"), FormatarListaProcessos(Processos))

            If {1, 2, 10}.Contains(TipoProcesso) Then
                _sql.Append("ORDER BY Porc_itsi DESC")
            Else
                _sql.Append("ORDER BY Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi DESC, item_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, InsumoPL_itsi")
            End If

            itensProc.loadDefaultView(_sql.ToString)
            Return itensProc

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Returns one row per company, work and process type whose item total (SUM of
    ''' ValDesconto_itsi) and origin total (SUM of Valor_acd with Tipo_acd equal to the enum value
    ''' and Modo_acd 0) differ once both are cast to two decimals. ValDiff is origin minus items.
    ''' The full outer join keeps a company and work that appears on only one side, and TipoProcesso
    ''' falls back to 0 when no Dados_Proc row matches.
    ''' </summary>
    Public Function RetornarDiferencaDeDistruicaoItemProcesso(ByVal Empresa As Short, ByVal Obra As String, ByVal Processos As String, ByVal TipoValidacao As Enumeradores.EnumTpAtlzItemProcesso) As ItemProcSI

        Dim _sql As New StringBuilder
        Dim itensDiferenca As New ItemProcSI
        ' Parsing happens before the Try, so a non-numeric entry in the list throws before any SQL
        ' is built.
        Processos = FormatarListaProcessos(Processos)

        Try
            _sql.AppendFormat("SELECT COALESCE(Item.Empresa, Desconto.Empresa) Empresa, " & _
                        "        COALESCE(Item.Obra, Desconto.Obra) Obra, " & _
                        "        COALESCE(TipoDoc_proc, 0)     AS TipoProcesso, " & _
                        "        SUM(Item.Desconto)            AS Desconto, " & _
                        "        SUM(Desconto.DescontoOrigem)  AS DescontoOrigem, " & _
                        "        SUM(Desconto.DescontoOrigem) - SUM(item.Desconto) AS ValDiff " & _
                        "   FROM (SELECT Empresa_itsi  AS Empresa, " & _
                        "                Obra_itsi     AS Obra,  " & _
                        "                COALESCE(SUM(ValDesconto_itsi), 0) AS Desconto  " & _
                        "           FROM ItemProcsi " & _
                        "          WHERE Empresa_itsi = {0} " & _
                        "            AND Obra_itsi = '{1}' " & _
                        "            AND Numproc_itsi IN ({2}) " & _
                        "          GROUP BY Empresa_itsi, Obra_itsi) AS Item " & _
                        " " & _
                        "   FULL OUTER JOIN (SELECT Empresa_acd     AS Empresa, 		    	" & _
                        "                Obra_acd        AS Obra, 						" & _
                        "                SUM(Valor_acd)  AS DescontoOrigem  				" & _
                        "           FROM AcrescDesc_proc  					" & _
                        "          INNER JOIN Dados_Proc 				       " & _
                        "             ON AcrescDesc_proc.Empresa_acd = Dados_Proc.Empresa_proc 				" & _
                        "            AND AcrescDesc_proc.Obra_acd = Dados_Proc.Obra_Proc 				" & _
                        "            AND AcrescDesc_proc.NumProc_acd = Dados_Proc.Num_Proc 				" & _
                        "          WHERE Empresa_acd = {0} 				" & _
                        "            AND Obra_acd = '{1}' 				" & _
                        "            AND NumProc_acd IN ({2}) 				" & _
                        "            AND Tipo_acd = {3} 				" & _
                        "            AND Modo_acd = 0 				" & _
                        "          GROUP BY Empresa_acd, Obra_acd) AS Desconto " & _
                        "     ON Item.Empresa = Desconto.Empresa " & _
                        "    AND Item.Obra = Desconto.Obra " & _
                        "    LEFT JOIN Dados_Proc " & _
                        "     ON Empresa_proc = Item.Empresa " & _
                        "    AND Obra_proc = Item.Obra " & _
                        "    AND Num_proc IN ({2}) " & _
                        "  GROUP BY COALESCE(Item.Empresa, Desconto.Empresa), COALESCE(Item.Obra, Desconto.Obra), TipoDoc_proc  " & _
                        "  HAVING ABS(CAST(SUM(Item.Desconto) AS NUMERIC(18, 2)) - CAST(SUM(Desconto.DescontoOrigem) AS NUMERIC(18, 2))) > 0.0", Empresa, If(Obra, "").Replace("'", "''"), Processos, TipoValidacao.GetHashCode())

            ' The surcharge query is the discount query with every occurrence of "Desconto"
            ' replaced by "Acrescimo". ValDesconto_itsi becomes ValAcrescimo_itsi and the aliases
            ' are renamed too. This has to run after AppendFormat, and any new text containing
            ' "Desconto" would be renamed as well.
            If TipoValidacao = Enumeradores.EnumTpAtlzItemProcesso.EAcrescimo Then
                _sql.Replace("Desconto", "Acrescimo")
            End If

            itensDiferenca.loadDefaultView(_sql.ToString())

            Return itensDiferenca

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Splits on commas, skips blank entries and re-emits each entry as an invariant-culture
    ''' integer. For example " 12, 7,," becomes "12,7". A null or empty input gives an empty string,
    ''' and an entry that is not an integer throws a FormatException.
    ''' </summary>
    Private Function FormatarListaProcessos(ByVal processos As String) As String
        Dim numeros As New List(Of String)
        For Each parte As String In If(processos, "").Split(","c)
            If Not String.IsNullOrWhiteSpace(parte) Then
                numeros.Add(Integer.Parse(parte.Trim(), System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture))
            End If
        Next
        Return String.Join(",", numeros)
    End Function

    ''' <summary>
    ''' When Math.Round rounds valor up, a nudge built from the string is subtracted before rounding
    ''' again. Under a culture whose decimal separator is a comma, qtdeCasasDec 2 builds "0,004".
    ''' Then 1.236 first rounds to 1.24, so 1.232 is rounded to give 1.23. Values that already round
    ''' down, such as 1.234, are rounded as they are.
    ''' </summary>
    Private Function roundParaCima(ByVal valor As Double, ByVal qtdeCasasDec As Byte) As Double
        If (valor - Math.Round(valor, qtdeCasasDec)) < 0 Then
            Return Math.Round(valor - Convert.ToDouble("0,000000".Remove(2, 6 - qtdeCasasDec) & "4"), qtdeCasasDec)
        Else
            Return Math.Round(valor, qtdeCasasDec)
        End If
    End Function

    ''' <summary>
    ''' The WHERE text is shared by all four deletes, so it may use only ItemProcSi columns. With
    ''' formatado set, a product such as 0.004 casts to 0.00 and the row counts as zero. Without it,
    ''' only an exact zero product qualifies.
    ''' </summary>
    Public Function ExcluiSiAprovadaZerada(ByVal codEmpresa As Short, ByVal codObra As String, ByVal codNumProc As Integer, ByVal formatado As Boolean) As ResultadoExecucao
        Dim itensProcSi As New ItemProcSI
        Dim result As New ResultadoExecucao

        Dim _sql As New StringBuilder
        Dim _where As New StringBuilder

        Try

            _where.Append(" WHERE Empresa_itsi = " & codEmpresa)
            _where.Append("   AND Obra_itsi = '" & If(codObra, "").Replace("'", "''") & "'")
            _where.Append("   AND NumProc_itsi = " & codNumProc)

            If formatado Then
                _where.Append("    AND CAST(Qtde_itsi * Preco_itsi AS NUMERIC(18,2)) = 0 ")
            Else
                _where.Append("    AND Qtde_itsi * Preco_itsi = 0 ")
            End If

            ' Dependent rows go first while the matching ItemProcSi rows still exist, because each
            ' of these deletes finds its rows through a join to ItemProcSi. AdContSiMed must also
            ' go before AdContSi, since it is reached through the AdContSi join.
            ExcluirAdContSiMed(codEmpresa, codObra, codNumProc, _where.ToString)
            ExcluirAdContSi(codEmpresa, codObra, codNumProc, _where.ToString)
            ExcluirProcVinc(codEmpresa, codEmpresa, codEmpresa, _where.ToString)

            ' ItemProcSi is deleted last. Deleting it earlier would leave the joins above matching
            ' nothing.
            _sql.Append(" DELETE FROM ItemProcSi ")
            _sql.Append(_where)

            itensProcSi.ExecuteSql(_sql.ToString)

            result.Sucesso = True
            Return result

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same delete sequence as the other overloads. Here a row counts as zero when its Porc_itsi is
    ''' exactly 0.
    ''' </summary>
    Public Function ExcluiSiAprovadaZerada(ByVal codEmpresa As Short, ByVal codObra As String, ByVal codNumProc As Integer) As ResultadoExecucao
        Dim itensProcSi As New ItemProcSI
        Dim result As New ResultadoExecucao

        Dim _sql As New StringBuilder
        Dim _where As New StringBuilder

        Try

            _where.Append(" WHERE Empresa_itsi = " & codEmpresa)
            _where.Append("   AND Obra_itsi = '" & If(codObra, "").Replace("'", "''") & "'")
            _where.Append("   AND NumProc_itsi = " & codNumProc)
            _where.Append("   AND Porc_itsi = 0 ")

            ExcluirAdContSiMed(codEmpresa, codObra, codNumProc, _where.ToString)
            ExcluirAdContSi(codEmpresa, codObra, codNumProc, _where.ToString)
            ExcluirProcVinc(codEmpresa, codEmpresa, codEmpresa, _where.ToString)

            _sql.Append(" DELETE FROM ItemProcSi ")
            _sql.Append(_where)

            itensProcSi.ExecuteSql(_sql.ToString)

            result.Sucesso = True
            Return result

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' strWhereEspecifico is appended as raw SQL after the fixed conditions. It must begin with a
    ''' space and AND, and may use only columns of the tables joined in the four deletes.
    ''' </summary>
    Public Function ExcluiSiAprovadaZerada(ByVal codEmpresa As Short, ByVal codObra As String, ByVal codNumProc As Integer, ByVal strWhereEspecifico As String) As ResultadoExecucao
        Dim itensProcSi As New ItemProcSI
        Dim result As New ResultadoExecucao

        Dim _sql As New StringBuilder
        Dim _where As New StringBuilder

        Try
            _where.Append(" WHERE Empresa_itsi = " & codEmpresa)
            _where.Append("   AND Obra_itsi = '" & If(codObra, "").Replace("'", "''") & "'")
            _where.Append("   AND NumProc_itsi = " & codNumProc)
            _where.Append(strWhereEspecifico)

            ExcluirAdContSiMed(codEmpresa, codObra, codNumProc, _where.ToString)
            ExcluirAdContSi(codEmpresa, codObra, codNumProc, _where.ToString)
            ExcluirProcVinc(codEmpresa, codEmpresa, codEmpresa, _where.ToString)

            _sql.Append(" DELETE FROM ItemProcSi ")
            _sql.Append(_where)

            itensProcSi.ExecuteSql(_sql.ToString)

            result.Sucesso = True
            Return result

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes AdContSiMed rows whose AdContSi parent joins, over the full item key including
    ''' PLMes, to an ItemProcSi row that meets strWhere. The rows to delete are chosen only by the
    ''' join and strWhere.
    ''' </summary>
    Public Function ExcluirAdContSiMed(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal codNumProc As Integer, ByVal strWhere As String) As ResultadoExecucao
        Dim rtnResultadoExecucao As New ResultadoExecucao
        Dim repAdContSiMed As New AdContSiMed
        Dim _sql As New StringBuilder

        Try
            _sql.Append("DELETE FROM AdContSiMed ")
            _sql.Append(" FROM AdContSiMed INNER JOIN AdContSi ON NumAdContSi_AdSiMed = Num_AdSi ")
            _sql.Append(" INNER JOIN ItemProcSi ")
            _sql.Append(" ON Empresa_AdSi = Empresa_itsi ")
            _sql.Append(" AND Obra_AdSi = Obra_itsi ")
            _sql.Append(" AND NumProc_AdSi = NumProc_itsi ")
            _sql.Append(" AND InsumoProc_AdSi = InsumoProc_itsi ")
            _sql.Append(" AND Item_AdSi = Item_itsi ")
            _sql.Append(" AND Prod_AdSi = Prod_itsi ")
            _sql.Append(" AND Contrato_AdSi = Contrato_itsi ")
            _sql.Append(" AND Comp_AdSi = Comp_itsi ")
            _sql.Append(" AND InsumoPL_AdSi = InsumoPL_itsi ")
            _sql.Append(" AND PLMes_AdSi = PLMes_itsi ")
            _sql.Append(strWhere)

            repAdContSiMed.ExecuteSql(_sql.ToString)
            rtnResultadoExecucao.Sucesso = True
            Return rtnResultadoExecucao

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Deletes AdContSi rows that match an ItemProcSi row on the full item key and meet strWhere.
    ''' It has to run before the ItemProcSi rows are deleted.
    ''' </summary>
    Public Function ExcluirAdContSi(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal codNumProc As Integer, ByVal strWhere As String) As ResultadoExecucao
        Dim rtnResultadoExecucao As New ResultadoExecucao
        Dim repAdContSi As New AdContSi
        Dim _sql As New StringBuilder

        Try
            _sql.Append("DELETE FROM AdContSi ")
            _sql.Append(" FROM AdContSi INNER JOIN ItemProcSi ")
            _sql.Append(" ON Empresa_AdSi = Empresa_itsi ")
            _sql.Append(" AND Obra_AdSi = Obra_itsi ")
            _sql.Append(" AND NumProc_AdSi = NumProc_itsi ")
            _sql.Append(" AND InsumoProc_AdSi = InsumoProc_itsi ")
            _sql.Append(" AND Item_AdSi = Item_itsi ")
            _sql.Append(" AND Prod_AdSi = Prod_itsi ")
            _sql.Append(" AND Contrato_AdSi = Contrato_itsi ")
            _sql.Append(" AND Comp_AdSi = Comp_itsi ")
            _sql.Append(" AND InsumoPL_AdSi = InsumoPL_itsi ")
            _sql.Append(" AND PLMes_AdSi = PLMes_itsi ")
            _sql.Append(strWhere)

            repAdContSi.ExecuteSql(_sql.ToString)
            rtnResultadoExecucao.Sucesso = True
            Return rtnResultadoExecucao

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Deletes ProcVinc rows linked to an ItemProcSi row on the full item key. As with the other
    ''' helpers, strWhere alone narrows the rows.
    ''' </summary>
    Public Function ExcluirProcVinc(ByVal codEmpresa As Short, ByVal codObra As String, ByVal codNumProc As Integer, ByVal strWhere As String) As ResultadoExecucao
        Dim rtnResultadoExecucao As New ResultadoExecucao
        Dim repProcVinc As New ProcVinc
        Dim _sql As New StringBuilder

        Try
            _sql.Append(" DELETE FROM ProcVinc ")
            _sql.Append(" FROM ProcVinc INNER JOIN ItemProcSi ")
            _sql.Append(" ON Empresa_itsi = Empresa_PrVinc ")
            _sql.Append(" AND Obra_itsi = Obra_PrVinc ")
            _sql.Append(" AND NumProc_itsi = NumProc_PrVinc ")
            _sql.Append(" AND InsumoProc_itsi = InsumoProc_PrVinc ")
            _sql.Append(" AND Item_itsi = Item_PrVinc ")
            _sql.Append(" AND Prod_itsi = Prod_PrVinc ")
            _sql.Append(" AND Contrato_itsi = Contrato_PrVinc ")
            _sql.Append(" AND Comp_itsi = Comp_PrVinc ")
            _sql.Append(" AND InsumoPL_itsi = InsumoPL_PrVinc ")
            _sql.Append(" AND PLMes_itsi = PLMes_PrVinc ")
            _sql.Append(strWhere)

            repProcVinc.ExecuteSql(_sql.ToString)
            rtnResultadoExecucao.Sucesso = True
            Return rtnResultadoExecucao

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' A valorParcelaExcluida above zero is used as given. Zero or a negative value makes the
    ''' method compute the amount with CalcularParcelasExcluidas. rtnResultadoExecucao is replaced
    ''' by the result of each AtualizarItemProcSi and GerarSI call, so the returned Sucesso reflects
    ''' the last call made.
    ''' </summary>
    Public Function DistribuirParcelaExcluida(ByVal codEmpresa As Short, ByVal codObra As String, ByVal codNumProc As Integer, ByVal usrLogin As String, ByVal MoedaAtiva As String, Optional ByVal valorParcelaExcluida As Double = 0) As ResultadoExecucao
        Dim rtnResultadoExecucao As New ResultadoExecucao
        Dim itensProcSI As New ItemProcSI()
        Dim infoItemProcSI As New ItemProcSIInfo()
        Dim projecoesSI As New ProjecaoSI

        Try
            rtnResultadoExecucao.Sucesso = True
            Dim valorParcelaExcluidaPorProcesso As Double
            If (valorParcelaExcluida > 0) Then
                valorParcelaExcluidaPorProcesso = valorParcelaExcluida
            Else
                valorParcelaExcluidaPorProcesso = CalcularParcelasExcluidas(codEmpresa, codObra, codNumProc)
            End If
            itensProcSI = ConsultarSiItemProcessoPorProcesso(codEmpresa, codObra, codNumProc)

            Dim restoRepartido As Double
            Dim valorOriginal As Double
            Dim valorTotalRepartido As Double

            restoRepartido = 0
            If itensProcSI.RowCount > 0 Then
                While itensProcSI.DefaultView.EOF = False
                    'Distribuição

                    valorOriginal = MetodosGerais.Round((valorParcelaExcluidaPorProcesso * itensProcSI.DefaultView.Fields("Porc_itsi").Value), 2, System.MidpointRounding.AwayFromZero)

                    ' Accumulates the unrounded remainder of every share. With an amount of 1 and
                    ' Porc_itsi 0.125, the share rounds away from zero to 0.13 and the remainder
                    ' is -0.005.
                    restoRepartido = restoRepartido + (valorParcelaExcluidaPorProcesso * itensProcSI.DefaultView.Fields("Porc_itsi").Value - valorOriginal)

                    ' When RowCount equals DefaultView.RecordCount, the remainder gathered so far
                    ' is folded into this row's rounded value.
                    If itensProcSI.RowCount = itensProcSI.DefaultView.RecordCount Then
                        valorOriginal = MetodosGerais.Round(valorOriginal + restoRepartido, 2, System.MidpointRounding.AwayFromZero)
                    End If

                    ' The item is located by its full key: insumo, InsumoProc, product, contract,
                    ' item, composition and month. valorOriginal is the value written.
                    rtnResultadoExecucao = AtualizarItemProcSi(codEmpresa, codObra, codNumProc, itensProcSI.DefaultView.Fields("InsumoPl_itsi").Value, itensProcSI.DefaultView.Fields("InsumoProc_itsi").Value, itensProcSI.DefaultView.Fields("Prod_itsi").Value, itensProcSI.DefaultView.Fields("Contrato_itsi").Value, itensProcSI.DefaultView.Fields("Item_itsi").Value, itensProcSI.DefaultView.Fields("Comp_itsi").Value, itensProcSI.DefaultView.Fields("PlMes_itsi").Value, valorOriginal)

                    valorTotalRepartido = valorTotalRepartido + valorOriginal

                    ' Projections are regenerated only when there is an amount to distribute. The
                    ' same ProjecaoSI object is refilled with each row's key before GerarSI.
                    If valorParcelaExcluidaPorProcesso <> 0 Then
                        projecoesSI.empresa = codEmpresa
                        projecoesSI.obra = codObra
                        projecoesSI.produto = itensProcSI.DefaultView.Fields("Prod_itsi").Value
                        projecoesSI.contrato = itensProcSI.DefaultView.Fields("Contrato_itsi").Value
                        projecoesSI.item = itensProcSI.DefaultView.Fields("Item_itsi").Value
                        projecoesSI.servico = itensProcSI.DefaultView.Fields("Comp_itsi").Value
                        projecoesSI.mes = itensProcSI.DefaultView.Fields("PlMes_itsi").Value
                        projecoesSI.insumo = itensProcSI.DefaultView.Fields("InsumoPl_itsi").Value
                        rtnResultadoExecucao = projecoesSI.GerarSI(Trim(usrLogin), Trim(MoedaAtiva), False, True, False, False)
                    End If
                    itensProcSI.MoveNext()
                End While
            End If

            ' valorOriginal holds the last row's value here, and valorTotalRepartido includes it.
            ' The failure message is set only when that value exceeds the running total.
            If (valorOriginal - valorTotalRepartido) > 0 Then
                rtnResultadoExecucao.Mensagem = "A distribuição da parcela excluída está incorreta."
                rtnResultadoExecucao.Sucesso = False
            End If
            Return rtnResultadoExecucao

        Catch ex As Exception
            ' Sucesso is cleared before the rethrow, but only this local object sees it, because
            ' the exception propagates and nothing is returned.
            rtnResultadoExecucao.Sucesso = False
            Throw
        End Try
    End Function

End Class
