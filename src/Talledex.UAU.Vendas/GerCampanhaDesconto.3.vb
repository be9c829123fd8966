' Reads discount campaign data for the sales module: each method builds SQL text by concatenating
' its arguments, runs it through LoadSqlRecordset on a newly created ContasReceber or
' CampanhaDesconto-family object, and returns the recordset or a value taken from it. Campaigns
' are reached through either the CampanhaDescontoObra links (per obra) or the
' CampanhaDescontoEmpresas links (per empresa), filtered by type, date or parcel count. The two
' Montar methods call the two description queries and turn each row into a DTODescontoPorCampanha,
' in the order the query sorts them. No state is shared between methods, and every method rethrows
' any exception unchanged.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL

Partial Public Class GerCampanhaDesconto

    ''' <summary>
    ''' Returns one row per sale and delivery date: TotalParcela counts the joined ContasReceber
    ''' rows, so a parcel is counted once for each ItensVenda row of the sale that falls in the same
    ''' group. TotParcelaDescQuitacao is the count from the subquery, or 0 when no parcel type
    ''' qualifies. DataEntrega_obe comes through two LEFT JOINs, so it is NULL when the unit or its
    ''' stage is not found.
    ''' </summary>
    Public Function BuscarDadosParcelasVenda(empresa As Int16, obra As String, numVenda As Integer) As UAUADODB.Recordset
        Dim strSQL As New StringBuilder
        Dim oBusiness As New ContasReceber

        Try
            strSQL.Clear()
            strSQL.AppendLine("SELECT ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc, DataEntrega_obe,")
            strSQL.AppendLine("      COALESCE(Parcelas.Tipo_par, 0) AS TotParcelaDescQuitacao,")
            strSQL.AppendLine("      COUNT(ContasReceber.NumParc_Prc) As TotalParcela")
            strSQL.AppendLine("FROM ContasReceber")
            strSQL.AppendLine("INNER JOIN ItensVenda")
            strSQL.AppendLine("   ON ItensVenda.NumVend_Itv = ContasReceber.NumVend_prc")
            strSQL.AppendLine("   AND ItensVenda.Obra_Itv = ContasReceber.Obra_Prc")
            strSQL.AppendLine("   AND ItensVenda.Empresa_itv = ContasReceber.Empresa_prc")
            strSQL.AppendLine("LEFT JOIN UnidadePer")
            strSQL.AppendLine("   ON UnidadePer.Empresa_unid = ItensVenda.Empresa_itv")
            strSQL.AppendLine("   AND UnidadePer.Prod_unid = ItensVenda.Produto_Itv")
            strSQL.AppendLine("   AND UnidadePer.NumPer_unid = ItensVenda.CodPerson_Itv")
            strSQL.AppendLine("LEFT JOIN ObraBlocoEtapa")
            strSQL.AppendLine("   ON ObraBlocoEtapa.Empresa_obe = UnidadePer.Empresa_unid")
            strSQL.AppendLine("   AND ObraBlocoEtapa.Num_obe = UnidadePer.NumObe_unid")
            strSQL.AppendLine("   AND ObraBlocoEtapa.Obra_obe = UnidadePer.Obra_unid")
            ' The subquery is aliased Parcelas, which hides the real Parcelas table in the outer
            ' query. In the outer SELECT and GROUP BY, Tipo_par therefore means this count. It
            ' only counts parcels whose type has DesconsiderarNoDescQuitacao_par = 0.
            strSQL.AppendLine("LEFT JOIN (")
            strSQL.AppendLine("      SELECT ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc, COUNT(Parcelas.Tipo_par) AS Tipo_par")
            strSQL.AppendLine("      FROM ContasReceber")
            strSQL.AppendLine("      INNER JOIN Parcelas")
            strSQL.AppendLine("         ON Parcelas.Tipo_par = ContasReceber.Tipo_Prc")
            strSQL.AppendLine("      WHERE DesconsiderarNoDescQuitacao_par = 0")
            strSQL.AppendLine("       AND ContasReceber.Empresa_prc = " & empresa)
            ' Doubling single quotes keeps obra inside one SQL literal, for example O'X becomes
            ' 'O''X'. The same filter is repeated in the outer WHERE so the subquery and the main
            ' query cover the same sale.
            strSQL.AppendLine("       AND ContasReceber.Obra_Prc = '" & Replace(obra, "'", "''") & "'")
            strSQL.AppendLine("       AND ContasReceber.NumVend_prc = " & numVenda)
            strSQL.AppendLine("      GROUP BY ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc")
            strSQL.AppendLine(") AS Parcelas")
            strSQL.AppendLine("   ON  Parcelas.Empresa_prc = ContasReceber.Empresa_prc")
            strSQL.AppendLine("   AND Parcelas.Obra_Prc = ContasReceber.Obra_Prc")
            strSQL.AppendLine("   AND Parcelas.NumVend_prc = ContasReceber.NumVend_prc")
            strSQL.AppendLine(" WHERE ContasReceber.Empresa_prc = " & empresa)
            strSQL.AppendLine("   AND ContasReceber.Obra_Prc = '" & Replace(obra, "'", "''") & "'")
            strSQL.AppendLine("   AND ContasReceber.NumVend_prc = " & numVenda)
            ' Grouping also by DataEntrega_obe means a sale whose items fall in stages with
            ' different delivery dates yields several rows, each with its own TotalParcela.
            strSQL.AppendLine("GROUP BY ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc, DataEntrega_obe, Tipo_par")
            strSQL.AppendLine("ORDER BY ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc")

            Return oBusiness.LoadSqlRecordset(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Finds the campaigns linked to one obra of one empresa for a given discount type whose
    ''' validity period contains dataCalculo. It keeps only rows with ConfiguracaoPorEmpresa_dc = 0,
    ''' in contrast to the per-empresa lookups that use 1.
    ''' </summary>
    Public Function BuscarCampanhaDescontoAtivaObraPeriodo(empresa As Int16, obra As String, dataCalculo As Date, TipoDeDesconto As Byte) As UAUADODB.Recordset
        Dim strSQL As New StringBuilder
        Dim oBusiness As New CampanhaDesconto

        Try
            strSQL.Clear()
            strSQL.AppendLine("SELECT CampanhaDesconto.* ")
            strSQL.AppendLine("FROM CampanhaDesconto ")
            strSQL.AppendLine("INNER JOIN CampanhaDescontoObra ")
            strSQL.AppendLine("  ON CampanhaDescontoObra.NumCd_cdo = CampanhaDesconto.Num_cd ")
            strSQL.AppendLine("WHERE AtInat_cd = 0 ")
            strSQL.AppendLine("  AND ConfiguracaoPorEmpresa_dc = 0")
            strSQL.AppendLine("  AND Obra_cdo = '" & Replace(obra, "'", "''") & "'")
            strSQL.AppendLine("  AND Empresa_cdo = " & empresa)
            strSQL.AppendLine("  AND TipoDesconto_cd = " & TipoDeDesconto & " ")
            ' The date text is inserted without surrounding quotes, so FormatarDataBD must return
            ' a complete SQL date expression. BETWEEN includes both ends: a campaign ending on the
            ' calculation date still matches.
            strSQL.AppendLine("  AND " & MetodosGerais.FormatarDataBD(dataCalculo) & " BETWEEN  DataInicio_cd AND DataTermino_cd ")

            Return oBusiness.LoadSqlRecordset(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists campaigns linked to the empresa through CampanhaDescontoEmpresas for a discount type,
    ''' with no date check, ordered by campaign number. Nothing prevents duplicate rows if a
    ''' campaign is linked to the same empresa more than once.
    ''' </summary>
    Public Function BuscarCampanhaDescontoAtivaPorEmpresa(Empresa As Short, TipoDeDesconto As Byte) As UAUADODB.Recordset
        Dim strSQL As New StringBuilder
        Dim oBusiness As New CampanhaDesconto

        Try
            strSQL.Clear()
            strSQL.AppendLine("SELECT CampanhaDesconto.* ")
            strSQL.AppendLine("FROM CampanhaDesconto ")
            strSQL.AppendLine("INNER JOIN CampanhaDescontoEmpresas cde ")
            strSQL.AppendLine("ON CampanhaDesconto.Num_cd = cde.NumCd_cde")
            strSQL.AppendLine("WHERE AtInat_cd = 0 ")
            strSQL.AppendLine("AND cde.Empresa_cde = " & Empresa & " ")
            strSQL.AppendLine("AND TipoDesconto_cd = " & TipoDeDesconto & " ")
            strSQL.AppendLine("ORDER BY Num_Cd ")

            Return oBusiness.LoadSqlRecordset(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Picks the single best-ranked discount band of one campaign for the obra's type and the
    ''' sale's parcel count. It filters on TipoDesconto_cd = 0 and, unlike the empresa variant,
    ''' applies no AtInat_cd or ConfiguracaoPorEmpresa_dc filter.
    ''' </summary>
    Public Function BuscarDescontoCampanhaObraPorFaixa(tipoObra As Byte, campanha As Integer, totalParcelas As Integer, tipoDesconto As Byte, totalReajustadoPorObra As Decimal) As UAUADODB.Recordset
        Dim strSQL As New StringBuilder
        Dim oBusiness As New CampanhaDesconto

        Try
            strSQL.Clear()
            strSQL.AppendLine("SELECT TOP (1) Codigo_emp AS CodEmp_cfg, Desc_emp AS Desc_emp, PorcDesconto_cda AS Porcentagem, Tipo_cda, ")
            strSQL.AppendLine("       TipoDesconto_cda AS Tipo, CAST(AteHabiteSe_cda AS TINYINT) AS HabiteSe, Num_cd, Descr_cd, TipoObra_cda ")
            strSQL.AppendLine("     , CampanhaDesconto.ValMinimoRecebimento_cd, CampanhaDesconto.InadimplenciaInicial_cd, CampanhaDesconto.InadimplenciaFinal_cd, ISNULL(CampanhaDesconto.QtdeParcelasRec_cd, 0) AS QtdeParcelasRec_cd ")
            strSQL.AppendLine(" , CASE ")
            strSQL.AppendLine("      WHEN TipoDesconto_cda = 0 THEN '0 - Fixo'")
            strSQL.AppendLine("      WHEN TipoDesconto_cda = 1 THEN '1 - Simples'")
            strSQL.AppendLine("      WHEN TipoDesconto_cda = 2 THEN '2 - Acumulado'")
            strSQL.AppendLine("      WHEN TipoDesconto_cda = 3 THEN '3 - Composto'")
            strSQL.AppendLine("   END  AS DescricaoTipo ")
            strSQL.AppendLine("FROM CampanhaDesconto")
            strSQL.AppendLine("INNER JOIN CampanhaDescontoAliquotas ")
            strSQL.AppendLine("  ON CampanhaDescontoAliquotas.NumCd_cda = CampanhaDesconto.Num_cd")
            strSQL.AppendLine("INNER JOIN CampanhaDescontoObra ")
            strSQL.AppendLine("  ON CampanhaDescontoObra.NumCd_cdo = CampanhaDesconto.Num_cd")
            strSQL.AppendLine("INNER JOIN Obras ")
            strSQL.AppendLine("  ON Obras.Empresa_obr = CampanhaDescontoObra.Empresa_cdo ")
            strSQL.AppendLine("  AND Obras.cod_obr = CampanhaDescontoObra.Obra_cdo ")
            strSQL.AppendLine("INNER JOIN empresas ")
            strSQL.AppendLine("  ON empresas.Codigo_emp = obras.Empresa_obr ")
            ' Bands with TipoObra_cda 2 are accepted together with the requested tipoObra.
            strSQL.AppendLine("WHERE TipoObra_cda IN ( " & tipoObra & ",2)")
            strSQL.AppendLine("  AND Num_cd = " & campanha)
            strSQL.AppendLine("  AND TipoDesconto_cd = 0")
            ' This line leaves one parenthesis open, which the following branch closes. With
            ' tipoDesconto 0 the result is AND ((range OR final<=N) AND Tipo_cda = 0). Otherwise
            ' it is AND ((range OR final<=N) OR Tipo_cda = x), so bands of that Tipo_cda pass
            ' whatever their parcel range. Example with totalParcelas 10: band 6-12 passes by
            ' BETWEEN, band 1-5 passes because 5 <= 10, and band 13-20 fails.
            strSQL.AppendLine(String.Format("  AND ((({0} BETWEEN ParcelaInicial_cda AND ParcelaFinal_cda) OR (ParcelaFinal_cda <= {1}))", totalParcelas, totalParcelas))
            If tipoDesconto = 0 Then
                strSQL.AppendLine("  AND Tipo_cda = " & tipoDesconto & ") ")
            Else
                strSQL.AppendLine("  OR Tipo_cda = " & tipoDesconto & ") ")
            End If
            strSQL.AppendLine(String.Format("  AND ISNULL(CampanhaDesconto.QtdeParcelasRec_cd, 0) <= {0}", totalParcelas))
            ' Str always writes a period as the decimal separator and a leading space for
            ' non-negative values, for example 1500.5 becomes " 1500.5", so the number stays valid
            ' SQL whatever the culture. A minimum of NULL or 0 means no minimum.
            strSQL.AppendLine(String.Format("  AND ( COALESCE( ValMinimoRecebimento_cd, 0) = 0 OR ValMinimoRecebimento_cd <= {0} )", Str(totalReajustadoPorObra)))
            ' Higher Tipo_cda ranks first, then the band with the largest final parcel. In the
            ' example of 10 parcels, band 6-12 beats band 1-5, and TOP (1) keeps only it.
            strSQL.AppendLine("ORDER BY Tipo_cda DESC, ParcelaFinal_cda DESC ")
            Return oBusiness.LoadSqlRecordset(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same band filter and ordering as the obra version, but campaigns are reached through
    ''' CampanhaDescontoEmpresas. Only active rows with ConfiguracaoPorEmpresa_dc = 1 are kept.
    ''' There is no TOP, so all matching bands come back and callers take the first row for the best
    ''' one.
    ''' </summary>
    Public Function BuscarDescontoCampanhaEmpresaPorFaixa(tipoObra As Byte, empresa As Integer, totalParcelas As Integer, tipoDesconto As Byte, totalReajustadoPorEmpresa As Decimal) As UAUADODB.Recordset
        Dim strSQL As New StringBuilder
        Dim oBusiness As New CampanhaDesconto

        Try
            strSQL.Clear()
            strSQL.AppendLine("SELECT Codigo_emp AS CodEmp_cfg, Desc_emp AS Desc_emp, PorcDesconto_cda AS Porcentagem , Tipo_cda, ")
            strSQL.AppendLine("       TipoDesconto_cda AS Tipo, CAST(AteHabiteSe_cda AS TINYINT) AS HabiteSe, Num_cd, Descr_cd, TipoObra_cda ")
            strSQL.AppendLine("     , CampanhaDesconto.ValMinimoRecebimento_cd, CampanhaDesconto.InadimplenciaInicial_cd, CampanhaDesconto.InadimplenciaFinal_cd, ISNULL(CampanhaDesconto.QtdeParcelasRec_cd, 0) AS QtdeParcelasRec_cd")
            strSQL.AppendLine(" , CASE ")
            strSQL.AppendLine("      WHEN TipoDesconto_cda = 0 THEN '0 - Fixo'")
            strSQL.AppendLine("      WHEN TipoDesconto_cda = 1 THEN '1 - Simples'")
            strSQL.AppendLine("      WHEN TipoDesconto_cda = 2 THEN '2 - Acumulado'")
            strSQL.AppendLine("      WHEN TipoDesconto_cda = 3 THEN '3 - Composto'")
            strSQL.AppendLine("   END  AS DescricaoTipo ")
            strSQL.AppendLine("FROM CampanhaDesconto")
            strSQL.AppendLine("INNER JOIN CampanhaDescontoAliquotas ")
            strSQL.AppendLine("  ON CampanhaDescontoAliquotas.NumCd_cda = CampanhaDesconto.Num_cd")
            strSQL.AppendLine("INNER JOIN CampanhaDescontoEmpresas ")
            strSQL.AppendLine("  ON  CampanhaDescontoEmpresas.NumCd_cde = CampanhaDesconto.Num_cd")
            strSQL.AppendLine("INNER JOIN Empresas ")
            strSQL.AppendLine("  ON Empresas.Codigo_emp = CampanhaDescontoEmpresas.Empresa_cde ")
            strSQL.AppendLine("WHERE AtInat_cd = 0 ")
            strSQL.AppendLine("  AND ConfiguracaoPorEmpresa_dc = 1")
            strSQL.AppendLine("  AND TipoObra_cda IN ( " & tipoObra & ",2)")
            strSQL.AppendLine("  AND Codigo_emp = " & empresa)
            strSQL.AppendLine("  AND TipoDesconto_cd = 0")
            ' Same parenthesis pattern as the obra query: the branch below closes the group, with
            ' AND for tipoDesconto 0 and OR otherwise.
            strSQL.AppendLine(String.Format(" AND ((({0} BETWEEN ParcelaInicial_cda AND ParcelaFinal_cda) OR (ParcelaFinal_cda <= {1}))", totalParcelas, totalParcelas))
            If tipoDesconto = 0 Then
                strSQL.AppendLine("  AND Tipo_cda = " & tipoDesconto & ") ")
            Else
                strSQL.AppendLine("  OR Tipo_cda = " & tipoDesconto & ") ")
            End If
            strSQL.AppendLine(String.Format("  AND ISNULL(CampanhaDesconto.QtdeParcelasRec_cd, 0) <= {0}", totalParcelas))
            strSQL.AppendLine(String.Format("  AND ( COALESCE( ValMinimoRecebimento_cd, 0) = 0 OR ValMinimoRecebimento_cd <= {0} )", Str(totalReajustadoPorEmpresa)))
            strSQL.AppendLine("ORDER BY Tipo_cda DESC, ParcelaFinal_cda DESC ")
            Return oBusiness.LoadSqlRecordset(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns all bands of a campaign for the obra type (plus type 2), each with a ready-made
    ''' Titulo and Linha. Rows are ordered by kind, obra type and parcel range.
    ''' </summary>
    Public Function BuscarDescricaoAliquotaDescontoPorCampanha(codigoCampanha As Integer, tipoObra As Integer) As UAUADODB.Recordset

        Try
            Dim strSQL As New StringBuilder
            Dim oBusiness As New CampanhaDescontoAliquotas
            strSQL.Clear()
            strSQL.AppendLine("SELECT ")
            ' Titulo example: Tipo_cda 0, 2.5 percent, TipoDesconto_cda 1 and AteHabiteSe_cda 1
            ' give "Desconto de antecipação - 2.50% - simples até habite-se". A TipoDesconto_cda
            ' outside 0-3 leaves the CASE NULL, which under SQL Server's default + concatenation
            ' makes the whole Titulo NULL.
            strSQL.AppendLine("   ('Desconto de ' + ")
            strSQL.AppendLine("   CASE WHEN Tipo_cda = 0 THEN 'antecipação' ELSE 'quitação' END + ")
            strSQL.AppendLine("   ' - ' + CAST(CAST(PorcDesconto_cda AS NUMERIC(18,2)) AS VARCHAR) + '%' +")
            strSQL.AppendLine("   CASE")
            strSQL.AppendLine("      WHEN TipoDesconto_cda = 0 THEN ' - fixo'")
            strSQL.AppendLine("      WHEN TipoDesconto_cda = 1 THEN ' - simples'")
            strSQL.AppendLine("      WHEN TipoDesconto_cda = 2 THEN ' - acumulado'")
            strSQL.AppendLine("      WHEN TipoDesconto_cda = 3 THEN ' - composto'")
            strSQL.AppendLine("   END + ")
            strSQL.AppendLine("   CASE WHEN AteHabiteSe_cda = 1 THEN ' até habite-se' ELSE '' END) AS Titulo,")
            ' Linha is filled only for Tipo_cda 0, for example "Antecipando de 1 até 6
            ' parcela(s)". Other kinds get an empty string rather than NULL.
            strSQL.AppendLine("   (CASE ")
            strSQL.AppendLine("      WHEN Tipo_cda = 0 THEN 'Antecipando de ' +")
            strSQL.AppendLine("         CAST(ParcelaInicial_cda AS VARCHAR) + ' até ' +")
            strSQL.AppendLine("         CAST(ParcelaFinal_cda AS VARCHAR) + ' parcela(s)'")
            strSQL.AppendLine("      ELSE '' END")
            strSQL.AppendLine(" ) AS Linha, * ")
            strSQL.AppendLine("FROM CampanhaDescontoAliquotas")
            strSQL.AppendLine("WHERE NumCd_cda = " & codigoCampanha & " AND TipoObra_cda IN (2, " & tipoObra & ")")
            strSQL.AppendLine("ORDER BY tipo_cda, tipoobra_cda, parcelainicial_cda, parcelafinal_cda")

            Return oBusiness.LoadSqlRecordset(strSQL.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the month bands of a campaign's anticipation discount, ordered by NumCdf_cdfm. Every
    ''' Titulo is labelled composto whatever the row holds, for example Valor_cdfm 1.5 gives
    ''' "Desconto de antecipação - 1.50% - composto".
    ''' </summary>
    Public Function BuscarDescricaoDescFaixaMesesAntec(codigoCampanha As Integer) As UAUADODB.Recordset

        Try
            Dim oBusiness As New CampanhaDescontoFaixasMesesAntec
            Dim strSQL As String
            strSQL = String.Format(vbCrLf &
                " SELECT  " & vbCrLf &
                " ('Desconto de antecipação' + ' - ' + CAST(CAST(CampanhaDescontoFaixasMesesAntec.Valor_cdfm AS NUMERIC(18,2)) AS VARCHAR) + '%' + ' - composto') AS Titulo" & vbCrLf &
                ",('Antecipando de ' +  CAST(CampanhaDescontoFaixasMesesAntec.MesInicio_cdfm AS VARCHAR) + ' até ' +  CAST(CampanhaDescontoFaixasMesesAntec.MesFinal_cdfm AS VARCHAR) + ' parcela(s)') AS Linha" & vbCrLf &
                ", *" & vbCrLf &
                " FROM CampanhaDescontoFaixasMesesAntec " & vbCrLf &
                " WHERE CampanhaDescontoFaixasMesesAntec.NumCd_cdfm = {0}" & vbCrLf &
                " ORDER BY CampanhaDescontoFaixasMesesAntec.NumCdf_cdfm ", codigoCampanha)

            Return oBusiness.LoadSqlRecordset(strSQL)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Maps each band row from BuscarDescricaoAliquotaDescontoPorCampanha to a DTO, keeping the
    ''' query's order. Columns read with plain CInt, CStr, CDbl or CBool get no null handling here,
    ''' so they must hold values.
    ''' </summary>
    Public Function MontarListaAliquotaDescontoCampanhaPorCampanha(codigoCampanha As Integer, tipoObra As Integer) As List(Of DTODescontoPorCampanha)
        Try
            Dim rs As New UAUADODB.Recordset
            Dim descontoCampanha As DTODescontoPorCampanha
            Dim ListaDesconto As New List(Of DTODescontoPorCampanha)
            rs = BuscarDescricaoAliquotaDescontoPorCampanha(codigoCampanha, tipoObra)

            While Not rs.EOF

                descontoCampanha = New DTODescontoPorCampanha
                descontoCampanha.Tipo = CInt(rs.Fields("Tipo_cda").Value)
                descontoCampanha.DescricaoTipo = CStr(rs.Fields("Titulo").Value)
                descontoCampanha.Percentualdesconto = CDbl(rs.Fields("PorcDesconto_cda").Value)
                descontoCampanha.TipoDesconto = CShort(rs.Fields("TipoDesconto_cda").Value)
                descontoCampanha.DescricaoTipoDesconto = CStr(rs.Fields("Linha").Value)
                descontoCampanha.TipoObra = CShort(rs.Fields("TipoObra_cda").Value)
                ' Parcel limits pass through MetodosGerais.Dbl before CShort. CShort rounds half
                ' to even and raises OverflowException above 32767.
                descontoCampanha.ParcelaDe = CShort(MetodosGerais.Dbl(rs.Fields("ParcelaInicial_cda").Value))
                descontoCampanha.ParcelaAte = CShort(MetodosGerais.Dbl(rs.Fields("ParcelaFinal_cda").Value))
                descontoCampanha.AteHabiteSe = CBool(rs.Fields("AteHabiteSe_cda").Value)
                ListaDesconto.Add(descontoCampanha)
                rs.MoveNext()

            End While

            Return ListaDesconto
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps month-band rows to DTOs and fills only the month, coefficient and description fields.
    ''' The band fields used by the other list, such as Tipo and ParcelaDe, keep their defaults.
    ''' </summary>
    Public Function MontarListaDescontoMesesAntecipacaoPorCampanha(codigoCampanha As Integer) As List(Of DTODescontoPorCampanha)
        Try
            Dim rs As New UAUADODB.Recordset
            Dim descontoCampanha As DTODescontoPorCampanha
            Dim ListaDesconto As New List(Of DTODescontoPorCampanha)
            rs = BuscarDescricaoDescFaixaMesesAntec(codigoCampanha)

            While Not rs.EOF

                descontoCampanha = New DTODescontoPorCampanha
                descontoCampanha.DescricaoTipo = CStr(rs.Fields("Titulo").Value)
                descontoCampanha.DescricaoTipoDesconto = CStr(rs.Fields("Linha").Value)

                descontoCampanha.DoMes = CInt(rs.Fields("MesInicio_cdfm").Value)
                descontoCampanha.AteMes = CInt(rs.Fields("MesFinal_cdfm").Value)
                descontoCampanha.DescCoeficiente = CDbl(rs.Fields("Valor_cdfm").Value)
                descontoCampanha.DescontoTipo = CShort(rs.Fields("TipoDesconto_cdfm").Value)
                ' DescrDescontoTipo receives the raw type number as text, for example "3", not a
                ' readable name.
                descontoCampanha.DescrDescontoTipo = rs.Fields("TipoDesconto_cdfm").Value.ToString
                ListaDesconto.Add(descontoCampanha)
                rs.MoveNext()

            End While

            Return ListaDesconto
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per campaign and obra link for a discount type, among active campaigns
    ''' configured per obra. There is no date or empresa filter, so callers must check the period
    ''' themselves.
    ''' </summary>
    Public Function BuscaCampanhaDescontoObraPorTipoDesconto(tipoDesconto As Integer) As UAUADODB.Recordset

        Dim strSQL As New StringBuilder
        Dim oBusiness As New CampanhaDesconto

        Try
            strSQL.Clear()
            strSQL.AppendLine("SELECT Num_cd, Obra_cdo, DataInicio_cd, DataTermino_cd")
            strSQL.AppendLine("FROM CampanhaDesconto")
            strSQL.AppendLine("INNER JOIN CampanhaDescontoObra")
            strSQL.AppendLine("  ON CampanhaDescontoObra.NumCd_cdo = CampanhaDesconto.Num_cd")
            strSQL.AppendLine("WHERE AtInat_cd = 0")
            strSQL.AppendLine("  AND ConfiguracaoPorEmpresa_dc = 0")
            strSQL.AppendLine("  AND TipoDesconto_cd = " & tipoDesconto)
            Return oBusiness.LoadSqlRecordset(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns TipoFaixa_cd of a campaign valid on dataCalculo for the obra, or 0 when none is
    ''' found. A stored 0 and no match look the same to the caller.
    ''' </summary>
    Public Function BuscaTipoFaixaCampanhaDesconto(empresa As Int16, obra As String, dataCalculo As Date) As Integer

        Dim strSQL As New StringBuilder
        Dim oBusiness As New CampanhaDesconto

        Try
            strSQL.Clear()
            strSQL.AppendLine("SELECT top(1) TipoFaixa_cd FROM CampanhaDesconto ")
            ' Although both joins are LEFT, the WHERE conditions on Obra_cdo and Empresa_cdo keep
            ' only campaigns that have a matching obra link. The empresa join can repeat rows, but
            ' TOP(1) keeps one. With no ORDER BY, the query does not fix which campaign wins when
            ' several match.
            strSQL.AppendLine(" left JOIN CampanhaDescontoObra ")
            strSQL.AppendLine(" ON CampanhaDescontoObra.NumCd_cdo = CampanhaDesconto.Num_cd ")
            strSQL.AppendLine(" left join CampanhaDescontoEmpresas ")
            strSQL.AppendLine(" on CampanhaDescontoEmpresas.NumCd_cde = CampanhaDesconto.Num_cd")
            strSQL.AppendLine(" WHERE AtInat_cd = 0 ")
            strSQL.AppendLine(" AND Obra_cdo = '" & Replace(obra, "'", "''") & "'")
            strSQL.AppendLine(" AND Empresa_cdo = " & empresa)
            strSQL.AppendLine(" AND " & MetodosGerais.FormatarDataBD(dataCalculo) & " BETWEEN  DataInicio_cd AND DataTermino_cd ")
            Dim rs = oBusiness.LoadSqlRecordset(strSQL.ToString)

            If Not rs.EOF Then
                Return CInt(rs.Fields("TipoFaixa_cd").Value)
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
