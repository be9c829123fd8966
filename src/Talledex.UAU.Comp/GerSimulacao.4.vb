' Reads quotation simulations and their confirmed items from the database. Most methods build SQL
' text with the arguments formatted straight into it, then pass that text to loadDefaultView on a
' Simulacoes, SimulacoesConf or ItensSimuladosConf object. Others set the typed Where and Query
' members of SimulacoesConf and call Query.Load. ConsultarItensSimuladosConf only returns its SQL
' text, so the caller must run it. Work (obra) codes have their single quotes doubled before they
' go into the text. Quotation lists pass through FormatarListaCotacoes first. The Try blocks
' rethrow unchanged, so any database or parse error reaches the caller.
Imports System.Text
Imports System.Globalization
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerSimulacao

#Region "Consultas"

    ''' <summary>
    ''' Builds, but does not run, a query over one simulation of one quotation and work. The query
    ''' joins material items with service items through UNION. Both branches must keep the same
    ''' column count, order and aliases, because UNION matches columns by position. Any column added
    ''' to one branch must also be added to the other.
    ''' </summary>
    Public Function ConsultarItensSimuladosConf(empresa As Integer, obra As String, cotacao As Integer, Simulacao As Integer) As String

        Dim sSql As New StringBuilder

        Try

            ' Total rounds quantity and price to the decimal places set on the quotation, treating
            ' null as 0. It multiplies them and rounds the product to 2 places. For example, with
            ' 2 places each, a quantity of 2.345 becomes 2.35 and a price of 10.456 becomes 10.46.
            ' Their product, 24.581, becomes 24.58. The INNER JOIN to ItensCot_temp drops any item
            ' that has no budget row. The LEFT JOIN to ComentFornCot plus the TipoComent filter
            ' keeps rows with no comment or a type-0 comment. TemFrete_cfc reads 255 when no
            ' comment row matched.
            sSql.Append(String.Format("SELECT DISTINCT ROUND(
                                ROUND(COALESCE(QtdeSimu_Simc, 0), COALESCE(CasaDecQtde_Cot, 0)) * ROUND(COALESCE(Preco_Simc, 0), COALESCE(CasaDecPreco_Cot, 0)),2) AS Total,
                                ItensSimuladosConf.Empresa_Simc,
                                ItensSimuladosConf.Cotacao_simc,
                                CodIns_Simc,
                                Condicao_Simc,
                                Preco_Simc,
                                Marca_item,
                                InsumosGeral.Descr_Ins,
                                Unid_temp                   AS Unid_Ins,
                                CodForn_simc,
                                pessoas.cod_pes,
                                Pessoas.Nome_pes,
                                ItensCotacao.PorcIpi_Item,
                                COALESCE(ItensCotacao.Ipi_item, 0) AS Ipi_item,
                                ItensCotacao.PorcIcms_Item,
                                ItensCotacao.ValorIcms_Item,
                                COALESCE(QtdeSimu_Simc, 0)  AS QtdeSimu_Simc,
                                COALESCE(Preco_item, 0)     AS Preco_item,
                                (COALESCE(Preco_item, 0) - COALESCE(Ipi_item, 0)) AS PrecoUnSemIpi,
                                (
                                    (COALESCE(Preco_item, 0) - COALESCE(Ipi_item, 0)) * QtdeSimu_Simc
                                )                           AS TotalSemIpi,
                                ISNULL(ItensCot_temp.Preco_temp, 0) Preco_orcado,
                                ISNULL(ItensCot_temp.Preco_temp, 0) * ISNULL(QtdeSimu_Simc, 0) Total_orcado,
                                PesEndereco.UF_pend,
                                PesEndereco.Cidade_pend,
								ISNULL(TemFrete_cfc, 255) TemFrete_cfc
                           FROM ItensSimuladosConf
                                INNER JOIN ItensCotacao
                                     ON  ItensSimuladosConf.Empresa_simc = ItensCotacao.Empresa_item
                                     AND ItensSimuladosConf.Cotacao_simc = ItensCotacao.NumCot_item
                                     AND ItensSimuladosConf.CodIns_simc = ItensCotacao.CodIns_item
                                     AND ItensSimuladosConf.CodForn_simc = ItensCotacao.CodForn_item
                                     AND ItensSimuladosConf.Condicao_simc = ItensCotacao.CondPag_item
                                INNER JOIN pessoas
                                     ON  pessoas.cod_pes = ItensCotacao.codforn_item
                                INNER JOIN Cotacao
                                     ON  Empresa_item = Empresa_cot
                                     AND NumCot_item = Num_cot
                                INNER JOIN InsumosGeral
                                     ON  (ItensSimuladosConf.CodIns_Simc = InsumosGeral.Cod_ins)
                                INNER JOIN ItensCot_temp
                                     ON  Cotacao_temp = cotacao_simc
                                     AND itenscot_temp.Empresa_temp = ItensSimuladosConf.empresa_simc
                                     AND itenscot_temp.obra_temp = ItensSimuladosConf.obra_simc
                                     AND itenscot_temp.Insumo_temp = ItensSimuladosConf.CodIns_Simc
                                LEFT JOIN PesEndereco
                                     ON CodPes_pend = ItensCotacao.CodForn_item
                                     AND Tipo_pend = 0
								LEFT JOIN ComentFornCot ON Empresa_simc = Empresa_cfc
														AND Cotacao_simc = NumCot_cfc
														AND CodForn_simc = CodForn_cfc
														AND Condicao_simc = NumCondPgto_cfc
                         WHERE  Empresa_Simc = {0}
                                AND Cotacao_Simc = {1}
                                AND NumSimu_Simc = {2}
                                AND Obra_Simc = '{3}'
								AND ISNULL(ComentFornCot.TipoComent_cfc, 0) = 0 ", empresa, cotacao, Simulacao, Replace(obra, "'", "''")))

            ' The service branch has no IPI or ICMS, so those columns are zero and PrecoUnSemIpi
            ' equals the price. The description comes from Composicoes instead of InsumosGeral.
            ' The brand is an empty string. UNION, rather than UNION ALL, also removes rows that
            ' come out identical across the two branches. The first fragment ends in a space, so
            ' this keyword stays separated from it.
            sSql.AppendLine(String.Format("UNION 
                         SELECT DISTINCT ROUND(
                                ROUND(COALESCE(QtdeSimu_SimcServ, 0), COALESCE(CasaDecQtde_Cot, 0)) * ROUND(COALESCE(Preco_SimcServ, 0), COALESCE(CasaDecPreco_Cot, 0)),2)  AS Total,
                                iscs.Empresa_SimcServ AS Empresa_Simc,
                                iscs.Cotacao_SimcServ AS Cotacao_simc,
                                iscs.Serv_SimcServ AS CodIns_Simc,
                                ics.CondPag_ItemServ Condicao_Simc,
                                iscs.Preco_SimcServ AS Preco_Simc,
                                '' AS Marca_item,
                                Composicoes.Descr_comp AS Descr_Ins,
                                ItensCotServ_temp.Unid_ServTemp AS Unid_Ins,
                                iscs.CodForn_SimcServ AS  CodForn_simc,
                                pessoas.cod_pes,
                                Pessoas.Nome_pes,
                                0 AS PorcIpi_Item,
                                0 AS Ipi_item,
                                0 AS PorcIcms_Item,
                                0 AS ValorIcms_Item,
                                COALESCE(QtdeSimu_SimcServ, 0)  AS QtdeSimu_Simc,
                                COALESCE(ics.Preco_ItemServ, 0)     AS Preco_item,
                                COALESCE(ics.Preco_ItemServ, 0) AS PrecoUnSemIpi,
                                    COALESCE(ics.Preco_ItemServ, 0) * QtdeSimu_SimcServ  AS TotalSemIpi,
                                ISNULL(ItensCotServ_temp.PrecoOrc_ServTemp, 0) Preco_orcado,
                                ISNULL(ItensCotServ_temp.PrecoOrc_ServTemp, 0) * ISNULL(iscs.QtdeSimu_SimcServ, 0) Total_orcado,
                                PesEndereco.UF_pend,
                                PesEndereco.Cidade_pend,
								ISNULL(TemFrete_cfc, 255) TemFrete_cfc
                                FROM ItensSimuladosConfServ AS iscs
                                INNER JOIN ItensCotacaoServ AS ics
                                    ON  iscs.Empresa_SimcServ = ics.Empresa_ItemServ
                                    AND iscs.Cotacao_SimcServ = ics.NumCot_ItemServ
                                    AND iscs.Serv_SimcServ = ics.Serv_ItemServ
                                    AND iscs.CodForn_SimcServ = ics.CodForn_ItemServ
		                                 AND iscs.Condicao_SimcServ = ics.CondPag_ItemServ
                                INNER JOIN pessoas
                                    ON  pessoas.cod_pes = iscs.CodForn_SimcServ
                                INNER JOIN Cotacao
                                    ON  Empresa_ItemServ = Empresa_cot
                                    AND NumCot_ItemServ = Num_cot
                                INNER JOIN Composicoes
                                    ON  (iscs.Serv_SimcServ = Composicoes.Cod_comp)
                                INNER JOIN ItensCotServ_temp
                                    ON  ItensCotServ_temp.Cotacao_ServTemp = iscs.Cotacao_SimcServ
                                    AND ItensCotServ_temp.Empresa_ServTemp = iscs.Empresa_SimcServ
                                    AND ItensCotServ_temp.Obra_ServTemp = iscs.Obra_SimcServ
                                    AND ItensCotServ_temp.Serv_ServTemp = iscs.Serv_SimcServ
                                LEFT JOIN PesEndereco
                                    ON CodPes_pend = ics.CodForn_ItemServ
                                    AND Tipo_pend = 0
								LEFT JOIN ComentFornCot ON Empresa_SimcServ = Empresa_cfc
														AND Cotacao_SimcServ = NumCot_cfc
														AND CodForn_SimcServ = CodForn_cfc
														AND Condicao_SimcServ = NumCondPgto_cfc
                        WHERE  Empresa_SimcServ = {0}
                                AND Cotacao_SimcServ = {1}
                                AND NumSimu_SimcServ = {2}
                                AND Obra_SimcServ = '{3}'
								AND ISNULL(ComentFornCot.TipoComent_cfc, 0) = 0 ", empresa, cotacao, Simulacao, Replace(obra, "'", "''")))

            ' The caller receives raw SQL text and decides how to execute it.
            Return sSql.ToString()

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace kept.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the simulations of a company and quotation whose Aprovada_Sml equals 1.
    ''' </summary>
    Public Function ConsultarSimulacoesComStatusAprovada(ByVal Empresa As Integer, Cotacao As Integer, Optional ByVal Simulacao As Integer = -1) As Simulacoes

        Try

            Dim oSmls As New Simulacoes
            Dim sSql As New StringBuilder

            sSql.Append("SELECT * ")
            sSql.Append(" FROM Simulacoes")
            sSql.Append(String.Format(" WHERE Empresa_sml = {0} ", Empresa))
            sSql.Append(String.Format("   And NumCot_sml = {0} ", Cotacao))
            sSql.Append("    And Aprovada_Sml = 1 ")

            ' The default of -1 means every simulation number. Any other value, including 0, adds
            ' an exact match on Numero_Sml.
            If Simulacao <> -1 Then
                sSql.Append(String.Format(" And Numero_Sml = {0} ", Simulacao))
            End If

            oSmls.loadDefaultView(sSql.ToString())

            Return oSmls

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same query as the approved version, but it matches Aprovada_Sml equal to 3.
    ''' </summary>
    Public Function ConsultarSimulacoesComStatusReprovada(ByVal Empresa As Integer, Cotacao As Integer, Optional ByVal Simulacao As Integer = -1) As Simulacoes

        Try

            Dim oSmls As New Simulacoes
            Dim sSql As New StringBuilder

            sSql.Append("SELECT * ")
            sSql.Append(" FROM Simulacoes")
            sSql.Append(String.Format(" WHERE Empresa_sml = {0} ", Empresa))
            sSql.Append(String.Format("   And NumCot_sml = {0} ", Cotacao))
            sSql.Append("    And Aprovada_Sml = 3 ")

            ' As in the other status queries, only -1 skips the simulation-number filter.
            If Simulacao <> -1 Then
                sSql.Append(String.Format(" And Numero_Sml = {0} ", Simulacao))
            End If

            oSmls.loadDefaultView(sSql.ToString())

            Return oSmls

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads simulations of a company and quotation with no status filter. A simulation number is
    ''' matched only when it is not -1.
    ''' </summary>
    Public Function ConsultarSimulacoes(ByVal Empresa As Integer, Cotacao As Integer, Optional ByVal Simulacao As Integer = -1) As Simulacoes

        Try

            Dim oSmls As New Simulacoes
            Dim sSql As New StringBuilder

            sSql.Append("SELECT * ")
            sSql.Append(" FROM Simulacoes")
            sSql.Append(String.Format(" WHERE Empresa_sml = {0} ", Empresa))
            sSql.Append(String.Format(" And  NumCot_sml = {0} ", Cotacao))

            If Simulacao <> -1 Then
                sSql.Append(String.Format(" And Numero_Sml = {0} ", Simulacao))
            End If

            oSmls.loadDefaultView(sSql.ToString())

            Return oSmls

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the confirmed service items of one simulation, with the simulation's NumSmlG_sml added
    ''' to each row. The join to Simulacoes requires the item's payment condition to equal the
    ''' simulation's NumCond_Sml. As a result, only items quoted under the simulation's chosen
    ''' condition come back.
    ''' </summary>
    Public Function ConsultarItensServicoSimuladosConfPorSimulacao(simulacao As Integer, empresa As Integer, cotacao As Integer, Optional obra As String = "") As ItensSimuladosConf

        Dim sSql As New StringBuilder
        Dim oItensSimConf As New ItensSimuladosConf

        Try

            sSql.Append(String.Format("SELECT ItensSimuladosConfServ.*,
                                Simulacoes.NumSmlG_sml
                           FROM ItensSimuladosConfServ
                     INNER JOIN ItensCotacaoServ
                             ON ItensSimuladosConfServ.Empresa_SimcServ = ItensCotacaoServ.Empresa_ItemServ
                            AND ItensSimuladosConfServ.Cotacao_SimcServ = ItensCotacaoServ.NumCot_ItemServ
                            AND ItensSimuladosConfServ.Serv_SimcServ = ItensCotacaoServ.Serv_ItemServ
                            AND ItensSimuladosConfServ.CodForn_SimcServ = ItensCotacaoServ.CodForn_ItemServ
                     INNER JOIN Simulacoes
                            ON  ItensSimuladosConfServ.Empresa_SimcServ = Simulacoes.Empresa_sml
                            AND ItensSimuladosConfServ.NumSimu_SimcServ = Simulacoes.Numero_Sml
                            AND ItensSimuladosConfServ.Cotacao_SimcServ = Simulacoes.NumCot_sml
                            AND ItensCotacaoServ.CondPag_ItemServ = simulacoes.NumCond_Sml
                          WHERE Simulacoes.Numero_Sml = {0}
                            AND Simulacoes.Empresa_sml = {1}
                            AND Simulacoes.NumCot_sml = {2}", simulacao, empresa, cotacao))

            ' A work code that is Nothing or empty skips this filter, so items of every work for
            ' that simulation are returned. The appended text starts with a space, so it joins the
            ' WHERE clause correctly.
            If Not String.IsNullOrEmpty(obra) Then
                sSql.AppendLine(String.Format(" AND Obra_SimcServ = '{0}'", obra.Replace("'", "''")))
            End If

            oItensSimConf.loadDefaultView(sSql.ToString())

            Return oItensSimConf

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the confirmed simulations tied to one general quotation number. The result columns are
    ''' the company and its description, the work and its description, the quotation and the
    ''' simulation number. Inner joins to Simulacoes, Empresas and Obras drop any row that lacks a
    ''' match in one of those tables.
    ''' </summary>
    Private Function ConsultarSimulacoesComSimulacoesConf(CotacaoGeral As Integer) As SimulacoesConf

        Try

            Dim oSmlsConf As New SimulacoesConf
            Dim oSmls As New Simulacoes

            oSmlsConf.Query.AddResultColumn("Empresa_Smlc")
            oSmlsConf.Query.AddResultColumn("Desc_emp")
            oSmlsConf.Query.AddResultColumn("ObraCot_Smlc")
            oSmlsConf.Query.AddResultColumn("Descr_obr")

            oSmlsConf.Query.AddResultColumn("Numcot_Smlc")
            oSmlsConf.Query.AddResultColumn("Numero_Smlc")

            oSmlsConf.Joins.Add("Simulacoes",
                                JoinParameter.enumJoinType.JoinInner)
            ' The three column pairs link each confirmed simulation to its Simulacoes row by
            ' company, simulation number and quotation.
            oSmlsConf.Joins("Simulacoes").Empresa_Smlc.JoinColumn = "Empresa_sml"
            oSmlsConf.Joins("Simulacoes").Numero_Smlc.JoinColumn = "Numero_Sml"
            oSmlsConf.Joins("Simulacoes").Numcot_Smlc.JoinColumn = "NumCot_sml"

            oSmlsConf.Joins.Add("Empresas",
                               JoinParameter.enumJoinType.JoinInner)
            oSmlsConf.Joins("Empresas").Empresa_Smlc.JoinColumn = "Codigo_emp"

            'Join com Obras para filtrar somente obras cadastradas
            oSmlsConf.Joins.Add("Obras",
                               JoinParameter.enumJoinType.JoinInner)
            oSmlsConf.Joins("Obras").Empresa_Smlc.JoinColumn = "Empresa_obr"
            oSmlsConf.Joins("Obras").ObraCot_Smlc.JoinColumn = "Cod_obr"

            ' NumCotG_sml is a Simulacoes column, so its where parameter is torn off a separate
            ' Simulacoes object. It is then added to the SimulacoesConf query, where it relies on
            ' the Simulacoes join above. Removing that join would leave the condition pointing at
            ' a table that is not in the query.
            Dim NumCotG As WhereParameter = oSmls.Where.TearOff.NumCotG_sml
            NumCotG.UseParameter = True
            NumCotG.Operator = WhereParameter.Operand.Equal
            NumCotG.Value = CotacaoGeral

            oSmlsConf.Query.AddWhereParemeter(NumCotG)
            oSmlsConf.Query.Load()

            Return oSmlsConf

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the distinct work codes recorded in the confirmed simulations of a company and
    ''' quotation. Since only ObraCot_Smlc is selected, each work appears once.
    ''' </summary>
    Public Function ConsultarObraDeSimulacoesConfPorEmpresaCotacaoSimulacao(Empresa As Integer,
                                                                            Cotacao As Integer,
                                                                            Optional Simulacao As Integer = -1) As SimulacoesConf
        Try
            Dim oSimConf As New SimulacoesConf
            oSimConf.Query.Distinct = True

            oSimConf.Query.AddResultColumn("ObraCot_Smlc")

            oSimConf.Where.Empresa_Smlc.Value = Empresa
            oSimConf.Where.Numcot_Smlc.Value = Cotacao
            ' -1 leaves the simulation number unfiltered, and any other value restricts the list
            ' to that simulation.
            If Simulacao <> -1 Then
                oSimConf.Where.Numero_Smlc.Value = Simulacao
            End If

            oSimConf.Query.Load()
            Return oSimConf

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads confirmed simulations through the typed Where. The optional filters are applied only
    ''' when given.
    ''' </summary>
    Public Function ConsultarSimulacoesConf(Empresa As Integer, Cotacao As Integer, Optional Obra As String = "", Optional Simulacao As Integer = -1) As SimulacoesConf

        Try

            Dim oSmlsConf As New SimulacoesConf
            With oSmlsConf
                .Where.Empresa_Smlc.Value = Empresa
                .Where.Numcot_Smlc.Value = Cotacao
                ' In VB, Nothing compares equal to an empty string, so both Nothing and "" skip
                ' the work filter.
                If Obra <> "" Then
                    .Where.ObraCot_Smlc.Value = Obra
                End If
                ' Unlike the -1 checks elsewhere, this test treats 0 and every negative number as
                ' no filter. Only positive simulation numbers are matched.
                If Simulacao > 0 Then
                    .Where.Numero_Smlc.Value = Simulacao
                End If
                .Query.Load()
            End With

            Return oSmlsConf

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Selects simulations with Aprovada_Sml equal to 0. They are found by general simulation
    ''' number and general quotation number, not by company and quotation. The optional simulation
    ''' number still uses -1 to mean all.
    ''' </summary>
    Public Function ConsultarSimulacoesComStatusNaoAprovadaPorSimGeral(SimulacaoGeral As Integer, cotacaoGeral As Integer, Optional ByVal Simulacao As Integer = -1) As Simulacoes

        Try

            Dim oSmls As New Simulacoes
            Dim sSql As New StringBuilder

            sSql.Append("SELECT * ")
            sSql.Append(" FROM Simulacoes")
            sSql.Append(String.Format(" WHERE NumSmlG_sml = {0} ", SimulacaoGeral))
            sSql.Append(String.Format("   And NumCotG_sml = {0} ", cotacaoGeral))
            sSql.Append("    And Aprovada_Sml = 0 ")

            If Simulacao <> -1 Then
                sSql.Append(String.Format(" And Numero_Sml = {0} ", Simulacao))
            End If

            oSmls.loadDefaultView(sSql.ToString())

            Return oSmls

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the confirmed simulations of one company and work whose quotation number is in a
    ''' comma-separated list. The work code has its quotes doubled. The list is rebuilt from parsed
    ''' integers before it is placed inside IN.
    ''' </summary>
    Public Function ConsultarSimulacoesConfPorCotacoes(empresa As Integer, obra As String, cotacoes As String) As SimulacoesConf
        Try
            Dim oSimulacoesConf As New SimulacoesConf
            ' If every entry of the list is blank, or the list is Nothing, FormatarListaCotacoes
            ' returns an empty string. In that case the IN parentheses are left empty.
            oSimulacoesConf.loadDefaultView(String.Format("SELECT *
                                   FROM SimulacoesConf AS sc
                                  WHERE sc.Empresa_Smlc = {0}
                                    AND sc.ObraCot_Smlc = '{1}'
                                    AND sc.Numcot_Smlc IN ({2})", empresa, Replace(obra, "'", "''"), FormatarListaCotacoes(cotacoes)))
            Return oSimulacoesConf

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Normalizes a comma-separated list of quotation numbers. It splits on commas and discards
    ''' empty and whitespace-only entries. Each remaining entry is parsed as an integer with the
    ''' invariant culture, then rejoined with commas. For example, " 12, 007 ,," becomes "12,7". Any
    ''' entry that is not a whole number throws FormatException, and a value outside the Integer
    ''' range throws OverflowException. Both surface to the caller before any query runs.
    ''' </summary>
    Private Function FormatarListaCotacoes(cotacoes As String) As String
        Dim numeros As New List(Of String)
        If cotacoes IsNot Nothing Then
            For Each item As String In cotacoes.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                If item.Trim() = "" Then Continue For
                ' Parsing and reformatting means only digits and an optional sign can reach the
                ' SQL text. Leading zeros are dropped along the way.
                numeros.Add(Integer.Parse(item.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture))
            Next
        End If
        ' String.Join on an empty list returns an empty string. This happens when the input is
        ' Nothing or contains only commas and spaces.
        Return String.Join(",", numeros)
    End Function


#End Region

End Class
