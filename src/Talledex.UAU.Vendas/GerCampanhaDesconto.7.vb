' Builds SQL text in memory and runs it through repository objects to answer questions about
' discount campaigns and linked sales. The results come back as an ADO Recordset or as a distinct
' list of campaign numbers. BuscarPontuacaoPorCodigoCampanha checks the Recordset from
' BuscarPontuacaoPorEmpresaOuObra for rows. The other methods stand alone: each creates its own
' builder and repository, and no state is kept between calls.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Comp

Partial Public Class GerCampanhaDesconto

    ''' <summary>
    ''' Follows the chain of earlier sales back from a given sale and returns every number found,
    ''' joined with commas. Example: sale 120 has a history row pointing to 95, and 95 has none, so
    ''' the loop queries 120, then 95, and returns "120,95".
    ''' </summary>
    Public Function BuscarListaVendasComVinculoCessaodeDireito(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer) As String

        Dim repVendas As New Repositorio.Vendas()
        Dim strSql As New System.Text.StringBuilder
        Dim rst As New Recordset
        Dim obj As New SqlClientEntity

        Dim strVendas As String
        Dim vendaVerificada As Integer
        Try

            vendaVerificada = venda
            ' The result always starts with the starting sale itself. The integer is implicitly
            ' converted to text here.
            strVendas = vendaVerificada
            ' Each query returns -1 when no earlier sale exists, so -1 is the sentinel that stops
            ' the walk.
            While vendaVerificada > -1
                'Existe vinculo entre a venda e a venda anterior?
                strSql.AppendLine("Select isnull(VendaHistAnt.NumVend_vhist,-1) NumVenAnterior")
                ' The union looks for the sale in both vendas and vendasrecebidas, so a sale
                ' stored in either table can still be linked to its history.
                strSql.AppendLine("  from (select empresa_ven, obra_ven, Num_Ven ")
                strSql.AppendLine("          From vendas ")
                ' Single quotes in obra are doubled so they cannot end the SQL literal. Empresa
                ' and the sale number are integers and are inserted directly.
                strSql.AppendLine($"         Where Empresa_ven = {empresa} And Obra_Ven = '{Replace(obra, "'", "''")}' And Num_Ven = {vendaVerificada} ")
                strSql.AppendLine("         union all ")
                strSql.AppendLine("        Select empresa_vrec, obra_vrec, Num_VRec  ")
                strSql.AppendLine("          From vendasrecebidas ")
                strSql.AppendLine($"        where Empresa_vrec = {empresa} And Obra_Vrec = '{Replace(obra, "'", "''")}' And Num_Vrec = {vendaVerificada}) venda ")
                ' The left join keeps the sale row even when it has no history row, which lets
                ' isnull turn the missing link into -1. Only history rows whose new-sale number is
                ' this sale and whose TipoMnt_vhist is 2 count as a link.
                strSql.AppendLine("   Left Join VendaHist As VendaHistAnt With(NOLOCK) ")
                strSql.AppendLine("          On VendaHistAnt.Empresa_vhist = Venda.Empresa_ven ")
                strSql.AppendLine("         And VendaHistAnt.Obra_vhist = venda.Obra_ven ")
                strSql.AppendLine("         And VendaHistAnt.NumNovaVend_vhist = venda.Num_ven ")
                strSql.AppendLine("         And VendaHistAnt.TipoMnt_vhist = 2 ")

                rst = obj.LoadSqlRecordset(strSql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                ' Only a real predecessor is appended, so the -1 sentinel never appears in the
                ' returned text.
                If rst.Fields("NumVenAnterior").Value > -1 Then
                    strVendas = strVendas & "," & rst.Fields("NumVenAnterior").Value
                End If
                ' The predecessor becomes the sale checked on the next pass. A value of -1 ends
                ' the loop.
                vendaVerificada = rst.Fields("NumVenAnterior").Value
                ' The same StringBuilder is reused on every pass, so it must be emptied here.
                ' Otherwise the next query would be appended to the previous one.
                strSql.Clear()
            End While

            Return strVendas

        Catch er As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when the campaign has at least one scoring row for the given discount
    ''' type. A campaign code of zero returns False without touching the database.
    ''' </summary>
    Public Function BuscarPontuacaoPorCodigoCampanha(ByVal codigoCampanha As Integer, ByVal TipoRecebimento As Integer) As Boolean
        Try
            'validar

            If (codigoCampanha = 0) Then
                Return False
            End If

            Dim rstPontuacao As Recordset
            rstPontuacao = Me.BuscarPontuacaoPorEmpresaOuObra(codigoCampanha, TipoRecebimento)

            ' Any row at all, whether flagged 'E' or 'O', counts as a match.
            If Not rstPontuacao.EOF Then
                Return True
            Else
                Return False
            End If

        Catch er As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per flag for the campaign's scoring records. The flag is 'O' when the
    ''' campaign has a CampanhaDescontoObra row and 'E' otherwise. The GROUP BY collapses the rows
    ''' multiplied by the joins. Example: one scoring row joined to three obra rows yields a single
    ''' row with the flag 'O'. Both parameters are integers placed into the text by String.Format.
    ''' </summary>
    Public Function BuscarPontuacaoPorEmpresaOuObra(ByVal codigoCampanha As Integer, ByVal TipoRecebimento As Integer) As Recordset

        Dim repCampanhaDesconto As New Repositorio.CampanhaDesconto
        Dim strSql As String
        Dim rstConsulta As Recordset

        Try
            strSql = String.Format("SELECT RecebidasPontuacaoCampanha.NumCd_rpc, (CASE WHEN CampanhaDescontoObra.NumCd_cdo IS NULL THEN 'E' ELSE 'O' END ) as EmpresaObra
                                                   FROM RecebidasPontuacaoCampanha
                                                   INNER JOIN CampanhaDesconto
                                                      ON  CampanhaDesconto.Num_cd = RecebidasPontuacaoCampanha.NumCd_rpc
                                                   LEFT JOIN CampanhaDescontoObra
                                                      ON CampanhaDescontoObra.NumCd_cdo = CampanhaDesconto.Num_cd
                                                   LEFT JOIN CampanhaDescontoEmpresas
                                                      ON CampanhaDescontoEmpresas.NumCd_cde = CampanhaDesconto.Num_cd
                                                   WHERE  RecebidasPontuacaoCampanha.NumCd_rpc = {0}
                                                      AND CampanhaDesconto.TipoDesconto_cd     = {1}
                                                   GROUP BY RecebidasPontuacaoCampanha.NumCd_rpc, (CASE WHEN CampanhaDescontoObra.NumCd_cdo IS NULL THEN 'E' ELSE 'O' END );", codigoCampanha, TipoRecebimento)

            rstConsulta = repCampanhaDesconto.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

            Return rstConsulta

        Catch er As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds active campaigns (AtInat_cd = 0) set up per obra for one empresa and obra, one parcel
    ''' type and one discount type, whose period contains dataCalculo. There is no DISTINCT, so a
    ''' campaign can appear once for each obra or parcel row that matches.
    ''' </summary>
    Public Function BuscarCampanhaAtivaObraPeriodoTipo(ByVal empresa As Short, ByVal obra As String, ByVal dataCalculo As Date, ByVal tipoParc As String, ByVal TipoDeDesconto As Byte) As Recordset

        Dim oSql As New Text.StringBuilder
        Dim oRepCampDesc As New Repositorio.CampanhaDesconto
        Dim oRS As Recordset

        Try
            oSql.Clear()
            oSql.AppendLine("SELECT CampanhaDesconto.* ")
            oSql.AppendLine("FROM CampanhaDesconto ")
            oSql.AppendLine("INNER JOIN CampanhaDescontoObra ")
            oSql.AppendLine("  ON CampanhaDescontoObra.NumCd_cdo = CampanhaDesconto.Num_cd ")
            oSql.AppendLine("INNER JOIN CampanhaDescontoParcelas ")
            oSql.AppendLine("  ON CampanhaDescontoParcelas.NumCd_cdp = CampanhaDesconto.Num_cd ")
            oSql.AppendLine("WHERE AtInat_cd = 0 ")
            oSql.AppendLine("  AND ConfiguracaoPorEmpresa_dc = 0") 'Filtra as Obras
            ' Text values have their quotes doubled before they are inserted. Numeric values are
            ' inserted as they are.
            oSql.AppendLine("  AND Obra_cdo = '" & Replace(obra, "'", "''") & "'")
            oSql.AppendLine("  AND Empresa_cdo = " & CInt(empresa))
            oSql.AppendLine("  AND TipoPar_cdp = '" & Replace(tipoParc, "'", "''") & "'")
            oSql.AppendLine("  AND TipoDesconto_cd = " & TipoDeDesconto & " ")
            ' BETWEEN includes both ends, so a calculation date equal to DataInicio_cd or
            ' DataTermino_cd still matches.
            oSql.AppendLine("  AND " & MetodosGerais.FormatarDataBD(dataCalculo, False) & " BETWEEN  DataInicio_cd AND DataTermino_cd ")

            oRS = oRepCampDesc.LoadSqlRecordset(oSql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            Return oRS

        Catch

            Throw

        End Try
    End Function

    ''' <summary>
    ''' This variant fixes TipoDesconto_cd at 2, requires PendAprov_cd = 1 and applies no
    ''' parcel-type filter. It returns only campaign numbers.
    ''' </summary>
    Public Function BuscarCampanhaAtivaObraPeriodoTipoDinamico(ByVal empresa As Short, ByVal obra As String, ByVal dataCalculo As Date) As List(Of Integer)

        Dim oSql As New Text.StringBuilder
        Dim oRepCampDesc As New Repositorio.CampanhaDesconto

        Try
            oSql.Clear()
            oSql.AppendLine("SELECT CampanhaDesconto.* ")
            oSql.AppendLine("FROM CampanhaDesconto ")
            oSql.AppendLine("INNER JOIN CampanhaDescontoObra ")
            oSql.AppendLine("  ON CampanhaDescontoObra.NumCd_cdo = CampanhaDesconto.Num_cd ")
            oSql.AppendLine("WHERE  AtInat_cd                 = 0 ")
            oSql.AppendLine("   AND ConfiguracaoPorEmpresa_dc = 0") 'Filtra as Obras
            oSql.AppendLine("   AND PendAprov_cd              = 1")
            oSql.AppendLine("   AND TipoDesconto_cd           = 2")
            oSql.AppendLine($"   AND Empresa_cdo              = {empresa}")
            oSql.AppendLine($"   AND Obra_cdo                 ='{Replace(obra, "'", "''")}'")
            oSql.AppendLine($"   AND {MetodosGerais.FormatarDataBD(dataCalculo, False)} BETWEEN  DataInicio_cd AND DataTermino_cd; ")

            ' The rows are loaded into the repository and then read back as CampanhaDescontoInfo
            ' objects, rather than being returned as a Recordset.
            oRepCampDesc.LoadFromSqlRepository(oSql.ToString, Nothing)

            ' Distinct removes the repeats that the obra join can produce. Example: rows for
            ' campaigns 7, 7 and 9 give the list [7, 9].
            Return oRepCampDesc.ToList(Of CampanhaDescontoInfo)().Select(Function(f) f.Num_cd).Distinct().ToList()

        Catch

            Throw

        End Try
    End Function

    ''' <summary>
    ''' This is the company-level counterpart of BuscarCampanhaAtivaObraPeriodoTipo. Campaigns are
    ''' matched through CampanhaDescontoEmpresas, there is no date-period filter, and the rows are
    ''' ordered by Num_Cd.
    ''' </summary>
    Public Function BuscarCampanhaAtivaEmpresaTipo(ByVal Empresa As Short, ByVal tipoParc As String, ByVal TipoDeDesconto As Byte) As Recordset

        Dim oSql As New Text.StringBuilder
        Dim oRepCampDesc As New Repositorio.CampanhaDesconto
        Dim oRS As Recordset

        Try
            oSql.Clear()
            oSql.AppendLine(" SELECT CampanhaDesconto.* ")
            oSql.AppendLine(" FROM CampanhaDesconto ")
            oSql.AppendLine(" INNER JOIN CampanhaDescontoEmpresas cde ")
            oSql.AppendLine(" ON CampanhaDesconto.Num_cd = cde.NumCd_cde")
            oSql.AppendLine(" INNER JOIN CampanhaDescontoParcelas ")
            oSql.AppendLine("  ON CampanhaDescontoParcelas.NumCd_cdp = CampanhaDesconto.Num_cd ")
            oSql.AppendLine(" WHERE AtInat_cd = 0 ")
            ' The Short company code is widened to Integer before it is inserted into the text.
            oSql.AppendLine($" AND cde.Empresa_cde = {CInt(Empresa)} ")
            oSql.AppendLine($" AND TipoPar_cdp = '{Replace(tipoParc, "'", "''")}'")
            oSql.AppendLine($" AND TipoDesconto_cd = {TipoDeDesconto} ")
            oSql.AppendLine(" ORDER BY Num_Cd ")

            oRS = oRepCampDesc.LoadSqlRecordset(oSql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            Return oRS

        Catch

            Throw

        End Try
    End Function

    ''' <summary>
    ''' This is the company-level counterpart of the dynamic obra search, with the same fixed
    ''' TipoDesconto_cd = 2 and PendAprov_cd = 1 filters and no date or parcel filter.
    ''' </summary>
    Public Function BuscarCampanhaAtivaEmpresaTipoDinamico(empresa As Short) As List(Of Integer)

        Dim oSql As New Text.StringBuilder
        Dim oRepCampDesc As New Repositorio.CampanhaDesconto

        Try
            oSql.Clear()
            oSql.AppendLine(" SELECT CampanhaDesconto.* ")
            oSql.AppendLine(" FROM CampanhaDesconto ")
            oSql.AppendLine(" INNER JOIN CampanhaDescontoEmpresas cde ")
            oSql.AppendLine("    ON CampanhaDesconto.Num_cd = cde.NumCd_cde")
            oSql.AppendLine(" WHERE  AtInat_cd       = 0 ")
            oSql.AppendLine("    AND TipoDesconto_cd = 2 ")
            oSql.AppendLine("    AND PendAprov_cd    = 1 ")
            oSql.AppendLine($"   AND cde.Empresa_cde = {empresa}")
            oSql.AppendLine(" ORDER BY Num_Cd ")

            oRepCampDesc.LoadFromSqlRepository(oSql.ToString, Nothing)

            ' Each campaign number appears once in the result, even when several company rows
            ' match it.
            Return oRepCampDesc.ToList(Of CampanhaDescontoInfo)().Select(Function(f) f.Num_cd).Distinct().ToList()

        Catch

            Throw

        End Try
    End Function

End Class
